Option Strict Off
Option Explicit On

''' <summary>
''' スタッフマスタ（[Staff]）の登録・修正・削除。画面と処理は Wnd_MasterEdit。部門は参照欄（Wnd_SectionSearch）。
''' </summary>
Public Class Wnd_Staff
    Inherits Wnd_MasterEdit

    Protected Overrides Sub Master_Init()
        Me.Name = "Wnd_Staff"
        Me.Text = "スタッフマスタ"
        TABLENAME = "[Staff]"
        WNDNAME = "スタッフ"
        ' Columns map to boxes 1–6 in the order the rows are added: SectionCode is box 4, Resign
        ' box 5 and Default box 6.
        TxtCols = {"Code", "Name", "Kana", "SectionCode", "Resign", "Default"}
        Label2.Text = "スタッフ名"
        AddRow("フリガナ", ImeMode.KatakanaHalf, 100, 300)
        ' The department row gets a picker that opens the section search, and it shows the chosen
        ' code's name through Section_GetName.
        AddPickRow("部門", Function() New Wnd_SectionSearch().ShowDialog(Me, 0), AddressOf Section_GetName)
        AddRow("在籍", ImeMode.Off, 1, 30, "1:在籍  2:退職")
        AddRow("規定値", ImeMode.Off, 1, 30, "1:規定値にする")
        DefaultBox = 6
    End Sub

    Protected Overrides Property WndPos As Point
        Get
            Return New Point(Cfg.StaffWndLeft, Cfg.StaffWndTop)
        End Get
        Set(ByVal Value As Point)
            Cfg.StaffWndLeft = Value.X
            Cfg.StaffWndTop = Value.Y
        End Set
    End Property

    Protected Overrides Function SearchDialog() As DialogResult
        Return New Wnd_StaffSearch().ShowDialog(Me, 0, "")
    End Function

    Protected Overrides Sub Data_InitValue()
        ' A new staff entry starts with Resign set to 1 (在籍).
        TextBox(5).Text = "1"
    End Sub

    Protected Overrides Sub Data_ChkValue(ByRef Abnm As Integer, ByRef Err As String, ByRef IdxBack As Integer)
        ' A blank department is allowed. A department that is filled in must pass
        ' Section_ChkEnabled.
        If TextBox(4).Text.Length > 0 And Not Section_ChkEnabled(TextBox(4).Text) Then
            Abnm = -1 : Err = Err & "部門が登録されていません" & vbCr : IdxBack = 4
        End If
        ' Resign must be exactly "1" or "2", so a blank box fails.
        If TextBox(5).Text <> "1" And TextBox(5).Text <> "2" Then
            Abnm = -1 : Err = Err & "在籍は 1 か 2 で入力してください" & vbCr : IdxBack = 5
        End If
        ' 規定値が 1 のときだけ（規定値の 1・空白のチェックとは重ならない）
        If TextBox(6).Text = "1" And TextBox(5).Text = "2" Then
            ' Each failure appends a line and overwrites IdxBack, so the last failing check
            ' decides focus. With a bad department and a bad Resign value, focus goes to box 5.
            Abnm = -1 : Err = Err & "退職したスタッフは規定値にできません" & vbCr : IdxBack = 6
        End If
    End Sub
End Class
