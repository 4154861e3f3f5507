Option Strict Off
Option Explicit On

''' <summary>
''' 来店動機マスタ（[Motive]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。
''' </summary>
Public Class Wnd_TksMotive
    Inherits Wnd_MasterEdit

    ''' <summary>
    ''' Sets the table name, window name and the three text columns Code, Name and Kana, then adds
    ''' the reading row with its IME set to half-width katakana.
    ''' </summary>
    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_TksMotive"
        Me.Text = "来店動機マスタ"
        TABLENAME = "[Motive]"
        WNDNAME = "来店動機"
        TxtCols = {"Code", "Name", "Kana"}
        Label2.Text = "来店動機"
        AddRow("フリガナ", ImeMode.KatakanaHalf, 100, 300)
    End Sub

    ''' <summary>
    ''' Reads and writes the window position through Cfg's two motive-window fields, with X as left
    ''' and Y as top.
    ''' </summary>
    Protected Overrides Property WndPos As Point
        Get
            Return New Point(Cfg.TksMotiveWndLeft, Cfg.TksMotiveWndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.TksMotiveWndLeft = Value.X
            Cfg.TksMotiveWndTop = Value.Y
        End Set
    End Property

    ''' <summary>
    ''' Returns the search dialog's result to the caller unchanged.
    ''' </summary>
    Protected Overrides Function SearchDialog() As DialogResult
        Return New Wnd_TksMOtiveSearch().ShowDialog(Me, 0, "")
    End Function
End Class
