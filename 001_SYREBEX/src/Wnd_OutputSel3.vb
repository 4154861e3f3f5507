Public Class Wnd_OutputSel3
    ''' <summary>
    ''' Caller-supplied title text, kept so that FunctionMenu can pass it on to the Wnd_OutputSel2
    ''' dialog.
    ''' </summary>
    Dim _p4 As String
    ''' <summary>
    ''' Sets the caption, position and button labels from the arguments, then shows the window
    ''' modally and returns the DialogResult that FunctionMenu sets. The window opens 360 pixels
    ''' below p2 and 40 to the right of p3. For example, p2=100 and p3=50 give Top 460 and Left 90.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
      p2 As Integer, p3 As Integer, p4 As String, p5 As String)
        _p4 = p4
        Me.Text = _p4 & "出力の選択"
        Me.Top = p2 + 360
        Me.Left = p3 + 40
        Button1.Text = "  F1:" & _p4 & "の印刷"
        Button2.Text = "  F2:" & _p4 & "のEXCEL出力"
        Button4.Text = "  F3:" & _p4 & "のCSV出力"
        Button5.Text = "  F4:" & p5 & "バーコード印刷"
        ShowDialog = MyBase.ShowDialog(Owner)
    End Function
    Private Sub Wnd_DepoSetSel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim Index As Integer

        Index = 0
        ' Function keys map to menu indexes, not to button numbers. F3 runs index 4 and F4 runs
        ' index 5, matching the labels set on Button4 and Button5. Escape runs index 3, the cancel
        ' path.
        Select Case e.KeyCode
            Case Keys.Escape
                Call FunctionMenu(3)

            Case Keys.Up, Keys.Down

            Case Keys.Enter, Keys.Next, Keys.Prior

            Case Keys.F1
                Call FunctionMenu(1)
            Case Keys.F2
                Call FunctionMenu(2)
            Case Keys.F3
                Call FunctionMenu(4)
            Case Keys.F4
                Call FunctionMenu(5)
            Case Keys.F5
            Case Keys.F6
            Case Keys.F7
            Case Keys.F9
                ' Shift+Ctrl+F9 recenters the window. Plain F9, or F9 with only one of the two
                ' modifiers, cancels the same way Escape does.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(3)
                End If

            Case Keys.End

            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Only stops the beep for Enter and Escape. The actions for these keys are chosen in the
    ''' KeyDown handler.
    ''' </summary>
    Private Sub Wnd_DepoSetSel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If (e.KeyChar = vbCr) Then
            ''Enterが入力された時は、ビープ音がならないようにする
            e.Handled = True
        End If

        If e.KeyChar = Chr(27) Then
            'Escapeが入力された時は、ビープ音がならないようにする
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_DepoSetSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Cursor = Cursors.WaitCursor
            Icon = ProductMode_SetIcon()
            SetWndTabs(Me) 'Control.Tabを作成、並び順を調節する
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 0)

            Cursor = Cursors.Default
            ''Enter, Escapeキーを使用可能にする
            KeyPreview = True
            ' Cfg.YesNo starts at -1 on both the normal and the exception path. It only becomes 0
            ' when a menu action accepts a choice.
            Cfg.YesNo = -1
        Catch ex As Exception
            Cursor = Cursors.Default
            KeyPreview = True
            Cfg.YesNo = -1
        End Try


    End Sub
    ''' <summary>
    ''' Indexes 2, 4 and 5 write "2", "3" or "4" into Cfg.WinStr(4) and close with OK. Index 3
    ''' closes with Cancel. Index 1 hands off to Wnd_OutputSel2 and closes this window only when
    ''' that dialog returns OK; otherwise this window stays open. Any other index does nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Short)

        ' The child dialog is created on every call, even when the chosen index never shows it,
        ' and it is disposed after the Select for every index.
        Dim Wnd As Wnd_OutputSel2
        Wnd = New Wnd_OutputSel2

        Select Case Index
            Case 1
                If Wnd.ShowDialog(Me, Me.Top, Me.Left, _p4) = Windows.Forms.DialogResult.OK Then
                    ' Cfg.WinStr(4) is not written on this path; only YesNo and the DialogResult
                    ' change.
                    Cfg.YesNo = 0
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Case 2
                Cfg.WinStr(4) = "2"
                Cfg.YesNo = 0
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 3
                Cfg.YesNo = -1
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 4
                Cfg.WinStr(4) = "3"
                Cfg.YesNo = 0
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 5
                Cfg.WinStr(4) = "4"
                Cfg.YesNo = 0
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case Else


        End Select
        Wnd.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Button3 takes the same cancel path as Escape.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call FunctionMenu(5)
    End Sub
End Class
