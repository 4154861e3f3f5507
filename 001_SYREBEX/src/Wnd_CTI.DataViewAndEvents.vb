' Renders a scrolling list of entries from the shared CTID array into fixed rows of labels and
' per-row buttons, and handles the window's keys, layout and lifetime. Load restores the saved
' geometry and wires the row clicks. It then calls DataViewSetting to lay out the rows and compute
' VIEWDATALINEMAX and the scroll bar, before DataView fills in text, buttons and colours. Pt is
' the CTID index shown in the first row and SSt the cursor offset within the visible rows; the key
' handlers and the row buttons read and move both. Key_Shift, Key_Alt and Key_Ctrl hold the
' modifier state of the latest key event, and FormClosing writes the geometry back to Cfg.
Partial Public Class Wnd_CTI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the text of every row from CTID, with row X showing CTID(Pt + X - 1); with Pt = 5, row
    ''' 1 shows CTID(5) and row 3 shows CTID(7). Rows past the end of the data, or all rows when
    ''' CTIDSize is zero, are blanked. Buttons and colours are refreshed afterwards, so all three
    ''' views agree on the same Pt.
    ''' </summary>
    Private Sub DataView()

        Dim X As Integer

        Try
            If CTIDSize > 0 Then
                For X = 1 To DATALINEMAX
                    If Pt + X - 1 < CTIDSize Then
                        With CTID(Pt + X - 1)
                            ' Skips the first two characters of DateTimeIndex and joins the next
                            ' twelve in pairs as "aa/bb/cc dd:ee:ff". The index must hold at least
                            ' fourteen characters. A shorter one makes Substring throw, the Catch
                            ' ends the loop, and later rows keep their previous text.
                            DateLbl(X).Text = .DateTimeIndex.Substring(2, 2) & "/" & .DateTimeIndex.Substring(4, 2) & "/" & .DateTimeIndex.Substring(6, 2) & " " & .DateTimeIndex.Substring(8, 2) & ":" & .DateTimeIndex.Substring(10, 2) & ":" & .DateTimeIndex.Substring(12, 2)
                            DTelLbl(X).Text = .Tel
                            ' The three special codes P, O and C get a fixed caption and an empty
                            ' name. Any other value shows the Tks code and the name looked up
                            ' through Tks_GetName.
                            Select Case .Tel
                                Case "P"
                                    CodeLbl(X).Text = "非通知"
                                    NameLbl(X).Text = ""
                                Case "O"
                                    CodeLbl(X).Text = "圏外"
                                    NameLbl(X).Text = ""
                                Case "C"
                                    CodeLbl(X).Text = "公衆"
                                    NameLbl(X).Text = ""
                                Case Else
                                    CodeLbl(X).Text = .Tks
                                    NameLbl(X).Text = Tks_GetName(.Tks)
                            End Select
                        End With
                    Else
                        ' Rows beyond CTIDSize are cleared so that text from a longer list or an
                        ' earlier scroll position does not linger.
                        DateLbl(X).Text = ""
                        DTelLbl(X).Text = ""
                        CodeLbl(X).Text = ""
                        NameLbl(X).Text = ""
                    End If
                Next X
            Else
                For X = 1 To DATALINEMAX
                    DateLbl(X).Text = ""
                    DTelLbl(X).Text = ""
                    CodeLbl(X).Text = ""
                    NameLbl(X).Text = ""
                Next X
            End If
        Catch ex As Exception
        End Try

        ' These run after the text loop and outside its Try, so buttons and colours are still
        ' updated even if formatting a row failed.
        Call DataViewButton()
        Call DataViewColor()

    End Sub
    ''' <summary>
    ''' Colours each row using the same Pt-to-CTID mapping as DataView. When Val(.P) is 0, the
    ''' special codes are grey and every other entry is yellow. When P is nonzero, Flag 0 gives
    ''' light cyan and any other Flag gives grey. Empty rows are grey.
    ''' </summary>
    Private Sub DataViewColor()

        Dim X As Integer
        Try
            If CTIDSize > 0 Then
                For X = 1 To DATALINEMAX
                    If Pt + X - 1 < CTIDSize Then
                        With CTID(Pt + X - 1)
                            ' Val parses only a leading number, so "0", "" and "abc" all take the
                            ' first branch, while "2" goes on to the Flag test.
                            Select Case Val(.P)
                                Case 0

                                    Select Case .Tel
                                        Case "P"
                                            '非通知
                                            DateLbl(X).ForeColor = Color.DarkGray
                                            DateLbl(X).BackColor = Color.WhiteSmoke
                                            DTelLbl(X).ForeColor = Color.DarkGray
                                            DTelLbl(X).BackColor = Color.WhiteSmoke
                                            CodeLbl(X).ForeColor = Color.DarkGray
                                            CodeLbl(X).BackColor = Color.WhiteSmoke
                                            NameLbl(X).ForeColor = Color.DarkGray
                                            NameLbl(X).BackColor = Color.WhiteSmoke
                                        Case "O"
                                            '圏外
                                            DateLbl(X).ForeColor = Color.DarkGray
                                            DateLbl(X).BackColor = Color.WhiteSmoke
                                            DTelLbl(X).ForeColor = Color.DarkGray
                                            DTelLbl(X).BackColor = Color.WhiteSmoke
                                            CodeLbl(X).ForeColor = Color.DarkGray
                                            CodeLbl(X).BackColor = Color.WhiteSmoke
                                            NameLbl(X).ForeColor = Color.DarkGray
                                            NameLbl(X).BackColor = Color.WhiteSmoke
                                        Case "C"
                                            '公衆電話
                                            DateLbl(X).ForeColor = Color.DarkGray
                                            DateLbl(X).BackColor = Color.WhiteSmoke
                                            DTelLbl(X).ForeColor = Color.DarkGray
                                            DTelLbl(X).BackColor = Color.WhiteSmoke
                                            CodeLbl(X).ForeColor = Color.DarkGray
                                            CodeLbl(X).BackColor = Color.WhiteSmoke
                                            NameLbl(X).ForeColor = Color.DarkGray
                                            NameLbl(X).BackColor = Color.WhiteSmoke
                                        Case Else
                                            DateLbl(X).ForeColor = Color.DarkGoldenrod
                                            DateLbl(X).BackColor = Color.Yellow
                                            DTelLbl(X).ForeColor = Color.DarkGoldenrod
                                            DTelLbl(X).BackColor = Color.Yellow
                                            CodeLbl(X).ForeColor = Color.DarkGoldenrod
                                            CodeLbl(X).BackColor = Color.Yellow
                                            NameLbl(X).ForeColor = Color.DarkGoldenrod
                                            NameLbl(X).BackColor = Color.Yellow
                                    End Select
                                Case Else
                                    ' Reached only when P is nonzero; the Flag value then chooses
                                    ' between cyan and grey.
                                    Select Case Val(.Flag)
                                        Case 0
                                            DateLbl(X).ForeColor = Color.CornflowerBlue
                                            DateLbl(X).BackColor = Color.LightCyan
                                            DTelLbl(X).ForeColor = Color.CornflowerBlue
                                            DTelLbl(X).BackColor = Color.LightCyan
                                            CodeLbl(X).ForeColor = Color.CornflowerBlue
                                            CodeLbl(X).BackColor = Color.LightCyan
                                            NameLbl(X).ForeColor = Color.CornflowerBlue
                                            NameLbl(X).BackColor = Color.LightCyan
                                        Case Else
                                            DateLbl(X).ForeColor = Color.DarkGray
                                            DateLbl(X).BackColor = Color.WhiteSmoke
                                            DTelLbl(X).ForeColor = Color.DarkGray
                                            DTelLbl(X).BackColor = Color.WhiteSmoke
                                            CodeLbl(X).ForeColor = Color.DarkGray
                                            CodeLbl(X).BackColor = Color.WhiteSmoke
                                            NameLbl(X).ForeColor = Color.DarkGray
                                            NameLbl(X).BackColor = Color.WhiteSmoke
                                    End Select
                            End Select
                        End With
                    Else
                        ' Rows past the end of the data take the neutral grey, so blank lines do
                        ' not keep the colour of an entry that scrolled away.
                        DateLbl(X).ForeColor = Color.DarkGray
                        DateLbl(X).BackColor = Color.WhiteSmoke
                        DTelLbl(X).ForeColor = Color.DarkGray
                        DTelLbl(X).BackColor = Color.WhiteSmoke
                        CodeLbl(X).ForeColor = Color.DarkGray
                        CodeLbl(X).BackColor = Color.WhiteSmoke
                        NameLbl(X).ForeColor = Color.DarkGray
                        NameLbl(X).BackColor = Color.WhiteSmoke
                    End If
                Next X
            Else
                For X = 1 To DATALINEMAX
                    DateLbl(X).ForeColor = Color.DarkGray
                    DateLbl(X).BackColor = Color.WhiteSmoke
                    DTelLbl(X).ForeColor = Color.DarkGray
                    DTelLbl(X).BackColor = Color.WhiteSmoke
                    CodeLbl(X).ForeColor = Color.DarkGray
                    CodeLbl(X).BackColor = Color.WhiteSmoke
                    NameLbl(X).ForeColor = Color.DarkGray
                    NameLbl(X).BackColor = Color.WhiteSmoke
                Next X
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Shows the two per-row buttons only on rows that hold data and lie within VIEWDATALINEMAX,
    ''' the number of rows that fit in the window. Special codes never get buttons. For other
    ''' entries, Cfg.CTIWndV6 = 2 hides TelCmd and Cfg.CTIWndV5 = 2 hides OpenCmd, matching the
    ''' layout choices made in DataViewSetting.
    ''' </summary>
    Private Sub DataViewButton()
        Dim X As Integer

        Try
            If CTIDSize > 0 Then
                For X = 1 To DATALINEMAX
                    ' A row needs both conditions: it must lie within the data and within the
                    ' visible count. With CTIDSize 50, Pt 0 and VIEWDATALINEMAX 40, any row after
                    ' 40 hides its buttons even though data exists for it.
                    If Pt + X - 1 < CTIDSize And X <= VIEWDATALINEMAX Then
                        With CTID(Pt + X - 1)
                            Select Case .Tel
                                Case "P"
                                    '非通知
                                    TelCmd(X).Visible = False
                                    OpenCmd(X).Visible = False
                                Case "O"
                                    '圏外
                                    TelCmd(X).Visible = False
                                    OpenCmd(X).Visible = False
                                Case "C"
                                    '公衆電話
                                    TelCmd(X).Visible = False
                                    OpenCmd(X).Visible = False
                                Case Else
                                    If Cfg.CTIWndV6 = 2 Then
                                        TelCmd(X).Visible = False
                                    Else
                                        TelCmd(X).Visible = True
                                    End If
                                    If Cfg.CTIWndV5 = 2 Then
                                        OpenCmd(X).Visible = False
                                    Else
                                        OpenCmd(X).Visible = True
                                    End If
                            End Select
                        End With
                    Else
                        TelCmd(X).Visible = False
                        OpenCmd(X).Visible = False
                    End If
                Next X
            Else
                For X = 1 To DATALINEMAX
                    TelCmd(X).Visible = False
                    OpenCmd(X).Visible = False
                Next X
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Lays out every row from the font-size mode and the column switches, then works out how many
    ''' rows fit and configures the scroll bar. It must run before DataView, because DataViewButton
    ''' and the scroll bar depend on the VIEWDATALINEMAX computed here.
    ''' </summary>
    Private Sub DataViewSetting()
        Dim FontG1 As Drawing.Font = New Drawing.Font(Cfg.PrnGothicFontName, 9, FontStyle.Bold)
        Dim FontG2 As Drawing.Font = New Drawing.Font(Cfg.PrnGothicFontName, 10, FontStyle.Bold)
        Dim FontG3 As Drawing.Font = New Drawing.Font(Cfg.PrnGothicFontName, 11, FontStyle.Bold)
        Dim FontG4 As Drawing.Font = New Drawing.Font(Cfg.PrnGothicFontName, 12, FontStyle.Bold)
        Dim FontG21 As Drawing.Font = New Drawing.Font(Cfg.PrnGothicFontName, 8)
        Dim FontG22 As Drawing.Font = New Drawing.Font(Cfg.PrnGothicFontName, 9)
        Dim FontG23 As Drawing.Font = New Drawing.Font(Cfg.PrnGothicFontName, 10)
        Dim FontG24 As Drawing.Font = New Drawing.Font(Cfg.PrnGothicFontName, 11)

        Dim FontG As Drawing.Font
        Dim FontG2a As Drawing.Font

        Dim Y As Integer
        Dim I As Integer
        Dim Pxy As Integer
        Dim DW1 As Integer
        Dim DW2 As Integer
        Dim DW3 As Integer
        Dim DW4 As Integer

        Try
            For I = 1 To DATALINEMAX
                Pxy = 3
                ' Modes 1 to 3 pick progressively taller rows, wider columns and larger fonts. Any
                ' other value, including 0, uses the largest set, with a row height of 21.
                Select Case Cfg.CTIWndFontSizeMode
                    Case 1
                        Y = 15
                        DW1 = 130
                        DW2 = 94
                        DW3 = 56
                        FontG = FontG1
                        FontG2a = FontG21
                    Case 2
                        Y = 17
                        DW1 = 150
                        DW2 = 110
                        DW3 = 62
                        FontG = FontG2
                        FontG2a = FontG22
                    Case 3
                        Y = 19
                        DW1 = 162
                        DW2 = 120
                        DW3 = 65
                        FontG = FontG3
                        FontG2a = FontG23
                    Case Else
                        Y = 21
                        DW1 = 165
                        DW2 = 125
                        DW3 = 69
                        FontG = FontG4
                        FontG2a = FontG24
                End Select
                ' Rows step by Y - 1, so neighbouring rows share one pixel of border. In mode 1 (Y
                ' = 15), row 1 starts at 2, row 2 at 16 and row 3 at 30.
                DW4 = 2 + (I - 1) * (Y - 1)

                ' A setting of 2 hides a column. Hidden columns do not advance Pxy, so the
                ' remaining columns close up to the left.
                If Cfg.CTIWndV1 = 2 Then
                    DateLbl(I).Visible = False
                Else
                    DateLbl(I).Visible = True
                    DateLbl(I).Font = FontG
                    DateLbl(I).Top = DW4
                    DateLbl(I).Left = Pxy
                    DateLbl(I).Width = DW1
                    DateLbl(I).Height = Y
                    ' Each visible column moves Pxy by its width minus one, so adjacent labels
                    ' overlap by a pixel. In mode 2 with all columns on, the date starts at 3, the
                    ' phone at 152, the code at 261 and the name at 322.
                    Pxy = Pxy + (DateLbl(I).Width - 1)
                End If
                If Cfg.CTIWndV2 = 2 Then
                    DTelLbl(I).Visible = False
                Else
                    DTelLbl(I).Visible = True
                    DTelLbl(I).Font = FontG
                    DTelLbl(I).Top = DW4
                    DTelLbl(I).Left = Pxy
                    DTelLbl(I).Width = DW2
                    DTelLbl(I).Height = Y
                    Pxy = Pxy + (DTelLbl(I).Width - 1)
                End If
                If Cfg.CTIWndV3 = 2 Then
                    CodeLbl(I).Visible = False
                Else
                    CodeLbl(I).Visible = True
                    CodeLbl(I).Font = FontG
                    CodeLbl(I).Top = DW4
                    CodeLbl(I).Left = Pxy
                    CodeLbl(I).Width = DW3
                    CodeLbl(I).Height = Y
                    Pxy = Pxy + (CodeLbl(I).Width - 1)
                End If
                If Cfg.CTIWndV4 = 2 Then
                    NameLbl(I).Visible = False
                Else
                    NameLbl(I).Visible = True
                    NameLbl(I).Font = FontG
                    NameLbl(I).Top = DW4
                    NameLbl(I).Left = Pxy
                    ' The name column takes the rest of the form width, less 41. With a width of
                    ' 581 in mode 2, that is 581 - 322 - 41 = 218.
                    NameLbl(I).Width = Me.Width - Pxy - 41
                    NameLbl(I).Height = Y
                End If
                If Cfg.CTIWndV6 = 2 Then
                Else
                    TelCmd(I).Height = Y + 1
                    TelCmd(I).Width = Y + 1
                    TelCmd(I).Font = FontG2a
                    TelCmd(I).Top = DW4
                    ' TelCmd is Y + 1 wide and starts Y to the left of the name column's right
                    ' edge. It therefore sits inside the right end of the name label and reaches
                    ' one pixel past it.
                    TelCmd(I).Left = (NameLbl(I).Left + NameLbl(I).Width) - Y
                    TelCmd(I).Text = "℡"
                End If
                If Cfg.CTIWndV5 = 2 Then
                Else
                    OpenCmd(I).Height = Y + 1
                    OpenCmd(I).Width = Y + 1
                    OpenCmd(I).Font = FontG2a
                    OpenCmd(I).Top = DW4
                    ' When TelCmd is hidden, OpenCmd takes its slot at the right end. Otherwise it
                    ' is placed Y further left and overlaps TelCmd by one pixel.
                    If Cfg.CTIWndV6 = 2 Then
                        OpenCmd(I).Left = (NameLbl(I).Left + NameLbl(I).Width) - Y
                    Else
                        OpenCmd(I).Left = TelCmd(I).Left - Y
                    End If
                    OpenCmd(I).Text = "◎"
                End If
            Next I
        Catch ex As Exception
        End Try

        ' All eight fonts are created on every call. Every font except the two last assigned to
        ' the controls is disposed here, because disposing a font a label or button still uses
        ' would break its drawing.
        For Each F As Drawing.Font In New Drawing.Font() {FontG1, FontG2, FontG3, FontG4, FontG21, FontG22, FontG23, FontG24}
            If F IsNot FontG AndAlso F IsNot FontG2a Then F.Dispose()
        Next

        Try
            VIEWDATALINEMAX = 1
            For I = 1 To DATALINEMAX
                If DateLbl(I).Top + DateLbl(I).Height < Me.Height - 65 Then
                    VIEWDATALINEMAX = I
                Else
                    DateLbl(I).Visible = False
                    DTelLbl(I).Visible = False
                    CodeLbl(I).Visible = False
                    NameLbl(I).Visible = False
                End If
            Next I
        Catch ex As Exception
        End Try

        ' Called again because the visible count has just changed, and buttons on rows that no
        ' longer fit must be hidden.
        Call DataViewButton()

        Try
            ' The scroll bar appears only when there are more entries than visible rows. Maximum
            ' is the last index and LargeChange is the visible count, so the highest reachable
            ' value is Maximum - LargeChange + 1. With 50 entries and 40 rows that is 10, which
            ' shows entries 10 to 49.
            If CTIDSize > VIEWDATALINEMAX Then
                VScroll1.Minimum = 0
                VScroll1.Maximum = CTIDSize - 1
                VScroll1.SmallChange = 1
                VScroll1.LargeChange = VIEWDATALINEMAX
                VScroll1.Visible = True
            Else
                VScroll1.Visible = False
            End If
        Catch ex As Exception
        End Try

    End Sub



    ''' <summary>
    ''' Clears the open flag and saves the current position and size into Cfg; Load reads them back
    ''' the next time the window opens.
    ''' </summary>
    Private Sub Wnd_CTI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Cfg.CTIWndEnabled = 0
            Cfg.CTIWndTop = Me.Top
            Cfg.CTIWndLeft = Me.Left
            Cfg.CTIWndWidth = Me.Width
            Cfg.CTIWndHeight = Me.Height
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles the navigation and function keys. Up and Down first move the cursor SSt within the
    ''' visible rows. They scroll, by changing Pt and the scroll bar value, only when the cursor is
    ''' already at an edge. Key_Shift as tested here still holds the state from the previous key
    ''' event, because the flags are refreshed only at the end of this handler.
    ''' </summary>
    Private Sub Wnd_CTI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim CancelFlg As Integer

        CancelFlg = 0

        Select Case e.KeyCode
            Case Keys.Escape
                ' ESC或いはBack
            Case Keys.Up
                ' Up is ignored while the previous key event carried Shift, for example right
                ' after Shift alone was pressed.
                If Key_Shift <> 1 Then
                    If SSt > 0 Then
                        SSt = SSt - 1
                        Call DataView()
                    ElseIf VScroll1.Visible = True And VScroll1.Value > 0 Then
                        ' At the top row the list scrolls one entry up instead. The scroll bar
                        ' value must be above 0 first, so Pt does not go below 0 on this path.
                        Pt = Pt - 1
                        VScroll1.Value = Pt
                    End If
                End If
            Case Keys.Down
                If Key_Shift <> 1 Then
                    ' The cursor is bounded by the number of rows actually visible.
                    If SSt < VIEWDATALINEMAX - 1 Then
                        SSt = SSt + 1
                        Call DataView()
                    ElseIf VScroll1.Visible = True And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                        Pt = Pt + 1
                        VScroll1.Value = Pt
                    End If
                End If
            Case Keys.Return
                If Key_Shift = 0 Then
                    Call FunctionMenu(1)
                End If
            Case Keys.Prior
                ' Page Up moves by DATALINEMAX entries and clamps at 0. If DATALINEMAX were 12 and
                ' Pt were 7, Pt would become 0.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt
            Case Keys.Next
                If VScroll1.Visible = True Then
                    Pt = Pt + DATALINEMAX
                    ' Page Down is clamped to the same maximum top index as the Down key. It does
                    ' nothing while the scroll bar is hidden, that is, when every entry already
                    ' fits.
                    If Pt > VScroll1.Maximum - VScroll1.LargeChange + 1 Then Pt = VScroll1.Maximum - VScroll1.LargeChange + 1
                    VScroll1.Value = Pt
                End If
            Case Keys.F1
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
                ' F4, and End while Shift was flagged, set CancelFlg so the modifier flags stay
                ' cleared after this key.
                CancelFlg = -1
            Case Keys.F5
            Case Keys.F6
            Case Keys.F7
            Case Keys.F8
            Case Keys.F9
                ' Ctrl+Shift+F9 moves the window to the top-left corner at the default size that
                ' Load also falls back to. Plain F9 opens function 99, as Button2 does.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Me.Top = 0
                    Me.Left = 0
                    Me.Height = 673
                    Me.Width = 581
                Else
                    Call FunctionMenu(99)
                End If
            Case Keys.End
                If Key_Shift = 1 Then
                    CancelFlg = -1
                End If
        End Select

        ' The modifier flags are cleared and then rebuilt from this event's KeyData, so they
        ' describe the latest key pressed unless CancelFlg is set.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If CancelFlg = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        End If
    End Sub
    ''' <summary>
    ''' Marks the Enter and Escape characters as handled, which stops any further default handling
    ''' of them after KeyDown has dealt with the keys.
    ''' </summary>
    Private Sub Wnd_CTI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True
    End Sub
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Dim HKey As Integer
            HKey = Index
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the modifier flags on key release, so letting go of Shift clears Key_Shift before
    ''' the next Up or Down.
    ''' </summary>
    Private Sub Wnd_CTI_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks the window as open, restores its saved geometry, wires the row labels, lays out and
    ''' fills the rows, then starts Timer1. Pt and SSt are reset before DataViewSetting, so the
    ''' scroll bar and the first page start at the first entry.
    ''' </summary>
    Private Sub Wnd_CTI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim I As Integer

        Try
            Cfg.CTIWndEnabled = 1
            Me.Cursor = Cursors.WaitCursor
            Me.Top = Cfg.CTIWndTop
            Me.Left = Cfg.CTIWndLeft
            Me.Width = Cfg.CTIWndWidth
            Me.Height = Cfg.CTIWndHeight
            ' A stored height or width that is not positive, or is at least the primary screen's
            ' size, falls back to 673 or 581. The stored position is not checked.
            If Me.Height <= 0 Or Me.Height >= Screen.PrimaryScreen.Bounds.Height Then
                Me.Height = 673
            End If
            If Me.Width <= 0 Or Me.Width >= Screen.PrimaryScreen.Bounds.Width Then
                Me.Width = 581
            End If

            Me.Icon = ProductMode_SetIcon()
            Call SetWndTabs(Me)
            ' All four labels in a row share the same click and double-click handlers, so clicking
            ' anywhere on a row reaches CodeLbl_Click and CodeLbl_DblClick.
            For I = 1 To DATALINEMAX
                AddHandler DateLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler DateLbl(I).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler DTelLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler DTelLbl(I).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler CodeLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(I).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(I).DoubleClick, AddressOf CodeLbl_DblClick
            Next I

            Call WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default

            ' KeyPreview lets the form's key handlers see keys before the focused control does, so
            ' the arrow and function keys work wherever focus is.
            Me.KeyPreview = True

            Pt = 0
            SSt = 0
            ' DataViewSetting must come first, because DataView calls DataViewButton, which relies
            ' on the VIEWDATALINEMAX that DataViewSetting sets.
            Call DataViewSetting()
            Call DataView()

            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception
        End Try

    End Sub



    '電話発信
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Call FunctionMenu(4)
    End Sub
    ''' <summary>
    ''' Opens the same function 99 that plain F9 opens.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Call FunctionMenu(99)
    End Sub

    ''' <summary>
    ''' Button3 to Button14 each dial one visible row: Button3 dials Pt and each following button
    ''' one entry further, up to Pt + 11. A click is acted on only while the button is visible.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If Button3.Visible = True Then
            Call DialSend(Pt)
        End If
    End Sub
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        If Button4.Visible = True Then
            Call DialSend(Pt + 1)
        End If
    End Sub
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        If Button5.Visible = True Then
            Call DialSend(Pt + 2)
        End If
    End Sub
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        If Button6.Visible = True Then
            Call DialSend(Pt + 3)
        End If
    End Sub
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        If Button7.Visible = True Then
            Call DialSend(Pt + 4)
        End If
    End Sub
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        If Button8.Visible = True Then
            Call DialSend(Pt + 5)
        End If
    End Sub
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click
        If Button9.Visible = True Then
            Call DialSend(Pt + 6)
        End If
    End Sub
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button10.Click
        If Button10.Visible = True Then
            Call DialSend(Pt + 7)
        End If
    End Sub
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button11.Click
        If Button11.Visible = True Then
            Call DialSend(Pt + 8)
        End If
    End Sub
    Private Sub Button12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button12.Click
        If Button12.Visible = True Then
            Call DialSend(Pt + 9)
        End If
    End Sub
    Private Sub Button13_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button13.Click
        If Button13.Visible = True Then
            Call DialSend(Pt + 10)
        End If
    End Sub
    Private Sub Button14_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button14.Click
        If Button14.Visible = True Then
            Call DialSend(Pt + 11)
        End If
    End Sub


End Class
