' Shows a modal settlement dialog. It takes a sale amount and a deposited amount, and lets the
' user edit the deposit in one text box while the change field tracks deposit minus amount. The
' caller passes values through the ShowDialog overload, which fills the controls before the base
' ShowDialog runs Load; Load hooks the text box events and recomputes the change. F7 or Button1
' stores deposit and change in Cfg.WinStr, may open the cash drawer and prints a receipt. F9 or
' Button2 stores them again and closes, returning OK only after a settlement has been made. Keys
' are handled at form level through KeyPreview, with modifier flags kept in fields between KeyDown
' and KeyUp.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports SYREBEX.Structure_SYREBEX
Imports System.Drawing.Printing
Public Class Wnd_Uri_Regi

#Region "宣言"
    '---   [ 宣言 ]   ---'
    Private St As Integer
    ''' <summary>
    ''' Set to -1 by any text change once Load has attached the handlers, and reset to 0 by
    ''' Data_Init.
    ''' </summary>
    Private EditFlag As Integer
    ''' <summary>
    ''' 1 when Shift was down in the latest KeyDown or KeyUp, else 0; Enter, Down and Tab read it,
    ''' so pressing Shift then Enter moves up.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    Private TxtInitialize As Integer
    ''' <summary>
    ''' Inclusive range of text box numbers used for navigation and event wiring; Load sets both
    ''' ends to 1, so only TextBox1 takes part.
    ''' </summary>
    Private TxtStart As Integer
    Private TxtEnd As Integer
    ''' <summary>
    ''' Text of the box as it was when focus entered it; Escape writes it back.
    ''' </summary>
    Private TxtBeforeStr As String
    ''' <summary>
    ''' Original back colors indexed by text box number, holding indexes 0 to 30, restored on
    ''' LostFocus after the focus highlight.
    ''' </summary>
    Private wkBackColor(30) As System.Drawing.Color
    Private ID As String
    ''' <summary>
    ''' Receipt values (sale, deposit, change) filled by ResheetPrn and read again by the PrintPage
    ''' handler, which runs during PrintDocument1.Print.
    ''' </summary>
    Private U1 As String
    Private U2 As String
    Private U3 As String
    ''' <summary>
    ''' Mode string read with Val: 1 shows deposit and change, 2 starts with an empty deposit and
    ''' prints no receipt, 3 treats the sale amount as the deposit.
    ''' </summary>
    Private Kubun As String

    '----------- Public Function ------------'
