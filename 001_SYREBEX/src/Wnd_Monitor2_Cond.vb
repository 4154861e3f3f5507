Option Strict Off
Option Explicit On

''' <summary>
''' Conditions of the customer lists (Wnd_Monitor2_New/Next/Lost/LostMonth/Repeat and their _List), saved in
''' the array CondStr() of each (Cfg.Monitor2NewStr, Cfg.Monitor2NextStr, ...):
''' 1/2 date range (first visit or next visit), 3 section, 4 staff, 5/6 age range, 7 sex (1 male, 2 female, 3 all).
''' A list with fewer or other boxes sets TxtEnd and overrides DateBox, CondDefault and CondCheck;
''' a window with more code boxes (Wnd_Monitor3_Cond) also CodeSearch, CodeImeMode, TextBox_ChangeSub and RefarenceInput.
''' </summary>
Public Class Wnd_Monitor2_Cond
    '===================================================================================
    '   クラス内変数宣言
    '===================================================================================
    Protected St As Integer
    ''' <summary>
    ''' EditFlag is set to -1 by any text change. Data_Init sets it back to 0 after the loaded
    ''' values have fired their own TextChanged events.
    ''' </summary>
    Private EditFlag As Integer
    ''' <summary>
    ''' Key_Shift, Key_Alt and Key_Ctrl hold the modifier state from the previous key event, with 1
    ''' meaning held. A chord such as Shift+Down is read from the flags that were set when Shift
    ''' itself went down.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    Private TxtInitialize As Integer
    Private TxtStart As Integer
    ''' <summary>
    ''' A subclass sets TxtEnd in its constructor, which runs before Load. So the handler loop in
    ''' Load and every later loop cover the subclass's boxes: Lost uses 8 and LostMonth uses 5.
    ''' </summary>
    Protected TxtEnd As Integer = 7             ' 欄の数
    Private TxtBeforeStr As String
    ''' <summary>
    ''' Holds each box's own back colour, saved in Load, so that LostFocus can undo the focus
    ''' highlight.
    ''' </summary>
    Private wkBackColor(30) As Color
    ''' <summary>
    ''' Holds the caller's criteria, indexed by box number. When the mode is not 0, entries 1 to
    ''' TxtEnd fill the boxes.
    ''' </summary>
    Private _p(30) As String                    ' パラメーター
    Private _m As Integer                       ' モード
    '===================================================================================
    '   外部公開プロパティ
    '===================================================================================
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, _
                                         ByVal m As Integer, ByVal p() As String) As System.Windows.Forms.DialogResult
        Dim i As Integer
        For i = 0 To 30
            ' p must have at least 31 entries (index 0 to 30), or this copy throws before the
            ' dialog opens.
            _p(i) = p(i)
        Next
        _m = m
        Return MyBase.ShowDialog(Owner)
    End Function
    '===================================================================================
    '   クラス内サブルーチン
    '===================================================================================
    Private Sub Wnd_Monitor2_Cond_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Stays 0 when the key should be handled as usual. It is set non-zero when a picker dialog
        ' was opened, so the modifier flags are cleared below instead of being read from this
        ' event.
        Dim endflag As Integer
        endflag = 0
        Select Case e.KeyCode
            Case Keys.Escape                                 'ESCキー
                ' Esc puts back the text the box held when focus entered it, as saved by
                ' TextBox_GotFocus, and leaves the caret at the end.
                TextBox(St).Text = TxtBeforeStr              '以前の入力文字を表示
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up                                     '↑
                RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down                                   '↓
                ' Down with Shift or Alt held opens the picker for the current box, as F4 does,
                ' instead of moving.
                If Key_Shift = 1 Or Key_Alt = 1 Then         'Shift ブランクの場合
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    endflag = &HFFFFFFFF                        'KeyPress の動作停止
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            Case Keys.Enter                                  'ENTER
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' Enter in the last box confirms, like F7. In any earlier box it moves
                    ' forward, so pressing Enter repeatedly walks through the form and then
                    ' submits.
                    If (St >= TxtEnd) Then
                        FunctionMenu(1)
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If

            Case Keys.PageUp                                 '前頁（Shift+↑）
                ' PageUp and PageDown jump straight to the first and last box, without the
                ' hidden-box skip that RefarenceCursorMove does.
                TextBox(TxtStart).Focus()

            Case Keys.PageDown                               '後頁（Shift+↓）
                TextBox(TxtEnd).Focus()

            Case Keys.F2                                     'F2
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                endflag = &HFFFFFFFF                                '自己発生のKeyPress を停止する。

            Case Keys.F7                                     'F7
                FunctionMenu(1)

            Case Keys.F9                                     'F9
                ' Shift+Ctrl+F9 only recentres the window. Plain F9 cancels and closes.
                If ((e.KeyData And Keys.Shift) = Keys.Shift) And ((e.KeyData And Keys.Control) = Keys.Control) Then      ' ShiftキーおよびCTRLキーの状態
                    WindowSetCenter(Me)                         ' 画面サイズの復元（画面中央）
                Else
                    FunctionMenu(2)
                End If

            Case Keys.End                                    'End(Shift)
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    endflag = &HFFFFFFFF                        'KeyPress の動作停止
                End If
        End Select

        ' The flags take the modifiers of this key event, so a key that follows while Shift is
        ' held sees Key_Shift = 1.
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
            ' After a picker dialog all flags are cleared, so the next key is not treated as
            ' shifted.
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If
    End Sub

    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim Cnt As Integer

        ' CodeSearch runs before the move so the box being left is converted first, for example a
        ' kana name in the staff box becoming a code.
        CodeSearch(St)

        Cnt = St
        'CursorMove(存在するテキストまで移動) 
        Select Case MoveKey
            Case 0
                ' Steps forward one box at a time until it reaches a visible box or TxtEnd, so
                ' hidden boxes are skipped. If the box it stops on is not visible, St keeps its
                ' old value.
                While Cnt < TxtEnd
                    Cnt = CursorMove(Cnt, 0, TxtStart, TxtEnd)
                    If (TextBox(Cnt).Visible) Then
                        Exit While
                    End If
                End While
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
    ''' コードの欄を離れるとき、カナで探す設定ならコードに直す
    ''' </summary>
    Protected Overridable Sub CodeSearch(ByVal Index As Integer)
        Select Case Index
            Case 4
                ' Box 4 is converted only when StaffSearchCodeMode is 0. That is the same setting
                ' under which CodeImeMode gives the box half-width katakana input.
                If Cfg.StaffSearchCodeMode = 0 Then
                    TextBox(Index).Text = Staff_Search(Me, TextBox(Index).Text)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' 欄の選択画面（F4・▼）
    ''' </summary>
    Protected Overridable Sub RefarenceInput(ByVal Index As Integer)
        Try
            ' Date boxes open the calendar at a fixed offset from the form's top-left corner. The
            ' chosen value comes back through Cfg.WinStr(2), as it does for the section and staff
            ' pickers below.
            If DateBox(Index) Then
                Dim dlg As New Wnd_Calender()
                If dlg.ShowDialog(Me, Me.Left + 130, Me.Top + 63) Then
                    TextBox(Index).Text = Cfg.WinStr(2)
                End If
                ' The text is selected whether or not a date was chosen, so typing replaces it.
                TextBox(Index).SelectAll()
            End If
            ' This Select is separate from the date check above, so a box that is both a date box
            ' and 3 or 4 would open both dialogs.
            Select Case Index

                Case 3
                    Dim dlg As New Wnd_SectionSearch()
                    ' The box changes only when the picker returns OK. On cancel the old text
                    ' stays, selected.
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

            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_Monitor2_Cond_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Esc already did their work in KeyDown. Marking the KeyPress as handled keeps
        ' the focused box from receiving the character.
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If AscW(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_Monitor2_Cond_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' The flags are refreshed from the modifiers reported with the released key, so
            ' letting go of Shift returns Key_Shift to 0.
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

    Private Sub Wnd_Monitor2_Cond_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '========================================================================
            '   初期処理
            '========================================================================

            ' マウスポインタをビジー状態にする
            Me.Cursor = Cursors.WaitCursor
            '-- 製品モードに応じたアイコンを設定
            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1
            TxtInitialize = 1

            '  すべてのコントロールのタブストップをFalseにする
            SetWndTabs(Me)
            '  テキストボックスのイベントを指定する
            Dim Index As Integer
            ' Handlers are attached here rather than in the designer, so boxes that a subclass
            ' adds in its constructor, such as TextBox8, are wired the same way.
            For Index = TxtStart To TxtEnd
                AddHandler TextBox(Index).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Index).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                wkBackColor(Index) = TextBox(Index).BackColor
                ' Clearing the text fires TextChanged, and TextBox_ChangeSub clears the name
                ' labels beside the code boxes. Data_Init fills in the real values afterwards.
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
        End Try
    End Sub

    Private Sub Data_Init()
        Dim i As Integer
        ' For example, Wnd_Monitor2_Next_List opens the dialog with mode 1 and its copy of
        ' Cfg.Monitor2NextStr, so the boxes show the saved criteria. Mode 0 shows CondDefault
        ' instead, such as "3" in the sex box.
        Select Case _m
            Case 0
                For i = 1 To TxtEnd
                    TextBox(i).Text = CondDefault(i)
                Next
            Case Else
                For i = 1 To TxtEnd
                    TextBox(i).Text = _p(i)
                Next
        End Select
        ' Setting the texts above fires TextChanged, which sets EditFlag to -1. It is reset here
        ' so the form counts as unedited.
        EditFlag = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Each ▼ button sets St first, because RefarenceInput and the later key handling act on
        ' the box that St names.
        St = 1              '期間開始
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        St = 2              '期間終了
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        St = 3              '部門
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        St = 4              'スタッフ
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Protected Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                '入力データチェック-------------------------------------------------
                Dim i As Integer
                For i = 1 To TxtEnd
                    ' Dates are normalised before checking, so each date box is validated and
                    ' saved in the form that GetYYMMDD returns.
                    If DateBox(i) Then TextBox(i).Text = GetYYMMDD(TextBox(i).Text, 0)
                Next
                Dim Msg As String
                For i = 1 To TxtEnd
                    ' The first failing box stops the loop. Its message is shown, focus moves
                    ' there and nothing is saved.
                    Msg = CondCheck(i)
                    If Msg <> "" Then
                        SX_Msgbox(Msg, 8, APPNAME)
                        TextBox(i).Focus()
                        Exit Sub
                    End If
                Next
                ' Runs only when box 2 is a date box and neither box is empty. The two dates are
                ' compared as text after the normalising step above.
                If DateBox(2) And TextBox(1).Text.Length > 0 And TextBox(2).Text.Length > 0 And TextBox(1).Text > TextBox(2).Text Then
                    SX_Msgbox("期間の指定が逆です", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                End If
                ' Skipped when TxtEnd is below 7, as in LostMonth where box 6 is hidden. Ages are
                ' compared by Val, so "9" and "10" order as numbers.
                If TxtEnd >= 7 And TextBox(5).Text.Length > 0 And TextBox(6).Text.Length > 0 And Val(TextBox(5).Text) > Val(TextBox(6).Text) Then
                    SX_Msgbox("年齢の指定が逆です", 8, APPNAME)
                    TextBox(5).Focus()
                    Exit Sub
                End If

                For i = 1 To TxtEnd
                    ' Written only after every check has passed, into the Cfg array that the
                    ' subclass returns; the list window reads its criteria from there.
                    CondStr()(i) = TextBox(i).Text
                Next

                ' Setting DialogResult makes ShowDialog in the caller return OK, and Close ends
                ' the modal loop.
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' 条件を書く先（リストごとの Cfg の配列）
    ''' </summary>
    Protected Overridable Function CondStr() As String()
        Return Nothing
    End Function

    ''' <summary>
    ''' 日付の欄（カレンダーで選び、yyyy/MM/dd に直す）
    ''' </summary>
    Protected Overridable Function DateBox(ByVal Index As Integer) As Boolean
        ' In the base layout, boxes 1 and 2 are the date range. Wnd_Monitor2_Lost changes this to
        ' 1 and 8.
        Return Index = 1 Or Index = 2
    End Function

    ''' <summary>
    ''' 欄の初期値
    ''' </summary>
    Protected Overridable Function CondDefault(ByVal Index As Integer) As String
        If Index = 7 Then Return "3" '性別
        Return ""
    End Function

    ''' <summary>
    ''' 欄の検査。無効ならそのメッセージを返す
    ''' </summary>
    Protected Overridable Function CondCheck(ByVal Index As Integer) As String
        Select Case Index
            Case 1, 2
                ' Both base dates are required, because IsDate is false for empty text.
                If IsDate(TextBox(Index).Text) = False Then Return "日付が無効です"
            Case 3
                ' An empty section or staff code passes and means no filter. A non-empty code must
                ' be accepted by Section_ChkEnabled or Staff_ChkEnabled.
                If TextBox(3).Text.Length > 0 And Section_ChkEnabled(TextBox(3).Text) = False Then Return "無効な部門コードです"
            Case 4
                If TextBox(4).Text.Length > 0 And Staff_ChkEnabled(TextBox(4).Text) = False Then Return "無効なスタッフコードです"
            Case 5, 6
                ' Age may be left empty. Otherwise it must be numeric and not negative: "-1" and
                ' "abc" fail, while "0" passes.
                If TextBox(Index).Text.Length > 0 And (IsNumeric(TextBox(Index).Text) = False OrElse Val(TextBox(Index).Text) < 0) Then Return "年齢が無効です"
            Case 7
                ' Val of empty text is 0, so an empty sex box fails this check.
                If Val(TextBox(7).Text) < 1 Or Val(TextBox(7).Text) > 3 Then Return "性別は 1 から 3 で指定して下さい"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' 欄を Designer の単位（AutoScaleDimensions 6×12）の位置と大きさで置く。画面はフォントに合わせて拡大済みなので同じ倍率を掛ける
    ''' </summary>
    Protected Sub Place(ByVal C As Control, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer)
        Dim F As SizeF = CurrentAutoScaleDimensions
        ' Worked example: with CurrentAutoScaleDimensions of 7×14, X = 130 becomes CInt(130 × 7 /
        ' 6) = 152, and H = 23 becomes CInt(23 × 14 / 12) = 27.
        C.SetBounds(CInt(X * F.Width / 6), CInt(Y * F.Height / 12), CInt(W * F.Width / 6), CInt(H * F.Height / 12))
    End Sub

    ''' <summary>
    ''' 画面の高さを H（Designer の単位）にして、F7・F9 をその下端に置く
    ''' </summary>
    Protected Sub CondHeight(ByVal H As Integer)
        ' The two buttons sit 39 units above the new bottom edge. For H = 323, as
        ' Wnd_Monitor2_Lost uses, their top is 284 before scaling.
        Place(Button1, 280, H - 39, 121, 25)
        Place(Button2, 404, H - 39, 101, 25)
        Me.ClientSize = New Size(Me.ClientSize.Width, CInt(H * CurrentAutoScaleDimensions.Height / 12))
    End Sub

    Protected Function TextBox(ByVal index As Integer) As TextBox
        ' Finds the box by its name, "TextBox" plus the number. A box added at run time is found
        ' as long as its Name follows that pattern; a name that matches no control gives Nothing.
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
        ' The box number is the part of the name after "TextBox", so "TextBox8" gives 8.
        KeyIndex = CInt(NAME.Substring(SYS.Length, NAME.Length - SYS.Length))
        Try
            ' TabStop is on only while the box has focus and is turned off again in LostFocus. Tab
            ' itself is handled in TextBox_PreviewKeyDown.
            TextBox(KeyIndex).TabIndex = 0
            TextBox(KeyIndex).TabStop = True
            CodeImeMode(KeyIndex)

            ' TxtBeforeStr is saved only when focus arrives from another box, so Esc restores what
            ' this box held on entry.
            If St <> KeyIndex Then
                TxtBeforeStr = TextBox(KeyIndex).Text
            End If
            TextBox(KeyIndex).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(KeyIndex).SelectAll()
            ' St is updated last, so the comparison above still sees the box that had focus
            ' before.
            St = KeyIndex
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コードの欄に入るときの IME（コードで探す設定なら Off、カナなら半角カナ）
    ''' </summary>
    Protected Overridable Sub CodeImeMode(ByVal Index As Integer)
        Select Case Index
            Case 4
                ' Mode 1 means codes are typed, so the IME is off. Otherwise half-width katakana
                ' is used for the kana search that CodeSearch runs on leaving the box.
                If Cfg.StaffSearchCodeMode = 1 Then
                    TextBox(Index).ImeMode = ImeMode.Off
                Else
                    TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                End If
        End Select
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
            TextBox_ChangeSub(KeyIndex)
            EditFlag = -1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コードの欄の名前を隣に出す
    ''' </summary>
    Protected Overridable Sub TextBox_ChangeSub(ByVal Index As Integer)
        Select Case Index
            Case 3
                ' The lookup runs on every change, including partial codes while the user is
                ' typing.
                RefTxt3.Text = Section_GetName(TextBox(Index).Text)
            Case 4
                RefTxt4.Text = Staff_GetName(TextBox(Index).Text)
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
        ' Undoes the highlight that GotFocus set, using the colour saved in Load.
        TextBox(KeyIndex).BackColor = wkBackColor(KeyIndex)
        TextBox(KeyIndex).TabStop = False
        ' A date box is normalised as soon as focus leaves it, so the user sees the corrected form
        ' before confirming.
        If DateBox(KeyIndex) Then TextBox(KeyIndex).Text = GetYYMMDD(TextBox(KeyIndex).Text, 0)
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
            ' Tab goes through RefarenceCursorMove like Up and Down, so it also skips hidden boxes
            ' and runs CodeSearch. Shift+Tab goes backward, read from Key_Shift.
            Select Case e.KeyCode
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
