Option Strict Off
Option Explicit On

''' <summary>
''' 分類別売上順位表の条件（Wnd_Monitor3_ItemClass_List）。画面と処理は Wnd_Monitor3_Cond、条件は Cfg.Monitor3ItemClassStr へ。
''' </summary>
Public Class Wnd_Monitor3_ItemClass
    Inherits Wnd_Monitor3_Cond

    Public Sub New()
        Me.Name = "Wnd_Monitor3_ItemClass"
        Me.Text = "分類別売上順位表"
        Me.Label99.Text = "分類別売上順位表"
        Me.Label60.Text = "(1:金額順 2:数量順)"
    End Sub

    ''' <summary>
    ''' Conditions are read from and saved to Cfg.Monitor3ItemClassStr, so this ranking keeps its
    ''' settings apart from the item, staff and customer rankings.
    ''' </summary>
    Protected Overrides Function CondStr() As String()
        Return Cfg.Monitor3ItemClassStr
    End Function
End Class
