''' <summary>
''' Short notice to FREE users that Wnd_Main shows beside itself once the INFO06 notice has been
''' turned off.
''' </summary>
Public Class Wnd_Main_MITEBEXInfo03

    ''' <summary>
    ''' Load sets KeyPreview, so F9 and Esc reach this handler before the focused control. Both keys
    ''' go through FunctionMenu(9), the same as Button9.
    ''' </summary>
    Private Sub Wnd_Main_MITEBEXInfo03_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F9, System.Windows.Forms.Keys.Escape
                FunctionMenu(9)            '閉じる処理
        End Select
    End Sub

    Private Sub Wnd_Main_MITEBEXInfo03_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Icon = ProductMode_SetIcon()

            Label1.Text = APPNAME & "  FREE版のお知らせ"
            Label2.Text = "現在FREE版でご利用中です。" & vbCrLf & vbCrLf & _
                          "顧客リスト・DM(F4)、来店予想/失客/新規リスト(F5)、" & _
                          "各種分析帳票(F7)は製品版でご利用いただけます。"

            ' 親画面(Wnd_Main)の右下に表示する
            If Not Owner Is Nothing Then
                ' Puts the notice 16 pixels in from the owner's right and bottom edges. Without an
                ' owner the window keeps its default position.
                Me.Left = Owner.Left + Owner.Width - Me.Width - 16
                Me.Top = Owner.Top + Owner.Height - Me.Height - 16
            End If

            'ボタン初期設定
            WndButtonInitialize(Me, 1)
            Me.KeyPreview = True
        Catch ex As Exception
            ' Any failure during setup is swallowed, and the window is shown with whatever had
            ' been set up by then.
            Exit Sub
        End Try
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            ' Only index 9 does anything. Hiding keeps the form object alive, so it can be shown
            ' again or closed later by its owner.
            Case 9
                ' Wnd_Mainが終了時にCloseするので、ここでは隠すだけにする
                Me.Hide()
        End Select
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(9)
    End Sub

End Class
