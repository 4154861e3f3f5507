Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class Wnd_Uri

#Region "親ウィンドウ操作"

    ''' <summary>
    ''' 0:新規伝票  1:UriMainIndex の伝票を開く。p4 は未使用（呼び出し側は常に ""）。
    ''' </summary>
    Public Overloads Sub Show(ByVal Mode As Integer, ByVal UriMainIndex As String, ByVal p4 As String)
        ' The mode and index are stored before Show() because Wnd_Uri_Load reads them. In mode 1,
        ' Load calls Data_Set with DataSetIndex after Data_Init has cleared the form.
        OpenMode = Mode
        DataSetIndex = UriMainIndex
        Show()
    End Sub

    Private Sub Wnd_Uri_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Text = APPNAME & "(" & WNDNAME & ")"
            Cursor = Cursors.WaitCursor
            Icon = ProductMode_SetIcon()

            ' 1:伝票番号 2:日付 3:顧客 4:主担当 5:ヘルプ 6:売上区分 7:売上分類 8-11:施術時間
            ' 12-41:明細６行 ×（コード, 名称, 数量, 単位, 単価）
            DOffset = 12
            ' Detail rows have five boxes each (code, name, quantity, unit, unit price). Row r,
            ' column c is TextBox(DOffset + r*DFields + c); for example, row 2's unit box is 12 +
            ' 2*5 + 3 = 25.
            DFields = 5
            TxtStart = 1
            TxtEnd = 41
            TxtInitialize = 3

            ' PointEnabled is forced to 1 here, so the first branch below is taken only when 初期値_P
            ' is 3. The result is: 3 gives mode 0, 1 gives mode 1, and any other value (including
            ' an empty setting, which Val reads as 0) gives mode 2.
            PointEnabled = 1
            PointP1 = Val(SystemValueGet("初期値_P"))
            If PointEnabled = 0 Or PointP1 = 3 Then
                DefPointMode = 0
            ElseIf PointP1 = 1 Then
                DefPointMode = 1
            Else
                DefPointMode = 2
            End If
            ' Each setting goes through Val, so a missing or non-numeric value becomes 0.
            TaxFrec = Val(SystemValueGet("初期値_税端数処理"))
            PointYen = Val(SystemValueGet("初期値_P1"))
            PointPoint = Val(SystemValueGet("初期値_P2"))
            PointZeiMode = Val(SystemValueGet("初期値_P3"))
            TankaRendo = Val(SystemValueGet("売価連動モード"))
            TksDataSet.DefKeisyo = SystemValueGet("初期値_敬称")

            SetWndTabs(Me)
            WndButtonInitialize(Me, 1)

            ' DataSet=1 makes TextBox_Change return at once, so clearing the boxes here does not
            ' mark the slip as edited or run lookups. It goes back to 0 after the loop.
            DataSet = 1
            For iLp As Integer = TxtStart To TxtEnd
                AddHandler TextBox(iLp).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(iLp).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(iLp).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(iLp).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                ' The designer colour is saved so TextBox_LostFocus can undo the highlight that
                ' TextBox_GotFocus applies.
                TxtBkColor(iLp) = TextBox(iLp).BackColor
                TextBox(iLp).Text = ""
            Next
            DataSet = 0
            ' The slip number box is read-only, so RefarenceCursorMove never lands on it.
            TextBox(1).ReadOnly = True
            Bikou2.Visible = False
            Button2.Visible = False
            Button4.Visible = False
            ' Called directly so the device labels and image previews are drawn before the first
            ' Activated event fires.
            Wnd_Uri_Activated(Me, EventArgs.Empty)

            ' Centres Panel1 in the client area; the Double results of the divisions are converted
            ' to Integer under Option Strict Off.
            Panel1.Location = New Point(Me.ClientSize.Width / 2 - Panel1.Width / 2, Me.ClientSize.Height / 2 - Panel1.Height / 2)
            Panel1.Visible = False
            Panel2.Visible = False

            DefDate = Date.Now.ToString("yyyy/MM/dd")
            ' With KeyPreview on, the form's KeyDown, KeyPress and KeyUp handlers see every key
            ' before the focused text box does. The shortcuts and the barcode buffer depend on
            ' this.
            KeyPreview = True
            Cursor = Cursors.Default

            Data_Init()
            If OpenMode = 1 Then Data_Set(DataSetIndex)
            ' St is the index of the current input box; Data_Init or Data_Set is expected to have
            ' set it.
            ActiveControl = TextBox(St)
        Catch ex As Exception
        End Try
    End Sub

    '機器の表示（ﾊﾞｰｺｰﾄﾞ・ﾚｼｰﾄ・ﾄﾞﾛｱ）：使う設定なら青、それ以外は灰色
    Private Sub Wnd_Uri_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' A device shows blue only when both the global flag and this window's own flag equal 1.
        DeviceStatus(Label38, Cfg.BarScan = 1 And Cfg.BarScan_Uri = 1)
        DeviceStatus(Label39, Cfg.ResheetPrn = 1 And Cfg.ResheetPrn_Uri = 1)
        DeviceStatus(Label40, Cfg.CashDrawer = 1 And Cfg.CashDrawer_Uri = 1)
        ' Forces Lb_Paint to reload the three images from disk, so files changed while another
        ' window was active show up.
        Lb1.Invalidate()
        Lb2.Invalidate()
        Lb3.Invalidate()
    End Sub

    Private Sub DeviceStatus(ByVal Lbl As Label, ByVal OnOff As Boolean)
        Lbl.BackColor = If(OnOff, Color.CornflowerBlue, Color.Gray)
        Lbl.ForeColor = If(OnOff, Color.White, Color.Black)
    End Sub

    Private Sub Wnd_Uri_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' A non-zero result from Data_SaveChk(0) keeps the window open.
            If Data_SaveChk(0) <> 0 Then e.Cancel = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_Uri_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' FctPos becomes -1 when a lookup dialog was opened. All modifier flags are then cleared
        ' at the end instead of being read from this key, because the dialog may have swallowed
        ' the KeyUp.
        Dim FctPos As Integer = 0

        ' 備考入力中は Enter・矢印を備考欄に任せる
        If ActiveControl Is Bikou1 Then
            Select Case e.KeyCode
                ' The F-keys and Escape still work from the remarks box; every other key is left
                ' to the box itself.
                Case Keys.F1 To Keys.F12, Keys.Escape
                Case Else
                    Exit Sub
            End Select
        End If

        ' Key_Ctrl, Key_Shift and Key_Alt still hold values from the previous KeyDown or KeyUp,
        ' because they are refreshed only after this Select. For Ctrl+D, the Ctrl press sets
        ' Key_Ctrl=1 first, and the D press then sees it.
        Select Case e.KeyCode
            Case Keys.D
                If Key_Ctrl = 1 Then LineEditDelete()
            Case Keys.I
                If Key_Ctrl = 1 Then LineEditInsert()
            Case Keys.B
                If Key_Ctrl = 1 Then Bikou1.Focus()
            Case Keys.Escape
                ' Restores the text the box had when it got focus (captured in TextBox_GotFocus).
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
            Case Keys.Up
                RefarenceCursorMove(1) : TextBox(St).Focus()
            Case Keys.Down
                ' Shift+Down or Alt+Down opens the lookup for the current box, like F4; a plain
                ' Down moves to the next box.
                If Key_Shift = 1 Or Key_Alt = 1 Then RefarenceInput(St) : FctPos = -1 Else RefarenceCursorMove(0)
                TextBox(St).Focus()
            Case Keys.Enter
                If Key_Shift = 1 Then RefarenceCursorMove(1) Else RefarenceCursorMove(0)
                TextBox(St).Focus()
            Case Keys.PageUp
                ' PageUp and PageDown map to the previous- and next-slip entries of FunctionMenu.
                FunctionMenu(11)
            Case Keys.PageDown
                FunctionMenu(12)
            Case Keys.F1
                FunctionMenu(1)
            Case Keys.F3
                FunctionMenu(3)
            Case Keys.F4
                RefarenceInput(St) : FctPos = -1
            Case Keys.F5
                FunctionMenu(5)
            Case Keys.F6
                FunctionMenu(6)
            Case Keys.F7
                FunctionMenu(7)
            Case Keys.F8
                FunctionMenu(8)
            Case Keys.F9
                ' Ctrl+Shift+F9 re-centres the window instead of closing it.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(9)
                End If
            Case Keys.F10
                ' F10 and F11 use the same menu numbers as Button34 and Button35.
                FunctionMenu(34)
            Case Keys.F11
                FunctionMenu(35)
        End Select

        If FctPos = 0 Then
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
    ''' バーコード読取り：13桁の数字。先頭1桁が対象（1:顧客 2:商品 3:担当）、続く8桁がコード。
    ''' </summary>
    Private Sub Wnd_Uri_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim SDbuf As String
        If ActiveControl Is Bikou1 Then Exit Sub
        ' Enter, Escape and Ctrl combinations are marked handled so the text box neither beeps nor
        ' inserts them.
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True
        If Key_Ctrl = 1 Then e.Handled = True

        Try
            ' StrConv with vbNarrow turns full-width digits into half-width ones, so both count as
            ' scan digits. Any other character clears the buffer, so only an unbroken run of 13
            ' digits is acted on.
            If StrConv(e.KeyChar, vbNarrow) >= "0" And StrConv(e.KeyChar, vbNarrow) <= "9" Then
                BarScanBuffer = BarScanBuffer & StrConv(e.KeyChar, vbNarrow)
                ' Thirteen digits also complete a scan when typed by hand; the buffer is emptied
                ' below whether or not the scanner settings allow the scan.
                If BarScanBuffer.Length >= "0000000000000".Length Then
                    If (Cfg.ClientAllFunctionEnabled = 0 Or Cfg.ClientEditon = 3) AndAlso (Cfg.BarScan = 1 And Cfg.BarScan_Uri = 1) Then
                        e.Handled = True
                        ' The scanner's digits were already typed into the focused box, because
                        ' earlier keypresses were not handled. Putting back TxtBeforeStr undoes
                        ' them.
                        TextBox(St).Text = TxtBeforeStr
                        ' Digits 2 to 9 are the code, and Val drops leading zeros. For example,
                        ' "2000012345678" gives kind 2 and code "1234"; the last four digits are
                        ' not used.
                        SDbuf = Val(BarScanBuffer.Substring(1, "00000000".Length)).ToString
                        ' For a leading digit other than 1, 2 or 3, St is unchanged, so the code
                        ' is written into whichever box has focus.
                        Select Case Val(BarScanBuffer.Substring(0, 1))
                            Case 1
                                St = 3
                            Case 2
                                ' 最終行の次の空行に入れる
                                If NDSize + 1 > DATALINEMAX Then
                                    Pt = NDSize + 1 - DATALINEMAX
                                    DataViewSCR()
                                    DataView()
                                End If
                                St = DOffset + (NDSize - Pt) * DFields
                            Case 3
                                St = 4
                        End Select
                        ' Setting Text fires TextBox_Change, which runs the customer, staff or
                        ' item lookup for that box.
                        TextBox(St).Text = SDbuf
                        TextBox(St).Focus()
                        TxtBeforeStr = SDbuf    '同じ欄のまま次を読んでも、この値に戻す
                    End If
                    BarScanBuffer = ""
                End If
            Else
                BarScanBuffer = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_Uri_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Key_Shift = 0
        ' Releasing a key refreshes the modifier flags, so Ctrl or Shift does not stay set after
        ' it is let go.
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
    End Sub

#End Region

#Region "ボタン"

    Private Sub FunctionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button3.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button34.Click, Button35.Click
        ' The number in the button's name is the menu index: Button7 runs FunctionMenu(7).
        FunctionMenu(Val(CType(sender, Button).Name.Substring("Button".Length)))
    End Sub

    Private Sub RecMoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click, Button11.Click, Button12.Click, Button13.Click
        FunctionMenu(Val(CType(sender, Button).Name.Substring("Button".Length)))
    End Sub

    '▼ボタン：14 伝票検索 15 日付 16 顧客 17 主担当 18 ヘルプ 19 売上分類、20-31 明細（コード・単位）
    Private Sub RefButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click, Button15.Click, Button16.Click, Button17.Click, Button18.Click, Button19.Click,
            Button20.Click, Button21.Click, Button22.Click, Button23.Click, Button24.Click, Button25.Click, Button26.Click, Button27.Click, Button28.Click, Button29.Click, Button30.Click, Button31.Click
        Dim No As Integer = Val(CType(sender, Button).Name.Substring("Button".Length))
        Select Case No
            Case 14
                FunctionMenu(5)
                Exit Sub
            Case 15 To 18
                ' Button15 to Button18 map to boxes 2 to 5 (date, customer, main staff, help).
                St = No - 13
            Case 19
                St = 7
            Case Else
                ' 偶数はコード、奇数は単位
                St = DOffset + Fix((No - 20) / 2) * DFields + If(No Mod 2 = 0, 0, 3)
        End Select
        ' Focusing first lets TextBox_GotFocus set St and TxtBeforeStr before the dialog opens.
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        LineEditInsert()
    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        LineEditDelete()
    End Sub

    '画像の編集（36-38）とｽｷｬﾝ＝ファイルからの取込み（39-41）
    Private Sub ImageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click, Button37.Click, Button38.Click, Button39.Click, Button40.Click, Button41.Click
        Dim No As Integer = Val(CType(sender, Button).Name.Substring("Button".Length))
        ' Both button groups use image slots 1 to 3: Button36 and Button39 both give 1, and
        ' Button38 and Button41 both give 3. Slot P is drawn in PictureBox LbP.
        Dim P As Integer = If(No <= 38, No - 35, No - 38)
        Dim Path As String = GetImgPath(IndexCode, P)
        Try
            If No <= 38 Then
                ' The edit dialog opens only when LenDir reports that the slot's file is present.
                If LenDir(Path) Then
                    Dim D As New Wnd_UriImageEdit
                    D.ShowDialog(Me, P, Path)
                End If
            Else
                OpenFileDialog1.Filter = "画像|*.jpg;*.jpeg;*.bmp;*.png;*.gif|すべて|*.*"
                If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(Path))
                    ' Any image format Bitmap can load is re-encoded as JPEG, replacing the slot's
                    ' current file.
                    Using BMP As New Bitmap(OpenFileDialog1.FileName), S As IO.Stream = IO.File.Create(Path)
                        BMP.Save(S, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                End If
            End If
        Catch ex As Exception
        End Try
        ' The previews repaint after either action, including after an exception.
        Lb1.Invalidate()
        Lb2.Invalidate()
        Lb3.Invalidate()
    End Sub

    '伝票の画像ファイル（顧客画面の履歴と同じ場所）
    Private Function GetImgPath(ByVal ID As String, ByVal P As Integer) As String
        ' ID.Substring(0, 4) throws if the ID is shorter than four characters; every caller in
        ' this document catches it. For example, ID "ABCD0012" with P=2 gives DataPath &
        ' "SCanData\UABCD\ABCD0012\DefImg2.jpg".
        Return Cfg.DataPath & "SCanData\U" & ID.Substring(0, 4) & "\" & ID & "\DefImg" & P.ToString & ".jpg"
    End Function

    Private Sub Lb_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Lb1.Paint, Lb2.Paint, Lb3.Paint
        Dim ZM As Single
        Dim Box As PictureBox = CType(sender, PictureBox)
        Try
            ' The number in the box name (Lb1 to Lb3) is the image slot.
            Dim Path As String = GetImgPath(IndexCode, Val(Box.Name.Substring("Lb".Length)))
            If LenDir(Path) Then
                ' Reading the bytes into a MemoryStream means the Bitmap does not hold the file
                ' open, so the image import can overwrite it.
                Using BMP As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(Path)))
                    ' The image is scaled by the smaller of the two ratios, keeping its aspect
                    ' ratio, and drawn from the top-left corner. For example, a 120x90 box and a
                    ' 400x200 image give min(0.3, 0.45) = 0.3, so it is drawn at 120x60.
                    ZM = Math.Min(CSng(Box.Width / BMP.Width), CSng(Box.Height / BMP.Height))
                    e.Graphics.DrawImage(BMP, 0, 0, ZM * BMP.Width, ZM * BMP.Height)
                End Using
            Else
                e.Graphics.FillRectangle(Brushes.WhiteSmoke, 0, 0, Box.Width, Box.Height)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        Try
            ' Pt is the data row shown in the top visible row. RefarenceCursorMove also changes
            ' the view by setting VScrollBar1.Value, which lands here.
            Pt = VScrollBar1.Value
            DataView()
            DataViewColor()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 1:出力（売上伝票の印刷） 3:削除/中止 5:検索 6:新規 7:登録→精算 8:複製 9:終了
    ''' 10:先頭 11:前 12:次 13:最後 34:顧客画面 35:スタッフ検索
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        ' A menu action discards any half-read barcode.
        BarScanBuffer = ""
        Select Case Index
            Case 1
                ' Printing happens only for a saved slip that has no unsaved edits.
                If SetNew = 0 And EditFlag = 0 Then UriPrn()

            Case 3
                If SetNew = 0 And EditFlag = 0 Then
                    ' Deleting goes ahead only when SX_Msgbox returns 64.
                    If SX_Msgbox("この伝票を削除しますか？", 17, MSGBOXAPPNAME) = 64 Then Data_Delete(IndexCode)
                ElseIf EditFlag <> 0 Then
                    If SX_Msgbox("編集を中止しますか？", 17, MSGBOXAPPNAME) = 64 Then
                        EditFlag = 0
                        ' Cancelling an edit reloads the stored slip, or clears the form when the
                        ' slip was never saved.
                        If SetNew = 0 Then Data_Set(IndexCode) Else Data_Init()
                    End If
                End If

            Case 5
                If Data_SaveChk(0) = 0 Then
                    Dim frm As New Wnd_UriSearch
                    If frm.ShowDialog(Me, 0, Cfg.UriSearchStr) = Windows.Forms.DialogResult.OK Then
                        Dim sel As New Wnd_UriSearch_Select
                        ' The search dialogs hand back the chosen slip's index in Cfg.WinStr(1).
                        If sel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Data_Set(Cfg.WinStr(1))
                    End If
                End If

            Case 6
                If Data_SaveChk(0) = 0 Then Data_Init()

            Case 7
                If EditFlag <> 0 Or SetNew <> 0 Then
                    ' An unsaved or new slip must pass Data_SaveChk(-1) before Regi is called; a
                    ' saved, unedited slip goes straight to Regi.
                    If Data_SaveChk(-1) = 0 Then Regi(IndexCode)
                Else
                    Regi(IndexCode)
                End If

            Case 8
                ' 複製：明細と顧客をそのままに新しい伝票番号で新規にする
                If SetNew = 0 And Data_SaveChk(0) = 0 Then
                    DenNum = GetNewDenNum(IndexCode)
                    ' DataSet=1 keeps these assignments from triggering TextBox_Change; EditFlag
                    ' is set by hand below.
                    DataSet = 1
                    TextBox(1).Text = DenNum
                    TextBox(2).Text = Date.Now.ToString("yyyy/MM/dd")
                    DataSet = 0
                    Azukari = ""
                    Tsurisen = ""
                    BeforeTksCode = ""
                    BeforeDate = ""
                    BeforePoint = ""
                    ' Setting SetNew and EditFlag to -1 makes the copy count as a new, unsaved
                    ' slip, so closing or moving away goes through Data_SaveChk.
                    SetNew = -1
                    EditFlag = -1
                    AddNewLbl.Visible = True
                    TotalCalc()
                    CommandButtonView()
                End If

            Case 9
                Close()

            Case 10 To 13
                If Data_SaveChk(0) = 0 Then
                    ' MoveCounter blocks a second record move from starting while RecMove is still
                    ' running.
                    If MoveCounter = 0 Then MoveCounter = 1 Else Exit Select
                    RecMove(Index)
                    MoveCounter = 0
                End If

            Case 34
                ' The customer window opens only when a customer code has been entered.
                If TextBox(3).Text.Length > 0 Then ProductMode_Wnd_Tks_Show(1, Tks_GetIndex(TextBox(3).Text), "", "", "")
            Case 35
                St = 4
                TextBox(St).Focus()
                RefarenceInput(St)
        End Select
    End Sub

