''' <summary>
''' A modal-style dialog that shows the stored change amount and asks the user to confirm collecting
''' it or to cancel. Show sizes the window to 90 % of the caller's rectangle and centres it there.
''' Load then captures every control's design-time geometry, which the Paint handler uses to rescale
''' the layout, and Data_Init fills TextBox1 with Cfg.PosChange. Keys, buttons and Tab all funnel
''' into FunctionMenu: code 10 confirms and zeroes Cfg.PosChange, and code 99 confirms and closes
''' without changing it. Cfg.PosWndLevel is raised to 3 by Show and restored from BeforeStatus when
''' the form closes.
''' </summary>
Public Class Wnd_POS_Change_Out
    '****************************************************************************************************
    '   フォーム内共通変数定義
    '****************************************************************************************************
    Dim St As Integer                          ' 基準カーソル位置

    ''' <summary>
    ''' Set to 0 once Data_Init has finished and to -1 by TextBox_Change on any later edit.
    ''' </summary>
    Dim EditFlag As Integer                    ' 編集フラグ
    Dim TxtInitialize As Integer              ' 初期表示位置　TextBox No
    ''' <summary>
    ''' Load sets both TxtStart and TxtEnd to 1, so TextBox1 is the only box that cursor movement
    ''' and Tab walk through.
    ''' </summary>
    Dim TxtStart As Integer                    ' フォーム上のTextBox開始番号
    Dim TxtEnd As Integer                      ' フォーム上のTextBox終了番号
    ''' <summary>
    ''' These modifier flags describe the previous key event, not the key being handled now; KeyDown
    ''' and KeyUp refresh them after each key.
    ''' </summary>
    Dim Key_Shift As Integer                   ' Shiftキー押し下げフラグ
    Dim Key_Alt As Integer                    ' Altキー押し下げフラグ

    Dim Key_Ctrl As Integer                    ' Ctrlキー押し下げフラグ

    ''' <summary>
    ''' Holds the text a box had when focus arrived from a different box.
    ''' </summary>
    Dim TxtBeforeStr As String                    ' 変更前のテキストボックスの文字列

    ''' <summary>
    ''' Indexed by textbox number (slots 0 to 30); TextBox_LostFocus puts the colour saved here back
    ''' on the box.
    ''' </summary>
    Dim wkBackColor(30) As Drawing.Color      ' Textboxの保持背景色

    Dim DataSet As Integer = -1                    ' データロード中コントロールチェンジ処理抑止

    ' キャプチャー取得用
    Dim CWidth As Integer                              ' フォームの幅(起動時)
    Dim CHeight As Integer                             ' フォームの高さ(起動時)
    ''' <summary>
    ''' Parallel arrays indexed by a control's position in Me.Controls; Load sizes them and
    ''' DrawControlsForm reads them as the unscaled originals.
    ''' </summary>
    Dim CObject() As Object                                    ' オブジェクト保持変数
    Dim Cx1() As Integer                               ' オブジェクトの位置(起動時)
    Dim Cx2() As Integer                               ' オブジェクトの横幅(起動時)
    Dim Cy1() As Integer                               ' オブジェクトの位置(起動時)
    Dim Cy2() As Integer                               ' オブジェクトの高さ(起動時)
    Dim CFont() As Font                                ' オブジェクトのフォント(起動時)
    Dim ObjectSize As Integer                          ' オブジェクトのカウント(起動時)

    Dim Color_A As Color = Color.White        ' 背景色１
    ''' <summary>
    ''' Replaced by the colour passed to Show, and applied as the form background in Load.
    ''' </summary>
    Dim Color_B As Color = Color.Black        ' 背景色２


    ' 複数画面管理変数
    Dim BeforeStatus As Integer                        ' 以前の画面ステータス
    Dim BTop As Integer                                ' 起動時画面左角の縦座標
    Dim BLeft As Integer                               ' 起動時画面左角の横座標
    Dim BWidth As Integer                              ' 起動されたフォームの幅
    Dim BHeight As Integer                             ' 起動されたフォームの高さ
    ''' <summary>
    ''' Fraction of the caller's height and width that this window takes.
    ''' </summary>
    Dim BWndPar As Single = 0.9                        ' 起動された画面の比率

    ''' <summary>
    ''' Must be used instead of the plain Show, because Load positions the form from the BTop,
    ''' BLeft, BWidth and BHeight values computed here.
    ''' </summary>
    Public Overloads Sub Show(ByVal _Top As Integer, ByVal _Left As Integer, ByVal _Height As Integer, ByVal _Width As Integer, _
                            ByVal _Level As Integer, ByVal _ColorB As System.Drawing.Color)
        ' 画面レベルの更新
        Cfg.PosWndLevel = 3

        ' Example: a caller at top 100, left 200, height 600, width 800 gives height 540, width
        ' 720, top 100+300-270=130 and left 200+400-360=240, so the window is centred on the
        ' caller.
        BHeight = _Height * BWndPar
        BWidth = _Width * BWndPar
        BTop = (_Top + (_Height / 2)) - (BHeight / 2)
        BLeft = (_Left + (_Width / 2)) - (BWidth / 2)

        Color_B = _ColorB
        ' 以前の画面レベルを保存
        BeforeStatus = _Level
        Me.Show()
    End Sub
    ''' <summary>
    ''' Restores the window level saved by Show, whether the form closes through confirmation or by
    ''' any other path.
    ''' </summary>
    Private Sub Wnd_POS_Change_Out_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' 画面レベルの更新(以前のレベルに更新)
        Cfg.PosWndLevel = BeforeStatus
    End Sub
    ''' <summary>
    ''' With KeyPreview on, the form sees every key before the focused textbox and maps it to cursor
    ''' movement or to a FunctionMenu code.
    ''' </summary>
    Private Sub Wnd_POS_Change_Out_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim ShufleFlag As Integer
        ShufleFlag = 0

        Select Case e.KeyCode
            Case Keys.Escape    'ESCKEY
                ' Escape asks for cancellation through the same confirmation as Button2.
                FunctionMenu(99)


            Case Keys.Up
                RefarenceCursorMove(1)
                Try
                    TextBox(St).Focus()
                Catch ex As Exception

                End Try

            Case Keys.Down
                ' Shift or Alt held on the previous key event turns Down into the reference action
                ' instead of a move.
                If Key_Shift = 1 Or Key_Alt = 1 Then         'シフトキー押し下げ有り
                    RefarenceInput(St)
                    TextBox(St).Focus()

                    ' A reference action clears all modifier flags afterwards, so the next key
                    ' starts unmodified.
                    ShufleFlag = -1
                Else
                    RefarenceCursorMove(0)
                    Try
                        TextBox(St).Focus()
                    Catch ex As Exception

                    End Try


                End If

            Case Keys.Enter
                ' Shift+Enter moves back and plain Enter moves forward; with one box, forward
                ' means the collection confirmation.
                If Key_Shift = 1 Then                    'シフトキー押し下げ有り
                    ' 前の項目にカーソル移動
                    RefarenceCursorMove(1)
                    Try
                        TextBox(St).Focus()
                    Catch ex As Exception

                    End Try
                Else
                    ' 次の項目にカーソル移動
                    RefarenceCursorMove(0)
                    Try
                        TextBox(St).Focus()
                    Catch ex As Exception

                    End Try
                End If

            Case Keys.PageUp
                TextBox(TxtStart).Focus()

            Case Keys.PageDown
                TextBox(TxtEnd).Focus()

            Case Keys.F2
                ' F2 toggles between selecting all text and placing the caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7
                FunctionMenu(10)

            Case Keys.F9
                ' Ctrl+Shift+F9 recentres the window; F9 on its own asks for cancellation.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    ' CTRL+SHIFT + F9は画面を中央に表示
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If

            Case Keys.F4    ' 参照
                RefarenceInput(St)
                TextBox(St).Focus()

                ShufleFlag = -1

            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()

                    ShufleFlag = -1
                End If

        End Select

        ' Records the modifiers of this key so that the next KeyDown can test them.
        If ShufleFlag = 0 Then
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1

            Exit Sub
        End If

        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0

        Exit Sub
    End Sub

    ''' <summary>
    ''' Moves St to the next (0) or previous (1) visible input box between TxtStart and TxtEnd; if
    ''' no visible box is found, St stays where it was.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim StepCount As Integer
        StepCount = St

        Select Case MoveKey

            Case 0  '下移動検索
                ' Moving down from the last box opens the collection confirmation instead of
                ' wrapping.
                If StepCount = TxtEnd Then
                    FunctionMenu(10)
                    Exit Sub
                Else
                    ' Steps until a visible box is reached; a bounds check at the top of each pass
                    ' stops the walk at TxtEnd.
                    Do
                        If StepCount >= TxtEnd Then
                            Exit Do
                        End If
                        StepCount = CursorMove(StepCount, 0, TxtStart, TxtEnd)
                    Loop Until TextBox(StepCount).Visible = True
                    If TextBox(StepCount).Visible = True Then St = StepCount
                End If
                Exit Sub

            Case 1  '上移動検索
                ' With St at TxtStart the loop exits at once, so Up from TextBox1 keeps the cursor
                ' where it is.
                Do
                    If StepCount <= TxtStart Then
                        Exit Do
                    End If
                    StepCount = CursorMove(StepCount, 1, TxtStart, TxtEnd)
                Loop Until TextBox(StepCount).Visible = True

                If TextBox(StepCount).Visible = True Then St = StepCount
                Exit Sub

        End Select
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)

        Try
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Marks Enter and Escape as handled so their characters are not passed on to the focused
    ''' textbox.
    ''' </summary>
    Private Sub Wnd_POS_Change_Out_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter keypress form
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If ' for Cancel
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Recomputes the modifier flags from the released key's data, so a flag raised in KeyDown is
    ''' dropped again when the key comes up.
    ''' </summary>
    Private Sub Wnd_POS_Change_Out_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1

        Catch ex As Exception

        End Try
        Exit Sub

    End Sub

    ''' <summary>
    ''' The order matters: geometry is captured at design size before Size is changed, so the later
    ''' Paint can scale from the original layout.
    ''' </summary>
    Private Sub Wnd_POS_Change_Out_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        Dim ctl As Control
        Try

            Me.Text = "miniPOS for " + APPNAME + " 6.041"

            'カーソル 待機 (砂時計)
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            ' フォーム背景色設定
            Me.BackColor = Me.Color_B

            ' キャプチャー初期セット
            ' フォームの初期状態保存
            CWidth = Me.Width
            CHeight = Me.Height
            ' コントロールの数のカウント保存
            ObjectSize = Me.Controls.Count
            ' 配列の初期化
            ReDim CObject(ObjectSize)

            ReDim Cx1(ObjectSize)
            ReDim Cx2(ObjectSize)
            ReDim Cy1(ObjectSize)
            ReDim Cy2(ObjectSize)
            ReDim CFont(ObjectSize)

            i = 0
            ' Only the form's direct children are captured; controls inside containers are moved
            ' along with their parent.
            For Each ctl In Me.Controls
                '保存
                CObject(i) = ctl
                Try
                    ' コントロールの初期状態保存
                    Cx1(i) = ctl.Left
                    Cy1(i) = ctl.Top
                    Cx2(i) = ctl.Width
                    Cy2(i) = ctl.Height
                    CFont(i) = ctl.Font
                Catch ex As Exception
                End Try
                '文字色処理
                If TypeOf ctl Is Label Then
                    ' Label text is grey when Cfg.PosWndColorFilter is 0 and white otherwise.
                    If Cfg.PosWndColorFilter = 0 Then
                        ctl.ForeColor = Color.Gray
                    Else
                        ctl.ForeColor = Color.White
                    End If
                End If
                i = i + 1
            Next

            ' フォームのリサイズイベント初期化
            Me.SetStyle(ControlStyles.ResizeRedraw, True)


            '画面表示枠を初期化
            WndButtonPOSInitialize(Me, 1)

            ' upscale form
            Me.Location = New Point(BLeft, BTop)
            ' This size change, together with the ResizeRedraw style set above, leads to a Paint
            ' that runs DrawControlsForm at the new size.
            Me.Size = New Size(BWidth, BHeight)

            ' ユーザーが入力できるテキストボックスの枠のTextChangedイベントを追加
            TxtStart = 1 ' INDEX of First Insert textbox Control
            ' The cursor range covers only TextBox1, the input box for the amount.
            TxtEnd = 1  ' INDEX of End Insert textbox Control

            ' 初期表示項目の指定
            TxtInitialize = 1   '制御項目

            For i = TxtStart To TxtEnd

                ' Handlers are attached in code because TextBox instances are found by name
                ' through the TextBox helper.
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown


                ' 初期表示時の背景色を保存
                wkBackColor(i) = TextBox(i).BackColor
                'item initialize
                TextBox(i).Text = ""
                TextBox_ChangeSub(i)
            Next

            ' Tabオーダーをコントロール値でセット
            SetWndTabs(Me)
            WindowExitDisable(Me)

            ' 初期データセット処理用
            Data_Init()

            Me.Cursor = Cursors.Default
            ' Enables the form-level KeyDown, KeyPress and KeyUp handlers for keys typed into the
            ' textboxes.
            Me.KeyPreview = True
            Me.ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception
            ' Load errors are swallowed; execution only breaks here when a debugger is attached.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Opens the cash drawer if it is configured, shows the current change amount and leaves the
    ''' form in the unedited state with St on TextBox1.
    ''' </summary>
    Private Sub Data_Init()                           ' 各項目初期化処理

        Try
            If Cfg.CashDrawer = 1 Then
                ' Every serial setting comes from Cfg; no drawer command is sent unless
                ' Cfg.CashDrawer is 1.
                CashDrawerOpen(SerialPort2, Cfg.CashDrawer_Connect, Cfg.CashDrawer_Com, Cfg.CashDrawer_Baudrate, Cfg.CashDrawer_ParityBit, Cfg.CashDrawer_DataBit, Cfg.CashDrawer_StopBit, Cfg.CashDrawer_HandShake, Cfg.CashDrawer_Command, 1)
            End If

            DataSet = -1

            ' A zero amount is shown as a plain "0"; other values go through SetNumStringTxt for
            ' display formatting.
            If Cfg.PosChange = 0 Then
                TextBox(1).Text = "0"
            Else
                TextBox(1).Text = SetNumStringTxt((Cfg.PosChange).ToString)
            End If

            DataSet = 0

            St = 1
            TextBox(St).Focus()
            ' Writing the text above raises TextChanged, which sets EditFlag to -1, so the flag is
            ' reset afterwards; the reset after the Try repeats this even if an exception
            ' occurred.
            EditFlag = 0

        Catch ex As Exception

        End Try
        EditFlag = 0

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' 回収完了
        FunctionMenu(10)
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' 回収中止
        FunctionMenu(99)
    End Sub

    ''' <summary>
    ''' Codes 0 to 9 append that digit to the current box, 10 confirms collection, 99 confirms
    ''' cancellation; other codes do nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)                  ' Function key menu controler

        Select Case Index
            Case 0 To 9
                TextBox(St).Text = TextBox(St).Text + Index.ToString

                Exit Sub

            ' Any dialog result other than 64 counts as declining: focus goes back to TextBox1 and
            ' the form stays open.
            Case 10
                ' 確認
                If POSSX_Msgbox("回収します", 5, APPNAME) <> 64 Then
                    TextBox(1).Focus()
                    Exit Sub
                End If

                ' Accepting zeroes the stored change amount before closing; FormClosing then
                ' restores the window level.
                Cfg.PosChange = 0
                Me.Close()

                Exit Sub

            ' Cancelling closes the form without touching Cfg.PosChange.
            Case 99
                If POSSX_Msgbox("回収を中止します", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, APPNAME) <> 64 Then
                    TextBox(1).Focus()
                    Exit Sub
                End If
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' Finds "TextBox" plus the number among the form's direct controls; a missing name gives
    ''' Nothing, and callers that use it then throw, which their Try blocks absorb.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return CType(Me.Controls.Item("TextBox" & index.ToString), TextBox)
    End Function

    ''' <summary>
    ''' Makes the focused box the current one (St), selects its text and enables its tab stop while
    ''' it has focus.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim txt As TextBox
        Dim i As Integer
        txt = CType(sender, TextBox)

        Dim indexStr As String = txt.Name                  'Get Name of textbox
        Dim prefix As String = "TextBox"                 ' Header Name of Each TextBox

        ' The number is the name after "TextBox", converted implicitly, so "TextBox1" gives 1; a
        ' name without a numeric suffix throws here, outside the Try.
        i = indexStr.Substring(prefix.Length, indexStr.Length - prefix.Length)

        Try
            ' タブオーダーを有効
            TextBox(i).TabIndex = 0
            TextBox(i).TabStop = True
            ' The text is backed up only when focus comes from a different box, so refocusing the
            ' same box keeps the earlier backup.
            If St <> i Then TxtBeforeStr = TextBox(i).Text      ' 作業分岐バックアップ
            ' 文字列選択
            TextBox(i).SelectAll()
            St = i

        Catch ex As Exception
            Exit Sub

        End Try

    End Sub


    ''' <summary>
    ''' Passes the box number to TextBox_ChangeSub and marks the form as edited.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim txt As TextBox
        Dim i As Integer

        txt = CType(sender, TextBox)

        Dim indexStr As String = txt.Name                  'Get Name of textbox
        Dim prefix As String = "TextBox"                 ' Header Name of Each TextBox

        i = indexStr.Substring(prefix.Length, indexStr.Length - prefix.Length)

        Try

            TextBox_ChangeSub(i)
            EditFlag = -1

            Exit Sub

        Catch ex As Exception
            Exit Sub

        End Try

    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Integer)      ' Textbox change event action
        Dim i As Integer

        i = Index


    End Sub
    ''' <summary>
    ''' Restores the background colour saved in Load and turns the tab stop off, so Tab order
    ''' depends on PreviewKeyDown rather than on the default tab sequence.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txt As TextBox = CType(sender, TextBox)
        Dim indexStr As String = txt.Name                  'Get Name of textbox
        Dim prefix As String = "TextBox"                 ' Header Name of Each TextBox
        Dim index As Integer = indexStr.Substring(prefix.Length, indexStr.Length - prefix.Length)

        TextBox(index).BackColor = wkBackColor(index)
        ' タブオーダーを無効
        TextBox(index).TabStop = False


    End Sub


    ''' <summary>
    ''' Tab is handled here as a cursor move, and Shift on the previous key event reverses the
    ''' direction; with a single box, forward Tab opens the collection confirmation.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        Dim txt As TextBox
        Dim i As Integer

        txt = CType(sender, TextBox)

        Dim indexStr As String = txt.Name                  'Get Name of textbox
        Dim prefix As String = "TextBox"                 ' Header Name of Each TextBox

        i = indexStr.Substring(prefix.Length, indexStr.Length - prefix.Length)

        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    If Me.Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                    Else
                        RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
            End Select

        Catch ex As Exception

        End Try

        Exit Sub

    End Sub


#Region " NO Capture Move Control Function "
    '******************************************************************************
    '   イベントサブルーチン (OnEvent Routin)
    '******************************************************************************

    Private Sub Wnd_POS_Change_Out_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' 大きさが前回と同じなら配置し直さない（配置し直すと再描画が続き、描画が止まらない）
        If Me.Size = DrawnSize Then Exit Sub
        ' The size is recorded before the layout runs, so the repaints that the layout causes
        ' return early instead of looping.
        DrawnSize = Me.Size
        ' フォームリサイズ時にコントロールの属性を再生成
        DrawControlsForm()
    End Sub

    ''' <summary>
    ''' Starts as an empty size, so the first Paint always performs a layout.
    ''' </summary>
    Private DrawnSize As Size                           '前回配置したときの画面の大きさ

    ''' <summary>
    ''' Rescales every captured control from its design-time position, size and font to the current
    ''' form size, and gives buttons rounded corners.
    ''' </summary>
    Private Sub DrawControlsForm()
        Dim Wai As Single                ' 基となるフォームの縦伸縮率
        Dim Wai2 As Single                ' 基となるフォームの横伸縮率
        Dim TWai As Single                ' フォントローカル変数
        Dim NX As Integer                ' 左座標のローカル変数
        Dim NX2 As Integer                ' 横サイズのローカル変数
        Dim NY As Integer                ' 上座標のローカル変数
        Dim NY2 As Integer                ' 縦サイズのローカル変数

        ' Wai is the width ratio and is applied to X and width; Wai2 is the height ratio and is
        ' applied to Y and height.
        Wai = CType(Me.Width / CWidth, Single)
        Wai2 = CType(Me.Height / CHeight, Single)

        ' The font uses the smaller of the two ratios so that text still fits when the form is
        ' stretched in only one direction.
        TWai = Wai
        If Wai > Wai2 Then TWai = Wai2


        For i = 0 To ObjectSize - 1
            Try

                ' スケール比からコントロールの位置、大きさパラメータを再生
                NX = CType((Cx1(i) * Wai), Integer)
                ' Example: design left 15 with Wai 1.8 gives left 27; each conversion to Integer
                ' rounds to the nearest value.
                NX2 = CType((Cx2(i) * Wai), Integer)
                NY = CType((Cy1(i) * Wai2), Integer)
                NY2 = CType((Cy2(i) * Wai2), Integer)

                ' フォントのスケール再生(但し、フォームの小さい方に合わせる)
                Dim CuFont = New Font(CFont(i).Name, CFont(i).Size * TWai)
                ' パラメータの再セット
                CObject(i).Left = NX
                CObject(i).Top = NY
                CObject(i).Width = NX2
                CObject(i).Height = NY2
                ' The new font keeps only the family name and the scaled size. The font it
                ' replaces is disposed unless it is one of the captured originals in CFont, which
                ' must survive as the base for every later rescale.
                Dim oldFont As Font = Nothing
                Try
                    oldFont = CObject(i).Font
                    CObject(i).font = CuFont
                Catch ex As Exception
                    CuFont.Dispose()
                    oldFont = Nothing
                End Try
                If oldFont IsNot Nothing AndAlso Array.IndexOf(CFont, oldFont) < 0 Then oldFont.Dispose()

                If TypeOf CObject(i) Is Button Then

                    ' Builds a closed outline from four arcs, each drawn in a 20-pixel square at a
                    ' corner, joined by straight edges, and clips the button to that outline.
                    Dim adius As Integer = 20
                    Dim bpath As New System.Drawing.Drawing2D.GraphicsPath()
                    bpath.StartFigure()
                    bpath.AddArc(New Rectangle(0, 0, adius, adius), 180, 90)
                    bpath.AddLine(adius, 0, CObject(i).Width - adius, 0)
                    bpath.AddArc(New Rectangle(CObject(i).Width - adius, 0, adius, adius), -90, 90)
                    bpath.AddLine(CObject(i).Width, adius, CObject(i).Width, CObject(i).Height - adius)
                    bpath.AddArc(New Rectangle(CObject(i).Width - adius, CObject(i).Height - adius, adius, adius), 0, 90)
                    bpath.AddLine(CObject(i).Width - adius, CObject(i).Height, adius, CObject(i).Height)
                    bpath.AddArc(New Rectangle(0, CObject(i).Height - adius, adius, adius), 90, 90)
                    bpath.CloseFigure()
                    ' The previous region is disposed only after the new one has been assigned, so
                    ' the button always has a valid region.
                    Dim oldRegion As Region = CObject(i).Region
                    CObject(i).Region = New Region(bpath)
                    bpath.Dispose()
                    If oldRegion IsNot Nothing Then oldRegion.Dispose()
                End If
            Catch ex As Exception

            End Try


        Next
    End Sub

#End Region   'NO Move Capture Control Function 

End Class
