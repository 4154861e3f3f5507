' Prints the customer records in TKSDMLISTDATA on A4 portrait paper as two report layouts: a
' one-row-per-customer list through PrintDocument1, and an address book through PrintDocument4
' that gives each customer four rows. ListPrn1 and ListPrn2 ask for a report name, show a busy
' panel, set up the printer and reset the shared counters, then call Print. Print raises the
' matching PrintPage handler once per page. The handlers share PrnLine, PrnMax and PrnPageCount,
' so a page resumes at the record where the previous page stopped.
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class Wnd_TksDMList_List
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on PrintDocument1_PrintPage receives its
    ''' PrintPage events.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument

    Public Structure D_Data
        Public AiteruNo As String
    End Structure

#Region "リスト印刷"

    ''' <summary>
    ''' Index into TKSDMLISTDATA of the next record to print. It keeps its value between PrintPage
    ''' calls, so each page resumes where the previous one stopped.
    ''' </summary>
    Private PrnLine As Integer
    ''' <summary>
    ''' Number of records to print, copied from TKSDMLISTDATASize before printing starts.
    ''' </summary>
    Private PrnMax As Integer
    ''' <summary>
    ''' Page number for the header. It is incremented once per page, when the header is drawn.
    ''' </summary>
    Private PrnPageCount As Integer

    Private Sub ListPrn1()
        Dim wp As New Wnd_TksDMList_PName
        ' Mode 0 and the last saved list name are passed to the dialog. Cancelling skips printing
        ' entirely and only disposes the dialog.
        If wp.ShowDialog(Me, 0, Cfg.TksDMListPName1) = Windows.Forms.DialogResult.OK Then
            ' Stores the name chosen in the dialog so that the page header uses it and it is
            ' offered again next time.
            Cfg.TksDMListPName1 = Cfg.WinStr(2)


            '印刷中パネル
            Label5.Text = "印刷中・・・"

            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            ' Centres the busy panel on the form using integer pixel offsets.
            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
            Panel2.Visible = True
            ' Forces the panel to paint now, because the Print call below runs on the UI thread
            ' and blocks repainting until printing finishes.
            Call Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            With PrintDocument1
                .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)


                Dim ps As System.Drawing.Printing.PaperSize
                Dim PkA4 As Printing.PaperKind = Printing.PaperKind.A4
                ' Chooses the printer's A4 entry. If several entries match, the last one wins; if
                ' none match, the printer's default paper size stays in place.
                For Each ps In .PrinterSettings.PaperSizes
                    If ps.Kind = PkA4 Then
                        .DefaultPageSettings.PaperSize = ps
                    End If
                Next
                .DefaultPageSettings.Landscape = False

                .DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
                .DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM

                .PrinterSettings.Copies = 1
                PrnLine = 0
                ' Records are read from indexes 0 through PrnMax - 1.
                PrnMax = TKSDMLISTDATASize
                PrnPageCount = 0
                ' Print runs synchronously and raises PrintPage repeatedly until a handler leaves
                ' HasMorePages False, so the panel is hidden only after every page is done.
                .Print()
            End With

            Panel2.Visible = False

            Call SX_Msgbox("印刷しました", 4, APPNAME)
        End If
        wp.Dispose()
    End Sub
    ''' <summary>
    ''' Draws one page of the customer list in grid coordinates: the header occupies rows 0 to 2 and
    ''' records start at row 3. Example with a line limit of 60: records land on rows 3 to 59, which
    ''' gives 57 per page, so 120 records print as 57, 57 and 6 over three pages.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        '主に e.Graphics へ印刷イメージを描画する
        Dim g As Graphics = e.Graphics
        Dim pn As New Pen(Color.Black, 0.2)
        Dim f As Font = New Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim fmin As Font = New Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim br As Brush = Brushes.Black
        Dim LineBrush As Brush = Brushes.Gainsboro

        '顧客ﾘｽﾄ　印刷
        Dim N As Integer
        Dim Siyou As String

        ' All drawing on this page is measured in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter

        Dim c As Integer
        Dim PrintFlg As Integer = 0
        e.HasMorePages = False

        c = 0
        ' Each pass draws one record row. HasMorePages is set after the loop from whether records
        ' remain, which tells the framework whether to call this handler again.
        Do While N < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)
            ' The check comes before the header, so when there are no records the page is left
            ' blank with no header.
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit Do
            End If


            ' PrintFlg is reset to 0 on every call, so the header is drawn once, at the top of
            ' each page.
            If PrintFlg = 0 Then
                PrnPageCount = PrnPageCount + 1

                '見出し
                Call Prn2g(2, 0, "顧客ﾘｽﾄ【" & Cfg.TksDMListPName1 & "】(" & Label3.Text & ")", e, g, f, br)
                Call Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, f, br)
                Call Prn2g(80, 1, "Page = " & PrnPageCount, e, g, f, br)


                ' Column headings go on row 2 over a shaded box. The vertical lines below mark the
                ' same column edges that every record row uses.
                N = 2
                Call PrnL3gBox(1, N, 89, N + 1, e, g, f, LineBrush)
                Call Prn2g(2, N, "コード", e, g, f, br)
                Call Prn2g(9, N, "ｶﾙﾃNo", e, g, f, br)
                Call Prn2g(16, N, "名前", e, g, f, br)
                Call Prn2g(27, N, "主担当", e, g, f, br)
                Call Prn2g(34, N, "生年月日", e, g, f, br)
                Call Prn2g(43, N, "年", e, g, f, br)
                Call Prn2g(46, N, "TEL", e, g, f, br)
                Call Prn2g(59, N, "最終来店", e, g, f, br)
                Call Prn2g(68, N, "次回予想", e, g, f, br)
                Call Prn2g(77, N, "平均単価", e, g, f, br)
                Call Prn2g(86, N, "回", e, g, f, br)
                Call PrnL3g(1, N, 1, N + 1, e, g, f, pn)
                Call PrnL3g(8, N, 8, N + 1, e, g, f, pn)
                Call PrnL3g(15, N, 15, N + 1, e, g, f, pn)
                Call PrnL3g(26, N, 26, N + 1, e, g, f, pn)
                Call PrnL3g(33, N, 33, N + 1, e, g, f, pn)
                Call PrnL3g(42, N, 42, N + 1, e, g, f, pn)
                Call PrnL3g(45, N, 45, N + 1, e, g, f, pn)
                Call PrnL3g(58, N, 58, N + 1, e, g, f, pn)
                Call PrnL3g(67, N, 67, N + 1, e, g, f, pn)
                Call PrnL3g(76, N, 76, N + 1, e, g, f, pn)
                Call PrnL3g(85, N, 85, N + 1, e, g, f, pn)
                Call PrnL3g(89, N, 89, N + 1, e, g, f, pn)
                ' Top and bottom borders of the heading row. Record rows add only their own bottom
                ' border, so the borders join into a continuous grid.
                Call PrnL3g(1, N, 89, N, e, g, f, pn)
                Call PrnL3g(1, N + 1, 89, N + 1, e, g, f, pn)
                N = N + 1
                PrintFlg = 1

            End If

            If PrnLine < PrnMax Then
                With TKSDMLISTDATA(PrnLine)
                    Call Prn2g(2, N, PrnRightStr(.Code, 6), e, g, f, br)
                    Call Prn2g(9, N, PrnRightStr(.KarteNo, 6), e, g, f, br)
                    ' Both half-width and full-width spaces are removed from the name before it is
                    ' cut to 10.
                    Call Prn2g(16, N, PrnLeftStr(.Name.Replace(" ", "").Replace("　", ""), 10), e, g, f, br)
                    Call Prn2g(27, N, PrnLeftStr(Staff_GetName(.StaffCode), 6), e, g, f, br)
                    Call Prn2g(34, N, PrnRightStr(.BDay, 8), e, g, f, br)
                    Call Prn2g(43, N, PrnRightStr(.BDayOld, 2), e, g, f, br)

                    ' Shows the mobile number when one exists and otherwise falls back to the
                    ' landline number.
                    Siyou = .HandyPhone
                    If Siyou.Length = 0 Then Siyou = .Tel
                    ' Numbers longer than 12 characters go through GetNumStr2 before being cut to
                    ' 12.
                    If Siyou.Length > 12 Then
                        Call Prn2g(46, N, PrnLeftStr(GetNumStr2(Siyou), 12), e, g, f, br)
                    Else
                        Call Prn2g(46, N, PrnLeftStr(Siyou, 12), e, g, f, br)
                    End If


                    Call Prn2g(59, N, PrnRightStr(.LastDate, 8), e, g, f, br)
                    Call Prn2g(68, N, PrnRightStr(.NextDate, 8), e, g, f, br)
                    Call Prn2g(77, N, PrnRightStr(.AveTanka, 8), e, g, f, br)
                    Call Prn2g(86, N, PrnRightStr(.TotalKaisu, 3), e, g, f, br)
                    Call PrnL3g(1, N, 1, N + 1, e, g, f, pn)
                    Call PrnL3g(8, N, 8, N + 1, e, g, f, pn)
                    Call PrnL3g(15, N, 15, N + 1, e, g, f, pn)
                    Call PrnL3g(26, N, 26, N + 1, e, g, f, pn)
                    Call PrnL3g(33, N, 33, N + 1, e, g, f, pn)
                    Call PrnL3g(42, N, 42, N + 1, e, g, f, pn)
                    Call PrnL3g(45, N, 45, N + 1, e, g, f, pn)
                    Call PrnL3g(58, N, 58, N + 1, e, g, f, pn)
                    Call PrnL3g(67, N, 67, N + 1, e, g, f, pn)
                    Call PrnL3g(76, N, 76, N + 1, e, g, f, pn)
                    Call PrnL3g(85, N, 85, N + 1, e, g, f, pn)
                    Call PrnL3g(89, N, 89, N + 1, e, g, f, pn)
                    Call PrnL3g(1, N + 1, 89, N + 1, e, g, f, pn)
                End With
                PrnLine = PrnLine + 1
            End If

            N = N + 1
        Loop
        ' Sets the flag that the framework reads to decide whether to raise PrintPage again.
        e.HasMorePages = PrnLine < PrnMax
        pn.Dispose()
        f.Dispose()
        fmin.Dispose()

        ' After the last page the counters are cleared, so the next print job starts from the
        ' first record and page 1.
        If e.HasMorePages = False Then
            PrnLine = 0
            PrnPageCount = 0
        End If

    End Sub
    ''' <summary>
    ''' Uses the same setup as ListPrn1, but passes dialog mode 1, uses the address-book name
    ''' setting and prints through PrintDocument4.
    ''' </summary>
    Private Sub ListPrn2()
        Dim wp As New Wnd_TksDMList_PName
        If wp.ShowDialog(Me, 1, Cfg.TksDMListPName2) = Windows.Forms.DialogResult.OK Then
            Cfg.TksDMListPName2 = Cfg.WinStr(2)


            '印刷中パネル
            Label5.Text = "印刷中・・・"

            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
            Panel2.Visible = True
            Call Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            With PrintDocument4
                .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)


                Dim ps As System.Drawing.Printing.PaperSize
                Dim PkA4 As Printing.PaperKind = Printing.PaperKind.A4
                For Each ps In .PrinterSettings.PaperSizes
                    If ps.Kind = PkA4 Then
                        .DefaultPageSettings.PaperSize = ps
                    End If
                Next
                .DefaultPageSettings.Landscape = False

                .DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
                .DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM

                .PrinterSettings.Copies = 1
                PrnLine = 0
                PrnMax = TKSDMLISTDATASize
                PrnPageCount = 0
                .Print()
            End With

            Panel2.Visible = False

            Call SX_Msgbox("印刷しました", 4, APPNAME)
        End If
        wp.Dispose()
    End Sub
    ''' <summary>
    ''' Draws one page of the address book. Each record takes four rows (N to N+3), and its bottom
    ''' border sits at N+4. Example with a line limit of 60: the loop runs while N &lt; 56, so
    ''' records start on rows 3, 7, … 55. That is 14 per page, and the last record's border falls on
    ''' row 59.
    ''' </summary>
    Private Sub PrintDocument4_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument4.PrintPage
        '主に e.Graphics へ印刷イメージを描画する
        Dim g As Graphics = e.Graphics
        Dim pn As New Pen(Color.Black, 0.2)
        Dim f As Font = New Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim fmin As Font = New Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim br As Brush = Brushes.Black
        Dim LineBrush As Brush = Brushes.Gainsboro

        '顧客住所一覧　印刷
        Dim N As Integer
        Dim Siyou As String

        g.PageUnit = GraphicsUnit.Millimeter


        Dim c As Integer
        Dim PrintFlg As Integer = 0
        e.HasMorePages = False

        c = 0
        ' Subtracting 4 keeps the last four-row record, with its border, inside the configured
        ' line limit.
        Do While N < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60) - 4
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit Do
            End If

            If PrintFlg = 0 Then
                '見出し
                PrnPageCount = PrnPageCount + 1

                Call Prn2g(2, 0, "顧客住所録【" & Cfg.TksDMListPName2 & "】(" & Label3.Text & ")", e, g, f, br)
                Call Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, f, br)
                Call Prn2g(80, 1, "Page = " & PrnPageCount, e, g, f, br)
                '一覧印刷
                N = 2
                Call PrnL3gBox(1, N, 89, N + 1, e, g, f, LineBrush)
                Call Prn2g(2, N, "コード", e, g, f, br)
                Call Prn2g(9, N, "ｶﾙﾃNo", e, g, f, br)
                Call Prn2g(16, N, "名前(担当)", e, g, f, br)
                Call Prn2g(27, N, "住所・電話番号", e, g, f, br)
                Call Prn2g(85, N, "回数", e, g, f, br)
                Call PrnL3g(1, N, 1, N + 1, e, g, f, pn)
                Call PrnL3g(8, N, 8, N + 1, e, g, f, pn)
                Call PrnL3g(15, N, 15, N + 1, e, g, f, pn)
                Call PrnL3g(26, N, 26, N + 1, e, g, f, pn)
                Call PrnL3g(84, N, 84, N + 1, e, g, f, pn)
                Call PrnL3g(89, N, 89, N + 1, e, g, f, pn)
                Call PrnL3g(1, N, 89, N, e, g, f, pn)
                Call PrnL3g(1, N + 1, 89, N + 1, e, g, f, pn)


                N = N + 1
                PrintFlg = 1
            End If

            If PrnLine < PrnMax Then
                With TKSDMLISTDATA(PrnLine)
                    Call Prn2g(2, N, PrnRightStr(.Code, 6), e, g, f, br)
                    Call Prn2g(9, N, PrnRightStr(.KarteNo, 6), e, g, f, br)
                    Call Prn2g(16, N, PrnLeftStr(.Name.Replace(" ", "").Replace("　", ""), 10), e, g, f, br)
                    ' The staff name is printed in parentheses under the customer name, but only
                    ' when Staff_ChkEnabled accepts the code.
                    If Staff_ChkEnabled(.StaffCode) = True Then
                        Call Prn2g(16, N + 1, PrnLeftStr("(" & Staff_GetName(.StaffCode) & ")", 10), e, g, f, br)
                    End If

                    ' The zip line is printed only when a zip code exists. The two address lines
                    ' are printed regardless.
                    If .ZipCode.Length > 0 Then Call Prn2g(27, N, PrnLeftStr("〒" & .ZipCode, 57), e, g, f, br)
                    Call Prn2g(27, N + 1, PrnLeftStr(.Addr1, 57), e, g, f, br)
                    Call Prn2g(27, N + 2, PrnLeftStr(.Addr2, 57), e, g, f, br)
                    ' Builds the fourth row from whichever of the landline and mobile numbers are
                    ' present, each with a label and a trailing space. It stays empty when neither
                    ' exists.
                    Siyou = ""
                    If .Tel.Length > 0 Then Siyou = Siyou & "TEL:" & .Tel & " "
                    If .HandyPhone.Length > 0 Then Siyou = Siyou & "携帯:" & .HandyPhone & " "
                    Call Prn2g(27, N + 3, PrnLeftStr(Siyou, 57), e, g, f, br)
                    Call Prn2g(85, N, PrnRightStr(.TotalKaisu, 3), e, g, f, br)
                    ' Vertical separators span all four rows of the record, from N down to N+4.
                    Call PrnL3g(1, N, 1, N + 4, e, g, f, pn)
                    Call PrnL3g(8, N, 8, N + 4, e, g, f, pn)
                    Call PrnL3g(15, N, 15, N + 4, e, g, f, pn)
                    Call PrnL3g(26, N, 26, N + 4, e, g, f, pn)
                    Call PrnL3g(84, N, 84, N + 4, e, g, f, pn)
                    Call PrnL3g(89, N, 89, N + 4, e, g, f, pn)
                    Call PrnL3g(1, N + 4, 89, N + 4, e, g, f, pn)
                End With
                PrnLine = PrnLine + 1
            End If

            ' Moves to the next four-row block.
            N = N + 4
        Loop
        ' Same continuation and reset logic as the list handler, driven by the shared PrnLine.
        e.HasMorePages = PrnLine < PrnMax
        pn.Dispose()
        f.Dispose()
        fmin.Dispose()

        If e.HasMorePages = False Then
            PrnLine = 0
            PrnPageCount = 0
        End If

    End Sub

#End Region
End Class
