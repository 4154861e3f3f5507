' 売上モニタ（F3）・顧客分析（F5）・順位表（F7）と一覧の出力（Wnd_UriMonitor_OutputSel）
' 伝票は Wnd_Uri で登録し、条件画面は本物を開いて FunctionMenu(1)、一覧は本物を開いて表示を待つ。
Imports System.Reflection

Public Class ReportTests
    Implements IDisposable

    ''' <summary>
    ''' Binding flags that reach the forms' non-public instance members; Run and the tests use them
    ''' to call menu handlers and private routines directly.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared Dialogs As New Queue(Of Func(Of Form, Boolean))  'モーダル画面が開いたら先頭を True を返すまで呼ぶ

    ''' <summary>
    ''' Finds a non-public instance method by name and invokes it with Args in order, returning its
    ''' result, or Nothing when the method returns nothing. Argument types must match the declared
    ''' parameters, which is why some calls pass CShort.
    ''' </summary>
    Private Shared Function Run(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return O.GetType().GetMethod(Name, NP).Invoke(O, Args)
    End Function

    ''' <summary>
    ''' Searches the whole control tree, nested containers included, and takes the first control
    ''' with that name. When no control has that name, the (0) index throws, so a misspelled name
    ''' fails the test at once.
    ''' </summary>
    Private Shared Function Box(ByVal F As Form, ByVal Name As String) As Control
        Return F.Controls.Find(Name, True)(0)
    End Function

    ' 後のテストのメッセージボックスを取らないよう、テストごとにタイマーを止めて画面を閉じる
    Public Sub Dispose() Implements IDisposable.Dispose
        EndTest()
    End Sub

    ''' <summary>
    ''' Every parameter is added under the name "?", so values bind by position: the n-th value in P
    ''' fills the n-th ? in Q. Only text beginning with "SELECT" in exactly that case returns the
    ''' scalar of the first row and column. Everything else, such as UPDATE, returns the
    ''' affected-row count.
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

    ' 新しいデータベース：顧客1 山田（女・1990生）2 鈴木（男・1970生）3 高橋（伝票なし）、
    ' 担当1 佐藤（部門1）2 田中（部門2）、商品1 カット1000（分類1）2 カラー3000（分類2）
    Private Shared Sub NewDb()
        OpenNewDatabase()
        ' Dialogs is emptied before it is handed to StartCloser, so handlers queued by an earlier
        ' test are not applied to this test's forms.
        Dialogs.Clear()
        StartCloser(Dialogs)
        ' Each row is code, name, sex, birth year and staff code. The staff code also fills
        ' SectionCode, and the code is padded to 8 digits for Index and 10 for CODEINDEX ("1"
        ' gives "00000001" and "0000000001"). Sex is "2" for customers 1 and 3 and "1" for
        ' customer 2, which the sex filter in ConditionChecksAndFilters depends on.
        For Each T As String() In {New String() {"1", "山田", "2", "1990", "1"}, New String() {"2", "鈴木", "1", "1970", "2"}, New String() {"3", "高橋", "2", "2000", "1"}}
            Sql("INSERT INTO [Tks]([Index],[Code],[KarteCode],[Name],[Kana],[Sex],[BDay_Year],[BDay_Month],[BDay_Day],[StaffCode],[SectionCode],[Point],[CODEINDEX]) " &
                "VALUES (?,?,?,?,'ｶﾅ',?,?,'1','1',?,?,'0',?)", T(0).PadLeft(8, "0"c), T(0), T(0), T(1), T(2), T(3), T(4), T(4), T(0).PadLeft(10, "0"c))
        Next
        Sql("INSERT INTO [Section]([Index],[Code],[Name],[CODEINDEX]) VALUES ('00000001','1','本店','0000000001')")
        Sql("INSERT INTO [Section]([Index],[Code],[Name],[CODEINDEX]) VALUES ('00000002','2','支店','0000000002')")
        Sql("INSERT INTO [Staff]([Index],[Code],[Name],[SectionCode],[CODEINDEX]) VALUES ('00000001','1','佐藤','1','0000000001')")
        Sql("INSERT INTO [Staff]([Index],[Code],[Name],[SectionCode],[CODEINDEX]) VALUES ('00000002','2','田中','2','0000000002')")
        Sql("INSERT INTO [ItemClass1]([Index],[Code],[Name],[CODEINDEX]) VALUES ('00000001','1','カット類','0000000001')")
        Sql("INSERT INTO [ItemClass1]([Index],[Code],[Name],[CODEINDEX]) VALUES ('00000002','2','カラー類','0000000002')")
        ' Each row is code, name, unit price Tanka1 and class code. Item 1 costs 1000 in class 1
        ' and item 2 costs 3000 in class 2; every sales, class and ranking total asserted below is
        ' built from these two prices.
        For Each I As String() In {New String() {"1", "カット", "1000", "1"}, New String() {"2", "カラー", "3000", "2"}}
            Sql("INSERT INTO [Item]([Index],[Code],[Name],[ShortName],[Flag],[TaxMode],[PointMode],[Tanka1],[ItemClass1Code],[Unit],[WEnabled],[CODEINDEX]) " &
                "VALUES (?,?,?,?,'1','2','1',?,?,'回','1',?)", I(0).PadLeft(8, "0"c), I(0), I(1), I(1), I(2), I(3), I(0).PadLeft(10, "0"c))
        Next
        SystemValuePut("初期値_税率", "10")
        SystemValuePut("初期値_税計算", "2")
    End Sub

    ' Wnd_Uri で伝票を登録（明細は 商品コード, 数量 の組）
    Private Shared Sub Slip(ByVal D As String, ByVal Tks As String, ByVal Staff As String, ParamArray Lines() As String)
        Dim W As New Wnd_Uri
        W.Show(0, "", "")
        Application.DoEvents()
        Box(W, "TextBox2").Text = D
        Box(W, "TextBox3").Text = Tks
        Box(W, "TextBox4").Text = Staff
        ' Lines holds pairs of item code and quantity. Pair N fills TextBox(12+5N) with the code
        ' and TextBox(14+5N) with the quantity, so two pairs use TextBox12/14 and TextBox17/19. A
        ' trailing unpaired value is dropped by the integer division.
        For N As Integer = 0 To Lines.Length \ 2 - 1
            Box(W, "TextBox" & (12 + N * 5)).Text = Lines(N * 2)
            Box(W, "TextBox" & (14 + N * 5)).Text = Lines(N * 2 + 1)
        Next
        ' Data_SaveChk(-1) must return 0 for the slip to be stored. Any other result stops the
        ' test here, so later totals are never checked against a missing slip.
        Assert.Equal(0, Run(W, "Data_SaveChk", -1))
        W.Close()
    End Sub

    ' 条件画面を開いて欄を埋め、F7（FunctionMenu(1)）
    Private Shared Function Cond(ByVal F As Form, ParamArray V() As String) As Form
        F.Show()
        Application.DoEvents()
        ' V holds pairs of box-number suffix and text; for example, ("1", "2026/11/01") sets
        ' TextBox1.
        For N As Integer = 0 To V.Length \ 2 - 1
            Box(F, "TextBox" & V(N * 2)).Text = V(N * 2 + 1)
        Next
        Run(F, "FunctionMenu", 1)
        ' The form is returned still open, so a test can correct fields after a rejected check and
        ' confirm again.
        Return F
    End Function

    ' 一覧画面を開いて読み込みが終わるまで待ち、行を「|」区切りの文字列で返す
    Private Shared Function Rows(ByVal F As Form) As List(Of String)
        F.Show()
        ' The list fills in the background, so messages are pumped until the count label has moved
        ' off "0000件" and Panel1 is hidden, or until 30 seconds pass. Both conditions are needed,
        ' so an empty list returns only after the time limit.
        Dim T As Date = Now.AddSeconds(30)
        Do
            Application.DoEvents()
        Loop Until (Box(F, "Label4").Text <> "0000件" And Not Box(F, "Panel1").Visible) Or Now > T
        Dim LV As ListView = Box(F, "ListView1")
        Dim R As New List(Of String)
        For Each It As ListViewItem In LV.Items
            ' Skip(1) drops the first sub-item, which is the item's own text. Each row string
            ' therefore starts at the second column, with columns joined by "|".
            R.Add(String.Join("|", It.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(S) S.Text)))
        Next
        Return R
    End Function

    ' 伝票：11/02 山田(佐藤) カット1＋カラー1=4000、11/02 鈴木(田中) カット2=2000、11/09 山田(佐藤) カラー1=3000、12/01 山田(田中) カット1=1000
    Private Shared Sub Slips()
        Slip("2026/11/02", "1", "1", "1", "1", "2", "1")
        Slip("2026/11/02", "2", "2", "1", "2")
        Slip("2026/11/09", "1", "1", "2", "1")
        Slip("2026/12/01", "1", "2", "1", "1")
        ' 一覧の大きさ（初回の 0×0 のままでは Mono で一覧画面が潰れる）
        Cfg.UriMonitorWidth = 1000 : Cfg.UriMonitorHeight = 600
        Cfg.Monitor2NextWidth = 1000 : Cfg.Monitor2NextHeight = 600
        Cfg.Monitor2LostWidth = 1000 : Cfg.Monitor2LostHeight = 600
        Cfg.Monitor2NewWidth = 1000 : Cfg.Monitor2NewHeight = 600
        Cfg.Monitor2RepeatWidth = 1000 : Cfg.Monitor2RepeatHeight = 600
        Cfg.Monitor2RepeatStaffWidth = 1000 : Cfg.Monitor2RepeatStaffHeight = 600
        Cfg.Monitor2LostMonthWidth = 1000 : Cfg.Monitor2LostMonthHeight = 600
        Cfg.Monitor3TksWidth = 1000 : Cfg.Monitor3TksHeight = 600
        Cfg.Monitor3ItemWidth = 1000 : Cfg.Monitor3ItemHeight = 600
        Cfg.Monitor3ItemClassWidth = 1000 : Cfg.Monitor3ItemClassHeight = 600
        Cfg.Monitor3StaffWidth = 1000 : Cfg.Monitor3StaffHeight = 600
        Cfg.TksPointViewWidth = 1000 : Cfg.TksPointViewHeight = 600
        Cfg.ClientAllFunctionEnabled = 0
    End Sub

    ' Wnd_Main の F キーから：メニューで Pick を選び、条件画面を Fill で埋めて F7、開いた一覧の行を返す
    Private Shared Function FromMain(ByVal Key As Short, ByVal Pick As Short, ByVal Fill As String()) As List(Of String)
        ' Forms already open are remembered first, so the list form opened by this call can be
        ' picked out afterwards as the one new form.
        Dim Before = Application.OpenForms.Cast(Of Form).ToList()
        ' Handlers are queued in the order the modal forms appear. The first presses entry Pick on
        ' the menu form and reports done when FunctionMenu returns Nothing. The second fills the
        ' condition form from Fill, as suffix/value pairs, and confirms with FunctionMenu(1).
        Dialogs.Enqueue(Function(F) Run(F, "FunctionMenu", Pick) Is Nothing)
        Dialogs.Enqueue(Function(F)
                            For N As Integer = 0 To Fill.Length \ 2 - 1
                                Box(F, "TextBox" & Fill(N * 2)).Text = Fill(N * 2 + 1)
                            Next
                            Run(F, "FunctionMenu", 1)
                            Return True
                        End Function)
        Using M As New Wnd_Main
            ' FunctionMenu(Key) returns only after both modal forms have been handled; the main
            ' form is then disposed, while the list it opened stays open.
            Run(M, "FunctionMenu", Key)
        End Using
        Dim L As Form = Application.OpenForms.Cast(Of Form).First(Function(F) Not Before.Contains(F))
        Dim R = Rows(L)
        ' The list's form name and title label become row 0. In the tests, R(1) is therefore the
        ' first list row and R(0) is checked for the title and period.
        R.Insert(0, L.Name & ":" & Box(L, "Label2").Text)
        L.Close()
        Return R
    End Function

    ' F3 売上モニタ：７つの表がそれぞれ正しい集計を出す。閉じると大きさと列幅を覚える
    <Fact>
    Public Sub SalesMonitorViewsListRightTotals()
        NewDb()
        Slips()
        Dim Nov As String() = {"1", "2026/11/01", "2", "2026/11/30"}
        Dim R = FromMain(3, 1, {"1", "2026/11/02"})                 '日計表（伝票明細と日計）
        ' Slip of customer 2 on 11/02 with staff 2 in section 2: 2 × item 1 at 1000 gives 2,000.
        Assert.Equal("2026/11/02|2|現||支店|田中(2)|2|2|鈴木|カット|2|1000|2,000|0000000100000000", R(3))
        ' On 11/02 two slips total 4000 + 2000 = 6,000 for 2 customers, giving the 3,000 average
        ' per customer.
        Assert.Equal("*日計|||||||||*日計客単価  3,000(2人)|||*6,000|", R(6))
        R = FromMain(3, 2, Nov)                                     '月計表（日ごと：分類別の金額・人数、計、客単価）
        ' 11/02 by class: class 1 has 1000 + 2 × 1000 = 3,000 for 2 customers and class 2 has
        ' 3,000 for 1. The day total is 6,000 for 2 customers, an average of 3,000.
        Assert.Equal("2026/11/02|3,000|2|3,000|1|6,000|2|3,000", R(1))
        ' November totals: class 1 has 3,000, class 2 has 3000 + 3000 = 6,000, and the overall
        ' total is 9,000 over 3 visits, averaging 3,000.
        Assert.Equal("*合計|*3,000|*2|*6,000|*2|*9,000|*3|*3,000", R(4))
        R = FromMain(3, 3, Nov)                                     '任意指定（伝票明細）
        Assert.Equal("*合計|||||||||*客単価  3,000(3人)|||**9,000|", R.Last)
        R = FromMain(3, 4, Nov)                                     '売上区分別（現金）
        Assert.Equal("2026/11/02|6,000|2||0||0|6,000|2|3,000", R(1))
        R = FromMain(3, 5, Nov)                                     '売上分類別
        Assert.Equal("2026/11/09|3,000|1|3,000", R(2))
        R = FromMain(3, 6, Nov)                                     '曜日別（11/02 と 11/09 は月曜）
        ' Both November dates fall on Monday, so that row holds all three November slips: 6000 +
        ' 3000 = 9,000 over 3, or 3,000 each.
        Assert.Equal("月曜日|9,000|3|3,000", R(2))
        Assert.StartsWith("Wnd_UriMonitor_List:曜日別(26/11/01～26/11/30", R(0))
        ' A list form opened on its own is resized and has its second column widened. Closing it
        ' is expected to write width 900 and column width 123 back into Cfg.
        Dim U As New Wnd_UriMonitor_List
        Rows(U)
        U.Width = 900
        U.ListView1.Columns(1).Width = 123
        U.Close()
        Assert.Equal(900.0F, Cfg.UriMonitorWidth)
        Assert.Equal(123, Cfg.UriMonitorCLMSize5(1))
        R = FromMain(3, 7, {"1", "1", "2", "1"})                    '保有ポイント一覧（失客・0P も出す）
        ' Codes 1, 2 and 3 must all appear, including customer 3, who has no slips.
        Assert.Equal({"1", "2", "3"}, R.Skip(1).Select(Function(X) X.Split("|"c)(0)))
        Assert.Empty(Msgs)
        ' 日付が "2026/11/2" の伝票は日計表の日計が作れない：エラーを出す（一覧は途中まで）
        Sql("UPDATE [Uri_Main] SET [Date]='2026/11/2' WHERE [Date]='2026/11/02'")
        ' The period and option are written straight into Cfg.UriMonitorStr, so the list opens
        ' without the condition form. The wait watches only Panel1 because the load is expected to
        ' stop with an error.
        Cfg.UriMonitorStr(1) = "2026/11/2" : Cfg.UriMonitorStr(2) = "2026/11/2" : Cfg.UriMonitorStr(11) = "1"
        U = New Wnd_UriMonitor_List
        U.Show()
        Dim T As Date = Now.AddSeconds(30)
        Do : Application.DoEvents() : Loop Until Not Box(U, "Panel1").Visible Or Now > T
        U.Close()
        Assert.Contains(Msgs, Function(M) M.StartsWith("エラーが発生しました"))
    End Sub

    ' 売上モニタの一覧：CSV は値の「"」を二重にする。行がちょうど１頁を埋めると印刷は１頁
    <Fact>
    Public Sub SalesMonitorListCsvAndPrintPages()
        NewDb()
        ' The stored name contains quotes, so the CSV must hold the field quoted with each inner
        ' quote doubled, as checked below.
        Sql("UPDATE [Tks] SET [Name]=? WHERE [Code]='2'", "鈴木""S""")
        Slips()
        Cfg.PrnPublic = "PDF"
        FromMain(3, 3, {"1", "2026/11/01", "2", "2026/11/30"})     '任意指定（伝票明細）
        Dim U As New Wnd_UriMonitor_List
        Dim N As Integer = Rows(U).Count
        Directory.CreateDirectory(DesktopFolder())
        Dim Csv As String = Path.Combine(DesktopFolder(), U.Text & ".csv")
        ' Any file left by an earlier run is removed first, so the read below sees only this
        ' export.
        File.Delete(Csv)
        Run(U, "CSVOutput")
        Dim Text As String = File.ReadAllText(Csv, System.Text.Encoding.Default)
        File.Delete(Csv)
        Assert.Contains(",""鈴木""""S"""""",", Text)
        ' The line limit is set to the row count plus three heading lines, which fill the page
        ' exactly; one page is expected, not a second.
        Cfg.PrnPublicLineMax = N + 3                               '見出し３行＋全行で１頁
        ' PreviewPrintController renders pages into memory instead of sending them to a printer,
        ' and the PrintPage handler counts each page produced.
        U.PrintDocument1.PrintController = New Printing.PreviewPrintController
        Dim Pages As Integer = 0
        AddHandler U.PrintDocument1.PrintPage, Sub() Pages += 1
        Run(U, "ListPrn", 0)
        Assert.Equal(1, Pages)
        U.Close()
    End Sub

    ' F5 顧客分析：６つの一覧がそれぞれ正しい顧客（人数）を出す
    <Fact>
    Public Sub CustomerAnalysesListRightCustomers()
        NewDb()
        Slips()
        ' 来店予想：次回予定日（山田 12/01＋平均間隔）が範囲にある顧客だけ
        Dim R = FromMain(5, 1, {"1", "2026/12/01", "2", "2026/12/31"})
        Assert.Equal("Wnd_Monitor2_Next_List:来店予想リスト(26/12/01～26/12/31)", R(0))
        Assert.Equal(3, R.Count)
        ' The expected next date is read back from [Tks].[NextDate], so the assertion does not
        ' depend on how the average interval is computed.
        Assert.StartsWith(Sql("SELECT [NextDate] FROM [Tks] WHERE [Code]='1'") & "|2026/12/01|田中(2)|1|1|山田|", R(1))
        ' 失客：基準日 12/10 で 20 日以上来ていない顧客（来店のない高橋も）
        R = FromMain(5, 2, {"2", "20", "8", "2026/12/10"})
        ' Fill pairs: TextBox2 holds the 20-day limit and TextBox8 holds the base date.
        Assert.StartsWith("Wnd_Monitor2_Lost_List:失客・未来店者リスト(", R(0))
        ' Column 3 holds the customer code. Customer 2 was last seen on 11/02 and customer 3 never
        ' came. Customer 1 came on 12/01, only 9 days before 12/10, which is under the limit.
        Assert.Equal({"2", "3"}, R.Skip(1).Take(2).Select(Function(X) X.Split("|"c)(3)))
        ' From 11/02 to 12/10 is 28 + 10 = 38 days.
        Assert.StartsWith("2026/11/02|38日|", R(1))
        ' 新規：初回来店が 11 月
        R = FromMain(5, 3, {"1", "2026/11/01", "2", "2026/11/30"})
        Assert.Equal({"山田", "鈴木"}, R.Skip(1).Take(2).Select(Function(X) X.Split("|"c)(3)))
        ' 再来店率：11～12 月に１回の鈴木、３回の山田 → 再来店率 50%
        R = FromMain(5, 4, {"1", "2026/11/01", "2", "2026/12/31"})
        ' Customer 2 came once and customer 1 came three times. One of the two customers returned,
        ' giving 50%, over 1 + 3 = 4 visits.
        Assert.Equal("1回|1人|50.00(%)|2人|50.00(%)|1回", R(1))
        Assert.Equal("3回|1人|50.00(%)|1人|0.00(%)|3回", R(3))
        Assert.Equal("**合計|2人|100.00(%)||50.00(%)|4回", R.Last)
        ' 担当者別再来店率
        R = FromMain(5, 5, {"1", "2026/11/01", "2", "2026/12/31", "5", "1", "6", "2026/12/31"})
        Assert.StartsWith("2026年11月|1/2|50.00(%)|1/1|100.00(%)|2/3|66.67(%)", R(1))
        ' 月別失客：20 日来ないと失客 → 11 月に鈴木、12 月に山田。失客人数・失客金額の列は覚えた幅で開く
        Cfg.Monitor2LostMonthCLMSize(3) = 77 : Cfg.Monitor2LostMonthCLMSize(4) = 88
        ' The stored widths 77 and 88 are checked again after the list closes; they must come back
        ' unchanged.
        R = FromMain(5, 6, {"1", "2026/11/01", "2", "2026/12/31", "5", "20"})
        ' In November, sales are 9,000 and customer 2 is lost with 2,000. In December, sales are
        ' 1,000 and customer 1 is lost: 8,000 over 3 visits is 2,666.67, shown as 2,667.
        Assert.Equal({"2026年11月|9,000|1人|2,000", "2026年12月|1,000|1人|2,667"}, R.Skip(1).Take(2))
        Assert.Equal({77, 88}, {Cfg.Monitor2LostMonthCLMSize(3), Cfg.Monitor2LostMonthCLMSize(4)})
        Assert.Empty(Msgs)
    End Sub

    ' F7 順位表：金額順・回数（数量）順・上位件数
    <Fact>
    Public Sub RankingsOrderRight()
        NewDb()
        Slips()
        Dim P As String() = {"1", "2026/11/01", "2", "2026/12/31"}
        ' Col joins column C of the first two list rows (row 0 is the title) with commas.
        Dim Col = Function(R As List(Of String), C As Integer) String.Join(",", R.Skip(1).Take(2).Select(Function(X) X.Split("|"c)(C)))
        Dim T = FromMain(7, 1, P)
        ' By amount, customer 1 has 4000 + 3000 + 1000 = 8,000 and customer 2 has 2,000.
        Assert.Equal("山田,鈴木", Col(T, 3))
        Assert.Equal("8,000,2,000", Col(T, 6))
        T = FromMain(7, 2, P)
        ' Item 2 totals 3000 + 3000 = 6,000, ahead of item 1 at 1000 + 2000 + 1000 = 4,000.
        Assert.Equal("カラー,カット", Col(T, 2))
        ' TextBox10 = 2 switches to count order. Item 1 is on three slip lines against two for
        ' item 2, so the order flips.
        T = FromMain(7, 2, P.Concat({"10", "2"}).ToArray())          '数量（明細行）順
        Assert.Equal("カット,カラー", Col(T, 2))
        T = FromMain(7, 3, P)
        Assert.Equal("(カラー類),(カット類)", Col(T, 2))
        T = FromMain(7, 4, P)
        Assert.Equal("佐藤,田中", Col(T, 2))
        ' Staff 1 has 4000 + 3000 = 7,000 and staff 2 has 2000 + 1000 = 3,000.
        Assert.Equal("7,000,3,000", Col(T, 4))
        ' 一覧の F8 で条件を開き直す（前の条件が入っている）→ 上位１件
        Dim L As New Wnd_Monitor3_Tks_List
        ' Only rows beginning with a digit are ranking rows, and there are two customers.
        Assert.Equal(2, Rows(L).Where(Function(X) X.Length > 0 AndAlso Char.IsDigit(X(0))).Count())
        ' The reopened condition form must still show the previous end date. TextBox11 then limits
        ' the ranking to the top 1 before confirming.
        Dialogs.Enqueue(Function(F)
                            Assert.Equal("2026/12/31", Box(F, "TextBox2").Text)
                            Box(F, "TextBox11").Text = "1"
                            Run(F, "FunctionMenu", 1)
                            Return True
                        End Function)
        Run(L, "FunctionMenu", 4)
        ' Substring(0, 4) keeps rank and code, so "1|1|" means only customer 1 is left.
        Assert.Equal({"1|1|"}, Rows(L).Where(Function(X) X.Length > 0 AndAlso Char.IsDigit(X(0))).Select(Function(X) X.Substring(0, 4)))
        L.Close()
        ' 返品で合計が負の顧客・商品・分類・担当も回数（数量）順に並ぶ：高橋 カラー -2 を佐藤で２回（２回来店、カラーは４行、佐藤は４伝票）
        Slip("2026/12/02", "3", "1", "2", "-2")
        ' Each return is -2 × 3000 = -6,000. By visit count, customer 1 (3 visits) now leads
        ' customer 3 (2 visits). Item 2 has four lines against three, and staff 1 has four slips
        ' against two.
        Slip("2026/12/03", "3", "1", "2", "-2")
        P = P.Concat({"10", "2"}).ToArray()
        Assert.Equal("山田,高橋", Col(FromMain(7, 1, P), 3))
        Assert.Equal("カラー,カット", Col(FromMain(7, 2, P), 2))
        Assert.Equal("(カラー類),(カット類)", Col(FromMain(7, 3, P), 2))
        Assert.Equal("佐藤,田中", Col(FromMain(7, 4, P), 2))
    End Sub

    ' 条件画面の検査（期間の逆・無効なコード・範囲外）と絞り込み（性別・年齢・担当）
    <Fact>
    Public Sub ConditionChecksAndFilters()
        NewDb()
        Slips()
        Dim C As Form = Cond(New Wnd_Monitor3_Staff, "1", "2026/12/31", "2", "2026/11/01")
        ' The start date is later than the end date, so the check rejects the conditions.
        Assert.Equal("期間の指定が逆です", Msgs.Last)
        Box(C, "TextBox2").Text = "2027/01/31"
        Box(C, "TextBox4").Text = "9"
        Run(C, "FunctionMenu", 1)
        Assert.Equal("無効なスタッフコードです", Msgs.Last)
        Box(C, "TextBox4").Text = ""
        Box(C, "TextBox10").Text = "3"
        Run(C, "FunctionMenu", 1)
        Assert.Equal("並び順は 1 から 2 で指定して下さい", Msgs.Last)
        ' After the three rejected confirms, the stored conditions are still Nothing; only the
        ' accepted confirm below writes them.
        Assert.Null(Cfg.Monitor3StaffStr(1))
        Box(C, "TextBox10").Text = "1"
        Run(C, "FunctionMenu", 1)
        Assert.Equal("2027/01/31", Cfg.Monitor3StaffStr(2))
        Assert.Equal(C.DialogResult, DialogResult.OK)
        Msgs.Clear()
        ' 失客：男性だけ → 鈴木、年齢 20～30 → 高橋
        Cond(New Wnd_Monitor2_Lost, "2", "20", "8", "2026/12/10", "7", "1")
        ' TextBox7 = 1 keeps only male customers, so customer 2 is the sole match; the total row
        ' is filtered out before comparing.
        Assert.Equal({"鈴木"}, Rows(New Wnd_Monitor2_Lost_List).Where(Function(X) Not X.Contains("**合計")).Select(Function(X) X.Split("|"c)(5)))
        ' The list opened last is closed, so the next list starts alone.
        Application.OpenForms.Cast(Of Form).Last().Close()
        ' Ages from 20 to 30 leave only customer 3.
        Cond(New Wnd_Monitor2_Lost, "2", "20", "8", "2026/12/10", "5", "20", "6", "30")
        Assert.Equal({"高橋"}, Rows(New Wnd_Monitor2_Lost_List).Where(Function(X) Not X.Contains("**合計")).Select(Function(X) X.Split("|"c)(5)))
        Application.OpenForms.Cast(Of Form).Last().Close()
        ' 再来店率：担当 田中 の伝票だけ → 鈴木１回・山田１回、再来店率 0%
        Cond(New Wnd_Monitor2_Repeat, "1", "2026/11/01", "2", "2026/12/31", "4", "2")
        ' Staff 2 served customer 2 on 11/02 and customer 1 on 12/01, one visit each. That gives 2
        ' visits for 2 customers and a 0% return rate.
        Assert.Equal("**合計|2人|100.00(%)||0.00(%)|2回", Rows(New Wnd_Monitor2_Repeat_List).Last)
        Application.OpenForms.Cast(Of Form).Last().Close()
        ' 来店予想：担当 田中 の顧客はいない
        Cond(New Wnd_Monitor2_Next, "1", "2026/01/01", "2", "2027/12/31", "4", "2")
        ' The result is empty, so Rows waits out its full 30-second limit here.
        Assert.Empty(Rows(New Wnd_Monitor2_Next_List))
        Application.OpenForms.Cast(Of Form).Last().Close()
        ' 売上モニタ（任意指定）：出力区分 2 で並び順の欄が隠れても、Enter で進めば最後の欄から集計する
        Dim U As New Wnd_UriMonitor
        U.Show()
        Application.DoEvents()
        Box(U, "TextBox1").Text = "2026/11/01"
        Box(U, "TextBox2").Text = "2026/11/30"
        Box(U, "TextBox11").Text = "2"
        ' Enter is sent up to 15 times while the form is still visible. Output type 2 hides the
        ' order field, yet the presses are expected to reach the last field and confirm.
        For N As Integer = 1 To 15
            If U.Visible Then Run(U, "Wnd_UriMonitor_KeyDown", U, New KeyEventArgs(Keys.Enter))
        Next
        Assert.Equal(DialogResult.OK, U.DialogResult)
        Assert.Empty(Msgs)
    End Sub

    ' 一覧の出力（Wnd_UriMonitor_OutputSel）：プレビュー、印刷、CSV、顧客リスト/ＤＭへ、EXCEL
    <Fact>
    Public Sub ListOutputs()
        NewDb()
        Slips()
        Cfg.PrnPublic = "PDF"
        Sql("UPDATE [Tks] SET [Name]=? WHERE [Code]='3'", "高""橋" & vbCrLf & "様")
        Sql("UPDATE [Tks] SET [Name]=? WHERE [Code]='1'", "山""田" & vbCrLf & "様")
        ' Lost customers at base date 12/10 with a 20-day limit: customers 2 and 3 plus the total
        ' row give the 3 rows checked below.
        Cond(New Wnd_Monitor2_Lost, "2", "20", "8", "2026/12/10")
        Dim L As New Wnd_Monitor2_Lost_List
        L.PrintDocument1.PrintController = New Printing.PreviewPrintController    '印刷は紙（PDF）に出さない
        Assert.Equal(3, Rows(L).Count)
        ' Out(K) queues a handler that expects Button5 to be visible on the output-choice form and
        ' presses choice K. It then opens that form from the list with FunctionMenu(3).
        Dim Out = Sub(K As Short)
                      Dialogs.Enqueue(Function(F)
                                          Assert.True(Box(F, "Button5").Visible)
                                          Return Run(F, "FunctionMenu", K) Is Nothing
                                      End Function)
                      Run(L, "FunctionMenu", 3)
                  End Sub
        ' プレビューと印刷はプリンタが要る（無いと PrinterSettings.PaperSizes が InvalidPrinterException）
        If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
            ' プレビュー：PrintDocument1 を持つプレビュー画面が開く
            Dim Doc As Object = Nothing
            ' Choice 2 leads to a print preview dialog; the second handler takes its Document and
            ' closes it.
            Dialogs.Enqueue(Function(F) Run(F, "FunctionMenu", CShort(2)) Is Nothing)
            Dialogs.Enqueue(Function(F)
                                Doc = CType(F, PrintPreviewDialog).Document
                                F.Close()
                                Return True
                            End Function)
            Run(L, "FunctionMenu", 3)
            Assert.Same(L.PrintDocument1, Doc)
            Out(1)
            Assert.Equal("印刷しました", Msgs.Last)
        End If
        ' CSV：デスクトップに題名の名前で、見出しと３行
        Directory.CreateDirectory(DesktopFolder())
        ' The file is named after the list title. It must hold the heading line plus the three
        ' list rows, four lines in all.
        Dim Csv As String = Path.Combine(DesktopFolder(), "失客・未来店者リスト.csv")
        File.Delete(Csv)
        Out(4)
        Dim Lines = File.ReadAllLines(Csv, System.Text.Encoding.Default)
        File.Delete(Csv)
        Assert.Equal(4, Lines.Length)
        Assert.StartsWith("""最終来店"",""未来店"",""最終担当"",""コード""", Lines(0))
        Assert.StartsWith("""2026/11/02"",""38日"",""田中(2)"",""2""", Lines(1))
        ' The name with a quote and a CRLF must come out with the quote doubled and the line break
        ' turned into "、".
        Assert.Contains(",""高""""橋、様"",", Lines(2))                  '改行は「、」、" は "" にする
        ' 顧客リスト/ＤＭへ：一覧の顧客コードを渡して顧客リストが開く
        Out(5)
        ' Only the two customer rows, codes 2 and 3, are passed on; the total row is not.
        Assert.Equal(2, TKSDMLISTDATASize)
        Assert.Equal({"2", "3"}, {TKSDMLISTDATA(0).Code, TKSDMLISTDATA(1).Code})
        Application.OpenForms.OfType(Of Wnd_TksDMList_List).First().Close()
        ' EXCEL
        Dim Xls As String = Path.Combine(DesktopFolder(), "失客・未来店者リスト.xls")
        File.Delete(Xls)
        Out(3)
        Assert.True(File.Exists(Xls), String.Join(";", Msgs))
        File.Delete(Xls)
        L.Close()
        ' 来店予想リストの CSV も同じ
        Cond(New Wnd_Monitor2_Next, "1", "2026/12/01", "2", "2026/12/31")
        Dim N As New Wnd_Monitor2_Next_List
        Rows(N)
        Csv = Path.Combine(DesktopFolder(), "来店予想リスト.csv")
        File.Delete(Csv)
        Run(N, "CSVOutput")
        Assert.Contains(",""山""""田、様"",", File.ReadAllText(Csv, System.Text.Encoding.Default))
        File.Delete(Csv)
        N.Close()
        ' 順位表などから（k=1）は顧客リスト/ＤＭへを出さない
        Dialogs.Enqueue(Function(F)
                            Assert.False(Box(F, "Button5").Visible)
                            Run(F, "FunctionMenu", CShort(5))
                            Assert.True(F.Visible)
                            Return Run(F, "FunctionMenu", CShort(99)) Is Nothing
                        End Function)
        Assert.Equal(DialogResult.Cancel, New Wnd_UriMonitor_OutputSel().ShowDialog(Nothing, 0, 0, 600, 800, 1))
    End Sub

End Class
