Option Strict Off
Option Explicit On

''' <summary>
''' Conditions of the rankings (Wnd_Monitor3_Item/ItemClass/Staff/Tks and their _List), saved in the
''' array CondStr() of each (Cfg.Monitor3ItemStr, …ItemClassStr, …StaffStr, …TksStr):
''' 1/2 date range, 3 section, 4 staff, 5/6 age range, 7 sex, 8 customer class, 9 item class,
''' 10 order (1 amount, 2 quantity or visits), 11 top N (blank = all).
''' Boxes 1-7 and the handling are Wnd_Monitor2_Cond's; here only boxes 8-11.
''' </summary>
Public Class Wnd_Monitor3_Cond
    Inherits Wnd_Monitor2_Cond

    Public Sub New()
        InitializeComponent()
        ' Set after InitializeComponent; 11 is the top-N box, the last of the conditions listed
        ' for CondStr().
        TxtEnd = 11
        '増やした欄は Designer の単位なので、Wnd_Monitor2_Cond の欄と同じ倍率で置く
        For Each C As Control In New Control() {Label8, TextBox8, Button18, RefTxt8, Label9, TextBox9, Button19, RefTxt9,
                                                Label10, TextBox10, Label60, Label11, TextBox11, Label61}
            Place(C, C.Left, C.Top, C.Width, C.Height)
        Next
        CondHeight(383)
    End Sub

    ''' <summary>
    ''' St is set before the dialog so it names box 8, and focusing the box first lets the SelectAll
    ''' done in RefarenceInput show in it.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        St = 8              '顧客分類
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        St = 9              '技術分類
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' In search-code mode 0 the typed text is replaced by what TksClass_Search or
    ''' ItemClass1_Search returns for it; in any other mode boxes 8 and 9 keep the text as typed.
    ''' Boxes 1 to 7 go to the base form.
    ''' </summary>
    Protected Overrides Sub CodeSearch(ByVal Index As Integer)
        Select Case Index
            Case 8
                If Cfg.TksClassSearchCodeMode = 0 Then
                    TextBox(Index).Text = TksClass_Search(Me, TextBox(Index).Text)
                End If
            Case 9
                If Cfg.ItemClass1SearchCodeMode = 0 Then
                    TextBox(Index).Text = ItemClass1_Search(Me, TextBox(Index).Text)
                End If
            Case Else
                MyBase.CodeSearch(Index)
        End Select
    End Sub

    ''' <summary>
    ''' On OK the chosen code is read from Cfg.WinStr(2); on cancel the box keeps its text. Either
    ''' way the text ends up selected, and any exception ends the method without a message.
    ''' </summary>
    Protected Overrides Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index

                Case 8
                    Dim dlg As New Wnd_TksClassSearch()
                    If dlg.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 9
                    Dim dlg As New Wnd_ItemClass1Search()
                    If dlg.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case Else
                    MyBase.RefarenceInput(Index)
            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pairs with CodeSearch: in mode 1 codes are typed directly, so the IME is off; otherwise
    ''' half-width katakana is typed, and in mode 0 CodeSearch turns it into a code.
    ''' </summary>
    Protected Overrides Sub CodeImeMode(ByVal Index As Integer)
        Select Case Index
            Case 8
                If Cfg.TksClassSearchCodeMode = 1 Then
                    TextBox(Index).ImeMode = ImeMode.Off
                Else
                    TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                End If
            Case 9
                If Cfg.ItemClass1SearchCodeMode = 1 Then
                    TextBox(Index).ImeMode = ImeMode.Off
                Else
                    TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                End If
            Case Else
                MyBase.CodeImeMode(Index)
        End Select
    End Sub

    ''' <summary>
    ''' Keeps RefTxt8 and RefTxt9 showing the name for the code currently in box 8 or 9; other boxes
    ''' are left to the base form.
    ''' </summary>
    Protected Overrides Sub TextBox_ChangeSub(ByVal Index As Integer)
        Select Case Index
            Case 8
                RefTxt8.Text = TksClass_GetName(TextBox(Index).Text)
            Case 9
                RefTxt9.Text = ItemClass1_GetName(TextBox(Index).Text)
            Case Else
                MyBase.TextBox_ChangeSub(Index)
        End Select
    End Sub

    Protected Overrides Function CondDefault(ByVal Index As Integer) As String
        ' Box 10 starts at 1, amount order; the top-N box 11 gets no default here, and blank there
        ' means all rows.
        If Index = 10 Then Return "1" '並び順
        Return MyBase.CondDefault(Index)
    End Function

    ''' <summary>
    ''' Returns an error message, or an empty string when the box is valid. Boxes 8 and 9 may be
    ''' left blank, but a non-blank code must pass the ChkEnabled test.
    ''' </summary>
    Protected Overrides Function CondCheck(ByVal Index As Integer) As String
        Select Case Index
            Case 8
                If TextBox(8).Text.Length > 0 And TksClass_ChkEnabled(TextBox(8).Text) = False Then Return "無効な顧客分類コードです"
            Case 9
                If TextBox(9).Text.Length > 0 And ItemClass1_ChkEnabled(TextBox(9).Text) = False Then Return "無効な技術分類コードです"
            Case 10
                ' Val of a blank box is 0, so the order box can't be left empty; "3" gives 3 and
                ' fails as well.
                If Val(TextBox(10).Text) < 1 Or Val(TextBox(10).Text) > 2 Then Return "並び順は 1 から 2 で指定して下さい"
            Case 11
                ' Blank means all rows; "abc" fails IsNumeric, "-5" fails the sign test and "0"
                ' passes. OrElse skips Val once IsNumeric has failed.
                If TextBox(11).Text.Length > 0 And (IsNumeric(TextBox(11).Text) = False OrElse Val(TextBox(11).Text) < 0) Then Return "表示件数が無効です"
            Case Else
                Return MyBase.CondCheck(Index)
        End Select
        Return ""
    End Function
End Class
