''' <summary>
''' Shows a modal system-settings menu in which every function key and button is routed through
''' FunctionMenu by a numeric index. That index either opens a further settings dialog or closes
''' this form. The ShowDialog overload positions the form before showing it modally. Load prepares
''' the form through shared helpers and turns on KeyPreview, so the form's KeyDown handler sees keys
''' before the focused control does.
''' </summary>
Public Class Wnd_MainSub_Sys

    ''' <summary>
    ''' 表示位置をオーナーフォームの中央に移動
    ''' </summary>
    ''' <param name="wnd_MainSub">オーナーフォームオブジェクト</param>
    Public Overloads Function ShowDialog(ByVal wnd_MainSub As Wnd_MainSub, ByVal p2 As Integer, ByVal p3 As Integer)
        '初期位置の決定
        Me.Top = p2 + 120
        Me.Left = p3 + 370

        'フォームを表示する
        Return MyBase.ShowDialog(wnd_MainSub)
    End Function

    Private Sub Wnd_MainSub_Sys_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim pt As Integer
        ' Up, Down, Return, PageUp and Next have empty cases, so they trigger no menu action. F1
        ' to F8 pass their own number as the menu index.
        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(99)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Return
            Case Keys.PageUp
            Case Keys.Next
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
                ' Shift and Control are flag bits in KeyData, so each is masked out separately.
                ' Only Ctrl+Shift+F9 recenters the form, and any other F9 combination closes it
                ' through index 99.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If
        End Select
    End Sub

    Private Sub Wnd_MainSub_Sys_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marking the Enter and Escape characters as handled keeps them from reaching the focused
        ' control. Escape is already acted on in KeyDown.
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_MainSub_Sys_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            '   OEMによる表示モードにアイコンを設定する
            Icon = ProductMode_SetIcon()

            'フォームのタブオーダーを設定する
            SetWndTabs(Me)
            WindowExitDisable(Me)

            WndButtonInitialize(Me, 0)

            Me.Cursor = System.Windows.Forms.Cursors.Default
            '   キー入力をフォーム側で処理させる
            KeyPreview = True

            Cfg.YesNo = -1
        Catch ex As Exception

        End Try

    End Sub

    '   機能
    '       F1: 各種設定
    '       F9: フォームクロース
    '
    Private Sub FunctionMenu(ByVal Index As Short)

        Dim vr As Rectangle

        ' Index 99 closes the form, and an index with no case does nothing. Cases 3 and 6 compute
        ' coordinates from the primary screen instead of from this form. On a 1920x1080 screen
        ' they pass (1080/2)-293 = 247 and (1920/2)-263 = 697.
        Select Case Index
            '[1] F1:各種設定
            Case 1
                Dim fwnd As New Wnd_SystemEV
                fwnd.ShowDialog()
            Case 2
                Dim fwnd As New Wnd_SystemShop
                fwnd.ShowDialog()
            Case 3
                vr = Screen.PrimaryScreen.Bounds
                Dim fwnd As New Wnd_SystemSendMail
                fwnd.ShowDialog(Me, (vr.Width / 2) - 263, (vr.Height / 2) - 293)
            Case 4
                Dim fwnd As New Wnd_SystemLankSetting
                fwnd.ShowDialog()
            Case 5
                Dim fwnd As New Wnd_SystemOtherOption
                fwnd.ShowDialog()
            Case 6
                vr = Screen.PrimaryScreen.Bounds
                ProductMode_Wnd_SystemInitImg(Me, (vr.Width / 2) - 263, (vr.Height / 2) - 293)
            Case 7
                Dim fwnd As New Wnd_ZipCodeFile
                fwnd.ShowDialog()
            Case 99
                Me.Close()
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(4)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Button6 maps to index 7 and Button7 to index 6, so button numbers do not match menu
        ' indices.
        FunctionMenu(7)
    End Sub

    Private Sub Button99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button99.Click
        FunctionMenu(99)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(6)
    End Sub
End Class
