Option Strict Off
Option Explicit On

''' <summary>
''' 来店予想リストの条件（Wnd_Monitor2_Next_List）。画面と処理は Wnd_Monitor2_Cond、条件は Cfg.Monitor2NextStr へ。
''' </summary>
Public Class Wnd_Monitor2_Next
    Inherits Wnd_Monitor2_Cond

    ''' <summary>
    ''' Only the captions change. Wnd_Monitor2_Next_List opens this with mode 1 and its copy of
    ''' Cfg.Monitor2NextStr, and OK writes boxes 1 to 7 back there.
    ''' </summary>
    Public Sub New()
        Me.Name = "Wnd_Monitor2_Next"
        Me.Text = "来店予想リスト"
        Me.Label99.Text = "来店予想リスト"
        Me.Label1.Text = "来店予定日"
    End Sub

    Protected Overrides Function CondStr() As String()
        Return Cfg.Monitor2NextStr
    End Function
End Class
