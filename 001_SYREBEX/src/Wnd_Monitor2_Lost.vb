Option Strict Off
Option Explicit On

''' <summary>
''' 失客・未来店者リストの条件（Wnd_Monitor2_Lost_List）。画面と処理は Wnd_Monitor2_Cond、条件は Cfg.Monitor2LostStr へ。
''' 1 最終来店（この日以降）、2 未来店日数、3 部門、4 スタッフ、5/6 年齢、7 性別、8 基準日。
''' </summary>
Public Class Wnd_Monitor2_Lost
    Inherits Wnd_Monitor2_Cond

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on Button18_Click is hooked up when the
    ''' constructor creates the button.
    ''' </summary>
    Private WithEvents Button18 As Button

    Public Sub New()
        Me.Name = "Wnd_Monitor2_Lost"
        Me.Text = "失客・未来店者リスト"
        Me.Label99.Text = "失客・未来店者リスト"
        Me.Label1.Text = "最終来店"
        ' Set before Load runs, so the handler loop there and every check and save loop include
        ' the added box 8.
        TxtEnd = 8
        '２行目は未来店日数、部門から下を１行下げて最後に基準日の行
        Dim Row As Integer = Label4.Top - Label3.Top
        Dim Row3 As Integer = Button13.Top              '部門の行の上端（▼）
        ' Runs before TextBox8 and Button18 are added, so those two are positioned with Place
        ' instead of being shifted.
        For Each C As Control In Me.Controls
            If C.Top >= Row3 Then C.Top += Row
        Next
        ' Box 2 holds a day count here, so its calendar button is hidden.
        Me.Button12.Visible = False
        Place(Label2, 266, 65, 250, 23)
        Me.Label2.Text = "以降"
        Place(TextBox2, 130, 92, 50, 23)
        Me.TextBox2.BackColor = Color.White
        AddLabel("未来店日数", 20, 95, 110)
        AddLabel("日以上来店のない顧客", 184, 95, 332)
        AddLabel("基準日", 20, 245, 110)
        AddLabel("(標準=本日)", 266, 245, 250)
        Dim TextBox8 As New TextBox
        ' The name lets the base TextBox(8) lookup find this box.
        TextBox8.Name = "TextBox8"
        TextBox8.BackColor = TextBox1.BackColor
        TextBox8.BorderStyle = TextBox1.BorderStyle
        TextBox8.Font = TextBox1.Font
        TextBox8.MaxLength = 10
        TextBox8.TextAlign = HorizontalAlignment.Right
        Place(TextBox8, 130, 242, 107, 23)
        Button18 = New Button
        Button18.Name = "Button18"
        Button18.Font = Button11.Font
        Button18.Text = "▼"
        Button18.UseVisualStyleBackColor = True
        Place(Button18, 237, 241, 23, 25)
        Me.Controls.AddRange(New Control() {TextBox8, Button18})
        CondHeight(323)
    End Sub

    Private Sub AddLabel(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer)
        Dim L As New Label
        L.BackColor = Color.Transparent
        L.Font = Label1.Font
        L.Text = Text
        Place(L, X, Y, W, 23)
        Me.Controls.Add(L)
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        St = 8              '基準日
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Protected Overrides Function CondStr() As String()
        Return Cfg.Monitor2LostStr
    End Function

    Protected Overrides Function DateBox(ByVal Index As Integer) As Boolean
        ' Box 2 is no longer a date box, so FunctionMenu skips the period-order check and the
        ' calendar for it. Box 8 gets the calendar and the date normalising instead.
        Return Index = 1 Or Index = 8
    End Function

    Protected Overrides Function CondDefault(ByVal Index As Integer) As String
        Select Case Index
            Case 2
                Return "90"                                 '未来店日数
            Case 8
                ' The reference date defaults to today, in yyyy/MM/dd form.
                Return Date.Now.ToString("yyyy/MM/dd")      '基準日
        End Select
        Return MyBase.CondDefault(Index)
    End Function

    Protected Overrides Function CondCheck(ByVal Index As Integer) As String
        Select Case Index
            Case 1
                ' Unlike the base check, an empty last-visit date is allowed. The reference date
                ' in box 8 must still be a date.
                If TextBox(1).Text.Length > 0 And IsDate(TextBox(1).Text) = False Then Return "日付が無効です"
            Case 2
                If TextBox(2).Text.Length > 0 And (IsNumeric(TextBox(2).Text) = False OrElse Val(TextBox(2).Text) < 0) Then Return "未来店日数が無効です"
            Case 8
                If IsDate(TextBox(8).Text) = False Then Return "基準日が無効です"
            Case Else
                ' Boxes 3 to 7 use the base checks.
                Return MyBase.CondCheck(Index)
        End Select
        Return ""
    End Function
End Class
