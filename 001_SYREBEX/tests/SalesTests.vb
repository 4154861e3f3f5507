' 売上伝票（Wnd_Uri）・伝票検索・POS レジ（Wnd_POS_Regi）・予約（Wnd_Reserve_Edit／一覧／表示設定）・伝票と予約表の印刷
' 画面は本物を開き、非公開の FunctionMenu などを呼ぶ。出たメッセージボックスは文言を記録して閉じる。
Imports System.Drawing.Printing
Imports System.Reflection

Public Class SalesTests
    Implements IDisposable

    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared Dialogs As New Queue(Of Func(Of Form, Boolean))  'モーダル画面が開いたら先頭を True を返すまで呼ぶ

    Private Shared Function Run(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return O.GetType().GetMethod(Name, NP).Invoke(O, Args)
    End Function

    Private Shared Function Box(ByVal F As Form, ByVal Name As String) As Control
        ' Looks only in the form's own Controls collection, not inside nested containers, and
        ' yields Nothing for a missing name. Nested controls in these tests are reached with
        ' Controls.Find instead.
        Return F.Controls(Name)
    End Function

    ' 後のテストの画面を閉じないよう、テストごとに止めて画面を閉じる
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Handlers a failed test left in the queue are dropped before EndTest, so they never act
        ' on a later test's forms.
        Dialogs.Clear()
        EndTest()
    End Sub

    ' 新しいデータベースと設定、顧客1・担当1・商品（1:外税1000 2:内税1100 3:非課税500 4:税抜10%引 5:税込10%引 6:100P=100円）
    Private Shared Sub NewDb()
        OpenNewDatabase()
        Dialogs.Clear()
        StartCloser(Dialogs)
        Sql("INSERT INTO [Tks]([Index],[Code],[Name],[Kana],[Point]) VALUES ('00000001','1','山田','ﾔﾏﾀﾞ','0')")
        Sql("INSERT INTO [Staff]([Index],[Code],[Name],[SectionCode]) VALUES ('00000001','1','佐藤','1')")
        ' Columns follow the insert order: code, name, Flag, TaxMode, PointMode, Tanka1,
        ' NebikiMode, Nebiki1, Nebiki2 and Nebiki3. Items 1–3 are Flag 1 with TaxMode 1, 2 and 3.
        ' Items 4 and 5 are Flag 2 with NebikiMode 1 and 2 at 10. Item 6 is Flag 3 with 100 and
        ' 100.
        Dim Items()() As String = {
            New String() {"1", "カット", "1", "1", "1", "1000", "", "", "", ""},
            New String() {"2", "シャンプー", "1", "2", "1", "1100", "", "", "", ""},
            New String() {"3", "券", "1", "3", "2", "500", "", "", "", ""},
            New String() {"4", "割引別", "2", "", "", "", "1", "10", "", ""},
            New String() {"5", "割引込", "2", "", "", "", "2", "10", "", ""},
            New String() {"6", "P利用", "3", "", "", "", "", "", "100", "100"}}
        For Each I As String() In Items
            Sql("INSERT INTO [Item]([Index],[Code],[Name],[ShortName],[Flag],[TaxMode],[PointMode],[Tanka1],[NebikiMode],[Nebiki1],[Nebiki2],[Nebiki3],[Unit],[WEnabled]) " &
                "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,'回','1')", I(0).PadLeft(8, "0"c), I(0), I(1), I(1), I(2), I(3), I(4), I(5), I(6), I(7), I(8), I(9))
        Next
        SystemValuePut("初期値_税率", "10")
        SystemValuePut("初期値_税計算", "1")
        SystemValuePut("初期値_P", "1")
        SystemValuePut("初期値_P1", "100")
        SystemValuePut("初期値_P2", "1")
        SystemValuePut("売価連動モード", "3")
    End Sub

    Private Shared Function Sql(ByVal Q As String, ParamArray P() As String) As Object
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = Q
        For Each V As String In P
            Cmd.Parameters.AddWithValue("?", V)
        Next
        If Q.StartsWith("SELECT") Then Return Cmd.ExecuteScalar()
        Return Cmd.ExecuteNonQuery()
    End Function

    Private Shared Function OpenUri(ByVal Mode As Integer, ByVal Index As String) As Wnd_Uri
        Dim W As New Wnd_Uri
        ' Mode 0 with an empty Index is used for a new slip; mode 1 with an Index opens that saved
        ' slip.
        W.Show(Mode, Index, "")
        Application.DoEvents()
        Return W
    End Function

    ' F2 の売上伝票：顧客と２品で登録 → 精算（預り・釣銭）→ 検索で見つけて開く → 修正 → 削除。ポイントと顧客の集計が追随する
    <Fact>
    Public Sub SlipSavedCheckedOutFoundEditedDeleted()
        NewDb()
        Dim W As Wnd_Uri = OpenUri(0, "")
        Box(W, "TextBox3").Text = "1"
        Box(W, "TextBox4").Text = "1"
        Box(W, "TextBox12").Text = "1"
        Box(W, "TextBox17").Text = "3"
        ' Item 1 at 1000 plus 100 tax, plus item 3 at 500 with no tax, gives 1,600.
        Assert.Equal("1,600", Box(W, "TotalLbl").Text)
        ' 精算のレシートはこの機械の受け口へ（接続 4）。ドロアのコマンドは PrinterSettingTests で見る（シリアル装置によらない）
        Dim LS As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        LS.Start()
        Cfg.ResheetPrn = 1 : Cfg.ResheetPrn_Uri = 1 : Cfg.ResheetPrn_Connect = 4
        Cfg.ResheetPrn_IPAddr = "127.0.0.1" : Cfg.ResheetPrn_IPPort = CType(LS.LocalEndpoint, Net.IPEndPoint).Port
        ' 精算画面で 2000 円預かる
        Dialogs.Enqueue(Function(F)
                            Box(F, "TextBox1").Text = "2000"
                            Run(F, "FunctionMenu", 1)
                            Run(F, "FunctionMenu", 2)
                            Return True
                        End Function)
        Run(W, "FunctionMenu", 7)
        Assert.Empty(Msgs)
        Dim Got As New MemoryStream
        ' AcceptTcpClient blocks until the receipt connection arrives, and CopyTo reads until the
        ' sender closes. Got therefore holds the whole receipt, which is decoded as Shift_JIS.
        Using C As Net.Sockets.TcpClient = LS.AcceptTcpClient()
            C.GetStream().CopyTo(Got)
        End Using
        LS.Stop()
        Assert.Contains("1,600", Text.Encoding.GetEncoding("Shift_JIS").GetString(Got.ToArray))
        Cfg.ResheetPrn = 2
        Dim ID As String = Sql("SELECT [Index] FROM [Uri_Main] WHERE [Code]='1'")
        Assert.Equal("1,600", Sql("SELECT [Total] FROM [Uri_Main] WHERE [Index]=?", ID))
        Assert.Equal("400", Sql("SELECT [Tsurisen] FROM [Uri_Main] WHERE [Index]=?", ID))
        Assert.Equal(2, Sql("SELECT COUNT(*) FROM [Uri_Sub] WHERE [RefIndex]=?", ID))
        Assert.Equal("11", Sql("SELECT [Point] FROM [Tks] WHERE [Code]='1'"))
        Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), Sql("SELECT [LastDate] FROM [Tks] WHERE [Code]='1'"))
        W.Close()

        ' 伝票検索：条件画面で今月・顧客1 → 一覧に伝票が出て、その Index で開く
        Dim S As New Wnd_UriSearch
        S.Show()
        Box(S, "TextBox7").Text = "1"
        Run(S, "FunctionMenu", 1)
        Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), Cfg.UriSearchStr(2))
        Assert.Equal("1", Cfg.UriSearchStr(7))
        Dim L As New Wnd_UriSearch_Select
        L.Show()
        Dim T As Date = Now.AddSeconds(20)
        ' Messages are pumped until focus lands on ListView1 or 20 seconds pass; focus on the list
        ' is taken as the sign that loading is done.
        Do While L.ActiveControl IsNot Box(L, "ListView1") And Now < T
            Application.DoEvents()
        Loop
        Dim LV As ListView = Box(L, "ListView1")
        Assert.Equal(2, LV.Items.Count)
        ' The twelfth column holds the slip Index followed by eight zeros.
        Assert.Equal(ID & "00000000", LV.Items(0).SubItems(11).Text)
        L.Close()
        Dim W2 As Wnd_Uri = OpenUri(1, ID)
        Assert.Equal("1", Box(W2, "TextBox1").Text)
        Assert.Equal("カット", Box(W2, "TextBox13").Text)

        ' 数量を2、区分を3にして登録（精算は閉じるだけ）→ 合計とポイントが変わる。精算画面の預りは合計、釣銭は空
        Box(W2, "TextBox14").Text = "2"
        ' Quantity 2 gives 2 × 1000 + 200 tax + 500 = 2,700. The handler records the deposit and
        ' change boxes: deposit equals the total and change stays empty.
        Box(W2, "TextBox6").Text = "3"
        Dim Shown As String = ""
        Dialogs.Enqueue(Function(F)
                            Shown = Box(F, "TextBox1").Text & "/" & Box(F, "RefTxt2").Text
                            Return Run(F, "FunctionMenu", 2) Is Nothing
                        End Function)
        Run(W2, "FunctionMenu", 7)
        Assert.Equal("2,700/", Shown)
        Assert.Equal("2,700", Sql("SELECT [Total] FROM [Uri_Main] WHERE [Index]=?", ID))
        Assert.Equal("22", Sql("SELECT [Point] FROM [Tks] WHERE [Code]='1'"))

        ' 削除 → 伝票・明細が消え、ポイントは0に戻る
        YesToAll = True
        Run(W2, "FunctionMenu", 3)
        Assert.Equal(0, Sql("SELECT COUNT(*) FROM [Uri_Main]"))
        Assert.Equal(0, Sql("SELECT COUNT(*) FROM [Uri_Sub]"))
        Assert.Equal("0", Sql("SELECT [Point] FROM [Tks] WHERE [Code]='1'"))
        W2.Close()
    End Sub

    ' 税区分・割引・ポイント利用・端数処理の計算（Wnd_Uri の明細入力から）
    <Fact>
    Public Sub TotalsFollowTaxModesDiscountsAndPoints()
        NewDb()
        Dim W As Wnd_Uri = OpenUri(0, "")
        Box(W, "TextBox3").Text = "1"
        ' 外税1000＋内税1100＋非課税500：外税100、合計2700
        Box(W, "TextBox12").Text = "1"
        Box(W, "TextBox17").Text = "2"
        Box(W, "TextBox22").Text = "3"
        Assert.Equal("2,600", Box(W, "MinTotalLbl").Text)
        Assert.Equal("100", Box(W, "TaxLbl").Text)
        Assert.Equal("2,700", Box(W, "TotalLbl").Text)
        ' 税抜10%引：割引対象2600の10%=260 を外税対象から先に引く → 外税74、合計2414
        Box(W, "TextBox27").Text = "4"
        ' 10% of 2600 is 260, taken from the outer-tax base first: (1000 − 260) × 10% = 74, and
        ' 2600 − 260 + 74 = 2,414.
        Assert.Equal("260", Box(W, "Nebiki1Lbl").Text)
        Assert.Equal("74", Box(W, "TaxLbl").Text)
        Assert.Equal("2,414", Box(W, "TotalLbl").Text)
        ' 税込10%引（値引２）と 100P 利用（値引２に100円）
        Box(W, "TextBox32").Text = "5"
        Box(W, "TextBox37").Text = "6"
        Assert.Equal("360", Box(W, "Nebiki2Lbl").Text)
        ' The second discount removes 360, so 2414 − 360 = 2,054.
        Assert.Equal("2,054", Box(W, "TotalLbl").Text)
        Assert.Equal("100", Box(W, "Label53").Text)
        ' 付与Pは P対象行（1,2）の税込額 1000+100+1100=2200 を100円で1P → 22、保有0なので -78 で警告
        Assert.Equal("22", Box(W, "PfLbl").Text)
        ' With 0 points held, spending 100 while earning 22 goes below zero, so the warning label
        ' must show.
        Assert.True(Box(W, "PCautinLbl").Visible)
        ' 行削除で内税だけの伝票にすると（ ）書き：1100 の内税 100
        For Each C As Integer In {37, 32, 27, 22, 12}
            W.GetType().GetField("St", NP).SetValue(W, C)
            Run(W, "LineEditDelete")
        Next
        ' Tax included at 10% in 1100 is 1100 × 10 / 110 = 100, shown in parentheses.
        Assert.Equal("(100)", Box(W, "TaxLbl").Text)
        Assert.Equal("1,100", Box(W, "TotalLbl").Text)
        ' 端数処理（0:切捨て 1:四捨五入 2:切上げ）：外税行 995 → 99.5、994 → 99.4
        Box(W, "TextBox17").Text = "1"
        ' Each row holds a price and the expected tax for TaxFrec 0, 1 and 2. For 995 the tax is
        ' 99.5, giving 99, 100 and 100. For 994 it is 99.4, giving 99, 99 and 100.
        For Each T As String() In {New String() {"995", "99", "100", "100"}, New String() {"994", "99", "99", "100"}}
            Box(W, "TextBox21").Text = T(0)
            For M As Integer = 0 To 2
                W.GetType().GetField("TaxFrec", NP).SetValue(W, M)
                ' TaxFrec is written straight into the field, so TotalCalc must be run by hand
                ' before the label reflects it.
                Run(W, "TotalCalc")
                Assert.Equal(T(M + 1), Box(W, "TaxLbl").Text)
            Next
        Next
    End Sub

    ' 入力の誤り（顧客・担当・明細なし）は登録しない
    <Fact>
    Public Sub SlipWithErrorsIsNotSaved()
        NewDb()
        Dim W As Wnd_Uri = OpenUri(0, "")
        Box(W, "TextBox3").Text = "9"
        ' Data_SaveChk must return -1, and one message must carry all three errors together.
        Assert.Equal(-1, Run(W, "Data_SaveChk", -1))
        Assert.Contains(Msgs, Function(M) M.Contains("顧客コードが無効です") And M.Contains("主担当コードが無効です") And M.Contains("明細がありません"))
        Assert.Equal(0, Sql("SELECT COUNT(*) FROM [Uri_Main]"))
    End Sub

    ' 明細のコードは１文字ずつ打っても（途中の "10" は商品でない）最後の "101" の商品になる。伝票・POS とも。消すと行も消える
    <Fact>
    Public Sub ItemCodeTypedKeyByKey()
        NewDb()
        Sql("INSERT INTO [Item]([Index],[Code],[Name],[ShortName],[Flag],[TaxMode],[PointMode],[Tanka1],[Unit],[WEnabled]) " &
            "VALUES ('00000101','101','パーマ','パーマ','1','1','1','3000','回','1')")
        Dim W As Wnd_Uri = OpenUri(0, "")
        For Each C As Char In "101"
            ' Appending one character at a time passes through "1" and "10" before "101". "10"
            ' matches no item, and the box must still settle on item 101.
            Box(W, "TextBox12").Text &= C
        Next
        Assert.Equal("パーマ", Box(W, "TextBox13").Text)
        Box(W, "TextBox12").Text = ""
        Assert.Equal("", Box(W, "TextBox13").Text)
        Dim P As New Wnd_POS_Regi
        P.Show(0, 0, 600, 800, 1, Color.Black)
        Application.DoEvents()
        For Each C As Char In "101"
            Box(P, "TextBox9").Text &= C
        Next
        ' 3000 plus 10% tax is 3,300.
        Assert.Equal("3,300", Box(P, "TotalLbl").Text)
    End Sub

    ' ▼は空の欄でも検索画面を開き、決定（F7）したコードが入る（ヘルプは名前を足す、売上分類）
    <Fact>
    Public Sub RefButtonsOpenPickers()
        NewDb()
        Sql("INSERT INTO [UriClass]([Index],[Code],[Name]) VALUES ('00000001','1','店販')")
        Dim W As Wnd_Uri = OpenUri(0, "")
        ' Shared picker handler: it types code 1 into the picker's search box and confirms.
        ' Button18 fills staff and Button19 fills TextBox7.
        Dim Pick As Func(Of Form, Boolean) = Function(F)
                                                 F.Controls.Find("SelTxt1", True)(0).Text = "1"    '一覧でコード 1 を選んだところ
                                                 Run(F, "FunctionMenu", 1)                          'F7:決定
                                                 Return True
                                             End Function
        Dialogs.Enqueue(Pick)
        Run(W, "RefButton_Click", W.Controls.Find("Button18", True)(0), EventArgs.Empty)
        Assert.Equal("佐藤", Box(W, "TextBox5").Text)
        Dialogs.Enqueue(Pick)
        Run(W, "RefButton_Click", W.Controls.Find("Button19", True)(0), EventArgs.Empty)
        Assert.Equal("1", Box(W, "TextBox7").Text)

        ' POS の担当選択：9人を出してから 1 で絞ると、空いた2行目を押しても前の検索の担当は選ばれない
        For N As Integer = 2 To 9
            ' Staff 2 to 9 are added so the picker first lists nine names.
            Sql("INSERT INTO [Staff]([Index],[Code],[Name],[SectionCode]) VALUES (?,?,?,'1')", N.ToString("00000000"), N.ToString, "担当" & N)
        Next
        Dim P As New Wnd_POS_Regi
        P.Show(0, 0, 600, 800, 1, Color.Black)
        Application.DoEvents()
        Dim Lines As String = ""
        ' The handler filters on 1 and records the codes shown in rows 1 and 2, where "1/" means
        ' row 2 is blank. It then selects that blank row and closes the picker if it is still
        ' open. The POS staff box must stay empty.
        Dialogs.Enqueue(Function(F)
                            Box(F, "TextBox1").Text = "1"
                            Run(F, "FunctionMenu", 90)
                            Lines = Box(F, "CodeLbl1").Text & "/" & Box(F, "CodeLbl2").Text
                            Run(F, "SelFunc", 1)
                            If F.Visible Then Run(F, "FunctionMenu", 99)
                            Return True
                        End Function)
        Run(P, "RefarenceInput", 2)
        Assert.Equal("1/", Lines)
        Assert.Equal("", Box(P, "TextBox2").Text)
        P.Close()
    End Sub

    ' POS：バーコード（2＋商品コード8桁）で明細を入れて F7 → [Uri_Main] Pos=2 → 精算：2000 円預かって釣銭 900、ドロアを開くコマンドは
    ' COM2（シリアルの代わり、stubs/hosts/start.sh）へ、レシートは接続 2（ファイル）へ。精算を中止すると預り金は数えない
    <Fact>
    Public Sub PosSaleWithScannedItem()
        NewDb()
        Cfg.BarScan = 1
        Cfg.BarScan_Pos = 1
        Cfg.ClientAllFunctionEnabled = 0
        Cfg.PosChange = 0
        Cfg.CashDrawer = 1 : Cfg.CashDrawer_Com = 2
        Cfg.ResheetPrn = 1 : Cfg.ResheetPrn_Connect = 2 : Cfg.ResheetPrn_Printer = Cfg.DataPath & "receipt.bin"
        Dim StubDir As String = If(Environment.GetEnvironmentVariable("STUBS_RUN"), "/tmp/syrebex-stubs")
        Dim ComLog As String = Path.Combine(StubDir, "COM2.log")
        Dim ComLen As Long = If(File.Exists(ComLog), New FileInfo(ComLog).Length, 0)
        Dim W As New Wnd_POS_Regi
        W.Show(0, 0, 600, 800, 1, Color.Black)
        Application.DoEvents()
        For Each C As Char In "2000000010000"
            ' Each digit goes through the key-press handler as a scanner would send it. The code
            ' must resolve to item 1 in TextBox9, with a total of 1,100.
            Run(W, "Wnd_POS_Regi_KeyPress", W, New KeyPressEventArgs(C))
        Next
        Assert.Equal("1", Box(W, "TextBox9").Text)
        Assert.Equal("1,100", Box(W, "TotalLbl").Text)
        Box(W, "TextBox1").Text = "1"
        Box(W, "TextBox2").Text = "1"
        ' 精算画面：預りを入れて F7、終わったら F9 で閉じる
        Dim Started As Boolean = False
        Dim Change As String = ""
        ' The deposit is entered once, guarded by Started. The handler returns False until Button1
        ' reads "F7:再精算", so it is called again while the checkout finishes; it then records
        ' change and points and closes.
        Dialogs.Enqueue(Function(F)
                            If Not Started Then
                                Box(F, "TextBox3").Text = "2000"
                                Run(F, "FunctionMenu", 90)
                                Started = True
                            End If
                            If Box(F, "Button1").Text <> "F7:再精算" Then Return False
                            Change = Box(F, "RefTxt2").Text & " " & Box(F, "SLabel9").Text & "/" & Box(F, "SLabel11").Text & "/" & Box(F, "SLabel12").Text
                            Run(F, "FunctionMenu", 99)
                            Return True
                        End Function)
        Dim OldDir As String = Environment.CurrentDirectory
        ' The port name is resolved against the current directory. The old directory is restored
        ' in Finally even if checkout throws.
        Environment.CurrentDirectory = StubDir                  'ポート名 "COM2" はカレントの下（疑似端末へのリンク）
        Try
            Run(W, "FunctionMenu", 1)
        Finally
            Environment.CurrentDirectory = OldDir
        End Try
        Assert.Empty(Msgs)
        Assert.Equal("2", Sql("SELECT [Pos] FROM [Uri_Main]"))
        Assert.Equal("1,100", Sql("SELECT [Total] FROM [Uri_Main]"))
        Assert.Equal("カット", Sql("SELECT [ItemName] FROM [Uri_Sub]"))
        ' Change is 2000 − 1100 = 900. Points show 0 held, 11 earned and 11 now.
        Assert.Equal("900 0/11/11", Change)            '釣銭と、保有・今回・現在のポイント
        Assert.Equal("2000", Sql("SELECT [Azukari] FROM [Uri_Main]"))
        Assert.Equal("900", Sql("SELECT [Tsurisen] FROM [Uri_Main]"))
        ' The change balance grows from 0 by the 1,100 sale, not by the 2,000 deposit.
        Assert.Equal(1100L, Cfg.PosChange)
        Dim Receipt As String = Text.Encoding.GetEncoding("Shift_JIS").GetString(File.ReadAllBytes(Cfg.ResheetPrn_Printer))
        Assert.Contains("カット", Receipt)
        Assert.Contains("2,000円", Receipt)
        Assert.Contains("900円", Receipt)
        Dim T As Date = Now.AddSeconds(5)
        ' The log may grow after checkout returns, so the loop polls up to 5 seconds for it to
        ' pass the length recorded before the sale. Reading then starts exactly at that offset,
        ' and ReadWrite sharing lets the file be opened while it is still being written.
        Do While New FileInfo(ComLog).Length = ComLen And Now < T
            Threading.Thread.Sleep(50)
        Loop
        Using S As New FileStream(ComLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            S.Position = ComLen
            Assert.Equal(7, S.ReadByte())
        End Using

        ' 精算画面を中止（F9）で閉じる → つり銭の残高は変わらない
        Dialogs.Enqueue(Function(F) Run(F, "FunctionMenu", 99) Is Nothing)
        ' Checking out again and cancelling must leave the balance at 1,100.
        Run(W, "ResheetRegi", Sql("SELECT [Index] FROM [Uri_Main]"))
        Assert.Equal(1100L, Cfg.PosChange)

        ' ドロアの設定が壊れている（ボーレート 0）→ エラーを出し、印刷中の表示は消えて精算は済む
        Cfg.CashDrawer_Baudrate = "0"
        ' Until starts at Date.MaxValue to mark that the deposit is not yet entered. After
        ' entering it, the handler waits up to 5 seconds for "F7:再精算" and then records Panel2 and
        ' Button1.
        Dim Panel As String = ""
        Dim Until As Date = Date.MaxValue
        Dialogs.Enqueue(Function(F)
                            If Until = Date.MaxValue Then
                                Box(F, "TextBox3").Text = "2000"
                                Run(F, "FunctionMenu", 90)
                                Until = Now.AddSeconds(5)
                            End If
                            If Box(F, "Button1").Text <> "F7:再精算" And Now < Until Then Return False
                            Panel = Box(F, "Panel2").Visible.ToString() & " " & Box(F, "Button1").Text
                            Run(F, "FunctionMenu", 99)
                            Return True
                        End Function)
        Run(W, "ResheetRegi", Sql("SELECT [Index] FROM [Uri_Main]"))
        Assert.Single(Msgs)
        Assert.Equal("False F7:再精算", Panel)
        W.Close()
    End Sub

    ' POS：表がロックされて書けないとき（トリガーで失敗させる）は「登録できませんでした」を出す。明細の１行は飛ばして残りを書き、
    ' 精算・修正・削除が書けなければ、つり銭の残高とポイントは書けた伝票のまま。修正と削除はレシートも初期化もしない
    <Fact>
    Public Sub PosWriteFailuresKeepChangeAndPoints()
        NewDb()
        Cfg.ClientAllFunctionEnabled = 0
        Cfg.PosChange = 0
        Cfg.ResheetPrn = 1 : Cfg.ResheetPrn_Connect = 2 : Cfg.ResheetPrn_Printer = Cfg.DataPath & "receipt.bin"
        ' Payment handler: deposit 3000, run regiProc and close.
        Dim Pay As Func(Of Form, Boolean) = Function(F)
                                                Box(F, "TextBox3").Text = "3000"
                                                Run(F, "regiProc")
                                                Run(F, "FunctionMenu", 99)
                                                Return True
                                            End Function
        Dim W As New Wnd_POS_Regi
        W.Show(0, 0, 600, 800, 1, Color.Black)
        Application.DoEvents()
        Box(W, "TextBox9").Text = "1"
        Box(W, "TextBox11").Text = "2"
        Box(W, "TextBox1").Text = "1"
        Box(W, "TextBox2").Text = "1"
        ' 明細「カット」の行と精算の書き込みが失敗 → 行は飛ばし、預り・釣銭はつり銭の残高に入らない
        Sql("CREATE TRIGGER L BEFORE INSERT ON [Uri_Sub] WHEN NEW.[ItemCode]='1' BEGIN SELECT RAISE(ABORT,'locked'); END")
        ' Trigger L aborts inserts of item-1 lines and trigger U aborts every update of
        ' [Uri_Main], so both the line and the checkout write fail.
        Sql("CREATE TRIGGER U BEFORE UPDATE ON [Uri_Main] BEGIN SELECT RAISE(ABORT,'locked'); END")
        Dialogs.Enqueue(Pay)
        Run(W, "FunctionMenu", 1)
        Assert.Equal(2, Msgs.Where(Function(M) M.StartsWith("登録できませんでした")).Count)     '明細の１行と精算
        Assert.Equal("シャンプー", Sql("SELECT [ItemName] FROM [Uri_Sub]"))
        Assert.Equal(0L, Cfg.PosChange)
        Dim ID As String = Sql("SELECT [Index] FROM [Uri_Main]")
        ' With U dropped, the slip is reloaded and paid again. The balance then picks up the 1,100
        ' total.
        Sql("DROP TRIGGER U")
        Run(W, "Data_Set", ID)
        Dialogs.Enqueue(Pay)
        Run(W, "ResheetRegi", ID)
        Assert.Equal(1100L, Cfg.PosChange)
        Dim Pts As Object = Sql("SELECT [Point] FROM [Tks] WHERE [Code]='1'")

        ' 修正の書き込みが失敗 → 戻したポイントと残高を元に戻し、精算画面は出さず、画面もそのまま
        Run(W, "Data_Set", ID)
        ' The write fails again with U restored. The single message and the still-queued Pay
        ' handler show that no checkout form opened, and the queue is cleared so Pay is not used
        ' later.
        Box(W, "TextBox5").Text = "10"
        Sql("CREATE TRIGGER U BEFORE UPDATE ON [Uri_Main] BEGIN SELECT RAISE(ABORT,'locked'); END")
        Msgs.Clear()
        Dialogs.Enqueue(Pay)
        Run(W, "FunctionMenu", 1)
        Assert.StartsWith("登録できませんでした", Msgs.Single)
        Assert.Single(Dialogs)
        Dialogs.Clear()
        Assert.Equal("10", Box(W, "TextBox5").Text)
        Assert.Equal(1100L, Cfg.PosChange)
        Assert.Equal(Pts, Sql("SELECT [Point] FROM [Tks] WHERE [Code]='1'"))

        ' 削除が失敗 → 伝票は残り、ポイントと残高も元のまま、画面もそのまま
        Sql("CREATE TRIGGER D BEFORE DELETE ON [Uri_Main] BEGIN SELECT RAISE(ABORT,'locked'); END")
        ' Trigger D aborts deletes from [Uri_Main], so the slip, points and balance must all stay
        ' as they were.
        Msgs.Clear()
        Run(W, "Data_Delete", ID)
        Assert.StartsWith("削除できませんでした", Msgs.Single)
        Assert.Equal(1, Sql("SELECT COUNT(*) FROM [Uri_Main]"))
        Assert.Equal("10", Box(W, "TextBox5").Text)
        Assert.Equal(1100L, Cfg.PosChange)
        Assert.Equal(Pts, Sql("SELECT [Point] FROM [Tks] WHERE [Code]='1'"))
        W.Close()
    End Sub

    ' POS メニュー：日付はラベルを隠してグラデーションの上に白で描く文字。描き直し（毎分の時計の更新）でも画面に残る
    <Fact>
    Public Sub PosMenuKeepsClockOnRepaint()
        NewDb()
        Dim W As New Wnd_POS
        W.Show()
        ' Two rounds of pumping messages for about a second followed by Invalidate force a repaint
        ' after the first drawing.
        For I As Integer = 1 To 2                   '開いた時の描画の後にもう一度描き直す
            Dim T As Date = Now.AddSeconds(1)
            Do While Now < T
                Application.DoEvents()
            Loop
            W.Invalidate()
        Next
        Application.DoEvents()
        ' The check reads actual screen pixels at Label1's bounds and counts pure-white ones; at
        ' least one must be found.
        Dim R As Rectangle = W.RectangleToScreen(Box(W, "Label1").Bounds)
        Dim White As Integer = 0
        Using B As New Bitmap(R.Width, R.Height)
            Using G As Graphics = Graphics.FromImage(B)
                G.CopyFromScreen(R.Location, Point.Empty, R.Size)
            End Using
            For X As Integer = 0 To B.Width - 1
                For Y As Integer = 0 To B.Height - 1
                    If B.GetPixel(X, Y).ToArgb() = Color.White.ToArgb() Then White += 1
                Next
            Next
        End Using
        Assert.NotEqual(0, White)
        W.Close()
    End Sub

    ' F6 の予約：編集画面で追加 → 予約表に登録 → 時間を移して訂正 → 一覧 → 削除
    <Fact>
    Public Sub ReservationAddedMovedListedDeleted()
        NewDb()
        Dim R As New Wnd_Reserve
        R.Show()
        Application.DoEvents()
        Dim D As String = Date.Today.ToString("yyyy/MM/dd")
        Dim E As New Wnd_Reserve_Edit
        E.Show(R, 0, "", D, "10:00", "11:00", "1", "", "1", "", "メモ")
        ' EditWndOpen is set to 1 as though the reservation form had opened the editor itself.
        R.GetType().GetField("EditWndOpen", NP).SetValue(R, 1)
        ' 終了が開始より前なら登録しない
        Box(E, "TextBox3").Text = "09:00"
        Run(E, "FunctionMenu", 1)
        Assert.Contains(Msgs, Function(M) M.Contains("終了時間が無効です"))
        Box(E, "TextBox3").Text = "1130"
        ' "1130" is expected to be stored as "11:30".
        Run(E, "FunctionMenu", 1)
        Assert.Equal("0", Cfg.ReserveWndStr(10))
        Assert.Equal("11:30", Cfg.ReserveWndStr(3))
        Assert.Equal("山田", Cfg.ReserveWndStr(5))
        ' Activated is invoked directly so the reservation form reloads its bookings.
        Run(R, "Wnd_Reserve_Activated", R, EventArgs.Empty)
        Dim ID As String = Sql("SELECT [Index] FROM [Reserve]")
        Assert.Equal("10:00", Sql("SELECT [Time] FROM [Reserve] WHERE [Index]=?", ID))

        ' 移動（訂正）
        E = New Wnd_Reserve_Edit
        E.Show(R, 1, ID, D, "10:00", "11:30", "1", "山田", "1", "1", "メモ")
        R.GetType().GetField("EditWndOpen", NP).SetValue(R, 1)
        Box(E, "TextBox2").Text = "14:00"
        Box(E, "TextBox3").Text = "15:00"
        Run(E, "FunctionMenu", 1)
        Run(R, "Wnd_Reserve_Activated", R, EventArgs.Empty)
        Assert.Equal("14:00", Sql("SELECT [Time] FROM [Reserve] WHERE [Index]=?", ID))

        ' 一覧
        Dim L As New Wnd_ReserveList
        L.Show()
        Application.DoEvents()
        Dim LV As ListView = Box(L, "ListView1")
        Assert.Equal(1, LV.Items.Count)
        Assert.Equal("14:00～15:00", LV.Items(0).SubItems(1).Text)
        Assert.Equal("メモ", LV.Items(0).SubItems(4).Text)
        L.Close()

        ' 削除（メモのファイルも消える）
        Assert.True(File.Exists(Cfg.DataPath & "Reserve\" & ID & ".txt"))
        ' Each reservation keeps its memo in a file named after its Index, and deleting the
        ' reservation must remove that file.
        YesToAll = True
        E = New Wnd_Reserve_Edit
        E.Show(R, 1, ID, D, "14:00", "15:00", "1", "山田", "1", "1", "メモ")
        R.GetType().GetField("EditWndOpen", NP).SetValue(R, 1)
        Run(E, "FunctionMenu", 3)
        Run(R, "Wnd_Reserve_Activated", R, EventArgs.Empty)
        Assert.Equal(0, Sql("SELECT COUNT(*) FROM [Reserve]"))
        Assert.False(File.Exists(Cfg.DataPath & "Reserve\" & ID & ".txt"))
        R.Close()
    End Sub

    ' 予約表の表示設定：グリッド0分は登録しない、登録すると [System] と Cfg に入り、予約表の予約はその枠に置かれる
    <Fact>
    Public Sub ReserveDisplaySettingsSaved()
        NewDb()
        Dim S As New Wnd_OutputPrnSetting_Rev
        S.Show()
        Application.DoEvents()
        Box(S, "TextBox3").Text = "0"
        Run(S, "FunctionMenu", 1)
        Assert.Contains(Msgs, Function(M) M.Contains("グリッド"))
        Box(S, "TextBox1").Text = "10"
        Box(S, "TextBox3").Text = "15"
        Box(S, "TextBox5").Text = "20"
        Run(S, "FunctionMenu", 1)
        Assert.Equal("15", SystemValueGet("予約表示グリッド"))
        Assert.Equal(20.0F, Cfg.PrnReserveTopM)

        ' 予約表は 9:50（10:00 開店の10分前）から15分の枠。枠の最後の分 11:14 の予約は 11:00 の枠の上端に、
        ' 最初の枠 10:00 より前の 9:52 の予約は表の上端（10:00 の枠より上）に描かれる
        Dim D As String = Date.Today.ToString("yyyy/MM/dd")
        Sql("INSERT INTO [Reserve]([Index],[Date],[Time],[WorkTime],[TksCode],[TksName],[StaffCode]) VALUES ('A',?,'11:14','11:44','1','山田','1')", D)
        ' Slots are 15 minutes from 9:50. A at 11:14 is the last minute of the 11:00–11:14 slot. B
        ' at 9:52 falls before the first 10:00 slot.
        Sql("INSERT INTO [Reserve]([Index],[Date],[Time],[WorkTime],[TksCode],[TksName],[StaffCode]) VALUES ('B',?,'09:52','09:58','1','山田','1')", D)
        Dim R As New Wnd_Reserve
        R.Show()
        Application.DoEvents()
        Box(R, "Pic").Refresh()
        Dim Slots As Array = R.GetType().GetField("TimeData", NP).GetValue(R)
        ' -2 stays in place if no 11:00 slot is found, so the equality below fails instead of
        ' passing by accident.
        Dim Top11 As Integer = -2
        For Each T As Object In Slots
            If T.Time1h = 11 And T.Time1m = 0 Then Top11 = T.y0
        Next
        Dim Books As Array = R.GetType().GetField("D", NP).GetValue(R)
        Dim Y As New Dictionary(Of String, Integer)
        ' Only the first DSize entries of D hold bookings.
        For I As Integer = 0 To R.GetType().GetField("DSize", NP).GetValue(R) - 1
            Y(Books(I).IndexCode) = Books(I).y0
        Next
        Assert.Equal(Top11, Y("A"))
        Assert.InRange(Y("B"), 1, CInt(Slots(0).y0) - 1)
        ' 担当を隠すと、その予約があったところをクリックしても（見えない）予約は開かない
        Dim X As Integer = (Books(0).x0 + Books(0).x1) \ 2
        ' These are the center coordinates of the first booking. Blanking staff 1's text hides
        ' that staff, and a click there must leave EditWndOpen at 0.
        Dim YA As Integer = (Books(0).y0 + Books(0).y1) \ 2
        CType(Box(R, "StaffLV"), ListView).Items(0).Text = ""
        Box(R, "Pic").Refresh()
        Run(R, "Pic_MouseDown", Box(R, "Pic"), New MouseEventArgs(MouseButtons.Left, 1, X, YA, 0))
        Assert.Equal(0, CInt(R.GetType().GetField("EditWndOpen", NP).GetValue(R)))
        R.Close()
    End Sub

    ' 画面の PrintDocument1 を紙に出さずにページの絵に受ける
    Private Shared Function Preview(ByVal F As Form) As PreviewPrintController
        Dim P As New PreviewPrintController
        ' _PrintDocument1 is the backing field of the WithEvents PrintDocument1. Swapping its
        ' controller captures pages as images.
        CType(F.GetType().GetField("_PrintDocument1", NP).GetValue(F), PrintDocument).PrintController = P
        Return P
    End Function

    ' X1 より右で上から数えた文字の行の数（黒っぽい点のある行が続くところを一つと数える）
    Private Shared Function TextLines(ByVal B As Bitmap, ByVal X1 As Integer) As Integer
        ' A pixel row counts as ink when any pixel right of X1 has red below 128, and each run of
        ' ink rows is one text line. For example, rows no, ink, ink, no, ink count as 2.
        Dim Count As Integer = 0
        Dim Before As Boolean = False
        For Y As Integer = 0 To B.Height - 1
            Dim Ink As Boolean = False
            For X As Integer = X1 To B.Width - 1
                If B.GetPixel(X, Y).R < 128 Then Ink = True : Exit For
            Next
            If Ink And Not Before Then Count += 1
            Before = Ink
        Next
        Return Count
    End Function

    ' F2 の売上伝票：登録前の F1 は出さない。顧客と２品で登録すると F1 で１枚、金額の欄（左余白 72pt＋302pt より右）に明細の２行
    <Fact>
    Public Sub SavedSlipPrinted()
        NewDb()
        YesToAll = True
        Dim W As New Wnd_Uri
        W.Show(0, "", "")
        Application.DoEvents()
        W.Controls("TextBox3").Text = "1"
        W.Controls("TextBox4").Text = "1"
        W.Controls("TextBox12").Text = "1"
        W.Controls("TextBox17").Text = "2"
        Dim P As PreviewPrintController = Preview(W)
        Run(W, "FunctionMenu", 1)
        ' Before the slip is saved, F1 must produce no page.
        Assert.Empty(P.GetPreviewPageInfo())

        Dialogs.Enqueue(Function(F) Run(F, "FunctionMenu", 2) Is Nothing)     '精算は閉じるだけ
        Run(W, "FunctionMenu", 7)
        ' 2 × 1000 plus 200 tax is 2,200.
        Assert.Equal("2,200", Sql("SELECT [Total] FROM [Uri_Main]"))
        Run(W, "FunctionMenu", 1)
        Assert.Empty(Msgs)
        Dim Pages() As PreviewPageInfo = P.GetPreviewPageInfo()
        Assert.Single(Pages)
        Dim B As Bitmap = CType(Pages(0).Image, Bitmap)
        ' Exactly two runs of ink to the right of x = 360 are expected, one per slip line.
        Assert.Equal(2, TextLines(B, 360))
        W.Close()
    End Sub

    ' F6 の予約：編集画面で登録して閉じると（予約表が Activated を受けなくても）予約表に入り、F1 でその枠が１枚に印刷される
    <Fact>
    Public Sub ReservationPrinted()
        NewDb()
        YesToAll = True
        Dim R As New Wnd_Reserve
        R.Show()
        Application.DoEvents()
        Dim E As New Wnd_Reserve_Edit
        E.Show(R, 0, "", Date.Today.ToString("yyyy/MM/dd"), "10:00", "11:00", "1", "", "1", "", "")
        R.GetType().GetField("EditWndOpen", NP).SetValue(R, 1)
        Run(E, "FunctionMenu", 1)
        Assert.Equal("10:00", Sql("SELECT [Time] FROM [Reserve]"))

        Dim P As PreviewPrintController = Preview(R)
        ' FunctionMenu(3) prints, and "印刷しました" must be the only message.
        Run(R, "FunctionMenu", 3)
        Assert.Equal({"印刷しました"}, Msgs.ToArray)
        Dim Pages() As PreviewPageInfo = P.GetPreviewPageInfo()
        Assert.Single(Pages)
        Dim B As Bitmap = CType(Pages(0).Image, Bitmap)
        Dim Framed As Boolean = False                          '予約の枠（担当の１色目の DarkCyan）
        ' Every other column is scanned, stopping at the first DarkCyan pixel of a booking frame.
        For X As Integer = 0 To B.Width - 1 Step 2
            For Y As Integer = 0 To B.Height - 1
                If B.GetPixel(X, Y).ToArgb = Color.DarkCyan.ToArgb Then Framed = True : Exit For
            Next
            If Framed Then Exit For
        Next
        Assert.True(Framed)
        R.Close()
    End Sub

End Class
