' Shows a modal checkout window for one sale. The caller passes the payment kind, category code,
' amounts and a host rectangle, and ShowDialog fills the fields and sizes the form to 90% of the
' host height before the base dialog opens. Load records each top-level control's design bounds
' and font, and each Paint after a size change rescales the controls from that record and rounds
' the buttons. Three numbered text boxes are reached through TextBox(n) and driven by form-level
' key handlers, which move focus with RefarenceCursorMove and keep the active index in St.
' Settling hands regiProc to the UI thread through a worker thread to open the drawer and print;
' closing copies the fields into Cfg.WinStr and returns OK only after a settlement has run.
Imports System.Threading
Imports System.Drawing.Drawing2D

Public Class Wnd_POS_Regi2

    ''' <summary>
    ''' Index of the text box last focused (1 to 3), written by TextBox_GotFocus and the click
    ''' handlers and read by the key handlers to pick the box they act on.
    ''' </summary>
    Private St As Integer

    '****************************************************************************
    '　　関数名：　通常ウィンドウ用テンプレート
    '****************************************************************************
    Private EditFlag As Integer
    ''' <summary>
    ''' Modifier flags (1 = held, 0 = not) that KeyDown reads before it refreshes them, so they
    ''' describe the previous key event; KeyUp refreshes them too.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    ''' <summary>
    ''' Focus range: TxtStart and TxtEnd bound the cursor moves and the PageUp/PageDown targets, and
    ''' Load sets the three values to 1, 3 and 3.
    ''' </summary>
    Private TxtInitialize As Integer                                '初期フォーカスの有るフィールド
    Private TxtStart As Integer
    Private TxtEnd As Integer
    ''' <summary>
    ''' Text the active box held when focus arrived from another box; Escape puts it back.
    ''' </summary>
    Private TxtBeforeStr As String
    ''' <summary>
    ''' Original back colours indexed by text-box number, saved in Load so LostFocus can undo the
    ''' focus highlight; the 31 slots cover numbers 0 to 30.
    ''' </summary>
    Private wkBackColor(30) As Color

    '********************************************************************************
    '　機能：　ウィンドウサイズ自動調整用定義値
    '********************************************************************************
    Private CWidth As Integer                                       'デザイン時のフォームサイズ(幅)
    ''' <summary>
    ''' Captured in Load before the form is resized; DrawControlsForm divides the current size by it
    ''' to get the scale factors.
    ''' </summary>
    Private CHeight As Integer                                      'デザイン時のフォームサイズ(高さ)
    ''' <summary>
    ''' Parallel arrays with one slot per control in Me.Controls order: the same index gives the
    ''' control, its design Left/Top/Width/Height and its design font, so they are filled and read
    ''' with one counter.
    ''' </summary>
    Private CObject() As Object                                     'コントロール
    Private Cx1() As Integer                                        'コントロール座標(x1)
    Private Cx2() As Integer                                        'コントロール座標(x2)
    Private Cy1() As Integer                                        'コントロール座標(y1)
    Private Cy2() As Integer                                        'コントロール座標(y2)
    Private CFont() As Font                                         'コントロールフォント
    Private ObjectSize As Integer                                   'コントロール数


    '********************************************************************************
    '　機能：　フィールドの色変更定義値
    '********************************************************************************
    Private Color_A As Color = Color.White
    ''' <summary>
    ''' Background chosen by the caller of ShowDialog; Load applies it and RefarenceInput passes it
    ''' on to the search dialog.
    ''' </summary>
    Private Color_B As Color = Color.Black

    '********************************************************************************
    '　機能：　表示位置定義値
    '********************************************************************************
    Private BeforeStatus As Integer
    ''' <summary>
    ''' Target bounds computed in ShowDialog and applied in Load, so ShowDialog has to run before
    ''' Load reads them.
    ''' </summary>
    Private BTop As Integer                                         '表示用ウィンドウの表示位置
    Private BLeft As Integer
    Private BWidth As Integer                                       'ウィンドウサイズ
    Private BHeight As Integer
    ''' <summary>
    ''' Share of the host height the window takes.
    ''' </summary>
    Private BWndPar As Single = 0.9

    ''' <summary>
    ''' Host rectangle as passed in, kept unscaled so the search dialog opened from RefarenceInput
    ''' is placed against the same area.
    ''' </summary>
    Private HTop As Integer                                         '表示用ウィンドウの保持位置
    Private HLeft As Integer
    Private HHeight As Integer
    Private HWidth As Integer

    ''' <summary>
    ''' ID goes from ShowDialog to both receipt paths. Kubun is set in ShowDialog and again whenever
    ''' box 1 changes, and ResheetPrn picks the printed amounts by it. U1 to U3 are filled by
    ''' ResheetPrn and read again in PrintDocument1_PrintPage, which runs later inside Print().
    ''' </summary>
    Private ID As String
    Private U1 As String
    Private U2 As String
    Private U3 As String
    Private Kubun As String
    '********************************************************************************
    '　機能：　ウィンドウ位置指定メソッド
    '********************************************************************************

    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
                             ByVal _ID As String, _
                             ByVal _Kubun As String, _
                             ByVal _Bunrui As String, _
                             ByVal _Azukari As String, _
                             ByVal _Tsurisen As String, _
                             ByVal _Kingaku As String, _
                             ByVal _PMode As Integer, _
                             ByVal _P1 As String, _
                             ByVal _P2 As String, _
                             ByVal _P3 As String, _
                             ByVal _P4 As String, _
                             ByVal _Top As Integer, _
                             ByVal _Left As Integer, _
                             ByVal _Height As Integer, _
                             ByVal _Width As Integer, _
                             ByVal _ColorB As Color) As DialogResult
        '****************************************************************************
        '　　関数名：　ShowDialog
        '****************************************************************************
        HTop = _Top
        ' The fields are filled before the base dialog starts, so the TextChanged handlers added
        ' in Load do not run for these assignments; Data_Init replays that processing. The result
        ' is whatever DialogResult FunctionMenu(99) leaves.
        HLeft = _Left
        HWidth = _Width
        HHeight = _Height
        Kubun = _Kubun

        ' Keep the form's aspect ratio at 90% of the host height and centre it in the host.
        ' Example: host 0,0,1000x600 and an 800x600 form give height 540, width 800*(540/600)=720,
        ' top 0+300-270=30, left 0+500-360=140.
        BHeight = _Height * BWndPar
        BWidth = Me.Width * (BHeight / Me.Height)
        BTop = _Top + _Height / 2 - BHeight / 2
        BLeft = _Left + _Width / 2 - BWidth / 2

        Color_B = _ColorB
        ID = _ID
        TextBox(1).Text = _Kubun
        TextBox(2).Text = _Bunrui
        RefTxt1.Text = _Kingaku

        ' Val turns the kind text into a number, so an empty or non-numeric kind falls to Case
        ' Else and is treated like kind 1. Kind 1 prefills the tendered amount and shows the
        ' change row; kind 2 leaves the amount empty; kind 3 prefills the sale amount itself;
        ' kinds 2 and 3 hide the change row.
        Select Case Val(Kubun)
            Case 1      '現金
                TextBox(3).Text = SetNumStringTxt(_Azukari)
                SLabel4.Visible = True
                RefTxt2.Visible = True
            Case 2      '掛売
                TextBox(3).Text = ""
                SLabel4.Visible = False
                RefTxt2.Visible = False
            Case 3      '信販
                TextBox(3).Text = SetNumStringTxt(_Kingaku)
                SLabel4.Visible = False
                RefTxt2.Visible = False
            Case Else
                TextBox(3).Text = SetNumStringTxt(_Azukari)
                SLabel4.Visible = True
                RefTxt2.Visible = True
        End Select
        ' Change is tendered minus sale on the digits GetNumStr keeps, e.g. 10,000 and 8,640 give
        ' 1360 before SetNumStringTxt formats it; it is computed for every kind, even when the row
        ' is hidden.
        RefTxt2.Text = SetNumStringTxt((Val(GetNumStr(_Azukari)) - Val(GetNumStr(_Kingaku))).ToString)

        ' Mode 0 shows the eight summary labels and copies _P1 to _P4 into SLabel9 to SLabel12,
        ' the same labels the receipt routines print; any other mode hides them all.
        If _PMode = 0 Then
            SLabel5.Visible = True
            SLabel6.Visible = True
            SLabel7.Visible = True
            SLabel8.Visible = True
            SLabel9.Visible = True
            SLabel10.Visible = True
            SLabel11.Visible = True
            SLabel12.Visible = True
            SLabel9.Text = _P1
            SLabel10.Text = _P2

            ' A zero or non-numeric _P2 hides its caption and value pair.
            If Val(_P2) = 0 Then
                SLabel6.Visible = False
                SLabel10.Visible = False
            Else
                SLabel6.Visible = True
                SLabel10.Visible = True
            End If

            SLabel11.Text = _P3
            SLabel12.Text = _P4
        Else
            SLabel5.Visible = False
            SLabel6.Visible = False
            SLabel7.Visible = False
            SLabel8.Visible = False
            SLabel9.Visible = False
            SLabel10.Visible = False
            SLabel11.Visible = False
            SLabel12.Visible = False
        End If

        ' The base ShowDialog raises Load, which applies the bounds computed above.
        ShowDialog = MyBase.ShowDialog(Owner)

    End Function

    '****************************************************************************
    '　　関数名：　Wnd_POS_Regi2_KeyDown(通常ウィンドウ用テンプレート)
    '****************************************************************************
    Private Sub Wnd_POS_Regi2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown
        ' Becomes -1 when a key opened the reference lookup, so the modifier flags are cleared
        ' rather than refreshed from this key.
        Dim NoCtrlFlag As Integer                           'コントロール未指定フラグ

        NoCtrlFlag = 0

        ' Load sets KeyPreview, so the form sees these keys before the focused text box does.
        Select Case e.KeyCode
            Case Keys.Escape
                ' Restore the text saved on focus and put the caret at its end.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            Case Keys.Up    'Up Arrow キー
                RefarenceCursorMove(1)
                TextBox(St).Focus()
            Case Keys.Down  'Down Arrow キー
                ' The flags still hold the previous key event, so Shift+Down or Alt+Down works
                ' because pressing the modifier itself raised a KeyDown that set the flag.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    NoCtrlFlag = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            Case Keys.Enter   'Enter キー
                ' Shift+Enter moves back a box and Enter moves forward; each then focuses the box
                ' RefarenceCursorMove left in St.
                Select Case Key_Shift
                    Case 1
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Case Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                End Select
            Case Keys.PageUp
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            Case Keys.F2
                ' F2 toggles between selecting all and placing the caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(90)
            Case Keys.F9
                ' Ctrl+Shift+F9 recentres the window; plain F9 closes it the way Button2 does.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                NoCtrlFlag = -1
            Case Keys.End
                Select Case Key_Shift
                    Case 1
                        RefarenceInput(St)
                        TextBox(St).Focus()
                        NoCtrlFlag = -1
                End Select
        End Select

        ' Refresh the modifier flags from this key for the next event; after a lookup they are
        ' zeroed so a still-held Shift does not trigger another lookup on the following key.
        If NoCtrlFlag = 0 Then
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
    ''' Steps from St through CursorMove until a visible box is reached, stopping at TxtEnd going
    ''' down (MoveKey 0) or TxtStart going up (MoveKey 1). St changes only if the box reached is
    ''' visible; at either end it stays put, so Enter on box 3 leaves focus on box 3.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        '********************************************************************************
        '　機能：　参照不可フィールドのスキップ処理
        '********************************************************************************
        Dim s As Integer

        s = St
        Select Case MoveKey
            Case 0      '下移動
                Do
                    If s >= TxtEnd Then Exit Do
                    s = CursorMove(s, 0, TxtStart, TxtEnd)
                Loop Until TextBox(s).Visible = True
                If TextBox(s).Visible = True Then St = s
            Case 1      '上移動
                Do
                    If s <= TxtStart Then Exit Do
                    s = CursorMove(s, 1, TxtStart, TxtEnd)
                Loop Until TextBox(s).Visible = True
                If TextBox(s).Visible = True Then St = s
        End Select

    End Sub

    ''' <summary>
    ''' Only index 2 has a lookup: it opens the category search dialog over the host area and, on
    ''' OK, copies Cfg.WinStr(2) into box 2, which raises TextChanged and refreshes the name in
    ''' Label1. Other indexes do nothing, and an exception leaves the box as it was.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        '********************************************************************************
        '　機能：　参照フィールドのテキスト入力
        '********************************************************************************
        Try
            Select Case Index
                Case 2
                    Dim Form As Wnd_POS_UriClassSearch
                    Form = New Wnd_POS_UriClassSearch
                    If Form.ShowDialog(Me, HTop, HLeft, HHeight, HWidth, Color_B) = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()
            End Select

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************
    '　　関数名：　Wnd_POS_Regi2_KeyPress(通常ウィンドウ用テンプレート)
    '****************************************************************************
    Private Sub Wnd_POS_Regi2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) _
    Handles Me.KeyPress

        ' Enter and Escape are already handled in KeyDown; marking their characters handled keeps
        ' the text box from receiving them.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub

    '****************************************************************************
    '　　関数名：　Wnd_POS_Regi2_KeyUp(通常ウィンドウ用テンプレート)
    '****************************************************************************
    Private Sub Wnd_POS_Regi2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles MyBase.KeyUp
        ' Re-read the modifiers on release, so letting go of Shift clears Key_Shift before the
        ' next KeyDown reads it.
        Try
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

    '****************************************************************************
    '　　関数名：　Wnd_POS_Regi2_Load(通常ウィンドウ用テンプレート)
    '****************************************************************************
    Private Sub Wnd_POS_Regi2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Records the layout, resizes the form, wires the three text boxes and focuses box 3. A
        ' failure anywhere stops the rest of the setup and only breaks into an attached debugger.
        Try

            Me.Text = "miniPOS for " + APPNAME + " 6.041"                   'フォームタイトルの表示
            Me.Cursor = Cursors.WaitCursor                                  'ウェイトカーソルに変更
            Me.Icon = ProductMode_SetIcon()                              '共通アイコンに変更

            Me.BackColor = Color_B

            '********************************************************************************
            '　機能：　ウィンドウサイズ自動調整のための基本定義値設定
            '********************************************************************************
            CWidth = Me.Width                                               'デザイン時のフォームサイズ(幅)
            CHeight = Me.Height                                             'デザイン時のフォームサイズ(高さ)
            ' ReDim with ObjectSize gives upper bound ObjectSize, one slot more than the controls,
            ' and DrawControlsForm walks only 0 to ObjectSize-1. Only direct children of the form
            ' are recorded and rescaled.
            ObjectSize = Me.Controls.Count                                  '配置されているコントロール数
            ReDim CObject(ObjectSize)                                       'コントロール
            ReDim Cx1(ObjectSize)                                           'コントロール座標(x1)
            ReDim Cx2(ObjectSize)                                           'コントロール座標(x2)
            ReDim Cy1(ObjectSize)                                           'コントロール座標(y1)
            ReDim Cy2(ObjectSize)                                           'コントロール座標(y2)
            ReDim CFont(ObjectSize)                                         'コントロールフォント
            Dim i As Integer
            Dim w As Control
            i = 0

            Try
                For Each w In Me.Controls
                    CObject(i) = w                                          'フォームに配置されているコントロールを順番に配列で取得
                    Try
                        Cx1(i) = w.Left                                         'オリジナルの座標を保持
                        Cy1(i) = w.Top
                        Cx2(i) = w.Width
                        Cy2(i) = w.Height
                        CFont(i) = w.Font
                    Catch ex As Exception
                    End Try

                    'ラベルコントロールの色を青色->黒に変更されたため
                    If TypeOf w Is Label AndAlso _
                        StrConv(w.Name.Substring(0, 1), VbStrConv.Uppercase) = "L" Then
                        ' Labels whose name starts with L in either case get gray text when
                        ' PosWndColorFilter is 0 and white text otherwise.
                        If Cfg.PosWndColorFilter = 0 Then
                            w.ForeColor = Color.Gray
                        Else
                            w.ForeColor = Color.White
                        End If
                    End If

                    i = i + 1
                Next
            Catch ex As Exception
                If System.Diagnostics.Debugger.IsAttached Then Stop
            End Try
            ' Repaint on every resize so the Paint handler gets the chance to rescale.
            Me.SetStyle(ControlStyles.ResizeRedraw, True)

            WndButtonPOSInitialize(Me, 1)
            ' Setting the size after the design size was captured makes the first Paint see a new
            ' size and scale the controls to it.
            Me.Location = New Point(BLeft, BTop)
            Me.Size = New Size(BWidth, BHeight)

            TxtStart = 1
            TxtEnd = 3
            TxtInitialize = 3 'フォーカスのある最初のtextboxの番号を指定
            SetWndTabs(Me)

            ' The handlers are added here; the back colour saved for each box is what LostFocus
            ' restores.
            For i = TxtStart To TxtEnd
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                wkBackColor(i) = TextBox(i).BackColor
            Next i

            Button1.Text = "F7:精算"
            Button2.Text = "F9:中止"

            ' Panel2 is the busy notice that regiProc shows while settling.
            Panel2.Visible = False

            '********************************************************************************
            '　機能：　初期データの設定
            '********************************************************************************
            Data_Init()
            ' Data_Init replays the TextChanged processing for the values ShowDialog set before
            ' these handlers existed.
            WindowExitDisable(Me)
            Me.Cursor = Cursors.Default                                     'カーソルを元に戻す
            Me.KeyPreview = True
            ' Box 3, the tendered amount, receives first focus; its GotFocus then sets St and
            ' saves the Escape text.
            Me.ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try


    End Sub

    '********************************************************************************
    '　機能：　初期値の設定
    '********************************************************************************
    Private Sub Data_Init()
        ' Runs the change processing for boxes 1 to 3 in order, so the kind highlight, category
        ' name and change match the prefilled values, then resets EditFlag to 0, the state that
        ' TextBox_Change turns to -1.
        Try
            TextBox_ChangeSub(1)
            TextBox_ChangeSub(2)
            TextBox_ChangeSub(3)

        Catch ex As Exception

        End Try

        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Button1 settles. The on-screen keypad maps to FunctionMenu codes: Button12, 11, 10, 9, 8, 7,
    ''' 6, 3, 4 and 5 give digits 0 to 9, Button14 adds 00, Button13 clears and Button2 closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        regi()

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

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        FunctionMenu(4)

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(5)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        FunctionMenu(1)

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        FunctionMenu(2)

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(3)

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        FunctionMenu(0)

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        FunctionMenu(10)

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        FunctionMenu(11)

    End Sub
    ''' <summary>
    ''' Makes box 2 active, opens the category lookup, then returns focus to the amount box.
    ''' </summary>
    Private Sub TksButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TksButton.Click
        St = 2
        TextBox(St).Focus()
        RefarenceInput(St)
        TextBox(3).Focus()
    End Sub

    ''' <summary>
    ''' Clicking the category name label acts like TksButton_Click.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        St = 2
        TextBox(St).Focus()
        RefarenceInput(St)
        TextBox(3).Focus()
    End Sub

    ''' <summary>
    ''' Codes 0 to 9 append a digit and 10 appends 00 to the amount box; e.g. 5, then 10, then 3 on
    ''' an empty box give 5003. Each append fires TextChanged, which updates the change, and makes
    ''' box 3 active. Code 11 clears the box and 90 settles.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 0 To 9
                TextBox(3).Text &= Index.ToString
                St = 3
                TextBox(3).Focus()
            Case 10
                TextBox(3).Text &= "00"
                St = 3
                TextBox(3).Focus()
            Case 11
                TextBox(3).Text = ""
                St = 3
                TextBox(3).Focus()
            Case 90
                regi()

            ' Closing copies kind, category, amount and change into Cfg.WinStr(0) to (3) for the
            ' caller. The caption written by regiProc marks that a settlement ran, so the result
            ' is OK after one and Cancel before.
            Case 99
                Cfg.WinStr(0) = TextBox(1).Text
                Cfg.WinStr(1) = TextBox(2).Text
                Cfg.WinStr(2) = TextBox(3).Text
                Cfg.WinStr(3) = RefTxt2.Text

                If Button1.Text = "F7:再精算" Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                End If

                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Control.Invoke takes a delegate, and regiWorker wraps regiProc in this type.
    ''' </summary>
    Private Delegate Sub regiDelegate()

    ''' <summary>
    ''' Starts a worker thread whose only job is to Invoke regiProc back on the UI thread, so the
    ''' click or key handler returns first and regiProc runs afterwards from the message loop.
    ''' </summary>
    Private Sub regi()
        Try
            Dim worker As New Thread(AddressOf regiWorker)
            worker.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub regiWorker()
        Try
            Me.Invoke(New regiDelegate(AddressOf regiProc))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread: formats the amount, publishes the values, shows the busy panel, opens
    ''' the drawer and prints, then switches the captions to resettle and close, so a later close
    ''' returns OK.
    ''' </summary>
    Private Sub regiProc()
        TextBox(3).Text = SetNumStringTxt(TextBox(3).Text)

        Cfg.WinStr(0) = TextBox(1).Text
        Cfg.WinStr(1) = TextBox(2).Text
        Cfg.WinStr(2) = TextBox(3).Text
        Cfg.WinStr(3) = RefTxt2.Text

        ' Centre Panel2 in the form and its message label in the panel; e.g. a 720-wide form and a
        ' 300-wide panel give Left 210.
        Panel2.Location = New Point(Me.Width / 2 - Panel2.Width / 2, Me.Height / 2 - Panel2.Height / 2)
        Label56.Left = Panel2.Width / 2 - Label56.Width / 2
        Label56.Top = Panel2.Height / 2 - Label56.Height / 2

        Panel2.Visible = True
        ' Refresh and DoEvents paint the panel before the drawer and printer calls, which run on
        ' this same thread.
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Try
            ' The drawer opens only when both its enable and position settings are 1. An exception
            ' from the drawer or the printing shows in a message box, and the captions still
            ' change.
            If Cfg.CashDrawer = 1 And _
                Cfg.CashDrawer_Pos = 1 Then
                CashDrawerOpen(SerialPort2, _
                                        Cfg.CashDrawer_Connect, _
                                        Cfg.CashDrawer_Com, _
                                        Cfg.CashDrawer_Baudrate, _
                                        Cfg.CashDrawer_ParityBit, _
                                        Cfg.CashDrawer_DataBit, _
                                        Cfg.CashDrawer_StopBit, _
                                        Cfg.CashDrawer_HandShake, _
                                        Cfg.CashDrawer_Command, _
                                        1)
            End If
            ResheetPrn(ID, RefTxt1.Text, TextBox(3).Text, RefTxt2.Text)
        Catch ex As Exception
            POSSX_Msgbox(ex.Message, 8, APPNAME)
        End Try

        Button1.Text = "F7:再精算"
        Button2.Text = "F9:閉じる"

        Panel2.Visible = False
    End Sub


    '********************************************************************************
    '　機能：　テキストボックスのインスタンス取得
    '********************************************************************************
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Looks up a direct child named TextBox plus the number, e.g. 3 gives TextBox3; the
        ' ControlCollection string indexer returns Nothing when no such child exists.
        TextBox = DirectCast(Controls("TextBox" + index.ToString()), System.Windows.Forms.TextBox)
    End Function

    ''' <summary>
    ''' The index is the digits after the TextBox prefix, e.g. TextBox2 gives 2. While focused, a
    ''' box is the only one with TabStop, which LostFocus turns off again. The Escape text is saved
    ''' only when focus comes from another box, so refocusing the same box after a move that stayed
    ''' put keeps the earlier text.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Name As String
        Dim Index As Integer

        Name = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Index = CType(Name.Substring("TextBox".Length, Name.Length - "TextBox".Length), Integer)

        Try

            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True

            If St <> Index Then
                TxtBeforeStr = TextBox(Index).Text
            End If

            ' RGB builds a Win32 colour value, which FromWin32 turns into the pale violet focus
            ' colour.
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(Index).SelectAll()
            St = Index
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Every change, typed or set in code, runs the per-box processing and marks the form edited
    ''' with EditFlag = -1.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim Name As String

        Name = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Index = CType(Name.Substring("TextBox".Length, Name.Length - "TextBox".Length), Integer)

        Try

            Select Case (Index)
                Case Else
                    TextBox_ChangeSub(Index)
            End Select

            EditFlag = -1
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clicking a kind label writes its code into box 1, whose TextChanged updates Kubun and
    ''' re-highlights the labels, then focus goes back to the amount box.
    ''' </summary>
    Private Sub KLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KLbl1.Click
        St = 1
        TextBox(St).Text = "1"
        TextBox(3).Focus()
    End Sub

    Private Sub KLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KLbl2.Click
        St = 1
        TextBox(St).Text = "2"
        TextBox(3).Focus()
    End Sub

    Private Sub KLbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KLbl3.Click
        St = 1
        TextBox(St).Text = "3"
        TextBox(3).Focus()
    End Sub

    ''' <summary>
    ''' Box 1 clears all three kind labels to the form colour, then outlines the one whose code
    ''' matches, so any other code leaves none highlighted. Box 2 shows the category name from
    ''' UriClass_GetName. Box 3 recomputes the change.
    ''' </summary>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        '********************************************************************************
        '　機能：　テキストボックス入力後の処理(TextBox Change Sub procedure)
        '********************************************************************************
        Dim i As Double

        Select Case Index
            Case 1
                Kubun = TextBox(Index).Text
                KLbl1.BackColor = BackColor
                KLbl1.BorderStyle = System.Windows.Forms.BorderStyle.None
                KLbl2.BackColor = BackColor
                KLbl2.BorderStyle = System.Windows.Forms.BorderStyle.None
                KLbl3.BackColor = BackColor
                KLbl3.BorderStyle = System.Windows.Forms.BorderStyle.None

                Select Case Val(TextBox(Index).Text)
                    Case 1
                        KLbl1.BackColor = Color.Cyan
                        KLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    Case 2
                        KLbl2.BackColor = Color.Lime
                        KLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    Case 3
                        KLbl3.BackColor = Color.Thistle
                        KLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                End Select


            Case 2
                Label1.Text = UriClass_GetName(TextBox(Index).Text)
            Case 3
                ' Tendered minus sale on the digits GetNumStr keeps; e.g. 10000 against 8640 gives
                ' 1360, shown formatted. An exact amount shows blank rather than 0, and a short
                ' payment gives a negative value.
                i = Val(GetNumStr(TextBox(Index).Text)) - Val(GetNumStr(RefTxt1.Text))
                If i = 0 Then
                    RefTxt2.Text = ""
                Else
                    RefTxt2.Text = SetNumStringTxt(i.ToString)
                End If
        End Select

    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Name As String
        Dim Index As Integer

        Name = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Index = CType(Name.Substring("TextBox".Length, Name.Length - "TextBox".Length), Integer)

        TextBox(Index).BackColor = wkBackColor(Index)
        ' Undo GotFocus by restoring the saved colour and dropping TabStop; the amount box is also
        ' reformatted on leaving it.
        TextBox(Index).TabStop = False
        If Index = 3 Then
            TextBox(Index).Text = SetNumStringTxt(TextBox(3).Text)
        End If
    End Sub

    ''' <summary>
    ''' Tab is routed through RefarenceCursorMove, since only the focused box keeps TabStop.
    ''' Shift+Tab goes back using the Key_Shift flag from the previous key event.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Dim Name As String

        Name = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Index = CType(Name.Substring("TextBox".Length, Name.Length - "TextBox".Length), Integer)

        Try

            Select Case (e.KeyCode)
                Case Keys.Tab
                    Select Case Key_Shift
                        Case 1
                            RefarenceCursorMove(1)
                        Case Else
                            RefarenceCursorMove(0)
                    End Select
                    TextBox(St).Focus()
            End Select
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Prints only when both receipt settings are 1. Kind 2 prints nothing; kind 3 prints the sale
    ''' as both sale and tendered amount with 0 change; kind 1 and any other code print sale,
    ''' tendered and change. The amounts go into U1 to U3 because the USB path prints through
    ''' PrintDocument1, whose PrintPage handler reads them.
    ''' </summary>
    Private Sub ResheetPrn(ByVal ID As String, ByVal UriKingaku As String, ByVal Azukari As String, ByVal Tsurisen As String)
        Dim g As Graphics
        Dim wg As Graphics
        Dim b As Graphics
        Dim c As Integer

        c = 0


        If Cfg.ResheetPrn = 1 And _
            Cfg.ResheetPrn_Pos = 1 Then

            '売上金額	お預かり金額	お釣り金額	：現金
            '売上金額	売上金額	    ０円	      ：信販
            '掛売はレシートを印字しない
            Select Case Val(Kubun)
                Case 1
                    U1 = UriKingaku
                    U2 = Azukari
                    U3 = Tsurisen
                Case 2
                    c = -1
                Case 3
                    U1 = UriKingaku
                    U2 = UriKingaku
                    U3 = 0
                Case Else
                    U1 = UriKingaku
                    U2 = Azukari
                    U3 = Tsurisen
            End Select


            If c = 0 Then
                ' Connection 1 prints through the named printer; 2, 3 and 4 pass a Graphics of
                ' this form and width 0 to RSP_MainPrn with the same values; any other connection
                ' prints nothing.
                Select Case Cfg.ResheetPrn_Connect
                    Case 1          'USB
                        With PrintDocument1
                            '********************************************************************************
                            '　機能：　印字処理
                            '********************************************************************************
                            .PrinterSettings.PrinterName = Cfg.ResheetPrn_Printer
                            .DefaultPageSettings.Margins.Top = Cfg.ResheetPrn_TopM
                            .DefaultPageSettings.Margins.Left = Cfg.ResheetPrn_LeftM
                            .PrinterSettings.Copies = 1
                            .Print()
                        End With
                    Case 2          'シリアル
                        wg = Me.CreateGraphics
                        RSP_MainPrn(PrintDocument1, SerialPort1, wg, 0, ID, 0, U1, U2, U3, SLabel9.Text, SLabel10.Text, SLabel11.Text, SLabel12.Text)
                    Case 3          'ファイル
                        g = Me.CreateGraphics
                        RSP_MainPrn(PrintDocument1, SerialPort1, g, 0, ID, 0, U1, U2, U3, SLabel9.Text, SLabel10.Text, SLabel11.Text, SLabel12.Text)
                    Case 4
                        b = Me.CreateGraphics
                        RSP_MainPrn(PrintDocument1, SerialPort1, b, 0, ID, 0, U1, U2, U3, SLabel9.Text, SLabel10.Text, SLabel11.Text, SLabel12.Text)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised by Print() on the USB path. It draws in pixels on a single page and passes the
    ''' printable width from VisibleClipBounds to the same routine the other paths use.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.Graphics.PageUnit = GraphicsUnit.Pixel
        e.HasMorePages = False

        RSP_MainPrn(sender, SerialPort1, e.Graphics, e.Graphics.VisibleClipBounds.Width, _
                    ID, 0, U1, U2, U3, SLabel9.Text, SLabel10.Text, SLabel11.Text, SLabel12.Text)

    End Sub
    ''' <summary>
    ''' DrawnSize starts as an empty Size, so the first Paint of a sized form always lays out.
    ''' </summary>
    Private drawFlag As Boolean = False
    Private DrawnSize As Size
    Private Sub Wnd_POS_Regi2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Moving and resizing controls inside DrawControlsForm can raise Paint again; the flag
        ' makes those nested calls return at once, and the layout is redone only for a new size.
        If drawFlag = True Then Exit Sub
        If Me.Size = DrawnSize Then Exit Sub
        DrawnSize = Me.Size
        drawFlag = True

        Try
            Call DrawControlsForm()
        Catch ex As Exception
        End Try

        drawFlag = False
    End Sub

    ''' <summary>
    ''' Each recorded control is scaled from its design bounds, never from its current ones, so
    ''' repeated resizes do not accumulate rounding.
    ''' </summary>
    Private Sub DrawControlsForm()
        Dim w1 As Single                                '元の横幅と端末ディスプレイの比率
        Dim fontPar As Single                           'フォントの拡大率
        Dim h1 As Single                                '元の縦幅と端末ディスプレイの比率
        Dim myFont As Font
        Dim x1 As Integer
        Dim x2 As Integer
        Dim y1 As Integer
        Dim y2 As Integer
        Dim diameter As Integer 'コーナーラウンドの直径（ラウンドの丸みに影響） 


        ' Example: design 800x600 shown at 720x540 gives w1 = h1 = 0.9, and shown at 1000x600 it
        ' gives w1 = 1.25 and h1 = 1.
        w1 = Me.Width / CWidth                          'オリジナルのフォームの横幅と比較した比率
        h1 = Me.Height / CHeight                        'オリジナルのフォームの縦幅と比較した比率

        ' Fonts use the smaller factor so text fits the tighter direction; a 12 pt font stays 12
        ' pt at 1000x600 and becomes 10.8 pt at 720x540.
        fontPar = w1
        If w1 > h1 Then
            fontPar = h1
        End If

        For i As Integer = 0 To ObjectSize - 1
            Try
                x1 = Cx1(i) * w1
                x2 = Cx2(i) * w1
                y1 = Cy1(i) * h1
                y2 = Cy2(i) * h1

                ' A new Font is built each pass from the design font's name and the scaled size.
                myFont = New Font(CFont(i).Name, CFont(i).Size * fontPar)                   'サイズ変更されたフォントを再設定

                ' CObject is typed Object, so these assignments are late-bound; a font failure
                ' stays inside its own Try and does not skip the region step.
                CObject(i).Left = x1
                CObject(i).Top = y1
                CObject(i).Width = x2
                CObject(i).Height = y2

                Try
                    CObject(i).font = myFont
                Catch
                End Try

                ' ボタンを丸める
                ' パスクラス (GraphicsPath) を使う方法

                If TypeOf (CObject(i)) Is Button Then
                    ' 成形

                    ' 直径 
                    diameter = 20

                    ' Buttons get a rounded-rectangle region with fixed 20-pixel corners at their
                    ' new size, traced clockwise from the top-left arc. The region clips drawing
                    ' and clicks to that shape and is rebuilt on every layout.
                    Dim myPath As New GraphicsPath

                    ' 開始
                    myPath.StartFigure()
                    ' 左上
                    myPath.AddArc(New Rectangle(0, 0, diameter, diameter), 180, 90)
                    ' 上部直線
                    myPath.AddLine(diameter, 0, CObject(i).Width - diameter, 0)
                    ' 右上
                    myPath.AddArc(New Rectangle(CObject(i).Width - diameter, 0, diameter, diameter), -90, 90)
                    ' 右部直線
                    myPath.AddLine(CObject(i).Width, diameter, CObject(i).Width, CObject(i).Height - diameter)
                    ' 右下
                    myPath.AddArc(New Rectangle(CObject(i).Width - diameter, CObject(i).Height - diameter, diameter, diameter), 0, 90)
                    ' 下辺直線
                    myPath.AddLine(CObject(i).Width - diameter, CObject(i).Height, diameter, CObject(i).Height)
                    ' 左下
                    myPath.AddArc(New Rectangle(0, CObject(i).Height - diameter, diameter, diameter), 90, 90)
                    ' 閉じる
                    myPath.CloseFigure()

                    ' 成形した範囲にする
                    CObject(i).Region = New Region(myPath)
                End If


            Catch ex As Exception
            End Try
        Next

    End Sub

End Class
