''' <summary>
''' A modal menu window that turns function-key presses and button clicks into a numeric index and
''' sends every choice through FunctionMenu. Indexes 12 to 14 open a printer-position routine or a
''' secondary dialog and leave the menu open. Index 15 first asks for confirmation. Index 99 closes
''' with Cancel, and any other index is written to Cfg.WinStr(4) before the window closes with OK,
''' so the caller reads the chosen index after its ShowDialog returns. Load prepares the icon, tab
''' order, disabled close box and button captions, and turns on KeyPreview so the form's KeyDown
''' handler sees the keys.
''' </summary>
Public Class Wnd_MainSub
    Private Sub Wnd_MainSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Index As Integer
        Index = 0

        ' Plain F1 to F8 give indexes 1 to 8. Shift with F1, F2, F3, F5, F6, F7 or F8 gives 9, 10,
        ' 11, 12, 13, 14 or 15, and Shift+F4 has no index. For example, Shift+F6 reaches
        ' FunctionMenu(13) and opens the data maintenance dialog. Escape and F9 both give 99, and
        ' arrows, Return, paging keys and every other key jump to KeyDownNext and do nothing.
        Select Case e.KeyCode
            Case Keys.Escape : FunctionMenu(99)

                                                                                    '### KEYIN JUDGE ================================
            Case Keys.Up : GoTo KeyDownNext
            Case Keys.Down : GoTo KeyDownNext

            Case Keys.Return : GoTo KeyDownNext
                                                                                    '### KEYIN FIX ==================================

            Case Keys.PageUp : GoTo KeyDownNext
            Case Keys.PageDown : GoTo KeyDownNext

                                                                                    '### PF ALL FUNCTION CHECK-- ======================

            Case Keys.F1
                ' KeyData holds the key code together with the modifier flags, so masking with
                ' Keys.Shift tests Shift whether or not Ctrl or Alt is also held. For example,
                ' Ctrl+Shift+F1 still gives 9.
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(9)
                Else
                    FunctionMenu(1)
                End If
                                                                                    '@@@@@=END
            Case Keys.F2
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(10)
                Else
                    FunctionMenu(2)
                End If

                                                                                    '@@@@@=END
            Case Keys.F3
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(11)
                Else
                    FunctionMenu(3)
                End If

                                                                                    '@@@@@=END
            Case Keys.F4
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    GoTo KeyDownNext
                Else
                    FunctionMenu(4)
                End If

                                                                                    '@@@@@=END
            Case Keys.F5
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(12)
                Else
                    FunctionMenu(5)
                End If

                                                                                    '@@@@@=END
            Case Keys.F6
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(13)
                Else
                    FunctionMenu(6)
                End If

                                                                                    '@@@@@=END
            Case Keys.F7
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(14)
                Else
                    FunctionMenu(7)
                End If

                                                                                    '@@@@@=END
            Case Keys.F8
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(15)
                Else
                    FunctionMenu(8)
                End If

                                                                                    '@@@@@=END
            Case Keys.F9
                ' Both modifiers must be down to recenter the window. Ctrl+F9 or Shift+F9 alone
                ' fails the test and closes the menu through index 99.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If

                                                                                    '@@@@@=END
            Case Else : GoTo KeyDownNext
        End Select
' Each GoTo path lands here and leaves without acting on the key.
KeyDownNext:
        Exit Sub
    End Sub
    '########################################################################################################################
    '機能      :KeyPressイベントプロシージャ
    '
    '返り値    :なし
    '
    '機能説明  :KeyPressイベントプロシージャ
    '
    '備考      :
    '
    '########################################################################################################################
    Private Sub Wnd_MainSub_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        'ENTERキーの処理
        If e.KeyChar = ChrW(Keys.Return) Then e.Handled = True

        'ESCキーの処理
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True

    End Sub

    '########################################################################################################################
    '機能      :ロード処理
    '
    '返り値    :なし
    '
    '機能説明  :フォームロード時の処理
    '
    '備考      :
    '
    '########################################################################################################################
    Private Sub Wnd_MainSub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If any step here throws, the exception is swallowed and the window still opens, with the
        ' cursor, KeyPreview and Cfg.YesNo set in the Catch as they are at the end of the Try.
        Try
            ' The wait cursor stays up until either the end of the Try or the Catch restores the
            ' default.
            Me.Cursor = Cursors.WaitCursor

            '共通設定================================================================================================
            Icon = ProductMode_SetIcon()            'ICON

            ' The close box is disabled, so leaving the window depends on the Escape, F9 or
            ' Button99 path to index 99, or on choosing a function.
            Call SetWndTabs(Me)                     'TAB順設定
            Call WindowExitDisable(Me)              '閉じるボタンを禁止する

            ' ボタン名称設定
            Call WndButtonInitialize(Me, 0)

            'ファンクション設定======================================================================================

            Me.Cursor = Cursors.Default
            ' Without this, an F-key pressed while a button has focus would go to that button, and
            ' the form's KeyDown mapping would not run.
            KeyPreview = True                       '全てのイベントプロシージャーでキー入力を取得する
            ' This flag ends up True whether the setup steps succeed or throw.
            Cfg.YesNo = True

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            KeyPreview = True
            Cfg.YesNo = True
        End Try
    End Sub

    '########################################################################################################################
    '機能      :ファンクションメニュー処理
    '
    '返り値    :なし
    '
    '機能説明  :ファンクションメニュー処理
    '
    '備考      :
    '
    '########################################################################################################################
    Private Sub FunctionMenu(ByVal Index As Short)

        ' Both child forms are created on every call, even when the index shows neither of them.
        ' Both are disposed after the Select, so a shown dialog is released once its ShowDialog
        ' returns.
        Dim DataMentForm As New Wnd_MainSub_DataMent
        Dim SysForm As New Wnd_MainSub_Sys

        Select Case Index
            ' Each of the three cases here passes the menu's Top and its Left moved 200 to the
            ' left, and the menu stays open afterwards.
            Case 12 : Call ProductMode_MainSub_Prn(Me, Top, Left - 200)                                 'プリンタ位置設定
                                                                                    '@@@@@=END
            Case 13 : DataMentForm.ShowDialog(Me, Top, Left - 200)  'データメンテナンス
                                                                                    '@@@@@=END
            Case 14 : SysForm.ShowDialog(Me, Top, Left - 200)                       'その他システム設定
                                                                                    '@@@@@=END
            Case 15

                '最新版ダウンロード
                If SX_Msgbox("最新版のソフトウェアをダウンロードします" & vbCr & "今すぐ最新版を確認しますか？", 5, APPNAME) = 64 Then
                    ' Index 15 is recorded and the menu closed only when SX_Msgbox returns 64.
                    ' With any other reply the menu stays open and Cfg.WinStr(4) is unchanged.
                    Cfg.WinStr(4) = Index.ToString
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
                                                                                    '@@@@@=END
            Case 99                                                                 '終了はキャンセル扱い
                ' Cancel leaves Cfg.WinStr(4) untouched here, so a caller must check DialogResult
                ' before reading it.
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                                                                                    '@@@@@=END
            Case Else
                ' The index is stored as text; for example, F3 or Button3 stores "3" and Shift+F1
                ' or Button9 stores "9".
                Cfg.WinStr(4) = Index.ToString
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
        End Select
        ' Disposal also runs on the paths that closed the menu, since Close returns here before
        ' the Sub ends.
        DataMentForm.Dispose()
        SysForm.Dispose()
    End Sub

    ''' <summary>
    ''' Each button passes the same index as its key: Button1 to Button8 match F1 to F8, and Button9
    ''' to Button15 match the Shift combinations listed in KeyDown.
    ''' </summary>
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
        FunctionMenu(6)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(7)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        FunctionMenu(8)
    End Sub

    ''' <summary>
    ''' Button99 behaves the same as Escape or a plain F9 and closes the menu as Cancel.
    ''' </summary>
    Private Sub Button99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button99.Click
        FunctionMenu(99)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(9)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        FunctionMenu(10)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        FunctionMenu(11)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        FunctionMenu(12)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        FunctionMenu(13)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        FunctionMenu(14)
    End Sub

    ''' <summary>
    ''' Button15 goes through the same confirmation prompt as Shift+F8 before anything is recorded.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        FunctionMenu(15)
    End Sub

End Class
