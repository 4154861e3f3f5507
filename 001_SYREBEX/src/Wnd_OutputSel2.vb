''' <summary>
''' Second-level chooser that Wnd_OutputSel opens for printing, asking whether to print directly or
''' show a preview. It follows the parent's pattern: ShowDialog sets labels and position, and key
''' and button events run through FunctionMenu. FunctionMenu writes the outcome to Cfg.WinStr(4) and
''' Cfg.YesNo, which the parent relies on after an OK result. F3 opens Wnd_OutputPrnSetting_Pub and
''' leaves this form open.
''' </summary>
Public Class Wnd_OutputSel2

    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As String)
        Me.Text = p4 & "印刷の選択"
        ' Placed 40 above and 40 right of the values passed in, so the parent's Top 460 and Left
        ' 240 put it at 420, 280.
        Me.Top = p2 - 40
        Me.Left = p3 + 40
        Me.Button1.Text = "  F1:" & p4 & "の印刷"
        Me.Button2.Text = "  F2:" & p4 & "の印刷プレビュー"
        Return Me.ShowDialog(Owner)

    End Function

    ''' <summary>
    ''' Same mapping as Wnd_OutputSel. Escape and plain F9 cancel, and Shift+Ctrl+F9 recentres. F1
    ''' to F3 match Button1, Button2 and Button4, and the other listed keys are caught and ignored.
    ''' </summary>
    Private Sub Wnd_DepoSetSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim kc As System.Windows.Forms.Keys

        kc = e.KeyCode
        Select Case kc
            Case Keys.Escape
                Call FunctionMenu(3)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
            Case Keys.PageUp
            Case Keys.PageDown

            Case Keys.F1
                Call FunctionMenu(1)
            Case Keys.F2
                Call FunctionMenu(2)
            Case Keys.F3
                Call FunctionMenu(4)
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
            Case Keys.F7

            Case Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(3)
                End If

            Case Keys.End

        End Select
    End Sub

    ''' <summary>
    ''' Marks the Enter and Escape characters handled so they are not processed further after
    ''' KeyDown.
    ''' </summary>
    Private Sub Wnd_DepoSetSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_DepoSetSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            Call SetWndTabs(Me)

            Call WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 0)


            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            Cfg.YesNo = -1
        Catch ex As Exception
            ' Repeats the last setup steps on failure, so keyboard routing and the cancelled
            ' default still apply if an earlier call throws.
            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            Cfg.YesNo = -1
        End Try

    End Sub

    ' ---------------------------------------------------------------------------------------
    Private Sub FunctionMenu(ByVal Index As Short)
        ' ---------------------------------------------------------------------------------------

        Dim Prt As Wnd_OutputPrnSetting_Pub

        Select Case (Index)
            Case 1              ' F1:
                ' 0 means direct print and 1 means preview. The parent acts on these only after
                ' this form returns OK.
                Cfg.WinStr(4) = "0"
                Cfg.YesNo = 0

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2              ' F2:
                Cfg.WinStr(4) = "1"
                Cfg.YesNo = 0

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 3              ' F9:閉じる
                ' Returning Cancel keeps the parent open so another output can be chosen.
                Cfg.YesNo = -1

                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 4              ' F3:

                ' Shown modally and disposed in Finally even if it throws. This form stays open
                ' with Cfg unchanged, so F1 or F2 must still be chosen afterwards.
                Prt = New Wnd_OutputPrnSetting_Pub
                Try
                    Call Prt.ShowDialog()
                Finally
                    Prt.Dispose()
                End Try
        End Select

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Call FunctionMenu(1)

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Call FunctionMenu(2)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Call FunctionMenu(3)

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Call FunctionMenu(4)

    End Sub
End Class
