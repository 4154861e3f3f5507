Option Strict Off
Option Explicit On

''' <summary>
''' 技術分類マスタ（[ItemClass1]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。
''' </summary>
Public Class Wnd_ItemClass1
    Inherits Wnd_MasterEdit

    ''' <summary>
    ''' Master_Init runs from the base constructor, before Load. TxtCols gives the column for each
    ''' box in order: TextBox1 is Code, TextBox2 is Name, and each AddRow call adds the next box. So
    ''' Kana is TextBox3 and PEnabled is TextBox10.
    ''' </summary>
    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_ItemClass1"
        Me.Text = "技術(商品)分類マスタ"
        TABLENAME = "[ItemClass1]"
        WNDNAME = "技術分類"
        TxtCols = {"Code", "Name", "Kana", "Flag", "TaxMode", "TaxPar", "TaxFrac", "PointMode", "WEnabled", "PEnabled"}
        Label2.Text = "技術分類名"
        AddRow("フリガナ", ImeMode.KatakanaHalf, 100, 300)
        AddRow("種別", ImeMode.Off, 1, 30, "1:通常  2:割引  3:Ｐ利用")
        AddRow("税区分", ImeMode.Off, 1, 30, "1:外税  2:内税  3:非課税")
        AddRow("税率", ImeMode.Off, 10, 60, "％", HorizontalAlignment.Right)
        AddRow("税端数処理", ImeMode.Off, 1, 30, "0:切捨て  1:四捨五入  2:切上げ")
        AddRow("ポイント", ImeMode.Off, 1, 30, "1:対象  2:対象外")
        AddRow("割引", ImeMode.Off, 1, 30, "1:対象  2:対象外")
        AddRow("Ｐ利用", ImeMode.Off, 1, 30, "1:対象  2:対象外")
    End Sub

    ''' <summary>
    ''' The base form reads this position on Load, where (0,0) means it centres the window. It
    ''' writes the position back on closing only when the window is in its normal state.
    ''' </summary>
    Protected Overrides Property WndPos As Point
        Get
            Return New Point(Cfg.ItemClass1WndLeft, Cfg.ItemClass1WndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.ItemClass1WndLeft = Value.X
            Cfg.ItemClass1WndTop = Value.Y
        End Set
    End Property

    Protected Overrides Function SearchDialog() As DialogResult
        Return New Wnd_ItemClass1Search().ShowDialog(Me, 0, "")
    End Function

    Protected Overrides Sub Data_InitValue()
        ' Box numbers follow TxtCols: 4 is Flag, 5 to 7 are the tax fields taken from system
        ' values, and 8 to 10 are the three target flags, which start at 1.
        TextBox(4).Text = "1"
        TextBox(5).Text = SystemValueGet("初期値_税計算")
        TextBox(6).Text = SystemValueGet("初期値_税率")
        TextBox(7).Text = SystemValueGet("初期値_税端数処理")
        TextBox(8).Text = "1"
        TextBox(9).Text = "1"
        TextBox(10).Text = "1"
    End Sub
End Class
