''' <summary>
''' Shows a three-way modal prompt at screen coordinates given by the caller, and reports the choice
''' only through DialogResult. ShowDialog stores the coordinates, and Load, which runs inside the
''' base ShowDialog call, applies them. Button1 to Button3, F1, F2, Escape and plain F9 all feed
''' FunctionMenu, which sets Yes, No or Cancel and closes the form.
''' </summary>
Public Class Wnd_TksOpenSel
    Private _p2 As Integer
    Private _p3 As Integer

    ''' <summary>
    ''' Must store p2 (left) and p3 (top) before calling MyBase.ShowDialog, because Load reads them
    ''' during that call.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, p2 As Integer, p3 As Integer) As DialogResult
        _p2 = p2
        _p3 = p3

        Return MyBase.ShowDialog(Owner)

    End Function

    Private Sub Wnd_TksOpenSel_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim Shift As Integer

        Shift = 0

        Select Case e.KeyCode

            Case Keys.Escape
                '中止 
                FunctionMenu(3)

            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter, Keys.Return
            Case Keys.PageUp
            Case Keys.PageDown

            Case Keys.F1
                FunctionMenu(1)

            Case Keys.F2
                FunctionMenu(2)

            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
            Case Keys.F7
            Case Keys.F8
            Case Keys.F9

                ' Ctrl+Shift+F9 recentres the window, while F9 without both modifiers cancels like
                ' Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And _
                   (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)

                Else
                    FunctionMenu(3)

                End If

            Case Keys.F10
            Case Keys.F11
            Case Keys.F12
            Case Keys.Home
            Case Keys.End
        End Select

    End Sub

    ''' <summary>
    ''' Marks the Enter and Escape characters as handled so that the focused control does not also
    ''' receive them.
    ''' </summary>
    Private Sub Wnd_TksOpenSel_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        '【キープレス】イベント

        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub

    Private Sub Wnd_TksOpenSel_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '【ロード】
        Dim ErrInfo As Exception

        Try
            'カーソル砂時計
            Me.Cursor = Cursors.WaitCursor

            'アイコン・製品情報セット
            Me.Icon = ProductMode_SetIcon()

            ' If the form is shown through the base ShowDialog, both fields are still 0.
            Me.Location = New Point(Me._p2, Me._p3)

            'Tabコントロールオーナードロー
            SetWndTabs(Me)

            'フォームのコントロールBOX[X]を無効化
            WindowExitDisable(Me)

            'ボタンの初期化
            WndButtonInitialize(Me, 0)

            'カーソル砂時計解除
            Me.Cursor = Cursors.Default

            ' Lets KeyDown see keys even when a button has focus. Like every step after a failure,
            ' it is skipped, because the Catch discards the exception.
            Me.KeyPreview = True

            ' Nothing in this form changes Cfg.YesNo afterwards, so callers must read the answer
            ' from DialogResult.
            Cfg.YesNo = -1

        Catch ErrInfo
        End Try

    End Sub

    ''' <summary>
    ''' Index 1, 2 and 3 give Yes, No and Cancel, and any other index does nothing.
    ''' </summary>
    Private Sub FunctionMenu(Index As Short)

        '戻り値で働きが決まるので
        Select Case Index

            Case 1
                Me.DialogResult = System.Windows.Forms.DialogResult.Yes
                Me.Close()

            Case 2
                Me.DialogResult = System.Windows.Forms.DialogResult.No
                Me.Close()

            Case 3
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()

        End Select


    End Sub

    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(sender As Object, e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub
End Class
