' Presents a small POS window with one numeric text box, filled from the keyboard or an on-screen
' digit pad; on confirmation it stores the parsed number in Cfg.PosChange and closes. The Show
' overload is the entry point: it sizes the window to 90% of a caller-given rectangle, centres it
' there and replaces Cfg.PosWndLevel, which FormClosing puts back. Load snapshots each control's
' designer geometry and font, wires the text box's focus and key handlers, and calls Data_Init to
' clear the field and, when configured, open the cash drawer. Keys, buttons and Enter past the
' last field all go through FunctionMenu, and Paint rescales the layout whenever the window size
' changes.
Option Explicit On

Public Class Wnd_POS_Change_In

    ''' <summary>
    ''' Index of the current text box; GotFocus and RefarenceCursorMove update it, and FunctionMenu
    ''' and the key handlers act on TextBox(St).
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' 0 while untouched, -1 once TextChanged fires; Data_Init resets it after its own programmatic
    ''' clear, so only user input makes Escape ask for confirmation.
    ''' </summary>
    Dim EditFlag As Integer

    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer

    ''' <summary>
    ''' Modifier state from the previous key event, not the current one. Pressing Shift raises its
    ''' own KeyDown, which sets Key_Shift = 1 before the arrow or Tab key arrives.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer


    Dim TxtBeforeStr As String
    ''' <summary>
    ''' Original background colour of each text box, indexed like TextBox(n) (0 to 30), so LostFocus
    ''' can undo the focus highlight.
    ''' </summary>
    Dim wkBackColor(30) As Color
    ''' <summary>
    ''' -1 while Data_Init writes the field and 0 afterwards.
    ''' </summary>
    Dim DataSet As Integer = -1


    Dim CWidth As Integer  'フォームの初期の幅
    Dim CHeight As Integer  'フォームの初期の高さ
    Dim CObject() As Object 'フォームのコントロール配列
    Dim Cx1() As Integer      'コントロールの初期の位置（左）
    Dim Cx2() As Integer      'コントロールの初期の幅
    Dim Cy1() As Integer       'コントロールの初期の位置（上）
    Dim Cy2() As Integer       'コントロールの初期の高さ
    Dim CFont() As Font '初期のフォント
    Dim ObjectSize As Integer

    Dim Color_A As Color = Color.White
    Dim Color_B As Color = Color.Black

    ''' <summary>
    ''' Caller's window level, saved by Show and written back to Cfg.PosWndLevel in FormClosing.
    ''' </summary>
    Dim BeforeStatus As Integer

    Dim BTop As Integer
    Dim BLeft As Integer
    Dim BWidth As Integer
    Dim BHeight As Integer
    ''' <summary>
    ''' Fraction of the caller's rectangle the window takes in each dimension.
    ''' </summary>
    Dim BWndPar As Single = 0.9

    ''' <summary>
    ''' Sets the B* fields before calling the base Show, because Load reads them to place the
    ''' window. Example: a 1000x800 rectangle at (0,0) gives BWidth 900, BHeight 720, BLeft
    ''' 0+500-450 = 50 and BTop 0+400-360 = 40. The result is a window centred in the caller's
    ''' rectangle.
    ''' </summary>
    Public Overloads Sub Show(ByVal _Top As Integer, _
                                  ByVal _Left As Integer, _
                                  ByVal _Height As Integer, _
                                  ByVal _Width As Integer, _
                                  ByVal _Level As Integer, _
                                  ByVal _ColorB As Color)

        Bas_000Main.Cfg.PosWndLevel = 2

        BHeight = _Height * BWndPar
        BWidth = _Width * BWndPar
        BTop = _Top + _Height / 2 - BHeight / 2
        BLeft = _Left + _Width / 2 - BWidth / 2

        Color_B = _ColorB


        BeforeStatus = _Level

        Show()

    End Sub

    Private Sub Wnd_POS_Change_In_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Bas_000Main.Cfg.PosWndLevel = BeforeStatus

    End Sub


    ''' <summary>
    ''' The modifier flags read here date from the previous KeyDown or KeyUp, while F9 tests the
    ''' current e.KeyData. Branches that submit a value set endFlag = -1, so all flags are cleared
    ''' afterwards. A held Shift therefore does not carry into the next key.
    ''' </summary>
    Private Sub Wnd_POS_Change_In_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim endFlag As Integer = 0

        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(99)
            Case Keys.Up
                RefarenceCursorMove(1)
                Try
                    TextBox(St).Focus()
                Catch ex As Exception
                End Try

            ' Down moves to the next field, but Shift or Alt held just before triggers
            ' RefarenceInput instead.
            Case Keys.Down

                If Key_Shift = 1 Or Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    endFlag = -1
                Else
                    RefarenceCursorMove(0)
                    Try
                        TextBox(St).Focus()
                    Catch ex As Exception
                    End Try
                End If

            ' Enter moves forward, or backward with Shift. With a single field, moving forward
            ' from TxtEnd runs FunctionMenu(10), so Enter confirms the amount.
            Case Keys.Enter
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

            Case Keys.PageUp
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            Case Keys.F2
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(10)
            Case Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                endFlag = -1
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    endFlag = -1
                End If
        End Select

        If endFlag = 0 Then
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

    ''' <summary>
    ''' Steps through the text boxes with CursorMove until it reaches a visible one or the range
    ''' edge, and commits St only if the box it stopped on is visible. Otherwise the cursor stays
    ''' put. Moving forward from TxtEnd confirms via FunctionMenu(10). Moving backward from TxtStart
    ''' does nothing, because the loop condition is false at once.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim sTmp As Integer
        sTmp = St
        Select Case MoveKey
            Case 0 ' 次
                If sTmp = TxtEnd Then
                    FunctionMenu(10)
                Else
                    Do While sTmp < TxtEnd
                        sTmp = CursorMove(sTmp, 0, TxtStart, TxtEnd)
                        If TextBox(sTmp).Visible = True Then Exit Do
                    Loop
                    If TextBox(sTmp).Visible = True Then
                        St = sTmp
                    End If
                End If
            Case 1 ' 前へ
                Do While sTmp > TxtStart
                    sTmp = CursorMove(sTmp, 1, TxtStart, TxtEnd)
                    If TextBox(sTmp).Visible = True Then Exit Do
                Loop
                If TextBox(sTmp).Visible = True Then
                    St = sTmp
                End If
        End Select
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter and Escape are already handled in KeyDown; marking their characters handled keeps the
    ''' text box from processing them as well.
    ''' </summary>
    Private Sub Wnd_POS_Change_In_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Refreshes the modifier flags on key release, so Key_Shift drops back to 0 when Shift is let
    ''' go.
    ''' </summary>
    Private Sub Wnd_POS_Change_In_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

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
    ''' Geometry, fonts and CWidth/CHeight are captured before Me.Size is changed further down.
    ''' DrawControlsForm therefore always scales from the designer layout, never from an already
    ''' scaled one.
    ''' </summary>
    Private Sub Wnd_POS_Change_In_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Index As Integer

        Try
            Me.Text = "miniPOS for " & Bas_000Main.APPNAME & " 6.041"

            Me.Cursor = Cursors.WaitCursor
            Me.Icon = Bas_010OEM.ProductMode_SetIcon()
            Me.BackColor = Color_B

            CWidth = Me.Width  'フォームの初期の幅
            CHeight = Me.Height  'フォームの初期の高さ
            ObjectSize = Me.Controls.Count
            ' ReDim with ObjectSize gives Count+1 slots; DrawControlsForm only walks 0 to
            ' ObjectSize-1.
            ReDim CObject(ObjectSize) 'フォームのコントロール配列
            ReDim Cx1(ObjectSize)      'コントロールの初期の位置（左）
            ReDim Cx2(ObjectSize)      'コントロールの初期の幅
            ReDim Cy1(ObjectSize)       'コントロールの初期の位置（上）
            ReDim Cy2(ObjectSize)       'コントロールの初期の高さ
            ReDim CFont(ObjectSize)

            Dim Index2 As Integer = 0
            For Each c As Control In Me.Controls
                CObject(Index2) = c '各コントロールのオブジェクトを配列に保存
                Try
                    Cx1(Index2) = c.Left
                    Cy1(Index2) = c.Top
                    Cx2(Index2) = c.Width
                    Cy2(Index2) = c.Height
                    CFont(Index2) = c.Font
                Catch ex As Exception

                End Try
                ' Label text colour depends on Cfg.PosWndColorFilter: gray when it is 0, white for
                ' any other value.
                If TypeOf c Is Label Then
                    If Bas_000Main.Cfg.PosWndColorFilter = 0 Then
                        c.ForeColor = Color.Gray
                    Else
                        c.ForeColor = Color.White
                    End If
                End If

                Index2 += 1
            Next c

            '画面描画方法の設定
            Me.SetStyle(ControlStyles.ResizeRedraw, True)


            ' ----------------------------------------------------------------------------------------------
            ' ウインドウ共通メニュー定義
            ' ----------------------------------------------------------------------------------------------

            WndButtonPOSInitialize(Me, 1)

            ' ----------------------------------------------------------------------------------------------
            ' 画面位置補正
            ' ----------------------------------------------------------------------------------------------
            Me.Location = New Point(BLeft, BTop)
            Me.Size = New Size(BWidth, BHeight)

            ' ----------------------------------------------------------------------------------------------
            ' 画面個別初期化
            ' ----------------------------------------------------------------------------------------------
            TxtStart = 1
            ' The form has a single input field, so TxtStart, TxtEnd and TxtInitialize all point
            ' at TextBox1.
            TxtEnd = 1
            TxtInitialize = 1

            For Index = TxtStart To TxtEnd

                ' **********************************************************************************
                '　イベント定義
                ' **********************************************************************************

                AddHandler TextBox(Index).TextChanged, AddressOf Me.TextBox_Change
                AddHandler TextBox(Index).GotFocus, AddressOf Me.TextBox_GotFocus
                AddHandler TextBox(Index).LostFocus, AddressOf Me.TextBox_LostFocus
                AddHandler TextBox(Index).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                '**********************************************************************************
                'フォーカス取得時の背景色処理
                '**********************************************************************************
                wkBackColor(Index) = TextBox(Index).BackColor

                ' The TextChanged handler is already attached at this point, so this clear can set
                ' EditFlag; Data_Init resets it afterwards.
                TextBox(Index).Text = ""
                TextBox_ChangeSub(Index)

            Next Index

            ' KeyPreview is turned on only at the end, so the form's key handlers see keys before
            ' the text box once loading is done.
            SetWndTabs(Me)

            ' ヘッダ無効
            WindowExitDisable(Me)
            ' ----------------------------------------------------------------------------------------------
            ' データ表示
            ' ----------------------------------------------------------------------------------------------
            Data_Init()

            'カーソル表示
            Me.Cursor = Cursors.Default


            Me.KeyPreview = True
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' Load errors pause in the debugger when one is attached and are otherwise swallowed,
            ' leaving the window partly initialised.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Opens the cash drawer through SerialPort2 with the configured port settings only when
    ''' Cfg.CashDrawer is 1, then empties the field and focuses it.
    ''' </summary>
    Private Sub Data_Init()


        Try
            If Cfg.CashDrawer = 1 Then
                CashDrawerOpen(Me.SerialPort2, Cfg.CashDrawer_Connect,
                               Cfg.CashDrawer_Com,
                               Cfg.CashDrawer_Baudrate,
                               Cfg.CashDrawer_ParityBit,
                               Cfg.CashDrawer_DataBit,
                               Cfg.CashDrawer_StopBit,
                               Cfg.CashDrawer_HandShake,
                               Cfg.CashDrawer_Command, 1)
            End If

            DataSet = -1

            TextBox(1).Text = ""

            DataSet = 0

            St = 1
            TextBox(St).Focus()
            EditFlag = 0

        Catch ex As Exception
        End Try
        ' Repeated outside the Try so EditFlag is 0 even if the drawer call or focusing throws.
        ' Without it, the clear above could make Escape prompt about an edit nobody made.
        EditFlag = 0

    End Sub

    ''' <summary>
    ''' Buttons map to FunctionMenu codes out of name order. Button12..Button9 give digits 0 to 3,
    ''' Button8..Button6 give 4 to 6, and Button3..Button5 give 7 to 9. Button13 clears, Button1
    ''' confirms and Button2 closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        FunctionMenu(10)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        FunctionMenu(99)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        FunctionMenu(7)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        FunctionMenu(8)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        FunctionMenu(9)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        FunctionMenu(4)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        FunctionMenu(0)
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        FunctionMenu(11)
    End Sub

    ''' <summary>
    ''' Codes 0-9 append that digit to the current field, 10 confirms, 11 clears, and 99 closes. Any
    ''' other code is ignored.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 0 To 9
                TextBox(St).Text &= Index.ToString()
            Case 10
                ' Normalises the text first. Anything whose digits evaluate to 0, including an
                ' empty field, becomes "0". Other text goes through SetNumStringTxt before the
                ' prompt, so the user confirms the displayed form.
                If Val(Bas_900VB6ConvenienceModule.GetNumStr(TextBox(1).Text)) = 0 Then
                    TextBox(1).Text = "0"
                Else
                    TextBox(1).Text = SetNumStringTxt(TextBox(1).Text)
                End If

                ' Only a return of 64 stores the value and closes; any other answer returns focus
                ' to the field with the text kept.
                If POSSX_Msgbox("投入します", 5, Bas_000Main.APPNAME) = 64 Then
                    Cfg.PosChange = Val(GetNumStr(TextBox(1).Text))
                    Me.Close()
                Else
                    TextBox(1).Focus()
                End If
            Case 11
                TextBox(St).Text = ""
            Case 99
                ' EditFlag is -1 after any change, which VB treats as True. Confirming here runs
                ' case 10, which asks a second time, and the window closes whichever answer is
                ' given.
                If EditFlag Then
                    If POSSX_Msgbox("変更されています。投入しますか？", 17, Bas_000Main.APPNAME) = 64 Then
                        FunctionMenu(10)
                    End If
                End If
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Resolves a field by its control name, e.g. 1 -&gt; "TextBox1", searching only the form's
    ''' direct children. If no control has that name the result is Nothing, and the caller's next
    ''' member access throws.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return DirectCast(Me.Controls("TextBox" & index.ToString()), TextBox)
    End Function

    ''' <summary>
    ''' The index comes from the name suffix, so "TextBox1" gives 1; names must be "TextBox"
    ''' followed by digits or CInt throws. TxtBeforeStr is captured only when focus arrives from a
    ''' different field, so refocusing the same box keeps the earlier value.
    ''' </summary>
    Private Sub TextBox_GotFocus(sender As Object, e As System.EventArgs)

        Dim Index As Integer
        Dim ControlName As String

        ControlName = CType(sender, TextBox).Name 'フォーカスを得たコントロールの名前を取得する
        Index = CInt(ControlName.Substring("TextBox".Length, ControlName.Length - "TextBox".Length))
        Try
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            If St <> Index Then
                TxtBeforeStr = TextBox(Index).Text
            End If
            ' RGB packs the colour the way FromWin32 expects, giving a light purple highlight that
            ' LostFocus replaces with the saved colour.
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(Index).SelectAll()
            St = Index
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TextBox_Change(sender As Object, e As System.EventArgs)

        Dim Index As Integer
        Dim ControlName As String

        ControlName = CType(sender, TextBox).Name 'フォーカスを得たコントロールの名前を取得する
        Index = CInt(ControlName.Substring("TextBox".Length, ControlName.Length - "TextBox".Length))
        Try
            If DataSet = 0 Then
            End If

            TextBox_ChangeSub(Index)

            EditFlag = -1

        Catch ex As Exception
        End Try

    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Integer)

        Select Case Index

        End Select

    End Sub

    ''' <summary>
    ''' Restores the colour saved in Load and removes the field from the tab order, undoing what
    ''' GotFocus set.
    ''' </summary>
    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs)

        Dim Index As Integer
        Dim ControlName As String

        ControlName = CType(sender, TextBox).Name 'フォーカスを失ったコントロールの名前を取得する
        Index = CInt(ControlName.Substring("TextBox".Length, ControlName.Length - "TextBox".Length))

        TextBox(Index).BackColor = wkBackColor(Index)
        TextBox(Index).TabStop = False

    End Sub

    ''' <summary>
    ''' Tab is routed through RefarenceCursorMove so that it skips hidden fields and confirms past
    ''' the last one. Shift+Tab relies on Key_Shift having been set by the earlier Shift KeyDown.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)


        Dim Index As Integer
        Dim ControlName As String

        ControlName = CType(sender, TextBox).Name 'フォーカスを得たコントロールの名前を取得する
        Index = CInt(ControlName.Substring("TextBox".Length, ControlName.Length - "TextBox".Length))
        Try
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

    '画面再描画時の処理
    Private Sub Wnd_POS_Change_In_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' 大きさが前回と同じなら配置し直さない（配置し直すと再描画が続き、描画が止まらない）
        If Me.Size = DrawnSize Then Exit Sub
        DrawnSize = Me.Size
        ' Because of the ResizeRedraw style set in Load, each resize paints and the layout follows
        ' the new size.
        DrawControlsForm()
    End Sub

    Private DrawnSize As Size                           '前回配置したときの画面の大きさ

    ''' <summary>
    ''' Scales each control from its stored designer values. Example: a 800x600 designer form now
    ''' 1000x600 gives xRatio 1.25 and yRatio 1.0. A control at Left 100, Width 200 moves to 125 and
    ''' 250. Fonts use the smaller ratio, 1.0, so a 12 pt font stays 12 pt.
    ''' </summary>
    Private Sub DrawControlsForm()

        Dim Index As Integer
        Dim nx1, nx2, ny1, ny2 As Integer
        Dim xRatio As Single   'XXX
        Dim yRatio As Single   'YYY
        Dim FontRatio As Single
        Dim wFont As Font  'ワークフォント

        xRatio = Me.Width / CWidth 'XXXは幅修正比率
        yRatio = Me.Height / CHeight  'YYYは高さ修正比率
        FontRatio = xRatio
        If xRatio > yRatio Then FontRatio = yRatio 'フォント変形は縦横比率が低い方に併せる

        ' Each control has its own Try, so a control that rejects a property does not stop the
        ' rest from being laid out.
        For Index = 0 To ObjectSize - 1  'すべてのコントロールについて
            Try
                nx1 = Cx1(Index) * xRatio
                nx2 = Cx2(Index) * xRatio
                ny1 = Cy1(Index) * yRatio
                ny2 = Cy2(Index) * yRatio
                'フォントの処理
                wFont = New Font(CFont(Index).Name, CFont(Index).Size * FontRatio)
                CObject(Index).Left = nx1
                CObject(Index).Top = ny1
                CObject(Index).Width = nx2
                CObject(Index).Height = ny2
                Try
                    Dim oldFont As Font = CObject(Index).font
                    CObject(Index).font = wFont 'フォント変更
                    ' The previous font is disposed unless it is the designer font kept in CFont,
                    ' which must survive as the base for later rescaling.
                    If oldFont IsNot CFont(Index) Then oldFont.Dispose()
                Catch ex As Exception

                End Try

                ' Buttons are clipped to a rounded rectangle rebuilt from their new size. The
                ' corner arcs use 20x20 bounding boxes, and the path is closed into a Region.
                If TypeOf CObject(Index) Is Button Then
                    Dim radius As Integer = 20
                    Dim path As New System.Drawing.Drawing2D.GraphicsPath()
                    path.StartFigure()
                    path.AddArc(New Rectangle(0, 0, radius, radius), 180, 90)
                    path.AddLine(radius, 0, CObject(Index).Width - radius, 0)
                    path.AddArc(New Rectangle(CObject(Index).Width - radius, 0, _
                                      radius, radius), -90, 90)
                    path.AddLine(CObject(Index).Width, radius, CObject(Index).Width, CObject(Index).Height - radius)
                    path.AddArc(New Rectangle(CObject(Index).Width - radius, _
                                    CObject(Index).Height - radius, radius, radius), 0, 90)
                    path.AddLine(CObject(Index).Width - radius, CObject(Index).Height, radius, CObject(Index).Height)
                    path.AddArc(New Rectangle(0, CObject(Index).Height - radius, _
                                      radius, radius), 90, 90)
                    path.CloseFigure()
                    Dim oldRegion As Region = CObject(Index).Region
                    CObject(Index).Region = New Region(path)
                    path.Dispose()
                    ' The replaced region is disposed only after the new one is assigned, so the
                    ' button is never left without a region.
                    If oldRegion IsNot Nothing Then oldRegion.Dispose()
                End If

            Catch ex As Exception
            End Try
        Next Index
    End Sub


End Class
