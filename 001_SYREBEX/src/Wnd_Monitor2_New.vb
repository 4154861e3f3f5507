Option Strict Off
Option Explicit On

''' <summary>
''' 新規顧客リストの条件（Wnd_Monitor2_New_List）。画面と処理は Wnd_Monitor2_Cond、条件は Cfg.Monitor2NewStr へ。
''' </summary>
Public Class Wnd_Monitor2_New
    Inherits Wnd_Monitor2_Cond

    ''' <summary>
    ''' Only the captions change. Layout, checks and defaults are the base ones, and OK saves boxes
    ''' 1 to 7 into Cfg.Monitor2NewStr.
    ''' </summary>
    Public Sub New()
        Me.Name = "Wnd_Monitor2_New"
        Me.Text = "新規顧客"
        Me.Label99.Text = "新規顧客"
        Me.Label1.Text = "初回来店日"
    End Sub

    Protected Overrides Function CondStr() As String()
        Return Cfg.Monitor2NewStr
    End Function
End Class
