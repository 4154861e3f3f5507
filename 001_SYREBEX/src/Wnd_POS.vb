' Hosts the main point-of-sale menu window. It restores its position, size and state from Cfg,
' opens the change-in, register, change-out and date-setting windows through FunctionMenu, and
' saves its geometry back to Cfg when it closes. Load records each control's design-time bounds
' and font so that Paint can rescale them whenever the window size changes, and paints a vertical
' gradient from white to a chosen color with the text of hidden labels drawn onto it. Key input
' goes through an off-screen TextBox1 with KeyPreview on, and modifier keys are remembered in
' fields between key events. A one-minute timer and each activation refresh the date and time
' labels.
Imports System.Drawing.Drawing2D

Public Class Wnd_POS
    ''' <summary>
    ''' Current row index passed to RefarenceInput; nothing in this class assigns it, so it stays at
    ''' its default of 0.
    ''' </summary>
    Dim St As Integer
    Dim EditFlag As Integer

    ''' <summary>
    ''' Modifier flags, 1 when held and 0 otherwise, taken from the previous KeyDown or KeyUp event
    ''' rather than the current one.
    ''' </summary>
    Dim Key_Shift, Key_Alt, Key_Ctrl As Integer

    ''' <summary>
    ''' Client design size captured in Load before the saved size is applied; DrawControlsForm
    ''' divides the current size by these to get scale ratios.
    ''' </summary>
    Dim CWidth As Integer
    Dim CHeight As Integer
    ''' <summary>
    ''' Parallel arrays indexed alike: entry i holds a control and its design-time Left, Width, Top,
    ''' Height and Font. Only indices 0 to ObjectSize - 1 are filled.
    ''' </summary>
    Dim CObject() As Object
    Dim Cx1() As Integer
    Dim Cx2() As Integer
    Dim Cy1() As Integer
    Dim Cy2() As Integer
    Dim CFont() As Font
    Dim ObjectSize As Integer
    ''' <summary>
    ''' Gradient start color; Color_B is the end color and also the form background, set by
    ''' GetColor.
    ''' </summary>
    Dim Color_A As Color = Color.White
    Dim Color_B As Color = Color.Black
    ''' <summary>
    ''' Re-entrancy guard for Paint, because moving and resizing controls inside the handler can
    ''' raise further paint requests.
    ''' </summary>
    Dim drawFlag As Boolean = False

    ''' <summary>
    ''' フォーム アクティベート
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時引数</param>
    ''' <remarks></remarks>
    Private Sub Wnd_POS_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        ' Each activation refreshes the device indicators, brings forward any child window named
        ' by PosWndLevel, and updates the clock.
        Call DeviceStatus()
        Call LevelFormView()
        Call TimeView()
    End Sub

    ''' <summary>
    ''' フォームが閉じる時
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時引数</param>
    ''' <remarks></remarks>
    Private Sub Wnd_POS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only the Normal state saves the size. Maximized saves the position but keeps the
        ' previously saved normal size, so un-maximizing on the next run restores it. Minimized
        ' saves only state 0 and leaves the stored bounds untouched.
        Select Case Me.WindowState
            Case FormWindowState.Normal
                Cfg.PoSWndState = 0
                Cfg.PosWndTop = Me.Top
                Cfg.PosWndLeft = Me.Left
                Cfg.PosWndWidth = Me.Width
                Cfg.PosWndHeight = Me.Height
            Case FormWindowState.Maximized
                Cfg.PoSWndState = 1
                Cfg.PosWndTop = Me.Top
                Cfg.PosWndLeft = Me.Left
            Case Else
                Cfg.PoSWndState = 0
        End Select
    End Sub

    ''' <summary>
    ''' キー押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時引数</param>
    ''' <remarks></remarks>
    Private Sub Wnd_POS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Set to -1 once an input action has run, so that the modifier flags are cleared instead
        ' of re-read at the end.
        Dim KeyFlag As Integer = 0
        Select Case e.KeyCode
            Case Keys.Escape					 'エスケープキー
            Case Keys.Up						 'カーソルキー（↑）

                Call RefarenceCursorMove(1)
                TextBox1.Focus()


            Case Keys.Down						 'カーソルキー（↓）

                ' Key_Shift and Key_Alt still hold the state from the previous key event. For
                ' Shift+Down, the Shift KeyDown sets Key_Shift to 1 first, and the Down press then
                ' takes this branch.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)
                    TextBox1.Focus()
                    KeyFlag = -1
                Else

                    Call RefarenceCursorMove(0)
                    TextBox1.Focus()
                End If

            ' Enter moves the cursor up with Shift and down without it. KeyPress swallows the
            ' Enter character so it does not also reach the text box.
            Case Keys.Enter						 'ENTERキー
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)
                    TextBox1.Focus()
                Else
                    Call RefarenceCursorMove(0)
                    TextBox1.Focus()
                End If


            Case Keys.PageUp, Keys.PageDown, Keys.F2				 'インクリメンタルサーチ

            Case Keys.F7

                Call FunctionMenu(1)

            Case Keys.F9

                ' Unlike the other cases, this tests the modifiers of the current event directly.
                ' Shift+Ctrl+F9 re-centres the window, and plain F9 opens the register.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If

            Case Keys.F4

                Call RefarenceInput(St)
                TextBox1.Focus()
                KeyFlag = -1

            ' End acts only when Shift was held at the previous key event; plain End does nothing.
            Case Keys.End						 'ENDキー

                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox1.Focus()
                    KeyFlag = -1
                End If

        End Select

        ' Refreshes the modifier flags from this event for use by the next key. After an input
        ' action all three flags are forced to 0, so a held Shift does not trigger a second input.
        If KeyFlag = 0 Then
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If

    End Sub

    ''' <summary>
    ''' キーが押された時の処理
    ''' </summary>
    ''' <param name="MoveKey"></param>
    ''' <remarks></remarks>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim New_St As Integer

        New_St = St

        Select Case MoveKey
            Case 0								 'カーソル下（通常）

            Case 1								 'カーソル上

        End Select

    End Sub

    ''' <summary>
    ''' 入力処理
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Private Sub RefarenceInput(ByVal Index As Integer)

        Try

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' キー押下（文字）
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時引数</param>
    ''' <remarks></remarks>
    Private Sub Wnd_POS_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' With KeyPreview on, the form sees the character first. Marking Enter and Escape as
        ' handled keeps them from reaching TextBox1 as characters.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(27) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' キーが離された時
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時引数</param>
    ''' <remarks></remarks>
    Private Sub Wnd_POS_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            ' Releasing a key re-reads the modifiers still held, so letting go of Shift returns
            ' Key_Shift to 0.
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 本ウィンドウローダー
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント発生時引数</param>
    ''' <remarks></remarks>
    Private Sub Wnd_POS_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try

            ' Level 0 means no child window is active, which FunctionMenu requires before it opens
            ' anything.
            Cfg.PosWndLevel = 0

            ''''''''''''''''''
            '画面初期化
            ''''''''''''''''''

            Text = "miniPOS for " & APPNAME & " 6.041"
            Label3.Text = Text

            Cursor = Cursors.WaitCursor

            Icon = Bas_010OEM.ProductMode_SetIcon()

            Call TimeView()

            ' These are read before the saved size is applied below, so all later scaling is
            ' relative to the designer layout and not to the restored size.
            CWidth = Me.Width
            CHeight = Me.Height
            ObjectSize = Me.Controls.Count

            ' ReDim with an upper bound of ObjectSize allocates ObjectSize + 1 slots, one more
            ' than the number of controls.
            ReDim CObject(ObjectSize)
            ReDim Cx1(ObjectSize)
            ReDim Cx2(ObjectSize)
            ReDim Cy1(ObjectSize)
            ReDim Cy2(ObjectSize)
            ReDim CFont(ObjectSize)

            '要素数分ループ
            Dim idx As Integer = 0

            ' Controls are visited in collection order, so index idx ties each control to its
            ' stored bounds for every later resize and redraw.
            For Each ctm As Control In Me.Controls

                CObject(idx) = ctm

                Try
                    Cx1(idx) = ctm.Left
                    Cy1(idx) = ctm.Top
                    Cx2(idx) = ctm.Width
                    Cy2(idx) = ctm.Height
                    CFont(idx) = ctm.Font
                Catch ex As Exception
                End Try

                ' Any Label whose name does not start with S (in either case) is hidden here;
                ' DrawMapForm draws its text onto the gradient instead. Labels starting with S,
                ' such as the status and color-swatch labels, stay visible as real controls.
                If TypeOf (CObject(idx)) Is Label Then
                    If StrConv(CObject(idx).name.substring(0, 1), VbStrConv.Uppercase, 0) <> "S" Then
                        CObject(idx).Visible = False
                    End If
                End If

                idx += 1
            Next

            ' Forces a full repaint on every resize, which is what sends Paint into
            ' DrawControlsForm to relayout the controls.
            Me.SetStyle(ControlStyles.ResizeRedraw, True)

            '' ボタン初期化
            WndButtonPOSInitialize(Me, 1)

            ' ウィンドウの初期位置を決定する。
            Me.Location = New Point(Cfg.PosWndLeft, Cfg.PosWndTop)

            ' ウィンドウのサイズを復元する（初回はサイズが無いのでデザイン時のまま。Mono は 0 のサイズを最小サイズに丸めない）
            If Cfg.PosWndWidth > 0 And Cfg.PosWndHeight > 0 Then Me.Size = New Size(Cfg.PosWndWidth, Cfg.PosWndHeight)

            ' ウィンドウの状態復元
            Select Case Cfg.PoSWndState
                ' Any stored state other than 0 or 1 leaves the window state as designed.
                Case 0
                    Me.WindowState = FormWindowState.Normal
                Case 1
                    Me.WindowState = FormWindowState.Maximized
            End Select

            Call WindowChkCenter2(Me, 1)

            ' Parks the focus text box beyond the right edge, so it can hold keyboard focus
            ' without being seen; Resize repeats this because the width changes.
            TextBox1.Top = 0
            TextBox1.Left = Me.Width + 300

            ' Reapplies the saved color choice, setting Color_B and the background before the
            ' first paint.
            Call GetColor(Cfg.PosWndColorFilter)

            SetWndTabs(Me)

            Data_Init()

            ' 60000 ms, so the clock labels update once a minute.
            Timer1.Interval = 60000
            Timer1.Enabled = True

            'ﾀﾞﾌﾞﾙﾊﾞｯﾌｧの指定
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            'ｺﾝﾄﾛｰﾙによる描画サポート
            Me.SetStyle(ControlStyles.UserPaint, True)
            '背景消去をペイント処理内で行うようにする
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            Cursor = Cursors.Default

            ' Lets the form's key handlers run before TextBox1 receives the keys.
            Me.KeyPreview = True
            Me.ActiveControl = TextBox1

        Catch ex As Exception

            ' Breaks into the debugger only when one is attached; otherwise a failure in Load is
            ' swallowed and the rest of the setup is skipped.
            If System.Diagnostics.Debugger.IsAttached Then Stop

        End Try
    End Sub


    ''' <summary>
    ''' データ初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Data_Init()

        Try


        Catch ex As Exception

        End Try

        ' Requests a repaint so the gradient and label text are redrawn.
        Me.Invalidate()

        EditFlag = 0

    End Sub


    ''' <summary>
    ''' 釣り銭投入画面を起動する
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベント発生時の引数</param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    ''' <summary>
    ''' プログラムを終了する
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベント発生時の引数</param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call FunctionMenu(99)
    End Sub

    ''' <summary>
    ''' レジ画面を起動する
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベント発生時の引数</param>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Call FunctionMenu(2)
    End Sub


    ''' <summary>
    ''' 釣り銭回収画面を起動する
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベント発生時の引数</param>
    ''' <remarks></remarks>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Call FunctionMenu(3)
    End Sub

    ''' <summary>
    ''' 入力日付の設定画面を起動する
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベント発生時の引数</param>
    ''' <remarks></remarks>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Call FunctionMenu(4)
    End Sub

    ''' <summary>
    ''' 機能選択処理
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Private Sub FunctionMenu(ByVal Index As Integer)

        ' Opens nothing while PosWndLevel is not 0, which also blocks the exit button in that
        ' state.
        If Cfg.PosWndLevel = 0 Then
            ' Stores this window's bounds in the shared POSNow fields before a child window opens.
            ' The same values are also passed directly to Show.
            POSNowTop = Me.Top                                 '本画面の座標を保存
            POSNowLeft = Me.Left
            POSNowWidth = Me.Width
            POSNowHeight = Me.Height
            ' Index 1 opens change-in, 2 the register, 3 change-out, 4 date setting, and 99 closes
            ' with Cancel. This differs from the PosWndLevel numbering in LevelFormView, where 1
            ' is date setting and 4 is the register.
            Select Case Index
                Case 1
                    Wnd_POS_Change_In.Show(Me.Top, Me.Left, Me.Height, Me.Width, Cfg.PosWndLevel, Color_B)            '釣り銭投入を起動する
                Case 2
                    Wnd_POS_Regi.Show(Me.Top, Me.Left, Me.Height, Me.Width, Cfg.PosWndLevel, Color_B)            'レジを起動する
                Case 3
                    Wnd_POS_Change_Out.Show(Me.Top, Me.Left, Me.Height, Me.Width, Cfg.PosWndLevel, Color_B)            '釣り銭回収を起動する

                Case 4
                    Wnd_POS_SettingDate.Show(Me.Top, Me.Left, Me.Height, Me.Width, Cfg.PosWndLevel, Color_B)            '入力日付の設定を起動する

                Case 99
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()

            End Select
        End If

    End Sub

    Private Sub DeviceStatus()
        ' Each indicator turns blue with white text only when both its general setting and its POS
        ' setting equal 1; any other combination gives gray with black text.
        If (Cfg.BarScan = 1) And (Cfg.BarScan_Pos = 1) Then
            StatusBarScanLbl.BackColor = Color.CornflowerBlue
            StatusBarScanLbl.ForeColor = Color.White
        Else
            StatusBarScanLbl.BackColor = Color.Gray
            StatusBarScanLbl.ForeColor = Color.Black
        End If
        If (Cfg.ResheetPrn = 1) And (Cfg.ResheetPrn_Pos = 1) Then
            StatusPrnLbl.BackColor = Color.CornflowerBlue
            StatusPrnLbl.ForeColor = Color.White
        Else
            StatusPrnLbl.BackColor = Color.Gray
            StatusPrnLbl.ForeColor = Color.Black
        End If
        If (Cfg.CashDrawer = 1) And (Cfg.CashDrawer_Pos = 1) Then
            StatusDrawerLbl.BackColor = Color.CornflowerBlue
            StatusDrawerLbl.ForeColor = Color.White
        Else
            StatusDrawerLbl.BackColor = Color.Gray
            StatusDrawerLbl.ForeColor = Color.Black
        End If
    End Sub

    Private Sub SColorLbl1_Click(sender As Object, e As EventArgs) Handles SColorLbl1.Click
        Call GetColor(0)
        Me.Invalidate()
    End Sub

    Private Sub SColorLbl2_Click(sender As Object, e As EventArgs) Handles SColorLbl2.Click
        Call GetColor(1)
        Me.Invalidate()
    End Sub

    Private Sub SColorLbl3_Click(sender As Object, e As EventArgs) Handles SColorLbl3.Click
        Call GetColor(2)
        Me.Invalidate()
    End Sub

    Private Sub SColorLbl4_Click(sender As Object, e As EventArgs) Handles SColorLbl4.Click
        Call GetColor(3)
        Me.Invalidate()
    End Sub

    Private Sub SColorLbl5_Click(sender As Object, e As EventArgs) Handles SColorLbl5.Click
        Call GetColor(4)
        Me.Invalidate()
    End Sub

    Private Sub SColorLbl6_Click(sender As Object, e As EventArgs) Handles SColorLbl6.Click
        Call GetColor(5)
        Me.Invalidate()
    End Sub

    Private Sub SColorLbl7_Click(sender As Object, e As EventArgs) Handles SColorLbl7.Click
        Call GetColor(6)
        Me.Invalidate()
    End Sub

    Private Sub SColorLbl8_Click(sender As Object, e As EventArgs) Handles SColorLbl8.Click
        Call GetColor(7)
        Me.Invalidate()
    End Sub

    Private Sub SColorLbl9_Click(sender As Object, e As EventArgs) Handles SColorLbl9.Click
        Call GetColor(8)
        Me.Invalidate()
    End Sub

    Private Sub Wnd_POS_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Skipped while minimized, when Width no longer reflects the normal size.
        If Me.WindowState <> FormWindowState.Minimized Then
            TextBox1.Top = 0
            TextBox1.Left = Me.Width + 300
        End If
    End Sub

    Private Sub GetColor(ByVal N As Integer)
        ' The index is saved to Cfg at once, so FormClosing needs no extra step to keep the chosen
        ' color.
        Cfg.PosWndColorFilter = N
        Select Case N
            Case 0
                Color_B = SColorLbl1.BackColor
            Case 1
                Color_B = SColorLbl2.BackColor
            Case 2
                Color_B = SColorLbl3.BackColor
            Case 3
                Color_B = SColorLbl4.BackColor
            Case 4
                Color_B = SColorLbl5.BackColor
            Case 5
                Color_B = SColorLbl6.BackColor
            Case 6
                Color_B = SColorLbl7.BackColor
            Case 7
                Color_B = SColorLbl8.BackColor
            ' Any index outside 0 to 7, including negative values, falls through to the ninth
            ' swatch.
            Case Else
                Color_B = SColorLbl9.BackColor
        End Select
        ' Color_B serves both as the solid background and as the end color of the gradient in
        ' DrawMapForm. The buttons are then re-initialized against the new color.
        Me.BackColor = Color_B
        WndButtonPOSInitialize(Me, 1)
    End Sub

    ''' <summary>
    ''' Starts as an empty size, so the first Paint always takes the relayout path.
    ''' </summary>
    Private DrawnSize As Size                           '前回配置したときの画面の大きさ

    ''' <summary>
    ''' コントロールのリサイズ
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベント発生時の引数</param>
    ''' <remarks></remarks>
    Private Sub Wnd_POS_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If drawFlag = False Then
            drawFlag = True
            Try
                ' 大きさが前回と同じならグラデーションだけ描く（配置し直すと再描画が続き、描画が止まらない）
                If Me.Size = DrawnSize Then
                    ' With an unchanged size only the background is repainted. Relayout here would
                    ' move controls, raise new paint messages and loop without end.
                    Call DrawMapForm(e.Graphics)
                Else
                    ' Recorded before the relayout, so the paint requests that the relayout raises
                    ' find a matching size and only redraw.
                    DrawnSize = Me.Size
                    Call DrawControlsForm(e.Graphics)
                End If
            Catch ex As Exception

            End Try

            drawFlag = False
        End If
    End Sub

    ''' <summary>
    ''' コントロールサイズ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DrawControlsForm(ByVal g As Graphics)
        Dim f2 As Font
        Dim newLeft As Integer
        Dim newWidth As Integer
        Dim newTop As Integer
        Dim newHeight As Integer

        If Me.WindowState <> FormWindowState.Minimized Then

            Dim ratioW, ratioH, ratioV As Single

            ' Ratios are floating point. For a design size of 800x600 resized to 1200x600, ratioW
            ' is 1.5 and ratioH is 1.
            ratioW = Me.Width / CWidth
            ratioH = Me.Height / CHeight

            ' Fonts use the smaller ratio so that text still fits on the tighter axis. In the
            ' 1200x600 example ratioV is 1, so a 12 pt font stays 12 pt.
            ratioV = ratioW
            If ratioW > ratioH Then
                ratioV = ratioH
            End If

            '要素数分ループ
            For cont As Integer = 0 To ObjectSize - 1
                Try
                    ' Each value comes from the stored design bounds, never the current ones, so
                    ' rounding does not build up over repeated resizes. A control at Left 100 and
                    ' Width 200 becomes 150 and 300 at ratioW 1.5.
                    newLeft = Cx1(cont) * ratioW
                    newWidth = Cx2(cont) * ratioW
                    newTop = Cy1(cont) * ratioH
                    newHeight = Cy2(cont) * ratioH

                    ' A new Font object is created for each control on each relayout, using the
                    ' design font's name and size times ratioV.
                    f2 = New Drawing.Font(CFont(cont).Name, CFont(cont).Size * ratioV)

                    CObject(cont).Left = newLeft
                    CObject(cont).Top = newTop
                    CObject(cont).Width = newWidth
                    CObject(cont).Height = newHeight
                    ' Assignment is late bound through Object; its own Try lets a control that
                    ' rejects the font keep its new bounds and still get the button shaping below.
                    Try
                        CObject(cont).font = f2
                    Catch ex As Exception
                    End Try

                    ' Gives each button a rounded-rectangle Region in its own coordinates, using
                    ' 20x20 arc boxes, so each corner has a 10-pixel radius. It runs after
                    ' resizing because the path uses the new Width and Height.
                    If TypeOf (CObject(cont)) Is Button Then
                        ' Create a path.
                        Dim EllType As Integer = 20
                        Dim btnPath As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
                        btnPath.StartFigure()

                        'Draw the upper left corner.
                        btnPath.AddArc(New Rectangle(0, 0, EllType, EllType), 180, 90)

                        'Draw the top of the figure.
                        btnPath.AddLine(EllType, 0, CObject(cont).Width - EllType, 0)

                        'Draw the upper right corner.
                        btnPath.AddArc(New Rectangle(CObject(cont).Width - EllType, 0, EllType, EllType), -90, 90)

                        'Draw the right edge.
                        btnPath.AddLine(CObject(cont).Width, EllType, CObject(cont).Width, CObject(cont).Height - EllType)

                        'Draw the lower right corner.
                        btnPath.AddArc(New Rectangle(CObject(cont).Width - EllType, CObject(cont).Height - EllType, EllType, EllType), 0, 90)

                        'Draw the bottom of the figure.
                        btnPath.AddLine(CObject(cont).Width - EllType, CObject(cont).Height, EllType, CObject(cont).Height)

                        'Draw the lower left corner.
                        btnPath.AddArc(New Rectangle(0, CObject(cont).Height - EllType, EllType, EllType), 90, 90)

                        'Close the path to join the start and end of the figure.
                        btnPath.CloseFigure()

                        ' Set the button's Region property to the new rounded button path.
                        CObject(cont).Region = New Region(btnPath)
                    End If

                Catch ex As Exception

                End Try
            Next

            ' The gradient is painted after the controls are placed, so the drawn label text uses
            ' the updated positions and fonts.
            Call DrawMapForm(g)

        End If

    End Sub

    ''' <summary>
    ''' グラデーション描画
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DrawMapForm(ByVal g As Graphics)

        '白から背景色へのグラデーション
        Dim gb As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color_A, Color_B, Drawing2D.LinearGradientMode.Vertical)

        '四角を描く
        g.FillRectangle(gb, Me.ClientRectangle)

        '---------------------------------------------

        '要素数分ループ
        For ctm As Integer = 0 To ObjectSize - 1

            '' テキスト描画 ''
            If TypeOf (CObject(ctm)) Is Label Then

                ' S-prefixed labels are live controls, so drawing their text too would show it
                ' twice.
                If StrConv(CObject(ctm).name.substring(0, 1), VbStrConv.Uppercase, 0) = "S" Then
                    Continue For
                End If

                ' Filter 0 draws the text in gray; every other color choice draws it in white.
                If Cfg.PosWndColorFilter = 0 Then
                    g.DrawString(CObject(ctm).text, _
                       CObject(ctm).font, Brushes.Gray, _
                       CObject(ctm).Left, CObject(ctm).top)
                Else
                    g.DrawString(CObject(ctm).text, _
                       CObject(ctm).font, Brushes.White, _
                       CObject(ctm).Left, CObject(ctm).top)
                End If

            End If
        Next

        'リソースを解放する
        gb.Dispose()

    End Sub

    ''' <summary>
    ''' 時間表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TimeView()

        '現在日付と時刻の取得
        Dim dt As DateTime = System.DateTime.Now.AddSeconds(Cfg.PosTimeSPAN)

        ' The date and time are shifted by Cfg.PosTimeSPAN seconds; a value of 3600 shows the time
        ' one hour ahead. In the date format, "/" is the culture's date separator, and HH gives a
        ' 24-hour clock.
        Label1.Text = dt.ToString("yyyy/MM/dd")
        Label2.Text = dt.ToString("HH:mm")

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' 時刻 Timer
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベント発生時の引数</param>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabling and re-enabling restarts the interval, so the next tick comes a full minute
        ' after this update.
        Timer1.Enabled = False
        Call TimeView()
        Timer1.Enabled = True
    End Sub

    Private Sub LevelFormView()

        ' Brings the child window matching the level to the front each time this window is
        ' activated. Level 0 and unknown levels do nothing.
        Select Case Cfg.PosWndLevel
            Case 0
            Case 1
                '設定画面をアクティブ
                Wnd_POS_SettingDate.Activate()
            Case 2
                Wnd_POS_Change_In.Activate()
            Case 3
                Wnd_POS_Change_Out.Activate()
            Case 4
                Wnd_POS_Regi.Activate()
        End Select

    End Sub
End Class
