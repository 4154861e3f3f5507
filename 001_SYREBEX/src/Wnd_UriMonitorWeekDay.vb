' A modal form collects the conditions for a weekday sales monitor in numbered text boxes 1 to 12,
' checks them, and on confirmation writes them into Cfg.UriMonitorStr before closing with OK. Box
' 11 gets no handlers and is never edited. The caller opens the form through the ShowDialog
' overload, and its mode and value array decide in Data_Init whether the boxes get fresh defaults
' or the caller's earlier values. Each box is reached by name through the TextBox helper, and St
' holds the index of the box the keyboard handlers act on; GotFocus keeps St current, while
' RefarenceCursorMove and the click handlers set it directly. Key handling runs at form level
' through KeyPreview, with Shift, Alt and Ctrl remembered from the previous key event rather than
' read from the current one, and TextBox_ChangeSub keeps name labels and option highlights in step
' with the text.
Option Strict Off
Option Explicit On
Public Class Wnd_UriMonitorWeekDay

    '=========================================================
    'クラス名　：Wnd_UriMonitorWeekDay.frm
    '
    '機能　　　：売上モニター条件(曜日別)
    '作成日時　：2011.06.20
    '更新履歴　：
    '　　　　　：
    '=========================================================
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Index of the text box that keyboard actions target. GotFocus sets it to the focused box,
    ''' RefarenceCursorMove moves it, and the Button and Label click handlers set it before
    ''' focusing.
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' Every TextChanged sets this to -1, and Data_Init sets it back to 0 at its end, so it reads 0
    ''' right after loading even though loading writes text.
    ''' </summary>
    Dim EditFlag As Integer

    ''' <summary>
    ''' These flags come from the previous KeyDown or KeyUp, not from the current key. Pressing
    ''' Shift raises a KeyDown with the Shift bit set, so Key_Shift is already 1 when Down, Return
    ''' or Tab arrives while Shift is held.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    ''' <summary>
    ''' Box given focus when loading finishes.
    ''' </summary>
    Dim TxtInitialize As Integer
    ''' <summary>
    ''' TxtStart and TxtEnd bound cursor movement, PageUp/PageDown and the Return-to-submit check;
    ''' Load sets them to 1 and 12.
    ''' </summary>
    Dim TxtStart As Integer
    Dim TxtEnd As Integer

    ''' <summary>
    ''' Snapshot for Esc undo: the text a box held when it last gained focus, and which box that
    ''' was. TxtBeforeIndex starts at 0, which matches no box, so the first focus always takes a
    ''' snapshot.
    ''' </summary>
    Dim TxtBeforeStr As String
    Dim TxtBeforeIndex As Integer

    ''' <summary>
    ''' Original back colour of each wired box, saved in Load so LostFocus can remove the focus
    ''' highlight; only slots 1 to 12 are used.
    ''' </summary>
    Dim wkBackColor(30) As Color

    ''' <summary>
    ''' Copy of the caller's array, read by Data_Init when _m is not 0; _m = 0 makes Data_Init load
    ''' defaults instead.
    ''' </summary>
    Dim _p(30) As String
    Dim _m As Integer

    '=========================================================
    'Procedure Name :ShowDialog
    'Purpose        :データセットアップ用ダイアログオープン
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal m As Integer, ByVal p() As String) As Windows.Forms.DialogResult

        ' Copies slots 0 to 30, so the caller's array needs at least 31 elements, though only 1 to
        ' 10 and 12 are read later.
        Dim i As Integer
        For i = 0 To 30
            _p(i) = p(i)
        Next

        ' Both values must be stored before the base ShowDialog, because that call raises Load,
        ' and Load's Data_Init reads _p and _m.
        _m = m

        ' The result is OK only after FunctionMenu(1) passed every check and filled
        ' Cfg.UriMonitorStr; the Cancel path leaves Cfg untouched.
        Return MyBase.ShowDialog(Owner)

    End Function
    '=========================================================
    'Procedure Name :Wnd_UriMonitorWeekDay_KeyDown
    'Purpose        :キーDownイベント
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub Wnd_UriMonitorWeekDay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' st1 = -1 marks that this key opened a lookup dialog. The tail then clears all modifier
        ' flags instead of reading them from this key's KeyData.
        Dim st1 As Integer
        st1 = 0

        Select Case e.KeyCode
            Case Keys.Escape
                '-------------------------------------------------------------------------------------------------------------------
                '[ESC]キーで画面を閉じる代わりにEdit-UndoとしたDefaultAction
                TextBox(St).Text = TxtBeforeStr
                ' Puts the caret after the restored text with nothing selected.
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            ' RefarenceCursorMove may first rewrite box 4, 6 or 7 through a search and then
            ' updates St; focusing St's box afterwards triggers GotFocus on the new box.
            Case Keys.Up
                '-------------------------------------------------------------------------------------------------------------------
                'オプションボタンを上下キーで移動
                Call RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down
                ' Shift or Alt, as recorded by the prior modifier KeyDown, turns Down into a
                ' lookup on the current box instead of a move.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    st1 = -1
                Else
                    Call RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            ' On the last box (St >= TxtEnd, i.e. 12), Return submits like F7; on any other box it
            ' moves forward. Example: from St = 10, Return moves to 12 because RefarenceCursorMove
            ' jumps over 11, and a second Return then submits.
            Case Keys.Return
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    If St >= TxtEnd Then
                        Call FunctionMenu(1)
                    Else
                        Call RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If
            ' PageUp and PageDown go straight to boxes 1 and 12; St follows through GotFocus.
            Case Keys.PageUp
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()

            ' F1 is caught but does nothing.
            Case Keys.F1
            ' F2 toggles between selecting all text and a bare caret at the end.
            Case Keys.F2
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7
                'F7キーで集計実行
                Call FunctionMenu(1)

            Case Keys.F9
                'F9キーで中止
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    ' Ctrl+Shift+F9 is tested on this key's own KeyData, not on the stored flags,
                    ' and recentres the window. Plain F9 cancels the dialog.
                    WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Keys.F4
                '-------------------------------------------------------------------------------------------------------------------
                'F4 参照
                Call RefarenceInput(St)
                ' Focus returns to the same box after the dialog closes, and st1 = -1 makes the
                ' tail clear the modifier flags.
                TextBox(St).Focus()
                st1 = -1
            ' End alone does nothing here; only Shift+End opens the lookup, the same as
            ' Shift+Down.
            Case Keys.End
                '-------------------------------------------------------------------------------------------------------------------
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    st1 = -1
                End If
        End Select

        ' Stores this key's modifier bits for the next key event.
        If st1 = 0 Then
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

    '=========================================================
    'Procedure Name :RefarenceCursorMove
    'Purpose        :参照ボタンによるカーソル移動
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)

        ' Before the move, the text of box 4 or 6 is passed through its search function when that
        ' search code mode is 0, and the result replaces it. Box 7 always goes through a search,
        ' using the Karte variant when TksSearchCodeMode is not 0. This runs even when the move
        ' then finds no visible target.
        Select Case St
            Case 4
                If Cfg.StaffSearchCodeMode = 0 Then
                    TextBox(St).Text = Staff_Search(Me, TextBox(St).Text)
                End If
            Case 6
                If Cfg.UriClassSearchCodeMode = 0 Then
                    TextBox(St).Text = UriClass_Search(Me, TextBox(St).Text)
                End If
            Case 7
                If Cfg.TksSearchCodeMode = 0 Then
                    TextBox(St).Text = Tks_Search(Me, TextBox(St).Text)
                Else
                    TextBox(St).Text = Tks_KarteToCodeSearch(Me, TextBox(St).Text)
                End If
        End Select

        Dim i As Integer

        ' Boxes 10 and 12 link directly across 11. For any other box, CursorMove is called
        ' repeatedly from St until it yields a visible box or reaches the bound: TxtEnd going
        ' forward, TxtStart going back.
        i = St
        Select Case MoveKey
            Case 0
                If i = 10 Then
                    i = 12
                Else
                    Do While i < TxtEnd
                        i = CursorMove(i, 0, TxtStart, TxtEnd)
                        If TextBox(i).Visible = True Then
                            Exit Do
                        End If
                    Loop
                End If
                ' St changes only when the reached box is visible. If the loop stops at a hidden
                ' bound, St keeps its old value and the caller refocuses the same box.
                If TextBox(i).Visible = True Then
                    St = i
                End If
            Case 1
                ' Mirror of the forward move: 12 goes straight back to 10.
                If i = 12 Then
                    i = 10
                Else
                    Do While i > TxtStart
                        i = CursorMove(i, 1, TxtStart, TxtEnd)
                        If TextBox(i).Visible = True Then
                            Exit Do
                        End If
                    Loop
                End If
                If TextBox(i).Visible = True Then
                    St = i
                End If
        End Select
    End Sub

    '=========================================================
    'Procedure Name :RefarenceInput
    'Purpose        :参照ボタンによる入力処理
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub RefarenceInput(ByVal Index As Integer)

        ' Opens the lookup that matches the box index and copies Cfg.WinStr(2) into the box when
        ' the dialog confirms; indexes other than 1 to 4, 6 and 7 do nothing. An exception from a
        ' dialog is swallowed, and the lookup simply ends.
        Try
            Select Case Index
                Case 1, 2      'フォーマットによる入力
                    Dim w_Calender As New SYREBEX.Wnd_Calender
                    ' The calendar opens at a fixed offset from the form's top-left corner. It
                    ' counts as confirmed on any nonzero return, while the other dialogs need
                    ' DialogResult.OK.
                    If w_Calender.ShowDialog(Me, Me.Left + 130, Me.Top + 63) <> 0 Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    ' SelectAll runs whether or not a value was picked, so the next keystroke
                    ' replaces the whole entry.
                    TextBox(Index).SelectAll()
                Case 3
                    Dim w_SectionSearch As New SYREBEX.Wnd_SectionSearch
                    If w_SectionSearch.ShowDialog(Me, 1) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()
                Case 4
                    Dim w_StaffSearch As New SYREBEX.Wnd_StaffSearch
                    If w_StaffSearch.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()
                Case 6
                    Dim w_UriClassSearch As New SYREBEX.Wnd_UriClassSearch
                    If w_UriClassSearch.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()
                Case 7
                    Dim w_TksSearch As New SYREBEX.Wnd_TksSearch
                    If w_TksSearch.ShowDialog(Me, 1, "", "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()
            End Select
        Catch ex As Exception
        End Try

    End Sub

    '=========================================================
    'Procedure Name :Wnd_UriMonitorWeekDay_KeyPress
    'Purpose        :キーPressイベント
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub Wnd_UriMonitorWeekDay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' With KeyPreview on, marking Enter (13) and Esc (27) as handled here keeps the character
        ' from reaching the focused box; KeyDown has already acted on these keys.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    '=========================================================
    'Procedure Name :Wnd_UriMonitorWeekDay_KeyUp
    'Purpose        :キーUpイベント
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub Wnd_UriMonitorWeekDay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Reloads the modifier flags from the released key's KeyData, so releasing Shift clears
        ' Key_Shift before the next key.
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
    '=========================================================
    'Procedure Name :Wnd_UriMonitorWeekDay_Load
    'Purpose        :ページ初期化及びデータ取得
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub Wnd_UriMonitorWeekDay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        Try
            'ポインタを砂時計にする
            Me.Cursor = Cursors.WaitCursor
            'アイコン設定
            Me.Icon = ProductMode_SetIcon()

            'TextBoxの初期化-------------------------------------------------------
            TxtStart = 1
            TxtEnd = 12

            TxtInitialize = 1
            '参照・読込・ヘルプ・戻るボタンの配置
            Call SetWndTabs(Me)
            'StxtBoxの初期化-------------------------------------------------------
            For i = TxtStart To TxtEnd
                If i <> 11 Then
                    AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                    AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                    AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                    AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                    ' The colour is saved before any focus event can apply the highlight.
                    wkBackColor(i) = TextBox(i).BackColor
                    TextBox(i).Text = ""
                    ' Called directly because setting an already empty box to "" raises no
                    ' TextChanged, and the name labels and option highlights still need their
                    ' blank state.
                    Call TextBox_ChangeSub(i)
                End If
            Next


            ' Runs after the handlers are attached, so each value it writes raises TextChanged and
            ' refreshes the related labels; its final EditFlag = 0 undoes the -1 those writes set.
            Call Data_Init()

            'ボタンの制御。参照、更新ボタンは押せない状況にする。
            Call WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True     ' True にすると、フォーム レヘルでキーのイベントを取り扱う
            ' Box 1 becomes the active control, so its GotFocus sets St and the Esc snapshot once
            ' the form takes focus.
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' A failure anywhere in Load stops in the debugger when one is attached and is
            ' otherwise ignored, so the form can open partly set up.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    '=========================================================
    'Procedure Name :Data_Init
    'Purpose        :InputCodeMaskにより初期化指示が与えられた場合に実行。
    '               :
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub Data_Init()

        Dim w_YYYYMMDD As String

        Dim BufStr1 As String
        Dim BufStr2 As String
        BufStr1 = ""
        BufStr2 = ""

        Dim i As Integer

        ' _m = 0 fills in defaults. Any other value restores boxes 1 to 10 and 12 from the copied
        ' _p and leaves 11 untouched.
        Select Case _m   'inputmode
            Case 0
                Try
                    w_YYYYMMDD = System.DateTime.Now.ToString("yyyy/MM/dd")

                    ' The start and end dates come from GetMonth, given today's date in yyyy/MM/dd
                    ' form and Val(Cfg.ShopShimebi); Val turns a blank or non-numeric setting into
                    ' 0.
                    Call GetMonth(w_YYYYMMDD, Val(Cfg.ShopShimebi), BufStr1, BufStr2)
                    TextBox(1).Text = BufStr1     '開始日
                    TextBox(2).Text = BufStr2     '終了日

                    TextBox(3).Text = ""
                    TextBox(4).Text = ""
                    ' Each option group defaults to its last choice: 4 for box 5 and 3 for box 10,
                    ' which TextBox_ChangeSub shows on Label1 and Label4.
                    TextBox(5).Text = "4"
                    TextBox(6).Text = ""
                    TextBox(7).Text = ""
                    TextBox(8).Text = ""
                    TextBox(9).Text = ""
                    TextBox(10).Text = "3"
                    ' Box 12 gets 1 only when the system value 初期値_税計算 reads as 1. Any other
                    ' value, including one Val reads as 0, gives 2. An exception anywhere in this
                    ' branch leaves the boxes not yet written as they were.
                    If CDbl(Val(SystemValueGet("初期値_税計算"))) = 1 Then  '20110815
                        TextBox(12).Text = "1"
                    Else
                        TextBox(12).Text = "2"
                    End If
                Catch ex As Exception
                End Try
            Case Else
                For i = 1 To 12
                    If i <> 11 Then
                        TextBox(i).Text = _p(i)
                    End If
                Next
        End Select

        EditFlag = 0

    End Sub

    '=========================================================
    'Procedure Name :Button1_Click
    'Purpose        :集計実行
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Same path as F7, or Return on the last box.
        Call FunctionMenu(1)
    End Sub

    '=========================================================
    'Procedure Name :Button2_Click
    'Purpose        :中止
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Same path as plain F9.
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' St is set before Focus, so the lookup fills this box.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        St = 1
        ' Focus raises GotFocus first, which takes the Esc snapshot before the lookup can change
        ' the text.
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' Box 2 uses the same calendar lookup as box 1.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        St = 2
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' Buttons 6, 17, 19 and 16 repeat this pattern for boxes 3, 4, 6 and 7, each opening that
    ''' box's search dialog.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        St = 3
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        St = 4
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        St = 6
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        St = 7
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    '=========================================================
    'Procedure Name :FunctionMenu
    'Purpose        :
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '
    '=========================================================
    Private Sub FunctionMenu(ByVal Index As Integer)

        ' Index 1 checks and saves, and index 2 cancels; any other value does nothing.
        Select Case Index
            Case 1
                '項目チェック　：Form_Validate

                TextBox(1).Text = GetYYMMDD(TextBox(1).Text, 0)
                TextBox(2).Text = GetYYMMDD(TextBox(2).Text, 0)


                ' GetYYMMDD has already rewritten both date boxes. Either date may be blank, but a
                ' filled one must pass IsDate, and at least one must be filled. Each failed check
                ' shows a message, focuses the offending box and returns with the dialog still
                ' open.
                If TextBox(1).Text.Length > 0 And IsDate(TextBox(1).Text) = False Then
                    SX_Msgbox("売上日が無効です", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                End If
                If TextBox(2).Text.Length > 0 And IsDate(TextBox(2).Text) = False Then
                    SX_Msgbox("売上日が無効です", 8, APPNAME)
                    TextBox(2).Focus()
                    Exit Sub
                End If
                If TextBox(1).Text.Length = 0 And TextBox(2).Text.Length = 0 Then
                    SX_Msgbox("売上日を指定してください", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                End If
                ' Section, staff, sales class and customer codes are optional, but a non-blank
                ' code must pass its _ChkEnabled check.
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

                ' Val of a blank box is 0, so an empty box 5, 10 or 12 fails its range check.
                ' Example: "5" in box 5 gives 5 > 4, which shows the 1-to-4 message and focuses
                ' box 5.
                If Val(TextBox(5).Text) < 1 Or Val(TextBox(5).Text) > 4 Then      '20130808
                    SX_Msgbox("売上区分は 1 から 4 で指定して下さい", 8, APPNAME)
                    TextBox(5).Focus()
                    Exit Sub
                End If
                If TextBox(6).Text.Length > 0 And UriClass_ChkEnabled(TextBox(6).Text) = False Then
                    SX_Msgbox("無効な売上分類コードです", 8, APPNAME)
                    TextBox(6).Focus()
                    Exit Sub
                End If
                If TextBox(7).Text.Length > 0 And Tks_ChkEnabled(TextBox(7).Text) = False Then
                    SX_Msgbox("無効な顧客コードです", 8, APPNAME)
                    TextBox(7).Focus()
                    Exit Sub
                End If

                If Val(TextBox(10).Text) < 1 Or Val(TextBox(10).Text) > 3 Then      '20130808
                    SX_Msgbox("性別は 1 から 3 で指定して下さい", 8, APPNAME)
                    TextBox(10).Focus()
                    Exit Sub

                End If
                If Val(TextBox(12).Text) < 1 Or Val(TextBox(12).Text) > 2 Then      '20110815
                    SX_Msgbox("出力区分は 1 から 2 で指定して下さい", 8, APPNAME)
                    TextBox(12).Focus()
                    Exit Sub

                End If

                ' All checks passed. Slots 1 to 12 of Cfg.UriMonitorStr take the box texts, except
                ' slot 11, which always gets "7".
                Dim i As Integer
                For i = 1 To 12
                    If i = 11 Then
                        Cfg.UriMonitorStr(i) = "7"
                    Else
                        Cfg.UriMonitorStr(i) = TextBox(i).Text
                    End If
                Next
                ' Setting DialogResult before Close makes the overloaded ShowDialog return OK.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

                Close()

            Case 2
                '------------------------------------------------------------------
                '中止ボタンがクリックされた場合、動作中止。オープンを中止する。
                '------------------------------------------------------------------
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Close()
        End Select

    End Sub

#Region "テキストボックス演算"

    ''' <summary>
    ''' Finds a box by the name "TextBox" plus its index in the form's own Controls collection, so
    ''' only boxes placed directly on the form are found. DirectCast throws if a control with that
    ''' name is not a TextBox.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return DirectCast(Me.Controls("TextBox" & index.ToString()), TextBox)
    End Function
    '=========================================================
    'Procedure Name :TextBox_GotFocus
    'Purpose        :フォーカス処理
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Cast the sender object to a textbox object so we can work with it
        Dim txt As Integer = CInt(DirectCast(sender, Control).Name.Substring("TextBox".Length,
        DirectCast(sender, Control).Name.Length - "TextBox".Length))

        ' The index is parsed from the sender's name after the "TextBox" prefix, e.g. "TextBox12"
        ' gives 12. That parse runs before this Try, so a name without a numeric suffix throws out
        ' of the handler.
        Try
            ' Together with LostFocus clearing TabStop, this leaves the focused box as the only
            ' one of these boxes that is a tab stop.
            TextBox(txt).TabIndex = 0
            TextBox(txt).TabStop = True

            Select Case txt
                Case TxtBeforeIndex

                Case Else

                    ' The undo text for Esc is captured only when the saved text belongs to a
                    ' different box, so focus returning to the same box keeps the snapshot.
                    If txt <> TxtBeforeIndex Then
                        TxtBeforeStr = TextBox(txt).Text
                        TxtBeforeIndex = txt
                    End If

            End Select

            ' Fixed highlight colour while focused; LostFocus puts back the colour saved in
            ' wkBackColor.
            TextBox(txt).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            'Select the data in the textbox
            TextBox(txt).SelectAll()

            'Set the st value
            St = txt

        Catch ex As Exception
        End Try

    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)
        Dim txt As Integer = CInt(DirectCast(sender, Control).Name.Substring("TextBox".Length,
         DirectCast(sender, Control).Name.Length - "TextBox".Length))

        Try

            ' For boxes 4, 6 and 7, search code mode 1 turns the IME off, and any other mode sets
            ' half-width katakana input.
            Select Case txt
                Case 4
                    If Cfg.StaffSearchCodeMode = 1 Then
                        TextBox(txt).ImeMode = ImeMode.Off
                    Else
                        TextBox(txt).ImeMode = ImeMode.KatakanaHalf
                    End If
                Case 6
                    If Cfg.UriClassSearchCodeMode = 1 Then
                        TextBox(txt).ImeMode = ImeMode.Off
                    Else
                        TextBox(txt).ImeMode = ImeMode.KatakanaHalf
                    End If
                Case 7
                    If Cfg.TksSearchCodeMode = 1 Then
                        TextBox(txt).ImeMode = ImeMode.Off
                    Else
                        TextBox(txt).ImeMode = ImeMode.KatakanaHalf
                    End If

            End Select

            ' Refreshes the dependent name label or option highlight, then marks the form as
            ' edited.
            Call TextBox_ChangeSub(txt) '20130809
            EditFlag = -1

            Exit Sub

        Catch ex As Exception

        End Try
    End Sub

    '20130809
    Private Sub Label16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label16.Click
        ' St is set before Focus. Setting Text raises TextBox_Change, which moves the highlight.
        St = 5
        ' Writing the text raises TextChanged only when the value differs; if the box already
        ' holds "1", the highlight already matches.
        TextBox(St).Text = "1"
        TextBox(St).Focus()

    End Sub

    ''' <summary>
    ''' Same pattern as Label16_Click, for option 2 of box 5; Label9 and Label1 set 3 and 4.
    ''' </summary>
    Private Sub Label11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label11.Click
        St = 5
        TextBox(St).Text = "2"
        TextBox(St).Focus()

    End Sub

    Private Sub Label9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label9.Click
        St = 5
        TextBox(St).Text = "3"
        TextBox(St).Focus()

    End Sub

    Private Sub Label1_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Label1.Click
        St = 5
        TextBox(St).Text = "4"
        TextBox(St).Focus()

    End Sub

    ''' <summary>
    ''' Labels 19, 17 and 4 set box 10 to 1, 2 and 3, and Labels 20 and 5 set box 12 to 1 and 2, in
    ''' the same way as the box 5 labels.
    ''' </summary>
    Private Sub Label19_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label19.Click
        St = 10
        TextBox(St).Text = "1"
        TextBox(St).Focus()

    End Sub


    Private Sub Label17_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label17.Click
        St = 10
        TextBox(St).Text = "2"
        TextBox(St).Focus()

    End Sub

    Private Sub Label4_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Label4.Click
        St = 10
        TextBox(St).Text = "3"
        TextBox(St).Focus()

    End Sub

    Private Sub Label20_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label20.Click
        St = 12
        TextBox(St).Text = "1"
        TextBox(St).Focus()

    End Sub
    Private Sub Label5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label5.Click
        St = 12
        TextBox(St).Text = "2"
        TextBox(St).Focus()

    End Sub

    ''' <summary>
    ''' Boxes 3, 4, 6 and 7 show a looked-up name, and box 7 also its kana. Boxes 5, 10 and 12 first
    ''' reset every option label and then highlight the one that matches Val of the text. Other
    ''' indexes change nothing.
    ''' </summary>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        '20130809
        Select Case Index

            Case 3
                RefTxt1.Text = Section_GetName(TextBox(Index).Text)
            Case 4
                RefTxt2.Text = Staff_GetName(TextBox(Index).Text)
            Case 5
                Label16.BackColor = Me.BackColor
                Label16.BorderStyle = BorderStyle.None
                Label11.BackColor = Me.BackColor
                Label11.BorderStyle = BorderStyle.None
                Label9.BackColor = Me.BackColor
                Label9.BorderStyle = BorderStyle.None
                Label1.BackColor = Me.BackColor
                Label1.BorderStyle = BorderStyle.None

                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label16.BackColor = Color.Cyan
                        Label16.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label11.BackColor = Color.Lime
                        Label11.BorderStyle = BorderStyle.FixedSingle
                    Case 3
                        Label9.BackColor = Color.Thistle
                        Label9.BorderStyle = BorderStyle.FixedSingle
                    ' Any value other than 1 to 3, including blank (Val 0), highlights Label1, the
                    ' label that sets 4.
                    Case Else
                        Label1.BackColor = Color.Silver
                        Label1.BorderStyle = BorderStyle.FixedSingle
                End Select

            Case 6
                RefTxt3.Text = UriClass_GetName(TextBox(Index).Text)
            Case 7
                RefTxt4.Text = Tks_GetName(TextBox(Index).Text)
                KanaLbl.Text = Tks_GetKana(TextBox(Index).Text)
            Case 10
                Label19.BackColor = Me.BackColor
                Label19.BorderStyle = BorderStyle.None
                Label17.BackColor = Me.BackColor
                Label17.BorderStyle = BorderStyle.None
                Label4.BackColor = Me.BackColor
                Label4.BorderStyle = BorderStyle.None

                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label19.BackColor = Color.LightSkyBlue
                        Label19.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label17.BackColor = Color.Pink
                        Label17.BorderStyle = BorderStyle.FixedSingle
                    ' Any value other than 1 or 2 highlights Label4, the label that sets 3.
                    Case Else
                        Label4.BackColor = Color.Silver
                        Label4.BorderStyle = BorderStyle.FixedSingle
                End Select

            Case 12
                Label20.BackColor = Me.BackColor
                Label20.BorderStyle = BorderStyle.None
                Label5.BackColor = Me.BackColor
                Label5.BorderStyle = BorderStyle.None

                ' No fallback here: a box 12 value other than 1 or 2 leaves both labels plain.
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label20.BackColor = Color.Lime
                        Label20.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label5.BackColor = Color.Cyan
                        Label5.BorderStyle = BorderStyle.FixedSingle
                End Select
        End Select
    End Sub

    '=========================================================
    'Procedure Name :TextBox_LostFocus
    'Purpose        :フォーカス処理
    'Arguments      :
    'Return         :
    'Notes          :
    '
    '=========================================================
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Cast the sender object to a textbox object so we can work with it
        Dim txt As Integer = CInt(DirectCast(sender, Control).Name.Substring("TextBox".Length,
        DirectCast(sender, Control).Name.Length - "TextBox".Length))

        ' Reverses GotFocus: the saved colour comes back and TabStop is cleared.
        TextBox(txt).BackColor = wkBackColor(txt)
        TextBox(txt).TabStop = False

        ' On leaving a date box, its text is rewritten through GetYYMMDD, the same call
        ' FunctionMenu(1) makes before its IsDate checks. A changed result raises TextChanged and
        ' sets EditFlag.
        Select Case txt
            Case 1
                TextBox(txt).Text = GetYYMMDD(TextBox(txt).Text, 0)
            Case 2
                TextBox(txt).Text = GetYYMMDD(TextBox(txt).Text, 0)

        End Select

    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        'Cast the sender object to a textbox object so we can work with it
        Dim txt As Integer = CInt(DirectCast(sender, Control).Name.Substring("TextBox".Length,
        DirectCast(sender, Control).Name.Length - "TextBox".Length))

        Try
            'ユーザーが押したキーが特殊キーならばイベント発生
            Select Case e.KeyCode

                ' Tab moves through RefarenceCursorMove as Return and Down do, going backward when
                ' the stored Key_Shift is 1 from the preceding Shift KeyDown. So box 10 tabs to 12
                ' and back, skipping 11.
                Case Keys.Tab
                    If (Key_Shift = 1) Then
                        Call RefarenceCursorMove(1)
                    Else
                        Call RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()

                ' Other keys are left to the form-level KeyDown.
                Case Else
                    'その他の場合 通常通り

            End Select
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
