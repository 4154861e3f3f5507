' Drives a point-of-sale entry window: it sizes itself around the caller's rectangle, turns
' keystrokes, barcode digits, button clicks and label clicks into cursor moves, lookup dialogs and
' menu actions, and resets the slip for a new entry. Show stores the geometry and caller level,
' Load applies them, fixes the text-box grid layout, hooks every text box and ends in Data_Init.
' St is the index of the current text box and is shared by every handler. Key_Shift, Key_Alt and
' Key_Ctrl carry modifier state from one key event to the next. BarScanBuffer and TxtBeforeStr
' connect KeyPress scanning with Escape and with the per-box revert value.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Wnd_POS_Regi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a box scaled by BWndPar and centred on the caller's rectangle, for Load to apply. For
    ''' example, if BWndPar were 0.8 and _Height 600, BHeight is 480 and BTop is _Top + 300 - 240,
    ''' so the window sits 60 pixels below the caller's top.
    ''' </summary>
    Public Overloads Sub Show(ByVal _Top As Integer, ByVal _Left As Integer,
                        ByVal _Height As Integer, ByVal _Width As Integer,
                        ByVal _Level As Integer,
                        ByVal _ColorB As Color)
        ' The previous level is kept in BeforeStatus so that FormClosing can put it back.
        Cfg.PosWndLevel = 4
        BHeight = _Height * BWndPar
        BWidth = _Width * BWndPar
        BTop = _Top + (_Height / 2) - (BHeight / 2)
        BLeft = _Left + (_Width / 2) - (BWidth / 2)
        Color_B = _ColorB
        BeforeStatus = _Level
        Show()
    End Sub

    ''' <summary>
    ''' Runs the save check before the level is restored, and ignores its return value, so the close
    ''' is not cancelled here. If the check throws, the empty Catch skips the restore of
    ''' Cfg.PosWndLevel.
    ''' </summary>
    Private Sub Wnd_POS_Regi_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Data_SaveChk(0) '//確認メッセージ

            Cfg.PosWndLevel = BeforeStatus

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The modifier flags tested in the Select hold the state stored by the previous KeyDown or
    ''' KeyUp, not this event. For Ctrl+D, the Ctrl press itself arrives first and sets Key_Ctrl to
    ''' 1, so the D press then sees it. FctPos turns -1 whenever a modal lookup opened.
    ''' </summary>
    Private Sub Wnd_POS_Regi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim FctPos As Integer = 0

        Select Case e.KeyCode
            Case Keys.D
                If Key_Ctrl = 1 Then LineEditDelete()
            Case Keys.I
                If Key_Ctrl = 1 Then LineEditInsert()
            Case Keys.Escape
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Left
                ' Shift+Left moves one field left inside a grid row. Plain Left is left to the
                ' text box.
                If Key_Shift = 1 Then RefarenceCursorMove(2) : TextBox(St).Focus()
            Case Keys.Up
                ' Up always steps back to the previous editable box, scrolling at the top row when
                ' it can.
                RefarenceCursorMove(5) : TextBox(St).Focus()
            Case Keys.Right
                If Key_Shift = 1 Then RefarenceCursorMove(3) : TextBox(St).Focus()
            Case Keys.Down
                ' Shift+Down or Alt+Down opens the lookup for the current field. Plain Down steps
                ' to the next editable box.
                If Key_Shift = 1 Or Key_Alt = 1 Then RefarenceInput(St) : TextBox(St).Focus() : FctPos = -1 Else RefarenceCursorMove(4) : TextBox(St).Focus()
            Case Keys.Enter
                ' Enter works like Tab: it goes forward, and with Shift it goes back.
                If Key_Shift = 1 Then RefarenceCursorMove(5) Else RefarenceCursorMove(4)
                TextBox(St).Focus()

            Case Keys.PageUp
                FunctionMenu(4)
            Case Keys.PageDown
                FunctionMenu(5)

            Case Keys.F1
            Case Keys.F2

            Case Keys.F3
                ' Shift+F3 runs the delete, cancel or initialize action. Plain F3 drops the last
                ' item line.
                If Key_Shift = 1 Then FunctionMenu(3) Else FunctionMenu(6)
            Case Keys.F4
                RefarenceInput(St) : TextBox(St).Focus() : FctPos = -1

            Case Keys.F5
            Case Keys.F6
                FunctionMenu(2)

            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F8
            Case Keys.F9
                ' Tests e.KeyData directly, so Ctrl+Shift+F9 recentres the window at once and does
                ' not depend on the stored flags.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter_List(Me)
                Else
                    FunctionMenu(99)
                End If

            Case Keys.End
                If Key_Shift = 1 Then RefarenceInput(St) : TextBox(St).Focus() : FctPos = -1
        End Select

        ' After a dialog the flags are all cleared, because the key-up events went to the dialog
        ' and would otherwise leave a modifier stuck at 1.
        If FctPos = 0 Then
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If
    End Sub
    ''' <summary>
    ''' MoveKey 0 moves down a row, 1 up a row, 2 left, 3 right, 4 to the next editable box and 5 to
    ''' the previous one. Boxes DOffset to TxtEnd form rows of DFields boxes. With Load's 9, 2 and
    ''' 16 these rows are (9,10), (11,12), (13,14) and (15,16).
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim YPos As Integer
        Dim XPos As Integer
        Dim CWPOS As Integer
        If CEditFlag <> 0 Then
            CWPOS = St
            If St >= DOffset And St <= TxtEnd Then
                YPos = Fix((St - DOffset) / DFields)
                XPos = (St - DOffset) Mod DFields
                Select Case XPos
                    Case 0
                    Case 1
                End Select
            End If
        End If

        ' Starts from the current box and changes St only once a visible target is found.
        CWPOS = St
        Select Case MoveKey
            Case 0
                If CWPOS >= DOffset And CWPOS <= TxtEnd Then
                    ' Example: St 12 gives YPos Fix(3 / 2) = 1 and XPos 1. Moving down gives 9 + 2
                    ' * 2 + 1 = 14, the same column one row lower.
                    YPos = Fix((CWPOS - DOffset) / DFields)
                    XPos = (CWPOS - DOffset) Mod DFields
                    If YPos < DATALINEMAX - 1 Then
                        CWPOS = DOffset + ((YPos + 1) * DFields) + XPos
                    ElseIf VScrollBar1.Visible = True And VScrollBar1.Value < VScrollBar1.Maximum - (DATALINEMAX - 1) Then
                        Pt = VScrollBar1.Value + 1
                        VScrollBar1.Value = Pt
                    Else
                        ' Outside the grid, or with nothing left to scroll, it walks forward with
                        ' CursorMove and skips hidden or read-only boxes. Stopping at TxtEnd ends
                        ' the walk when no box qualifies.
                        Do
                            If CWPOS >= TxtEnd Then Exit Do
                            CWPOS = CursorMove(CWPOS, 0, TxtStart, TxtEnd)
                        Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
                    End If
                Else
                    Do
                        If CWPOS >= TxtEnd Then Exit Do
                        CWPOS = CursorMove(CWPOS, 0, TxtStart, TxtEnd)
                    Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
                End If
                ' The walk can stop on a box that is not editable, so St changes only if that box
                ' is at least visible.
                If TextBox(CWPOS).Visible = True Then St = CWPOS
            Case 1
                If CWPOS >= DOffset And CWPOS <= TxtEnd Then
                    YPos = Fix((CWPOS - DOffset) / DFields)
                    XPos = (CWPOS - DOffset) Mod DFields
                    If YPos > 0 Then
                        CWPOS = DOffset + ((YPos - 1) * DFields) + XPos
                    ElseIf VScrollBar1.Visible = True And VScrollBar1.Value > 0 Then
                        Pt = VScrollBar1.Value - 1
                        VScrollBar1.Value = Pt
                    Else
                        Do
                            If CWPOS <= TxtStart Then Exit Do
                            CWPOS = CursorMove(CWPOS, 1, TxtStart, TxtEnd)
                        Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
                    End If
                Else
                    Do
                        If CWPOS <= TxtStart Then Exit Do
                        CWPOS = CursorMove(CWPOS, 1, TxtStart, TxtEnd)
                    Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
                End If
                If TextBox(CWPOS).Visible = True Then St = CWPOS
            Case 2
                If CWPOS >= DOffset And CWPOS <= TxtEnd Then
                    XPos = (CWPOS - DOffset) Mod DFields
                    ' Left never crosses into the previous row. At column 0 the cursor stays put.
                    If XPos > 0 Then
                        CWPOS = CWPOS - 1
                    End If
                    If TextBox(CWPOS).Visible = True Then St = CWPOS
                Else
                    ' Left outside the grid falls back to the previous editable box.
                    RefarenceCursorMove(5)
                End If

            Case 3
                If CWPOS >= DOffset And CWPOS <= TxtEnd Then
                    XPos = (CWPOS - DOffset) Mod DFields
                    ' Right stops at the last column of a row.
                    If XPos < DFields - 1 Then
                        CWPOS = CWPOS + 1
                    End If
                    If TextBox(CWPOS).Visible = True Then St = CWPOS
                Else
                    ' Right outside the grid falls back to the next editable box.
                    RefarenceCursorMove(4)
                End If

            Case 4
                ' Below TxtEnd it walks forward. On TxtEnd it scrolls down one line and lands on
                ' the first column of the last visible row. If DATALINEMAX were 4, that is 9 + 3 *
                ' 2 = 15.
                If CWPOS < TxtEnd Then
                    Do
                        If CWPOS >= TxtEnd Then Exit Do
                        CWPOS = CursorMove(CWPOS, 0, TxtStart, TxtEnd)
                    Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
                Else
                    If VScrollBar1.Visible = True And VScrollBar1.Value < VScrollBar1.Maximum - (DATALINEMAX - 1) Then
                        Pt = VScrollBar1.Value + 1
                        VScrollBar1.Value = Pt
                        CWPOS = DOffset + ((DATALINEMAX - 1) * DFields)
                    End If
                End If
                If TextBox(CWPOS).Visible = True Then St = CWPOS

            Case 5
                ' The outer loop repeats while the box it reaches is not editable. On DOffset with
                ' scroll room, each pass scrolls up one line, so the cursor can stay on the first
                ' row while earlier lines come into view.
                Do
                    If CWPOS = DOffset And VScrollBar1.Visible = True And VScrollBar1.Value > 0 Then
                        Pt = VScrollBar1.Value - 1
                        VScrollBar1.Value = Pt
                    Else
                        Do
                            If CWPOS <= TxtStart Then Exit Do
                            CWPOS = CursorMove(CWPOS, 1, TxtStart, TxtEnd)
                        Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
                    End If
                Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
                If TextBox(CWPOS).Visible = True Then St = CWPOS
        End Select
    End Sub
    ''' <summary>
    ''' Opens the search dialog that fits the box and copies Cfg.WinStr(2) into the box only when
    ''' the dialog returns OK. Box 1 uses Wnd_POS_TksSearch, boxes 2 to 4 use Wnd_POS_StaffSearch,
    ''' and only the first column of a grid row uses Wnd_POS_ItemSearch. Any other box does nothing.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Dim YPos As Integer
        Dim XPos As Integer

        Try
            Select Case Index
                Case 1
                    Dim dialog As New Wnd_POS_TksSearch
                    If dialog.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, Color_B) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    ' Selects all of the text even after a cancel, so the next keystroke replaces
                    ' it.
                    TextBox(Index).SelectAll()

                Case 2, 3, 4
                    Dim dialog As New Wnd_POS_StaffSearch
                    If dialog.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, Color_B) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case Else
                    If St >= DOffset And St <= TxtEnd Then
                        ' Index is St here, so column 0 is the first box of a row, such as 9, 11,
                        ' 13 or 15.
                        YPos = Fix((St - DOffset) / DFields)
                        XPos = (St - DOffset) Mod DFields
                        Select Case XPos
                            Case 0
                                Dim dialog As New Wnd_POS_ItemSearch
                                If dialog.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, Color_B) = Windows.Forms.DialogResult.OK Then
                                    TextBox(Index).Text = Cfg.WinStr(2)
                                End If
                                TextBox(Index).SelectAll()
                        End Select
                    End If
            End Select
        Catch ex As Exception
        End Try

        ' The modal dialog took the key-up events, so the flags are cleared to avoid a stuck
        ' modifier.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub

    ''' <summary>
    ''' Stops Enter and Escape characters from reaching the text box, and also any character typed
    ''' with Ctrl held. It then gathers consecutive digits, with full-width digits narrowed by
    ''' StrConv, into BarScanBuffer as a possible barcode scan.
    ''' </summary>
    Private Sub Wnd_POS_Regi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim SDbuf As String
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True
        If Key_Ctrl = 1 Then e.Handled = True

        Try
            If StrConv(e.KeyChar, vbNarrow) >= "0" And StrConv(e.KeyChar, vbNarrow) <= "9" Then
                BarScanBuffer = BarScanBuffer & StrConv(e.KeyChar, vbNarrow)
                ' The literal only gives the length, so a scan is 13 digits. The buffer is emptied
                ' after 13 digits whether or not scanning is turned on.
                If BarScanBuffer.Length >= "0000000000000".Length Then

                    ' Scan handling runs only when the configuration turns on POS barcode scanning
                    ' and the edition check passes. Otherwise the digits stay typed and are not
                    ' treated as a scan.
                    If (Cfg.ClientAllFunctionEnabled = 0 Or Cfg.ClientEditon = 3) AndAlso (Cfg.BarScan = 1 And Cfg.BarScan_Pos = 1) Then
                        e.Handled = True
                        Application.DoEvents()
                        ' The scanner's digits were already typed into the focused box, so that
                        ' box goes back to the value it had before.
                        TextBox(St).Text = TxtBeforeStr

                        ' Takes digits 2 to 9 and removes leading zeros with Val. For example,
                        ' "2000012345678" gives the prefix 2 and the code "1234".
                        SDbuf = Val(BarScanBuffer.Substring(1, "00000000".Length)).ToString

                        ' The first digit chooses the target. 1 goes to box 1, 2 goes to an item
                        ' line, 3 goes to a staff box, and any other digit only undoes the typed
                        ' text.
                        Select Case Val(BarScanBuffer.Substring(0, 1))
                            Case 1
                                St = 1
                                TextBox(St).Text = SDbuf
                                TextBox(St).Focus()

                            Case 2
                                If VScrollBar1.Visible = True Then
                                    ' With the scroll bar shown, it jumps to the last page and
                                    ' writes into box 15, the first field of the bottom row.
                                    Pt = VScrollBar1.Maximum - (DATALINEMAX - 1)
                                    VScrollBar1.Value = Pt
                                    St = 15
                                    TextBox(St).Text = SDbuf
                                    TextBox(St).Focus()
                                Else
                                    ' Without scrolling, it targets the first field of the next
                                    ' empty line. With NDSize 2, that is 9 + 2 * 2 = 13.
                                    St = DOffset + (NDSize * DFields)
                                    TextBox(St).Text = SDbuf
                                    TextBox(St).Focus()
                                End If

                            Case 3
                                Select Case St
                                    Case 2, 3, 4
                                        TextBox(St).Text = SDbuf
                                        TextBox(St).Focus()
                                    ' Away from the staff boxes, it fills the first of boxes 2, 3
                                    ' and 4 whose code Staff_ChkEnabled rejects, and box 2 when
                                    ' all three pass.
                                    Case Else
                                        If Not Staff_ChkEnabled(TextBox(2).Text) Then
                                            St = 2
                                            TextBox(St).Text = SDbuf
                                            TextBox(St).Focus()
                                        ElseIf Not Staff_ChkEnabled(TextBox(3).Text) Then
                                            St = 3
                                            TextBox(St).Text = SDbuf
                                            TextBox(St).Focus()
                                        ElseIf Not Staff_ChkEnabled(TextBox(4).Text) Then
                                            St = 4
                                            TextBox(St).Text = SDbuf
                                            TextBox(St).Focus()
                                        Else
                                            St = 2
                                            TextBox(St).Text = SDbuf
                                            TextBox(St).Focus()
                                        End If
                                End Select
                        End Select
                        TxtBeforeStr = TextBox(St).Text     '同じ欄のまま次を読んでも、この値に戻す
                    End If
                    BarScanBuffer = ""
                End If
            Else
                ' Any non-digit breaks the sequence, so only an unbroken run of digits counts as a
                ' scan.
                BarScanBuffer = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the modifier flags on release so that KeyDown sees the current state. Exceptions
    ''' are ignored.
    ''' </summary>
    Private Sub Wnd_POS_Regi_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each button calls the same FunctionMenu code as its function key, so the gating and save
    ''' checks are shared. Button6 matches F7, Button2 matches F6 and Button1 matches F9.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(99)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(4)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(6)
    End Sub

    ''' <summary>
    ''' St is set before the call because RefarenceInput chooses its dialog from the index and the
    ''' item branch also reads St. Label clicks do the same as the matching buttons.
    ''' </summary>
    Private Sub TksButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TksButton.Click
        St = 1
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub StaffButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StaffButton.Click
        St = 2
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub StaffHelp1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StaffHelp1Button.Click
        St = 3
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub StaffHelp2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StaffHelp2Button.Click
        St = 4
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' Boxes 9, 11, 13 and 15 are the first column of grid rows 0 to 3, which is the column that
    ''' opens item search.
    ''' </summary>
    Private Sub ItemButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButton1.Click
        St = 9
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub ItemButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButton2.Click
        St = 11
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub ItemButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButton3.Click
        St = 13
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub ItemButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButton4.Click
        St = 15
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub TksLbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TksLbl.Click
        St = 1
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub StaffLbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StaffLbl.Click
        St = 2
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub StaffHelp1Lbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StaffHelp1Lbl.Click
        St = 3
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub StaffHelp2Lbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StaffHelp2Lbl.Click
        St = 4
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub ItemLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLbl1.Click
        St = 9
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub ItemLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLbl2.Click
        St = 11
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub ItemLbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLbl3.Click
        St = 13
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub ItemLbl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLbl4.Click
        St = 15
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub


    ''' <summary>
    ''' Every case runs only if its button is visible, so hiding a button also turns off the
    ''' function key that maps to it. The scan buffer is emptied first so that a half-read scan does
    ''' not carry into the next typing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim dialog1 As New Wnd_POS_Regi
        Dim dialog2 As New Wnd_OutputSel
        BarScanBuffer = ""

        Select Case Index
            Case 1
                If Button6.Visible = True Then
                    ' Data_SaveChk returning 0 lets the reset go ahead. This case passes -1 where
                    ' the others pass 0.
                    If Data_SaveChk(-1) = 0 Then
                        Data_Init()
                    End If
                End If

            Case 2
                If Button2.Visible = True Then
                    If Data_SaveChk(0) = 0 Then
                        Data_Init()
                    End If
                End If

            Case 3
                If Button3.Visible = True Then
                    ' SetNew 0 is a stored slip, and Data_Init sets -1 for a new one. On a stored
                    ' slip that is unedited, the action deletes it. On an edited one, it drops the
                    ' edits and reloads with Data_Set. On a new slip it clears it. Each path goes
                    ' ahead only when POSSX_Msgbox returns 64.
                    Select Case SetNew
                        Case 0
                            If EditFlag = 0 Then
                                If POSSX_Msgbox("このﾃﾞｰﾀを削除しますか？", 17, APPNAME) = 64 Then
                                    Data_Delete(IndexCode)

                                End If
                            Else
                                If POSSX_Msgbox("編集を中止しますか？", 17, APPNAME) = 64 Then
                                    Data_Set(IndexCode)
                                End If
                            End If
                        Case Else
                            If POSSX_Msgbox("このﾃﾞｰﾀを初期化しますか？", 17, APPNAME) = 64 Then
                                Data_Delete(IndexCode)
                            End If
                    End Select
                End If

            Case 4
                If Button4.Visible = True Then
                    If Data_SaveChk(0) = 0 Then
                        ' MoveCounter stops a second move from starting while one is running. It
                        ' is 1 during the move and back to 0 afterwards.
                        If MoveCounter = 0 Then MoveCounter = 1 Else Exit Select
                        RecMovePrevious()
                        MoveCounter = 0
                    End If
                End If

            Case 5
                If Button5.Visible = True Then
                    If Data_SaveChk(0) = 0 Then
                        If MoveCounter = 0 Then MoveCounter = 1 Else Exit Select
                        RecMoveNext()
                        MoveCounter = 0
                    End If

                End If

            Case 6
                If Button7.Visible = True Then
                    ' Drops the last item line: it shrinks NDSize, clears that line's item code,
                    ' passes the empty code to GetSyohin for that slot, redraws, and marks the
                    ' slip edited with EditFlag -1.
                    If NDSize > 0 Then
                        NDSize = NDSize - 1
                        With ND(NDSize)
                            .ItemCode = ""

                            GetSyohin(.ItemCode, NDSize)
                        End With

                        DataViewSCR()
                        DataView()
                        DataViewColor()
                        EditFlag = -1

                        CommandButtonView()
                        TextBox(St).Focus()
                    End If
                End If

            Case 99
                If Button1.Visible = True Then
                    If Data_SaveChk(0) = 0 Then
                        ' Closes with DialogResult Cancel and Cfg.YesNo -1, and only after the
                        ' save check returns 0.
                        Cfg.YesNo = -1
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    End If
                End If

        End Select
    End Sub

    Private Sub Wnd_POS_Regi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Double buffering with user painting stops flicker when the form repaints on resize.
            SetStyle(ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.DoubleBuffer, True)
            SetStyle(ControlStyles.UserPaint, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            Text = "miniPOS for " & APPNAME & " 6.041"
            Cursor = Cursors.WaitCursor

            Icon = ProductMode_SetIcon()

            BackColor = Color_B


            ' ReDim uses Controls.Count as the upper bound, so each array has one slot more than
            ' there are controls. These arrays must exist before SetControls runs.
            ObjectSize = Controls.Count
            ReDim CObject(ObjectSize)
            ReDim Cx1(ObjectSize)
            ReDim Cx2(ObjectSize)
            ReDim Cy1(ObjectSize)
            ReDim Cy2(ObjectSize)
            ReDim CFont(ObjectSize)

            SetControls()

            Me.Invalidate()

            WndButtonPOSInitialize(Me, 1)

            ' Applies the geometry worked out in the Show overload.
            Location = New Point(BLeft, BTop)
            Size = New Size(BWidth, BHeight)

            ' These values define the text-box layout used by cursor moves, lookups and scanning.
            ' Boxes 1 to 8 are header fields, and 9 to 16 are four item rows of two fields each.
            DOffset = 9
            DFields = 2
            TxtStart = 1
            TxtEnd = 16

            PointEnabled = 1
            PointP1 = Val(SystemValueGet("初期値_P"))
            ' PointEnabled is fixed at 1, so only the P setting decides the mode. 3 hides the
            ' point label, 1 gives mode 1, and any other value gives mode 2.
            If PointEnabled = 0 Or PointP1 = 3 Then
                PointLbl.Visible = False
                DefPointMode = 0
            Else
                PointLbl.Visible = True
                If PointP1 = 1 Then
                    DefPointMode = 1
                Else
                    DefPointMode = 2
                End If
            End If

            TaxFrec = Val(SystemValueGet("初期値_税端数処理"))
            PointYen = Val(SystemValueGet("初期値_P1"))
            PointPoint = Val(SystemValueGet("初期値_P2"))
            PointZeiMode = Val(SystemValueGet("初期値_P3"))
            TankaRendo = Val(SystemValueGet("売価連動モード"))

            Select Case Cfg.UriWorkTimeMode
                ' Mode 2 hides the work-time labels and boxes 5 to 8. Cursor moves skip hidden
                ' boxes, so navigation jumps over them too.
                Case 2
                    Label2.Visible = False
                    Label6.Visible = False
                    Label7.Visible = False
                    Label17.Visible = False
                    Label13.Visible = False
                    Label15.Visible = False
                    WokTimeLbl.Visible = False
                    TextBox(5).Visible = False
                    TextBox(6).Visible = False
                    TextBox(7).Visible = False
                    TextBox(8).Visible = False
                Case Else
                    Label2.Visible = True
                    Label6.Visible = True
                    Label7.Visible = True
                    Label17.Visible = True
                    Label13.Visible = True
                    Label15.Visible = True
                    WokTimeLbl.Visible = True
                    TextBox(5).Visible = True
                    TextBox(6).Visible = True
                    TextBox(7).Visible = True
                    TextBox(8).Visible = True
            End Select


            TxtInitialize = 1
            DataSet = 0

            SetWndTabs(Me)


            ' Every grid and header box gets the shared change, focus and preview-key handlers.
            ' Its starting back colour is saved in TxtBkColor, and then it is cleared.
            For iLp As Integer = TxtStart To TxtEnd
                AddHandler TextBox(iLp).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(iLp).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(iLp).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(iLp).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                TxtBkColor(iLp) = TextBox(iLp).BackColor
                TextBox(iLp).Text = ""

                Textbox_ChangeSub(iLp)

            Next iLp

            WindowExitDisable(Me)

            ' Panel1 covers the whole form as a busy overlay, with PB1 and Label14 centred on it.
            ' Both panels start hidden.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            PB1.Visible = False
            Label14.Location = New Point(Panel1.Width / 2 - Label14.Width / 2, PB1.Top - Label14.Height * 2)
            Panel1.Visible = False
            Panel2.Top = Me.Height / 2 - Panel2.Height / 2
            Panel2.Left = Me.Width / 2 - Panel2.Width / 2
            Panel2.Visible = False


            DefDate = Date.Now.ToString("yyyy/MM/dd")

            TksDataSet.DefKeisyo = SystemValueGet("初期値_敬称")

            Cursor = Cursors.Default
            ' KeyPreview lets the form's KeyDown, KeyPress and KeyUp see every key before the
            ' focused text box. The shortcuts and barcode scanning depend on it.
            KeyPreview = True

            ActiveControl = TextBox(TxtInitialize)
            VScrollBar1.Top = 0
            ' The scroll bar is placed beyond the right edge of the form. Its Visible and Value
            ' still control the scrolling logic in cursor moves and scans.
            VScrollBar1.Left = Me.Width + 300
            MoveCounter = 0

            ' Data_Init runs last, once the layout, handlers and settings are in place.
            Data_Init()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Looks up a direct child control by the name plus the index, for example "NLbl3". ZLbl, PLbl
    ''' and ItemLbl below use the same pattern.
    ''' </summary>
    Private Function NLbl(ByVal Index As Integer) As Label
        Return CType(Controls("NLbl" & Index.ToString), Label)
    End Function
    Private Function ZLbl(ByVal Index As Integer) As Label
        Return CType(Controls("ZLbl" & Index.ToString), Label)
    End Function
    Private Function PLbl(ByVal Index As Integer) As Label
        Return CType(Controls("PLbl" & Index.ToString), Label)
    End Function
    Private Function ItemLbl(ByVal Index As Integer) As Label
        Return CType(Controls("ItemLbl" & Index.ToString), Label)
    End Function
    ''' <summary>
    ''' Resets the form for a new slip with a fresh slip number, the shifted current time, an empty
    ''' item list, empty header boxes and the cursor on the first box. Everything runs inside a Try,
    ''' so a failure leaves the form partly reset.
    ''' </summary>
    Private Sub Data_Init()
        Dim iLp As Integer
        Dim WorkDate As Date

        Try
            Label14.Text = "準備中・・・"

            DenNum = GetNewDenNum(IndexCode)

            ' Cfg.PosTimeSPAN shifts the clock in seconds. The shifted time supplies the date and
            ' the hour and minute boxes.
            WorkDate = Date.Now.AddSeconds(Cfg.PosTimeSPAN)
            Date1 = WorkDate.ToString("yyyy/MM/dd")

            Genkin = "1"
            UriClass = UriClass_GetDefault()
            Azukari = ""
            Tsurisen = ""

            Label38.Text = DenNum
            Try
                ' The date is yyyy/MM/dd, so Substring(2, 8) drops the first two year digits and
                ' leaves yy/MM/dd.
                Label39.Text = Date1.Substring(2, 8)
            Catch ex As Exception
            End Try
            TextBox(1).Text = ""
            TextBox(2).Text = ""
            TextBox(3).Text = ""
            TextBox(4).Text = ""
            TextBox(5).Text = ""
            TextBox(6).Text = ""
            TextBox(7).Text = WorkDate.ToString("HH")
            TextBox(8).Text = WorkDate.ToString("mm")

            SetBeforeWorkTime()

            ' Resets all 1001 item slots, 0 to 1000, not just the ones in use.
            For iLp = 0 To 1000
                ND(iLp) = UriDInit()
            Next


            NDSize = 0
            St = 1
            BeforeTksCode = ""
            BeforeDate = ""
            BeforePoint = ""
            BeforeAZukari = ""
            BeforeTsurisen = ""
            ' Scroll position zero puts the first item line on the first grid row before the
            ' redraw.
            Pt = 0

            DataViewSCR()
            DataView()
            DataViewColor()
            TotalCalc()

            St = TxtInitialize
            TextBox(St).Focus()
            TextBox(St).SelectAll()

            EditFlag = 0
            CEditFlag = 0
            gEditFlag = 0

            AddNewLbl.Visible = True
            ' -1 marks the slip as new, which decides the branch FunctionMenu(3) takes.
            SetNew = -1

            CommandButtonView()

            Panel1.Visible = False
            BarScanBuffer = ""

            ' Captured after the boxes are cleared, so Escape and a scan both bring the first box
            ' back to empty.
            TxtBeforeStr = TextBox(St).Text
        Catch ex As Exception
        End Try
    End Sub

End Class
