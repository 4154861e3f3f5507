Option Strict Off
Option Explicit On

''' <summary>
''' 顧客別売上順位表の条件（Wnd_Monitor3_Tks_List）。画面と処理は Wnd_Monitor3_Cond、条件は Cfg.Monitor3TksStr へ。
''' </summary>
Public Class Wnd_Monitor3_Tks
    Inherits Wnd_Monitor3_Cond

    Public Sub New()
        Me.Name = "Wnd_Monitor3_Tks"
        Me.Text = "顧客別売上順位表"
        Me.Label99.Text = "顧客別売上順位表"
        Me.Label60.Text = "(1:金額順 2:来店回数順)"
    End Sub

    ''' <summary>
    ''' Each subclass returns its own Cfg array here, so the customer ranking's conditions in
    ''' Cfg.Monitor3TksStr stay separate from the other three rankings.
    ''' </summary>
    Protected Overrides Function CondStr() As String()
        Return Cfg.Monitor3TksStr
    End Function
End Class
