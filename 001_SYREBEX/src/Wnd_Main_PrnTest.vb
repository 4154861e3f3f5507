' Runs a test window for point-of-sale devices. Flags in Cfg decide which device groups are shown:
' a cash drawer, a receipt printer and a barcode scanner. For each group the user can fire a test
' or open that device's settings dialog, and the form also decodes 13-digit scans that arrive as
' keystrokes. Load wires focus, change and key handlers onto TextBox1, then Data_Init sets what is
' visible. With KeyPreview on, the form-level KeyDown and KeyPress see every key before the box
' does: KeyDown maps function keys and tracks modifier flags, while KeyPress collects digits in
' BarScanBuffer. St and TxtBeforeStr record the focused box and its text on entry, so a scan can
' undo the digits it typed.
Imports System.IO.Ports 'SerialPort

Public Class Wnd_Main_PrnTest
    '
    '    テキストボックス用共通変数
    '
    Dim St As Integer
    ''' <summary>
    ''' Set to -1 by any TextChanged on a wired box. Data_Init resets it to 0 at its end, so the
    ''' clearing done during Load does not count as an edit.
    ''' </summary>
    Dim EditFlag As Integer
    ''' <summary>
    ''' Modifier flags (0 or 1) copied from the last KeyDown or KeyUp. The next key reads them, so
    ''' Shift+End and Shift+Tab see the Shift press that came as an earlier KeyDown.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    ''' <summary>
    ''' Box number focused at the end of Load. TxtStart and TxtEnd are the inclusive range of boxes
    ''' that get handlers; all three are 1, so only TextBox1 is wired.
    ''' </summary>
    Dim TxtInitialize As Integer                       '初期設定する項目番号を受け渡します
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    ''' <summary>
    ''' Text of box St taken when focus arrives from a different box. KeyPress writes it back after
    ''' a scan.
    ''' </summary>
    Dim TxtBeforeStr As String                   '前のデータを確保
    '
    ' キーボードからの入力に対するテスト処理用変数定義(START)
    '
    Dim wkBackColor(30) As System.Drawing.Color
    ''' <summary>
    ''' Half-width digits received in an unbroken run. It is cleared by any non-digit key, by
    ''' GotFocus, by FunctionMenu, and right after a 13-digit code is decoded.
    ''' </summary>
    Dim BarScanBuffer As String = ""
    '
    ' キーボードからの入力に対するテスト処理用変数定義(END)
    '
    Private Sub Wnd_Main_PrnTest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Becomes -1 when a key ran the reference input action. The modifier flags are then zeroed
        ' instead of re-read, so a held Shift does not carry over into the next key.
        Dim JumpExit As Integer
        Dim KeyCode As Keys = e.KeyCode
        JumpExit = 0
        ' Escape closes the form, while Up and Enter refocus box St. Keys with empty cases only
        ' reach the modifier update below.
        Select Case KeyCode
            Case Keys.Escape            'Esc キー
                FunctionMenu(2)
            Case Keys.Up                '↑ キー
                TextBox(St).Focus()
            Case Keys.Down              '↓ キー
                RefarenceCursorMove(0)
            Case Keys.Enter             'Enter キー
                TextBox(St).Focus()
            Case Keys.PageUp            'PageUp キー
            Case Keys.PageDown          'PageDown キー
            Case Keys.F2                'F2 キー
            Case Keys.F3                'F3 キー
            Case Keys.F4                'F4 キー
                RefarenceInput(St)
                TextBox(St).Focus()
                JumpExit = -1
            Case Keys.F5                'F5 キー
            Case Keys.F7                'F7 キー
            Case Keys.F8                'F8 キー
            Case Keys.F9                'F9 キー
                ' Both Shift and Control must be set in KeyData to center the window; F9 on its
                ' own closes the form like Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    '中央に移動(隠しコマンド)
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.End
                ' Key_Shift still holds the value from the previous KeyDown (the Shift press
                ' itself), because the flags are only refreshed after this Select.
                If Key_Shift = 1 Then 'シフトキー＆Endキー
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    JumpExit = -1
                End If
        End Select
        ' Refreshing after the Select means each branch above sees the modifier state from the key
        ' before, not from this key.
        If JumpExit = 0 Then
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

    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)

    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
           
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_Main_PrnTest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Chr(Keys.Enter) is Chr(13) and Chr(Keys.Escape) is Chr(27). Marking them handled stops
        ' the focused text box from receiving these characters.
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
        '
        ' キーボードからの入力に対するテスト処理を追加
        '
        Try
            ' StrConv with vbNarrow turns full-width digits into half-width, so a full-width 1
            ' counts as "1". Any other character clears the buffer, so only 13 consecutive digits
            ' trigger decoding.
            If StrConv(e.KeyChar, vbNarrow) >= "0" And StrConv(e.KeyChar, vbNarrow) <= "9" Then
                BarScanBuffer = BarScanBuffer & StrConv(e.KeyChar, vbNarrow)
                ' The buffer is emptied right after decoding, so this test fires exactly when the
                ' 13th digit arrives.
                If BarScanBuffer.Length >= 13 Then
                    Dim Cord As String
                    Dim Name As String
                    Dim NewCord As Double
                    Dim CordKind As Double

                    ' Only the 13th digit is suppressed by e.Handled; the first 12 already reached
                    ' the box, so its text is restored from TxtBeforeStr.
                    Label10.Text = BarScanBuffer
                    e.Handled = True
                    '入力された項目を前(内容)に戻す
                    TextBox(St).Text = TxtBeforeStr

                    ' For example, the buffer "2000012345678" gives Substring(1, 8) = "00001234"
                    ' (the length of the literal "00000000"). Val then gives 1234, so Cord is
                    ' "1234": leading zeros are dropped and the last four digits are not used.
                    NewCord = CDbl(Val(BarScanBuffer.Substring(1, "00000000".Length)))
                    Cord = NewCord.ToString

                    ' The first digit picks the lookup. In the example above it is 2, so
                    ' Item_GetName is used.
                    CordKind = CDbl(Val(BarScanBuffer.Substring(0, 1)))
                    ' Kinds 1, 2 and 3 look up a name and show one of CLbl1 to CLbl3. Any other
                    ' leading digit (0 or 4 to 9) shows CLbl4 and fixed text without a lookup.
                    If CordKind = 1 Then
                        Name = Tks_GetName(Cord.ToString)
                        '         クリア
                        CLbl1.Visible = True                         '顧客
                        CLbl2.Visible = False                         '技術
                        CLbl3.Visible = False                         'スタッフ
                        CLbl4.Visible = False                         'その他
                        Label6.Text = Name
                    ElseIf CordKind = 2 Then        '商品
                        Name = Item_GetName(Cord.ToString)
                        '         クリア
                        CLbl1.Visible = False                         '顧客
                        CLbl2.Visible = True                         '技術
                        CLbl3.Visible = False                         'スタッフ
                        CLbl4.Visible = False                         'その他
                        Label6.Text = Name
                    ElseIf CordKind = 3 Then        'スタッフ
                        Name = Staff_GetName(Cord.ToString)
                        '         クリア
                        CLbl1.Visible = False                         '顧客
                        CLbl2.Visible = False                         '技術
                        CLbl3.Visible = True                         'スタッフ
                        CLbl4.Visible = False                         'その他
                        Label6.Text = Name
                    Else
                        '         クリア
                        CLbl1.Visible = False                         '顧客
                        CLbl2.Visible = False                         '技術
                        CLbl3.Visible = False                         'スタッフ
                        CLbl4.Visible = True                         'その他
                        Label6.Text = "JANｺｰﾄﾞ保有品"
                    End If
                    ' The result labels stay hidden from Data_Init until the first decoded scan.
                    Label6.Visible = True
                    Label10.Visible = True
                    Label13.Visible = True
                    Label14.Visible = True
                    TextBox(St).Focus()

                    BarScanBuffer = ""
                    Exit Sub
                End If
            Else
                BarScanBuffer = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Releasing a key refreshes the flags too, so letting go of Shift sets Key_Shift back to 0
    ''' before the next key.
    ''' </summary>
    Private Sub Wnd_Main_PrnTest_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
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

    Private Sub Wnd_Main_PrnTest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Index As Integer
        Try
            ' The wait cursor stays until setup reaches the line that sets it back to Default.
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            '
            '    FUNCTIONボタン初期処理
            '
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            SetWndTabs(Me)
            '
            '    テキストボックス初期化
            '
            For Index = TxtStart To TxtEnd
                ' The handlers are attached in code because boxes are looked up by their numbered
                ' names. Each box's BackColor is saved before any GotFocus can highlight it.
                AddHandler TextBox(Index).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Index).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                wkBackColor(Index) = TextBox(Index).BackColor
                TextBox(Index).Text = ""
                TextBox_ChangeSub(Index)        '初期変更時の処理を行う
            Next Index
            '
            '   データの初期処理
            '
            Call Data_Init()
            '
            '    終了ボタン無効
            '
            WindowExitDisable(Me)
            '
            '   WNDのボタンを初期化する
            '
            WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default
            ' With KeyPreview on, the form's KeyDown and KeyPress run before the focused box
            ' handles the key.
            KeyPreview = True
            '
            ' キーボードからの入力に対するテスト処理用変数定義(START)
            '
            Me.ActiveControl = TextBox(TxtInitialize)

            '
            ' キーボードからの入力に対するテスト処理用変数定義(END)
            '
        Catch ex As Exception
            ' Stop breaks only while a debugger is attached; otherwise the exception goes no
            ' further.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Sub Data_Init()
        Try
            TextBox(1).Text = ""                                   'ユーザー毎変化項目
            ' A flag equal to 1 shows the label and buttons for that device, and any other value
            ' hides them. Each matching Click handler checks the same flag again.
            If Cfg.CashDrawer = 1 Then
                Label1.Visible = True
                Button1.Visible = True
                Button3.Visible = True
            Else
                Label1.Visible = False
                Button1.Visible = False
                Button3.Visible = False
            End If

            If Cfg.ResheetPrn = 1 Then
                Label3.Visible = True
                Button5.Visible = True
                Button4.Visible = True
            Else
                Label3.Visible = False
                Button5.Visible = False
                Button4.Visible = False
            End If

            If Cfg.BarScan = 1 Then
                Label4.Visible = True
                Label5.Visible = True
                Button6.Visible = True
            Else
                Label4.Visible = False
                Label5.Visible = False
                Button6.Visible = False
            End If

            CLbl1.Visible = False                         '顧客
            CLbl2.Visible = False                         '技術
            CLbl3.Visible = False                         'スタッフ
            CLbl4.Visible = False                         'その他
            Label6.Text = ""
            Label10.Text = ""
            Label6.Visible = False
            Label10.Visible = False
            Label13.Visible = False
            Label14.Visible = False
        Catch ex As Exception

        End Try
        EditFlag = 0
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Any partial scan is dropped whatever the index. Only 2 acts, by closing with Cancel; Escape,
    ''' F9 and Button2 all use it.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        BarScanBuffer = ""
        Select Case Index
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' The ControlCollection string indexer searches only this form's direct children by name
        ' and returns Nothing if none match.
        Return DirectCast(Controls("TextBox" + index.ToString), TextBox)
    End Function


    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MyName As String
        Dim i As Integer
        MyName = DirectCast(sender, TextBox).Name
        ' The box number is the name minus the 7-character "TextBox" prefix, so "TextBox1" gives
        ' 1. CInt throws if the suffix is not a number.
        i = CInt(MyName.Substring(Len("TextBox"), (MyName.Length - Len("TextBox"))))
        BarScanBuffer = ""
        Try
            ' The focused box becomes a tab stop, and LostFocus removes that again.
            TextBox(i).TabIndex = 0
            TextBox(i).TabStop = True

            '****************************************************************************************
            'テキストの色は複数あるので個々に記憶させておけば元に戻せる
            'つまり色を記憶する変数をテキストボックスの数分作ってやる
            'テキストの色付け
            'テキストボックスがフォーカスを得たとき選択された値を作る
            If St <> i Then
                'テキストの色付け
                TxtBeforeStr = TextBox(i).Text
            End If

            '前の番号を記憶しておく
            TextBox(i).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240)) '選択されたとき背景色を変更する
            TextBox(i).SelectAll()                                        'Enterした場合全選択にする
            St = i
            '****************************************************************************************
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MyName As String
        Dim i As Integer
        MyName = DirectCast(sender, TextBox).Name
        i = CInt(MyName.Substring(Len("TextBox"), (MyName.Length - Len("TextBox"))))

        Try
            Dim Index As Integer
            Index = i
            ' The per-box change hook runs first, and then the form is marked as edited.
            TextBox_ChangeSub(i)
            EditFlag = -1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        Select Case Index
            Case Else
        End Select
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MyName As String
        Dim i As Integer
        MyName = DirectCast(sender, TextBox).Name
        i = CInt(MyName.Substring(Len("TextBox"), (MyName.Length - Len("TextBox"))))
        '   ボックスの背景を白地に戻す
        TextBox(i).BackColor = wkBackColor(i)
        TextBox(i).TabStop = False
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim MyName As String
        Dim i As Integer
        MyName = DirectCast(sender, TextBox).Name
        i = CInt(MyName.Substring(Len("TextBox"), (MyName.Length - Len("TextBox"))))
        Try
            Dim KeyCode As Keys = e.KeyCode
            Select Case KeyCode
                ' Key_Shift, taken from the earlier Shift KeyDown, picks the direction; focus then
                ' returns to box St.
                Case Keys.Tab
                    'Tab キー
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

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim MsgTxt As String = ""
        Dim ErrFlag As Integer = 0

        ' Nothing happens unless the drawer is enabled. Later messages overwrite earlier ones: COM
        ' 0 together with an empty command shows only the command message.
        If Cfg.CashDrawer = 1 Then
            ' Connection type 2 is rejected at once, and the COM checks are skipped.
            If Cfg.CashDrawer_Connect = 2 Then
                MsgTxt = "現在 COMﾀｲﾌﾟのみ対応可能です"
                ErrFlag = -1
            Else
                If Cfg.CashDrawer_Com < 1 Or Cfg.CashDrawer_Com > 255 Then
                    MsgTxt = "COMﾎﾟｰﾄ番号は 1～255 で設定してください。"
                    ErrFlag = -1
                End If

                If Cfg.CashDrawer_Command.Length = 0 Then
                    MsgTxt = "ｺﾏﾝﾄﾞが入力されていません"
                    ErrFlag = -1
                End If
            End If

            If ErrFlag = 0 Then
                ' The drawer uses SerialPort2, which is kept separate from SerialPort1 used by the
                ' receipt printer paths.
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
            Else
                ' The specific message and the common prompt are joined with Chr(13).
                Call SX_Msgbox(MsgTxt & Chr(13) & "設定を確認してください。", 8, APPNAME)
            End If
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Cfg.CashDrawer = 1 Then
            ' The settings dialog is modal. It is disposed once ShowDialog returns, because a form
            ' shown with ShowDialog is not disposed when it closes.
            Dim Form As New Wnd_OutputPrnSetting_Cash

            Form.ShowDialog()
            Form.Dispose()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim MsgTxt As String = ""
        Dim ErrFlag As Integer = 0

        If Cfg.ResheetPrn = 1 Then
            ' Val accepts the connection setting as numeric text. Types 1 and 2 need an enabled
            ' printer, 3 a COM port from 1 to 255, and 4 a non-empty IP address. Any other value
            ' passes unchecked, and TestPrn then matches no case.
            Select Case Val(Cfg.ResheetPrn_Connect)
                Case 1
                    If PrnGetEnabledPrinterCheck(Cfg.ResheetPrn_Printer) = False Then
                        MsgTxt = "ﾌﾟﾘﾝﾀが無効です"
                        ErrFlag = -1
                    End If

                Case 2
                    If PrnGetEnabledPrinterCheck(Cfg.ResheetPrn_Printer) = False Then
                        MsgTxt = "ﾌﾟﾘﾝﾀが無効です"
                        ErrFlag = -1
                    End If

                Case 3
                    If Cfg.ResheetPrn_Com < 1 Or Cfg.ResheetPrn_Com > 255 Then
                        MsgTxt = "COMﾎﾟｰﾄ番号は 1～255 で設定してください。"
                        ErrFlag = -1
                    End If

                Case 4
                    If Cfg.ResheetPrn_IPAddr.Length = 0 Then
                        MsgTxt = "IPｱﾄﾞﾚｽを設定してください。"
                        ErrFlag = -1
                    End If

            End Select

            If ErrFlag = 0 Then
                Call TestPrn()
            Else
                Call SX_Msgbox(MsgTxt & Chr(13) & "設定を確認してください。", 8, APPNAME)
            End If

        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Cfg.ResheetPrn = 1 Then
            Dim Form As New Wnd_OutputPrnSetting_Res1

            Form.ShowDialog()
            Form.Dispose()
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Cfg.BarScan = 1 Then
            Dim Form As New Wnd_OutputPrnSetting_Bar4

            Form.ShowDialog()
            Form.Dispose()
        End If
    End Sub

    Private Sub TestPrn()
        Select Case Cfg.ResheetPrn_Connect
            ' Type 1 prints through PrintDocument1; Print raises PrintPage, which draws the test
            ' page. PageSettings margins are in hundredths of an inch.
            Case 1
                With PrintDocument1
                    .PrinterSettings.PrinterName = Cfg.ResheetPrn_Printer
                    .DefaultPageSettings.Margins.Top = Cfg.ResheetPrn_TopM
                    .DefaultPageSettings.Margins.Left = Cfg.ResheetPrn_LeftM
                    .PrinterSettings.Copies = 1
                    .Print()
                End With
            ' Types 2 to 4 call RSP_TestPrn directly with a Graphics made from this form and a
            ' width of 0. That Graphics is disposed afterwards.
            Case 2
                Dim g As System.Drawing.Graphics = Me.CreateGraphics

                Call RSP_TestPrn(PrintDocument1, SerialPort1, g, 0)
                g.Dispose()
            Case 3
                Dim g As System.Drawing.Graphics = Me.CreateGraphics

                Call RSP_TestPrn(PrintDocument1, SerialPort1, g, 0)
                g.Dispose()
            Case 4
                Dim g As System.Drawing.Graphics = Me.CreateGraphics

                Call RSP_TestPrn(PrintDocument1, SerialPort1, g, 0)
                g.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Printフレックスの出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Pixel units and HasMorePages False give a single page. The drawable width is passed on
        ' from VisibleClipBounds, and sender is PrintDocument1.
        e.Graphics.PageUnit = GraphicsUnit.Pixel        'グラフィックスユニットをピクセル単位へ
        e.HasMorePages = False

        Call RSP_TestPrn(sender, SerialPort1, e.Graphics, e.Graphics.VisibleClipBounds.Width)
    End Sub

End Class
