Option Strict Off
Option Explicit On

''' <summary>
''' 売上分類マスタ（[UriClass]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。
''' </summary>
Public Class Wnd_UriClass
    Inherits Wnd_MasterEdit

    ''' <summary>
    ''' Supplies the base form's settings for this master: window name and caption, table name, the
    ''' four-entry column list, the caption of Label2 and two extra input rows.
    ''' </summary>
    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_UriClass"
        Me.Text = "売上分類マスタ"
        TABLENAME = "[UriClass]"
        WNDNAME = "売上分類"
        TxtCols = {"Code", "Name", "Kana", "Default"}
        Label2.Text = "売上分類名"
        AddRow("フリガナ", ImeMode.KatakanaHalf, 100, 300)
        AddRow("規定値", ImeMode.Off, 1, 30, "1:規定値にする")
        DefaultBox = 4
    End Sub

    Protected Overrides Property WndPos As Point
        Get
            ' The position is kept in Cfg.UriClassWndLeft and Cfg.UriClassWndTop. The getter
            ' builds a Point from them and the setter writes X and Y back.
            Return New Point(Cfg.UriClassWndLeft, Cfg.UriClassWndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.UriClassWndLeft = Value.X
            Cfg.UriClassWndTop = Value.Y
        End Set
    End Property

    Protected Overrides Function SearchDialog() As DialogResult
        ' Opens the search form modally with this form as owner and returns its result unchanged.
        Return New Wnd_UriClassSearch().ShowDialog(Me, 0, "")
    End Function
End Class
