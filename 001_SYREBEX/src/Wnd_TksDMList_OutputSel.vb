''' <summary>
''' Output choice of the customer list: closes with OK and the choice 1-9 in Cfg.WinStr(4), or with
''' Cancel.
''' </summary>
Public Class Wnd_TksDMList_OutputSel

    Dim mT As Integer

    Dim mL As Integer

    Public Overloads Function ShowDialog(Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As Integer) As Object
        Me.Text = "出力の選択"
        ' Example: p2 = 100, p4 = 600 and p3 = 40 give top 250 and left 70; Load applies them
        ' because StartPosition is Manual.
        mT = p2 + p4 - 450
        mL = p3 + 30
        Return MyBase.ShowDialog(Owner)
    End Function

    Private Sub Wnd_TksDMList_OutputSel_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim i_cnt As Integer

        i_cnt = 0

        Select Case e.KeyCode
            Case Keys.Escape       '********** 取消 **********
                FunctionMenu(99)

            Case Keys.Up

            Case Keys.Down

            Case Keys.Enter        '********** EnterKey **********

            Case Keys.PageUp       '********** 前頁 **********

            Case Keys.PageDown     '********** 次頁 **********

            Case Keys.F1
                FunctionMenu(1)

            Case Keys.F2
                FunctionMenu(2)

            Case Keys.F3
                FunctionMenu(3)

            Case Keys.F4
                FunctionMenu(4)

            Case Keys.F5
                FunctionMenu(5)

            Case Keys.F6
                FunctionMenu(6)

            Case Keys.F7
                FunctionMenu(7)

            Case Keys.F8
                FunctionMenu(8)

            Case Keys.F9
                ' Ctrl+Shift+F9 recentres the window instead of cancelling; plain F9 cancels like
                ' Esc.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If

        End Select
    End Sub

    Private Sub Wnd_TksDMList_OutputSel_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marking Enter and Esc handled keeps them from being processed as characters by the
        ' focused control.
        If e.KeyChar = Chr(Keys.Enter) Then                                         'Enter → ← 
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then                                        'Esc
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_TksDMList_OutputSel_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()                                         'ICON
            Me.Top = mT
            Me.Left = mL
            SetWndTabs(Me)                                                          'コントロールのTABのセット
            WindowExitDisable(Me)                                                   'この画面は×ボタンの使用禁止
            WndButtonInitialize(Me, 0)
            Me.Cursor = Cursors.Default
            ' Lets the form see function keys before the focused button does.
            Me.KeyPreview = True

            Button99.Visible = True

            ' Starts as cancel, so any close without a choice leaves YesNo at -1.
            Cfg.YesNo = -1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub FunctionMenu(ByVal Index As Short)

        Select Case Index
            Case 1 To 9     '****************************************************
                ' The caller reads the chosen output from WinStr(4) as "1" to "9", with YesNo
                ' 0 meaning a choice was made.
                Cfg.WinStr(4) = Index.ToString
                Cfg.YesNo = 0
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()

            Case 99         '****************************************************
                Cfg.YesNo = -1
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        FunctionMenu(4)
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        FunctionMenu(7)
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        FunctionMenu(8)
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        FunctionMenu(9)
    End Sub

    Private Sub Button99_Click(sender As System.Object, e As System.EventArgs) Handles Button99.Click
        FunctionMenu(99)
    End Sub

End Class
