' 顧客マスタ（Wnd_Tks）と顧客リスト（Wnd_TksDMList_List）：登録・修正・移動・削除・履歴・一覧・一括変更・ファイル出力・一括メール、
' 顧客マスタから出る仕事（履歴からの予約訂正、ハガキ・カルテ頭書きの印刷、施術写真の描き込み）
' 画面は本物を開き、非公開の FunctionMenu などを呼ぶ。出たメッセージボックスは文言を記録して閉じる。
Imports System.Reflection

''' <summary>
''' Drives real forms: Run calls private members by reflection, Box fetches a control by name, and
''' Sql runs parameterized statements. StartCloser calls Dialog for modal forms, so a test answers a
''' dialog by setting OnDialog beforehand. xUnit disposes each instance after its test, which runs
''' EndTest.
''' </summary>
Public Class CustomerTests
    Implements IDisposable

    ''' <summary>
    ''' Binding flags for the private instance handlers and fields the tests invoke.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared OnDialog As Action(Of Form)  'モーダル画面が開いたら一度だけ呼ぶ

    ''' <summary>
    ''' GetMethod throws when the name has several overloads and returns Nothing when it is unknown,
    ''' so Invoke then fails.
    ''' </summary>
    Private Shared Function Run(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return O.GetType().GetMethod(Name, NP).Invoke(O, Args)
    End Function

    ''' <summary>
    ''' ControlCollection's name indexer looks only at the form's direct children and returns
    ''' Nothing for a missing name.
    ''' </summary>
    Private Shared Function Box(ByVal F As Form, ByVal Name As String) As Control
        Return F.Controls(Name)
    End Function

    ' メッセージボックスでないモーダル画面が開いたら OnDialog を一度だけ呼ぶ
    Private Shared Sub Dialog(ByVal F As Form)
        ' OnDialog is read and cleared before running, so a handler may set the next OnDialog for
        ' a nested dialog, as the output tests do. BeginInvoke posts the handler to the form's
        ' message queue.
        If OnDialog IsNot Nothing Then
            Dim A As Action(Of Form) = OnDialog
            OnDialog = Nothing
            ' タイマーの外で動かす（中でメッセージボックスが出ても閉じられるように）
            F.BeginInvoke(A, F)
        End If
    End Sub

    ' 後のテストのメッセージボックスを取らないよう、テストごとにタイマーを止めて画面を閉じる
    Public Sub Dispose() Implements IDisposable.Dispose
        EndTest()
    End Sub

    ' 新しいデータベースと設定
    Private Shared Sub NewDb()
        ' Clears any handler a previous test left and registers Dialog with the closer.
        OpenNewDatabase()
        OnDialog = Nothing
        StartCloser(AddressOf Dialog)
    End Sub

    ''' <summary>
    ''' Binds one "?" parameter per value, in order. Text beginning with "SELECT" (case-sensitive)
    ''' returns the first column of the first row; anything else returns the affected row count. For
    ''' example, Sql("SELECT COUNT(*) FROM [Tks]") gives 1 after one save.
    ''' </summary>
    Private Shared Function Sql(ByVal Q As String, ParamArray P() As String) As Object
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = Q
        For Each V As String In P
            Cmd.Parameters.AddWithValue("?", V)
        Next
        If Q.StartsWith("SELECT") Then Return Cmd.ExecuteScalar()
        Return Cmd.ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' DoEvents lets Load finish before the caller reads controls. These tests pass mode 0 for a
    ''' new record and 1 with an existing Index.
    ''' </summary>
    Private Shared Function Open(ByVal Mode As Integer, ByVal Index As String) As Wnd_Tks
        Dim W As New Wnd_Tks
        W.Show(Mode, Index, "", "", "")
        Application.DoEvents()
        Return W
    End Function

    ' 新しい顧客を入力して登録 → 開き直すと同じ内容、修正も保存される
    <Fact>
    Public Sub NewCustomerSavedOpenedAndEdited()
        NewDb()
        Dim W As Wnd_Tks = Open(0, "")
        ' In an empty table the new record proposes code 1.
        Assert.Equal("1", Box(W, "TextBox1").Text)
        Box(W, "TextBox3").Text = "山田 花子"
        Box(W, "TextBox9").Text = "03-1234-5678"
        ' The second line is over 60 characters, so saving and reloading must keep both a long
        ' line and the CRLF intact.
        Dim Line2 As String = "二行目" & StrDup(60, "長")
        Box(W, "Bikou1").Text = "一行目" & vbCrLf & Line2
        Run(W, "FunctionMenu", 7)
        Assert.Empty(Msgs)
        ' Tel_NumOnly keeps only digits ("03-1234-5678" becomes "0312345678"), and CODEINDEX is
        ' the code padded to eight digits ("1" becomes "00000001").
        Assert.Equal("0312345678", Sql("SELECT [Tel_NumOnly] FROM [Tks] WHERE [Code]=?", "1"))
        Assert.Equal("00000001", Sql("SELECT [CODEINDEX] FROM [Tks] WHERE [Code]=?", "1"))
        Dim Idx As String = Sql("SELECT [Index] FROM [Tks] WHERE [Code]=?", "1")
        W.Close()

        Dim W2 As Wnd_Tks = Open(1, Idx)
        Assert.Equal("山田 花子", Box(W2, "TextBox3").Text)
        Assert.Equal("一行目" & vbCrLf & Line2, Box(W2, "Bikou1").Text)
        Box(W2, "TextBox7").Text = "東京都"
        Run(W2, "FunctionMenu", 7)
        W2.Close()
        Assert.Equal("東京都", Sql("SELECT [Addr1] FROM [Tks] WHERE [Code]=?", "1"))
        ' A count of 1 shows that F7 on an opened record updates it rather than inserting a copy.
        Assert.Equal(1, Sql("SELECT COUNT(*) FROM [Tks]"))
    End Sub

    ' 検索画面からの新規（ShowDialog 3）は登録したコードを WinStr(2) に残して OK で閉じる
    <Fact>
    Public Sub NewFromSearchReturnsCode()
        NewDb()
        ' Runs when the modal Wnd_Tks opens: it types a name and saves, which should close the
        ' dialog with OK.
        OnDialog = Sub(F As Form)
                       Box(F, "TextBox3").Text = "佐藤"
                       Run(F, "FunctionMenu", 7)
                   End Sub
        Dim W As New Wnd_Tks
        Assert.Equal(DialogResult.OK, CType(W.ShowDialog(Nothing, 3, ""), DialogResult))
        Assert.Equal("1", Cfg.WinStr(2))
        Assert.Equal("佐藤", Sql("SELECT [Name] FROM [Tks] WHERE [Code]=?", "1"))
    End Sub

    ' 検索画面で↓を押し続けても最後の頁で止まり、最後の行を選んで決定できる
    <Fact>
    Public Sub SearchDownStopsAtLastRow()
        NewDb()
        For I As Integer = 1 To 20
            ' Twenty motives with codes 1 to 20 and ten-digit CODEINDEX values.
            Sql("INSERT INTO [Motive]([Index],[Code],[Name],[Kana],[CODEINDEX]) VALUES (?,?,?,'ﾘﾕｳ',?)",
                I.ToString("00000000"), I.ToString(), "理由" & I, I.ToString("0000000000"))
        Next
        Cfg.TksMotiveSearchCodeMode = 1
        ' 一覧の読み込みは画面の Load の中（DoEvents あり）なので、読み終わるまでタイマーで待つ
        OnDialog = Sub(F As Form)
                       Dim T As New System.Windows.Forms.Timer With {.Interval = 50}
                       AddHandler T.Tick, Sub()
                                              ' While Panel1 is visible the tick returns and
                                              ' waits. After that, 25 Down presses exceed the 20
                                              ' rows, so the selection must stop on the last one.
                                              ' FunctionMenu(1) picks it, and FunctionMenu(2) runs
                                              ' only if the form did not close.
                                              If Box(F, "Panel1").Visible Then Return
                                              T.Stop()
                                              For I As Integer = 1 To 25
                                                  Run(F, "Wnd_TksMOtiveSearch_KeyDown", F, New KeyEventArgs(Keys.Down))
                                              Next
                                              Run(F, "FunctionMenu", 1)
                                              If F.Visible Then Run(F, "FunctionMenu", 2)
                                          End Sub
                       T.Start()
                   End Sub
        Assert.Equal(DialogResult.OK, New Wnd_TksMOtiveSearch().ShowDialog(Nothing, 0, ""))
        ' WinStr(2) holds the chosen code, which must be the last row's "20".
        Assert.Equal("20", Cfg.WinStr(2))
    End Sub

    ' 名前が空、コードが他の顧客と同じなら登録しない
    <Fact>
    Public Sub SaveRefusesEmptyNameAndDuplicateCode()
        NewDb()
        Dim W As Wnd_Tks = Open(0, "")
        ' Saving with an empty name must be refused, leaving [Tks] empty.
        Run(W, "FunctionMenu", 7)
        Assert.Contains(Msgs, Function(M) M.Contains("名前が入力されていません"))
        Assert.Equal(0, Sql("SELECT COUNT(*) FROM [Tks]"))
        Box(W, "TextBox3").Text = "A"
        ' This save succeeds and takes code 1, which W2 then reuses.
        Run(W, "FunctionMenu", 7)
        W.Close()

        Msgs.Clear()
        Dim W2 As Wnd_Tks = Open(0, "")
        Box(W2, "TextBox1").Text = "1"
        Box(W2, "TextBox3").Text = "B"
        ' Data_SaveChk(1) returns -1 when it refuses; the duplicate-code message is captured in
        ' Msgs.
        Assert.Equal(-1, Run(W2, "Data_SaveChk", 1))
        Assert.Contains(Msgs, Function(M) M.Contains("顧客コードが重複しています"))
        Assert.Equal(1, Sql("SELECT COUNT(*) FROM [Tks]"))
        W2.Close()
    End Sub

    ' 3 件を登録して先頭・次・最後・前へ移動し、表示中の顧客を削除すると次の顧客へ
    <Fact>
    Public Sub BrowseAndDelete()
        NewDb()
        Dim W As Wnd_Tks = Open(0, "")
        ' Each pass saves a name and calls FunctionMenu(6) so the next name goes into a fresh
        ' record, giving three rows.
        For Each N As String In {"A", "B", "C"}
            Box(W, "TextBox3").Text = N
            Run(W, "FunctionMenu", 7)
            Run(W, "FunctionMenu", 6)
        Next
        ' From A, 12 and 13 move to B and C; 11 from C goes back to B.
        Run(W, "FunctionMenu", 10)
        Assert.Equal("A", Box(W, "TextBox3").Text)
        Run(W, "FunctionMenu", 12)
        Assert.Equal("B", Box(W, "TextBox3").Text)
        Run(W, "FunctionMenu", 13)
        Assert.Equal("C", Box(W, "TextBox3").Text)
        Run(W, "FunctionMenu", 11)
        Assert.Equal("B", Box(W, "TextBox3").Text)

        ' YesToAll confirms the delete. Removing B leaves the form on C, and two rows in [Tks].
        YesToAll = True
        Run(W, "FunctionMenu", 3)
        Assert.Equal("C", Box(W, "TextBox3").Text)
        Assert.Equal(0, Sql("SELECT COUNT(*) FROM [Tks] WHERE [Name]=?", "B"))
        Assert.Equal(2, Sql("SELECT COUNT(*) FROM [Tks]"))
        W.Close()
    End Sub

    ' 履歴：その顧客の売上明細・予約・送信メールが種類ごとに並び、メールは表示画面から削除できる
    <Fact>
    Public Sub HistoryShowsSalesReservationsAndMail()
        NewDb()
        Sql("INSERT INTO [Tks] ([Index],[Code],[Name],[CODEINDEX]) VALUES (?,?,?,?)", "00000001", "7", "田中", "00000007")
        Sql("INSERT INTO [Uri_Main] ([Index],[Code],[Date],[TksCode],[StaffCode],[Total]) VALUES (?,?,?,?,?,?)", "00000001", "000123", "2026/12/01", "7", "", "3280")
        ' The line's Index begins with the sale's Index 00000001, which ties Cut to that sale.
        Sql("INSERT INTO [Uri_Sub] ([Index],[ItemName],[Suryo]) VALUES (?,?,?)", "0000000100000000", "Cut", "1")
        ' Dated 2099 so the reservation stays in the future.
        Sql("INSERT INTO [Reserve] ([Index],[Date],[Time],[WorkTime],[TksCode]) VALUES (?,?,?,?,?)", "R1", "2099/01/05", "10:00", "11:00", "7")
        Sql("INSERT INTO [SendMail] ([Index],[Code],[Subject],[Flag],[Status],[Result]) VALUES (?,?,?,?,?,?)", "20261202093000000001", "7", "ご案内", "1", "0", "1")
        Dim W As Wnd_Tks = Open(1, "00000001")
        Dim LV As ListView = Box(W, "ListView1")
        Dim Kinds As List(Of String) = LV.Items.Cast(Of ListViewItem).Select(Function(I) I.Text).ToList()
        ' The sale row comes first (its kind shows as a space), then MAIL, then 予約. Column 5 of
        ' the sale row carries the item name.
        Assert.Equal({" ", "MAIL", "予約"}, Kinds.Take(3).ToArray())
        Assert.Contains("Cut", LV.Items(0).SubItems(5).Text)

        ' メールの行をダブルクリック → 表示画面で F3:削除 → 履歴から消える
        LV.Items(1).Selected = True
        YesToAll = True
        ' The mail view receives F3 and YesToAll confirms, so [SendMail] ends empty.
        OnDialog = Sub(F As Form) Run(F, "FunctionMenu", 3)
        Run(W, "ListView1_DoubleClick", LV, EventArgs.Empty)
        Assert.Equal(0, Sql("SELECT COUNT(*) FROM [SendMail]"))
        W.Close()
    End Sub

    ' 顧客リスト：条件なしで全顧客が並び、一括変更の画面で選んだ値が選択した顧客に書かれる
    <Fact>
    Public Sub ListShowsCustomersAndBulkChange()
        NewDb()
        ' 抽出条件の画面：Enter で技術分類(23)→技術小分類(31)→技術(24)と進み、Esc は移った欄を入ったときの値に戻す
        Cfg.ItemClass1SearchCodeMode = 1
        Cfg.ItemClass2SearchCodeMode = 1
        Dim C As New Wnd_TksDMList
        C.Show()
        Application.DoEvents()
        Box(C, "TextBox23").Text = "A"
        Box(C, "TextBox31").Text = "B"
        ' Trace: TextBox23 gets focus with "A"; Enter moves to TextBox31, which holds "B" on
        ' entry. Typing "C" then Esc restores "B". A second Enter moves on to field 24, read from
        ' the private St.
        Run(C, "TextBox_GotFocus", Box(C, "TextBox23"), EventArgs.Empty)
        Run(C, "Wnd_TksDMList_KeyDown", C, New KeyEventArgs(Keys.Enter))
        Box(C, "TextBox31").Text = "C"
        Run(C, "Wnd_TksDMList_KeyDown", C, New KeyEventArgs(Keys.Escape))
        Assert.Equal("B", Box(C, "TextBox31").Text)
        Run(C, "Wnd_TksDMList_KeyDown", C, New KeyEventArgs(Keys.Enter))
        Assert.Equal(24, C.GetType().GetField("St", NP).GetValue(C))
        C.Close()

        ' Two customers whose Resign, Sex and DMResign are all "1".
        For I As Integer = 1 To 2
            Sql("INSERT INTO [Tks] ([Index],[Code],[Name],[Resign],[Sex],[DMResign],[CODEINDEX]) VALUES (?,?,?,?,?,?,?)",
                I.ToString("00000000"), I.ToString, "客" & I, "1", "1", "1", I.ToString("00000000"))
        Next
        ' Empty conditions in slots 0 to 100 make the list include every customer.
        For I As Integer = 0 To 100
            Cfg.TksDMListStr(I) = ""
        Next
        Dim L As New Wnd_TksDMList_List
        L.Show(0)
        Dim LV As ListView = Box(L, "ListView1")
        ' The list fills while messages are pumped; polling stops at two rows or after 20 seconds.
        Dim T As Date = Now.AddSeconds(20)
        Do While LV.Items.Count < 2 And Now < T
            Application.DoEvents()
        Loop
        Assert.Equal(2, LV.Items.Count)

        LV.Items(0).Selected = True
        YesToAll = True
        ' The bulk-change dialog gets 2 in TextBox1 and TextBox6 and is confirmed. Only the
        ' selected customer's Sex and DMResign become "2"; the other keeps "1".
        OnDialog = Sub(F As Form)
                       Box(F, "TextBox1").Text = "2"
                       Box(F, "TextBox6").Text = "2"
                       Run(F, "FunctionMenu", 1)
                   End Sub
        Run(L, "FunctionMenu", 9)
        ' The selected customer's code is read from column 1 of its row.
        Dim Code As String = LV.Items(0).SubItems(1).Text
        Assert.Equal("2", Sql("SELECT [Sex] FROM [Tks] WHERE [Code]=?", Code))
        Assert.Equal("2", Sql("SELECT [DMResign] FROM [Tks] WHERE [Code]=?", Code))
        Assert.Equal("1", Sql("SELECT [Sex] FROM [Tks] WHERE [Code]<>?", Code))
        L.Close()
    End Sub

    ' 顧客リストの出力：F1 → F7:CSV と F6:EXCEL でデスクトップにファイルができ、顧客の名前・住所が入る
    <Fact>
    Public Sub ListOutputsCsvAndExcelToDesktop()
        NewDb()
        ' MotiveMemo holds a CRLF and double quotes so the CSV escaping can be checked.
        Sql("INSERT INTO [Tks] ([Index],[Code],[Name],[Addr1],[Resign],[DMResign],[CODEINDEX],[MotiveMemo]) VALUES (?,?,?,?,?,?,?,?)",
            "00000001", "1", "山田 花子", "東京都千代田区1-1", "1", "1", "00000001", "紹介" & vbCrLf & """友人""")
        For I As Integer = 0 To 100
            Cfg.TksDMListStr(I) = ""
        Next
        Dim L As New Wnd_TksDMList_List
        L.Show(0)
        Dim T As Date = Now.AddSeconds(20)
        Do While CType(Box(L, "ListView1"), ListView).Items.Count < 1 And Now < T
            Application.DoEvents()
        Loop

        ' 出力の選択 → ファイル名の画面
        Directory.CreateDirectory(DesktopFolder())
        ' A name unique per run avoids clashing with files already on the desktop.
        Dim Name As String = "list" & Guid.NewGuid().ToString("N")
        ' For 7 (CSV) and 6 (EXCEL), FunctionMenu(3) opens the output choice. Its handler presses
        ' the key and sets a nested handler for the file-name dialog, which types Name and
        ' confirms.
        For Each Kind As Integer In {7, 6}
            OnDialog = Sub(F As Form)
                           OnDialog = Sub(G As Form)
                                          Box(G, "TextBox1").Text = Name
                                          Run(G, "FunctionMenu", 1)
                                      End Sub
                           Run(F, "FunctionMenu", CShort(Kind))
                       End Sub
            Run(L, "FunctionMenu", 3)
        Next

        ' 印刷 F1:一覧（4 行＝1 件）と F2:住所録（8 行＝1 件）：1 件でページが埋まっても白紙のページを足さない
        For Each Kind As Integer In {1, 2}
            ' The line limit equals one customer's lines (4 for the list, 8 for the address book),
            ' so one record fills the page exactly. A single preview page shows no blank page is
            ' added.
            Cfg.PrnPublicLineMax = If(Kind = 1, 4, 8)
            ' PreviewPrintController renders pages to images instead of a printer. Both documents
            ' get the same controller so either one's pages are counted.
            Dim Pc As New Printing.PreviewPrintController
            L.PrintDocument1.PrintController = Pc
            L.PrintDocument4.PrintController = Pc
            OnDialog = Sub(F As Form)
                           OnDialog = Sub(G As Form)
                                          Box(G, "TextBox1").Text = "t"
                                          Run(G, "FunctionMenu", 1)
                                      End Sub
                           Run(F, "FunctionMenu", CShort(Kind))
                       End Sub
            Run(L, "FunctionMenu", 3)
            Assert.Single(Pc.GetPreviewPageInfo())
        Next
        L.Close()

        Dim Csv As String = Path.Combine(DesktopFolder(), Name & ".csv")
        Dim Xls As String = Path.Combine(DesktopFolder(), Name & ".xls")
        ' Expects a header line plus one customer line, read in the system default encoding.
        Dim Lines() As String = File.ReadAllLines(Csv, Text.Encoding.Default)
        Assert.Equal(2, Lines.Length)
        ' Every field is quoted: code "1", an empty second column, then the name.
        Assert.StartsWith("""1"","""",""山田 花子"",", Lines(1))
        Assert.Contains("""東京都千代田区1-1""", Lines(1))
        Assert.EndsWith("""紹介、""""友人"""""","""",""""", Lines(1))  '動機メモの改行は「、」、" は "" に
        ' Row 2 is the customer; column 3 holds the name and column 8 the address.
        Using S As Stream = File.OpenRead(Xls), B As New ClosedXML.Excel.XLWorkbook(S)
            Assert.Equal("山田 花子", B.Worksheet(1).Cell(2, 3).GetString())
            Assert.Equal("東京都千代田区1-1", B.Worksheet(1).Cell(2, 8).GetString())
        End Using
        File.Delete(Csv)
        File.Delete(Xls)
    End Sub

    ' 一括メール：渡した顧客のうち PC メールを送る人だけが [SendMail] に積まれ、本文は SendMail フォルダに書かれる
    <Fact>
    Public Sub BulkMailQueued()
        NewDb()
        ' Mail1Resign is "1" for the first customer and "2" for the second, and only one queued
        ' mail is expected.
        Sql("INSERT INTO [Tks] ([Index],[Code],[Name],[Mail1],[Mail1Resign],[CODEINDEX]) VALUES (?,?,?,?,?,?)", "00000001", "1", "山田", "a@example.jp", "1", "00000001")
        Sql("INSERT INTO [Tks] ([Index],[Code],[Name],[Mail1],[Mail1Resign],[CODEINDEX]) VALUES (?,?,?,?,?,?)", "00000002", "2", "佐藤", "b@example.jp", "2", "00000002")
        Dim Old As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = Cfg.DataPath            '本文は作業フォルダの "SendMail\" の下
            Directory.CreateDirectory(SENDMAILFOLDER)
            Dim W As New Wnd_TksSendMail
            W.Show(0, 0, 0, {"1", "2"}, 2, "", 0)
            Application.DoEvents()
            Box(W, "TextBox3").Text = "<%name%>様へ"
            Box(W, "Bikou1").Text = "本文です"
            YesToAll = True
            ' FunctionMenu(1) sends, with YesToAll answering any confirmation.
            Run(W, "FunctionMenu", 1)
            Assert.Contains("1件のPCﾒｰﾙ送信しました", Msgs)
            Assert.Equal(1, Sql("SELECT COUNT(*) FROM [SendMail]"))
            ' The subject is stored with the <%name%> placeholder still in it.
            Assert.Equal("a@example.jp", Sql("SELECT [Addr] FROM [SendMail] WHERE [Status]='1' AND [Flag]='1' AND [Subject]=?", "<%name%>様へ"))
            ' BodyFileName is resolved under SENDMAILFOLDER relative to the working folder set
            ' above.
            Assert.Equal("本文です", File.ReadAllText(Path.Combine(SENDMAILFOLDER, Sql("SELECT [BodyFileName] FROM [SendMail]"))))
        Finally
            ' SendMailNow and the working folder are shared, so both are restored even on failure.
            Cfg.SendMailNow = 0
            Environment.CurrentDirectory = Old
        End Try
    End Sub

    ' 施術イメージに描いて保存すると同じ jpg に残る
    <Fact>
    Public Sub ImageEditDrawsIntoJpg()
        NewDb()
        ' A white 200 by 200 JPEG in the data folder is the image to edit.
        Dim F As String = Cfg.DataPath & "DefImg1.jpg"
        Using B As New Bitmap(200, 200)
            Using G As Graphics = Graphics.FromImage(B)
                G.Clear(Color.White)
            End Using
            B.Save(F, Imaging.ImageFormat.Jpeg)
        End Using
        Cfg.UriImgColor = 0
        Cfg.UriImgPen = 0
        Cfg.UriImgWide = 3
        ' The edit dialog draws a horizontal line at y=100 from x=10 to x=190, then saves with 7.
        OnDialog = Sub(D As Form)
                       Run(D, "DrawLine", New Point(10, 100), New Point(190, 100))
                       Run(D, "FunctionMenu", 7)
                   End Sub
        Dim W As New Wnd_UriImageEdit
        Assert.Equal(DialogResult.OK, W.ShowDialog(Nothing, 1, F))
        Using B As New Bitmap(F)
            ' JPEG compression shifts exact colours, so thresholds are used: the line pixel must
            ' be dark and a pixel 80 rows above must stay white.
            Assert.True(B.GetPixel(100, 100).R < 100)
            Assert.True(B.GetPixel(100, 20).R > 200)
        End Using
    End Sub

    ' 顧客 1 人（コード 7）
    Private Shared Sub Customer7()
        ' Shared by the later tests: Index 00000001, code 7, with a postal code and address for
        ' printing.
        Sql("INSERT INTO [Tks] ([Index],[Code],[Name],[Keisyo],[Post],[Addr1],[CODEINDEX]) VALUES (?,?,?,?,?,?,?)",
            "00000001", "7", "Yamada Taro", "sama", "100-0001", "1-2-3 Chiyoda", "00000007")
    End Sub

    ' 履歴の予約をダブルクリック → 予約の編集画面で終了時間を直して登録 → 閉じたときに [Reserve] へ書かれる
    <Fact>
    Public Sub ReservationEditedFromHistoryIsSaved()
        NewDb()
        Customer7()
        Sql("INSERT INTO [Staff] ([Index],[Code],[Name]) VALUES (?,?,?)", "00000001", "1", "Sato")
        Sql("INSERT INTO [Reserve] ([Index],[Date],[Time],[WorkTime],[TksCode],[TksName],[StaffCode]) VALUES (?,?,?,?,?,?,?)",
            "R1", "2099/01/05", "10:00", "11:00", "7", "Yamada Taro", "1")
        Dim W As Wnd_Tks = Open(1, "00000001")
        Dim LV As ListView = Box(W, "ListView1")
        ' Picks the first history row whose kind is 予約.
        Dim Row As ListViewItem = LV.Items.Cast(Of ListViewItem).First(Function(I) I.Text = "予約")
        Row.Selected = True
        Run(W, "ListView1_DoubleClick", LV, EventArgs.Empty)

        ' Single also checks that exactly one edit form opened.
        Dim E As Form = Application.OpenForms.OfType(Of Wnd_Reserve_Edit).Single()
        Assert.Equal("1", Box(E, "TextBox6").Text)                  '担当は担当の欄に
        Box(E, "TextBox3").Text = "12:00"
        ' FunctionMenu(1) registers. DoEvents lets the close complete so the [Reserve] write
        ' happens before the query.
        Run(E, "FunctionMenu", 1)
        Application.DoEvents()
        Assert.Empty(Msgs)
        Assert.Equal("12:00", Sql("SELECT [WorkTime] FROM [Reserve] WHERE [Index]=?", "R1"))
        W.Close()
    End Sub

    ' ハガキ・カルテ頭書きのボタン：表示中の顧客の郵便番号・住所・氏名が同梱のテンプレートの枠に入る
    <Fact>
    Public Sub RecordPrintsPostcardAndKarteHead()
        NewDb()
        Customer7()
        Cfg.PrnHagakiPort = 1
        Cfg.PrnHagakiMojiPort = 1
        For Each F As String In {"hagaki.ini", "karteHead.ini"}
            ' The template files are copied beside the executable, overwriting any copies already
            ' there.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, F), Path.Combine(Application.StartupPath, F), True)
        Next
        Dim W As Wnd_Tks = Open(1, "00000001")

        ' The page sizes passed are 394 by 583 for the postcard and 583 by 413 for the chart head;
        ' the rectangles are checked in those pixels.
        Dim B As Bitmap = PrintTests.PrintPage(W, "PrintDocument2_PrintPage", W.PrintDocument2, 394, 583)
        Assert.True(PrintTests.Ink(B, 173, 47, 190, 79))                   '郵便番号の１桁目
        Assert.True(PrintTests.Ink(B, 276, 110, 346, 512))                 '住所
        Assert.True(PrintTests.Ink(B, 157, 450, 228, 531))                 '氏名は縦書きで下まで

        B = PrintTests.PrintPage(W, "PrintDocument3_PrintPage", W.PrintDocument3, 583, 413)
        Assert.True(PrintTests.Ink(B, 378, 31, 543, 55))                   'コード
        Assert.True(PrintTests.Ink(B, 39, 90, 394, 126))                   '氏名
        Assert.True(PrintTests.Ink(B, 165, 141, 543, 189))                 '住所
        W.Close()
    End Sub

    ' 出力の F6：この顧客のコードを入れた顧客バーコードの印刷画面が開く
    <Fact>
    Public Sub RecordOutputOpensBarcodeForThisCustomer()
        NewDb()
        Customer7()
        Cfg.ClientAllFunctionEnabled = 0                        '試用中（出力の選択が全部出る）
        Dim W As Wnd_Tks = Open(1, "00000001")
        Dim Code As String = Nothing
        ' The output choice receives F6, and the nested handler reads TextBox1 from the barcode
        ' form, then closes it.
        OnDialog = Sub(F As Form)
                       OnDialog = Sub(G As Form)
                                      Code = G.Controls("TextBox1").Text
                                      G.Close()
                                  End Sub
                       Run(F, "FunctionMenu", CShort(6))
                   End Sub
        Run(W, "FunctionMenu", 1)
        Assert.Equal("7", Code)
        W.Close()
    End Sub

    ' 出力の F1：顧客台帳（カルテ）が公用印刷のプリンタへ A4 タテで出る。１頁目に顧客の項目、その下に履歴の２行
    <Fact>
    Public Sub RecordOutputPrintsLedgerWithHistory()
        NewDb()
        Customer7()
        Sql("INSERT INTO [Uri_Main] ([Index],[Code],[Date],[TksCode],[Total]) VALUES (?,?,?,?,?)", "00000001", "000001", "2026/12/01", "7", "5000")
        Sql("INSERT INTO [Uri_Sub] ([Index],[ItemName],[Suryo]) VALUES (?,?,?)", "0000000100000000", "Cut", "1")
        Sql("INSERT INTO [Uri_Sub] ([Index],[ItemName],[Suryo]) VALUES (?,?,?)", "0000000100000001", "Color", "1")
        Dim W As Wnd_Tks = Open(1, "00000001")
        Dim Pc As New Printing.PreviewPrintController
        W.PrintDocument1.PrintController = Pc
        ' The output choice receives F1, printing to the preview controller.
        OnDialog = Sub(F As Form) Run(F, "FunctionMenu", CShort(1))
        Run(W, "FunctionMenu", 1)
        Assert.Empty(Msgs)
        Dim B As New Bitmap(Pc.GetPreviewPageInfo().Single().Image)
        ' An A4 portrait page is 210 mm wide. For example, an 827-pixel preview gives about 3.94
        ' pixels per mm, so 28 mm is about 110 pixels.
        Dim Mm As Single = B.Width / 210.0F                                 '1mm のピクセル数（升目は横 2.12mm、縦 4.23mm）
        Assert.True(PrintTests.Ink(B, CInt(28 * Mm), CInt(22 * Mm), CInt(80 * Mm), CInt(25 * Mm)))   '住所１（5 行、13 桁）
        Assert.True(PrintTests.Ink(B, CInt(100 * Mm), CInt(77 * Mm), CInt(130 * Mm), CInt(80 * Mm))) '履歴の Cut（18 行、47 桁）
        Assert.True(PrintTests.Ink(B, CInt(100 * Mm), CInt(81 * Mm), CInt(130 * Mm), CInt(84 * Mm))) '履歴の Color（19 行）
        W.Close()
    End Sub

    ' 売上の写真（SCanData\U0000\<伝票>\DefImg1.jpg）をダブルクリック → 描き込んで保存するとファイルが変わる
    <Fact>
    Public Sub RecordPhotoEditedAndSaved()
        NewDb()
        Customer7()
        Sql("INSERT INTO [Uri_Main] ([Index],[Code],[Date],[TksCode],[Total]) VALUES (?,?,?,?,?)", "00000001", "000001", "2026/12/01", "7", "5000")
        Sql("INSERT INTO [Uri_Sub] ([Index],[ItemName],[Suryo]) VALUES (?,?,?)", "0000000100000000", "Cut", "1")
        ' The photo sits under the data folder in a subfolder named after the sale's Index.
        Dim F As String = Cfg.DataPath & "SCanData\U0000\00000001\DefImg1.jpg"
        Directory.CreateDirectory(Cfg.DataPath & "SCanData\U0000\00000001")
        ' Writing through File.Create closes the file before the form opens it.
        Using B As New Bitmap(200, 200), S As Stream = File.Create(F)
            Using G As Graphics = Graphics.FromImage(B)
                G.Clear(Color.White)
            End Using
            B.Save(S, Imaging.ImageFormat.Jpeg)
        End Using
        Dim W As Wnd_Tks = Open(1, "00000001")
        OnDialog = Sub(D As Form)
                       Run(D, "DrawLine", New Point(10, 100), New Point(190, 100))
                       Run(D, "FunctionMenu", 7)
                   End Sub
        Run(W, "Lb1_DoubleClick", Box(W, "Lb1"), EventArgs.Empty)
        Assert.Empty(Msgs)
        ' Loading from a byte copy leaves F free instead of held open by the Bitmap.
        Using B As New Bitmap(New MemoryStream(File.ReadAllBytes(F)))
            Assert.True(B.GetPixel(100, 100).R < 100)
        End Using
        W.Close()
    End Sub

End Class
