' A modal dialog that asks for a print title, pre-filled by the caller, and on confirmation stores
' it in Cfg.WinStr(2) before closing with OK. Callers pass the mode and initial title through the
' ShowDialog overload; Load then wires the text box events, and Data_Init fills the title and sets
' the captions for the mode. Key handling runs at form level through KeyPreview: KeyDown maps
' Enter, the arrows, PageUp/PageDown and the function keys onto cursor moves or FunctionMenu. St
' holds the focused box index, and Key_Shift/Key_Alt/Key_Ctrl carry modifier state between
' KeyDown, KeyUp and PreviewKeyDown.
Option Strict Off
Option Explicit On
Public Class Wnd_TksDMList_PName
    ''' <summary>
    ''' Set by TextBox_GotFocus and RefarenceCursorMove; every KeyDown branch addresses the current
    ''' box as TextBox(St).
    ''' </summary>
    Private St As Integer 'PG内でのKeyPreview用ポジション
    ''' <summary>
    ''' Data_Init leaves it at 0, and TextBox_Change sets it to -1 on any later text change.
    ''' </summary>
    Private EditFlag As Integer   'PG内での編集状態の判断（True：何らかの修正あり、False：まだ修正なし）
    ''' <summary>
    ''' Holds 1 when Shift was down at the last key event seen by KeyDown or KeyUp, else 0; the Alt
    ''' and Ctrl flags below follow the same rule.
    ''' </summary>
    Private Key_Shift As Integer   'Shiftボタン認識
    Private Key_Alt As Integer     'Altボタン認識
    Private Key_Ctrl As Integer    'コントロール
    Private TxtInitialize As Integer '初期位置
    ''' <summary>
    ''' TxtStart and TxtEnd bound cursor moves, PageUp/PageDown and the handler wiring in Load; both
    ''' are 1 here, so only TextBox1 takes part.
    ''' </summary>
    Private TxtStart As Integer '表示されるTextBoxの一番最初
    Private TxtEnd As Integer                  '表示されるTextBoxの一番最後
    ''' <summary>
    ''' Captured when focus enters a box different from St; Esc writes it back.
    ''' </summary>
    Private TxtBeforeStr As String  '変更前の文字列
    ''' <summary>
    ''' Original back colour per box index, saved in Load before any focus change and restored on
    ''' LostFocus; indices 0 to 30 fit.
    ''' </summary>
    Private wkBackColor(30) As Color 'テキストボックスの背景色保存
    Private Mode As Integer ' 0:リスト 1:住所録
    Private PName As String 'タイトル
    ''' <summary>
    ''' Shadows the base method, so it runs only when called through this class's type. Mode and
    ''' PName are set before MyBase.ShowDialog because Load, raised while the form is shown, reads
    ''' them in Data_Init.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, p2 As Integer, p3 As String) As System.Windows.Forms.DialogResult
        '戻り値を取得する場合はDialogResult = sub.ShowDialog()のように必ず( )で囲む

        Mode = p2
        PName = p3
        'ウィンドウを表示する
        Return MyBase.ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' Index is a flag: it becomes -1 after a list action, which makes the code at the end clear
    ''' all modifier flags instead of reading them from this event.
    ''' </summary>
    Private Sub Wnd_TksDMList_PName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim Index As Integer

        Index = 0

        Select Case e.KeyCode
            Case Keys.Escape
                ' Esc
                TextBox(St).Text = TxtBeforeStr

                ' Puts the caret after the restored text without a selection.
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up
                '-----------------------------------
                'カーソル上移動           Up
                '-----------------------------------
                RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down
                '-----------------------------------
                'カーソル下移動           Down
                '-----------------------------------
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    '-----------------------------------
                    'リストチェック         Shift+Down
                    '-----------------------------------
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Index = -1
                Else
                    '-----------------------------------
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            Case Keys.Enter
                If Key_Shift = 1 Then
                    '-----------------------------------
                    'カーソル前移動         Shift+Enter
                    '-----------------------------------
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                ElseIf St >= TxtEnd Then
                    '-----------------------------------
                    'StateFunctionMenu   Enter EndPoint
                    '-----------------------------------
                    FunctionMenu(1)
                Else
                    '-----------------------------------
                    'カーソル次移動         Enter
                    '-----------------------------------
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            Case Keys.PageUp
                TextBox(TxtStart).Focus()

            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            Case Keys.F1    'F1:設定
                FunctionMenu(3)
            Case Keys.F2    'F2:切替
                ' F2 toggles between selecting all text and placing a bare caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7    'F7:印刷
                FunctionMenu(1)
            Case Keys.F9    'F9:終了
                ' Ctrl+Shift+F9 recentres the window instead of cancelling.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.F4    'F4:リスト
                RefarenceInput(St)
                TextBox(St).Focus()

                Index = -1
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()

                    Index = -1
                End If
        End Select

        ' For ordinary keys, the flags are updated from this event for the next one. After a list
        ' action, all three are cleared, so a following Down or End acts as a plain key until a
        ' new key event sets them again.
        If Index = 0 Then
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            Key_Shift = 0 : Key_Alt = 0 : Key_Ctrl = 0
        End If
    End Sub
    ''' <summary>
    ''' Steps wNext through CursorMove (0 = next, 1 = previous) until it reaches a visible box,
    ''' stopping at the TxtStart/TxtEnd bound. St changes only if the box reached is visible. With
    ''' both bounds at 1 and St = 1, the loop exits at once and St stays 1.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim wNext As Integer

        wNext = St

        Select Case MoveKey
        'カーソル下移動           Down
            Case 0
                Do
                    ' Without this bound check, a run of hidden boxes would walk past TxtEnd.
                    If wNext >= TxtEnd Then Exit Do
                    wNext = CursorMove(wNext, 0, TxtStart, TxtEnd)
                Loop Until TextBox(wNext).Visible = True
                If TextBox(wNext).Visible Then St = wNext

            'カーソル上移動           Up
            Case 1
                Do
                    If wNext <= TxtStart Then Exit Do
                    wNext = CursorMove(wNext, 1, TxtStart, TxtEnd)
                Loop Until TextBox(wNext).Visible = True
                If TextBox(wNext).Visible Then St = wNext
        End Select
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Marking Enter and Esc as handled keeps their characters from reaching the text box once
    ''' KeyDown has acted on them.
    ''' </summary>
    Private Sub Wnd_TksDMList_PName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        '--------------------------------------------------------
        ' (共通)KeyPress(Cancel)
        '--------------------------------------------------------
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then e.Handled = True
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Releasing a modifier updates its flag; for example, letting go of Shift gives KeyData
    ''' without Shift, so Key_Shift returns to 0.
    ''' </summary>
    Private Sub Wnd_TksDMList_PName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            '--------------------------------------------------------
            ' キー入力状態取得
            '--------------------------------------------------------
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: handlers are attached and back colours saved before Data_Init sets the
    ''' title, and KeyPreview and the initial focus come last.
    ''' </summary>
    Private Sub Wnd_TksDMList_PName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim I As Integer

        Try
            Cursor = Cursors.WaitCursor

            'ICON設定
            Me.Icon = ProductMode_SetIcon()   '共通Bas

            '------------------------------------------------------------------------------------------------------
            ' 初期起動( 起動時１回通過:値は１度だけ初級化する ）
            '------------------------------------------------------------------------------------------------------
            TxtStart = 1            '描画開始位置 １固定
            TxtEnd = 1 '描画最終位置
            TxtInitialize = 1       '初期位置　１固定
            Call SetWndTabs(Me)
            ' Only boxes TxtStart to TxtEnd get handlers, so with both at 1 only TextBox1 is
            ' wired.
            For I = TxtStart To TxtEnd              '実際に表示されて存在する部分(Visible=True)
                AddHandler TextBox(I).TextChanged, New System.EventHandler(AddressOf TextBox_Change)
                AddHandler TextBox(I).GotFocus, New System.EventHandler(AddressOf TextBox_GotFocus)
                AddHandler TextBox(I).LostFocus, New System.EventHandler(AddressOf TextBox_LostFocus)
                AddHandler TextBox(I).PreviewKeyDown, New System.Windows.Forms.PreviewKeyDownEventHandler(AddressOf TextBox_PreviewKeyDown)

                wkBackColor(I) = TextBox(I).BackColor

                ' TextChanged is already attached, so this assignment and the one in Data_Init
                ' both run TextBox_Change; Data_Init clears EditFlag afterwards.
                TextBox(I).Text = ""

                Call TextBox_ChangeSub(I)  '動作無し
            Next I

            Call Data_Init()

            Call WindowExitDisable(Me)            '右上の「閉じる」ボタンを無効化

            Call WndButtonInitialize(Me, 1)              'ボタンの配色、文字などの初期化

            Cursor = Cursors.Default
            ' From here on, key events reach the form handlers before the text box.
            KeyPreview = True

            ' When focus enters this box, TextBox_GotFocus runs, which sets St and TxtBeforeStr.
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' Breaks only under a debugger; otherwise a failure during setup is swallowed and the
            ' form still opens.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Mode 0 gives the list captions in blue, and Mode 1 gives the address-book captions in dark
    ''' green. Any other value keeps the designer captions, but the title is still filled.
    ''' </summary>
    Private Sub Data_Init()

        Try
            TextBox(1).Text = PName

            Select Case Mode
                Case 0
                    Me.Text = "顧客リストの印刷"
                    Me.Label1.Text = "顧客リストを印刷します。"
                    Me.Label1.ForeColor = Color.Blue

                    Me.Label4.ForeColor = Color.Blue
                Case 1
                    Me.Text = "顧客住所録の印刷"
                    Me.Label1.Text = "顧客住所録を印刷します。"
                    Me.Label1.ForeColor = Color.DarkGreen

                    Me.Label4.ForeColor = Color.DarkGreen
            End Select
            ' Label2 mirrors whatever window caption was chosen.
            Me.Label2.Text = Me.Text
        Catch ex As Exception

        End Try

        EditFlag = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Call FunctionMenu(3)
    End Sub

    ''' <summary>
    ''' 1 needs a non-empty title, then stores it, sets OK and closes; an empty title shows a
    ''' message and refocuses the box. 2 cancels. 3 opens Wnd_OutputPrnSetting_Pub modally and
    ''' disposes it, leaving this dialog open.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                If TextBox(1).Text.Length > 0 Then
                    ' The title goes back to the caller through Cfg.WinStr(2), not through a
                    ' member of this form.
                    Cfg.WinStr(2) = TextBox(1).Text
                    DialogResult = DialogResult.OK
                    Me.Close()

                Else
                    Call SX_Msgbox("ﾀｲﾄﾙ入力して下さい", 8, APPNAME)
                    TextBox(1).Focus()

                End If
                Exit Sub
            Case 2    'F9:中止

                DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            Case 3    'F1:設定

                Dim subForm As Wnd_OutputPrnSetting_Pub = New Wnd_OutputPrnSetting_Pub
                subForm.ShowDialog()
                subForm.Dispose()

        End Select
    End Sub
    ''' <summary>
    ''' Looks up "TextBox" plus the index among the form's own Controls by name, for example 1 gives
    ''' "TextBox1". An absent name yields Nothing.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox

        Return DirectCast(Me.Controls("TextBox" & index.ToString()), TextBox)

    End Function
    '----------------------------------------------------------------------------------------------
    'ﾃｷｽﾄ操作
    '----------------------------------------------------------------------------------------------
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim CtlName As String = CType(sender, TextBox).Name
        Dim CtlHead As String = "TextBox"
        ' The index is the name suffix after "TextBox"; for example, "TextBox1" parses to 1. The
        ' other handlers parse it the same way.
        Index = CInt(CtlName.Substring(CtlHead.Length, CtlName.Length - CtlHead.Length))

        Try
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' Re-entering the same box keeps the earlier text, so Esc still restores what it held
            ' when focus first arrived.
            If St <> Index Then TxtBeforeStr = TextBox(Index).Text

            ' RGB builds a Win32 colour value, which FromWin32 converts to a Color for the focus
            ' highlight.
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))

            TextBox(Index).SelectAll() 'テキストを全選択
            St = Index

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles text changes from user typing and from code assignments such as the ones in Load and
    ''' Data_Init.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        '------------------------------------------------------------
        ' ＜ｾｯﾄ＞選択された項目を図面化 及び チェック実施
        ' フォーカスがテキストボックスに居る時だけ呼ばれる
        '------------------------------------------------------------
        Dim Index As Integer
        Dim CtlName As String = CType(sender, TextBox).Name
        Dim CtlHead As String = "TextBox"
        Index = CInt(CtlName.Substring(CtlHead.Length, CtlName.Length - CtlHead.Length))

        Try
            Select Case Index

            End Select
            Call TextBox_ChangeSub(Index)
            EditFlag = -1 'システムチェンジFLGとイベントチェンジFLG　名称注意

        Catch ex As Exception

        End Try
    End Sub


    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        '------------------------------------------------------------
        ' ＜ｾｯﾄ・RESETから呼ばれる)
        '------------------------------------------------------------

        Select Case Index

        End Select
    End Sub

    ''' <summary>
    ''' Undoes GotFocus: restores the saved colour and removes the box from Tab order until it is
    ''' focused again.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim CtlName As String = CType(sender, TextBox).Name
        Dim CtlHead As String = "TextBox"
        Index = CInt(CtlName.Substring(CtlHead.Length, CtlName.Length - CtlHead.Length))

        TextBox(Index).BackColor = wkBackColor(Index)

        TextBox(Index).TabStop = False

    End Sub

    ''' <summary>
    ''' Tab moves through RefarenceCursorMove, backward when Key_Shift, set by an earlier key event,
    ''' is 1 and forward otherwise, and then focuses the box at St.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        Dim Index As Integer
        Dim CtlName As String = CType(sender, TextBox).Name
        Dim CtlHead As String = "TextBox"
        Index = CInt(CtlName.Substring(CtlHead.Length, CtlName.Length - CtlHead.Length))

        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    If Key_Shift = 1 Then   'Key_Shift=0:ShiftKey Down無し=1:Down中
                        '-------------------------------------------------------------------
                        ' カーソル
                        '-------------------------------------------------------------------
                        RefarenceCursorMove(1)
                    Else
                        '-------------------------------------------------------------------
                        ' カーソル
                        '-------------------------------------------------------------------
                        RefarenceCursorMove(0)
                    End If

                    TextBox(St).Focus()
            End Select

        Catch ex As Exception

        End Try
    End Sub
End Class
