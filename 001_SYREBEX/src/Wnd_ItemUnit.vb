Option Strict Off
Option Explicit On

''' <summary>
''' 単位マスタ（[Unit]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。
''' </summary>
Public Class Wnd_ItemUnit
    Inherits Wnd_MasterEdit

    ''' <summary>
    ''' Only Code and Name are stored, so no AddRow is called and the form keeps just its two
    ''' designer rows. The name box is widened to 200.
    ''' </summary>
    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_ItemUnit"
        Me.Text = "単位マスタ"
        TABLENAME = "[Unit]"
        WNDNAME = "単位"
        TxtCols = {"Code", "Name"}
        Label2.Text = "単位名"
        TextBox2.Width = 200
    End Sub

    Protected Overrides Property WndPos As Point
        Get
            Return New Point(Cfg.ItemUnitWndLeft, Cfg.ItemUnitWndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.ItemUnitWndLeft = Value.X
            Cfg.ItemUnitWndTop = Value.Y
        End Set
    End Property

    Protected Overrides Function SearchDialog() As DialogResult
        ' On OK the base form treats Cfg.WinStr(1) as the [Index] of the row to load.
        Return New Wnd_ItemUnitSearch().ShowDialog(Me, 0)
    End Function
End Class
