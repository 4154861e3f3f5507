Option Strict Off
Option Explicit On

''' <summary>
''' 部門マスタ（[Section]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。
''' </summary>
Public Class Wnd_Section
    Inherits Wnd_MasterEdit

    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_Section"
        Me.Text = "部門マスタ"
        TABLENAME = "[Section]"
        WNDNAME = "部門"
        ' Column names follow the order of the edit boxes. AddRow below adds Default as box 3,
        ' which is why DefaultBox is 3.
        TxtCols = {"Code", "Name", "Default"}
        Label2.Text = "部門名"
        TextBox1.MaxLength = 20
        ' This row takes one character with IME off, such as 1 to make this entry the default.
        AddRow("規定値", ImeMode.Off, 1, 30, "1:規定値にする")
        DefaultBox = 3
    End Sub

    Protected Overrides Property WndPos As Point
        Get
            ' The window position is kept in Cfg.SectionWndLeft/Top.
            Return New Point(Cfg.SectionWndLeft, Cfg.SectionWndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.SectionWndLeft = Value.X
            Cfg.SectionWndTop = Value.Y
        End Set
    End Property

    Protected Overrides Function SearchDialog() As DialogResult
        Return New Wnd_SectionSearch().ShowDialog(Me, 0)
    End Function
End Class
