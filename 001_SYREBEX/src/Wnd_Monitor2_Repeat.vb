Option Strict Off
Option Explicit On

''' <summary>
''' 再来店率表の条件（Wnd_Monitor2_Repeat_List）。画面と処理は Wnd_Monitor2_Cond（期間・部門・スタッフの４欄）、条件は Cfg.Monitor2RepeatStr へ。
''' </summary>
Public Class Wnd_Monitor2_Repeat
    Inherits Wnd_Monitor2_Cond

    Public Sub New()
        Me.Name = "Wnd_Monitor2_Repeat"
        Me.Text = "再来店率表"
        Me.Label99.Text = "再来店率表"
        Me.Label1.Text = "評価期間"
        TxtEnd = 4
        '年齢・性別の行はない
        For Each C As Control In New Control() {Label5, TextBox5, Label6, TextBox6, Label56, Label7, TextBox7, Label57}
            C.Visible = False
        Next
        CondHeight(203)
    End Sub

    ''' <summary>
    ''' Returns the same array that Wnd_Monitor2_Repeat_List reads for its date range (1 and 2),
    ''' section (3) and staff (4), so what this dialog edits is what the list queries and titles.
    ''' </summary>
    Protected Overrides Function CondStr() As String()
        Return Cfg.Monitor2RepeatStr
    End Function
End Class
