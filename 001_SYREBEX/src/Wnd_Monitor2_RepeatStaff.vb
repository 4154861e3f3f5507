' A modal form for entering six values. Text box 1, 2 and 6 hold dates, 3 holds a section code, 4
' holds a staff code and 5 holds a month count. ShowDialog stores a mode and a parameter array
' before Load runs. Data_Init then fills the boxes either with defaults or with the caller's
' values. Keyboard handling in KeyDown and PreviewKeyDown moves the shared index St between
' visible boxes and opens lookup dialogs, which return their result through Cfg.WinStr(2).
' FunctionMenu(1) validates the boxes, copies them into Cfg.Monitor2RepeatStaffStr and closes with
' OK, while FunctionMenu(2) closes with Cancel.
Option Strict Off
Option Explicit On

Public Class Wnd_Monitor2_RepeatStaff
    '===================================================================================
    '   クラス内変数宣言
    '===================================================================================
    Private St As Integer
    ''' <summary>
    ''' Set to -1 by every TextChanged and reset to 0 at the end of Data_Init.
    ''' </summary>
    Private EditFlag As Integer
    ''' <summary>
    ''' Modifier flags are 1 while the key was reported held by the last KeyDown or KeyUp, and 0
    ''' otherwise. Pressing Shift raises its own KeyDown, which sets Key_Shift before a following
    ''' Down, Enter or Tab reads it.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    Private TxtInitialize As Integer
    ''' <summary>
    ''' Load sets TxtStart to 1 and TxtEnd to 6. These are the inclusive bounds for navigation,
    ''' handler wiring and the Enter-to-submit test.
    ''' </summary>
    Private TxtStart As Integer
    Private TxtEnd As Integer
    ''' <summary>
    ''' Text the focused box held when focus arrived from a different box. Escape puts it back.
    ''' </summary>
    Private TxtBeforeStr As String
    ''' <summary>
    ''' The last box that gained focus. When the same box regains focus, for example after a lookup
    ''' dialog closes, TxtBeforeStr is kept rather than overwritten.
    ''' </summary>
    Private FocusIndex As Integer
    ''' <summary>
    ''' Original back colors saved in Load for indices 1 to 6. LostFocus restores them after
    ''' GotFocus highlights a box.
    ''' </summary>
    Private wkBackColor(30) As Color
    '-- 20140422
    Private _p(30) As String                    ' パラメーター
    ''' <summary>
    ''' Mode 0 loads default values. Any other value loads _p(1) to _p(6).
    ''' </summary>
    Private _m As Integer                       ' モード
    '===================================================================================
    '   外部公開プロパティ
    '===================================================================================
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, _
                                         ByVal m As Integer, ByVal p() As String) As System.Windows.Forms.DialogResult
        ' p must have an upper bound of at least 30, or the copy throws. The copy and _m must be
        ' set before MyBase.ShowDialog, because Load and Data_Init run inside that call.
        Dim i As Integer
        For i = 0 To 30
            _p(i) = p(i)
        Next
        _m = m
        Return MyBase.ShowDialog(Owner)
    End Function
    '===================================================================================
    '   クラス内サブルーチン
    '===================================================================================
    Private Sub Wnd_Monitor2_RepeatStaff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is enabled in Load, so this handler sees keys before the focused text box
        ' does. endflag becomes -1 (&HFFFFFFFF as Integer) when a lookup dialog was opened. In
        ' that case the modifier flags are cleared instead of recorded.
        Dim endflag As Integer
        endflag = 0
        Select Case e.KeyCode
            Case Keys.Escape                                 'ESCキー            
                ' Restores the text captured on focus entry and puts the caret at its end.
                TextBox(St).Text = TxtBeforeStr              '以前の入力文字を表示
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up                                     '↑
                RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down                                   '↓
                ' Down moves forward, but Shift+Down or Alt+Down opens the lookup for the current
                ' box instead.
                If Key_Shift = 1 Or Key_Alt = 1 Then         'Shift ブランクの場合
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    endflag = &HFFFFFFFF                        'KeyPress の動作停止
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            ' Shift+Enter moves back. On the last box (St >= TxtEnd, i.e. 6) Enter submits, and
            ' elsewhere it moves forward.
            Case Keys.Enter                                  'ENTER
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    If (St >= TxtEnd) Then
                        FunctionMenu(1)
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If

            Case Keys.PageUp                                 '前頁（Shift+↑）
                ' Focus alone is enough here, because TextBox_GotFocus updates St.
                TextBox(TxtStart).Focus()

            Case Keys.PageDown                               '後頁（Shift+↓）
                TextBox(TxtEnd).Focus()

            Case Keys.F1                                     'F1

            Case Keys.F2                                     'F2
                ' F2 toggles between selecting all text and placing the caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F3                                     'F3

            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                endflag = &HFFFFFFFF                                '自己発生のKeyPress を停止する。

            Case Keys.F5                                     'F5

            Case Keys.F6                                     'F6

            Case Keys.F7                                     'F7
                FunctionMenu(1)

            Case Keys.F8                                     'F8

            Case Keys.F9                                     'F9
                ' Ctrl+Shift+F9 recenters the window. Plain F9, or F9 with only one of those
                ' modifiers, cancels the dialog.
                If ((e.KeyData And Keys.Shift) = Keys.Shift) And ((e.KeyData And Keys.Control) = Keys.Control) Then      ' ShiftキーおよびCTRLキーの状態
                    WindowSetCenter(Me)                         ' 画面サイズの復元（画面中央）
                Else
                    FunctionMenu(2)
                End If

            Case Keys.F10                                    'F10

            Case Keys.End                                    'End(Shift)
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    endflag = &HFFFFFFFF                        'KeyPress の動作停止
                End If
        End Select

        ' Records the modifiers of this event so the next key can read them.
        If (endflag = 0) Then
            Key_Shift = 0
            If ((e.KeyData And Keys.Shift) = Keys.Shift) Then    ' Shiftキーの状態
                Key_Shift = 1
            End If

            Key_Alt = 0
            If ((e.KeyData And Keys.Alt) = Keys.Alt) Then        ' Alt の状態
                Key_Alt = 1
            End If

            Key_Ctrl = 0
            If ((e.KeyData And Keys.Control) = Keys.Control) Then ' CTRLキーの状態
                Key_Ctrl = 1
            End If
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If
    End Sub

    ''' <summary>
    ''' MoveKey 0 moves forward and 1 moves backward. The helper CursorMove is called repeatedly
    ''' until it returns a visible box or the bound is reached. The caller then focuses TextBox(St).
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim Cnt As Integer

        Select Case St
            Case 4
                ' When leaving box 4 by keyboard navigation and Cfg.StaffSearchCodeMode is 0, the
                ' typed text is replaced by Staff_Search's result. Leaving the box with the mouse
                ' skips this.
                If Cfg.StaffSearchCodeMode = 0 Then
                    TextBox(St).Text = Staff_Search(Me, TextBox(St).Text)
                End If
        End Select

        Cnt = St
        'CursorMove(存在するテキストまで移動) 
        Select Case MoveKey
            Case 0
                While Cnt < TxtEnd
                    Cnt = CursorMove(Cnt, 0, TxtStart, TxtEnd)
                    If (TextBox(Cnt).Visible) Then
                        Exit While
                    End If
                End While
                ' If the box reached at the bound is hidden, St is unchanged, so focus returns to
                ' the current box.
                If (TextBox(Cnt).Visible) Then
                    St = Cnt
                End If
            Case 1
                While Cnt > TxtStart
                    Cnt = CursorMove(Cnt, 1, TxtStart, TxtEnd)
                    If (TextBox(Cnt).Visible) Then
                        Exit While
                    End If
                End While
                If (TextBox(Cnt).Visible) Then
                    St = Cnt
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog matching the box index. On acceptance it copies the shared result
    ''' slot Cfg.WinStr(2) into the box, and in every case it selects the box's text. Box 5 has no
    ''' lookup, and any exception is ignored.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index

                Case 1, 2
                    Dim dlg As New Wnd_Calender()

                    ' The calendar is placed at an offset from this form's top-left corner. Its
                    ' return value is used directly as the acceptance test.
                    If dlg.ShowDialog(Me, Me.Left + 130, Me.Top + 63) Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 3
                    Dim dlg As New Wnd_SectionSearch()
                    If dlg.ShowDialog(Me, 1) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 4
                    Dim dlg As New Wnd_StaffSearch()
                    If dlg.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 6
                    Dim dlg As New Wnd_Calender()
                    If dlg.ShowDialog(Me, Me.Left + 130, Me.Top + 63) Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_Monitor2_RepeatStaff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape characters are marked handled so they do not reach the text box as
        ' input; their actions happen in KeyDown.
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If AscW(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the modifier flags from the released key's KeyData. This keeps the flags in line
    ''' with key releases between KeyDown events.
    ''' </summary>
    Private Sub Wnd_Monitor2_RepeatStaff_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0
            If ((e.KeyData And Keys.Shift) = Keys.Shift) Then
                Key_Shift = 1
            End If

            Key_Alt = 0
            If ((e.KeyData And Keys.Alt) = Keys.Alt) Then      ' メニューキーの状態
                Key_Alt = 1
            End If

            Key_Ctrl = 0
            If ((e.KeyData And Keys.Control) = Keys.Control) Then ' CTRLキーの状態
                Key_Ctrl = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_Monitor2_RepeatStaff_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '========================================================================
            '   初期処理
            '========================================================================

            ' マウスポインタをビジー状態にする
            Me.Cursor = Cursors.WaitCursor
            '-- 製品モードに応じたアイコンを設定
            Me.Icon = ProductMode_SetIcon()

            ' TxtInitialize is the box that gets focus first.
            TxtStart = 1
            TxtEnd = 6
            TxtInitialize = 1

            '  すべてのコントロールのタブストップをFalseにする
            SetWndTabs(Me)
            '  テキストボックスのイベントを指定する
            Dim Index As Integer
            ' Handlers are attached in code for boxes 1 to 6 only. Back colors are saved before
            ' any focus highlight can change them. Clearing the text and calling TextBox_ChangeSub
            ' refreshes the RefTxt name labels.
            For Index = TxtStart To TxtEnd
                AddHandler TextBox(Index).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Index).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                wkBackColor(Index) = TextBox(Index).BackColor
                TextBox(Index).Text = ""
                TextBox_ChangeSub(Index)
            Next

            '-------------------------------------------------------------------------
            '   画面初期化
            '-------------------------------------------------------------------------
            Call Data_Init()

            ' コントロールボックスを非表示にする
            WindowExitDisable(Me)

            ' ファンクションキーの初期化
            WndButtonInitialize(Me, 1)

            '  ビジー状態を解除する
            Me.Cursor = Cursors.Default

            ' キー制御を有効にする
            KeyPreview = True
            ' フォーカス制御
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' Breaks into the debugger only when one is attached. Otherwise load errors are
            ' ignored.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Filling the boxes fires TextChanged, which sets EditFlag to -1. EditFlag is therefore reset
    ''' to 0 after the boxes are filled.
    ''' </summary>
    Private Sub Data_Init()
        Dim i As Integer
        Select Case _m
            Case 0
                Try
                    TextBox(1).Text = ""        '開始日
                    TextBox(2).Text = ""        '終了日
                    TextBox(3).Text = ""        '部門コード
                    TextBox(4).Text = ""        'スタッフコード
                    TextBox(5).Text = "3"       '平均計算
                    ' The default date comes from the local clock in yyyy/MM/dd form.
                    TextBox(6).Text = Date.Now.ToString("yyyy/MM/dd")   '基準日
                Catch ex As Exception

                End Try
            Case Else
                For i = 1 To 6
                    TextBox(i).Text = _p(i)
                Next
        End Select
        EditFlag = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Focusing first lets GotFocus record St and TxtBeforeStr before the lookup changes the
        ' text, so Escape can still revert it.
        St = 1              '開始日
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        St = 2              '終了日
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        St = 3              '部門コード
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        St = 4              'スタッフコード
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        St = 6              '基準日
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' Index 1 validates and submits, index 2 cancels, and any other index does nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                '入力データチェック-------------------------------------------------
                TextBox(1).Text = GetYYMMDD(TextBox(1).Text, 0)
                TextBox(2).Text = GetYYMMDD(TextBox(2).Text, 0)
                TextBox(6).Text = GetYYMMDD(TextBox(6).Text, 0)
                ' Each failed check shows a message, focuses the offending box and returns without
                ' closing. The date boxes are first normalized by GetYYMMDD, so IsDate tests the
                ' normalized text.
                If IsDate(TextBox(1).Text) = False Then
                    SX_Msgbox("日付が無効です", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                End If
                If IsDate(TextBox(2).Text) = False Then
                    SX_Msgbox("日付が無効です", 8, APPNAME)
                    TextBox(2).Focus()
                    Exit Sub
                End If
                ' An empty code is accepted. VB's And does not short-circuit, so
                ' Section_ChkEnabled is called even for empty text.
                If TextBox(3).Text.Length > 0 And Section_ChkEnabled(TextBox(3).Text) = False Then
                    SX_Msgbox("無効な部門コードです", 8, APPNAME)
                    TextBox(3).Focus()
                    Exit Sub
                End If
                If TextBox(4).Text.Length > 0 And Staff_ChkEnabled(TextBox(4).Text) = False Then
                    SX_Msgbox("無効なスタッフコードです", 8, APPNAME)
                    TextBox(4).Focus()
                    Exit Sub
                End If

                ' Val returns 0 for non-numeric text, so such text fails the check. "13" is
                ' rejected, "12" passes, and "3.5" also passes because 3.5 lies within 1 to 12.
                If Val(TextBox(5).Text) < 1 Or Val(TextBox(5).Text) > 12 Then
                    SX_Msgbox("平均計算月数は 1ヶ月～12ヶ月で指定してください", 8, APPNAME)
                    TextBox(5).Focus()
                    Exit Sub
                End If
                If IsDate(TextBox(6).Text) = False Then
                    SX_Msgbox("基準日が無効です", 8, APPNAME)
                    TextBox(6).Focus()
                    Exit Sub
                End If

                Dim i As Integer
                ' The caller reads the six accepted values from Cfg.Monitor2RepeatStaffStr(1) to
                ' (6). Cancel leaves that array untouched.
                For i = 1 To 6
                    Cfg.Monitor2RepeatStaffStr(i) = TextBox(i).Text
                Next

                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Finds a control by the name "TextBox" plus the index among the form's direct child controls.
    ''' If no such name exists, the lookup yields Nothing.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return CType(Me.Controls("TextBox" & index.ToString()), TextBox)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim NAME, SYS As String
        Dim KeyIndex As Integer
        Dim s As TextBox
        s = CType(sender, TextBox)
        NAME = CStr(s.Name)
        'コントロール名の前部に使用するシステム名のサイズを取得
        SYS = "TextBox"
        ' The box index is parsed from the name suffix, so "TextBox4" gives 4.
        KeyIndex = CInt(NAME.Substring(SYS.Length, NAME.Length - SYS.Length))
        Try
            TextBox(KeyIndex).TabIndex = 0
            ' TabStop is enabled only while a box has focus. LostFocus turns it off again.
            TextBox(KeyIndex).TabStop = True
            Select Case KeyIndex
                Case 4
                    ' For box 4, the IME is turned off when Cfg.StaffSearchCodeMode is 1 and set
                    ' to half-width katakana otherwise.
                    If Cfg.StaffSearchCodeMode = 1 Then
                        TextBox(KeyIndex).ImeMode = ImeMode.Off
                    Else
                        TextBox(KeyIndex).ImeMode = ImeMode.KatakanaHalf
                    End If
            End Select

            If FocusIndex <> KeyIndex Then
                TxtBeforeStr = TextBox(KeyIndex).Text
                FocusIndex = KeyIndex
            End If
            ' Highlights the focused box. LostFocus restores the color saved in wkBackColor.
            TextBox(KeyIndex).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(KeyIndex).SelectAll()
            St = KeyIndex
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim NAME, SYS As String
        Dim s As TextBox
        Dim KeyIndex As Integer
        s = CType(sender, TextBox)
        NAME = CStr(s.Name)
        'コントロール名の前部に使用するシステム名のサイズを取得
        SYS = "TextBox"
        KeyIndex = CInt(NAME.Substring(SYS.Length, NAME.Length - SYS.Length))
        Try
            ' Refreshes the name label for boxes 3 and 4 and marks the form as edited.
            TextBox_ChangeSub(KeyIndex)
            EditFlag = -1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        Select Case Index
            Case 3
                ' Shows the names that Section_GetName and Staff_GetName return for the codes in
                ' boxes 3 and 4.
                RefTxt1.Text = Section_GetName(TextBox(Index).Text)
            Case 4
                RefTxt2.Text = Staff_GetName(TextBox(Index).Text)
        End Select
    End Sub

    'Leaveイベント
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim NAME, SYS As String
        Dim s As TextBox
        Dim KeyIndex As Integer
        s = CType(sender, TextBox)
        NAME = CStr(s.Name)
        'コントロール名の前部に使用するシステム名のサイズを取得
        SYS = "TextBox"
        KeyIndex = CInt(NAME.Substring(SYS.Length, NAME.Length - SYS.Length))
        ' Restores the saved color and turns TabStop off again. Date boxes 1, 2 and 6 are
        ' normalized through GetYYMMDD whenever they lose focus.
        TextBox(KeyIndex).BackColor = wkBackColor(KeyIndex)
        TextBox(KeyIndex).TabStop = False
        Select Case KeyIndex
            Case 1, 2
                TextBox(KeyIndex).Text = GetYYMMDD(TextBox(KeyIndex).Text, 0)

            Case 6
                TextBox(KeyIndex).Text = GetYYMMDD(TextBox(KeyIndex).Text, 0)

        End Select
    End Sub

    'コントロール上でのキー操作を感知する
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim NAME, SYS As String
        Dim s As TextBox
        Dim KeyIndex As Integer
        s = CType(sender, TextBox)
        NAME = CStr(s.Name)
        'コントロール名の前部に使用するシステム名のサイズを取得
        SYS = "TextBox"
        KeyIndex = CInt(NAME.Substring(SYS.Length, NAME.Length - SYS.Length))
        Try
            Select Case e.KeyCode
                ' Tab is handled here with the same navigation as the arrow keys, so hidden boxes
                ' are skipped. Shift+Tab moves backward.
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                    Else
                        RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
            End Select
        Catch ex As Exception
        End Try
    End Sub
End Class
