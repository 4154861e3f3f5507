' 印刷（Bas_500Print）：一覧表の升目、はがき・カルテのテンプレート、レシート
' 各画面の PrintPage を 100dpi のビットマップ（1/100 インチ＝1 ピクセル）に描かせて位置を見る。
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Text

Public Class PrintTests

    ''' <summary>
    ''' The handlers and fields under test are private instance members.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Sub SetField(ByVal O As Object, ByVal Name As String, ByVal V As Object)
        ' Finds only fields declared on O's own type. These flags do not reach private fields of a
        ' base type.
        O.GetType().GetField(Name, NP).SetValue(O, V)
    End Sub

    ' 紙 W x H（1/100 インチ）のビットマップに Obj の PrintPage を描かせる
    Friend Shared Function PrintPage(ByVal Obj As Object, ByVal Handler As String, ByVal Doc As PrintDocument,
                                      ByVal W As Integer, ByVal H As Integer) As Bitmap
        Dim Bmp As New Bitmap(W, H)
        ' At 100 dpi one page unit (1/100 inch) is one pixel, so an A4 sheet is 827 × 1169.
        Bmp.SetResolution(100, 100)
        Dim G As Graphics = Graphics.FromImage(Bmp)
        G.Clear(Color.White)
        ' Page and margin bounds are both the whole bitmap, so margins are zero and the handler's
        ' coordinates start at 0,0.
        Dim E As New PrintPageEventArgs(G, New Rectangle(0, 0, W, H), New Rectangle(0, 0, W, H), New PageSettings)
        ' Called like a real PrintPage handler, with the document as sender. HasMorePages is not
        ' read here.
        Obj.GetType().GetMethod(Handler, NP).Invoke(Obj, New Object() {Doc, E})
        Return Bmp
    End Function

    ' 範囲に黒っぽい点があるか
    Friend Shared Function Ink(ByVal B As Bitmap, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Boolean
        ' The bounds are inclusive and must lie inside the bitmap, or GetPixel throws.
        For X As Integer = X1 To X2
            For Y As Integer = Y1 To Y2
                ' Only red is tested. White is 255 and Gainsboro is 220, so shading does not count
                ' as ink.
                If B.GetPixel(X, Y).R < 128 Then Return True
            Next
        Next
        Return False
    End Function

    ' 一番下の黒っぽい点の Y
    Private Shared Function InkBottom(ByVal B As Bitmap) As Integer
        ' Scans whole rows upward from the bottom. A blank page gives -1.
        For Y As Integer = B.Height - 1 To 0 Step -1
            If Ink(B, 0, Y, B.Width - 1, Y) Then Return Y
        Next
        Return -1
    End Function

    ' 保有ポイント一覧：12pt の升目は横 1/2 em（8.33px）、縦 1 em（16.67px）。
    ' 見出しは２行目の網掛け、データは３行目、罫線は升目の境目。
    <Fact>
    Public Sub PointListPrintsRuledA4()
        ' An empty temp file gives a fresh configuration for the test.
        CfgRead(Path.GetTempFileName())
        TKSDMLISTDATA(0).Code = "00000001"
        TKSDMLISTDATA(0).KarteNo = "12"
        TKSDMLISTDATA(0).Name = "Yamada Taro"
        TKSDMLISTDATA(0).LastDate = "2026/12/01"
        TKSDMLISTDATA(0).Point = "150"
        Dim W As New Wnd_TksPointList_List
        ' Prints from record 0, with one record in total.
        SetField(W, "PrnLine", 0)
        SetField(W, "PrnMax", 1)

        Dim B As Bitmap = PrintPage(W, "PrintDocument1_PrintPage", W.PrintDocument1, 827, 1169)

        ' Column 80 × 8.33 ≈ 667, and row 1 runs from y 16.7 to 33.3.
        Assert.True(Ink(B, 667, 21, 700, 33))                   'Page = 1（1 行、80 桁）
        ' Row 2 runs from y 33.3 to 50, and column 36 × 8.33 ≈ 300, so 303,47 falls in the shaded
        ' heading.
        Assert.Equal(Color.Gainsboro.ToArgb, B.GetPixel(303, 47).ToArgb)    '見出しの網掛け（2 行、36～37 桁）
        Assert.Equal(Color.White.ToArgb, B.GetPixel(303, 60).ToArgb)        'データ行は白
        ' Column 61 × 8.33 ≈ 508.
        Assert.True(Ink(B, 507, 52, 509, 65))                   '61 桁の縦罫線
        ' The boundary of row 4 is 4 × 16.67 ≈ 66.7.
        Assert.True(Ink(B, 200, 66, 200, 67))                   '4 行目の横罫線
        Assert.True(Ink(B, 140, 52, 300, 65))                   '名前（16 桁、3 行）
        Assert.False(Ink(B, 511, 0, 595, 1168))                 '61 桁と 72 桁の間は空き
        Assert.False(Ink(B, 0, 70, 826, 1168))                  '１件だけ
    End Sub

    ' はがき宛名：同梱の hagaki.ini（mm、縦書き）で郵便番号枠・住所・氏名がそれぞれの枠に入る。
    <Fact>
    Public Sub PostcardFromHagakiIni()
        CfgRead(Path.GetTempFileName())
        Cfg.PrnHagakiPort = 1
        Cfg.PrnHagakiMojiPort = 1
        ' テンプレートはプログラムのフォルダに置かれる（テストではテストホストのフォルダ）
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hagaki.ini"), Path.Combine(Application.StartupPath, "hagaki.ini"), True)
        Dim W As New Wnd_TksDMList_List
        SetField(W, "PrnZipCode", "100-0001")
        SetField(W, "PrnAddr1", "1-2-3 Chiyoda")
        SetField(W, "PrnAddr2", "")
        SetField(W, "PrnName", "Yamada Taro")
        SetField(W, "PrnKeisyo", "sama")

        ' 394 × 583 is 100 × 148 mm, since 100 mm ≈ 3.94 in.
        Dim B As Bitmap = PrintPage(W, "PrintDocument2_PrintPage", W.PrintDocument2, 394, 583)

        ' 44 mm × 3.937 ≈ 173.
        Assert.True(Ink(B, 173, 47, 190, 79))                   '郵便番号の１桁目（44mm～）
        Assert.True(Ink(B, 345, 47, 362, 79))                   '７桁目（～92mm）
        Assert.True(Ink(B, 276, 110, 346, 512))                 '住所（70～88mm）
        Assert.True(Ink(B, 157, 450, 228, 531))                 '氏名（40～58mm）は縦書きで下まで
        ' x 150 is about 38 mm.
        Assert.False(Ink(B, 0, 0, 150, 582))                    '左側には何もない
    End Sub

    ' カルテ見出し：同梱の karteHead.ini（mm、横書き、横向きの A6）で見出しの上の段に入る。
    <Fact>
    Public Sub KarteHeadFromIni()
        CfgRead(Path.GetTempFileName())
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "karteHead.ini"), Path.Combine(Application.StartupPath, "karteHead.ini"), True)
        Dim W As New Wnd_TksDMList_List
        ' Every text field gets "" first, so only the three set below carry data.
        For Each F As String In {"PrnCode", "PrnKarteNo", "PrnName", "PrnKana", "PrnZipCode", "PrnAddr1", "PrnAddr2", "PrnKeisyo"}
            SetField(W, F, "")
        Next
        SetField(W, "PrnCode", "00000001")
        SetField(W, "PrnName", "Yamada Taro")
        SetField(W, "PrnAddr1", "1-2-3 Chiyoda")

        ' 583 × 413 is A6 landscape, 148 × 105 mm. For example, 96 mm ≈ 378.
        Dim B As Bitmap = PrintPage(W, "PrintDocument3_PrintPage", W.PrintDocument3, 583, 413)

        Assert.True(Ink(B, 378, 31, 543, 55))                   'コード（96～138mm、8～14mm）
        Assert.True(Ink(B, 39, 90, 394, 126))                   '氏名（10～100mm、23～32mm）
        Assert.True(Ink(B, 165, 141, 543, 189))                 '住所（42～138mm、36～48mm）
        Assert.False(Ink(B, 0, 200, 582, 412))                  '下の段は空き
    End Sub

    ' POS のレシート（接続 2：ファイル）：伝票の番号・明細・合計・釣銭が Shift_JIS で出る。
    <Fact>
    Public Sub PosReceiptToFile()
        Dim W As Wnd_POS_Regi2 = NewSale()
        Dim F As String = Path.GetTempFileName()
        ' Connection 2 writes the receipt to the file named in ResheetPrn_Printer.
        Cfg.ResheetPrn_Connect = 2
        Cfg.ResheetPrn_Printer = F

        ' Arguments in order: slip ID, total, amount tendered, change.
        W.GetType().GetMethod("ResheetPrn", NP).Invoke(W, New Object() {"1", "3,280", "5,000", "1,720"})

        Dim S As String = Encoding.GetEncoding("Shift_JIS").GetString(File.ReadAllBytes(F))
        ' 000123 is the Code that NewSale gave slip 1.
        Assert.Contains("No.000123", S)
        Assert.Contains("Cut", S)
        Assert.Contains("3,280", S)
        Assert.Contains("お釣り", S)
        Assert.Contains("1,720", S)
    End Sub

    ' POS のレシート（接続 1：PrintDocument）：PrintPage が伝票 ID を渡すので、明細の分だけ長くなる。
    <Fact>
    Public Sub PosReceiptPrintPageShowsSlip()
        Dim W As Wnd_POS_Regi2 = NewSale()
        SetField(W, "U1", "3280")
        SetField(W, "U2", "5000")
        SetField(W, "U3", "1720")

        ' No slip has ID 99, so the first page has no item lines and serves as the baseline.
        SetField(W, "ID", "99")
        Dim B0 As Bitmap = PrintPage(W, "PrintDocument1_PrintPage", W.PrintDocument1, 230, 1000)
        SetField(W, "ID", "1")
        Dim B1 As Bitmap = PrintPage(W, "PrintDocument1_PrintPage", W.PrintDocument1, 230, 1000)

        ' The page for slip 1 must end strictly lower than the baseline.
        Assert.True(InkBottom(B1) > InkBottom(B0))
    End Sub

    ' 伝票 1（番号 000123、明細 Cut 1 件）のある新しいデータベースと現金の精算画面
    Private Shared Function NewSale() As Wnd_POS_Regi2
        OpenNewDatabase()
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = "INSERT INTO [Uri_Main] ([Index],[Code],[Date],[TksCode],[StaffCode],[Total]) VALUES (?,?,?,?,?,?)"
        ' Values follow the column list: Index, Code, Date, TksCode, StaffCode, Total.
        For Each V As String In {"00000001", "000123", "2026/12/15", "00000001", "001", "3280"}
            Cmd.Parameters.AddWithValue("?", V)
        Next
        Cmd.ExecuteNonQuery()
        Cmd = Db.CreateCommand()
        Cmd.CommandText = "INSERT INTO [Uri_Sub] ([Index],[RefIndex],[ItemName],[Suryo],[Tanka],[Kingaku]) VALUES (?,?,?,?,?,?)"
        ' RefIndex "00000001" ties this line to the slip inserted above.
        For Each V As String In {"0000000100000001", "00000001", "Cut", "1", "3280", "3280"}
            Cmd.Parameters.AddWithValue("?", V)
        Next
        Cmd.ExecuteNonQuery()

        ' Set before the form is built.
        Cfg.ResheetPrn = 1
        Cfg.ResheetPrn_Pos = 1
        Dim W As New Wnd_POS_Regi2
        SetField(W, "Kubun", "1")
        Return W
    End Function

End Class
