''' <summary>
''' Collects ten sales-slip search conditions in TextBox1 to TextBox10, reached by name through
''' TextBox(index). Load hooks shared focus and change handlers, then fills the boxes from P in mode
''' 1 or with defaults. St tracks the box with focus, so Enter, Shift+Enter and F4 act on it. F4 or
''' buttons 4, 6 and 7 open lookup dialogs whose chosen code lands in a box, which then refreshes
''' its name label. F7 or Button2 validates and publishes the conditions to Cfg.UriSearchStr and
''' closes with OK; F9, Esc or Button1 close with Cancel.
''' </summary>
Public Class Wnd_UriSearch
    Dim WNDNAME As String = "売上伝票の検索"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"
    ''' <summary>
    ''' Slots 1 to 10 hold each box's own back color so LostFocus can undo the GotFocus highlight;
    ''' slot 0 is unused.
    ''' </summary>
    Dim TxtBkColor(10) As Color
    ''' <summary>
    ''' Index of the box with focus, set by GotFocus and read by Enter, F4 and the date check.
    ''' </summary>
    Dim St As Integer = 1
    Dim Key_Shift As Integer
    Dim OpenMode As Integer
    Dim P() As String

    ''' <summary>
    ''' 検索条件を入力し Cfg.UriSearchStr(1..10) に入れて OK で閉じる。
    ''' (1)(2)日付の範囲 (3)部門 (4)担当 (5)決済 1:現金 2:掛売 3:ｸﾚｼﾞｯﾄ (6)売上分類 (7)顧客
    ''' (8)(9)年齢の範囲 (10)性別 1:男 2:女。Mode 1 は p の条件を初期値にする。
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal Mode As Integer, ByVal _p() As String) As DialogResult
        OpenMode = Mode
        P = _p
        Return MyBase.ShowDialog(Owner)
    End Function

    Private Sub Wnd_UriSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ProductMode_SetIcon()
        Text = APPNAME & "(" & WNDNAME & ")"
        For i As Integer = 1 To 10
            TxtBkColor(i) = TextBox(i).BackColor
            AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
            AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
            AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
        Next
        ' In mode 1, P(1) to P(10) are read, so P needs at least 11 elements. A Nothing entry
        ' becomes an empty box.
        If OpenMode = 1 And P IsNot Nothing Then
            For i As Integer = 1 To 10
                TextBox(i).Text = If(P(i), "")
            Next
        Else
            ' Defaults run from the first day of the current month to today.
            TextBox(1).Text = Date.Now.ToString("yyyy/MM/01")
            TextBox(2).Text = Date.Now.ToString("yyyy/MM/dd")
            TextBox(5).Text = "0"
            TextBox(10).Text = "3"
        End If
        St = 1
        ActiveControl = TextBox(St)
    End Sub

    Private Sub Wnd_UriSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        Select Case e.KeyCode
            Case Keys.Enter
                ' Shift+Enter passes 1 and plain Enter passes 0, over boxes 1 to 10. Marking the
                ' key handled keeps Enter out of the box.
                If Key_Shift = 1 Then St = CursorMove(St, 1, 1, 10) Else St = CursorMove(St, 0, 1, 10)
                TextBox(St).Focus()
                e.Handled = True
            Case Keys.F4
                RefarenceInput(St)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9, Keys.Escape
                FunctionMenu(2)
        End Select
    End Sub

    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Needs direct children of the form named TextBox1 to TextBox10. Any other index returns
        ' Nothing, and the callers would then fail on it.
        Return CType(Me.Controls("TextBox" & index.ToString), System.Windows.Forms.TextBox)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, System.Windows.Forms.TextBox).Name
        ' The number after the prefix is the index, so "TextBox7" gives 7.
        St = CInt(wkstr.Substring("TextBox".Length))
        TextBox(St).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
        TextBox(St).SelectAll()
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim index As Integer = CInt(wkstr.Substring("TextBox".Length))
        TextBox(index).BackColor = TxtBkColor(index)
    End Sub

    'コードの名称表示
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim index As Integer = CInt(wkstr.Substring("TextBox".Length))
        ' A failed lookup is ignored, and the label keeps its previous text.
        Try
            Select Case index
                Case 3
                    NameLbl3.Text = Section_GetName(TextBox(3).Text)
                Case 4
                    NameLbl4.Text = Staff_GetName(TextBox(4).Text)
                Case 6
                    NameLbl6.Text = UriClass_GetName(TextBox(6).Text)
                Case 7
                    NameLbl7.Text = Tks_GetName(TextBox(7).Text)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Select Case Index
            Case 4
                Dim f As New Wnd_StaffSearch
                ' Each lookup dialog returns its code in Cfg.WinStr(2). On Cancel the box is
                ' unchanged, but focus still returns to it.
                If f.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then TextBox(4).Text = Cfg.WinStr(2)
            Case 6
                Dim f As New Wnd_UriClassSearch
                If f.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then TextBox(6).Text = Cfg.WinStr(2)
            Case 7
                Dim f As New Wnd_TksSearch
                If f.ShowDialog(Me, 1, "", "") = Windows.Forms.DialogResult.OK Then TextBox(7).Text = Cfg.WinStr(2)
        End Select
        TextBox(Index).Focus()
    End Sub

    ''' <summary>
    ''' Button1 cancels and Button2 searches, the reverse of their FunctionMenu numbers.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        RefarenceInput(4)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        RefarenceInput(6)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        RefarenceInput(7)
    End Sub

    ''' <summary>
    ''' 1:検索（条件を Cfg.UriSearchStr に入れて OK）  2:閉じる
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                For i As Integer = 1 To 2
                    ' Empty dates pass and are stored empty. A non-empty invalid date stops the
                    ' search and focuses that box. A valid one is rewritten as yyyy/MM/dd, so a
                    ' one-digit month or day gains a leading zero.
                    If TextBox(i).Text.Length > 0 Then
                        If IsDate(TextBox(i).Text) = False Then
                            SX_Msgbox("日付が無効です", 8, MSGBOXAPPNAME)
                            St = i
                            TextBox(St).Focus()
                            Exit Sub
                        End If
                        TextBox(i).Text = CDate(TextBox(i).Text).ToString("yyyy/MM/dd")
                    End If
                Next
                ' Clearing slots 0 to 30 first keeps values from an earlier search out of slots 0
                ' and 11 to 30. Cfg.UriSearchStr must have at least 31 slots.
                For i As Integer = 0 To 30
                    Cfg.UriSearchStr(i) = ""
                Next
                For i As Integer = 1 To 10
                    Cfg.UriSearchStr(i) = TextBox(i).Text
                Next
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Case 2
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
        End Select
    End Sub

End Class
