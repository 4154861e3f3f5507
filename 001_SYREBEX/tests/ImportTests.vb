' 顧客データの読込（Wnd_SystemCSVInport）：CSV と Excel のファイルを画面の OpenDB で開き、
' コンボで列を割り当てて F1 で [Tks] に読み込む。出たメッセージボックスは「はい」で閉じて文言を記録する。
Imports System.Reflection

<Collection("Database")>
Public Class ImportTests
    Implements IDisposable

    ''' <summary>
    ''' Private instance members of the import form are reached with these flags.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function Run(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        ' GetMethod returns Nothing for an unknown name, so a misspelt method makes Invoke throw
        ' and the test fails.
        Return O.GetType().GetMethod(Name, NP).Invoke(O, Args)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit disposes the class after each test, so EndTest runs even when an assert has
        ' failed.
        EndTest()
    End Sub

    ' 参照ボタン（RefarenceInput）がファイルを選んだ後と同じ順に呼ぶ
    Private Shared Sub OpenFile(ByVal W As Form, ByVal FName As String)
        ' The column assignments in the combo boxes are not reset by these calls, which lets the
        ' Excel file reuse the mapping chosen for the CSV.
        Run(W, "OpenDB", FName) : Run(W, "SetDB") : Run(W, "ReadLV1") : Run(W, "Data_View") : Run(W, "ModeDraw")
    End Sub

    ' CSV（CP932）を全削除して読込、Excel のブックを追記で読込
    <Fact>
    Public Sub CsvAndExcelCustomersImported()
        OpenNewDatabase()
        StartCloser()
        YesToAll = True
        Dim Csv As String = Cfg.DataPath & "tks.csv", Xls As String = Cfg.DataPath & "tks.xls"
        ' The second row has a quoted field containing a comma, which must stay one value, as the
        ' final assert checks.
        File.WriteAllText(Csv, "1001,山田花子,03-1234-5678" & vbCrLf & "1002,""佐藤, 太郎"",090-1111-2222" & vbCrLf, Text.Encoding.GetEncoding(932))
        ' 画面が受けるのは .xls だけ。中身は ClosedXML が書く xlsx（ExcelDataReader は形式を中身で見分ける）
        Using Book As New ClosedXML.Excel.XLWorkbook, S As New MemoryStream
            Dim Sh = Book.AddWorksheet("Sheet1")
            Sh.Cell(1, 1).Value = "1003" : Sh.Cell(1, 2).Value = "鈴木一郎" : Sh.Cell(1, 3).Value = "045-222-3333"
            Book.SaveAs(S)
            File.WriteAllBytes(Xls, S.ToArray())
        End Using
        Dim W As New Wnd_SystemCSVInport
        W.Show()
        Dim T0 As Date = Now
        ' Pumps messages for up to ten seconds until the form has set its default mode; after that
        ' the test goes on anyway.
        Do Until W.Controls("TextBox3").Text = "2" OrElse Now > T0.AddSeconds(10)   '起動時の Data_Init（既定は全削除してから追記）
            Application.DoEvents()
        Loop
        OpenFile(W, Csv)
        ' Each pair is {combo number, selected index}.
        For Each K As Integer() In {({1, 1}), ({3, 2}), ({9, 3})}        '顧客コード・顧客名・電話番号 ← 1・2・3 列目
            CType(W.Controls("ComboBox" & K(0)), ComboBox).SelectedIndex = K(1)
        Next
        Dim LV = CType(W.Controls("ListView1"), ListView)                '見本は顧客の 21 項目を並べる（ファイルの列数ではない）
        Assert.Equal({21, 21}, {LV.Columns.Count, LV.Items(0).SubItems.Count})
        ' SubItems(8) is the ninth field, the one that ComboBox9 maps to column 3.
        Assert.Equal("03-1234-5678", LV.Items(0).SubItems(8).Text)
        Run(W, "FunctionMenu", 1)
        OpenFile(W, Xls)                                                '割り当てはそのまま
        ' The two imports before this one used mode "2", the value TextBox3 had after start-up.
        ' Changing it to "1" makes the following import add rows without deleting.
        W.Controls("TextBox3").Text = "1"                               '追記
        Run(W, "FunctionMenu", 1)
        ' 顧客コードの無い行は 1 行目だけが書ける（[Code] は重複できない）：2 行目は数えず、後の行も書く
        Dim Csv2 As String = Cfg.DataPath & "tks2.csv"
        File.WriteAllText(Csv2, ",小林,03-5555-0001" & vbCrLf & ",中村,03-5555-0002" & vbCrLf & "1004,高橋,03-5555-0004" & vbCrLf, Text.Encoding.GetEncoding(932))
        OpenFile(W, Csv2)
        Run(W, "FunctionMenu", 1)
        ' Each import shows a mode message followed by a count. The third count is 2 because the
        ' first row without a code and the 1004 row are written, while the second row without a
        ' code is skipped.
        Assert.Equal({"顧客データを全て削除してから追記します", "2件読み込みました", "顧客データを追記して読込ます", "1件読み込みました", "顧客データを追記して読込ます", "2件読み込みました"}, Msgs.ToArray())
        Dim Cmd = Db.CreateCommand(), Got As New List(Of String)
        Cmd.CommandText = "SELECT [Code],[Name],[Tel],[Tel_Last4] FROM [Tks] ORDER BY [Code]"
        Using R = Cmd.ExecuteReader()
            Do While R.Read() : Got.Add(SRtrim(R("Code")) & "|" & SRtrim(R("Name")) & "|" & SRtrim(R("Tel")) & "|" & SRtrim(R("Tel_Last4"))) : Loop
        End Using
        ' The blank code sorts first. Tel_Last4 holds the last four digits of Tel for every
        ' imported row.
        Assert.Equal({"|小林|03-5555-0001|0001", "1001|山田花子|03-1234-5678|5678", "1002|佐藤, 太郎|090-1111-2222|2222", "1003|鈴木一郎|045-222-3333|3333", "1004|高橋|03-5555-0004|0004"}, Got.ToArray())
    End Sub
End Class
