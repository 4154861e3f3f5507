' Collects a date and time in six boxes (year, month, day, hour, minute, second) that start with
' the current clock. On confirmation it stores the difference between the entered moment and now,
' in whole seconds, in Cfg.PosTimeSPAN. The Show overload computes the window geometry and raises
' Cfg.PosWndLevel, and the Load handler then applies that geometry, records each control's design
' layout and wires the box handlers; closing restores the saved level. Digits come from the
' on-screen buttons or from typing, and a box that reaches its full width moves the cursor on.
' Paint rescales every control whenever the window size differs from the last layout.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Public Class Wnd_POS_SettingDate

    '部品配置
    Dim CWidth As Integer               '設計時のウィンドウの幅
    Dim CHeight As Integer              '設計時のウィンドウの高さ
    Dim CObject() As Object             'コントロールオブジェクト
    Dim Cx1() As Integer                'コントロールレフト変更方向
    Dim Cx2() As Integer                'コントロール幅変更方向
    Dim Cy1() As Integer                'コントロールトップ変更方向
    Dim Cy2() As Integer                'コントロール高さ変更方向
    Dim CFont() As Font                 'コントロールフォントオブジェクト
    ''' <summary>
    ''' Count of form controls captured at load; the design arrays are indexed in the same order as
    ''' Controls.
    ''' </summary>
    Dim ObjectSize As Integer           'コントロール個数

    '共通変数
    'Key入力
    Private St As Integer               'ポインタ位置
    ''' <summary>
    ''' Any text change sets this to -1 (CInt(True)); a nonzero value makes cancel ask whether to
    ''' apply the changes.
    ''' </summary>
    Private EditFlag As Integer         'データ変更
    Private TxtInitialize As Integer    '初期フォーカス位置
    Private TxtStart As Integer         'ポインタ先頭
    Private TxtEnd As Integer           'ポインタ最終
    ''' <summary>
    ''' The modifier flags hold the state recorded by the previous KeyDown or KeyUp, so Shift+Enter
    ''' sees Key_Shift = 1 from the earlier Shift press.
    ''' </summary>
    Private Key_Shift As Integer        'SHIFT
    Private Key_Alt As Integer          'ALT
    Private Key_Ctrl As Integer         'CONTROL
    Private TxtBeforeStr As String      '移動前のテキスト
    Private wkBackColor(30) As Color    'コピー用データ
    ''' <summary>
    ''' Stays -1 while code fills the boxes so that TextBox_Change does not auto-advance; set to 0
    ''' once user input is live.
    ''' </summary>
    Private DataSet As Integer = -1     'セーブ、ロード時使用
    Private Color_A As Color = Color.White     '表示変更色（今の色）
    Private Color_B As Color = Color.Black     '表示変更色（次の色）

    'カレントボタンバージョン変数
    Private BeforeStatus As Integer     '閉じる時の状態
    Private BTop As Integer             '表示位置上
    Private BLeft As Integer            '表示位置左
    Private BWidth As Integer           '幅
    Private BHeight As Integer          '高さ
    ''' <summary>
    ''' The window is shown at 90% of the rectangle passed to Show and centred inside it.
    ''' </summary>
    Private BWndPar As Single = 0.9     '縮小比率

    '-------------------------------------------
    '　　　　　　イベント・メソッド
    '-------------------------------------------
    '表示
    Public Overloads Sub Show(ByVal _Top As Integer, ByVal _Left As Integer, ByVal _Height As Integer, ByVal _Width As Integer, ByVal _Level As Integer, ByVal _ColorB As Color)
        ' Raises the window level while open; the previous level is kept in BeforeStatus and
        ' restored on closing.
        Cfg.PosWndLevel = 1 '最前面
        '縮小比の大きさで表示
        BHeight = CSng(_Height * BWndPar)
        BWidth = CSng(_Width * BWndPar)
        ' Centres the reduced window, e.g. top 100, left 200, height 400, width 600 gives height
        ' 360, width 540, top 100+200-180 = 120, left 200+300-270 = 230.
        BTop = _Top + _Height / 2 - BHeight / 2
        BLeft = _Left + _Width / 2 - BWidth / 2
        '色設定
        Color_B = _ColorB
        BeforeStatus = _Level
        ' Load runs after this call and reads BTop, BLeft, BWidth, BHeight and Color_B, so they
        ' must be set first.
        Me.Show()
    End Sub

    '閉じる時
    Private Sub Wnd_POS_SettingDate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cfg.PosWndLevel = BeforeStatus
    End Sub

    'キーダウン
    Private Sub Wnd_POS_SettingDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Set to -1 by the branches that call RefarenceInput, so the modifier flags are cleared
        ' instead of refreshed at the end.
        Dim Indexf As Integer = 0

        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(99)
            Case Keys.Up
                ' Up moves to the previous box. The Try covers a lookup that finds no box.
                RefarenceCursorMove(1)
                Try
                    TextBox(St).Focus()
                Catch ex As Exception

                End Try
            Case Keys.Down
                ' Down with Shift or Alt held calls RefarenceInput; plain Down moves to the next
                ' box, and on the last box that move commits the entry.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Indexf = -1
                Else
                    RefarenceCursorMove(0)
                    Try
                        TextBox(St).Focus()
                    Catch ex As Exception

                    End Try
                End If
            Case Keys.Enter
                ' Enter moves forward like Tab, and Shift+Enter moves back; on the seconds box the
                ' forward move commits.
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    Try
                        TextBox(St).Focus()
                    Catch ex As Exception

                    End Try
                Else
                    RefarenceCursorMove(0)
                    Try
                        TextBox(St).Focus()
                    Catch ex As Exception
                    End Try
                End If
            ' Page Up jumps to the year box and Page Down to the seconds box.
            Case Keys.Prior
                TextBox(TxtStart).Focus()
            Case Keys.Next
                TextBox(TxtEnd).Focus()
            Case Keys.F2
                ' F2 toggles between selecting the whole box and placing the caret after the last
                ' character.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(10)
                '----------------------------------------
            Case Keys.F9
                ' Ctrl+Shift+F9 recentres the window; F9 alone cancels the same way Escape does.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If
                '----------------------------------------
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                Indexf = -1
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Indexf = -1
                End If
        End Select

        ' Refreshes the modifier flags from this key's KeyData for use by the next key event.
        If Indexf = 0 Then
            'シフトキー
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            'Ａｌｔキー
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            'コントロールキー
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            'シフトキー
            Key_Shift = 0
            'Ａｌｔキー
            Key_Alt = 0
            'コントロールキー
            Key_Ctrl = 0
        End If
    End Sub

    'カーソル制御
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        ' Works on a copy so St changes only when a visible box is found.
        Dim iCursor As Integer = St
        Select Case MoveKey
            '上向き（順送り）
            Case 0
                ' Moving forward from the last box commits the entry instead of wrapping.
                If iCursor = TxtEnd Then
                    '終端側最後ならファンクションへジャンプ
                    FunctionMenu(10)
                Else
                    ' Steps with CursorMove and skips hidden boxes; the guard stops at TxtEnd so
                    ' the loop cannot run past the range.
                    Do
                        If iCursor >= TxtEnd Then Exit Do
                        iCursor = CursorMove(iCursor, 0, TxtStart, TxtEnd)
                    Loop While Not TextBox(iCursor).Visible
                    ' If the step lands on a hidden box at the range end, St keeps its old value.
                    If TextBox(iCursor).Visible = True Then
                        St = iCursor
                    End If
                End If
                '下向き（逆送り）
            Case 1
                ' Backward move; it stops at TxtStart and does not wrap to the last box.
                Do
                    If iCursor <= TxtStart Then Exit Do
                    iCursor = CursorMove(iCursor, 1, TxtStart, TxtEnd)
                Loop While Not TextBox(iCursor).Visible
                If TextBox(iCursor).Visible = True Then
                    St = iCursor
                End If
        End Select
    End Sub

    '範囲内チェック
    Private Sub RefarenceInput(ByVal Index As Integer)

        Try

        Catch ex As Exception

        End Try
    End Sub

    'キープレス
    Private Sub Wnd_POS_SettingDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks Enter and Escape characters as handled so the focused box does not also receive
        ' them after KeyDown has acted.
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    'キーアップ
    Private Sub Wnd_POS_SettingDate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Refreshes the modifier flags on release, so letting go of Shift resets Key_Shift to 0.
        Try
            'シフトキー
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            'Ａｌｔキー
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            'コントロールキー
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception

        End Try
    End Sub

    'ロード
    Private Sub Wnd_POS_SettingDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim CF_i As Integer
        Try
            'タイトル設定
            Me.Text = "miniPOS for " & APPNAME & " 6.041"

            ' ctlIndex numbers controls in Controls order, which DrawControlsForm depends on when
            ' it scales them back.
            Dim ctl As Control, ctlIndex As Integer
            'カーソルをビジー状態にする
            'Windowオープン時の変数設定
            Cursor = Cursors.WaitCursor
            'アイコン設定
            Me.Icon = ProductMode_SetIcon()
            '色設定
            BackColor = Color_B
            'ウィンドウの初期サイズを取得
            CWidth = Width
            ' The design size is the base for the scale ratios in DrawControlsForm.
            CHeight = Height
            'オブジェクトの数
            ObjectSize = Controls.Count - 0
            ' The arrays hold ObjectSize + 1 slots; only indices 0 to ObjectSize - 1 are filled
            ' and used.
            ReDim CObject(ObjectSize), Cx1(ObjectSize), Cx2(ObjectSize), Cy1(ObjectSize), Cy2(ObjectSize), CFont(ObjectSize)

            ctlIndex = 0
            For Each ctl In Controls
                '初期のコントロールサイズを保存
                CObject(ctlIndex) = ctl
                ' Controls without some of these properties keep default zeros, and the loop
                ' continues.
                Try
                    Cx1(ctlIndex) = ctl.Left
                    Cy1(ctlIndex) = ctl.Top
                    Cx2(ctlIndex) = ctl.Width
                    Cy2(ctlIndex) = ctl.Height
                    CFont(ctlIndex) = ctl.Font
                Catch ex As Exception

                End Try
                ' Label text is grey or white depending on Cfg.PosWndColorFilter.
                If TypeOf ctl Is Label Then
                    If Cfg.PosWndColorFilter = 0 Then
                        ctl.ForeColor = Color.Gray
                    Else
                        ctl.ForeColor = Color.White
                    End If
                End If
                ctlIndex += 1
            Next
            ' Repaints on every resize, so Paint can compare sizes and relayout.
            SetStyle(ControlStyles.ResizeRedraw, True)

            'カレントボタンバージョン
            Call WndButtonPOSInitialize(Me, 1)
            'カーソル初期位置へ移動
            Me.Location = New Point(BLeft, BTop)
            '設定サイズへ変更
            Me.Size = New Size(BWidth, BHeight)

            'ポインタ数の範囲
            TxtStart = 1
            ' Boxes TextBox1 to TextBox6 form the navigation range.
            TxtEnd = 6
            '初期フォーカス位置
            TxtInitialize = 1
            'イベント・プロパティを定義
            For CF_i = TxtStart To TxtEnd
                ' Handlers are attached in code for each box from TxtStart to TxtEnd.
                AddHandler TextBox(CF_i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(CF_i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(CF_i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(CF_i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                '色保存
                wkBackColor(CF_i) = TextBox(CF_i).BackColor
                'ブランク
                TextBox(CF_i).Text = ""
                ' Blanking the boxes raises TextBox_Change, but DataSet is still -1, so no
                ' auto-advance happens.
                Call TextBox_ChangeSub(CF_i)
            Next
            SetWndTabs(Me)
            '閉じるボタン無効
            WindowExitDisable(Me)
            ' Fills the boxes with the current date and time after the handlers exist.
            Call Data_Init()
            '読み込み完了後、カーソル通常状態に戻す
            Cursor = Cursors.Default
            '子コントロールへ移ってもウィンドウがキーイベントを取得
            KeyPreview = True
            '初期フォーカス
            ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception
            ' Load errors are swallowed; a debugger, if attached, breaks here.
            If Debugger.IsAttached Then Debugger.Break()
        End Try
    End Sub

    'データ初期化
    Private Sub Data_Init()
        ' DataSet is -1 during the six assignments so their change events do not move the cursor.
        Try
            DataSet = -1
            ' Each box gets its part of the current time, e.g. 09:05:03 gives "09", "05", "03".
            TextBox(1).Text = Now().ToString("yyyy")
            TextBox(2).Text = Now().ToString("MM")
            TextBox(3).Text = Now().ToString("dd")
            TextBox(4).Text = Now().ToString("HH")
            TextBox(5).Text = Now().ToString("mm")
            TextBox(6).Text = Now().ToString("ss")
            DataSet = 0
            St = 1
            TextBox(St).Focus()
            ' The fills above set EditFlag through TextBox_Change, so it is cleared again and the
            ' form starts unmodified.
            EditFlag = 0
        Catch ex As Exception
        End Try
        EditFlag = 0
    End Sub

    '各ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Button1 commits, Button2 cancels, and the remaining buttons enter digits: Button12 is 0,
        ' Button11 to Button9 are 1 to 3, Button8 to Button6 are 4 to 6, and Button3 to Button5
        ' are 7 to 9.
        FunctionMenu(10)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(99)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(7)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(8)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        FunctionMenu(9)
    End Sub
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        FunctionMenu(4)
    End Sub
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(5)
    End Sub
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        FunctionMenu(2)
    End Sub
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(3)
    End Sub
    Private Sub Button12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.Click
        FunctionMenu(0)
    End Sub

    'メニューファンクション
    Private Sub FunctionMenu(ByVal Index As Integer)
        ' Codes 0–9 enter a digit, 10 validates and commits, 99 cancels; any other code does
        ' nothing.
        Select Case Index
            Case 0 To 9
                ' A full box (4 digits for the year, 2 for the others) is cleared before the digit
                ' is appended, e.g. year "2024" followed by 1 becomes "1".
                Select Case St
                    Case 1
                        If TextBox(St).Text.Length = 4 Then TextBox(St).Text = ""
                    Case Else
                        If TextBox(St).Text.Length = 2 Then TextBox(St).Text = ""
                End Select
                ' Appending raises TextBox_Change, which moves to the next box once this one
                ' reaches full length.
                TextBox(St).Text &= Index.ToString
            Case 10
                ' Val turns an empty or non-numeric box into 0, so a blank year gives "0000" and
                ' the date check fails.
                Dim gdate As String = Val(TextBox(1).Text).ToString("0000") & "/"
                gdate &= Val(TextBox(2).Text).ToString("00") & "/"
                gdate &= Val(TextBox(3).Text).ToString("00")
                Dim gtime As String

                ' Impossible dates such as 2024/02/30 are rejected here, and the cursor goes back
                ' to the year box.
                If IsDate(gdate) Then
                    gtime = Val(TextBox(4).Text).ToString("00") & ":"
                    gtime &= Val(TextBox(5).Text).ToString("00") & ":"
                    gtime &= Val(TextBox(6).Text).ToString("00")
                    '時分秒チェック
                    If Val(TextBox(4).Text) >= 0 And Val(TextBox(4).Text) <= 23 Then '時
                        If Val(TextBox(5).Text) >= 0 And Val(TextBox(5).Text) <= 59 Then '分
                            If Val(TextBox(6).Text) >= 0 And Val(TextBox(6).Text) <= 59 Then '秒
                                '再度日付へ戻して秒数カウントへ移行
                                Try
                                    Dim t As New DateTime
                                    ' The invariant culture is used so "/" and ":" in the format
                                    ' match the built string literally on any system culture.
                                    t = DateTime.ParseExact(gdate & " " & gtime, "yyyy/MM/dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
                                    Dim ds As TimeSpan
                                    ds = t.Subtract(Now())
                                    ' Stores the offset from the current clock, e.g. a time one
                                    ' hour ahead gives 3600 and a time in the past gives a
                                    ' negative value; CLng rounds fractional seconds.
                                    Cfg.PosTimeSPAN = CLng(ds.TotalSeconds)
                                Catch ex As Exception
                                End Try
                                '閉じる
                                Me.Close()
                            Else
                                '秒エラー
                                Call POSSX_Msgbox("設定した秒が無効です", 8, SYREBEX.APPNAME)
                                St = 6
                                TextBox(St).Focus()
                            End If
                        Else
                            '分エラー
                            Call POSSX_Msgbox("設定した分が無効です", 8, SYREBEX.APPNAME)
                            St = 5
                            TextBox(St).Focus()
                        End If
                    Else
                        '時間エラー
                        Call POSSX_Msgbox("設定した時間が無効です", 8, SYREBEX.APPNAME)
                        St = 4
                        TextBox(St).Focus()
                    End If
                Else
                    '該当日が無いので、エラー
                    Call POSSX_Msgbox("設定した日付が無効です", 8, SYREBEX.APPNAME)
                    St = 1
                    TextBox(St).Focus()
                End If
            Case 99
                ' Without edits the window closes at once.
                If EditFlag <> 0 Then
                    ' A reply of 64 commits via FunctionMenu(10), which closes only when the
                    ' entry is valid. The Close below runs for any other reply.
                    If POSSX_Msgbox("変更されています。設定しますか？", 17, SYREBEX.APPNAME) = 64 Then
                        Call FunctionMenu(10)
                        Exit Sub
                    End If
                End If
                Me.Close()

            Case Else
                Exit Sub
        End Select

    End Sub

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Looks up the box by its control name, e.g. index 3 gives "TextBox3"; only direct
        ' children of the form are searched.
        Return CType(Me.Controls("TextBox" & index.ToString), System.Windows.Forms.TextBox)
    End Function

    'フォーカス取得
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim _NAME As String = CType(sender, System.Windows.Forms.TextBox).Name
        ' Takes the numeric suffix after "TextBox" as the box index, e.g. "TextBox5" gives 5.
        Dim _INDEX As Integer = CInt(_NAME.Substring("TextBox".Length, _NAME.Length - "TextBox".Length))

        Try
            ' Only the focused box is a tab stop; LostFocus clears TabStop again.
            TextBox(_INDEX).TabIndex = 0
            TextBox(_INDEX).TabStop = True
            '値取得
            If St <> _INDEX Then TxtBeforeStr = TextBox(_INDEX).Text

            '背景色変更
            TextBox(_INDEX).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))

            '文字列選択
            TextBox(_INDEX).SelectAll()
            '位置保存
            St = _INDEX
        Catch ex As Exception

        End Try
    End Sub

    'テキスト変更
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)
        Dim _NAME As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim _INDEX As Integer = CInt(_NAME.Substring("TextBox".Length, _NAME.Length - "TextBox".Length))

        Try
            ' Auto-advance applies only to user input, after Data_Init has set DataSet to 0.
            If DataSet = 0 Then
                Select Case _INDEX
                    Case 1
                        If TextBox(_INDEX).Text.Length >= 4 Then
                            ' A full year box moves forward; on the last box the forward move
                            ' commits through FunctionMenu(10).
                            Call RefarenceCursorMove(0)
                            TextBox(St).Focus()
                        End If
                    Case Else
                        If TextBox(_INDEX).Text.Length >= 2 Then
                            Call RefarenceCursorMove(0)
                            ' After a full seconds box the window may have closed, so focus is not
                            ' set back.
                            If _INDEX <> TxtEnd Then
                                TextBox(St).Focus()
                            End If
                        End If
                End Select
            End If

            Call TextBox_ChangeSub(_INDEX)
            ' Any change marks the form as edited, so cancel will ask for confirmation.
            EditFlag = CInt(True)
        Catch ex As Exception

        End Try

    End Sub

    'テキスト変更
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        Select Case Index
            Case Else

        End Select
    End Sub

    'フォーカス消失
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim _NAME As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim _INDEX As Integer = CInt(_NAME.Substring("TextBox".Length, _NAME.Length - "TextBox".Length))

        '背景色を元の色に復元
        TextBox(_INDEX).BackColor = wkBackColor(_INDEX)
        ' Removing the tab stop keeps just one box as a tab stop at any time.
        TextBox(_INDEX).TabStop = False
    End Sub

    'プレビューキー押下
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        Dim _NAME As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim _INDEX As Integer = CInt(_NAME.Substring("TextBox".Length, _NAME.Length - "TextBox".Length))

        Try
            'タブキー処理
            Select Case e.KeyCode
                ' Tab and Shift+Tab move through the boxes with the same rules as Enter, skipping
                ' hidden boxes.
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)
                    Else
                        Call RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
            End Select

        Catch ex As Exception

        End Try
    End Sub


    'Resize処理
    '********************************************************************************
    '*　機能：再描画処理
    '*　引数：なし
    '*　戻値：なし
    '********************************************************************************
    Private Sub Wnd_POS_SettingDate_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' 大きさが前回と同じなら配置し直さない（配置し直すと再描画が続き、描画が止まらない）
        If Me.Size = DrawnSize Then Exit Sub
        ' Recording the size before laying out means relayout-triggered paints return at once.
        DrawnSize = Me.Size
        DrawControlsForm()
    End Sub

    ''' <summary>
    ''' Starts empty, so the first Paint always lays the controls out.
    ''' </summary>
    Private DrawnSize As Size                           '前回配置したときの画面の大きさ
    '********************************************************************************
    '*　機能：再描画処理
    '*　引数：なし
    '*　戻値：なし
    '********************************************************************************
    Private Sub DrawControlsForm()
        'フォームリサイズ
        Dim wx As Single = Me.Width / CWidth
        ' Position and size scale per axis, while font size uses the smaller ratio so text still
        ' fits. For example, design 500x300 shown at 1000x450 gives wx 2, hx 1.5 and font scale
        ' 1.5, and a control at left 10 with width 100 moves to 20 with width 200.
        Dim hx As Single = Me.Height / CHeight
        Dim w As Integer, h As Integer, x As Integer, y As Integer, wy As Single

        wy = wx
        If (wy > hx) Then
            wy = hx
        End If
        For Index As Integer = 0 To ObjectSize - 1
            Try
                x = CInt((Cx1(Index) * wx)) '左
                w = CInt((Cx2(Index) * wx)) '幅
                y = CInt((Cy1(Index) * hx)) '上
                h = CInt((Cy2(Index) * hx)) '高

                ' Fonts are always built from the design font in CFont, so repeated resizes do not
                ' compound rounding.
                Dim f As New Font(CFont(Index).Name, CFont(Index).Size * wy)

                CObject(Index).Left = x
                CObject(Index).Top = y
                CObject(Index).Width = w
                CObject(Index).Height = h
                Try
                    Dim oldFont As Font = CObject(Index).font
                    CObject(Index).font = f
                    ' The replaced font is disposed unless it is the design font, which must
                    ' survive for later rescales.
                    If oldFont IsNot CFont(Index) Then oldFont.Dispose()
                Catch ex As Exception

                End Try

                If TypeOf CObject(Index) Is Button Then
                    ' Buttons get a clipping region with 20-pixel rounded corners, rebuilt at each
                    ' new size because it depends on width and height.
                    Const CL As Integer = 20     '角丸の大きさ
                    Dim gp As New GraphicsPath
                    gp.StartFigure()
                    ' The path runs clockwise: top-left arc, top edge, top-right arc, right edge,
                    ' bottom-right arc, bottom edge, bottom-left arc.
                    gp.AddArc(New Rectangle(0, 0, CL, CL), 180, 90)
                    gp.AddLine(CL, 0, CObject(Index).Width - CL, 0)
                    gp.AddArc(New Rectangle(CObject(Index).Width - CL, 0, CL, CL), -90, 90)
                    gp.AddLine(CObject(Index).Width, CL, CObject(Index).Width, CObject(Index).Height - CL)
                    gp.AddArc(New Rectangle(CObject(Index).Width - CL, CObject(Index).Height - CL, CL, CL), 0, 90)
                    gp.AddLine(CObject(Index).Width - CL, CObject(Index).Height, CL, CObject(Index).Height)
                    gp.AddArc(New Rectangle(0, CObject(Index).Height - CL, CL, CL), 90, 90)
                    gp.CloseFigure()
                    Dim oldRegion As Region = CObject(Index).Region
                    CObject(Index).Region = New Region(gp)
                    gp.Dispose()
                    ' The old region is disposed only after the new one is assigned.
                    If oldRegion IsNot Nothing Then oldRegion.Dispose()
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub


End Class
