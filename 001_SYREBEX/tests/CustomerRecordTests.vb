' 顧客マスタ（Wnd_Tks）の画面から出る仕事：履歴からの予約訂正、ハガキ・カルテ頭書きの印刷、施術写真の描き込み
' 画面は本物を開き、非公開の FunctionMenu などを呼ぶ。出たメッセージボックスは文言を記録して閉じる。
Imports System.Drawing.Printing
Imports System.Reflection

Public Class CustomerRecordTests
    Implements IDisposable

    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared Msgs As New List(Of String)
    Private Shared OnDialog As Action(Of Form)  'モーダル画面が開いたら一度だけ呼ぶ
    Private Shared WithEvents Closer As Timer

    Private Shared Function Run(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return O.GetType().GetMethod(Name, NP).Invoke(O, Args)
    End Function

    Private Shared Function Box(ByVal F As Form, ByVal Name As String) As Control
        Return F.Controls(Name)
    End Function

    Private Shared Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf F Is Wnd_SX_MsgboXWnd Then
                Msgs.Add(SXMGX.Msg)
                SXMGX.YesNo = 0
                F.Close()
            ElseIf F.Modal AndAlso OnDialog IsNot Nothing Then
                Dim A As Action(Of Form) = OnDialog
                OnDialog = Nothing
                F.BeginInvoke(A, F)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Closer IsNot Nothing Then Closer.Dispose()
        Closer = Nothing
        EndTest()
    End Sub

    ' 新しいデータベースと設定、顧客 1 人（コード 7）
    Private Shared Sub NewDb()
        CfgRead(Path.GetTempFileName())
        Cfg.DataPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Cfg.DataPath)
        MDB_Create()
        Assert.Equal(0, MDB_Open(Nothing))
        Sql("INSERT INTO [Tks] ([Index],[Code],[Name],[Keisyo],[Post],[Addr1],[CODEINDEX]) VALUES (?,?,?,?,?,?,?)",
            "00000001", "7", "Yamada Taro", "sama", "100-0001", "1-2-3 Chiyoda", "00000007")
        Msgs.Clear()
        OnDialog = Nothing
        If Closer IsNot Nothing Then Closer.Dispose()
        Closer = New Timer With {.Interval = 50}
        Closer.Start()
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

    Private Shared Function Open() As Wnd_Tks
        Dim W As New Wnd_Tks
        W.Show(1, "00000001", "", "", "")
        Application.DoEvents()
        Return W
    End Function

    ' 紙 W x H（1/100 インチ）のビットマップに PrintPage を描かせる
    Private Shared Function PrintPage(ByVal Obj As Object, ByVal Handler As String, ByVal Doc As PrintDocument,
                                      ByVal W As Integer, ByVal H As Integer) As Bitmap
        Dim Bmp As New Bitmap(W, H)
        Bmp.SetResolution(100, 100)
        Dim G As Graphics = Graphics.FromImage(Bmp)
        G.Clear(Color.White)
        Dim E As New PrintPageEventArgs(G, New Rectangle(0, 0, W, H), New Rectangle(0, 0, W, H), New PageSettings)
        Run(Obj, Handler, Doc, E)
        Return Bmp
    End Function

    Private Shared Function Ink(ByVal B As Bitmap, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Boolean
        For X As Integer = X1 To X2
            For Y As Integer = Y1 To Y2
                If B.GetPixel(X, Y).R < 128 Then Return True
            Next
        Next
        Return False
    End Function

    ' 履歴の予約をダブルクリック → 予約の編集画面で終了時間を直して登録 → 閉じたときに [Reserve] へ書かれる
    <Fact>
    Public Sub ReservationEditedFromHistoryIsSaved()
        NewDb()
        Sql("INSERT INTO [Staff] ([Index],[Code],[Name]) VALUES (?,?,?)", "00000001", "1", "Sato")
        Sql("INSERT INTO [Reserve] ([Index],[Date],[Time],[WorkTime],[TksCode],[TksName],[StaffCode]) VALUES (?,?,?,?,?,?,?)",
            "R1", "2099/01/05", "10:00", "11:00", "7", "Yamada Taro", "1")
        Dim W As Wnd_Tks = Open()
        Dim LV As ListView = Box(W, "ListView1")
        Dim Row As ListViewItem = LV.Items.Cast(Of ListViewItem).First(Function(I) I.Text = "予約")
        Row.Selected = True
        Run(W, "ListView1_DoubleClick", LV, EventArgs.Empty)

        Dim E As Form = Application.OpenForms.OfType(Of Wnd_Reserve_Edit).Single()
        Assert.Equal("1", Box(E, "TextBox6").Text)                  '担当は担当の欄に
        Box(E, "TextBox3").Text = "12:00"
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
        Cfg.PrnHagakiPort = 1
        Cfg.PrnHagakiMojiPort = 1
        For Each F As String In {"hagaki.ini", "karteHead.ini"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, F), Path.Combine(Application.StartupPath, F), True)
        Next
        Dim W As Wnd_Tks = Open()

        Dim B As Bitmap = PrintPage(W, "PrintDocument2_PrintPage", W.PrintDocument2, 394, 583)
        Assert.True(Ink(B, 173, 47, 190, 79))                   '郵便番号の１桁目
        Assert.True(Ink(B, 276, 110, 346, 512))                 '住所
        Assert.True(Ink(B, 157, 450, 228, 531))                 '氏名は縦書きで下まで

        B = PrintPage(W, "PrintDocument3_PrintPage", W.PrintDocument3, 583, 413)
        Assert.True(Ink(B, 378, 31, 543, 55))                   'コード
        Assert.True(Ink(B, 39, 90, 394, 126))                   '氏名
        Assert.True(Ink(B, 165, 141, 543, 189))                 '住所
        W.Close()
    End Sub

    ' 売上の写真（SCanData\U0000\<伝票>\DefImg1.jpg）をダブルクリック → 描き込んで保存するとファイルが変わる
    <Fact>
    Public Sub RecordPhotoEditedAndSaved()
        NewDb()
        Sql("INSERT INTO [Uri_Main] ([Index],[Code],[Date],[TksCode],[Total]) VALUES (?,?,?,?,?)", "00000001", "000001", "2026/12/01", "7", "5000")
        Sql("INSERT INTO [Uri_Sub] ([Index],[ItemName],[Suryo]) VALUES (?,?,?)", "0000000100000000", "Cut", "1")
        Dim F As String = Cfg.DataPath & "SCanData\U0000\00000001\DefImg1.jpg"
        Directory.CreateDirectory(Cfg.DataPath & "SCanData\U0000\00000001")
        Using B As New Bitmap(200, 200), S As Stream = File.Create(F)
            Using G As Graphics = Graphics.FromImage(B)
                G.Clear(Color.White)
            End Using
            B.Save(S, Imaging.ImageFormat.Jpeg)
        End Using
        Dim W As Wnd_Tks = Open()
        OnDialog = Sub(D As Form)
                       Run(D, "DrawLine", New Point(10, 100), New Point(190, 100))
                       Run(D, "FunctionMenu", 7)
                   End Sub
        Run(W, "Lb1_DoubleClick", Box(W, "Lb1"), EventArgs.Empty)
        Assert.Empty(Msgs)
        Using B As New Bitmap(New MemoryStream(File.ReadAllBytes(F)))
            Assert.True(B.GetPixel(100, 100).R < 100)
        End Using
        W.Close()
    End Sub

End Class
