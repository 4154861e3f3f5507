Option Explicit On

''' <summary>
''' 顧客リストの一括設定変更。F7 で OK を返し、Cfg.WinStr(1) 性別、(2)～(4) 分類コード、(5) 主担当、
''' (6) DM、(7) PCﾒｰﾙ、(8) 携帯ﾒｰﾙ を渡す。空欄（1/2 以外）の項目は呼び出し側で変更しない。
''' </summary>
Public Class Wnd_TksDMList_Change

    ''' <summary>
    ''' Index (1 to 8) of the text box being edited. GotFocus sets it, and CursorMove returns the
    ''' next value.
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' Set at the end of every KeyDown. Pressing Shift raises its own KeyDown before Enter, so this
    ''' field is already 1 when Shift+Enter arrives, and Enter then moves backward.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    ''' <summary>
    ''' Text as it was when the box gained focus. Escape puts it back.
    ''' </summary>
    Dim TxtBeforeStr As String
    ''' <summary>
    ''' Only indexes 1 to 8 are used. Each holds a box's own back colour, which LostFocus restores
    ''' after the focus highlight.
    ''' </summary>
    Dim wkBackColor(10) As Color
    ''' <summary>
    ''' Number of selected customers. It appears in the label and in the confirmation message.
    ''' </summary>
    Dim _p2 As Integer

    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer) As System.Windows.Forms.DialogResult
        ' Stored before the base ShowDialog runs, because the Load handler reads it for the label.
        _p2 = p2
        Return MyBase.ShowDialog(Owner)
    End Function

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Looks the box up by name among the form's direct child controls, so TextBox1 to TextBox8
        ' must sit directly on the form.
        Return Me.Controls("TextBox" & index.ToString)
    End Function

    Private Sub Wnd_TksDMList_Change_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            TxtStart = 1
            TxtEnd = 8
            For i = TxtStart To TxtEnd
                ' The same three handlers serve all eight boxes. Each handler finds its box from
                ' the number after "TextBox" in the sender's name.
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                wkBackColor(i) = TextBox(i).BackColor
                TextBox(i).Text = ""
            Next
            Label2.Text = _p2.ToString & "件の顧客が選択されています"
            SetWndTabs(Me)
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            St = TxtStart
            Me.ActiveControl = TextBox(St)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Tmp As String = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Dim Index As Integer = CInt(Tmp.Substring("TextBox".Length))
        Try
            ' Boxes 2 to 4 show their category name in RefTxt1 to RefTxt3; for example, TextBox3
            ' updates RefTxt2. Box 5 shows the staff name in RefTxt4. Other boxes have no name
            ' display.
            Select Case Index
                Case 2, 3, 4
                    RefTxt(Index - 1).Text = TksClass_GetName(TextBox(Index).Text)
                Case 5
                    RefTxt4.Text = Staff_GetName(TextBox(Index).Text)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Function RefTxt(ByVal index As Integer) As TextBox
        Return Me.Controls("RefTxt" & index.ToString)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Tmp As String = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Dim Index As Integer = CInt(Tmp.Substring("TextBox".Length))
        St = Index
        TxtBeforeStr = TextBox(Index).Text
        TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
        TextBox(Index).SelectAll()
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Tmp As String = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Dim Index As Integer = CInt(Tmp.Substring("TextBox".Length))
        TextBox(Index).BackColor = wkBackColor(Index)
    End Sub

    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        '入力値の確定
        Select Case St
            Case 2, 3, 4
                ' When the search code mode is 0, the typed text is resolved through the search
                ' before the cursor leaves the box, and the result replaces it. Blank boxes are
                ' left as they are.
                If Cfg.TksClassSearchCodeMode = 0 And TextBox(St).Text.Length > 0 Then
                    TextBox(St).Text = TksClass_Search(Me, TextBox(St).Text)
                End If
            Case 5
                If Cfg.StaffSearchCodeMode = 0 And TextBox(St).Text.Length > 0 Then
                    TextBox(St).Text = Staff_Search(Me, TextBox(St).Text)
                End If
        End Select
        ' MoveKey 1 comes from Up and Shift+Enter, and 0 from Down and Enter.
        St = CursorMove(St, MoveKey, TxtStart, TxtEnd)
    End Sub

    ''' <summary>
    ''' Reached by F4 or Button3. The dialog opens in mode 1, and on OK the chosen code is read back
    ''' from Cfg.WinStr(2).
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                Case 2, 3, 4
                    Dim Wnd As New Wnd_TksClassSearch
                    If Wnd.ShowDialog(Me, 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                Case 5
                    Dim Wnd As New Wnd_StaffSearch
                    If Wnd.ShowDialog(Me, 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
            End Select
            TextBox(Index).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Index 1 validates the codes, asks for confirmation and returns OK. Index 2 returns Cancel.
    ''' Blank codes pass validation.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim i As Integer
        Dim ErrMsg As String = ""
        Select Case Index
            Case 1  '変更
                For i = 2 To 4
                    If TextBox(i).Text.Length > 0 And TksClass_ChkEnabled(TextBox(i).Text) = False Then
                        ' Errors are joined with CR, so all invalid codes are reported in one
                        ' message.
                        ErrMsg &= "分類" & (i - 1).ToString & "のコードが無効です" & Chr(13)
                    End If
                Next
                If TextBox(5).Text.Length > 0 And Staff_ChkEnabled(TextBox(5).Text) = False Then
                    ErrMsg &= "主担当コードが無効です" & Chr(13)
                End If
                If ErrMsg.Length > 0 Then
                    SX_Msgbox(ErrMsg, 8, APPNAME)
                    TextBox(St).Focus()
                    Exit Sub
                End If
                ' Only a result of 64 continues. Anything else returns the focus to the current
                ' box.
                If SX_Msgbox(_p2.ToString & "件の顧客の設定を変更します", 5, APPNAME) <> 64 Then
                    TextBox(St).Focus()
                    Exit Sub
                End If
                ' Copies all eight boxes, blanks included, in the order the caller expects in
                ' Cfg.WinStr(1) to (8).
                For i = 1 To 8
                    Cfg.WinStr(i) = TextBox(i).Text
                Next
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2  '中止
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    Private Sub Wnd_TksDMList_Change_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' These keys reach the form before the focused box because KeyPreview is set in Load.
        Select Case e.KeyCode
            Case Keys.Escape
                TextBox(St).Text = TxtBeforeStr
            Case Keys.Up
                RefarenceCursorMove(1)
                TextBox(St).Focus()
            Case Keys.Down, Keys.Enter
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                Else
                    RefarenceCursorMove(0)
                End If
                TextBox(St).Focus()
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9
                FunctionMenu(2)
        End Select
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
    End Sub

    Private Sub Wnd_TksDMList_Change_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marks Enter and Escape as handled after KeyDown has acted on them, so the focused text
        ' box does not process them as well.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        RefarenceInput(St)
        TextBox(St).Focus()
    End Sub

End Class
