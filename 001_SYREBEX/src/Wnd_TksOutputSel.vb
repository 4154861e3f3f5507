''' <summary>
''' Offers a menu of up to seven output choices, filtered by edition level. The chosen number is
''' returned as text in the shared Cfg.WinStr(4), with Cfg.YesNo set to 0 and DialogResult OK. Load
''' derives KariMode from Cfg settings and shows or hides Button1 to Button7 from it. FunctionMenu
''' checks the same KariMode thresholds again, so a function key cannot pick a choice whose button
''' is hidden. Escape, F9 without Ctrl+Shift and Button99 cancel the dialog: they reset Cfg.YesNo to
''' -1 and leave Cfg.WinStr untouched.
''' </summary>
Public Class Wnd_TksOutputSel

    ''' <summary>
    ''' Sets the caption, then places the dialog relative to the caller before opening it, with top
    ''' = p2 + p4 - 400 and left = p3 + 40. For example, p2 = 100, p3 = 200 and p4 = 600 give top
    ''' 300 and left 240. Load does not move the form again, and the base DialogResult is returned
    ''' as Object.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
               ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer) As Object

        '機能選択画面からコールされる場合はここに入る
        '（機能選択画面の真後ろに出るから）
        '（体裁は良くないが・・経緯的に仕方ない・・）
        Me.Text = "顧客出力の選択"

        '表示位置
        Me.Top = p2 + p4 - 400
        Me.Left = p3 + 40

        Return MyBase.ShowDialog(Owner)

    End Function

    Private Sub Wnd_DepoSetSel_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim Shift As Integer

        Shift = 0

        Select Case e.KeyCode

            Case Keys.Escape
                '中止 
                FunctionMenu(99)

            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter, Keys.Return
            Case Keys.PageUp
            Case Keys.PageDown

            ' F1 to F7 map to the same choices as Button1 to Button7. F8, the arrow keys, Enter
            ' and the other listed keys are caught but do nothing.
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


            Case Keys.F9
                ' Ctrl+Shift+F9 recentres the window, while F9 without both modifiers cancels like
                ' Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And _
                   (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)

                Else
                    FunctionMenu(99)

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
    ''' receive them. Escape's action is taken in KeyDown.
    ''' </summary>
    Private Sub Wnd_DepoSetSel_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        '【キープレス】イベント

        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub

    Private Sub Wnd_DepoSetSel_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '【ロード】

        Try
            'カーソル砂時計
            Me.Cursor = Cursors.WaitCursor

            'アイコン・製品情報セット
            Me.Icon = ProductMode_SetIcon()

            'Tabコントロールオーナードロー
            SetWndTabs(Me)

            'フォームのコントロールBOX[X]を無効化
            WindowExitDisable(Me)

            'ボタンの初期化
            WndButtonInitialize(Me, 0)

            'カーソル砂時計解除
            Me.Cursor = Cursors.Default

            ' Lets KeyDown see the function keys even when a button has focus. It is skipped if
            ' any earlier step throws, because the Catch discards the exception.
            Me.KeyPreview = True


            ' A ClientAllFunctionEnabled of 0 unlocks every choice. Otherwise ClientEditon 0 to 3
            ' maps to the same KariMode number. Any other edition value leaves KariMode as it was:
            ' 0 on a freshly created form, or the value from an earlier showing if the same
            ' instance is shown again.
            If Cfg.ClientAllFunctionEnabled = 0 Then
                '製品マスタにデータがなければすべて可能
                KariMode = 3

            Else
                '   製品マスタ判定
                Select Case Cfg.ClientEditon

                    Case 0
                        'ミニ
                        KariMode = 0

                    Case 1
                        'フル
                        KariMode = 1

                    Case 2
                        'フル
                        KariMode = 2

                    Case 3
                        'フル
                        KariMode = 3

                End Select

            End If


            ' Mode 0 shows buttons 1 and 5, modes 1 and 2 show buttons 1 to 5, and mode 3 shows
            ' all seven. Any other mode leaves the visibility set in the designer.
            Select Case KariMode
                Case 0
                    '一般モード
                    Me.Button1.Visible = True
                    Me.Button2.Visible = False
                    Me.Button3.Visible = False
                    Me.Button4.Visible = False

                    Me.Button5.Visible = True
                    Me.Button6.Visible = False
                    Me.Button7.Visible = False

                Case 1
                    '一般モード
                    Me.Button1.Visible = True
                    Me.Button2.Visible = True
                    Me.Button3.Visible = True
                    Me.Button4.Visible = True

                    Me.Button5.Visible = True
                    Me.Button6.Visible = False
                    Me.Button7.Visible = False

                Case 2
                    '一般モード
                    Me.Button1.Visible = True
                    Me.Button2.Visible = True
                    Me.Button3.Visible = True
                    Me.Button4.Visible = True

                    Me.Button5.Visible = True
                    Me.Button6.Visible = False
                    Me.Button7.Visible = False

                Case 3
                    '高度モード
                    Me.Button1.Visible = True
                    Me.Button2.Visible = True
                    Me.Button3.Visible = True
                    Me.Button4.Visible = True

                    Me.Button5.Visible = True
                    Me.Button6.Visible = True
                    Me.Button7.Visible = True


                Case Else


            End Select


            '共通項目
            Me.Button99.Visible = True 'もどる

            ' Starts the shared flag at -1, so a caller sees -1 unless a choice in FunctionMenu
            ' sets it to 0. If an earlier step throws, this reset is skipped.
            Cfg.YesNo = -1

        Catch ErrInfo As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each accepted choice writes its number as a string into Cfg.WinStr(4), sets Cfg.YesNo to 0
    ''' and closes with OK. Choices 2 to 4 need KariMode above 0, and choices 6 and 7 need it above
    ''' 2. A refused choice or an unknown index does nothing, and the form stays open.
    ''' </summary>
    Private Sub FunctionMenu(Index As Short)
        '機能ボタン汎用。

        Select Case Index

            Case 1
                Cfg.WinStr(5 - 1) = "1"
                Cfg.YesNo = 0

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

            Case 2
                If KariMode > 0 Then
                    Cfg.WinStr(5 - 1) = "2"
                    Cfg.YesNo = 0

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If


            Case 3
                If KariMode > 0 Then
                    Cfg.WinStr(5 - 1) = "3"
                    Cfg.YesNo = 0

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If


            Case 4
                If KariMode > 0 Then
                    Cfg.WinStr(5 - 1) = "4"
                    Cfg.YesNo = 0

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If


            Case 5
                'カルテ頭書き印刷
                Cfg.WinStr(5 - 1) = "5"
                Cfg.YesNo = 0

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

            Case 6
                'バーコードの印刷(個別)
                If KariMode > 2 Then
                    Cfg.WinStr(5 - 1) = "6"
                    Cfg.YesNo = 0

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Case 7
                If KariMode > 2 Then
                    Cfg.WinStr(5 - 1) = "7"
                    Cfg.YesNo = 0

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Case 99
                'もどる
                Cfg.YesNo = -1

                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()

        End Select


    End Sub


    ''' <summary>
    ''' Holds the edition level 0 to 3, computed in Load and read by FunctionMenu. It is declared
    ''' with Dim at class level, so it is private to the form.
    ''' </summary>
    Dim KariMode As Integer


    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(sender As Object, e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(sender As Object, e As System.EventArgs) Handles Button4.Click
        FunctionMenu(4)
    End Sub

    Private Sub Button5_Click(sender As Object, e As System.EventArgs) Handles Button5.Click
        FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(sender As Object, e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub

    Private Sub Button7_Click(sender As Object, e As System.EventArgs) Handles Button7.Click
        FunctionMenu(7)
    End Sub

    Private Sub Button99_Click(sender As Object, e As System.EventArgs) Handles Button99.Click
        FunctionMenu(99)
    End Sub


End Class
