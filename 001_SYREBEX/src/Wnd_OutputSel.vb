''' <summary>
''' Modal chooser for how a labelled report is output: printing, spreadsheet export or CSV export,
''' picked by button or function key. The overloaded ShowDialog sets the captions and position.
''' Every key and button path then goes into FunctionMenu, which writes the choice to the shared
''' Cfg.WinStr(4) and Cfg.YesNo and closes the form. Printing needs a second choice from
''' Wnd_OutputSel2, whose print code is already in Cfg.WinStr(4) when it returns OK.
''' </summary>
Public Class Wnd_OutputSel
    Dim _p4 As String
    ''' <summary>
    ''' Call this overload rather than the base ShowDialog so the captions and position are set
    ''' before the form appears. p2 and p3 are the caller's Top and Left, and p4 labels every
    ''' caption. The result is whatever the base ShowDialog returns.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As String)

        _p4 = p4
        Me.Text = _p4 & "出力の選択"
        ' With p2 = 100 and p3 = 200, the form opens at Top 460, Left 240.
        Me.Top = p2 + 360
        Me.Left = p3 + 40
        Me.Button1.Text = "  F1:" & _p4 & "の印刷"
        Me.Button2.Text = "  F2:" & _p4 & "のEXCEL出力"
        Me.Button4.Text = "  F3:" & _p4 & "のCSV出力"

        Return Me.ShowDialog(Owner)

    End Function

    ''' <summary>
    ''' KeyPreview, set on Load, sends keys here before the focused button. Escape and plain F9
    ''' cancel, and Shift+Ctrl+F9 only recentres the window. F1, F2 and F3 match Button1, Button2
    ''' and Button4, and F3 uses index 4 because index 3 means close.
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

    Private Sub Wnd_DepoSetSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Marks the Enter and Escape characters handled so they go no further once KeyDown has
        ' acted.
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

        End Try

    End Sub

    ' ---------------------------------------------------------------------------------------
    Private Sub FunctionMenu(ByVal Index As Short)
        ' ---------------------------------------------------------------------------------------

        Dim wndWnd_OutputSel2 As Wnd_OutputSel2
        wndWnd_OutputSel2 = New Wnd_OutputSel2

        Select Case (Index)
            Case 1              ' F1:
                ' This form stays open unless Wnd_OutputSel2 returns OK, which it does only after
                ' writing 0 or 1 to Cfg.WinStr(4). The child is placed from this form's current
                ' Top and Left.
                If wndWnd_OutputSel2.ShowDialog(Me, Me.Top, Me.Left, _p4) = System.Windows.Forms.DialogResult.OK Then

                    Cfg.YesNo = 0

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Case 2              ' F2:
                ' Codes 2 and 3 mark spreadsheet and CSV export, apart from the print codes 0 and
                ' 1.
                Cfg.WinStr(4) = "2"
                Cfg.YesNo = 0

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 3              ' F9:閉じる
                ' Cancel leaves Cfg.WinStr(4) as it was, so only YesNo = 0 marks it as a fresh
                ' choice.
                Cfg.YesNo = -1

                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 4              ' F3:
                Cfg.WinStr(4) = "3"
                Cfg.YesNo = 0

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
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
