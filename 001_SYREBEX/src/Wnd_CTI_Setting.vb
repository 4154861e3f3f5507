Option Strict Off
Option Explicit On

Imports System.Windows.Forms

''' <summary>
''' Chooses the columns and buttons of the call list (Cfg.CTIWndV1 to V6, 2 hides) and its font size (Cfg.CTIWndFontSizeMode); Wnd_CTI redraws the list on OK.
''' </summary>
Public Class Wnd_CTI_Setting

    ''' <summary>
    ''' Window title, used only to build the message-box caption in the next field.
    ''' </summary>
    Private WNDNAME As String = "着信履歴の表示設定"
    Private MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    'テキストボックス内容
    Private TxtBkColor(100) As System.Drawing.Color     '背景色

    ''' <summary>
    ''' Number (1 to 7) of the text box that has the cursor; GotFocus, the cursor moves and the
    ''' error path all update it, and every key handler acts on TextBox(St).
    ''' </summary>
    Private St As Integer                               '処理画面（現在）
    ''' <summary>
    ''' Set to -1 by any TextChanged and back to 0 by Data_Init and Data_Save; Data_SaveChk checks
    ''' or asks only while it is nonzero.
    ''' </summary>
    Private EditFlag As Integer                         '編集フラグ

    ''' <summary>
    ''' Modifier flags, 1 while the key was held at the last KeyDown or KeyUp; they lag one event,
    ''' so Shift+Enter and Shift+Tab see the Shift press that came before.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    ''' <summary>
    ''' Box that gets focus on Load and after Data_Init.
    ''' </summary>
    Private TxtInitialize As Integer                    'イニシャライズに飛ぶ時の初期値
    Private TxtStart As Integer                         '画面の初期値
    Private TxtEnd As Integer                           '画面の最大値

    ''' <summary>
    ''' Text of the current box when it gained focus, so Escape can undo edits made since then.
    ''' </summary>
    Private TxtBeforeStr As String

    Private Sub Wnd_CTI_Setting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Mode 0 asks about unsaved edits, but the result is ignored, so a failed check does
            ' not cancel the close. After OK or Cancel has already saved or discarded, EditFlag is
            ' 0 and this returns at once.
            Call Data_SaveChk(0)
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    Private Sub Wnd_CTI_Setting_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim ExtraProcess As Integer

        ExtraProcess = 0

        'キーダウン（キーコード・ファンクションキーチェック）
        '
        Select Case e.KeyCode
            '
            Case Windows.Forms.Keys.Escape              'ESCキー（退避）
                ' Escape puts back the text from focus time and parks the caret at the end.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            '
            Case Windows.Forms.Keys.Up                  '上キー
                Call RefarenceCursorMove(1)
                TextBox(St).Focus()
            '
            Case Windows.Forms.Keys.Down                '下キー
                ' The flags still hold the state from the previous key event, because they are
                ' refreshed only after this Select.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)             '割り込み
                    TextBox(St).Focus()
                    ' Marks the key as consumed so the flags are cleared below instead of re-read
                    ' from this event.
                    ExtraProcess = -1
                Else
                    Call RefarenceCursorMove(0)         '下へ移動
                    TextBox(St).Focus()
                End If
            '
            Case Windows.Forms.Keys.Enter, Windows.Forms.Keys.Return
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)         '上へ移動
                Else
                    Call RefarenceCursorMove(0)         '下へ移動
                End If
                TextBox(St).Focus()
            '
            Case Windows.Forms.Keys.F2                  'F2キー
                If TextBox(St).SelectionLength = 0 Then         '全範囲選択
                    TextBox(St).SelectAll()
                Else                                            '末尾にキャレットを移動
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            '
            Case Windows.Forms.Keys.F4                  'F4キー（参照）
                Call RefarenceInput(St)
                TextBox(St).Focus()
                ExtraProcess = -1
            '
            Case Windows.Forms.Keys.F7                  'F7キー（設定）
                Call FunctionMenu(1)
            '
            Case Windows.Forms.Keys.F9                  'F9キー（中止）
                ' Shift+Ctrl+F9 recenters the window; plain F9 cancels like Button2.
                If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift And _
                    (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
            '
        End Select

        ' Normal keys record which modifiers are part of this event for the next key; reference
        ' keys clear all three so a held Shift or Alt does not trigger them again.
        If ExtraProcess = 0 Then
            Key_Shift = 0
            If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift Then
                Key_Shift = 1
            End If

            Key_Alt = 0
            If (e.KeyData And Windows.Forms.Keys.Alt) = Windows.Forms.Keys.Alt Then
                Key_Alt = 1
            End If

            Key_Ctrl = 0
            If (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                Key_Ctrl = 1
            End If
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If

    End Sub

    ''' <summary>
    ''' カーソル移動（上・下）
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        '
        '【引数】　Arg1   -　カーソル移動　0:下　1:上
        '
        Select Case MoveKey
            Case 0      '下へ移動
                ' CursorMove gets the current box and the range 1 to 7 from Load and returns the
                ' box to go to next; the caller then focuses it.
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1      '上へ移動
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
        '
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        '
        'キーダウン（参照）
        '
        '【引数】　Arg1　 -　項目番号
        '
        Try
            ' No box has a reference input, so only the flag reset below takes effect.
            Select Case Index
                Case Else
                    Exit Select
            End Select
        Catch ex As Exception
        End Try

        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0

    End Sub

    Private Sub Wnd_CTI_Setting_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape are already handled in KeyDown; marking their characters handled keeps
        ' them from reaching the text box.
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
        If e.KeyChar = Chr(&H1B) Then e.Handled = True
    End Sub

    Private Sub Wnd_CTI_Setting_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Releasing a key refreshes the flags, so letting go of Shift clears Key_Shift before
            ' the next Enter or Tab.
            Key_Shift = 0
            If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Windows.Forms.Keys.Alt) = Windows.Forms.Keys.Alt Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                Key_Ctrl = 1
            End If
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        '
        'ファンクションメニュー処理
        '
        '【引数】　Arg1　 -   1: 設定　　2: 中止
        '
        Select Case Index
            Case 1
                ' OK validates and saves without asking; on a failed check the form stays open
                ' with focus on a bad box.
                If Data_SaveChk(-1) = 0 Then
                    Call SX_Msgbox("設定しました", 4, MSGBOXAPPNAME)
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Case 2
                ' Cancel asks only when something was edited; a failed check keeps the form open,
                ' so the edits are neither lost nor saved.
                If Data_SaveChk(0) = 0 Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub Wnd_CTI_Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            '
            Me.Icon = ProductMode_SetIcon()
            '
            Call WindowChkCenter(Me, 0)
            '------------------------------------------------------------------------------　
            '初期処理
            '------------------------------------------------------------------------------　
            'フレーム初期値・最大値
            TxtStart = 1
            ' Seven boxes: six show/hide switches and the font size.
            TxtEnd = 7
            'イニシャライズに飛ぶときの初期値
            TxtInitialize = 1
            '背景色セット
            Call SetWndTabs(Me)
            Dim Index1 As Integer
            ' Handlers are added before the text is cleared, so clearing fires TextChanged and
            ' sets EditFlag; Data_Init resets it afterwards.
            For Index1 = TxtStart To TxtEnd
                'TextChanged、GotFocus、LostFocus、PreviewKeyDownイベントをハンドル登録
                AddHandler TextBox(Index1).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Index1).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index1).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index1).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                ' The color is saved after SetWndTabs, so LostFocus restores whatever background
                ' that call leaves.
                TxtBkColor(Index1) = TextBox(Index1).BackColor
                TextBox(Index1).Text = ""
            Next Index1
            '
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)
            '
            Me.Cursor = Cursors.Default
            'キーイベントをフォームで処理するようにする
            Me.KeyPreview = True
            ' Focus is set before Data_Init, which then focuses the same box and selects its text.
            Me.ActiveControl = TextBox(TxtInitialize)
            Call Data_Init()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Data_Init()
        '
        'データ初期処理
        '
        Try
            ' Any stored value other than 2 shows as "1", e.g. 0 or 5 becomes "1", so opening the
            ' form never shows an out-of-range switch.
            TextBox(1).Text = IIf(Cfg.CTIWndV1 = 2, "2", "1")
            TextBox(2).Text = IIf(Cfg.CTIWndV2 = 2, "2", "1")
            TextBox(3).Text = IIf(Cfg.CTIWndV3 = 2, "2", "1")
            TextBox(4).Text = IIf(Cfg.CTIWndV4 = 2, "2", "1")
            TextBox(5).Text = IIf(Cfg.CTIWndV5 = 2, "2", "1")
            TextBox(6).Text = IIf(Cfg.CTIWndV6 = 2, "2", "1")
            ' The font size is shown as stored, unchecked; an out-of-range value only fails when
            ' the form is saved.
            TextBox(7).Text = Cfg.CTIWndFontSizeMode.ToString
            St = TxtInitialize
            TextBox(St).Focus()
            TextBox(St).SelectAll()
            ' Filling the boxes fired TextChanged, so the flag is cleared last to treat the loaded
            ' values as unedited.
            EditFlag = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer
        '
        'データセーブ処理前の入力チェック
        '
        '【引数】　Arg1　 - Mode = -1 設定処理
        '                    Mode = 0  既存メニュー呼出時
        '
        '【返値】    0     -   チェック終了（正常）
        '           -1     -   チェック終了（異常）
        '
        Dim Index As Integer
        Dim Abnm As Integer = 0
        Dim IdxBack As Integer
        Dim Err As String = ""
        Dim Result As Integer = 0
        '
        IdxBack = St
        '
        If EditFlag = 0 Then
            '処理無し
        Else
            Index = 0
            If Mode = 0 Then
                ' When the message box returns 128, the edits are dropped: validation and saving
                ' are skipped, EditFlag is cleared and 0 is returned, so the form still closes.
                ' Any other answer goes on to validate and save.
                If SX_Msgbox("設定値が変更されています。登録しますか？", 17, MSGBOXAPPNAME) = 128 Then
                    Index = -1
                    EditFlag = 0
                End If
            End If
            If Index = 0 Then
                ' Val reads the leading number, so empty or non-numeric text gives 0 and fails.
                ' All seven checks run, and Err collects one line per bad box.
                If Val(TextBox(1).Text) < 1 Or Val(TextBox(1).Text) > 2 Then
                    Abnm = -1
                    Err = Err & "日時は 1または2で指定して下さい" & vbCr
                    ' Each failure overwrites IdxBack, so focus goes to the highest-numbered bad
                    ' box; with boxes 2 and 5 wrong, both messages appear and the cursor lands on
                    ' 5.
                    IdxBack = 1
                End If
                If Val(TextBox(2).Text) < 1 Or Val(TextBox(2).Text) > 2 Then
                    Abnm = -1
                    Err = Err & "電話番号は 1または2で指定して下さい" & vbCr
                    IdxBack = 2
                End If
                If Val(TextBox(3).Text) < 1 Or Val(TextBox(3).Text) > 2 Then
                    Abnm = -1
                    Err = Err & "顧客コードは 1または2で指定して下さい" & vbCr
                    IdxBack = 3
                End If
                If Val(TextBox(4).Text) < 1 Or Val(TextBox(4).Text) > 2 Then
                    Abnm = -1
                    Err = Err & "顧客名は 1または2で指定して下さい" & vbCr
                    IdxBack = 4
                End If
                If Val(TextBox(5).Text) < 1 Or Val(TextBox(5).Text) > 2 Then
                    Abnm = -1
                    Err = Err & "顧客表示ボタンは 1または2で指定して下さい" & vbCr
                    IdxBack = 5
                End If
                If Val(TextBox(6).Text) < 1 Or Val(TextBox(6).Text) > 2 Then
                    Abnm = -1
                    Err = Err & "発信ボタンは 1または2で指定して下さい" & vbCr
                    IdxBack = 6
                End If
                ' Font size takes 1 to 4; the other six boxes take only 1 or 2.
                If Val(TextBox(7).Text) < 1 Or Val(TextBox(7).Text) > 4 Then
                    Abnm = -1
                    Err = Err & "文字の大きさは 1～4 で指定して下さい" & vbCr
                    IdxBack = 7
                End If
                If Abnm = 0 Then
                    ' Nothing is written unless all seven boxes pass, so the settings are never
                    ' partly saved.
                    Call Data_Save()
                Else
                    Call SX_Msgbox(Err, 8, MSGBOXAPPNAME)
                    St = IdxBack
                    Result = -1
                    TextBox(St).Focus()
                End If
            End If
        End If
        '
        Data_SaveChk = Result
    End Function
    '
    Private Sub Data_Save()
        ' Box order matches the Cfg fields and the check order in Data_SaveChk; moving a box means
        ' changing all three places.
        Cfg.CTIWndV1 = Val(TextBox(1).Text)
        Cfg.CTIWndV2 = Val(TextBox(2).Text)
        Cfg.CTIWndV3 = Val(TextBox(3).Text)
        Cfg.CTIWndV4 = Val(TextBox(4).Text)
        Cfg.CTIWndV5 = Val(TextBox(5).Text)
        Cfg.CTIWndV6 = Val(TextBox(6).Text)
        Cfg.CTIWndFontSizeMode = Val(TextBox(7).Text)
        ' Cleared so the Data_SaveChk(0) run by FormClosing after OK finds nothing to ask about.
        EditFlag = 0
    End Sub

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Looks up the box by name among the form's direct controls, so the boxes must be named
        ' TextBox1 to TextBox7 on the form itself. A missing name gives Nothing, and the caller's
        ' next member access throws.
        Return CType(Me.Controls("TextBox" + index.ToString), TextBox)
    End Function

    Private Sub TextBox_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Fires for any change, including one made by code, so setting Text in code counts as an
        ' edit until EditFlag is reset.
        EditFlag = -1
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        ' The box number is the digits after "TextBox" in the control name, e.g. "TextBox7" gives
        ' 7; another name makes CInt throw before the Try.
        Dim SName As String = CType(sender, TextBox).Name
        '
        index = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        '
        Try
            ' Only the focused box is a tab stop (LostFocus turns it off again), so Tab goes
            ' through PreviewKeyDown below rather than the default tab order.
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True
            ' Taken on every focus change, so Escape reverts only edits made since the box was
            ' last entered.
            TxtBeforeStr = TextBox(index).Text
            TextBox(index).SelectionStart = Len(TextBox(index).Text)
            TextBox(index).SelectionLength = 0
            St = index
            ' RGB builds a Win32 color value, which FromWin32 turns into the highlight shown while
            ' the box has focus.
            TextBox(index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
        Catch ex As Exception
            Exit Try
        End Try
        '
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim SName As String = CType(sender, TextBox).Name
        '
        index = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        ' Puts back the background saved at Load and turns off TabStop, undoing what GotFocus set.
        TextBox(index).BackColor = TxtBkColor(index)
        TextBox(index).TabStop = False
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            ' TABキーの処理を行う。
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Tab
                    ' Shift+Tab moves up and Tab moves down through the same CursorMove path as
                    ' Enter, so Tab order follows box numbers.
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)             '上へ移動
                    Else
                        Call RefarenceCursorMove(0)             '下へ移動
                    End If

                    TextBox(St).Focus()

            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
