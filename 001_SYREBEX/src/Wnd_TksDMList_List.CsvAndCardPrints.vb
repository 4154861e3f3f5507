' Exports the customer list in TKSDMLISTDATA as CSV, prints karte headers and postcard addresses
' with one print job per record, and passes the records' index codes to a seal-print window. The
' CSV and both print routines follow the same flow. Each resets BunsekiStop, centres Panel2 as a
' progress overlay, steps PB2 once per record, calls Application.DoEvents, and leaves its loop as
' soon as BunsekiStop is nonzero. The print routines copy each record into the Prn* form fields
' and then call Print on PrintDocument3 or PrintDocument2, whose PrintPage handlers read those
' fields, so the fields must be filled before each Print call. Each PrintPage handler re-reads its
' layout template from the startup folder, turns every line into a positioned text entry, and
' hands the entries to DrawMapKarte or DrawMapHagaki.
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class Wnd_TksDMList_List
    Inherits System.Windows.Forms.Form

    '印刷用の変数===========================================================================================

    Dim PrnCode As String
    ''' <summary>
    ''' Together with PrnCode, these fields hold the record currently being printed. The print loops
    ''' overwrite them just before each Print call, and the PrintPage handlers read them while
    ''' building template entries.
    ''' </summary>
    Dim PrnName As String
    Dim PrnKeisyo As String
    Dim PrnZipCode As String
    Dim PrnAddr1 As String
    Dim PrnAddr2 As String
    Dim PrnKarteNo As String
    Dim PrnKana As String

    ''' <summary>
    ''' ユーザー指定ファイル名でCSV出力を行います
    ''' </summary>
    Private Sub CSVOutput()
        Dim R As Integer
        Dim wrstr As String
        Dim fnam As String

        Dim wind As New Wnd_TksDMList_FName
        ' Only OK continues; any other dialog result leaves without touching any file. After OK,
        ' Cfg.WinStr(2) supplies the base file name, and it is saved to Cfg.TksDMListFNameCSV so
        ' the dialog can offer it next time.
        Select Case wind.ShowDialog(Me, 1, Cfg.TksDMListFNameCSV)
            Case System.Windows.Forms.DialogResult.OK
                fnam = GetWriteFileName(DesktopFolder(), Cfg.WinStr(2), "csv")
                Cfg.TksDMListFNameCSV = Cfg.WinStr(2)
            Case Else
                Exit Sub
        End Select

        Dim fcsv As IO.StreamWriter = Nothing
        Try
            Dim TMPCODE As String
            Dim TMPSUS As String
            Dim TMPITV As String

            ' The overlay is shown before the file is opened so the user sees activity at once.
            ' Button14 and PB2 stay hidden until the progress range has been set.
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False

            ' Centres Panel2 on the form. For example, a form 600 high and a panel 100 high give
            ' Top = 300 - 50 = 250.
            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
            Panel2.Visible = True
            Me.Refresh()
            Application.DoEvents()

            'ファイルを書き込みモードで開く
            fcsv = New IO.StreamWriter(fnam, True, System.Text.Encoding.Default)
            ' With zero records, Maximum becomes -1, which ProgressBar rejects. The empty Catch
            ' lets the export continue with the bar hidden.
            Try
                PB2.Minimum = 0
                PB2.Maximum = TKSDMLISTDATASize - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try

            ' Header row of 41 quoted columns. The row built below writes its 41 fields in exactly
            ' this order, so a column added or moved here must be matched there.
            wrstr = """コード"",""カルテNo"",""名前"",""ヨミカナ"",""敬称"",""性別"",""郵便番号"",""住所１"",""住所２"",""電話"",""FAX"",""携帯電話"",""PCﾒｰﾙｱﾄﾞﾚｽ"",""PCﾒｰﾙ送信"",""携帯ﾒｰﾙｱﾄﾞﾚｽ"",""携帯ﾒｰﾙ送信"",""DM送付"",""生年月日"",""年齢"",""主担当ｽﾀｯﾌｺｰﾄﾞ"",""主担当ｽﾀｯﾌ名"",""分類1ｺｰﾄﾞ"",""分類名1"",""分類2ｺｰﾄﾞ"",""分類名2"",""分類3ｺｰﾄﾞ"",""分類名3"",""来店ランク"",""金額ランク"",""初来店日"",""最終来店日"",""次回来店予想日"",""平均単価"",""平均施術時間"",""来店ペース"",""保有ポイント"",""来店動機ｺｰﾄﾞ"",""来店動機"",""来店動機メモ"",""備考"",""家族備考"""
            fcsv.WriteLine(wrstr)

            For R = 0 To TKSDMLISTDATASize - 1
                Try
                    ' The bar is advanced before each row and capped at Maximum, so after the last
                    ' row it sits at TKSDMLISTDATASize - 1. Failures are swallowed so progress
                    ' display can never stop the export.
                    If PB2.Value < PB2.Maximum Then
                        PB2.Value = PB2.Value + 1
                    End If
                Catch ex As Exception

                End Try

                ' The three flag columns default to "しない" and switch to "する" only when Val of the
                ' field equals 1. For example, "1" gives "する", while "0" or "2" gives "しない".
                TMPSUS = "しない"
                TMPITV = "しない"
                TMPCODE = "しない"
                With TKSDMLISTDATA(R)
                    If Val(.Mail1Resign) = 1 Then
                        TMPSUS = "する"
                    End If
                    If Val(.Mail2Resign) = 1 Then
                        TMPITV = "する"
                    End If
                    If Val(.DMResign) = 1 Then
                        TMPCODE = "する"
                    End If
                    ' Every field is wrapped in double quotes. Name and the three memo fields also
                    ' have embedded quotes doubled, and the memo fields first go through
                    ' CSVOutPutCC so each record stays on one line.
                    wrstr = """" & .Code _
                        & """,""" & .KarteNo _
                        & """,""" & Replace(.Name, """", """""") _
                        & """,""" & .Kana _
                        & """,""" & .Keisyo _
                        & """,""" & .Sex _
                        & """,""" & .ZipCode _
                        & """,""" & .Addr1 _
                        & """,""" & .Addr2 _
                        & """,""" & .Tel _
                        & """,""" & .Fax _
                        & """,""" & .HandyPhone _
                        & """,""" & .Mail1 _
                        & """,""" & TMPSUS _
                        & """,""" & .Mail2 _
                        & """,""" & TMPITV _
                        & """,""" & TMPCODE _
                        & """,""" & .BDay _
                        & """,""" & .BDayOld _
                        & """,""" & .StaffCode _
                        & """,""" & Staff_GetName(.StaffCode) _
                        & """,""" & .Class1Code _
                        & """,""" & TksClass_GetName(.Class1Code) _
                        & """,""" & .Class2Code _
                        & """,""" & TksClass_GetName(.Class2Code) _
                        & """,""" & .Class3Code _
                        & """,""" & TksClass_GetName(.Class3Code) _
                        & """,""" & Tks_GetLankChar(.Lank1) _
                        & """,""" & Tks_GetLankChar(.Lank2) _
                        & """,""" & .FirstDate _
                        & """,""" & .LastDate _
                        & """,""" & .NextDate _
                        & """,""" & .AveTanka _
                        & """,""" & .AveWorkTime _
                        & """,""" & .AveTime _
                        & """,""" & .Point _
                        & """,""" & .MotiveCode _
                        & """,""" & TksMotive_GetName(.MotiveCode) _
                        & """,""" & Replace(CSVOutPutCC(.MotiveMemo), """", """""") _
                        & """,""" & Replace(CSVOutPutCC(.Bikou), """", """""") _
                        & """,""" & Replace(CSVOutPutCC(.FamilyBikou), """", """""") _
                        & """"

                End With
                '書き込む
                fcsv.WriteLine(wrstr)
                '次の行へ
                Application.DoEvents()

                ' The check follows DoEvents, so a stop raised while events ran ends the export
                ' after the current row has been written. The partial file is still closed and
                ' reported.
                If BunsekiStop <> 0 Then
                    Exit For
                End If
            Next
            '閉じる
            fcsv.Close()
            Panel2.Visible = False
            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(fnam) & "]を作成しました", 4, APPNAME)
            Else
                ' After a stop, the file keeps the rows written so far, and the message adds
                ' "(中止しました)" to the usual created notice.
                SX_Msgbox("デスクトップに[" & GetShortFileName(fnam) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            ' Close flushes the buffer, so it fails again after a failed write.
            Try
                If fcsv IsNot Nothing Then fcsv.Close()
            Catch
            End Try
            Panel2.Visible = False
            SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, 8, APPNAME)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-line copy of Str character by character. CR becomes "、" and LF is dropped, so
    ''' "A" CR LF "B" becomes "A、B". A Nothing argument throws at Str.Length, which inside CSVOutput
    ''' lands in its outer Catch.
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim RTNS As String
        Dim I As Integer
        Dim A1 As String

        RTNS = ""
        For I = 0 To Str.Length - 1

            A1 = Str.Substring(I, 1)
            Select Case A1
                Case vbCr
                    RTNS = RTNS & "、"
                Case vbLf


                Case Else
                    RTNS = RTNS & A1
            End Select

        Next I
        CSVOutPutCC = RTNS

    End Function

    ''' <summary>
    ''' カルテ頭書きの印刷を行います
    ''' </summary>
    Private Sub KarteHeadPrintOut()
        Dim pd As PrintDocument

        ' When karte printing is not configured, the settings dialog is shown. The value is
        ' checked again afterwards, so closing the dialog without saving cancels printing.
        If Cfg.PrnKarteSetting = 0 Then
            SX_Msgbox("カルテ頭書き印刷の設定を行って下さい", 4, APPNAME)
            Dim wind As New Wnd_OutputPrnSetting_Karte
            wind.ShowDialog()
        End If
        If Cfg.PrnKarteSetting = 0 Then
            Exit Sub
        End If

        ' Only a return of 64 from SX_Msgbox goes on to print; any other result exits before any
        ' printer state is changed.
        Select Case SX_Msgbox("カルテ頭書き印刷を行います。" & vbCr & "プリンタに用紙をセットしてください", 5, APPNAME)
            Case 64
            Case Else
                Exit Sub
        End Select

        Dim PDSZ As System.Drawing.Printing.PaperSize
        Dim CMPSZ As String

        Label5.Text = "印刷中・・・"
        BunsekiStop = 0
        Button14.Visible = False
        PB2.Visible = False

        Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
        Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
        Panel2.Visible = True
        Me.Refresh()
        Application.DoEvents()

        ' pd and PrintDocument3 are the same object, so the printer, paper and margin settings
        ' made through pd apply to the PrintDocument3.Print calls below.
        pd = PrintDocument3

        pd.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnKarte)
        CMPSZ = PrnGetEnabledKarteSize(Cfg.PrnKarte, Cfg.PrnKarteSize)
        ' The paper size whose name equals CMPSZ is selected; if several match, the last one wins.
        ' When none matches, the printer's default paper size is kept.
        For Each PDSZ In pd.PrinterSettings.PaperSizes
            If PDSZ.PaperName = CMPSZ Then
                pd.DefaultPageSettings.PaperSize = PDSZ
            End If
        Next

        ' Val of PrnKartePort equal to 1 selects portrait; every other value, including
        ' non-numeric text, selects landscape. The margins are in hundredths of an inch, as
        ' PageSettings uses.
        Select Case Val(Cfg.PrnKartePort)
            Case 1
                pd.DefaultPageSettings.Landscape = False
            Case Else
                pd.DefaultPageSettings.Landscape = True
        End Select
        pd.DefaultPageSettings.Margins.Top = Cfg.PrnKarteTopM
        pd.DefaultPageSettings.Margins.Left = Cfg.PrnKarteLeftM
        pd.PrinterSettings.Copies = 1

        '印刷先プリンタの設定========================================================================================
        Dim nnn As Integer

        Try
            PB2.Minimum = 0
            PB2.Maximum = TKSDMLISTDATASize - 1
            PB2.Value = 0
            PB2.Visible = True
            Button14.Visible = True
        Catch ex As Exception

        End Try

        '印刷開始時点のデータ移送========================================================================================
        For nnn = 0 To TKSDMLISTDATASize - 1

            ' Same capped, error-swallowing progress step as the CSV export, so an empty list or a
            ' bar failure never blocks printing.
            Try
                If PB2.Value < PB2.Maximum Then
                    PB2.Value = PB2.Value + 1
                End If
            Catch ex As Exception

            End Try

            With TKSDMLISTDATA(nnn)
                ' Print runs PrintDocument3_PrintPage synchronously, which reads these fields.
                ' They must therefore be assigned before the Print call, and each record becomes
                ' its own print job.
                PrnCode = .Code
                PrnKarteNo = .KarteNo
                PrnName = .Name
                PrnKeisyo = .Keisyo
                PrnKana = .Kana
                PrnZipCode = .ZipCode
                PrnAddr1 = .Addr1
                PrnAddr2 = .Addr2

                Application.DoEvents()
                PrintDocument3.Print()
                Application.DoEvents()

                If BunsekiStop <> 0 Then
                    '中止
                    Exit For
                End If
            End With
        Next
        Panel2.Visible = False
        If BunsekiStop = 0 Then
            SX_Msgbox("印刷しました", 4, APPNAME)
        Else
            SX_Msgbox("印刷を中止しました", 4, APPNAME)
        End If
        pd = Nothing

    End Sub

    ''' <summary>
    ''' カルテ頭書きの印刷を行います
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        Dim HEIGHT As Integer
        Dim WIDTH As Integer

        Dim TopCenter As Integer '改行によるトップのセンター位置
        Dim LeftCenter As Integer '改行によるレフトのセンター位置

        Dim Karte() As KARTETMPLATETYPE
        Dim KRMAX As Integer

        Dim FNAM As String
        Dim I As Integer
        Dim J As Integer
        Dim STR As String
        Dim STR2 As String

        Dim S1 As String
        Dim S2() As String

        Dim TBFLG As String
        Dim TBCNTMAX As Integer
        Dim TBSTR As String

        Dim MainPath As String

        Dim XY As Single

        ' PageBounds and VisibleClipBounds are both in hundredths of an inch here. Half of each
        ' unprintable border is passed negated to DrawMapKarte as an offset.
        WIDTH = e.PageBounds.Width
        HEIGHT = e.PageBounds.Height

        '印刷時の初期位置の取得
        TopCenter = CInt((WIDTH - e.Graphics.VisibleClipBounds.Width) / 2)
        LeftCenter = CInt((HEIGHT - e.Graphics.VisibleClipBounds.Height) / 2)

        ' Karte has room for 10001 template entries and S2 for 101 fields per line. KRMAX counts
        ' the entries that were actually filled.
        ReDim Karte(10000)
        STR2 = ""


        FNAM = "karteHead.ini"
        ReDim S2(100)

        MainPath = System.Windows.Forms.Application.StartupPath() & "\" & FNAM
        ' The template is re-read for every page, so edits to karteHead.ini take effect on the
        ' next record. A missing or unreadable file leaves STR2 empty, and DrawMapKarte then
        ' receives zero entries.
        If LenDir(MainPath) = True Then
            Try
                STR2 = File.ReadAllText(MainPath)
            Catch ex As Exception

            End Try
        End If
        KRMAX = 0


        If STR2.Length > 0 Then
            STR = ""
            For J = 0 To STR2.Length - 1
                S1 = STR2.Substring(J, 1)
                ' CR is ignored and only LF ends a record, so every template line, including the
                ' last, must be followed by a line break to be used.
                Select Case S1
                    Case vbCr
                    Case vbLf
                        TBFLG = 0
                        TBSTR = ""
                        TBCNTMAX = 0
                        For I = 0 To 100
                            S2(I) = ""
                        Next I
                        ' Splits a line on commas or tabs that fall outside double quotes. A quote
                        ' toggles quoted mode and is itself dropped. For example,
                        ' 8,10,20,100,40,"A,B",12,txt gives S2(5) = "A,B" and S2(7) = "txt".
                        For I = 0 To STR.Length - 1
                            S1 = STR.Substring(I, 1)
                            Select Case S1
                                Case """"
                                    If TBFLG = 0 Then
                                        TBFLG = 1
                                    Else
                                        TBFLG = 0
                                    End If
                                Case vbTab
                                    If TBFLG = 0 Then
                                        S2(TBCNTMAX) = TBSTR
                                        TBCNTMAX = TBCNTMAX + 1
                                        TBSTR = ""
                                    Else
                                        TBSTR = TBSTR & S1
                                    End If
                                Case ","c
                                    If TBFLG = 0 Then
                                        S2(TBCNTMAX) = TBSTR
                                        TBCNTMAX = TBCNTMAX + 1
                                        TBSTR = ""
                                    Else
                                        TBSTR = TBSTR & S1
                                    End If
                                Case Else
                                    TBSTR = TBSTR & S1
                            End Select
                        Next
                        ' The last field is stored only when it is non-empty. Unused slots stay ""
                        ' from the reset above, and an empty line still yields an entry with K = 0
                        ' and empty text.
                        If TBSTR.Length > 0 Then
                            S2(TBCNTMAX) = TBSTR
                            TBCNTMAX = TBCNTMAX + 1
                            TBSTR = ""
                        End If

                        '１行分のデータ移送
                        With Karte(KRMAX)
                            .Sel = 0
                            .Del = 0
                            .K = Val(S2(0))
                            .x1 = Val(S2(1))
                            .y1 = Val(S2(2))
                            .x2 = Val(S2(3))
                            .y2 = Val(S2(4))
                            .fontname = S2(5)
                            .fontsize = Val(S2(6))
                            ' K picks the text source. Values 1 to 7 take the current record's
                            ' fields, and any other K prints the fixed text in the eighth column.
                            ' For K = 6, the second address line is added after a CR LF only when
                            ' it is non-empty.
                            Select Case .K
                                Case 1 'M.Code
                                    .Str1 = PrnCode
                                Case 2 'M.KarteNo
                                    .Str1 = PrnKarteNo
                                Case 3 'M.NAME
                                    .Str1 = PrnName
                                Case 4 'M.KANA
                                    .Str1 = PrnKana
                                Case 5 'M.ZipCode
                                    .Str1 = PrnZipCode
                                Case 6 'M.ADDR1
                                    .Str1 = PrnAddr1
                                    If PrnAddr2.Length > 0 Then
                                        .Str1 = .Str1 & vbCr & vbLf & PrnAddr2 'M.ADDR2
                                    End If
                                Case 7 'M.Keisyo
                                    .Str1 = PrnKeisyo
                                Case Else
                                    .Str1 = S2(7)
                            End Select
                            KRMAX = KRMAX + 1
                        End With
                        STR = ""

                    Case Else
                        STR = STR & S1
                End Select
            Next
        End If
        'DrawMapKarte

        XY = DrawMapKarte(sender, e.Graphics, TopCenter * -1, LeftCenter * -1, WIDTH, HEIGHT, Cfg.PrnKartePort, -1, Cfg.PrnKarteMojiPort, 0, 0, 0, Karte, KRMAX)

        ' Each Print call produces exactly one page, so a record never spills onto a second sheet.
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' ハガキに宛名を印刷します
    ''' </summary>
    Private Sub HagakiPrnOut()
        Dim pd As PrintDocument

        ' Same configure-then-recheck flow as the karte print, using the postcard settings and the
        ' Wnd_OutputPrnSetting_Hagaki dialog.
        If Cfg.PrnHagakiSetting = 0 Then
            SX_Msgbox("ハガキ宛名印刷の設定を行って下さい", 4, APPNAME)
            Dim wind As New Wnd_OutputPrnSetting_Hagaki
            wind.ShowDialog()
        End If
        If Cfg.PrnHagakiSetting = 0 Then
            Exit Sub
        End If

        Select Case SX_Msgbox("ハガキ宛名印刷を行います。" & vbCr & "プリンタにハガキをセットしてください", 5, APPNAME)
            Case 64
            Case Else
                Exit Sub
        End Select

        Dim PDSZ As System.Drawing.Printing.PaperSize
        Dim CMPSZ As String

        Label5.Text = "印刷中・・・"
        BunsekiStop = 0
        Button14.Visible = False
        PB2.Visible = False

        Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
        Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
        Panel2.Visible = True
        Me.Refresh()
        Application.DoEvents()

        ' pd refers to PrintDocument2, so the postcard printer, paper size, orientation and
        ' margins chosen below apply to the PrintDocument2.Print calls.
        pd = PrintDocument2

        pd.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnHagaki)
        CMPSZ = PrnGetEnabledHagakiSize(Cfg.PrnHagaki, Cfg.PrnHagakiSize)
        For Each PDSZ In pd.PrinterSettings.PaperSizes
            If PDSZ.PaperName = CMPSZ Then
                pd.DefaultPageSettings.PaperSize = PDSZ
            End If
        Next

        Select Case Val(Cfg.PrnHagakiPort)
            Case 1
                pd.DefaultPageSettings.Landscape = False
            Case Else
                pd.DefaultPageSettings.Landscape = True
        End Select
        pd.DefaultPageSettings.Margins.Top = Cfg.PrnHagakiTopM
        pd.DefaultPageSettings.Margins.Left = Cfg.PrnHagakiLeftM
        pd.PrinterSettings.Copies = 1

        '印刷先プリンタの設定========================================================================================
        Dim nnn As Integer

        Try
            PB2.Minimum = 0
            PB2.Maximum = TKSDMLISTDATASize - 1
            PB2.Value = 0
            PB2.Visible = True
            Button14.Visible = True
        Catch ex As Exception

        End Try

        '印刷開始時点のデータ移送========================================================================================
        For nnn = 0 To TKSDMLISTDATASize - 1

            Try
                If PB2.Value < PB2.Maximum Then
                    PB2.Value = PB2.Value + 1
                End If
            Catch ex As Exception

            End Try

            With TKSDMLISTDATA(nnn)
                ' Only name, honorific, postal code and address are copied, because
                ' PrintDocument2_PrintPage reads only these fields. The other Prn* fields keep
                ' whatever values they last held.
                PrnName = .Name
                PrnKeisyo = .Keisyo
                PrnZipCode = .ZipCode
                PrnAddr1 = .Addr1
                PrnAddr2 = .Addr2

                Application.DoEvents()
                PrintDocument2.Print()
                Application.DoEvents()

                If BunsekiStop <> 0 Then
                    '中止
                    Exit For
                End If
            End With
        Next
        Panel2.Visible = False
        If BunsekiStop = 0 Then
            SX_Msgbox("ハガキに宛名を印刷しました", 4, APPNAME)
        Else
            SX_Msgbox("ハガキ宛名印刷を中止しました", 4, APPNAME)
        End If
        pd = Nothing

    End Sub

    ''' <summary>
    ''' ハガキに宛名を印刷します
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Dim HEIGHT As Integer
        Dim WIDTH As Integer

        Dim TopCenter As Integer '改行によるトップのセンター位置
        Dim LeftCenter As Integer '改行によるレフトのセンター位置

        Dim Hagaki() As HAGAKITMPLATETYPE
        Dim HAGAKIMAX As Integer

        Dim I As Integer
        Dim J As Integer
        Dim STR As String
        Dim STR2 As String

        Dim S1 As String
        Dim S2() As String

        Dim TBFLG As String
        Dim TBCNTMAX As Integer
        Dim TBSTR As String

        Dim FNAM As String
        Dim MainPath As String

        Dim XY As Single

        WIDTH = e.PageBounds.Width
        HEIGHT = e.PageBounds.Height

        '印刷時の初期位置の取得
        TopCenter = CInt((WIDTH - e.Graphics.VisibleClipBounds.Width) / 2)
        LeftCenter = CInt((HEIGHT - e.Graphics.VisibleClipBounds.Height) / 2)

        ReDim Hagaki(10000)
        STR2 = ""


        ' hagaki.ini is read from the startup folder and parsed with the same quote-aware comma
        ' and tab rules and the same LF-terminated lines as karteHead.ini.
        FNAM = "hagaki.ini"
        ReDim S2(100)

        MainPath = System.Windows.Forms.Application.StartupPath() & "\" & FNAM
        If LenDir(MainPath) = True Then
            Try
                STR2 = File.ReadAllText(MainPath)
            Catch ex As Exception

            End Try
        End If
        HAGAKIMAX = 0


        If STR2.Length > 0 Then
            STR = ""
            For J = 0 To STR2.Length - 1
                S1 = STR2.Substring(J, 1)
                Select Case S1
                    Case vbCr
                    Case vbLf
                        TBFLG = 0
                        TBSTR = ""
                        TBCNTMAX = 0
                        For I = 0 To 100
                            S2(I) = ""
                        Next I
                        For I = 0 To STR.Length - 1
                            S1 = STR.Substring(I, 1)
                            Select Case S1
                                Case """"
                                    If TBFLG = 0 Then
                                        TBFLG = 1
                                    Else
                                        TBFLG = 0
                                    End If
                                Case vbTab
                                    If TBFLG = 0 Then
                                        S2(TBCNTMAX) = TBSTR
                                        TBCNTMAX = TBCNTMAX + 1
                                        TBSTR = ""
                                    Else
                                        TBSTR = TBSTR & S1
                                    End If
                                Case ","c
                                    If TBFLG = 0 Then
                                        S2(TBCNTMAX) = TBSTR
                                        TBCNTMAX = TBCNTMAX + 1
                                        TBSTR = ""
                                    Else
                                        TBSTR = TBSTR & S1
                                    End If
                                Case Else
                                    TBSTR = TBSTR & S1
                            End Select
                        Next
                        If TBSTR.Length > 0 Then
                            S2(TBCNTMAX) = TBSTR
                            TBCNTMAX = TBCNTMAX + 1
                            TBSTR = ""
                        End If

                        '１行分のデータ移送
                        With Hagaki(HAGAKIMAX)
                            .Sel = 0
                            .Del = 0
                            .K = Val(S2(0))
                            .x1 = Val(S2(1))
                            .y1 = Val(S2(2))
                            .x2 = Val(S2(3))
                            .y2 = Val(S2(4))
                            .fontname = S2(5)
                            .fontsize = Val(S2(6))
                            ' K = 1 gives the postal code, K = 2 gives the address with an
                            ' optional second line, and K = 3 gives name and honorific. Any other
                            ' K takes fixed text from the eighth and ninth columns into Str1 and
                            ' Str2.
                            Select Case .K
                                Case 1 'M.ZipCode
                                    .Str1 = PrnZipCode
                                Case 2 'M.ADDR1
                                    .Str1 = PrnAddr1
                                    If PrnAddr2.Length > 0 Then
                                        .Str1 = .Str1 & vbCr & vbLf & PrnAddr2 'M.ADDR2
                                    End If
                                Case 3
                                    .Str1 = (PrnName & " " & PrnKeisyo).Replace("　", " ")
                                Case Else
                                    .Str1 = S2(7)
                                    .Str2 = S2(8)
                            End Select
                            HAGAKIMAX = HAGAKIMAX + 1
                        End With
                        STR = ""

                    Case Else
                        STR = STR & S1
                End Select
            Next
        End If

        XY = DrawMapHagaki(sender, e.Graphics, TopCenter * -1, LeftCenter * -1, WIDTH, HEIGHT, Cfg.PrnHagakiPort, -1, Cfg.PrnHagakiMojiPort, 0, 0, 0, Hagaki, HAGAKIMAX)

        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' 宛名シールの印刷画面を表示します
    ''' </summary>
    Private Sub SealPrnOut()
        Dim I As Integer
        Dim PrnSealCode As String

        PrnSealCode = ""
        ' Each IndexCode becomes Val of the code padded to eight digits, so "123" gives "00000123"
        ' and non-numeric text gives "00000000". Codes above 99999999 produce more than eight
        ' digits, so the segments are fixed-width only when every code fits in eight digits.
        For I = 0 To TKSDMLISTDATASize - 1
            With TKSDMLISTDATA(I)
                PrnSealCode = PrnSealCode & Val(.IndexCode).ToString("00000000")
            End With
        Next

        Dim CF As Wnd_OutputPrnSeal
        CF = New Wnd_OutputPrnSeal
        ' The whole list is passed as one concatenated string to the seal window's dialog
        ' overload.
        CF.ShowDialog(Me, PrnSealCode)

    End Sub


End Class
