Option Strict Off
Option Explicit On

''' <summary>
''' 技術小分類マスタ（[ItemClass2]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。技術分類は参照欄（Wnd_ItemClass1Search）。
''' </summary>
Public Class Wnd_ItemClass2
    Inherits Wnd_MasterEdit

    ''' <summary>
    ''' ItemClass1Code sits fourth in TxtCols, so the pick row is TextBox4 and every later field is
    ''' one box further on than in the category master. IndexCols is replaced, so both CODEINDEX and
    ''' VIEWINDEX receive the padded code when the row is saved.
    ''' </summary>
    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_ItemClass2"
        Me.Text = "技術(商品)小分類マスタ"
        TABLENAME = "[ItemClass2]"
        WNDNAME = "技術小分類"
        TxtCols = {"Code", "Name", "Kana", "ItemClass1Code", "Flag", "TaxMode", "TaxPar", "TaxFrac", "PointMode", "WEnabled", "PEnabled"}
        IndexCols = {"CODEINDEX", "VIEWINDEX"}
        Label2.Text = "技術小分類名"
        AddRow("フリガナ", ImeMode.KatakanaHalf, 100, 300)
        ' AddPickRow makes TextBox4 with a ▼ button. When the search dialog returns OK, its chosen
        ' code is read from Cfg.WinStr(2). ItemClass1_GetName turns the box text into the grey
        ' name label on every change.
        AddPickRow("技術分類", Function() New Wnd_ItemClass1Search().ShowDialog(Me, 0, ""), AddressOf ItemClass1_GetName)
        AddRow("種別", ImeMode.Off, 1, 30, "1:通常  2:割引  3:Ｐ利用")
        AddRow("税区分", ImeMode.Off, 1, 30, "1:外税  2:内税  3:非課税")
        AddRow("税率", ImeMode.Off, 10, 60, "％", HorizontalAlignment.Right)
        AddRow("税端数処理", ImeMode.Off, 1, 30, "0:切捨て  1:四捨五入  2:切上げ")
        AddRow("ポイント", ImeMode.Off, 1, 30, "1:対象  2:対象外")
        AddRow("割引", ImeMode.Off, 1, 30, "1:対象  2:対象外")
        AddRow("Ｐ利用", ImeMode.Off, 1, 30, "1:対象  2:対象外")
    End Sub

    Protected Overrides Property WndPos As Point
        Get
            Return New Point(Cfg.ItemClass2WndLeft, Cfg.ItemClass2WndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.ItemClass2WndLeft = Value.X
            Cfg.ItemClass2WndTop = Value.Y
        End Set
    End Property

    Protected Overrides Function SearchDialog() As DialogResult
        Return New Wnd_ItemClass2Search().ShowDialog(Me, 0, "", "")
    End Function

    Protected Overrides Sub Data_InitValue()
        ' The numbers are shifted by one from the category master: 5 is Flag, 6 to 8 are tax
        ' defaults from system values, and 9 to 11 are the target flags.
        TextBox(5).Text = "1"
        TextBox(6).Text = SystemValueGet("初期値_税計算")
        TextBox(7).Text = SystemValueGet("初期値_税率")
        TextBox(8).Text = SystemValueGet("初期値_税端数処理")
        TextBox(9).Text = "1"
        TextBox(10).Text = "1"
        TextBox(11).Text = "1"
    End Sub

    Protected Overrides Sub Data_ChkValue(ByRef Abnm As Integer, ByRef Err As String, ByRef IdxBack As Integer)
        ' An empty category code is accepted. A non-empty code that ItemClass1_ChkEnabled rejects
        ' adds a line to Err and sends focus back to box 4.
        If TextBox(4).Text.Length > 0 And Not ItemClass1_ChkEnabled(TextBox(4).Text) Then
            Abnm = -1 : Err = Err & "技術分類が登録されていません" & vbCr : IdxBack = 4
        End If
    End Sub
End Class
