' マスタ（Wnd_Item と Wnd_Staff・Wnd_Section・Wnd_ItemClass1/2・Wnd_ItemUnit・Wnd_UriClass・Wnd_TksClass・Wnd_TksKeisyo・Wnd_TksMotive）
' 画面は本物を開き、非公開の FunctionMenu などを呼ぶ。出たメッセージボックスは文言を記録して閉じる。
Imports System.Reflection

<Collection("Database")>
Public Class MasterTests
    Implements IDisposable

    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Shared with StartCloser. Each modal form that opens takes the next action from the queue, so
    ''' actions must be enqueued in the order the dialogs will appear.
    ''' </summary>
    Private Shared Dialogs As New Queue(Of Action(Of Form))  'モーダル画面が開くたびに先頭を一度呼ぶ

    Private Shared Function Run(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return O.GetType().GetMethod(Name, NP).Invoke(O, Args)
    End Function

    Private Shared Function Box(ByVal F As Form, ByVal Name As String) As Control
        ' Controls(Name) looks only at direct children, so this only finds boxes placed directly
        ' on the form.
        Return F.Controls(Name)
    End Function

    ' 後のテストのメッセージボックスを取らないよう、テストごとにタイマーを止めて画面を閉じる
    Public Sub Dispose() Implements IDisposable.Dispose
        EndTest()
    End Sub

    Private Shared Sub NewDb()
        ' The queue is cleared before StartCloser gets it, so actions left over from an earlier
        ' test can never be applied to this test's dialogs.
        OpenNewDatabase()
        Dialogs.Clear()
        StartCloser(Dialogs)
    End Sub

    ''' <summary>
    ''' A SELECT returns its single scalar, and any other statement returns the count of affected
    ''' rows. Parameters fill the ? marks by position.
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

    Private Shared Function Open(ByVal T As Type, ByVal Mode As Integer, ByVal Index As String) As Form
        Dim W As Form = Activator.CreateInstance(T)
        ' The form type is only known at run time, so the Show(Integer, String) overload is found
        ' by reflection. DoEvents lets the form finish loading before the caller reads its boxes.
        T.GetMethod("Show", {GetType(Integer), GetType(String)}).Invoke(W, {Mode, Index})
        Application.DoEvents()
        Return W
    End Function

    ' 検索画面を新規追加ありで開く（ShowDialog(Owner, 1, "" …)）
    Private Shared Function ShowPicker(ByVal T As Type) As DialogResult
        Dim S As Form = Activator.CreateInstance(T)
        ' Picks the ShowDialog declared on T itself, not one it inherits.
        Dim M As MethodInfo = T.GetMethods().First(Function(X) X.Name = "ShowDialog" AndAlso X.DeclaringType Is T)
        Dim Args As New List(Of Object) From {Nothing}
        For Each P As ParameterInfo In M.GetParameters().Skip(1)
            ' The owner is Nothing and every String parameter gets "". A non-String parameter gets
            ' 1 only when it comes right after the owner, and 0 otherwise. For example (Owner,
            ' Integer, String, Integer) is called with Nothing, 1, "", 0.
            If P.ParameterType Is GetType(String) Then Args.Add("") Else Args.Add(If(Args.Count = 1, 1, 0))
        Next
        Return M.Invoke(S, Args.ToArray())
    End Function

    ' 九つのマスタ：検索画面の新規追加で登録（新しいコードが戻る）、開いて修正、画面から追加、削除
    <Fact>
    Public Sub EachMasterAddedFromPickerEditedAndDeleted()
        ' Each row holds the entry form, its search form and the table name that the asserts
        ' query.
        Dim Masters(,) As Object = {
            {GetType(Wnd_Staff), GetType(Wnd_StaffSearch), "Staff"},
            {GetType(Wnd_Section), GetType(Wnd_SectionSearch), "Section"},
            {GetType(Wnd_ItemClass1), GetType(Wnd_ItemClass1Search), "ItemClass1"},
            {GetType(Wnd_ItemClass2), GetType(Wnd_ItemClass2Search), "ItemClass2"},
            {GetType(Wnd_ItemUnit), GetType(Wnd_ItemUnitSearch), "Unit"},
            {GetType(Wnd_UriClass), GetType(Wnd_UriClassSearch), "UriClass"},
            {GetType(Wnd_TksClass), GetType(Wnd_TksClassSearch), "TksClass"},
            {GetType(Wnd_TksKeisyo), GetType(Wnd_TksKeisyoSearch), "Keisyo"},
            {GetType(Wnd_TksMotive), GetType(Wnd_TksMOtiveSearch), "Motive"}}
        NewDb()
        For K As Integer = 0 To Masters.GetLength(0) - 1
            Dim Tbl As String = "[" & Masters(K, 2) & "]"
            ' The first action runs in the search window and opens the entry form for a new
            ' record. The second action fills in that form and saves it with 7.
            Dialogs.Enqueue(Sub(S As Form) Run(S, "FunctionMenu", 3))
            Dialogs.Enqueue(Sub(F As Form)
                                Box(F, "TextBox1").Text = "5"
                                Box(F, "TextBox2").Text = "名五"
                                Run(F, "FunctionMenu", 7)
                            End Sub)
            ' Both values are cleared so that the asserts can only see what this picker returned.
            Cfg.WinStr(1) = "" : Cfg.WinStr(2) = ""
            Assert.Equal(DialogResult.OK, ShowPicker(Masters(K, 1)))
            Assert.Equal("5", Cfg.WinStr(2))
            ' WinStr(2) receives the new code and WinStr(1) receives that row's Index. CODEINDEX
            ' is the code padded to eight digits, "00000005".
            Assert.Equal(Sql("SELECT [Index] FROM " & Tbl & " WHERE [Code]='5'"), Cfg.WinStr(1))
            Assert.Equal("00000005", Sql("SELECT [CODEINDEX] FROM " & Tbl & " WHERE [Code]='5'"))

            ' Mode 1 with an Index opens the saved record for editing.
            Dim W As Form = Open(Masters(K, 0), 1, Cfg.WinStr(1))
            Assert.Equal("名五", Box(W, "TextBox2").Text)
            Box(W, "TextBox2").Text = "名五改"
            Run(W, "FunctionMenu", 7)
            Assert.Equal("", Box(W, "TextBox2").Text)            '登録後は新規入力
            Box(W, "TextBox1").Text = "6"
            Box(W, "TextBox2").Text = "名六"
            Run(W, "FunctionMenu", 7)
            W.Close()
            ' The edit changed row 5 in place, and saving code 6 added a second row, so the count
            ' is 2.
            Assert.Equal("名五改", Sql("SELECT [Name] FROM " & Tbl & " WHERE [Code]='5'"))
            Assert.Equal(2, Sql("SELECT COUNT(*) FROM " & Tbl))

            ' YesToAll answers the delete confirmation. It is switched off again afterwards so
            ' that later dialogs are not answered automatically.
            YesToAll = True
            Dim W2 As Form = Open(Masters(K, 0), 1, Sql("SELECT [Index] FROM " & Tbl & " WHERE [Code]='6'"))
            Run(W2, "FunctionMenu", 3)
            W2.Close()
            YesToAll = False
            Assert.Equal(0, Sql("SELECT COUNT(*) FROM " & Tbl & " WHERE [Code]='6'"))
            Assert.Equal(1, Sql("SELECT COUNT(*) FROM " & Tbl))
        Next
        ' Only the delete confirmations are expected, so any other message box during the nine
        ' rounds fails the test.
        Assert.Empty(Msgs.Where(Function(M) Not M.Contains("削除します")))
    End Sub

    ' 同じコードは登録しない、規定値は１件だけ、退職したスタッフは規定値にできず在籍は 1/2 だけ
    <Fact>
    Public Sub DuplicateCodeDefaultRowAndResign()
        NewDb()
        Dim W As Form = Open(GetType(Wnd_Staff), 0, "")
        Assert.Equal("1", Box(W, "TextBox5").Text)               '在籍が初期値
        ' The first staff member is saved with TextBox6 set to "1".
        Box(W, "TextBox1").Text = "1" : Box(W, "TextBox2").Text = "佐藤" : Box(W, "TextBox6").Text = "1"
        Run(W, "FunctionMenu", 7)
        Box(W, "TextBox1").Text = "1" : Box(W, "TextBox2").Text = "鈴木"
        Box(W, "TextBox2").Focus()          'コード欄を先に離れる（画面にフォーカスがあれば「登録済み」の確認がここで出る）
        Application.DoEvents()
        ' The duplicate code is refused, so no second row is written.
        Run(W, "FunctionMenu", 7)
        Assert.Contains(Msgs, Function(M) M.Contains("このコードは既に使われています"))
        ' Code 2, with TextBox6 at "1" and TextBox5 at "2", is refused, as the message below
        ' shows.
        Box(W, "TextBox1").Text = "2" : Box(W, "TextBox6").Text = "1" : Box(W, "TextBox5").Text = "2"
        Run(W, "FunctionMenu", 7)
        Assert.Contains(Msgs, Function(M) M.Contains("退職したスタッフは規定値にできません"))
        Box(W, "TextBox5").Text = "3"
        Run(W, "FunctionMenu", 7)
        Assert.Contains(Msgs, Function(M) M.Contains("在籍は 1 か 2"))
        ' None of the rejected attempts wrote a row.
        Assert.Equal(1, Sql("SELECT COUNT(*) FROM [Staff]"))
        Box(W, "TextBox5").Text = "1"
        ' Saving staff 2 as the default clears the Default column of staff 1, so only one row
        ' carries it.
        Run(W, "FunctionMenu", 7)
        W.Close()
        Assert.Equal("2", Staff_GetDefault())
        Assert.Equal("", Sql("SELECT [Default] FROM [Staff] WHERE [Code]='1'"))
    End Sub

    ' 商品：新規登録・開いて修正、種別で入力できる項目が変わり、一覧を印刷・CSV に出す
    <Fact>
    Public Sub ItemSavedEditedAndListOutput()
        NewDb()
        Dim W As Wnd_Item = Open(GetType(Wnd_Item), 0, "")
        Box(W, "TextBox1").Text = "101"
        Box(W, "TextBox5").Text = "カット"
        Box(W, "TextBox8").Text = "3000"
        Run(W, "FunctionMenu", 7)
        Box(W, "TextBox1").Text = "102"
        Box(W, "TextBox5").Text = "学割"
        ' Setting TextBox4 to "2" changes which boxes can be edited, as the next two asserts show.
        Box(W, "TextBox4").Text = "2"
        Assert.False(Box(W, "TextBox8").Enabled)
        Assert.True(Box(W, "TextBox17").Enabled)
        Box(W, "TextBox17").Text = "10"
        Run(W, "FunctionMenu", 7)
        Assert.Empty(Msgs)
        W.Close()
        ' Only the code, name and price were typed, yet ShortName was saved equal to the name.
        Assert.Equal("カット", Sql("SELECT [ShortName] FROM [Item] WHERE [Code]='101'"))

        W = Open(GetType(Wnd_Item), 1, Item_GetIndex("101"))
        Assert.Equal("3000", Box(W, "TextBox8").Text)
        Box(W, "TextBox8").Text = "3300"
        Run(W, "FunctionMenu", 7)
        Assert.Equal("3300", Sql("SELECT [Tanka1] FROM [Item] WHERE [Code]='101'"))

        ' CSV（デスクトップ）
        Directory.CreateDirectory(DesktopFolder())
        ' Taking a snapshot of the existing CSV files lets Except(...).Single() find exactly the
        ' one file this export wrote.
        Dim Before() As String = Directory.GetFiles(DesktopFolder(), "*.csv")
        Run(W, "OutputExecute", 3)
        Dim F As String = Directory.GetFiles(DesktopFolder(), "*.csv").Except(Before).Single()
        ' The file is read with Encoding.Default.
        Dim L() As String = File.ReadAllLines(F, System.Text.Encoding.Default)
        File.Delete(F)
        Assert.Equal(2, L.Length)
        ' Two lines for the two items. The first line starts with the quoted code "101", and the
        ' second contains "割引" for the item saved with TextBox4 "2".
        Assert.StartsWith("""101"",", L(0))
        Assert.Contains("""割引""", L(1))

        ' 印刷：35 件の一覧はちょうど 1 ページで終わり、40 件は 2 ページ目で終わる
        Dim Pages = Function() As Boolean()
                        Run(W, "OutputDataList")
                        W.GetType().GetField("PrnMax", NP).SetValue(W, W.GetType().GetField("DSize", NP).GetValue(W))
                        Dim More As New List(Of Boolean)
                        Do
                            Dim Pg As New Printing.PrintPageEventArgs(Graphics.FromImage(New Bitmap(1169, 827)), New Rectangle(0, 0, 1169, 827), New Rectangle(0, 0, 1169, 827), New Printing.PageSettings)
                            Run(W, "PrintDocument1_PrintPage", W.PrintDocument1, Pg)
                            More.Add(Pg.HasMorePages)
                        Loop While More.Last() AndAlso More.Count < 3
                        Return More.ToArray()
                    End Function
        ' Trace: when N is 34, the two saved items plus 33 inserted rows make 35 items, which fit
        ' on one page. After all 38 inserts there are 40 items, which need a second page.
        For N As Integer = 1 To 38
            If N = 34 Then Assert.Equal({False}, Pages())
            Sql("INSERT INTO [Item]([Index],[Code],[Name],[Flag],[CODEINDEX]) VALUES (?,?,?,'1',?)", (N + 10).ToString("00000000"), (N + 200).ToString, "品" & N, (N + 200).ToString("00000000"))
        Next
        Assert.Equal({True, False}, Pages())

        ' 技術分類を検索画面で選んでも種別は消えない
        Sql("INSERT INTO [ItemClass1]([Index],[Code],[Name],[CODEINDEX]) VALUES ('00000001','1','カット','00000001')")
        Box(W, "TextBox4").Text = "2"
        ' Loads the class list through Timer1_Tick, then confirms the first row with FunctionMenu
        ' 1.
        Dialogs.Enqueue(Sub(S As Form)
                            Run(S, "Timer1_Tick", Nothing, EventArgs.Empty)     '一覧を読んでから決定（F7）
                            Run(S, "FunctionMenu", 1)
                        End Sub)
        ' The lookup fills TextBox2 with the chosen class code "1" and leaves the "2" in TextBox4
        ' unchanged.
        Run(W, "RefarenceInput", 2)
        Assert.Equal("1", Box(W, "TextBox2").Text)
        Assert.Equal("2", Box(W, "TextBox4").Text)
        W.Close()

        ' 開いていた商品が別の端末で消されていても、次（12）は一つ後の商品を出す
        W = Open(GetType(Wnd_Item), 1, Item_GetIndex("101"))
        ' The row being shown is deleted behind the form's back, as if from another terminal.
        Sql("DELETE FROM [Item] WHERE [Code]='101'")
        Run(W, "FunctionMenu", 12)
        Assert.Equal("102", Box(W, "TextBox1").Text)
        W.Close()
    End Sub

    ' 検索画面：一画面（15 行）以下で PageDown、15 行を超えて↓を押し続けても、選んだ行で決定できる
    <Fact>
    Public Sub PickerRowKeptAfterPageDownAndDown()
        ' Each row holds the search form and the table it lists.
        Dim Pickers(,) As Object = {
            {GetType(Wnd_StaffSearch), "Staff"},
            {GetType(Wnd_SectionSearch), "Section"},
            {GetType(Wnd_ItemClass1Search), "ItemClass1"},
            {GetType(Wnd_ItemClass2Search), "ItemClass2"},
            {GetType(Wnd_ItemUnitSearch), "Unit"},
            {GetType(Wnd_TksClassSearch), "TksClass"},
            {GetType(Wnd_ItemSearch), "Item"}}
        NewDb()
        For K As Integer = 0 To Pickers.GetLength(0) - 1
            Dim T As Type = Pickers(K, 0)
            For Each Rows As Integer In {1, 20}
                ' Inserts only the rows missing up to Rows. The first pass leaves one row, and the
                ' second pass adds 19 more to reach 20.
                For N As Integer = CInt(Sql("SELECT COUNT(*) FROM [" & Pickers(K, 1) & "]")) + 1 To Rows
                    Sql("INSERT INTO [" & Pickers(K, 1) & "]([Index],[Code],[Name],[CODEINDEX]) VALUES (?,?,?,?)", N.ToString("00000000"), N.ToString, "名" & N, N.ToString("00000000"))
                Next
                ' For staff, every row is given Resign '1' before the picker opens.
                If T Is GetType(Wnd_StaffSearch) Then Sql("UPDATE [Staff] SET [Resign]='1'")
                ' PageDown is used with the single row, and Down is used with 20 rows, more than
                ' the 15 that one screen shows.
                Dim Key As Keys = If(Rows = 1, Keys.PageDown, Keys.Down)
                Dialogs.Enqueue(Sub(S As Form)
                                    Run(S, "Timer1_Tick", Nothing, EventArgs.Empty)     '一覧を読む
                                    Box(S, "TextBox1").Focus()
                                    ' 25 presses go past the last row in both cases, so the
                                    ' selection must settle on a real row.
                                    For P As Integer = 1 To 25
                                        Run(S, T.Name & "_KeyDown", S, New KeyEventArgs(Key))
                                    Next
                                    Run(S, "FunctionMenu", 1)
                                    ' If FunctionMenu 1 did not close the dialog with OK,
                                    ' FunctionMenu 2 is tried as the other way to confirm.
                                    If S.DialogResult <> DialogResult.OK Then Run(S, "FunctionMenu", 2)
                                End Sub)
                Cfg.WinStr(1) = ""
                Assert.Equal(DialogResult.OK, ShowPicker(T))
                ' The returned Index must belong to the row whose code was returned, which shows
                ' that the selected row and both returned values agree.
                Assert.Equal(Sql("SELECT [Index] FROM [" & Pickers(K, 1) & "] WHERE [Code]=?", Cfg.WinStr(2)), Cfg.WinStr(1))
            Next
        Next
    End Sub
End Class
