Option Explicit On
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Module Bas_000Main
    '設定リスト用
    ''' <summary>
    ''' Paint handler for buttons: draws the background image, a rounded dim grey border and the
    ''' centred caption. The sender must be a Button with a BackgroundImage set, because DrawImage
    ''' throws on Nothing and the cast throws for any other control.
    ''' </summary>
    Public Sub WndButtonPaint1(ByVal sender As Object, e As System.Windows.Forms.PaintEventArgs)
        Dim button1 As Button = CType(sender, Button)
        ' The image is stretched over the whole client rectangle, so it is drawn first and the
        ' border and text go on top of it.
        e.Graphics.DrawImage(button1.BackgroundImage, button1.ClientRectangle)
        'ボタンの色をベースとし、周りを丸く書く
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath()
        '座標
        Dim x As Integer = 1
        ' The one-pixel inset keeps the outline inside the client area, since a line drawn at 0 or
        ' at Width or Height would be clipped.
        Dim y As Integer = 1
        '角の大きさ
        Dim kado As Integer = 12
        ' For a 100 by 30 button, the top edge runs from (13,1) to (87,1) and the right edge lies
        ' at x = 99. Segments are added clockwise from the top left corner, and GraphicsPath joins
        ' any gap between one segment's end and the next one's start with a straight line.
        gp.StartFigure()
        gp.AddArc(New Rectangle(x, x, kado, kado), 180, 90)
        ' sender is used late bound here, which needs Option Strict Off; button1 holds the same
        ' object.
        gp.AddLine(x + kado, x, sender.Width - x - kado, x)
        gp.AddArc(New Rectangle(sender.Width - x - kado, x, kado, kado), -90, 90)
        gp.AddLine(sender.Width - x, y + kado, sender.Width - x, sender.Height - kado - y - 1)
        gp.AddArc(New Rectangle(sender.Width - kado - x, sender.Height - kado - y, kado, kado), 0, 90)
        gp.AddLine(sender.Width - kado - y, sender.Height - y, kado + x, sender.Height - y)
        gp.AddArc(New Rectangle(x, sender.Height - kado - y, kado, kado), 90, 90)
        ' CloseFigure adds the last edge, from the end of the bottom left arc back to the start of
        ' the first arc.
        gp.CloseFigure()
        '枠線を書く
        e.Graphics.DrawPath(Pens.DimGray, gp)
        gp.Dispose()
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' Show makes an ampersand in Text underline the next character as a mnemonic, as on a
        ' standard button, instead of printing it.
        sf.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show
        Dim textBrush As New SolidBrush(button1.ForeColor)
        e.Graphics.DrawString(button1.Text, button1.Font, textBrush, button1.ClientRectangle, sf)
        ' Only the path, format and brush made here are disposed. Pens.DimGray is a shared system
        ' pen and must not be disposed.
        textBrush.Dispose()
        sf.Dispose()
    End Sub
    ''' <summary>
    ''' Writes three text files of licence keys, SYREBEX_LIGHT.TXT, SYREBEX_STD.TXT and SYREBEX_PRO.TXT, to the
    ''' current directory, with 20000 keys each. A key is an edition prefix plus digit groups taken
    ''' from rolling counters, each group with its own check digit. A key is kept only when the
    ''' whole digit string divides evenly by that edition's divisor.
    ''' </summary>
    Private Sub LKeyMakeSyrebex()
        ' Only indices 0 to 19999 are filled. Each edition refills the table from index 0 and
        ' writes only the first LKeyCnt entries.
        Dim LKeyTbl(20000) As String
        Dim LKeyCnt As Integer
        Dim LKeyHead As String
        Dim LKeyNum As Integer, Ind As Integer, SWA As Integer, SWB As Integer
        Dim LStr11 As String, LStr12 As String, LStr13 As String
        Dim LStr2 As String
        Dim LStr31 As String
        Dim lcnt1 As Integer
        Dim lcnt2 As Integer
        Dim lcnt3 As Integer
        Dim swriter As System.IO.StreamWriter
        '数値が大きくなり過ぎると文字列に変換された瞬間に指数に置き換わってしまうため
        'INDEXKETAにあえて合わせず文字列中から該当のケタ列を抜き出すようにした
        'LIGHTモード
        LKeyCnt = 0
        ' LIGHT key: "HM5L" followed by 8 digits. These are the check digit of SWB, the last three
        ' digits of SWA, the check digit of SWA, and the last three digits of SWB. A key is kept
        ' when the number is a multiple of 7.
        LKeyHead = "HM5L"
        SWA = 0
        ' Both counters step together and wrap after 999, so SWB stays 203 ahead of SWA modulo
        ' 1000.
        SWB = 203
        While LKeyCnt < 20000
            ' Last three digits of the zero-padded counter; for example, SWA = 42 gives "00000042"
            ' and then "042".
            LStr11 = SWA.ToString(INDEXKETA).Substring(5, 3)
            LKeyNum = 0
            For Ind = 0 To LStr11.Length - 1
                LKeyNum = LKeyNum + Val(LStr11.Substring(Ind, 1))
            Next
            ' Keeps only the last decimal digit of the digit sum, which is the sum mod 10. For
            ' example, "999" sums to 27, giving 7.
            LKeyNum = Val(LKeyNum.ToString.Substring(LKeyNum.ToString.Length - 1, 1))

            LStr31 = SWB.ToString(INDEXKETA).Substring(5, 3)
            lcnt1 = 0
            For Ind = 0 To LStr31.Length - 1
                lcnt1 = lcnt1 + Val(LStr31.Substring(Ind, 1))
            Next
            lcnt1 = Val(lcnt1.ToString.Substring(lcnt1.ToString.Length - 1, 1))

            ' With SWA = 0 and SWB = 203, the check digits are 5 and 0, giving "50000203". That
            ' number leaves a remainder of 1 when divided by 7, so it is skipped.
            LStr2 = lcnt1.ToString("0") + LStr11 + LKeyNum.ToString("0") + LStr31

            ' Val returns a Double, which holds an eight-digit number exactly, so the remainder
            ' test is exact.
            If Val(LStr2) Mod 7 = 0 Then
                LKeyTbl(LKeyCnt) = LKeyHead & LStr2
                LKeyCnt += 1
            End If
            SWA += 1
            If SWA > 999 Then SWA = 0
            SWB += 1
            If SWB > 999 Then SWB = 0
        End While
        ' Errors while deleting or writing are caught and dropped. A failure leaves this file
        ' missing, unchanged or incomplete, and generation goes on with the next edition.
        Try
            Bas_900VB6ConvenienceModule.Kill("SYREBEX_LIGHT.TXT")
            ' StreamWriter given only a path truncates an existing file and writes UTF-8 without a
            ' byte order mark. The keys are ASCII, so the bytes match plain text.
            swriter = New System.IO.StreamWriter("SYREBEX_LIGHT.TXT")
            For Ind = 0 To LKeyCnt - 1
                swriter.WriteLine(LKeyTbl(Ind))
            Next
            swriter.Close()
        Catch ex As Exception

        End Try
        'STDモード
        LKeyCnt = 0
        ' STD key: "HM5S" followed by 9 digits. These are the check digit of SWB, the last three
        ' digits of SWA, the check digit of SWA, and the last four digits of SWB. A key is kept
        ' when the number is a multiple of 13.
        LKeyHead = "HM5S"
        SWA = 0
        ' SWB wraps after 9999 while SWA wraps after 999, so the two counters do not keep a fixed
        ' offset.
        SWB = 205
        While LKeyCnt < 20000
            LStr11 = SWA.ToString(INDEXKETA).Substring(5, 3)
            LKeyNum = 0
            For Ind = 0 To LStr11.Length - 1
                LKeyNum = LKeyNum + Val(LStr11.Substring(Ind, 1))
            Next
            LKeyNum = Val(LKeyNum.ToString.Substring(LKeyNum.ToString.Length - 1, 1))

            ' Four digits from offset 4 here, because SWB runs up to 9999.
            LStr31 = SWB.ToString(INDEXKETA).Substring(4, 4)
            lcnt1 = 0
            For Ind = 0 To LStr31.Length - 1
                lcnt1 = lcnt1 + Val(LStr31.Substring(Ind, 1))
            Next
            lcnt1 = Val(lcnt1.ToString.Substring(lcnt1.ToString.Length - 1, 1))

            LStr2 = lcnt1.ToString("0") + LStr11 + LKeyNum.ToString("0") + LStr31

            If Val(LStr2) Mod 13 = 0 Then
                LKeyTbl(LKeyCnt) = LKeyHead & LStr2
                LKeyCnt += 1
            End If
            SWA += 1
            If SWA > 999 Then SWA = 0
            SWB += 1
            If SWB > 9999 Then SWB = 0
        End While
        Try
            Bas_900VB6ConvenienceModule.Kill("SYREBEX_STD.TXT")
            swriter = New System.IO.StreamWriter("SYREBEX_STD.TXT")
            For Ind = 0 To LKeyCnt - 1
                swriter.WriteLine(LKeyTbl(Ind))
            Next
            swriter.Close()
        Catch ex As Exception

        End Try
        'PROモード
        LKeyCnt = 0
        ' PRO key: "HM5P" followed by 13 digits. These are the check digit and last five digits of
        ' SWB, the check digit and last three digits of SWA, and the check digit and last two
        ' digits of lcnt1. A key is kept when the number is a multiple of 19.
        LKeyHead = "HM5P"
        SWA = 0
        SWB = 30205
        ' lcnt1 serves as a third counter here. Only its last two digits are used, so 331 reads as
        ' "31". Because it starts above 99, it wraps to 0 on the first step and then cycles from 0
        ' to 99.
        lcnt1 = 331
        While LKeyCnt < 20000
            LStr11 = SWA.ToString(INDEXKETA).Substring(5, 3)
            LKeyNum = 0
            For Ind = 0 To LStr11.Length - 1
                LKeyNum = LKeyNum + Val(LStr11.Substring(Ind, 1))
            Next
            LKeyNum = Val(LKeyNum.ToString.Substring(LKeyNum.ToString.Length - 1, 1))

            ' Five digits from offset 3, because SWB runs up to 99999.
            LStr12 = SWB.ToString(INDEXKETA).Substring(3, 5)
            lcnt2 = 0
            For Ind = 0 To LStr12.Length - 1
                lcnt2 = lcnt2 + Val(LStr12.Substring(Ind, 1))
            Next
            lcnt2 = Val(lcnt2.ToString.Substring(lcnt2.ToString.Length - 1, 1))

            ' Two digits from offset 6, because lcnt1 cycles from 0 to 99 after the first step.
            LStr13 = lcnt1.ToString(INDEXKETA).Substring(6, 2)
            lcnt3 = 0
            For Ind = 0 To LStr13.Length - 1
                lcnt3 = lcnt3 + Val(LStr13.Substring(Ind, 1))
            Next
            lcnt3 = Val(lcnt3.ToString.Substring(lcnt3.ToString.Length - 1, 1))

            LStr2 = lcnt2.ToString("0") + LStr12 + LKeyNum.ToString("0") + LStr11 + lcnt3.ToString("0") + LStr13
            ' Thirteen digits are still below 2^53, so Val gives the exact integer and the Double
            ' remainder is exact.
            If Val(LStr2) Mod 19 = 0 Then
                LKeyTbl(LKeyCnt) = LKeyHead & LStr2
                LKeyCnt += 1
            End If
            SWA += 1
            If SWA > 999 Then SWA = 0
            SWB += 1
            If SWB > 99999 Then SWB = 0
            lcnt1 += 1
            If lcnt1 > 99 Then lcnt1 = 0
        End While
        Try
            Bas_900VB6ConvenienceModule.Kill("SYREBEX_PRO.TXT")
            swriter = New System.IO.StreamWriter("SYREBEX_PRO.TXT")
            For Ind = 0 To LKeyCnt - 1
                swriter.WriteLine(LKeyTbl(Ind))
            Next
            swriter.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Program settings record. Array fields declared without bounds are Nothing until they are
    ''' ReDim'd or assigned. Copying the structure copies the other fields but shares these arrays
    ''' with the original.
    ''' </summary>
    Public Structure CFGTYPE
        Public DataPath As String
        Public BackUpPath As String
        Public BackUpFlag As Integer
        Public WinStr() As String
        Public YesNo As Short
        Public PrnMincyoFontName As String '印刷用フォント名（明朝）
        Public PrnGothicFontName As String '印刷用フォント名（ゴシック）
        Public ClientUserName As String
        Public ClientUserName2 As String
        Public ClientLicenceKey As String
        Public ClientProductEnabled As Integer
        Public ClientFirstDate As String
        Public ClientLastDate As String
        Public ClientAllFunctionEnabled As Integer
        Public ClientProductMode As Integer
        Public ClientStoreName As String
        Public ClientEditon As Integer
        Public ClientNo As String
        Public ClientFTPAcceptChk As Integer
        Public ClientPayMode As Integer
        Public SearchWndRefreshMode As Integer
        Public ClientFreeTimeEnd As Integer
        Public ShopName As String 'お店登録htmファイル内変数名"SHOPNAME"参照
        Public ShopZipCode As String
        Public ShopAddr1 As String
        Public ShopAddr2 As String
        Public ShopTel As String
        Public ShopFax As String
        Public ShopPresident As String
        Public ShopShimebi As String
        Public ShopNenShimebiMonth As String
        Public ShopNenShimebiDay As String
        Public ShopOpenTimeh As String
        Public ShopOpenTimem As String
        Public ShopCloseTimeh As String
        Public ShopCloseTimem As String
        Public FontMode As Integer
        Public SendMailSetting As Integer
        Public SendMailName As String
        Public SendMailAddr As String
        Public SendMailServer As String
        Public SendMailPort As Integer
        Public SendMailAccept As Integer
        Public SendMailUserAccount As String
        Public SendMailPassword As String
        Public PBSMailAccept As Integer
        Public PBSMailServer As String
        Public PBSMailPort As Integer
        Public PBSMailUserAccount As String
        Public PBSMailPassword As String
        Public SendMailInterval As Integer
        Public PrnPublic As String '印刷設定－公用印刷プリンタ名
        Public PrnPublicTopM As Single '印刷設定－公用印刷上余白
        Public PrnPublicLeftM As Single '印刷設定－公用印刷左余白
        Public PrnPublicLineMax As Single '印刷設定－公用印刷行数
        Public PrnPublicFontSize As Single '印刷設定－公用印刷フォント倍率
        Public PrnReserve As String '印刷設定－予約印刷プリンタ名
        Public PrnReserveTopM As Single '印刷設定－予約印刷上余白
        Public PrnReserveLeftM As Single '印刷設定－予約印刷左余白
        Public PrnHagaki As String '印刷設定－はがき印刷プリンタ名
        Public PrnHagakiSize As String '印刷設定－はがき印刷プリンタ用紙
        Public PrnHagakiPort As Integer '印刷設定－はがき印刷向き （１が縦）
        Public PrnHagakiTopM As Single '印刷設定－はがき上余白
        Public PrnHagakiLeftM As Single '印刷設定－はがき左余白
        Public PrnHagakiTmplate As Integer
        Public PrnHagakiMojiPort As Integer
        Public PrnHagakifont As String
        Public PrnHagakiSetting As Integer
        Public PrnKarte As String '印刷設定－カルテ印刷プリンタ名
        Public PrnKarteSize As String '印刷設定－カルテ印刷プリンタ用紙
        Public PrnKartePort As Integer '印刷設定－カルテ印刷向き （１が縦）
        Public PrnKarteTopM As Single '印刷設定－カルテ上余白
        Public PrnKarteLeftM As Single '印刷設定－カルテ左余白
        Public PrnKarteMojiPort As Integer
        Public PrnKarteSetting As Integer
        Public PrnSeal As String '印刷設定－シール印刷プリンタ名
        Public PrnSealPort As Integer  '印刷設定－シール印刷向き （１が縦）
        Public PrnSealTopM As Single '印刷設定－シール上余白
        Public PrnSealLeftM As Single '印刷設定－シール左余白
        Public PrnSealWidth As Single '印刷設定－シール幅
        Public PrnSealHeight As Single '印刷設定－シール高さ
        Public PrnSealMojiPort As Integer
        Public PrnSealPaperSizeW As Single
        Public PrnSealPaperSizeH As Single
        Public PrnSealPaperSizeYM As Single
        Public PrnSealPaperSizeTM As Single
        Public PrnSealCount As Integer
        Public PrnSealSetting As Integer
        Public PrnBar As String '印刷設定－バーコードスキャンプリンタ名
        Public PrnBarTopM As Single '印刷設定－バーコードスキャン上余白
        Public PrnBarLeftM As Single '印刷設定－バーコードスキャン左余白
        Public PrnBarCount As Integer '印刷設定－バーコードスキャン印刷数
        Public PrnBarNamePrnMode As Integer
        Public PrnPreviewWndTop As Single
        Public PrnPreviewWndLeft As Single
        Public PrnPreviewWndWidth As Single
        Public PrnPreviewWndHeight As Single
        Public CashDrawer As Integer
        Public CashDrawer_Machine As String
        Public CashDrawer_Machine_No As Integer
        Public CashDrawer_Connect As Integer
        Public CashDrawer_Com As Integer
        Public CashDrawer_Baudrate As String
        Public CashDrawer_ParityBit As String
        Public CashDrawer_DataBit As String
        Public CashDrawer_StopBit As String
        Public CashDrawer_HandShake As String
        Public CashDrawer_Command As String
        Public CashDrawer_Uri As Integer
        Public CashDrawer_Pos As Integer
        Public CashDrawer_Start As Integer
        Public ResheetPrn As Integer
        Public ResheetPrn_Machine As String
        Public ResheetPrn_Machine_No As Integer
        Public ResheetPrn_Printer As String
        Public ResheetPrn_TopM As Single
        Public ResheetPrn_LeftM As Single
        Public ResheetPrn_MaxH As Integer
        Public ResheetPrn_MaxL As Integer
        Public ResheetPrn_Connect As Integer
        Public ResheetPrn_Com As Integer
        Public ResheetPrn_IPAddr As String
        Public ResheetPrn_IPPort As Integer
        Public ResheetPrn_Baudrate As String
        Public ResheetPrn_ParityBit As String
        Public ResheetPrn_DataBit As String
        Public ResheetPrn_StopBit As String
        Public ResheetPrn_HandShake As String
        Public ResheetPrn_ImageUse As Integer
        Public ResheetPrn_Text0 As String
        Public ResheetPrn_Text0Mode As Integer
        Public ResheetPrn_Text1 As String
        Public ResheetPrn_Text1Mode As Integer
        Public ResheetPrn_Text2 As String
        Public ResheetPrn_Text2Mode As Integer
        Public ResheetPrn_Text3 As String
        Public ResheetPrn_Text3Mode As Integer
        Public ResheetPrn_Text4 As String
        Public ResheetPrn_Text4Mode As Integer
        Public ResheetPrn_Text5 As String
        Public ResheetPrn_Text5Mode As Integer
        Public ResheetPrn_Text6 As String
        Public ResheetPrn_Text6Mode As Integer
        Public ResheetPrn_Text7 As String
        Public ResheetPrn_Text7Mode As Integer
        Public ResheetPrn_Text8 As String
        Public ResheetPrn_Text8Mode As Integer
        Public ResheetPrn_Text9 As String
        Public ResheetPrn_Text9Mode As Integer
        Public ResheetPrn_TextA As String
        Public ResheetPrn_TextAMode As Integer
        Public ResheetPrn_Tks As Integer
        Public ResheetPrn_Staff As Integer
        Public ResheetPrn_DateTime As Integer
        Public ResheetPrn_Point As Integer
        Public ResheetPrn_Font As String
        Public ResheetPrn_Uri As Integer
        Public ResheetPrn_Pos As Integer
        Public ResheetPrn_Start As Integer
        Public ResheetPrn_CutMode As String
        Public ResheetPrn_RefLine As Integer
        Public ResheetPrn_PrnName As Integer
        Public ResheetPrn_HANToZEN As Integer
        Public ResheetPrn_TitlePrnMode As Integer
        Public ResheetPrn_UriMeisaiPrnMode As Integer
        Public BarScan As Integer
        Public BarScan_Uri As Integer
        Public BarScan_Pos As Integer
        Public BarScan_Start As Integer
        Public MainWndTop As Single '管理工房－ウイン座標－メインウインドー
        Public MainWndLeft As Single '管理工房－ウイン座標－メインウインドー
        Public SectionWndTop As Single '管理工房－ウイン座標－部門マスター
        Public SectionWndLeft As Single '管理工房－ウイン座標－部門マスター
        Public SectionSearchTop As Single '管理工房－検索Win座標－部門マスター
        Public SectionSearchLeft As Single '管理工房－検索Win座標－部門マスター
        Public TksKeisyoWndTop As Single '管理工房－ウイン座標－敬称マスター
        Public TksKeisyoWndLeft As Single '管理工房－ウイン座標－敬称マスター
        Public TksKeisyoSearchTop As Single '管理工房－検索Win座標－敬称マスター
        Public TksKeisyoSearchLeft As Single '管理工房－検索Win座標－敬称マスター
        Public StaffWndTop As Single '管理工房－ウイン座標－スタッフマスター
        Public StaffWndLeft As Single '管理工房－ウイン座標－スタッフマスター
        Public StaffSearchTop As Single '管理工房－検索Win座標－スタッフマスター
        Public StaffSearchLeft As Single '管理工房－検索Win座標－スタッフマスター
        Public StaffSearchCodeMode As Integer
        Public StaffSearchCodeMode2 As Integer
        Public StaffWndUriDays As Integer
        Public StaffWndLV1CLMSize() As Integer
        Public TksMotiveWndTop As Single '管理工房－ウイン座標－来店動機マスター
        Public TksMotiveWndLeft As Single '管理工房－ウイン座標－来店動機マスター
        Public TksMotiveSearchTop As Single '管理工房－検索Win座標－来店動機マスター
        Public TksMotiveSearchLeft As Single '管理工房－検索Win座標－来店動機マスター
        Public TksMotiveSearchCodeMode As Integer
        Public TksClassWndTop As Single '管理工房－ウイン座標－顧客分類マスター
        Public TksClassWndLeft As Single '管理工房－ウイン座標－顧客分類マスター
        Public TksClassSearchTop As Single '管理工房－検索Win座標－顧客分類マスター
        Public TksClassSearchLeft As Single '管理工房－検索Win座標－顧客分類マスター
        Public TksClassSearchCodeMode As Integer
        Public UriClassWndTop As Single '管理工房－ウイン座標－売上分類マスター
        Public UriClassWndLeft As Single '管理工房－ウイン座標－売上分類マスター
        Public UriClassSearchTop As Single '管理工房－検索Win座標－売上分類マスター
        Public UriClassSearchLeft As Single '管理工房－検索Win座標－売上分類マスター
        Public UriClassSearchCodeMode As Integer
        Public ItemUnitWndTop As Single '管理工房－ウイン座標－商品単位マスター
        Public ItemUnitWndLeft As Single '管理工房－ウイン座標－商品単位マスター
        Public ItemUnitSearchTop As Single '管理工房－検索Win座標－商品単位マスター
        Public ItemUnitSearchLeft As Single '管理工房－検索Win座標－商品単位マスター
        Public ItemUnitSearchCodeMode As Integer
        Public ItemClass1WndTop As Single '管理工房－ウイン座標－商品分類(1)マスター
        Public ItemClass1WndLeft As Single '管理工房－ウイン座標－商品分類(1)マスター
        Public ItemClass1SearchTop As Single '管理工房－検索Win座標－商品分類(1)マスター
        Public ItemClass1SearchLeft As Single '管理工房－検索Win座標－商品分類(1)マスター
        Public ItemClass1SearchCodeMode As Integer
        Public ItemClass2WndTop As Single '管理工房－ウイン座標－商品分類(2)マスター
        Public ItemClass2WndLeft As Single '管理工房－ウイン座標－商品分類(2)マスター
        Public ItemClass2SearchTop As Single '管理工房－検索Win座標－商品分類(2)マスター
        Public ItemClass2SearchLeft As Single '管理工房－検索Win座標－商品分類(2)マスター
        Public ItemClass2SearchCodeMode As Integer
        Public ItemWndTop As Single '管理工房－ウイン座標－商品マスター
        Public ItemWndLeft As Single '管理工房－ウイン座標－商品マスター
        Public ItemSearchTop As Single '管理工房－検索Win座標－商品マスター
        Public ItemSearchLeft As Single '管理工房－検索Win座標－商品マスター
        Public ItemSearchCodeMode As Integer
        Public TksWndTop As Single '管理工房－ウイン座標－顧客マスター
        Public TksWndLeft As Single '管理工房－ウイン座標－顧客マスター
        Public TksWndWidth As Single '管理工房－ウイン座標－顧客マスター
        Public TksWndHeight As Single '管理工房－ウイン座標－顧客マスター
        Public TksWndSpWidth As Single
        Public TksSearchTop As Single '管理工房－検索Win座標－顧客マスター
        Public TksSearchLeft As Single '管理工房－検索Win座標－顧客マスター
        Public TksSearchMode As Integer
        Public TksDefaultSex As String
        Public TksSearchCodeMode As Integer
        Public TksSearchCodeMode2 As Integer
        Public TksSearchCodeMode3 As Integer
        Public TksSearchCodeMode4 As Integer
        Public TksKarteChk1 As String
        Public TksKarteChk2 As String
        Public TksKarteWndTop As Single '管理工房－ウイン座標－顧客カルテ
        Public TksKarteWndLeft As Single '管理工房－ウイン座標－顧客カルテ
        Public TksKarteWndWidth As Single '管理工房－ウイン座標－顧客カルテ
        Public TksKarteWndHeight As Single '管理工房－ウイン座標－顧客カルテ
        Public TksKarteWndCLMSize() As Integer
        Public TksEvaluate As Integer
        Public TksRaitenEvaluteMode As Integer
        Public TksRaitenEvaluteA As Integer
        Public TksRaitenEvaluteB As Integer
        Public TksRaitenEvaluteC As Integer
        Public TksKingakuEvaluteMode As Integer
        Public TksKingakuEvaluteA As Double
        Public TksKingakuEvaluteB As Double
        Public TksKingakuEvaluteC As Double
        Public TksKingakuEvaluteD As Double
        Public TksKingakuEvaluteE As Double
        Public TksKingakuEvaluteF As Double
        Public TksKingakuEvaluteG As Double
        Public TksKingakuEvaluteH As Double
        Public TksKingakuEvaluteI As Double
        Public TksKingakuEvaluteJ As Double
        Public TksWndLV1CLMSize() As Integer
        Public TksWndLV1Uri As Integer
        Public TksWndLV1Rev As Integer
        Public TksWndLV1Mail As Integer
        Public TksWndLV1Mode As Integer
        Public TksSplitterInitiaLize As Integer
        Public TksSplitterWidth As Integer
        Public TksDaicyoOutPutMode1 As Integer
        Public TksDaicyoOutPutMode2 As Integer
        Public TksDMListWndTop As Integer '顧客マスター／ウイン座標－DMリスト
        Public TksDMListWndLeft As Integer '顧客マスター／ウイン座標－DMリスト
        Public TksDMListWndWidth As Integer '顧客マスター／ウイン座標－DMリスト
        Public TksDMListWndHeight As Integer '顧客マスター／ウイン座標－DMリスト
        Public TksDMListWndCLMSize() As Integer
        Public TksDMListWndSortMode As Integer
        Public TksDMListStr() As String '顧客マスター／DM出力項目格納用
        Public TksDMListFNameXLS As String
        Public TksDMListFNameCSV As String
        Public TksDMListPName1 As String
        Public TksDMListPName2 As String
        Public TksPointViewStr1 As Integer '顧客マスター／ウイン座標－ポイント
        Public TksPointViewStr2 As Integer '顧客マスター／ウイン座標－ポイント
        Public TksPointViewTop As Integer '顧客マスター／ウイン座標－ポイント
        Public TksPointViewLeft As Integer '顧客マスター／ウイン座標－ポイント
        Public TksPointViewWidth As Integer '顧客マスター／ウイン座標－ポイント
        Public TksPointViewHeight As Integer '顧客マスター／ウイン座標－ポイント
        Public TksPointViewCLMSize() As Integer
        Public SendMailWndTop As Single '顧客マスター／ゥイン座標－顧客限定メール送信
        Public SendMailWndLeft As Single '顧客マスター／ゥイン座標－顧客限定メール送信
        Public SendMailWndWidth As Single '顧客マスター／ゥイン座標－顧客限定メール送信
        Public SendMailWndHeight As Single '顧客マスター／ゥイン座標－顧客限定メール送信
        Public SendMailViewer As Integer
        Public UriWndTop As Single '売上入力／Win座標－売上入力
        Public UriWndLeft As Single '売上入力／Win座標－売上入力
        Public UriSearchTop As Single '売上入力／Win座標－リスト検索
        Public UriSearchLeft As Single '売上入力／Win座標－リスト検索
        Public UriSearchWidth As Single '売上入力／Win座標－リスト検索
        Public UriSearchHeight As Single '売上入力／Win座標－リスト検索
        Public UriSearchCLMSize() As Integer
        Public UriSearchStr() As String
        Public UriImgIniFolder As String '売上入力／施術イメージ 初期フォルダパス
        Public UriImgPen As Integer
        Public UriImgColor As Integer '売上入力／描画色 黒が０で０～３まで
        Public UriImgWide As Integer '売上入力／描画ペン幅
        Public UriImgErace As Integer
        Public UriImgTop As Single '売上入力／施術イメージ 上位置
        Public UriImgLeft As Single '売上入力／施術イメージ 左位置
        Public UriImgWidth As Single '売上入力／施術イメージ 横幅
        Public UriImgHeight As Single '売上入力／施術イメージ 縦幅
        Public UriReg As Integer '売上入力／表示列設定
        Public UriZatsuAutoInput As Integer
        Public UriZatsuAutoInputCode As String
        Public UriWorkTimeMode As Integer
        Public UriDefImgInitialize As Integer
        Public UriMonitorTop As Single
        Public UriMonitorLeft As Single
        Public UriMonitorHeight As Single
        Public UriMonitorWidth As Single
        Public UriMonitorCLMSize1() As Integer
        Public UriMonitorCLMSize2() As Integer
        Public UriMonitorCLMSize3() As Integer
        Public UriMonitorCLMSize4() As Integer
        Public UriMonitorCLMSize5() As Integer
        Public UriMonitorStr() As String '売上予定／表示列
        Public UriMonitorNoMode As Integer
        Public UriMonitorSortMode As Integer
        Public SendMailNow As Integer
        Public KihonWndTop As Single 'システム基本設定--ウイン座標
        Public KihonWndLeft As Single 'システム基本設定--ウイン座標
        Public SystemWndTop As Single 'システム設定--ウイン座標
        Public SystemWndLeft As Single 'システム設定--ウイン座標
        Public MailWndTop As Single 'メール設定／ウイン座標
        Public MailWndLeft As Single 'メール設定／ウイン座標
        Public MailWndHeight As Single
        Public ReserveWndTop As Single '予約情報／ウイン座標
        Public ReserveWndLeft As Single '予約情報／ウイン座標
        Public ReserveWndHeight As Single
        Public ReserveWndWidth As Single
        Public ReserveWndViewMode As Integer
        Public ReserveFontSize As Integer
        Public ReserveListWndTop As Single
        Public ReserveListWndLeft As Single
        Public ReserveListWndHeight As Single
        Public ReserveListWndWidth As Single
        Public ReserveListWndCLMSize() As Integer
        Public ReserveWndStr() As String
        Public PosWndTop As Integer
        Public PosWndLeft As Integer
        Public PosWndHeight As Integer
        Public PosWndWidth As Integer
        Public PoSWndState As Integer
        Public PosWndColorFilter As Integer
        Public PosWndLevel As Integer
        Public PosTimeSPAN As Long
        Public PosChange As Long
        Public Monitor2NextTop As Single
        Public Monitor2NextLeft As Single
        Public Monitor2NextHeight As Single
        Public Monitor2NextWidth As Single
        Public Monitor2NextCLMSize() As Integer
        Public Monitor2NextStr() As String
        Public Monitor2LostTop As Single
        Public Monitor2LostLeft As Single
        Public Monitor2LostHeight As Single
        Public Monitor2LostWidth As Single
        Public Monitor2LostCLMSize() As Integer
        Public Monitor2LostStr() As String
        Public Monitor2NewTop As Single
        Public Monitor2NewLeft As Single
        Public Monitor2NewHeight As Single
        Public Monitor2NewWidth As Single
        Public Monitor2NewCLMSize() As Integer
        Public Monitor2NewStr() As String
        Public Monitor2RepeatTop As Single
        Public Monitor2RepeatLeft As Single
        Public Monitor2RepeatHeight As Single
        Public Monitor2RepeatWidth As Single
        Public Monitor2RepeatCLMSize() As Integer
        Public Monitor2RepeatStr() As String
        Public Monitor2RepeatStaffTop As Single
        Public Monitor2RepeatStaffLeft As Single
        Public Monitor2RepeatStaffHeight As Single
        Public Monitor2RepeatStaffWidth As Single
        Public Monitor2RepeatStaffCLMSize() As Integer
        Public Monitor2RepeatStaffStr() As String
        Public Monitor2LostMonthTop As Single '１ヶ月離反状況
        Public Monitor2LostMonthLeft As Single '１ヶ月離反状況
        Public Monitor2LostMonthHeight As Single '１ヶ月離反状況
        Public Monitor2LostMonthWidth As Single '１ヶ月離反状況
        Public Monitor2LostMonthCLMSize() As Integer '１ヶ月離反状況
        Public Monitor2LostMonthStr() As String '１ヶ月離反状況
        Public Monitor3TksTop As Single
        Public Monitor3TksLeft As Single
        Public Monitor3TksHeight As Single
        Public Monitor3TksWidth As Single
        Public Monitor3TksCLMSize() As Integer
        Public Monitor3TksStr() As String
        Public Monitor3ItemTop As Single
        Public Monitor3ItemLeft As Single
        Public Monitor3ItemHeight As Single
        Public Monitor3ItemWidth As Single
        Public Monitor3ItemCLMSize() As Integer
        Public Monitor3ItemStr() As String
        Public Monitor3ItemClassTop As Single
        Public Monitor3ItemClassLeft As Single
        Public Monitor3ItemClassHeight As Single
        Public Monitor3ItemClassWidth As Single
        Public Monitor3ItemClassCLMSize() As Integer
        Public Monitor3ItemClassStr() As String
        Public Monitor3StaffTop As Single
        Public Monitor3StaffLeft As Single
        Public Monitor3StaffHeight As Single
        Public Monitor3StaffWidth As Single
        Public Monitor3StaffCLMSize() As Integer
        Public Monitor3StaffStr() As String
        Public CTIWndTop As Integer
        Public CTIWndLeft As Integer
        Public CTIWndWidth As Integer
        Public CTIWndHeight As Integer
        Public CTIWndV1 As Integer
        Public CTIWndV2 As Integer
        Public CTIWndV3 As Integer
        Public CTIWndV4 As Integer
        Public CTIWndV5 As Integer
        Public CTIWndV6 As Integer
        Public CTIWndEnabled As Integer
        Public CTIWndData As String
        Public CTIWndReDraw As Integer
        Public CTIWndFontSizeMode As Integer
        Public CTIWndOpenFlag As Integer
        Public SendMailTemplateWndTop As Single 'メール作成／ウイン座標
        Public SendMailTemplateWndLeft As Single 'メール作成／ウイン座標
        Public SendMailTemplateSearchTop As Single 'メール作成─検索／ウイン座標
        Public SendMailTemplateSearchLeft As Single 'メール作成─検索／ウイン座標
        Public MITEBEXInformation1 As Integer
        Public MITEBEXInformation2 As Integer
        Public MITEBEXInformation5 As Integer
        Public MITEBEXInformation6 As Integer
        Public TksFileViewerBasePath As String
        Public TksFileViewerOpenFilePath As String
        Public sm5FirstuseInfo As Integer
        Public sm5EnduseInfo As Integer
        Public UriBirthDayView As Integer
    End Structure
    Public Structure CLW_CONT_TYPE
        Public CLNo As String
        Public CLName As String
        Public CLIP As String
        Public CLTime As String
        Public CLFileName As String
    End Structure
    ''' <summary>
    ''' Every value here, including amounts and quantities, is held as a string, so sorting or
    ''' summing needs an explicit conversion.
    ''' </summary>
    Public Structure LV1TKSDATATYPE
        Public Kubun As Integer
        Public IndexCode As String
        Public DenNum As String
        Public Date1 As String
        Public Time1 As String
        Public WorkTime As String
        Public TksCode As String
        Public StaffCode As String
        Public HelpStaff As String
        Public ItemName As String
        Public Suryo As String
        Public Kingaku As String
        Public SortIndex As String
        Public Img1 As String
        Public Img2 As String
        Public Img3 As String
        Public Img4 As String
        Public Bikou As String
    End Structure
    ''' <summary>
    ''' Returns the sales tax rate as text for a date given as a string.
    ''' </summary>
    Public Function GetZeiritsu(ByVal date1 As String) As String
        Dim ret As String = deftaxpar
        ' The default rate is read from the system values once and cached in deftaxpar. If the
        ' stored value is empty, it is read again on every call.
        If ret.Length = 0 Then
            ret = Bas_200MDB.SystemValueGet("初期値_税率")
            deftaxpar = ret
        End If
        ' This compares text, not dates, so date1 must be zero-padded year/month/day for the order
        ' to follow the calendar. Dates before the cut-off always get "5.0", whatever the stored
        ' default is.
        If date1 < "2014/04/01" Then ret = "5.0"
        Return ret
    End Function
End Module