#End Region

#Region "テキストボックス"

    Private Function TextBox(ByVal Index As Integer) As System.Windows.Forms.TextBox
        ' Boxes are found by name in the form's own Controls collection, which holds only direct
        ' child controls.
        Return CType(Controls("TextBox" & Index.ToString), System.Windows.Forms.TextBox)
    End Function
    Private Function NLbl(ByVal Index As Integer) As Label
        Return CType(Controls("NLbl" & Index.ToString), Label)
    End Function
    Private Function ZLbl(ByVal Index As Integer) As Label
        Return CType(Controls("ZLbl" & Index.ToString), Label)
    End Function
    Private Function PLbl(ByVal Index As Integer) As Label
        Return CType(Controls("PLbl" & Index.ToString), Label)
    End Function
    Private Function KLbl(ByVal Index As Integer) As Label
        Return CType(Controls("KLbl" & Index.ToString), Label)
    End Function

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The box number is taken from the control name, for example TextBox17 gives 17.
        Dim Index As Integer = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))
        If DataSet <> 0 Then Exit Sub
        Try
            Textbox_ChangeSub(Index)
            ' Only the first change sets EditFlag and refreshes the command buttons; later changes
            ' just update the data.
            If EditFlag = 0 Then
                EditFlag = -1
                CommandButtonView()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Bikou1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bikou1.TextChanged
        ' Load 前（InitializeComponent 中）は何もしない
        If DataSet = 0 And EditFlag = 0 And TxtEnd > 0 Then
            EditFlag = -1
            CommandButtonView()
        End If
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))
        Try
            ' The focused box is the only tab stop, because TextBox_LostFocus turns TabStop off
            ' again. The Tab key is routed through RefarenceCursorMove in TextBox_PreviewKeyDown.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            TxtBeforeStr = TextBox(Index).Text
            TextBox(Index).SelectAll()
            St = Index
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            DataViewColor()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))
        TextBox(Index).BackColor = TxtBkColor(Index)
        TextBox(Index).TabStop = False
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            If e.KeyCode = Keys.Tab Then
                If Key_Shift = 1 Then RefarenceCursorMove(1) Else RefarenceCursorMove(0)
                TextBox(St).Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    '0:次 1:前。明細の最終表示行から下へは１行スクロール
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim CWPOS As Integer = St
        Dim YPos As Integer
        Select Case MoveKey
            Case 0
                ' This branch applies only in the last column (unit price) of a detail row.
                If CWPOS >= DOffset And (CWPOS - DOffset) Mod DFields = DFields - 1 Then
                    YPos = Fix((CWPOS - DOffset) / DFields)
                    ' At the unit price of the bottom visible row, with more rows below, the view
                    ' scrolls down one row. The cursor moves to the code box of the same visible
                    ' row, which now shows the next data row; for example, box 41 becomes 37.
                    If YPos = DATALINEMAX - 1 And VScrollBar1.Visible And VScrollBar1.Value < VScrollBar1.Maximum - (DATALINEMAX - 1) Then
                        Pt = VScrollBar1.Value + 1
                        VScrollBar1.Value = Pt
                        St = DOffset + YPos * DFields
                        Exit Sub
                    End If
                End If
                ' CursorMove steps through the boxes until it finds one that is visible and
                ' editable, stopping at TxtEnd.
                Do
                    If CWPOS >= TxtEnd Then Exit Do
                    CWPOS = CursorMove(CWPOS, 0, TxtStart, TxtEnd)
                Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
            Case 1
                ' At the top row's code box, with the view scrolled, moving back scrolls up one
                ' row and keeps St.
                If CWPOS = DOffset And VScrollBar1.Visible And VScrollBar1.Value > 0 Then
                    Pt = VScrollBar1.Value - 1
                    VScrollBar1.Value = Pt
                    Exit Sub
                End If
                Do
                    If CWPOS <= TxtStart Then Exit Do
                    CWPOS = CursorMove(CWPOS, 1, TxtStart, TxtEnd)
                Loop Until TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False
        End Select
        ' If the search ended on a hidden or read-only box, St keeps its old value.
        If TextBox(CWPOS).Visible = True And TextBox(CWPOS).ReadOnly = False Then St = CWPOS
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Dim N As Integer
        Try
            Select Case Index
                Case 2
                    Dim C As New Wnd_Calender
                    ' The calendar gets the current date through Cfg.WinStr(3). Every dialog here
                    ' returns its choice in Cfg.WinStr(2).
                    Cfg.WinStr(3) = TextBox(2).Text
                    If C.ShowDialog(Me, Me.Left + 80, Me.Top + 60) = Windows.Forms.DialogResult.OK Then TextBox(2).Text = Cfg.WinStr(2)
                Case 3
                    Dim f As New Wnd_TksSearch
                    If f.ShowDialog(Me, 1, "", "") = Windows.Forms.DialogResult.OK Then TextBox(3).Text = Cfg.WinStr(2)
                Case 4
                    Dim f As New Wnd_StaffSearch
                    If f.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then TextBox(4).Text = Cfg.WinStr(2)
                Case 5
                    ' ヘルプはスタッフ名をカンマ区切りで追加
                    Dim f As New Wnd_StaffSearch
                    If f.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        ' Several help staff are kept as names separated by commas.
                        If TextBox(5).Text.Length > 0 Then TextBox(5).Text &= ","
                        TextBox(5).Text &= Staff_GetName(Cfg.WinStr(2))
                    End If
                Case 7
                    Dim f As New Wnd_UriClassSearch
                    If f.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then TextBox(7).Text = Cfg.WinStr(2)
                Case DOffset To TxtEnd
                    ' N is the data row, that is, the top row Pt plus the visible row.
                    N = Pt + Fix((Index - DOffset) / DFields)
                    Select Case (Index - DOffset) Mod DFields
                        Case 0
                            ' An item code can be picked for a filled row or for the blank row
                            ' N=NDSize. A unit can be picked only for a filled row.
                            If N <= NDSize Then
                                Dim f As New Wnd_ItemSearch
                                If f.ShowDialog(Me, 1, "", 0) = Windows.Forms.DialogResult.OK Then TextBox(Index).Text = Cfg.WinStr(2)
                            End If
                        Case 3
                            If N < NDSize Then
                                Dim dialog As New Wnd_ItemUnitSearch
                                If dialog.ShowDialog(Me, 0) = Windows.Forms.DialogResult.OK Then TextBox(Index).Text = Unit_GetName(Cfg.WinStr(2))
                            End If
                    End Select
            End Select
            TextBox(Index).SelectAll()
        Catch ex As Exception
        End Try
        ' The dialog may have received the KeyUp, so the modifier flags are cleared rather than
        ' left set.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub

    '単位の名称
    Private Function Unit_GetName(ByVal Code As String) As String
        Dim ret As String = ""
        Dim Cm As OleDbCommand = Db.CreateCommand
        ' Returns "" when no unit has the code.
        Cm.CommandText = "SELECT * FROM [Unit] WHERE [Code]=?"
        Cm.Parameters.AddWithValue("@Code", Code)
        Dim Dr As OleDbDataReader = Cm.ExecuteReader()
        If Dr.Read() Then ret = SRtrim(Dr("Name"))
        Dr.Close()
        Return ret
    End Function

    '入力項目ごとの表示更新
    Private Sub Textbox_ChangeSub(ByVal Index As Integer)
        Dim N As Integer
        Try
            Select Case Index
                Case 2
                    ' Totals are recalculated only once the date text parses as a date.
                    If IsDate(TextBox(2).Text) Then TotalCalc()
                Case 3
                    TksView()
                    TotalCalc()
                Case 4
                    RefTxt4.Text = Staff_GetName(TextBox(4).Text)
                    RefTxt5.Text = Section_GetName(Staff_GetSection(TextBox(4).Text))
                Case 6
                    ' One of three labels is highlighted for a sales type of 1, 2 or 3; any other
                    ' value highlights none.
                    Label16.BackColor = If(TextBox(6).Text = "1", Color.Yellow, Color.Transparent)
                    Label6.BackColor = If(TextBox(6).Text = "2", Color.Yellow, Color.Transparent)
                    Label7.BackColor = If(TextBox(6).Text = "3", Color.Yellow, Color.Transparent)
                Case 7
                    RefTxt6.Text = UriClass_GetName(TextBox(7).Text)
                Case DOffset To TxtEnd
                    N = Pt + Fix((Index - DOffset) / DFields)
                    Select Case (Index - DOffset) Mod DFields
                        Case 0  'コード
                            ' Clearing the code of a filled row deletes that row; St is set first
                            ' because LineEditDelete works on the current box.
                            If TextBox(Index).Text.Length = 0 Then
                                If N < NDSize Then
                                    St = Index
                                    LineEditDelete()
                                End If
                            ElseIf N <= NDSize And TextBox(Index).Text <> ND(N).ItemCode And Item_ChkEnabled(TextBox(Index).Text) Then
                                GetSyohin(TextBox(Index).Text, N)
                                ' Filling the blank row adds a new blank row after it, and
                                ' DataViewSCR updates the scroll range.
                                If N = NDSize And ND(N).ItemCode.Length > 0 Then
                                    NDSize += 1
                                    DataViewSCR()
                                End If
                                TotalCalc()
                                DataView()
                            End If
                        Case 1  '名称
                            If N < NDSize Then ND(N).ItemName = TextBox(Index).Text
                        Case 2  '数量
                            If N < NDSize Then
                                With ND(N)
                                    .Suryo = GetNumStr(TextBox(Index).Text)
                                    ' ポイント利用行：P1 ポイントで P2 円
                                    If Val(.Flag) = 3 And Val(.P1) > 0 Then
                                        ' On a point row, the price is minus the yen value of the
                                        ' points, truncated by Fix, and the amount is set equal to
                                        ' it. For example, with P1=10, P2=1 and quantity 25:
                                        ' Fix(25*1/10) = 2, giving a price of -2.
                                        .Tanka = (Fix(Val(.Suryo) * Val(.P2) / Val(.P1)) * -1).ToString
                                        .Kingaku = .Tanka
                                    End If
                                End With
                                TotalCalc()
                                DataView()
                            End If
                        Case 3  '単位
                            If N < NDSize Then ND(N).Unit = TextBox(Index).Text
                        Case 4  '単価
                            If N < NDSize Then
                                ND(N).Tanka = GetNumStr(TextBox(Index).Text)
                                TotalCalc()
                                DataView()
                            End If
                    End Select
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '顧客情報の表示
    Private Sub TksView()
        Dim wkDate As Date
        ' Everything is cleared first, so an empty or unknown customer code leaves the fields
        ' blank and TksPoint at 0.
        RefTxt1.Text = ""
        RefTxt2.Text = ""
        RefTxt3.Text = ""
        Label1.Text = ""
        Label8.Text = ""
        Label9.Text = ""
        Label11.Text = ""
        Label12.Text = ""
        Label13.Text = ""
        Label57.Visible = False
        Label59.Text = ""
        Label60.Text = ""
        RefTxt7.Text = ""
        TksPoint = 0
        TksDataSet.Name = ""
        TksDataSet.Kana = ""
        TksDataSet.Lank1 = ""
        TksDataSet.Lank2 = ""
        If TextBox(3).Text.Length = 0 Then Exit Sub

        Dim Cm As OleDbCommand = Db.CreateCommand
        Cm.CommandText = "SELECT * FROM [Tks] WHERE [Code]=?"
        Cm.Parameters.AddWithValue("@Code", TextBox(3).Text)
        Dim Dr As OleDbDataReader = Cm.ExecuteReader()
        If Dr.Read() Then
            With TksDataSet
                .Name = SRtrim(Dr("Name"))
                .Kana = SRtrim(Dr("Kana"))
                .Lank1 = SRtrim(Dr("Lank1"))
                .Lank2 = SRtrim(Dr("Lank2"))
                .BDay_Year = SRtrim(Dr("BDay_Year"))
                .BDay_Month = SRtrim(Dr("BDay_Month"))
                .BDay_Day = SRtrim(Dr("BDay_Day"))
                ' DefKeisyo comes from the 初期値_敬称 setting read in Load.
                RefTxt1.Text = .Name & .DefKeisyo
                Label1.Text = .Kana
                RefTxt2.Text = .Lank1
                RefTxt3.Text = .Lank2
                If .BDay_Month.Length > 0 Then
                    Label12.Text = .BDay_Year & "年" & .BDay_Month & "月" & .BDay_Day & "日生"
                    ' Label57 is shown when the birthday month is the current month.
                    Label57.Visible = (Val(.BDay_Month) = Date.Now.Month)
                End If
                .YOld = Tks_GetYearsOld2(TextBox(3).Text)
                If .YOld.Length > 0 Then Label13.Text = "(" & .YOld & "歳)"
            End With
            Label8.Text = TksClass_GetShortName(SRtrim(Dr("Class1Code")))
            Label9.Text = TksClass_GetShortName(SRtrim(Dr("Class2Code")))
            Label11.Text = TksClass_GetShortName(SRtrim(Dr("Class3Code")))
            TksPoint = Val(GetNumStr(SRtrim(Dr("Point"))))
            RefTxt7.Text = TksPoint.ToString
            ' Shows the last visit date and the days since it. For example, a visit ten days ago
            ' gives "( 010 日 )".
            If Date.TryParse(SRtrim(Dr("LastDate")), wkDate) Then
                Label59.Text = wkDate.ToString("yy/MM/dd")
                Label60.Text = "( " & (Date.Today - wkDate.Date).Days.ToString("000") & " 日 )"
            End If
        End If
        Dr.Close()
    End Sub

#End Region

End Class
