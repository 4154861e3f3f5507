''' <summary>
''' Selection dialog: a choice leaves "1" to "7" in Cfg.WinStr(4) and Cfg.YesNo 0; cancel leaves
''' Cfg.YesNo -1.
''' </summary>
Public Class Wnd_Monitor1OutputSel
    Private KariMode As Integer

    ''' <summary>
    ''' Positions the dialog relative to the caller's coordinates, e.g. p2=100, p3=50 gives Top 390,
    ''' Left 60. This works because StartPosition is Manual.
    ''' </summary>
    Public Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer)

        ' Replaces the designer title every time the dialog is shown this way.
        Me.Text = "売上モニタ"

        Me.Top = p2 + (290)
        Me.Left = p3 + (10)

        ShowDialog = MyBase.ShowDialog(Owner)

    End Function

    Private Sub Wnd_DepoSetSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '**********************************************************************************
        '   機能：キーが押された時実行
        '　引数：なし。
        '********************************************************************************

        Dim vR As Integer
        Dim vbReturn As Integer = 0

        ' These keys arrive here even when a button has focus, because KeyPreview is set on load.
        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(99)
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
                ' Ctrl+Shift+F9 only recentres the window; F9 in any other combination cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If
        End Select

    End Sub

    Private Sub Wnd_DepoSetSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        '**********************************************************************************
        '   機能：キーが押された時実行
        '　引数：なし。
        '********************************************************************************

        If e.KeyChar = Chr(13) Then
            ' Enter and Escape are swallowed at form level so the focused control never receives
            ' the character.
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If

    End Sub


    Private Sub Wnd_DepoSetSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '***************************************************************************************************
        '   機能：初期処理
        '　引数：なし
        '　戻値：なし
        '***************************************************************************************************

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            'アイコン作成
            Me.Icon = ProductMode_SetIcon()
            Call SetWndTabs(Me)

            WindowExitDisable(Me)

            WndButtonInitialize(Me, 0)

            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' Set before the user can type so the F-keys reach the form's KeyDown.
            Me.KeyPreview = True

            Button1.Visible = True
            Button2.Visible = True
            Button3.Visible = True
            Button4.Visible = True
            Button5.Visible = True
            Button6.Visible = True
            Button7.Visible = True
            Button99.Visible = True

            ' Initial value; FunctionMenu overwrites it only when a choice or a cancel closes the
            ' dialog.
            Cfg.YesNo = True

        Catch ex As Exception

        End Try

    End Sub

    Private Sub FunctionMenu(ByVal Index As Short)
        '************************************************************************************************
        '　機能：指定された項目を選択された状態にして、ダイアログを閉じます。
        '　引数：Index - 選択項目（F1キーでIndexに１が入ってきます）
        '　戻値：ダイアログの戻り値
        '************************************************************************************************

        Select Case Index
            ' F1:１日モニタ
            Case 1
                If Button1.Visible = True Then
                    Cfg.WinStr(4) = Index.ToString
                    Cfg.YesNo = 0
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            ' F2:月間モニタ
            Case 2
                If Button2.Visible = True Then
                    Cfg.WinStr(4) = Index.ToString
                    Cfg.YesNo = 0
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            ' F3:任意期間
            Case 3
                If Button3.Visible = True Then
                    Cfg.WinStr(4) = Index.ToString
                    Cfg.YesNo = 0
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            ' F4:売上区分
            Case 4
                If Button4.Visible = True Then
                    Cfg.WinStr(4) = Index.ToString
                    Cfg.YesNo = 0
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            ' F5:売上分類
            Case 5
                If Button5.Visible = True Then
                    Cfg.WinStr(4) = Index.ToString
                    Cfg.YesNo = 0
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            ' F6:曜日集計
            Case 6
                If Button6.Visible = True Then
                    Cfg.WinStr(4) = Index.ToString
                    Cfg.YesNo = 0
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            ' F7:顧客ポイント
            Case 7
                If Button7.Visible = True Then
                    Cfg.WinStr(4) = Index.ToString
                    Cfg.YesNo = 0
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            ' 99 is the shared cancel code for Escape, F9 and Button99.
            Case 99
                Cfg.YesNo = -1
                DialogResult = DialogResult.Cancel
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

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call FunctionMenu(6)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(7)
    End Sub

    Private Sub Button99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button99.Click
        Call FunctionMenu(99)
    End Sub

End Class
