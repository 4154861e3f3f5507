' Shows a modal dialog that collects the conditions for a monthly sales monitor in text boxes 1 to
' 12, skipping box 11, and reaches each box by name through TextBox(index). ShowDialog stores a
' call mode and up to 31 preset strings before the form loads. Load wires the box events, and
' Data_Init then fills the boxes from defaults or presets. Keyboard handlers and
' RefarenceCursorMove move the current box, kept in St, along the field order, and RefarenceInput
' opens a lookup dialog for that box. F7 runs FunctionMenu(1), which checks every field, copies
' them into Cfg.UriMonitorStr and closes with OK; F9 closes with Cancel.
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.VisualBasic.DateAndTime


Public Class Wnd_UriMonitorMonth
    ''' <summary>
    ''' Index of the current text box. GotFocus, the button and label handlers, and
    ''' RefarenceCursorMove set it, and every keyboard action works on TextBox(St).
    ''' </summary>
    Dim St As Integer         '選択TEXTBOX
    ''' <summary>
    ''' Data_Init sets this to 0, and any text change in a wired box sets it to -1.
    ''' </summary>
    Dim EditFlag As Integer
    ''' <summary>
    ''' Key_Shift, Key_Alt and Key_Ctrl are 1 if that modifier was down in the last KeyDown or KeyUp
    ''' the form handled, otherwise 0. They describe the previous key event, not the current one, so
    ''' Shift pressed alone sets Key_Shift, and a following Down or Tab then reads it.
    ''' </summary>
    Dim Key_Shift As Integer        'SHIFTキー押下
    Dim Key_Alt As Integer          'ALTキー押下
    Dim Key_Ctrl As Integer         'CTRLキー押下

    ''' <summary>
    ''' Box that gets focus when the form loads.
    ''' </summary>
    Private TxtInitialize As Integer   'TEXTBOX初期位置
    ''' <summary>
    ''' TxtStart and TxtEnd (1 and 12, set in Load) bound the cursor movement, PageUp and PageDown,
    ''' and the check that lets Enter on the last box submit.
    ''' </summary>
    Private TxtStart As Integer   'TEXTBOX開始カーソル位置
    Private TxtEnd As Integer         'TEXTBOX終了カーソル位置
    ''' <summary>
    ''' Text of a box at the moment it gained focus from a different box. Esc restores it.
    ''' </summary>
    Private TxtBeforeStr As String    'TEXTBOX変更前文字列
    ''' <summary>
    ''' Index whose text TxtBeforeStr holds. Because of it, refocusing the same box does not take a
    ''' new snapshot.
    ''' </summary>
    Private TxtBeforeIndex As Integer
    ''' <summary>
    ''' Back color of each wired box, saved in Load before any box is highlighted, so that LostFocus
    ''' can undo the highlight set by GotFocus.
    ''' </summary>
    Dim wkBackColor(30) As System.Drawing.Color

    ''' <summary>
    ''' Caller's preset strings, indexes 0 to 30. Data_Init reads only 1 to 12, without 11, and only
    ''' when _m is not 0.
    ''' </summary>
    Dim _p(30) As String
    ''' <summary>
    ''' Call mode. 0 fills default values; any other value loads the boxes from _p.
    ''' </summary>
    Dim _m As Integer

    ''' <summary>
    ''' Shadows the base ShowDialog so the mode and presets are stored before MyBase.ShowDialog
    ''' raises Load, which reads them through Data_Init. p must have at least 31 elements, or the
    ''' copy throws before the form appears.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal Owner As IWin32Window, ByVal m As Integer, ByVal p() As String) As DialogResult

        For i As Integer = 0 To 30
            _p(i) = p(i)
        Next

        _m = m

        Return MyBase.ShowDialog(Owner)
    End Function


    ''' <summary>
    ''' KeyPreview is set in Load, so this handler sees keys before the focused text box does.
    ''' KeyDown from the lookup paths sets flg to -1.
    ''' </summary>
    Private Sub Wnd_UriMonitorMonth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' flg -1 means a lookup dialog was opened. The modifier flags are then cleared instead of
        ' read from this event, so a Shift or Alt held to open the dialog does not stay set after
        ' it closes.
        Dim flg As Integer
        flg = 0

        Select Case e.KeyCode

            ' Puts back the text from before the box was entered and places the caret at the end.
            ' KeyPress suppresses the Esc character.
            Case Keys.Escape
                '１つ前に戻る
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            ' Moves to the previous visible box and gives it focus.
            Case Keys.Up
                Call RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down
                ' Shift+Down or Alt+Down opens the lookup for the current box; plain Down moves
                ' forward. The flags come from the earlier modifier keystroke, as noted for
                ' Key_Shift.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    flg = -1
                Else
                    Call RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            ' Shift+Enter moves back. Enter on box 12 (TxtEnd) submits like F7; on any other box
            ' it moves forward.
            Case Keys.Enter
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

            Case Keys.Prior
                '「PageUp」最初のTEXTBOXへ
                TextBox(TxtStart).Focus()

            Case Keys.Next
                '「PageDown」最後のTEXTBOXへ
                TextBox(TxtEnd).Focus()

            ' F1 has no action.
            Case Keys.F1


            ' F2 switches between selecting the whole text and collapsing the selection to a caret
            ' at the end.
            Case Keys.F2
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If


            Case Keys.F7
                Call FunctionMenu(1)

            ' Here modifiers are read from e.KeyData itself. Ctrl+Shift+F9 only re-centers the
            ' window; every other F9 combination cancels the dialog.
            Case Keys.F9
                If (CInt(e.KeyData) And Keys.Shift) = Keys.Shift Then
                    If (CInt(e.KeyData) And Keys.Control) = Keys.Control Then
                        Call WindowSetCenter(Me)
                    Else
                        Call FunctionMenu(2)
                    End If
                Else
                    Call FunctionMenu(2)
                End If

            ' F4 opens the lookup for the current box whatever modifiers are held.
            Case Keys.F4
                Call RefarenceInput(St)
                TextBox(St).Focus()
                flg = -1

            ' Only Shift+End opens a lookup. KeyDown does not mark plain End as handled, so the
            ' text box still acts on it.
            Case Keys.End
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    flg = -1
                End If

        End Select
        ' Normal keys refresh the modifier flags from this event. An example: pressing Ctrl+Shift
        ' gives Key_Shift=1 and Key_Ctrl=1 for the next key.
        If flg = 0 Then
            '==== キーシフト判定 ====
            Key_Shift = 0
            If (CInt(e.KeyData) And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If

            '==== キーアルト判定 ====
            Key_Alt = 0
            If (CInt(e.KeyData) And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If

            '==== キーコントロール判定 ====
            Key_Ctrl = 0
            If (CInt(e.KeyData) And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        Else
            '==== キーシフト判定 ====
            Key_Shift = 0
            '==== キーアルト判定 ====
            Key_Alt = 0
            '==== キーコントロール判定 ====
            Key_Ctrl = 0
        End If
    
    End Sub

    '**************************************
    '*　カーソル移動
    '*
    '*　処理概要：該当TEXTBOXよりカーソル移動
    '*
    '*　構文：Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)

        '移動元スタッフ情報の取得
        Select Case St
            ' Before a box is left by keyboard movement, the text in box 4, 6 or 7 is replaced by
            ' the value of a search call. For 4 and 6 this happens only when the search code mode
            ' is 0; box 7 always runs one of its two searches. Focus changes made with the mouse
            ' skip this step.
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

        ' Works on a copy so that St changes only if the target box is visible.
        Dim wkSt As Integer = St
        Select Case MoveKey

            Case 0
                ' Box 11 is not part of the field order, so moving forward from 10 goes straight
                ' to 12.
                If wkSt = 10 Then
                    wkSt = 12
                Else
                    ' Calls CursorMove repeatedly until a visible box is found or the index
                    ' reaches TxtEnd. When St is already 12, the loop exits at once and the cursor
                    ' stays on 12.
                    Do
                        If wkSt >= TxtEnd Then
                            Exit Do
                        End If

                        wkSt = CursorMove(wkSt, 0, TxtStart, TxtEnd)
                    Loop Until TextBox(wkSt).Visible = True
                End If

                ' If the search ended on a hidden box, St keeps its old value, and the caller
                ' refocuses the same box.
                If TextBox(wkSt).Visible = True Then
                    St = wkSt
                End If

            ' Mirror of the forward case. From 12 it goes back to 10, and the search stops at
            ' TxtStart, so moving back from box 1 stays on box 1.
            Case 1
                If wkSt = 12 Then
                    wkSt = 10
                Else
                    Do
                        If wkSt <= TxtStart Then
                            Exit Do
                        End If

                        wkSt = CursorMove(wkSt, 1, TxtStart, TxtEnd)
                    Loop Until TextBox(wkSt).Visible = True
                End If

                If TextBox(wkSt).Visible = True Then
                    St = wkSt
                End If

        End Select

    End Sub

    '**************************************
    '*　 各種マスター照会Window 表示
    '*
    '*　処理概要：各種マスター照会Window表示
    '*
    '*　構文：RefarenceInput(Index As Integer)
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub RefarenceInput(ByVal Index As Integer)
        ' Opens the lookup dialog for the given box and writes the chosen value into it. Any
        ' exception is swallowed, so a failed lookup leaves the box unchanged.
        Try
            Dim Wnd_Calender As Wnd_Calender
            Dim Wnd_SectionSearch As Wnd_SectionSearch
            Dim Wnd_StaffSearch As Wnd_StaffSearch
            Dim Wnd_UriClassSearch As Wnd_UriClassSearch
            Dim Wnd_TksSearch As Wnd_TksSearch


            ' Every dialog returns its selection through the shared slot Cfg.WinStr(2), which is
            ' read right after an OK result.
            Select Case Index
                Case 1, 2   '売上日
                    Wnd_Calender = New Wnd_Calender
                    ' The calendar is placed at an offset from this form's top-left corner, and
                    ' its return value is used directly as the condition.
                    If Wnd_Calender.ShowDialog(Me, Me.Left + 130, Me.Top + 63) Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    ' Forms shown with ShowDialog are not disposed when they close, so each lookup
                    ' form is disposed here after use.
                    Wnd_Calender.Dispose()
                    ' Selecting the text lets the next keystroke replace the value just returned.
                    TextBox(Index).SelectAll()
                Case 3      '部門
                    Wnd_SectionSearch = New Wnd_SectionSearch
                    If Wnd_SectionSearch.ShowDialog(Me, 1) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    Wnd_SectionSearch.Dispose()
                    TextBox(Index).SelectAll()
                Case 4      'スタッフ
                    Wnd_StaffSearch = New Wnd_StaffSearch
                    If Wnd_StaffSearch.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    Wnd_StaffSearch.Dispose()
                    TextBox(Index).SelectAll()
                Case 6      '売上分類
                    Wnd_UriClassSearch = New Wnd_UriClassSearch
                    If Wnd_UriClassSearch.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    Wnd_UriClassSearch.Dispose()
                    TextBox(Index).SelectAll()
                Case 7      '顧客
                    Wnd_TksSearch = New Wnd_TksSearch
                    If Wnd_TksSearch.ShowDialog(Me, 1, "", "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    Wnd_TksSearch.Dispose()
                    TextBox(Index).SelectAll()
                ' Box 5 has no lookup. Its value is typed as 1 to 4 or set by clicking a label.
                Case 5      '売上区分

            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Navigation for Enter and Esc is done in KeyDown. Marking the characters handled here keeps
    ''' the text boxes from also acting on them.
    ''' </summary>
    Private Sub Wnd_UriMonitorMonth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        '「Enter」キー→カーソル移動へ
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Releasing a key refreshes the modifier flags, so they clear once the modifier is let go.
    ''' </summary>
    Private Sub Wnd_UriMonitorMonth_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try


            '==== キーシフト判定 ====
            Key_Shift = 0
            If (CInt(e.KeyData) And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If

            '==== キーアルト判定 ====
            Key_Alt = 0
            If (CInt(e.KeyData) And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If

            '==== キーコントロール判定 ====
            Key_Ctrl = 0
            If (CInt(e.KeyData) And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_UriMonitorMonth_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' A wait cursor is shown during setup and set back to default before the first box
            ' gets focus.
            Me.Cursor = Cursors.WaitCursor

            Icon = ProductMode_SetIcon()

            ' These bounds also control PageUp, PageDown and the submit on Enter.
            TxtStart = 1
            TxtEnd = 12
            TxtInitialize = 1

            Call SetWndTabs(Me)

            '各種イベント作成
            For wkIndex As Integer = TxtStart To TxtEnd
                ' Box 11 gets no handlers, no saved color and no reset. FunctionMenu stores a
                ' fixed "4" in its slot instead of reading it.
                If wkIndex <> 11 Then
                    AddHandler TextBox(wkIndex).TextChanged, AddressOf TextBox_Change
                    AddHandler TextBox(wkIndex).GotFocus, AddressOf TextBox_GotFocus
                    AddHandler TextBox(wkIndex).LostFocus, AddressOf TextBox_LostFocus
                    AddHandler TextBox(wkIndex).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                    ' The color is saved before any focus change, so it is the control's own color
                    ' and not the focus highlight.
                    wkBackColor(wkIndex) = TextBox(wkIndex).BackColor
                    ' Clearing the text raises TextChanged only if text was present. The explicit
                    ' ChangeSub call refreshes names and labels even when nothing changed.
                    TextBox(wkIndex).Text = ""
                    Call TextBox_ChangeSub(wkIndex)
                End If
            Next

            'Initialize
            Call Data_Init()
            'クリックでButton押下可
            Call WindowExitDisable(Me)

            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            ' Gives the form's key handlers first access to keys typed in any box.
            Me.KeyPreview = True

            ' Focusing box 1 runs GotFocus, which sets St, takes the Esc snapshot and highlights
            ' the box.
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' Stops in the debugger only when one is attached. Otherwise the error is swallowed
            ' and the form still opens.
            If Debugger.IsAttached Then Debugger.Break()
        End Try

    End Sub

    '##################################################################################################
    'データセット処理
    '##################################################################################################
    Private Sub Data_Init()

        Dim wMinDate As String = ""
        Dim wMaxDate As String = ""

        ' _m 0 fills defaults; any other value copies the caller's presets.
        Select Case _m
            Case 0 '呼び出し元CallMode 0:メニュー 1:呼び出し実行

                Try
                    Dim dt As String

                    ' Today's date as yyyy/MM/dd and Val of the shop setting go to GetMonth. The
                    ' wMinDate and wMaxDate it fills become boxes 1 and 2. Val gives 0 for
                    ' non-numeric text.
                    dt = Date.Now.ToString("yyyy/MM/dd")
                    GetMonth(dt, Val(Cfg.ShopShimebi), wMinDate, wMaxDate)

                    TextBox(1).Text = wMinDate   '月初
                    TextBox(2).Text = wMaxDate   '月末
                    TextBox(3).Text = ""
                    TextBox(4).Text = ""
                    ' Defaults: box 5 is 4, which highlights Label1 in ChangeSub, and box 10 is 3,
                    ' which highlights Label4.
                    TextBox(5).Text = "4" 'すべて
                    TextBox(6).Text = ""
                    TextBox(7).Text = ""
                    TextBox(8).Text = ""
                    TextBox(9).Text = ""
                    TextBox(10).Text = "3"  'どちらも

                    ' A stored value of 1 gives "1". Anything else, including empty or non-numeric
                    ' text (Val gives 0), gives "2".
                    Select Case Val(SystemValueGet("初期値_税計算"))
                        Case 1
                            TextBox(12).Text = "1"
                        Case Else
                            TextBox(12).Text = "2"
                    End Select

                Catch ex As Exception

                End Try

            Case Else
                ' Only presets 1 to 12 without 11 are used. _p(0) and _p(13) to _p(30) are
                ' ignored.
                For Index As Integer = 1 To 12
                    If Index <> 11 Then
                        TextBox(Index).Text = _p(Index)
                    End If
                Next
        End Select

        '編集フラグ 0:未編集

        EditFlag = 0

    End Sub

    'F7 データベース操作に飛ばす
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Runs the same validate-and-submit path as F7.
        Call FunctionMenu(1)
    End Sub

    'F9/Esc 処理選択画面に戻る
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Same as F9: closes with Cancel.
        Call FunctionMenu(2)
    End Sub

    '**************************************
    '*　集計期間Calender Window 表示
    '*
    '*　処理概要：集計期間Calender Window 表示
    '*
    '*　構文：
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Focus comes first, so GotFocus sets St and snapshots the text. Esc after the calendar
        ' closes can then restore the value from before the dialog.
        St = 1
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    '**************************************
    '*　集計期間Calender Window 表示
    '*
    '*　処理概要：集計期間Calender Window 表示
    '*
    '*　構文：
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Same pattern for the end date box.
        St = 2
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    '**************************************
    '*　部門検索Window 表示
    '*
    '*　処理概要：部門検索Window 表示
    '*
    '*　構文：
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Same pattern for box 3. Buttons 17, 19 and 16 below do the same for boxes 4, 6 and 7.
        St = 3
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    '**************************************
    '*　スタッフ検索Window 表示
    '*
    '*　処理概要：スタッフ検索Window 表示
    '*
    '*　構文：
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        St = 4
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    '**************************************
    '*　売上分類検索Window 表示
    '*
    '*　処理概要：売上分類検索Window 表示
    '*
    '*　構文：
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        St = 6
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    '**************************************
    '*　顧客検索Window 表示
    '*
    '*　処理概要：顧客検索Window 表示
    '*
    '*　構文：
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        St = 7
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub


    ''' <summary>
    ''' 1 validates the fields in order, stops at the first bad one with a message and focus on it,
    ''' and otherwise submits. 2 cancels.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)

        Select Case Index
            Case 1   'F7　集計実行
                ' The dates are normalized by GetYYMMDD before the check, the same step LostFocus
                ' applies.
                TextBox(1).Text = GetYYMMDD(TextBox(1).Text, 0)   '開始年月日
                TextBox(2).Text = GetYYMMDD(TextBox(2).Text, 0)   '終了年月日

                ' A non-empty box must hold a valid date. And does not short-circuit, so IsDate
                ' also runs on empty text, but its result matters only when the box is non-empty.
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

                ' At least one of the two dates is required. Either date alone passes.
                If TextBox(1).Text.Length = 0 And TextBox(2).Text.Length = 0 Then
                    SX_Msgbox("売上日を指定してください", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                End If

                ' Code boxes 3, 4, 6 and 7 are optional and are checked only when they hold text.
                If TextBox(3).Text.Length > 0 And Section_ChkEnabled(TextBox(3).Text) = False Then
                    'コードチェック
                    SX_Msgbox("無効な部門コードです", 8, APPNAME)
                    TextBox(3).Focus()
                    Exit Sub
                End If

                If TextBox(4).Text.Length > 0 And Staff_ChkEnabled(TextBox(4).Text) = False Then
                    'コードチェック
                    SX_Msgbox("無効なスタッフコードです", 8, APPNAME)
                    TextBox(4).Focus()
                    Exit Sub
                End If

                ' Val("") is 0, so an empty box 5 fails. For example, "5" fails and "4" passes.
                ' Boxes 10 (1 to 3) and 12 (1 to 2) follow the same rule.
                If Val(TextBox(5).Text) < 1 Or Val(TextBox(5).Text) > 4 Then
                    SX_Msgbox("売上区分は 1 から 4 で指定して下さい", 8, APPNAME)
                    TextBox(5).Focus()
                    Exit Sub
                End If

                If TextBox(6).Text.Length > 0 And UriClass_ChkEnabled(TextBox(6).Text) = False Then
                    'コードチェック
                    SX_Msgbox("無効な売上分類コードです", 8, APPNAME)
                    TextBox(6).Focus()
                    Exit Sub
                End If

                If TextBox(7).Text.Length > 0 And Tks_ChkEnabled(TextBox(7).Text) = False Then
                    'コードチェック
                    SX_Msgbox("無効な顧客コードです", 8, APPNAME)
                    TextBox(7).Focus()
                    Exit Sub
                End If

                If Val(TextBox(10).Text) < 1 Or Val(TextBox(10).Text) > 3 Then
                    SX_Msgbox("性別は 1 から 3 で指定して下さい", 8, APPNAME)
                    TextBox(10).Focus()
                    Exit Sub
                End If

                If Val(TextBox(12).Text) < 1 Or Val(TextBox(12).Text) > 2 Then
                    SX_Msgbox("出力区分は 1 から 2 で指定して下さい", 8, APPNAME)
                    TextBox(12).Focus()
                    Exit Sub
                End If

                ' Slots 1 to 12 of Cfg.UriMonitorStr take the box texts, slot 11 a fixed "4".
                ' Other slots are not touched.
                For wkIndex As Integer = 1 To 12
                    If wkIndex = 11 Then
                        Cfg.UriMonitorStr(wkIndex) = "4"
                    Else
                        Cfg.UriMonitorStr(wkIndex) = TextBox(wkIndex).Text
                    End If
                Next
                ' Setting DialogResult ends the modal loop, and the caller reads the conditions
                ' from Cfg.UriMonitorStr.
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()

            Case 2   'F9/Esc 処理選択画面に戻る
                ' Cancel leaves Cfg.UriMonitorStr unchanged.
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

        End Select

    End Sub

    '**************************************
    '*　TEXTBOXアクセス
    '*
    '*　処理概要：TEXTBOXへのアクセス
    '*
    '*　構文：Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
    '*
    '*　戻り値：該当TEXTBOX
    '*
    '**************************************
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Looks the control up by the name "TextBox" plus the index in the form's own Controls
        ' collection. If no control has that name, the result is Nothing and the caller fails when
        ' it uses it.
        Return CType(Controls("TextBox" & index.ToString), System.Windows.Forms.TextBox)
    End Function

    ''' <summary>
    ''' Marks the box that gains focus as current, highlights it, selects its text and records its
    ''' text for Esc.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim wkTxtIndex As Integer
        With CType(sender, System.Windows.Forms.TextBox)
            Dim pattern As String = "TextBox"
            ' The index comes from the name suffix, so "TextBox12" gives 12. The other box
            ' handlers use the same parsing.
            wkTxtIndex = CInt(.Name.Substring(pattern.Length, .Name.Length - pattern.Length))
        End With
        Try
            ' TabStop is on only while the box has focus; LostFocus turns it off again.
            TextBox(wkTxtIndex).TabIndex = 0
            TextBox(wkTxtIndex).TabStop = True

            Select Case wkTxtIndex
                ' When the same box gets focus again, the old snapshot is kept. For example,
                ' returning from a lookup dialog to box 7 still lets Esc restore the text from
                ' before the dialog.
                Case TxtBeforeIndex

                Case Else

                    TxtBeforeStr = TextBox(wkTxtIndex).Text
                    TxtBeforeIndex = wkTxtIndex
            End Select

            ' Focus highlight. LostFocus restores the color saved in wkBackColor.
            TextBox(wkTxtIndex).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))

            TextBox(wkTxtIndex).SelectAll()
            St = wkTxtIndex
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every edit of a wired box, including edits made by code.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim wkTxtIndex As Integer
        Dim wkTxt As String
        Dim wkTxtGuid As String

        With CType(sender, System.Windows.Forms.TextBox)
            Dim pattern As String = "TextBox"
            wkTxtIndex = CInt(.Name.Substring(pattern.Length, .Name.Length - pattern.Length))
        End With

        wkTxt = ""
        wkTxtGuid = ""

        Try
            Select Case wkTxtIndex
                ' For boxes 4, 6 and 7, a search code mode of 1 turns the IME off; any other mode
                ' sets half-width katakana. The mode is applied again on every change.
                Case 4
                    If Cfg.StaffSearchCodeMode = 1 Then
                        TextBox(wkTxtIndex).ImeMode = Windows.Forms.ImeMode.Off
                    Else

                        TextBox(wkTxtIndex).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
                    End If
                Case 6
                    If Cfg.UriClassSearchCodeMode = 1 Then
                        TextBox(wkTxtIndex).ImeMode = Windows.Forms.ImeMode.Off
                    Else

                        TextBox(wkTxtIndex).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
                    End If
                Case 7
                    If Cfg.TksSearchCodeMode = 1 Then
                        TextBox(wkTxtIndex).ImeMode = Windows.Forms.ImeMode.Off
                    Else

                        TextBox(wkTxtIndex).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
                    End If
            End Select
            ' Refreshes the name display or label highlight for this box.
            Call TextBox_ChangeSub(wkTxtIndex)

            EditFlag = -1

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The labels for box 5 set values 1 to 4. Writing the text raises TextChanged, which moves the
    ''' highlight to the clicked label.
    ''' </summary>
    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        St = 5
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        St = 5
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        St = 5
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub

    Private Sub Label1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        St = 5
        TextBox(St).Text = "4"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' The labels for box 10 set values 1 to 3 in the same way.
    ''' </summary>
    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click
        St = 10
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        St = 10
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub


    Private Sub Label4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        St = 10
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' The labels for box 12 set values 1 and 2 in the same way.
    ''' </summary>
    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click
        St = 12
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        St = 12
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    '**************************************
    '*　TEXTBOX_CHANGE個別処理
    '*
    '*　処理概要：TEXTBOX_CHANGE個別処理
    '*
    '*　構文：Private Sub TextBox_ChangeSub(ByVal Index As Integer)
    '*
    '*　戻り値：なし
    '*
    '**************************************
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)

        ' Updates the display linked to one box: name fields for code boxes, and the highlighted
        ' label for option boxes.
        Select Case Index
            Case 3
                ' Shows the name for the code in box 3. Boxes 4, 6 and 7 do the same, and box 7
                ' also shows its kana.
                RefTxt1.Text = Section_GetName(TextBox(Index).Text)
            Case 4
                RefTxt2.Text = Staff_GetName(TextBox(Index).Text)
            ' All four labels are reset, then one is highlighted. Any value other than 1 to 3,
            ' including empty text or 4, highlights Label1. For example, "2" gives Label11 in
            ' lime.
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
                    Case Else
                        Label1.BackColor = Color.Silver
                        Label1.BorderStyle = BorderStyle.FixedSingle
                End Select
            Case 6
                RefTxt3.Text = UriClass_GetName(TextBox(Index).Text)
            Case 7
                RefTxt4.Text = Tks_GetName(TextBox(Index).Text)
                KanaLbl.Text = Tks_GetKana(TextBox(Index).Text)
            ' Same pattern for box 10. Any value other than 1 or 2 highlights Label4.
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
                    Case Else
                        Label4.BackColor = Color.Silver
                        Label4.BorderStyle = BorderStyle.FixedSingle
                End Select

            ' Only 1 and 2 highlight a label. Any other value leaves both plain, because this
            ' group has no fallback.
            Case 12
                Label20.BackColor = Me.BackColor
                Label20.BorderStyle = BorderStyle.None
                Label5.BackColor = Me.BackColor
                Label5.BorderStyle = BorderStyle.None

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

    ''' <summary>
    ''' Removes the highlight and TabStop from the box being left, and normalizes date boxes.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim wkTxtIndex As Integer
        Dim wkTxt As String
        Dim wkTxtGuid As String
        With CType(sender, System.Windows.Forms.TextBox)
            Dim pattern As String = "TextBox"
            wkTxtIndex = CInt(.Name.Substring(pattern.Length, .Name.Length - pattern.Length))
        End With

        wkTxt = ""
        wkTxtGuid = ""

        TextBox(wkTxtIndex).BackColor = wkBackColor(wkTxtIndex)
        TextBox(wkTxtIndex).TabStop = False

        ' The start and end dates are rewritten by GetYYMMDD when the box is left, which raises
        ' TextChanged.
        Select Case wkTxtIndex
            Case 1
                TextBox(wkTxtIndex).Text = GetYYMMDD(TextBox(wkTxtIndex).Text, 0)
            Case 2
                TextBox(wkTxtIndex).Text = GetYYMMDD(TextBox(wkTxtIndex).Text, 0)
        End Select

    End Sub

    ''' <summary>
    ''' Runs before the text box handles a key, which lets Tab be caught here.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim wkTxtIndex As Integer
        With CType(sender, System.Windows.Forms.TextBox)
            Dim pattern As String = "TextBox"
            wkTxtIndex = CInt(.Name.Substring(pattern.Length, .Name.Length - pattern.Length))
        End With

        Try

            Select Case e.KeyCode

                ' Tab and Shift+Tab use the same field order as Down and Up, through
                ' RefarenceCursorMove. Shift is read from Key_Shift, not from this event.
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        '左シフト(SHIFT)＋TAB
                        Call RefarenceCursorMove(1)
    
                    Else
                        'TAB
                        Call RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()

            End Select


        Catch ex As System.Exception

        End Try

    End Sub

End Class
