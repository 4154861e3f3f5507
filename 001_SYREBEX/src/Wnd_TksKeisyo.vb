Option Strict Off
Option Explicit On

''' <summary>
''' 敬称マスタ（[Keisyo]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。
''' </summary>
Public Class Wnd_TksKeisyo
    Inherits Wnd_MasterEdit

    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_TksKeisyo"
        Me.Text = "敬称マスタ"
        TABLENAME = "[Keisyo]"
        WNDNAME = "敬称"
        TxtCols = {"Code", "Name"}
        Label2.Text = "敬称"
        TextBox2.Width = 200
    End Sub

    ''' <summary>
    ''' Position is kept in Cfg, with X as the left edge and Y as the top edge, so setting it writes
    ''' both fields.
    ''' </summary>
    Protected Overrides Property WndPos As Point
        Get
            Return New Point(Cfg.TksKeisyoWndLeft, Cfg.TksKeisyoWndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.TksKeisyoWndLeft = Value.X
            Cfg.TksKeisyoWndTop = Value.Y
        End Set
    End Property

    Protected Overrides Function SearchDialog() As DialogResult
        ' A new search dialog is shown modally over this window, and its DialogResult is passed
        ' straight back to the caller.
        Return New Wnd_TksKeisyoSearch().ShowDialog(Me, 0)
    End Function
End Class
