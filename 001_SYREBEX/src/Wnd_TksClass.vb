Option Strict Off
Option Explicit On

''' <summary>
''' 顧客分類マスタ（[TksClass]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。
''' </summary>
Public Class Wnd_TksClass
    Inherits Wnd_MasterEdit

    ''' <summary>
    ''' Sets the table name, the column list and the two extra input rows for the customer-category
    ''' master. The base class Wnd_MasterEdit draws and runs the edit screen.
    ''' </summary>
    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_TksClass"
        Me.Text = "顧客分類マスタ"
        TABLENAME = "[TksClass]"
        WNDNAME = "顧客分類"
        TxtCols = {"Code", "Name", "Kana", "Name2"}
        Label2.Text = "顧客分類名"
        AddRow("フリガナ", ImeMode.KatakanaHalf, 100, 300)
        AddRow("略称", ImeMode.Hiragana, 2, 40, "１文字")
    End Sub

    Protected Overrides Property WndPos As Point
        Get
            ' The window position is read from Cfg's customer-category fields, and writing the
            ' property stores X and Y back into them.
            Return New Point(Cfg.TksClassWndLeft, Cfg.TksClassWndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.TksClassWndLeft = Value.X
            Cfg.TksClassWndTop = Value.Y
        End Set
    End Property

    Protected Overrides Function SearchDialog() As DialogResult
        ' Opens the search dialog in mode 0. Wnd_TksDMList_Change uses mode 1 when it needs a code
        ' picked and returned in Cfg.WinStr(2).
        Return New Wnd_TksClassSearch().ShowDialog(Me, 0, "")
    End Function
End Class
