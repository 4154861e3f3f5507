''' <summary>
''' Dialog that takes two setting values, each 1 or 2, and on confirmation writes them to
''' Cfg.TksPointViewStr1 and Cfg.TksPointViewStr2. Load attaches shared focus, change and key
''' handlers to TextBox1 and TextBox2, fills them from Cfg, and turns on KeyPreview so the
''' form-level KeyDown handler runs navigation, Esc restore, confirm and cancel. The field St holds
''' the index of the current box: GotFocus sets it, and the navigation code moves it before
''' refocusing. Each box's value is shown by highlighting one of a pair of labels, and clicking a
''' label writes its value into the box. Enter on the last box, F7 and Button1 all reach
''' FunctionMenu(1), which checks the values and closes with OK, while F9 and Button2 close with
''' Cancel.
''' </summary>
Public Class Wnd_TksPointList
    '---------------------------------------------------------------------
    '   機能      :保有ポイント一覧表の印刷指定()
    '
    '   返り値    :OKボタン->VbOK
    '             :キャンセルボタン->VbCancel
    '
    '   機能説明  :
    '
    '   備考      :
    '---------------------------------------------------------------------
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window) As DialogResult

        ' The result is OK only after both values pass the check in FunctionMenu and are stored
        ' in Cfg, and Cancel otherwise.
        Return MyBase.ShowDialog(Owner)

    End Function

    ''' <summary>
    ''' Index of the box that currently has focus, 1 or 2 once Load has run; every key action
    ''' addresses TextBox(St).
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' Runs before the focused box sees the key because Load sets KeyPreview. The Key_Shift and
    ''' Key_Alt tests read flags stored by the previous key event, so holding Shift first (its own
    ''' KeyDown sets Key_Shift = 1) and then pressing Down or Enter takes the modified branch.
    ''' </summary>
    Private Sub Wnd_TksPointList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '---------------------------------------------------------------------
        '   機能      :キーイベント(KEY_DOWN)
        '
        '   返り値    :
        '
        '   機能説明  :
        '
        '   備考      :
        '---------------------------------------------------------------------
        Dim KeyCancel As Integer

        ' Set to -1 by the branches that open the reference input, so the modifier flags are
        ' cleared instead of recorded at the end.
        KeyCancel = 0
        Select Case e.KeyCode
            ' Puts back the text saved in TxtBeforeStr when focus entered a new box, then places
            ' the caret at the end with nothing selected.
            Case Keys.Escape
                ''--------------------------------------------------
                ''  テキスト内容の全クリア
                ''--------------------------------------------------
                ''CANCEL_KEY = 27

                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            ' Moves St back to the previous visible box. St only changes inside
            ' RefarenceCursorMove, so focus has to be set again here.
            Case Keys.Up
                ''--------------------------------------------------
                ''  カーソルの移動 <-上 スクロールバー連動
                ''--------------------------------------------------
                ''UP_KEY = 38
                RefarenceCursorMove(1)
                TextBox(St).Focus()
            ' With Shift or Alt recorded from the earlier key event, Down opens the reference
            ' input instead of moving forward.
            Case Keys.Down
                ''--------------------------------------------------
                ''  カーソルの移動 ->下 スクロールバー連動
                ''--------------------------------------------------
                ''DOWN_KEY = 40
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    ''---------------------------------------------------------------------------
                    ''   参照ファイルを開く
                    ''---------------------------------------------------------------------------
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    ' Clears all modifier flags after this key, so a following Down is not read as
                    ' Shift+Down.
                    KeyCancel = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            ' Shift+Enter moves back. On the last box (St = TxtEnd = 2), Enter confirms the
            ' dialog. On any earlier box it moves forward.
            Case Keys.Enter
                ''--------------------------------------------------
                ''  カーソルの移動 ->下 スクロールバー連動
                ''--------------------------------------------------
                ''ENTER_KEY = 13
                If Key_Shift = 1 Then
                    ''SHIFTがONならば
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                ElseIf St >= TxtEnd Then
                    ' Same action as F7 and Button1, so Enter on box 2 checks and stores both
                    ' values.
                    FunctionMenu(1)
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            ' St is not set here; the GotFocus handler updates it when the first or last box
            ' receives focus.
            Case Keys.PageUp
                ''--------------------------------------------------
                ''   先頭へ移動
                ''--------------------------------------------------
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                ''--------------------------------------------------
                ''   最後へ移動
                ''--------------------------------------------------
                TextBox(TxtEnd).Focus()
            Case Keys.F1
                ''--------------------------------------------------
                ''  ヘルプの呼び出し
                ''--------------------------------------------------
            Case Keys.F2
                ''--------------------------------------------------
                ''   全て選択していた場合は選択を解除
                ''   未選択の場合は全選択
                ''--------------------------------------------------
                If (TextBox(St).SelectionLength = 0) Then
                    ' Toggles: an empty selection becomes select-all, and any selection is dropped
                    ' with the caret moved to the end.
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7
                ''--------------------------------------------------
                ''  実行処理
                ''--------------------------------------------------
                FunctionMenu(1)
            ' Reads the modifiers straight from this event's KeyData, not from the stored flags,
            ' so Ctrl+Shift+F9 recenters the window and a plain F9 cancels.
            Case Keys.F9
                ''--------------------------------------------------
                ''  実行キャンセル処理
                ''--------------------------------------------------
                If (e.KeyData And Keys.Shift) = Keys.Shift And _
                   (e.KeyData And Keys.Control) = Keys.Control Then
                    ''------------------------------------------
                    ''   SHIFTキーとCTRLキーが押されていた場合は
                    ''   表示位置の初期化
                    ''------------------------------------------
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            ' Opens the reference input for the current box and clears the modifier flags
            ' afterwards.
            Case Keys.F4
                ''--------------------------------------------------
                ''   参照ファイルを開く
                ''--------------------------------------------------
                RefarenceInput(St)
                TextBox(St).Focus()
                KeyCancel = -1
            ' Only Shift+End acts; End without the recorded Shift flag falls through and is
            ' recorded like any other key.
            Case Keys.End
                ''--------------------------------------------------
                ''   参照ファイルを開く
                ''--------------------------------------------------
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    KeyCancel = -1
                End If
        End Select

        ' Records this event's modifier bits for the next event to read. For example, the KeyDown
        ' of the Shift key itself carries the Shift bit, so Key_Shift becomes 1.
        If KeyCancel = 0 Then
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            ' After a reference-input action, every modifier flag is reset no matter which keys
            ' are still held.
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If

    End Sub

    ''' <summary>
    ''' MoveKey 0 steps forward and 1 steps back, using CursorMove with the bounds TxtStart and
    ''' TxtEnd. St is left unchanged when the box reached is hidden. On the last box, moving forward
    ''' skips the loop, so WI stays equal to St.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        '---------------------------------------------------------------------
        '   機能      :カーソル移動処理
        '
        '   返り値    :
        '
        '   機能説明  :
        '
        '   備考      :
        '---------------------------------------------------------------------
        Dim WI As Integer

        '---------------------------------------------------------------------------
        ''   アクティブなテキスト以外のテキストボックスを検索する
        '---------------------------------------------------------------------------
        WI = St
        Select Case MoveKey
            Case 0
                ' Stops at the first visible box, or when WI reaches TxtEnd (TxtStart when moving
                ' back), so the walk cannot pass the range.
                Do Until WI >= TxtEnd
                    WI = CursorMove(WI, 0, TxtStart, TxtEnd)
                    If TextBox(WI).Visible = True Then Exit Do
                Loop
                ' If the loop ended on a hidden box, St keeps its old value and the caller
                ' refocuses the same box.
                If TextBox(WI).Visible = True Then St = WI
            Case 1
                Do Until WI <= TxtStart
                    WI = CursorMove(WI, 1, TxtStart, TxtEnd)
                    If TextBox(WI).Visible = True Then Exit Do
                Loop
                If TextBox(WI).Visible = True Then St = WI
        End Select

    End Sub
    ''' <summary>
    ''' Receives the current box index from the F4, Shift+End and Shift/Alt+Down paths. Any
    ''' exception inside is caught and ignored.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        '---------------------------------------------------------------------
        '   機能      :参照ファイルを開く
        '
        '   返り値    :
        '
        '   機能説明  :
        '
        '   備考      :
        '---------------------------------------------------------------------
        Dim WI As Integer


        Try
            Select Case Index
            End Select
            WI = Index
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' With KeyPreview on, marking Enter and Esc as handled here keeps those characters out of the
    ''' focused text box. KeyDown has already acted on both keys.
    ''' </summary>
    Private Sub Wnd_TksPointList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        '----------------------------------------------------------
        ' KeyPressイベントは，文字キーを押したときに発生します。
        ' (キー入力値を返すキー定数がないため，すべてASCII値を使用)
        '----------------------------------------------------------
        If e.KeyChar = ChrW(13) Then  ' リターン キー押下
            e.Handled = True
        End If

        If e.KeyChar = ChrW(27) Then  ' Esc キー押下
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Re-derives the modifier flags from the released key's event, so they reflect the keys still
    ''' held after the release.
    ''' </summary>
    Private Sub Wnd_TksPointList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        '----------------------------------------------------------
        ' キーが放されたとき操作を記録します
        '----------------------------------------------------------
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
    ''' Set to -1 by every text change and reset to 0 at the end of Data_Init.
    ''' </summary>
    Dim EditFlag As Integer
    ''' <summary>
    ''' Modifier state, 1 = held, saved from the last KeyDown or KeyUp for the next key event to
    ''' read.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer


    ''' <summary>
    ''' Order matters: handlers and the saved background colors must exist before Data_Init writes
    ''' text. That write raises TextChanged, which refreshes the label highlights.
    ''' </summary>
    Private Sub Wnd_TksPointList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------------------------
        '   機能      :フォームロード処理
        '
        '   返り値    :
        '
        '   機能説明  :フォームデータを初期化
        '
        '   備考      :
        '---------------------------------------------------------------------
        Dim WI As Integer

        Try 'ErrExit
            Me.Cursor = Cursors.WaitCursor

            ''-------------------------------------------------------------
            ''   製品モードに応じてフォームのアイコンをセット
            ''-------------------------------------------------------------
            Me.Icon = ProductMode_SetIcon()

            ' Defines the box range used by navigation, PageUp/PageDown and the Enter-confirms
            ' test (St >= TxtEnd).
            TxtStart = 1                            ''格納先情報の先頭
            TxtEnd = 2                            ''格納先情報の最後
            TxtInitialize = 1

            SetWndTabs(Me) 'タッチパネル対応

            ' Each box shares the same four handlers, which recover the box index from the control
            ' name.
            For WI = TxtStart To TxtEnd
                AddHandler TextBox(WI).TextChanged, AddressOf Me.TextBox_Change
                AddHandler TextBox(WI).GotFocus, AddressOf Me.TextBox_GotFocus
                AddHandler TextBox(WI).LostFocus, AddressOf Me.TextBox_LostFocus
                AddHandler TextBox(WI).PreviewKeyDown, AddressOf Me.TextBox_PreviewKeyDown

                ' Stores the normal color before any box is highlighted; LostFocus restores it
                ' from this array.
                wkBackColor(WI) = TextBox(WI).BackColor '2001.03.16
                TextBox(WI).Text = "" '2001.03.16
                ' With empty text, Val gives 0, so both labels of the pair are shown plain until
                ' Data_Init loads the real values.
                TextBox_ChangeSub(WI)                              '2004.04.13
            Next

            ' Runs after the handlers are attached, so loading the Cfg values also updates the
            ' highlighted labels.
            Call Data_Init()                     ''初期化

            Call WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default
            ' Routes key events to the form's KeyDown, KeyPress and KeyUp handlers ahead of the
            ' focused box.
            Me.KeyPreview = True
            ' Box 1 gets focus first; its GotFocus sets St and saves its text for Esc.
            Me.ActiveControl = TextBox(TxtInitialize)


        Catch ex As Exception
            Debugger.Break() '###DEBUG###
        End Try

    End Sub


    ''' <summary>
    ''' Fills the boxes from the saved settings. If the Cfg read fails, the exception is ignored and
    ''' the boxes keep their current text.
    ''' </summary>
    Private Sub Data_Init()
        '---------------------------------------------------------------------
        '   機能      :入力項目の初期化
        '
        '   返り値    :
        '
        '   機能説明  :
        '
        '   備考      :
        '---------------------------------------------------------------------
        Try
            ' Each assignment raises TextChanged, which sets EditFlag to -1 and updates the
            ' labels.
            TextBox(1).Text = Cfg.TksPointViewStr1.ToString
            TextBox(2).Text = Cfg.TksPointViewStr2.ToString
        Catch ex As Exception
        End Try
        ' Comes after the text assignments, so values loaded from Cfg are not counted as edits.
        EditFlag = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '---------------------------------------------------------------------
        '   機能      :実行処理呼び出し
        '
        '   返り値    :
        '
        '   機能説明  :
        '
        '   備考      :
        '---------------------------------------------------------------------
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '---------------------------------------------------------------------
        '   機能      :終了処理呼び出し
        '
        '   返り値    :
        '
        '   機能説明  :
        '
        '   備考      :
        '---------------------------------------------------------------------
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Index 1 checks and stores the values and closes with OK. Index 2 closes with Cancel and
    ''' leaves Cfg unchanged.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        '----------------------------------------------------------
        '   実行処理
        '
        ' 機能 :ファンクションメニュー実行処理
        '
        ' 返り :
        '
        ' 機能説明  :
        '
        ' 備考 :
        '----------------------------------------------------------
        Select Case Index
            ' Val reads the leading number of the text: "" gives 0 and "3" gives 3, so both fail.
            ' "1.5" passes the range check and CInt rounds it to 2. Box 1 is checked first and the
            ' first failure gets focus.
            Case 1
                ''----------------------------------------------
                ''   実行処理
                ''----------------------------------------------
                ''---------------------------------------------------------------------------
                ''   チェック
                ''---------------------------------------------------------------------------
                If Val(TextBox(1).Text) < 1 Or Val(TextBox(1).Text) > 2 Then
                    Call SX_Msgbox("失客区分は 1 または 2 で指定して下さい", 8, APPNAME)
                    TextBox(1).Focus()
                ElseIf Val(TextBox(2).Text) < 1 Or Val(TextBox(2).Text) > 2 Then
                    Call SX_Msgbox("ﾎﾟｲﾝﾄゼロ区分は 1 または 2 で指定して下さい", 8, APPNAME)
                    TextBox(2).Focus()
                Else
                    ' Cfg is written only when both values pass, and before DialogResult is set,
                    ' so a caller that sees OK reads the new values.
                    Cfg.TksPointViewStr1 = CInt(Val(TextBox(1).Text))
                    Cfg.TksPointViewStr2 = CInt(Val(TextBox(2).Text))
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            ' Closes without checking or storing anything.
            Case 2
                Me.DialogResult = DialogResult.Cancel '2002.11.27
                Me.Close()
        End Select

    End Sub

    '変数の順序を見ます
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Finds a direct child control by name, so index 1 looks up "TextBox1". Every caller
        ' depends on the boxes keeping this naming.
        Return Me.Controls("TextBox" + index.ToString)
    End Function

    ''' <summary>
    ''' Index of the box given focus when the form loads.
    ''' </summary>
    Dim TxtInitialize As Integer

    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String              ''変更中のテキストボックスの状態(変更前の文字列)
    ''' <summary>
    ''' Index of the box whose text is held in TxtBeforeStr. It starts at 0, so the first box to
    ''' gain focus always saves its text.
    ''' </summary>
    Dim TxtBeforeIndex As Integer

    ''' <summary>
    ''' Runs for every focus change, whether from keys, label clicks or the mouse, so St always ends
    ''' up on the focused box.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '---------------------------------------------------------------------
        '   機能      :テキストボックス_GotFocusイベント
        '
        '   返り値    :
        '
        '   機能説明  :テキストボックスがフォーカスを得たときの処理
        '
        '   備考      :
        '---------------------------------------------------------------------
        Dim WI As Integer
        Dim WName As String

        WName = CType(sender, System.Windows.Forms.TextBox).Name
        ' Takes the digits after the "TextBox" prefix, for example "TextBox2" becomes Substring(7,
        ' 1) = "2", which gives index 2.
        WI = CInt(WName.Substring("TextBox".Length, WName.Length - "TextBox".Length))

        Try 'ErrExit                         ''エラー時の飛び先指定 
            '''タッチパネル頃2004.02.11
            TextBox(WI).TabIndex = 0
            ' Only the focused box is a tab stop; LostFocus turns TabStop off again, and Tab
            ' navigation is handled in PreviewKeyDown.
            TextBox(WI).TabStop = True '2004.03.15

            Select Case WI
                ' The text is saved only when focus arrives at a box other than the one it was
                ' last saved for. Refocusing the same box keeps the saved text.
                Case TxtBeforeIndex                    ''変更中の行と異なる行を指定した場合
                Case Else
                    TxtBeforeStr = TextBox(WI).Text    ''変更中のテキストボックスの状態を退避
                    TxtBeforeIndex = WI
            End Select
            ' Marks the active box with a highlight color; LostFocus puts back the color stored in
            ' wkBackColor.
            TextBox(WI).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(WI).SelectAll()

            ' Keeps St in step with whatever focus change put the caret here.
            St = WI

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Every edit, whether typed, from a label click, from Esc restore or from Data_Init, refreshes
    ''' the label pair and marks the form as edited.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        '---------------------------------------------------------------------
        '   機能      :テキストボックス_Changeイベント
        '
        '   返り値    :
        '
        '   機能説明  :テキストボックスのテキスト内容が変化したときの処理
        '
        '   備考      :
        '---------------------------------------------------------------------
        Dim WI As Integer
        Dim WName As String


        WName = CType(sender, System.Windows.Forms.TextBox).Name
        WI = CInt(WName.Substring("TextBox".Length, WName.Length - "TextBox".Length))

        Try
            Select Case WI
            End Select
            TextBox_ChangeSub(WI)
            EditFlag = -1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SexLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SexLbl1.Click
        ' St is set before Focus so TextBox(St) targets box 1.
        St = 1
        TextBox(St).Text = "1"
        TextBox(St).Focus()

    End Sub

    ''' <summary>
    ''' Writes 2 into box 1. The change event then highlights SexLbl2, and focus moves to box 1.
    ''' </summary>
    Private Sub SexLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SexLbl2.Click
        St = 1
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' Writes 2 into box 2, so Label1 becomes highlighted.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        St = 2
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' Resets both labels of the pair to the form color, then highlights the one matching the box's
    ''' numeric value. Any value other than 1 or 2 leaves both labels plain.
    ''' </summary>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        '---------------------------------------------------------------------
        '   機能      :テキストボックスのチェンジイベントサブルーチン
        '
        '   返り値    :
        '
        '   機能説明  :
        '
        '   備考      :
        '---------------------------------------------------------------------

        Select Case Index                                               '2004.04.13
            ' Box 1: value 1 shows SexLbl1 in cyan with a border, and value 2 shows SexLbl2 in
            ' silver.
            Case 1
                SexLbl1.BackColor = Me.BackColor
                SexLbl1.BorderStyle = BorderStyle.None
                SexLbl2.BackColor = Me.BackColor
                SexLbl2.BorderStyle = BorderStyle.None
                ''------------------------------------------------------
                '' [失客区分]
                ''------------------------------------------------------
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        SexLbl1.BackColor = System.Drawing.Color.Cyan
                        SexLbl1.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        SexLbl2.BackColor = System.Drawing.Color.Silver
                        SexLbl2.BorderStyle = BorderStyle.FixedSingle
                End Select
            ' Box 2: value 1 highlights Label4 and value 2 highlights Label1.
            Case 2
                Label4.BackColor = Me.BackColor
                Label4.BorderStyle = BorderStyle.None
                Label1.BackColor = Me.BackColor
                Label1.BorderStyle = BorderStyle.None
                ''------------------------------------------------------
                '' [ﾎﾟｲﾝﾄゼロ区分]
                ''------------------------------------------------------
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label4.BackColor = System.Drawing.Color.Cyan
                        Label4.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label1.BackColor = System.Drawing.Color.Silver
                        Label1.BorderStyle = BorderStyle.FixedSingle
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Indexed by box number, with room for indices 0 to 30; only entries 1 and 2 are filled by
    ''' Load.
    ''' </summary>
    Private wkBackColor(30) As Color

    ''' <summary>
    ''' Undoes the GotFocus highlight so only the active box is colored.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '---------------------------------------------------------------------
        '   機能      :テキストボックス_LostFocusイベント
        '
        '   返り値    :
        '
        '   機能説明  :テキストボックスがフォーカスを失ったときの処理
        '
        '   備考      :
        '---------------------------------------------------------------------
        Dim WI As Integer
        Dim WName As String

        WName = CType(sender, System.Windows.Forms.TextBox).Name
        WI = CInt(WName.Substring("TextBox".Length, WName.Length - "TextBox".Length))
        Me.TextBox(WI).BackColor = wkBackColor(WI)
        ' Removes the box from the tab order again, so Tab does not move by the form's default
        ' order.
        Me.TextBox(WI).TabStop = False '2004.03.15
    End Sub

    ''' <summary>
    ''' Tab moves like Down and Shift+Tab like Up, using the Shift flag stored by the earlier key
    ''' event. Focus is then set on the box chosen in St.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        '---------------------------------------------------------------------
        '   機能      :テキストボックス_PreviewKeyDownイベント
        '
        '   返り値    :
        '
        '   機能説明  :
        '
        '   備考      :
        '---------------------------------------------------------------------
        Dim WI As Integer
        Dim WName As String

        WName = CType(sender, System.Windows.Forms.TextBox).Name
        WI = CInt(WName.Substring("TextBox".Length, WName.Length - "TextBox".Length))
        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                    Else
                        RefarenceCursorMove(0)
                    End If
                    ' Refocuses even when St did not change, for example Tab on the last box keeps
                    ' focus on box 2.
                    TextBox(St).Focus()

            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes 1 into box 2. The change event highlights Label4, and focus moves to box 2.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        St = 2
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
End Class
