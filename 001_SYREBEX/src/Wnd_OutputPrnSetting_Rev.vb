''' <summary>
''' Edits the reservation display and print settings: on load, four values come from SystemValueGet
''' and the printer and margins from Cfg, and registration writes them back the same way through
''' SystemValuePut and Cfg. Every action goes through FunctionMenu, reached from F4, F7 and F9/Esc
''' or from the buttons, where Button1 closes and Button2 registers. Nothing is saved until
''' registration passes its one check, on the grid value.
''' </summary>
Public Class Wnd_OutputPrnSetting_Rev
    Dim WNDNAME As String = "予約表の表示・印刷設定"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    Private Sub Wnd_OutputPrnSetting_Rev_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ProductMode_SetIcon()
        ' The title is built from APPNAME and WNDNAME, the same text used as the message box
        ' caption.
        Text = APPNAME & "(" & WNDNAME & ")"
        TextBox1.Text = SystemValueGet("予約表示前後")
        TextBox2.Text = SystemValueGet("予約表示前日")
        TextBox3.Text = SystemValueGet("予約表示グリッド")
        TextBox4.Text = SystemValueGet("予約表示来店")
        PrnLbl.Text = Cfg.PrnReserve
        TextBox5.Text = Cfg.PrnReserveTopM.ToString
        TextBox6.Text = Cfg.PrnReserveLeftM.ToString
    End Sub

    Private Sub Wnd_OutputPrnSetting_Rev_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                FunctionMenu(3)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9, Keys.Escape
                FunctionMenu(2)
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    ''' <summary>
    ''' 1:登録（予約表示* を [System] に、プリンタと余白を Cfg に）  2:閉じる  3:プリンタの選択
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' Val gives 0 for blank or non-numeric text, so an empty grid box is rejected
                ' here.
                If Val(TextBox3.Text) <= 0 Then
                    SX_Msgbox("グリッドは1分以上にしてください", 8, MSGBOXAPPNAME)
                    TextBox3.Focus()
                    Exit Sub
                End If
                ' Val(...).ToString normalises the stored text: '15 min' is saved as '15' and a
                ' blank box as '0'.
                SystemValuePut("予約表示前後", Val(TextBox1.Text).ToString)
                SystemValuePut("予約表示前日", Val(TextBox2.Text).ToString)
                SystemValuePut("予約表示グリッド", Val(TextBox3.Text).ToString)
                SystemValuePut("予約表示来店", Val(TextBox4.Text).ToString)
                Cfg.PrnReserve = PrnLbl.Text
                Cfg.PrnReserveTopM = CSng(Val(TextBox5.Text))
                Cfg.PrnReserveLeftM = CSng(Val(TextBox6.Text))
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Case 2
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            Case 3
                Dim dialog As New Wnd_OutputPrnSelect
                ' After OK the chosen printer is read from Cfg.WinStr(2) into the label;
                ' Cfg.PrnReserve takes it only on registration.
                If dialog.ShowDialog(Me, PrnLbl.Text) = Windows.Forms.DialogResult.OK Then
                    PrnLbl.Text = Cfg.WinStr(2)
                End If
        End Select
    End Sub

End Class
