Option Strict Off
Option Explicit On

''' <summary>
''' 担当者別売上順位表の条件（Wnd_Monitor3_Staff_List）。画面と処理は Wnd_Monitor3_Cond、条件は Cfg.Monitor3StaffStr へ。
''' </summary>
Public Class Wnd_Monitor3_Staff
    Inherits Wnd_Monitor3_Cond

    Public Sub New()
        Me.Name = "Wnd_Monitor3_Staff"
        Me.Text = "担当者別売上順位表"
        Me.Label99.Text = "担当者別売上順位表"
        ' For staff, order 2 ranks by visit count instead of quantity; the value is still 1 or 2,
        ' as checked in Wnd_Monitor3_Cond.CondCheck.
        Me.Label60.Text = "(1:金額順 2:来店回数順)"
    End Sub

    Protected Overrides Function CondStr() As String()
        Return Cfg.Monitor3StaffStr
    End Function
End Class
