' プリンタと装置の設定（Wnd_OutputPrnSetting_*）、タックシール（Wnd_OutputPrnSeal）、バーコードラベル、起動時の装置テスト
' 設定画面は本物を開いて非公開の FunctionMenu を呼び、登録した値で印刷側の PrintPage を A4・72dpi のビットマップ
' （1 ポイント＝1 ピクセル、1mm ≒ 2.83 ピクセル。Mono は文字の位置を単位によらず機器の単位で扱うので、印刷と同じく
' ポイントに揃える）に描かせて位置を見る。メッセージボックスは文言を記録して閉じる。
Imports System.Drawing.Printing
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text

<Collection("Database")>
Public Class PrinterSettingTests
    Implements IDisposable

    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Shared by every test. NewDb clears it before handing it to StartCloser, so handlers queued
    ''' in one test do not run in another.
    ''' </summary>
    Private Shared Dialogs As New Queue(Of Action(Of Form))  'モーダル画面が開くたびに先頭を一度呼ぶ

    Private Shared Function Run(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        ' Returns Nothing for Subs. An exception in the target comes back wrapped in a
        ' TargetInvocationException.
        Return O.GetType().GetMethod(Name, NP).Invoke(O, Args)
    End Function

    ' 欄は画面の型か、それが継ぐ共通の画面（Wnd_OutputPrnSetting_Bar1 → Wnd_OutputPrnSetting_Bar など）にある
    Private Shared Sub SetField(ByVal O As Object, ByVal Name As String, ByVal V As Object)
        ' The form's own type wins. Otherwise the lookup goes exactly one level up.
        Call If(O.GetType().GetField(Name, NP), O.GetType().BaseType.GetField(Name, NP)).SetValue(O, V)
    End Sub

    Private Shared Function GetField(ByVal O As Object, ByVal Name As String) As Object
        Return If(O.GetType().GetField(Name, NP), O.GetType().BaseType.GetField(Name, NP)).GetValue(O)
    End Function

    ' 画面を開いて欄に書く（"TextBox3" → "2" など）
    Private Shared Function Open(ByVal F As Form, ParamArray Values() As String) As Form
        F.Show()
        ' DoEvents lets the form finish showing before the values are typed in.
        Application.DoEvents()
        ' Values are name/text pairs, and a name must be a direct child of the form.
        ' Controls(name) does not search nested containers.
        For i As Integer = 0 To Values.Length - 1 Step 2
            F.Controls(Values(i)).Text = Values(i + 1)
        Next
        Return F
    End Function

    ' 後のテストのメッセージボックスを取らないよう、テストごとにタイマーを止めて画面を閉じる
    Public Sub Dispose() Implements IDisposable.Dispose
        EndTest()
    End Sub

    ' ドロアのシリアルポートの代わり：CashDrawerOpen が決めたポート名と書いたバイトを残す
    Private Class DrawerPort
        ''' <summary>
        ''' Typed as Object, so whatever CashDrawerOpen assigns is kept as it is.
        ''' </summary>
        Public PortName, BaudRate, Parity, DataBits, StopBits, HandShake As Object
        Public Sent As New List(Of Byte)
        ''' <summary>
        ''' Open and Close do nothing, so no real port is touched.
        ''' </summary>
        Public Sub Open()
        End Sub
        Public Sub Write(ByVal B() As Byte, ByVal Offset As Integer, ByVal Count As Integer)
            ' Keeps only Count bytes starting at Offset, and appends across writes.
            Sent.AddRange(B.Skip(Offset).Take(Count))
        End Sub
        Public Sub Close()
        End Sub
    End Class

    Private Shared Sub NewDb()
        OpenNewDatabase()
        Dialogs.Clear()
        StartCloser(Dialogs)
        YesToAll = True                         'メッセージボックスは「はい」で閉じる
    End Sub

    Private Shared Sub AddTks(ByVal Index As String, ByVal Code As String, ByVal Name As String)
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = "INSERT INTO [Tks] ([Index],[Code],[Name],[Keisyo],[Post],[Addr1],[Addr2]) VALUES (?,?,?,?,?,?,?)"
        ' Only Index, Code and Name differ between customers.
        For Each V As String In {Index, Code, Name, "様", "100-0001", "Chiyoda 1-1", "Room 2"}
            Cmd.Parameters.AddWithValue("?", V)
        Next
        Cmd.ExecuteNonQuery()
    End Sub

    ' A4・72dpi のビットマップに Obj の PrintPage を描かせる
    Private Shared Function PrintPage(ByVal Obj As Object, Optional ByRef More As Boolean = False) As Bitmap
        ' A4 at 72 dpi: 8.27 in × 72 ≈ 595 and 11.69 in × 72 ≈ 842.
        Dim Bmp As New Bitmap(595, 842)
        Bmp.SetResolution(72, 72)
        Dim G As Graphics = Graphics.FromImage(Bmp)
        G.Clear(Color.White)
        ' The bounds carry A4 in 1/100 inch while the bitmap is in points, which are the sizes a
        ' real A4 page would report.
        Dim E As New PrintPageEventArgs(G, New Rectangle(0, 0, 827, 1169), New Rectangle(0, 0, 827, 1169), New PageSettings)
        ' The sender is the form's _PrintDocument1 backing field.
        Run(Obj, "PrintDocument1_PrintPage", GetField(Obj, "_PrintDocument1"), E)
        More = E.HasMorePages
        Return Bmp
    End Function

    ' 一般帳票：登録した１頁の行数（2）で５件の一覧表（保有ポイント一覧）が次の頁に続く。負の行数は受け付けない。
    <Fact>
    Public Sub PublicSettingCutsListPages()
        NewDb()
        ' "-1" must be refused, so the stored value stays at 0.
        Dim W As Form = Open(New Wnd_OutputPrnSetting_Pub, "TextBox3", "-1")
        Run(W, "FunctionMenu", 1)
        Assert.Contains("１頁の行数は 0以上で設定してください。", Msgs)
        Assert.Equal(0.0F, Cfg.PrnPublicLineMax)

        W.Controls("TextBox3").Text = "2"
        Run(W, "FunctionMenu", 1)
        Assert.Equal(2.0F, Cfg.PrnPublicLineMax)

        ' Five records, with codes 1 to 5.
        For i As Integer = 0 To 4
            TKSDMLISTDATA(i).Code = (i + 1).ToString
            TKSDMLISTDATA(i).Name = "Customer " & i
        Next
        Dim L As New Wnd_TksPointList_List
        SetField(L, "PrnLine", 0)
        SetField(L, "PrnMax", 5)
        Dim More As Boolean
        ' At 2 rows per page, five rows cannot fit on page one, so More turns on.
        PrintPage(L, More)
        Assert.True(More)                                       '標準（60行）なら５件は１頁に入る
    End Sub

    ' はがき宛名：フォントの選択画面で選んだフォントと向きを登録すると、顧客リストが待つ設定済みの印（PrnHagakiSetting）が立つ。
    <Fact>
    Public Sub HagakiSettingTakesPickedFont()
        NewDb()
        Dim Picked As String = ""
        ' "3" is outside 1 to 2, so the first registration is refused.
        Dim W As Form = Open(New Wnd_OutputPrnSetting_Hagaki, "TextBox1", "3")
        Run(W, "FunctionMenu", 1)
        Assert.Contains("用紙の向きは 1または2 で設定してください。", Msgs)
        Assert.Equal(0, Cfg.PrnHagakiSetting)

        ' Runs when menu 5 opens the font picker. It waits up to 10 seconds for the list, picks
        ' the last font and confirms with Button1. Picked is captured for the checks below.
        Dialogs.Enqueue(Sub(F)
                            Dim LB As ListBox = F.Controls("ListBox1")
                            Dim Until As Date = Now.AddSeconds(10)
                            Do While LB.Items.Count = 0 And Now < Until          '一覧はタイマーで読み込まれる
                                Application.DoEvents()
                            Loop
                            LB.SelectedIndex = LB.Items.Count - 1
                            Picked = LB.SelectedItem
                            CType(F.Controls("Button1"), Button).PerformClick()
                        End Sub)
        Run(W, "FunctionMenu", 5)
        Assert.Equal(Picked, W.Controls("FontLbl").Text)
        W.Controls("TextBox1").Text = "2"
        Run(W, "FunctionMenu", 1)
        Assert.Equal(Picked, Cfg.PrnHagakifont)
        Assert.Equal(2, Cfg.PrnHagakiPort)
        Assert.Equal(1, Cfg.PrnHagakiSetting)
    End Sub

    ' タックシール：登録した割付け（3列×7段、余白 10mm）と１件２枚で、２人分が４枚のシールに並ぶ。
    <Fact>
    Public Sub SealLabelsFollowSealSetting()
        NewDb()
        AddTks("00000001", "1", "Yamada Taro")
        AddTks("00000002", "2", "Suzuki Hanako")
        ' Margins of 10 and 10, 3 columns by 7 rows, and 2 copies per record.
        Dim W As Form = Open(New Wnd_OutputPrnSetting_Seal, "TextBox4", "10", "TextBox5", "10", "TextBox6", "3", "TextBox7", "7", "TextBox11", "2")
        Run(W, "FunctionMenu", 1)
        Assert.Equal(1, Cfg.PrnSealSetting)

        Dim S As New Wnd_OutputPrnSeal
        ' Holds both customers' Index values, 8 digits each, one after the other.
        SetField(S, "SealCode", "0000000100000002")
        Run(S, "Data_Get")
        Dim More As Boolean
        Dim B As Bitmap = PrintPage(S, More)

        ' シールは 63.3mm × 39.6mm、中身は内側 3mm から（13mm・13mm、139.7mm・13mm、13mm・52.6mm）
        Assert.True(PrintTests.Ink(B, 37, 37, 170, 100))                   '１列目１段（Yamada）
        Assert.True(PrintTests.Ink(B, 396, 37, 540, 100))                  '３列目１段（Suzuki、１枚目）
        ' Row 2 starts at 10 + 39.6 + 3 = 52.6 mm ≈ 149 px.
        Assert.True(PrintTests.Ink(B, 37, 149, 170, 200))                  '１列目２段（Suzuki、２枚目）
        ' The fifth label would begin at column 2, x ≈ 73.3 mm ≈ 207 px.
        Assert.False(PrintTests.Ink(B, 210, 145, 594, 841))                '５枚目からは空き
        Assert.False(More)
    End Sub

    ' 顧客バーコード：コードの範囲の顧客が 1＋コード8桁＋000＋ﾁｪｯｸﾃﾞｼﾞｯﾄ の JAN になり、44面ラベルに名前とともに並ぶ。
    <Fact>
    Public Sub CustomerBarcodeLabels()
        NewDb()
        AddTks("00000001", "5", "Yamada Taro")
        AddTks("00000002", "6", "Suzuki Hanako")
        AddTks("00000003", "70", "Sato Jiro")
        Dim W As Form = Open(New Wnd_OutputPrnSetting_Bar1, "TextBox1", "5", "TextBox2", "6", "TextBox6", "1")
        ' A PreviewPrintController renders in memory, so the print run inside FunctionMenu sends
        ' nothing to a printer.
        CType(GetField(W, "_PrintDocument1"), PrintDocument).PrintController = New PreviewPrintController
        Run(W, "FunctionMenu", 1)
        Assert.Equal(1, Cfg.PrnBarNamePrnMode)
        ' Code 5 becomes 1 00000005 000. The weighted digit sum is 1 + 5 = 6, so the check digit
        ' is 10 − 6 = 4. Code 70 lies outside 5 to 6 and is left out.
        Assert.Equal({"1000000050004", "1000000060003"}, CType(GetField(W, "PrnCode"), List(Of String)).ToArray)

        ' Starts at the first label position.
        SetField(W, "PrnPos", 0)
        Dim B As Bitmap = PrintPage(W)
        ' ラベルは 48.3mm × 25.4mm、左上 8.4mm・8.8mm から。名前は 4mm 右・2mm 下、バーは 4mm 右・7mm 下から 11mm
        Assert.True(PrintTests.Ink(B, 35, 30, 120, 42))                    '名前
        Assert.False(PrintTests.Ink(B, 20, 48, 33, 72))                    'バーの左は空き
        Assert.True(PrintTests.Ink(B, 35, 48, 37, 72))                     '左のガードバー
        ' The second label's bar starts at 8.4 + 48.3 + 4 = 60.7 mm ≈ 172 px.
        Assert.True(PrintTests.Ink(B, 172, 48, 280, 72))                   '２枚目のバー
        ' The third label would start at 8.4 + 2 × 48.3 = 105 mm ≈ 297 px.
        Assert.False(PrintTests.Ink(B, 295, 0, 594, 841))                  '３枚目からは空き
        ' The second row would start at 8.8 + 25.4 = 34.2 mm ≈ 97 px.
        Assert.False(PrintTests.Ink(B, 0, 95, 594, 841))                   '２段目も空き
    End Sub

    ' バーコードスキャナの設定：範囲外の値のまま閉じても画面は残って直せる。↓で移った欄の Esc はその欄の値に戻す。
    <Fact>
    Public Sub ScannerSettingKeepsBoxes()
        NewDb()
        Dim W As Form = Open(New Wnd_OutputPrnSetting_Bar4, "TextBox2", "3")
        Run(W, "FunctionMenu", 2)
        Assert.Contains("売上伝票での使用区分は 1または2 で設定してください。", Msgs)
        ' The refused close leaves the form open, so the value can still be corrected.
        Assert.True(W.Visible)

        W.Controls("TextBox1").Focus()
        Application.DoEvents()
        Run(W, "Wnd_OutputPrnSetting_Bar4_KeyDown", W, New KeyEventArgs(Keys.Down))
        Application.DoEvents()
        Run(W, "Wnd_OutputPrnSetting_Bar4_KeyDown", W, New KeyEventArgs(Keys.Escape))
        ' TextBox2 held "3" when Down moved focus to it, so Esc puts back that same "3".
        Assert.Equal("3", W.Controls("TextBox2").Text)
    End Sub

    ' 起動時の装置テスト：キャッシュドロアの設定（COM2）でドロアを開くコマンドがそのポートに書かれ（ポートはテストの
    ' 記録用の代わり。装置テストの F1 と同じ引数で CashDrawerOpen を呼ぶ）、レシートプリンタの設定（接続 4：IP）で試し印刷が
    ' この機械の受け口に届く。
    <Fact>
    Public Sub DeviceTestOpensDrawerAndPrintsReceipt()
        NewDb()
        ' Port 2 should turn into the name "COM2" below.
        Dim W As Form = Open(New Wnd_OutputPrnSetting_Cash, "TextBox1", "1", "PortTxt", "2")
        Run(W, "FunctionMenu", 1)
        Assert.Equal(2, Cfg.CashDrawer_Com)
        Dim Drawer As New DrawerPort
        CashDrawerOpen(Drawer, Cfg.CashDrawer_Connect, Cfg.CashDrawer_Com, Cfg.CashDrawer_Baudrate, Cfg.CashDrawer_ParityBit,
                       Cfg.CashDrawer_DataBit, Cfg.CashDrawer_StopBit, Cfg.CashDrawer_HandShake, Cfg.CashDrawer_Command, 1)
        Assert.Equal("COM2", Drawer.PortName)
        ' Exactly one byte, the stored drawer command, is written once.
        Assert.Equal({CByte(7)}, Drawer.Sent.ToArray)

        ' Port 0 lets the system choose a free port, which is read back and entered as the
        ' printer's port.
        Dim L As New TcpListener(IPAddress.Loopback, 0)
        L.Start()
        Dim Port As String = CType(L.LocalEndpoint, IPEndPoint).Port.ToString
        W = Open(New Wnd_OutputPrnSetting_Res1, "TextBox1", "1", "TextBox3", "4", "TextBox10", "127.0.0.1", "TextBox11", Port, "TextBox22", "Thank you")
        Run(W, "FunctionMenu", 1)
        Assert.Equal(4, Cfg.ResheetPrn_Connect)

        Dim T As New Wnd_Main_PrnTest
        ' The listener queues the incoming connection before AcceptTcpClient. CopyTo reads until
        ' the sending side closes.
        Run(T, "Button5_Click", T, EventArgs.Empty)
        Dim Got As New MemoryStream
        Using C As TcpClient = L.AcceptTcpClient()
            C.GetStream().CopyTo(Got)
        End Using
        L.Stop()
        Dim S As String = Encoding.GetEncoding("Shift_JIS").GetString(Got.ToArray)
        Assert.Contains("テスト印刷", S)
        Assert.Contains("Thank you", S)
        Assert.Empty(Msgs)
    End Sub

End Class
