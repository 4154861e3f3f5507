Option Strict Off
Option Explicit On

''' <summary>
''' 月別失客集計の条件（Wnd_Monitor2_LostMonth_List）。画面と処理は Wnd_Monitor2_Cond（期間・部門・スタッフ・5 失客日数）、
''' 条件は Cfg.Monitor2LostMonthStr へ。
''' </summary>
Public Class Wnd_Monitor2_LostMonth
    Inherits Wnd_Monitor2_Cond

    Public Sub New()
        Me.Name = "Wnd_Monitor2_LostMonth"
        Me.Text = "月別失客集計"
        Me.Label99.Text = "月別失客集計"
        Me.Label1.Text = "集計期間"
        Me.Label5.Text = "失客日数"
        ' Loops stop at box 5, so the hidden boxes 6 and 7 are never checked or saved.
        ' FunctionMenu's age-order check is skipped too.
        TxtEnd = 5
        '年齢の２つ目と性別の行はない
        For Each C As Control In New Control() {TextBox6, Label56, Label7, TextBox7, Label57}
            C.Visible = False
        Next
        ' Label6 is reused as the unit text after the day count in box 5.
        Place(Label6, 184, 155, 332, 23)
        Me.Label6.Text = "日来店がない場合失客とする"
        CondHeight(233)
    End Sub

    Protected Overrides Function CondStr() As String()
        Return Cfg.Monitor2LostMonthStr
    End Function

    Protected Overrides Function CondDefault(ByVal Index As Integer) As String
        If Index = 5 Then Return "90" '失客日数
        Return MyBase.CondDefault(Index)
    End Function

    Protected Overrides Function CondCheck(ByVal Index As Integer) As String
        If Index = 5 Then
            ' The day count is required: empty or non-numeric text fails, and so does any value
            ' below 1.
            If IsNumeric(TextBox(5).Text) = False OrElse Val(TextBox(5).Text) < 1 Then Return "失客日数を指定してください"
            Return ""
        End If
        Return MyBase.CondCheck(Index)
    End Function
End Class