#End Region
    ''' <summary>
    ''' Fills the form from the caller's values, then opens it modally; Load runs inside
    ''' MyBase.ShowDialog, so everything set here is in place before the text box handlers are
    ''' attached.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
                                         ByVal _ID As String, _
                                         ByVal _Kubun As String, _
                                         ByVal _Azukari As String, _
                                         ByVal _Tsurisen As String, _
                                         ByVal _Kingaku As String, _
                                         ByVal _PMode As Integer, _
                                         ByVal _P1 As String, _
                                         ByVal _P2 As String, _
                                         ByVal _P3 As String, _
                                         ByVal _P4 As String) As DialogResult

        ID = _ID
        Kubun = _Kubun
        RefTxt1.Text = _Kingaku

        Dim wkKubun As Double = VB.Val(Kubun)
        ' No TextChanged handler is attached yet, so setting TextBox1 here does not recompute the
        ' change or touch EditFlag.
        If wkKubun = 1 Then
            TextBox(1).Text = SetNumStringTxt(_Azukari)
            Label4.Visible = True
            RefTxt2.Visible = True
        ElseIf wkKubun = 2 Then
            TextBox(1).Text = ""
            Label4.Visible = False
            RefTxt2.Visible = False
        ElseIf wkKubun = 3 Then
            TextBox(1).Text = SetNumStringTxt(_Kingaku)
            Label4.Visible = False
            RefTxt2.Visible = False
        End If

        ' Initial change from the raw arguments; Load later recomputes it from TextBox1 through
        ' TextBox_ChangeSub, which blanks it when the result is zero.
        RefTxt2.Text = SetNumStringTxt((VB.Val(GetNumStr(_Azukari)) - VB.Val(GetNumStr(_Kingaku))).ToString)
        ' PMode 0 shows the four P values in labels; any other value hides Panel1 instead.
        If _PMode = 0 Then
            Label9.Text = _P1
            Label10.Text = _P2
            ' A P2 whose numeric value is 0, including empty text, hides Label6 and Label10.
            If VB.Val(_P2) = 0 Then
                Label6.Visible = False
                Label10.Visible = False
            Else
                Label6.Visible = True
                Label10.Visible = True
            End If

            Label11.Text = _P3
            Label12.Text = _P4

        Else
            Panel1.Visible = False
        End If
        Return MyBase.ShowDialog(Owner)

    End Function

    Private Sub Wnd_Uri_Regi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim DispObj As Integer
        DispObj = 0

        Select Case e.KeyCode
            Case Keys.Escape
                ' escキー:数量項目の入力中なら元の数量に戻す
                Me.TextBox(St).Text = TxtBeforeStr
                Me.TextBox(St).SelectionStart = Me.TextBox(St).Text.Length
                Me.TextBox(St).SelectionLength = 0

            Case Keys.Up
                ' 矢印上
                RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down
                ' 矢印下
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    ' シフト＋DOWN：リストの表示
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    ' Marks that the list was requested, so the modifier flags are cleared below
                    ' instead of refreshed.
                    DispObj = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            Case Keys.Enter
                ' リターンキー
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            Case Keys.PageUp
                TextBox(TxtStart).Focus()

            Case Keys.PageDown
                TextBox(TxtEnd).Focus()

            Case Keys.F2
                ' F2
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7
                ' F7
                FunctionMenu(1)

            Case Keys.F9
                ' ShiftKey & Control & F9  ウィンドウセンタリング
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    ' F9
                    FunctionMenu(2)
                End If

            Case Keys.F4
                ' F4
                RefarenceInput(St)
                TextBox(St).Focus()
                DispObj = -1

            Case Keys.End
                If Key_Shift = 1 Then
                    ' シフト＋END：リストの表示
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    DispObj = -1
                End If

        End Select

        ' Modifier flags are refreshed after the switch, so the current key sees the state left by
        ' the previous event; pressing Shift alone is what sets Key_Shift for a following Enter.
        If DispObj = 0 Then
            ' シフトキーの状態を取得
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If

            ' ALTキーの状態を取得
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If

            ' CTRLキーの状態を取得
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

    '	機能　　：参照項目のカーソル移動処理
    '	返り値　：なし
    '	機能説明：
    '	引数　　：MoveKey       I   Integer 移動方向
    '	備考　　：
    '
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)

        Dim i As Integer

        ' With TxtStart and TxtEnd both 1, each loop test is already met for i = 1, so St stays 1
        ' and focus returns to the same box.
        i = St

        Select Case MoveKey
            Case 0
                ' 下方向への移動
                Do Until i >= TxtEnd

                    ' Steps through CursorMove until a visible box is found or the range end is
                    ' reached.
                    i = CursorMove(i, 0, TxtStart, TxtEnd)

                    If TextBox(i).Visible Then Exit Do


                Loop

                '    ***処理対象のテキストボックスが表示されている場合、プロパティセット***
                If TextBox(i).Visible = True Then
                    ' St moves only when the box where the loop stopped is visible; otherwise the
                    ' current box keeps focus.
                    St = i
                End If
            Case 1
                ' 上方向への移動

                Do Until i <= TxtStart

                    i = CursorMove(i, 1, TxtStart, TxtEnd)

                    If TextBox(i).Visible Then Exit Do

                Loop

                '  ***処理対象のテキストボックスが表示されている場合、プロパティセット***
                If TextBox(i).Visible = True Then
                    St = i
                End If


        End Select


    End Sub

    '	機能　　：参照項目入力処理
    '	返り値　：なし
    '	機能説明：
    '	引数　　：Index       I   Integer 項目番号
    '	備考　　：
    '
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Wnd_Uri_Regi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks Enter and Escape characters handled so they do nothing further after KeyDown has
        ' processed them.
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If

        If e.KeyChar = ChrW(&H1B) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_Uri_Regi_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Releasing a modifier clears its flag here, so a Shift let go before Enter no longer
        ' reverses the direction.
        Try

            ' シフトキーの状態を取得
            Me.Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Me.Key_Shift = 1
            End If

            ' ALTキーの状態を取得
            Me.Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Me.Key_Alt = 1
            End If

            ' CTRLキーの状態を取得
            Me.Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Me.Key_Ctrl = 1
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Wnd_Uri_Regi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            ' Navigation, event wiring and initial focus all use this 1-to-1 range, so adding
            ' boxes means widening these values.
            Me.TxtStart = 1
            Me.TxtEnd = 1
            Me.TxtInitialize = 1

            SetWndTabs(Me)

            For i = Me.TxtStart To Me.TxtEnd
                AddHandler Me.TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler Me.TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler Me.TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler Me.TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                ' Back color is saved before any focus highlight, so LostFocus can restore it.
                wkBackColor(i) = Me.TextBox(i).BackColor
                ' Clearing here fires TextChanged through the handler just attached, which is why
                ' Data_Init resets EditFlag afterwards.
                If VB.Val(Kubun) <> 1 And VB.Val(Kubun) <> 3 Then Me.TextBox(i).Text = ""
                ' Recomputes the change field from the current TextBox1 text against the sale
                ' amount.
                TextBox_ChangeSub(i)
            Next

            Me.Button1.Text = "F7:精算"
            Me.Button2.Text = "F9:中止"
            Panel2.Visible = False

            ' データの初期化
            Data_Init()

            WindowExitDisable(Me)

            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            ' キー動作の無効化
            KeyPreview = True

            ' Setting the active control raises GotFocus, which snapshots the text, highlights it
            ' and sets St to 1.
            Me.ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Runs after Load clears TextBox1 (for Kubun other than 1 and 3). That clearing fires
    ''' TextChanged and sets EditFlag to -1, so this resets it to 0.
    ''' </summary>
    Private Sub Data_Init()

        Try

        Catch ex As Exception

        End Try

        Me.EditFlag = 0

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.FunctionMenu(2)
    End Sub

    '	機能　　：　ファンクションの実行
    '               1 = F7 登録・閉じる = 1
    '				2 = F9 中止 = 2
    '
    Private Sub FunctionMenu(ByVal Index As Integer)

        Select Case Index

            Case 1

                ' Normalizes the deposit text first, so the stored value, the change and the
                ' receipt all use the same formatted string.
                TextBox(1).Text = SetNumStringTxt(TextBox(1).Text)
                ' Cfg.WinStr slots 0 and 1 carry deposit and change back to the caller.
                Cfg.WinStr(0) = TextBox(1).Text
                Cfg.WinStr(1) = RefTxt2.Text

                Panel2.Location = New Point(12, 169)
                Panel2.Visible = True
                ' Refresh and DoEvents paint Panel2 before the drawer and printing calls run on
                ' this thread.
                Me.Refresh()
                Windows.Forms.Application.DoEvents()

                ' The drawer opens only when both the general and the sales drawer settings are 1.
                If Cfg.CashDrawer = 1 And Cfg.CashDrawer_Uri = 1 Then

                    CashDrawerOpen(SerialPort2, Cfg.CashDrawer_Connect, _
                                    Cfg.CashDrawer_Com, _
                                    Cfg.CashDrawer_Baudrate, _
                                    Cfg.CashDrawer_ParityBit, _
                                    Cfg.CashDrawer_DataBit, _
                                    Cfg.CashDrawer_StopBit, _
                                    Cfg.CashDrawer_HandShake, _
                                    Cfg.CashDrawer_Command, 1)
                End If

                ResheetPrn(ID, Me.RefTxt1.Text, Me.TextBox(1).Text, Me.RefTxt2.Text)
                ' The new caption marks that a settlement happened; Case 2 tests it to return OK,
                ' and F7 can be pressed again to reprint.
                Button1.Text = "F7:再精算"
                Button2.Text = "F9:閉じる"
                Panel2.Visible = False
            Case 2
                Cfg.WinStr(0) = TextBox(1).Text
                Cfg.WinStr(1) = RefTxt2.Text

                ' Example: F9 before any F7 sees "F7:精算" and returns Cancel; after one F7 it sees
                ' "F7:再精算" and returns OK.
                If Button1.Text = "F7:再精算" Then
                    DialogResult = DialogResult.OK
                Else
                    DialogResult = DialogResult.Cancel
                End If

                Me.Close()
        End Select


    End Sub

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Finds a direct child of the form by the name "TextBox" plus the number, e.g. 1 gives
        ' TextBox1.
        Return CType(Me.Controls("TextBox" & index.ToString), TextBox)

    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        '	機能　　：テキストボックスのフォーカスイベント時の処理

        Dim tbName As String
        Dim idx As Integer

        ' オブジェクト名からコントロール配列の要素番号を特定する
        tbName = CType(sender, TextBox).Name
        ' "TextBox1" has length 8, so Substring(7, 1) yields "1" and idx becomes 1.
        idx = CInt(tbName.Substring("TextBox".Length, tbName.Length - "TextBox".Length))

        Try

            TextBox(idx).TabIndex = 0
            TextBox(idx).TabStop = True

            ' The snapshot is taken only when focus comes from a different box, so refocusing the
            ' same box after Up, Down or Enter keeps the text Escape restores.
            If Me.St <> idx Then
                Me.TxtBeforeStr = TextBox(idx).Text
            End If

            ' 背景色の変更
            TextBox(idx).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            ' テキストの選択
            TextBox(idx).SelectAll()

            Me.St = idx


        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        '	機能　　：テキストがチェンジしたときのイベント
        '	返り値　：なし
        '	機能説明：
        '	引数　　：sender
        '             E
        '	備考　　：
        '

        Dim tbName As String
        Dim idx As Integer


        ' オブジェクト名からコントロール配列の要素番号を特定する
        tbName = CType(sender, TextBox).Name
        idx = CInt(tbName.Substring("TextBox".Length, tbName.Length - "TextBox".Length))

        Try

            Dim j As Integer
            j = idx

            ' The change field is recomputed on every keystroke, before the edit mark is set.
            TextBox_ChangeSub(idx)

            Me.EditFlag = -1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        ' 条件ﾁｪｯｸ処理
        Dim w_Kingaku As Double
        Select Case Index
            Case 1 '
                ' Example: deposit 5000 against sale 3000 gives 2000 shown formatted; 3000 against
                ' 3000 gives 0 and blanks the field; 2000 against 3000 shows -1000.
                w_Kingaku = VB.Val(GetNumStr(TextBox(Index).Text)) - VB.Val(GetNumStr(RefTxt1.Text))
                If w_Kingaku = 0 Then
                    RefTxt2.Text = ""
                Else
                    RefTxt2.Text = SetNumStringTxt(w_Kingaku.ToString)
                End If

        End Select
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        '	機能　　：テキストボックスのフォーカスアウトイベント時の処理
        '	返り値　：なし
        '	機能説明：
        '	引数　　：sender            I   Object
        '               E               I   eventArgs
        '	備考　　：
        '

        Dim tbName As String
        Dim idx As Integer


        ' オブジェクト名からコントロール配列の要素番号を特定する
        tbName = CType(sender, TextBox).Name
        idx = CInt(tbName.Substring("TextBox".Length, tbName.Length - "TextBox".Length))

        TextBox(idx).BackColor = Me.wkBackColor(idx)
        ' TabStop is on only while the box has focus, matching GotFocus.
        TextBox(idx).TabStop = False

        Select Case idx
            Case 1
                ' Reformatting on leave assigns Text, which raises TextChanged and recomputes the
                ' change again.
                TextBox(idx).Text = SetNumStringTxt(TextBox(1).Text)

        End Select

    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        '	機能　　：テキストボックスのPreviewKeyDownイベント時の処理

        Dim tbName As String
        Dim idx As Integer


        ' オブジェクト名からコントロール配列の要素番号を特定する
        tbName = CType(sender, TextBox).Name
        idx = CInt(tbName.Substring("TextBox".Length, tbName.Length - "TextBox".Length))

        Try

            Select Case e.KeyCode

                Case Keys.Tab

                    ' タブキー
                    If Me.Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If

            End Select
        Catch ex As Exception

        End Try

    End Sub

    'レシートの印刷

    Private Sub ResheetPrn(ByVal ID As String, ByVal UriKingaku As String, ByVal Azukari As String, ByVal Tsurisen As String)
        Dim wkError As Integer = 0
        ' レジレシート印刷
        If Cfg.ResheetPrn = 1 And Cfg.ResheetPrn_Uri = 1 Then
            Dim wkKubun As Double = VB.Val(Kubun)
            If wkKubun = 1 Then
                U1 = UriKingaku '売上金額
                U2 = Azukari '預かり金
                U3 = Tsurisen '釣銭
            ElseIf wkKubun = 2 Then
                ' Mode 2 skips the receipt entirely.
                wkError = -1
            ElseIf wkKubun = 3 Then
                U1 = UriKingaku '売上金額
                U2 = UriKingaku '預かり金
                ' Mode 3 prints the sale amount as the deposit with zero change, whatever the
                ' change field shows.
                U3 = 0 '釣銭
            End If
            If wkError = 0 Then
                ' Connection 1 prints through the Windows printer, where the PrintPage handler
                ' draws; 2 to 4 call RSP_MainPrn directly with a form Graphics and width 0.
                Select Case Cfg.ResheetPrn_Connect
                    Case 1
                        With PrintDocument1


                            .PrinterSettings.PrinterName = Cfg.ResheetPrn_Printer
                            .DefaultPageSettings.Margins.Top = Cfg.ResheetPrn_TopM
                            .DefaultPageSettings.Margins.Left = Cfg.ResheetPrn_LeftM
                            .PrinterSettings.Copies = 1
                            ' Print raises PrintDocument1.PrintPage, which reads U1 to U3 set just
                            ' above.
                            .Print()

                        End With
                    Case 2
                        Dim g As System.Drawing.Graphics
                        ' The Graphics comes from the form and is disposed right after RSP_MainPrn
                        ' returns.
                        g = Me.CreateGraphics
                        RSP_MainPrn(Me.PrintDocument1, Me.SerialPort1, g, 0, ID, 0, U1, U2, U3, Label9.Text, Label10.Text, Label11.Text, Label12.Text)
                        g.Dispose()
                    Case 3
                        Dim g As System.Drawing.Graphics
                        g = Me.CreateGraphics
                        RSP_MainPrn(Me.PrintDocument1, Me.SerialPort1, g, 0, ID, 0, U1, U2, U3, Label9.Text, Label10.Text, Label11.Text, Label12.Text)
                        g.Dispose()
                    Case 4
                        Dim g As System.Drawing.Graphics
                        g = Me.CreateGraphics
                        RSP_MainPrn(Me.PrintDocument1, Me.SerialPort1, g, 0, ID, 0, U1, U2, U3, Label9.Text, Label10.Text, Label11.Text, Label12.Text)
                        g.Dispose()
                End Select
            End If

        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Pixel units make the page graphics match the VisibleClipBounds width passed to
        ' RSP_MainPrn.
        e.Graphics.PageUnit = GraphicsUnit.Pixel
        e.HasMorePages = False
        ' HasMorePages is False, so the receipt is a single page drawn with the printable width.
        RSP_MainPrn(sender, Me.SerialPort1, e.Graphics, e.Graphics.VisibleClipBounds.Width, ID, 0, U1, U2, U3, Label9.Text, Label10.Text, Label11.Text, Label12.Text)

    End Sub

End Class
