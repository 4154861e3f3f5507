''' <summary>
''' Edits one reservation and returns the result through the shared Cfg.ReserveWndStr array rather
''' than a return value. The caller opens it with the overloaded Show, which fills TextBox1–7, sets
''' slot 10 to "9" (editing) and shows the delete button only in correction mode. Buttons and
''' function keys all pass through FunctionMenu. On save, FunctionMenu validates with Data_SaveChk,
''' writes slots 0–8 and the action code, and then closes. FormClosing turns a still-"9" slot into
''' "-1", so the caller can tell a cancel. FormClosed then calls the owner's Wnd_Reserve_Activated
''' so it reads the result. The field St tracks which box, 1–7, has focus.
''' </summary>
Public Class Wnd_Reserve_Edit
    Dim WNDNAME As String = "予約の編集"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"
    ''' <summary>
    ''' Holds each box's own background colour, indexed by box number, and restores it after the
    ''' focus highlight. Only indexes 1–7 are filled.
    ''' </summary>
    Dim TxtBkColor(10) As Color
    ''' <summary>
    ''' Holds the number, 1–7, of the box with focus. TextBox_GotFocus sets it, and Enter and F4 use
    ''' it.
    ''' </summary>
    Dim St As Integer
    Dim EditMode As Integer         ' 0:新規  1:訂正
    Dim ReserveID As String
    ''' <summary>
    ''' Holds the department code supplied by the caller. If it is still blank at save time, it is
    ''' taken from the staff code.
    ''' </summary>
    Dim SectionCode As String
    Dim Key_Shift As Integer

    ''' <summary>
    ''' 予約の入力画面を開く。結果は閉じるときに Cfg.ReserveWndStr に入る：
    ''' (0) ID、(1)日付 (2)開始 (3)終了 (4)顧客コード (5)顧客名 (6)担当 (7)部門 (8)メモ、
    ''' (10) 0:追加 1:訂正 2:削除 9:編集中 -1:中止
    ''' </summary>
    Public Overloads Sub Show(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Mode As Integer,
                              ByVal ID As String, ByVal Date1 As String,
                              ByVal StartTime As String, ByVal EndTime As String,
                              ByVal TksCode As String, ByVal TksName As String,
                              ByVal StaffCode As String, ByVal _SectionCode As String,
                              ByVal Memo As String)
        EditMode = Mode
        ReserveID = ID
        SectionCode = _SectionCode
        ' "9" marks the window as open with no decision yet. Either a save or delete replaces it,
        ' or FormClosing turns it into "-1".
        Cfg.ReserveWndStr(10) = "9"
        ' A blank date means today, as when a new reservation is opened without a date.
        TextBox(1).Text = If(Date1 = "", Date.Now.ToString("yyyy/MM/dd"), Date1)
        TextBox(2).Text = Trim(StartTime)
        TextBox(3).Text = Trim(EndTime)
        TextBox(4).Text = TksCode
        TextBox(5).Text = TksName
        TextBox(6).Text = StaffCode
        TextBox(7).Text = Memo
        Button3.Visible = (Mode = 1)
        ' When the window is already visible, Show only reloads the fields and does not open it
        ' again.
        If Me.Visible = False Then
            Show(Owner)
        End If
        St = 1
        TextBox(St).Focus()
    End Sub

    Private Sub Wnd_Reserve_Edit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ProductMode_SetIcon()
        Text = APPNAME & "(" & WNDNAME & ")"
        ' TxtBkColor is filled in this loop, so the highlight colour set on GotFocus can be undone
        ' on LostFocus.
        For i As Integer = 1 To 7
            TxtBkColor(i) = TextBox(i).BackColor
            AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
            AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
        Next
        ' These handlers are attached in Load, so the values that Show wrote before the first
        ' display do not trigger them. That is why StaffLbl is set by hand on the next line. A
        ' later Show on the open window does trigger them.
        AddHandler TextBox(4).TextChanged, AddressOf TextBox4_Change
        AddHandler TextBox(6).TextChanged, AddressOf TextBox6_Change
        StaffLbl.Text = Staff_GetName(TextBox(6).Text)
    End Sub

    Private Sub Wnd_Reserve_Edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' 登録・削除せずに閉じたときは中止
        If Cfg.ReserveWndStr(10) = "9" Then Cfg.ReserveWndStr(10) = "-1"
    End Sub

    Private Sub Wnd_Reserve_Edit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' 窓マネージャのない Mono では閉じても予約表に Activated が来ないので、ここで結果を取らせる
        If TypeOf Owner Is Wnd_Reserve Then CType(Owner, Wnd_Reserve).Wnd_Reserve_Activated(Owner, EventArgs.Empty)
    End Sub

    Private Sub Wnd_Reserve_Edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Shift is read again on every key press.
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter moves to the next box, or the previous one with Shift, through CursorMove
                ' limited to 1–7. In the memo box 7, Enter is not handled here and reaches the
                ' text box.
                If St <> 7 Then
                    If Key_Shift = 1 Then St = CursorMove(St, 1, 1, 7) Else St = CursorMove(St, 0, 1, 7)
                    TextBox(St).Focus()
                    e.Handled = True
                End If
            Case Keys.F3
                FunctionMenu(3)
            Case Keys.F4
                ' F4 opens a lookup only for box 4 (customer) or box 6 (staff). Any other box just
                ' gets focus back.
                RefarenceInput(St)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9, Keys.Escape
                FunctionMenu(2)
        End Select
    End Sub

    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Finds the control named "TextBox" plus the number, for example "TextBox6".
        Return CType(Me.Controls("TextBox" & index.ToString), System.Windows.Forms.TextBox)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, System.Windows.Forms.TextBox).Name
        ' The box number comes from the digits after "TextBox" in the control's name, so
        ' "TextBox6" gives 6.
        St = CInt(wkstr.Substring("TextBox".Length))
        TextBox(St).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
        TextBox(St).SelectAll()
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim index As Integer = CInt(wkstr.Substring("TextBox".Length))
        TextBox(index).BackColor = TxtBkColor(index)
    End Sub

    Private Sub TextBox4_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The name is overwritten only when Tks_ChkEnabled accepts the code, so a partly typed
        ' code leaves a typed name alone.
        If Tks_ChkEnabled(TextBox(4).Text) Then TextBox(5).Text = Tks_GetName(TextBox(4).Text)
    End Sub

    Private Sub TextBox6_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        StaffLbl.Text = Staff_GetName(TextBox(6).Text)
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Select Case Index
            Case 4
                Dim f As New Wnd_TksSearch
                ' The search dialog returns the chosen code in Cfg.WinStr(2).
                If f.ShowDialog(Me, 1, "", "") = Windows.Forms.DialogResult.OK Then TextBox(4).Text = Cfg.WinStr(2)
                ' This also runs after a cancelled search, so the name is refreshed from whatever
                ' code is in box 4.
                If Tks_ChkEnabled(TextBox(4).Text) Then TextBox(5).Text = Tks_GetName(TextBox(4).Text)
            Case 6
                Dim f As New Wnd_StaffSearch
                ' Writing box 6 triggers TextBox6_Change, which updates StaffLbl.
                If f.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then TextBox(6).Text = Cfg.WinStr(2)
        End Select
        TextBox(Index).Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        RefarenceInput(4)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        RefarenceInput(6)
    End Sub

    ''' <summary>
    ''' 1:登録  2:閉じる  3:削除。登録は入力を確かめて Cfg.ReserveWndStr に書いて閉じる。
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' Results are written only when the check returns 0. On -1 the window stays open,
                ' with focus on the first box that failed.
                If Data_SaveChk() = 0 Then
                    ' A code entered without a name gets its looked-up name, so slot 5 carries a
                    ' name.
                    If TextBox(4).Text.Length > 0 And TextBox(5).Text.Length = 0 Then TextBox(5).Text = Tks_GetName(TextBox(4).Text)
                    If SectionCode = "" Then SectionCode = Staff_GetSection(TextBox(6).Text)
                    Cfg.ReserveWndStr(0) = ReserveID
                    Cfg.ReserveWndStr(1) = CDate(TextBox(1).Text).ToString("yyyy/MM/dd")
                    ' Both times are stored in "HH:MM" form by TimeStr, so "930" becomes "09:30".
                    Cfg.ReserveWndStr(2) = TimeStr(TextBox(2).Text)
                    Cfg.ReserveWndStr(3) = TimeStr(TextBox(3).Text)
                    Cfg.ReserveWndStr(4) = TextBox(4).Text
                    Cfg.ReserveWndStr(5) = TextBox(5).Text
                    Cfg.ReserveWndStr(6) = TextBox(6).Text
                    Cfg.ReserveWndStr(7) = SectionCode
                    Cfg.ReserveWndStr(8) = TextBox(7).Text
                    ' The action code 0 (add) or 1 (correction) replaces "9", so FormClosing does
                    ' not mark this close as cancelled.
                    Cfg.ReserveWndStr(10) = EditMode.ToString
                    Close()
                End If
            Case 2
                Close()
            Case 3
                ' Delete works only in correction mode, and only when the confirmation SX_Msgbox
                ' returns 64.
                If EditMode = 1 Then
                    If SX_Msgbox("この予約を削除しますか？", 17, MSGBOXAPPNAME) = 64 Then
                        Cfg.ReserveWndStr(0) = ReserveID
                        Cfg.ReserveWndStr(10) = "2"
                        Close()
                    End If
                End If
        End Select
    End Sub

    '"H:M" "HHMM" を "HH:MM" にする。読めないときは空文字
    Private Function TimeStr(ByVal S As String) As String
        Dim h As Integer
        Dim m As Integer
        ' Full-width characters become narrow first, so "１０：３０" is read like "10:30".
        S = StrConv(Trim(S), VbStrConv.Narrow)
        If S.Contains(":") Then
            ' Val reads the leading digits of each part, so "9:5" gives h 9 and m 5, returned as
            ' "09:05".
            h = Val(S.Substring(0, S.IndexOf(":")))
            m = Val(S.Substring(S.IndexOf(":") + 1))
        ElseIf S.Length >= 3 And IsNumeric(S) Then
            ' Without a colon, the last two digits are the minutes: "930" becomes "09:30" and
            ' "1745" becomes "17:45". Input shorter than three characters returns "".
            h = Val(S.Substring(0, S.Length - 2))
            m = Val(S.Substring(S.Length - 2))
        Else
            Return ""
        End If
        ' Values out of range, such as "25:00" or "1260", return "".
        If h < 0 Or h > 23 Or m < 0 Or m > 59 Then Return ""
        Return h.ToString("00") & ":" & m.ToString("00")
    End Function

    Private Function Data_SaveChk() As Integer
        Dim ErrMsg As String = ""
        ' NewSt keeps the first failing box in screen order. All messages are shown together, but
        ' focus goes to the topmost error.
        Dim NewSt As Integer = 0
        If IsDate(TextBox(1).Text) = False Then
            ErrMsg &= "日付が無効です" & Chr(13)
            NewSt = 1
        End If
        If TimeStr(TextBox(2).Text) = "" Then
            ErrMsg &= "開始時間が無効です" & Chr(13)
            If NewSt = 0 Then NewSt = 2
        End If
        ' The "HH:MM" strings compare in time order because both are zero-padded to the same
        ' width, for example "09:30" < "10:00". An end time equal to the start is also rejected.
        If TimeStr(TextBox(3).Text) = "" OrElse TimeStr(TextBox(3).Text) <= TimeStr(TextBox(2).Text) Then
            ErrMsg &= "終了時間が無効です" & Chr(13)
            If NewSt = 0 Then NewSt = 3
        End If
        ' A blank customer code is allowed. A code that is filled in must pass Tks_ChkEnabled.
        If TextBox(4).Text.Length > 0 AndAlso Tks_ChkEnabled(TextBox(4).Text) = False Then
            ErrMsg &= "顧客コードが無効です" & Chr(13)
            If NewSt = 0 Then NewSt = 4
        End If
        ' The customer needs either a code or a typed name. Both errors send focus to box 4.
        If TextBox(4).Text.Length = 0 And TextBox(5).Text.Length = 0 Then
            ErrMsg &= "顧客を入力してください" & Chr(13)
            If NewSt = 0 Then NewSt = 4
        End If
        If Staff_ChkEnabled(TextBox(6).Text) = False Then
            ErrMsg &= "担当コードが無効です" & Chr(13)
            If NewSt = 0 Then NewSt = 6
        End If
        If NewSt <> 0 Then
            SX_Msgbox(ErrMsg, 8, MSGBOXAPPNAME)
            St = NewSt
            TextBox(St).Focus()
            Return -1
        End If
        Return 0
    End Function

End Class
