''' <summary>
''' 一般帳票（一覧表）の印刷設定。プリンタ・余白・１頁の行数・文字の大きさを Cfg.PrnPublic* に登録する。
''' </summary>
Public Class Wnd_OutputPrnSetting_Pub

    Dim WNDNAME As String = "一般帳票の印刷設定"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    '-------------------------------------------------------------------------------
    '　キーボードの入力制御
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Pub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyCode drops the modifier keys, so Ctrl+Shift+F9 or Ctrl+Shift+Esc still reach the
        ' F9/Escape branch, where KeyData is then tested for both modifiers.
        Select Case e.KeyCode
            Case Keys.Up
                ' Up, Down and Enter walk the tab order among tab-stop controls only; the last
                ' argument False makes focus stop at the first or last control instead of wrapping
                ' round.
                Me.SelectNextControl(Me.ActiveControl, False, True, False, False)
            Case Keys.Down, Keys.Return
                Me.SelectNextControl(Me.ActiveControl, True, True, False, False)
            Case Keys.F4
                ' F4, F7 and F9/Esc run the same actions as Button3, Button1 and Button2, all
                ' through FunctionMenu, so keyboard and mouse share one code path.
                Call FunctionMenu(3)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9, Keys.Escape
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    ' With both Shift and Control held the key only recentres the window; without
                    ' them it closes the form as a cancel.
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select
    End Sub

    '-------------------------------------------------------------------------------
    '　入力キーチェック（Enter・ESCキーでの警告音を抑止）
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Pub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　フォーム起動
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Pub_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ProductMode_SetIcon()
        Call Data_Init()                                                    '入力項目の初期化
        Call WindowExitDisable(Me)                                          'ウィンドウ右上の終了ボタン削除
        Call WndButtonInitialize(Me, 1)                                     'フォーム上の全ボタンをMeButtonColorに初期化する
        ' Without KeyPreview the focused TextBox would get the keys first, and the form's KeyDown
        ' and KeyPress handlers would not see arrows, function keys, Enter or Escape.
        Me.KeyPreview = True
        Me.ActiveControl = TextBox1
    End Sub

    '-------------------------------------------------------------------------------
    '　画面項目初期化
    '-------------------------------------------------------------------------------
    Private Sub Data_Init()
        ' The label, not Cfg.PrnPublic, is what registration saves, so the printer changes only
        ' through the selection dialog on F4 or Button3.
        PrnLbl.Text = PrnGetEnabledPrinter(Cfg.PrnPublic)
        TextBox1.Text = Cfg.PrnPublicTopM.ToString
        TextBox2.Text = Cfg.PrnPublicLeftM.ToString
        TextBox3.Text = Cfg.PrnPublicLineMax.ToString
        TextBox4.Text = Cfg.PrnPublicFontSize.ToString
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

    ''' <summary>
    ''' 1:登録  2:閉じる  3:プリンタの選択
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' 行数・文字の大きさの 0 は標準（60行・12ポイント）
                If Val(TextBox3.Text) < 0 Then
                    Call SX_Msgbox("１頁の行数は 0以上で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox3.Focus()
                    Exit Sub
                End If
                If Val(TextBox4.Text) < 0 Then
                    Call SX_Msgbox("文字の大きさは 0以上で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox4.Focus()
                    Exit Sub
                End If
                ' Both checks run before the first write, so a rejected entry leaves every
                ' Cfg.PrnPublic* value as it was. The margins have no range check; for example
                ' '5mm' is saved as 5 and 'abc' as 0.
                Cfg.PrnPublic = PrnLbl.Text
                Cfg.PrnPublicTopM = CSng(Val(TextBox1.Text))
                Cfg.PrnPublicLeftM = CSng(Val(TextBox2.Text))
                Cfg.PrnPublicLineMax = CSng(Val(TextBox3.Text))
                Cfg.PrnPublicFontSize = CSng(Val(TextBox4.Text))
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                ' Cancel returns without touching Cfg; only registration ends with OK.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                Dim Wnd As New Wnd_OutputPrnSelect
                ' The dialog is opened with the current label text, and after OK the chosen name
                ' is read from Cfg.WinStr(2). Cfg.PrnPublic itself is written only when
                ' registration runs.
                If Wnd.ShowDialog(Me, PrnLbl.Text) = Windows.Forms.DialogResult.OK Then
                    PrnLbl.Text = Cfg.WinStr(2)
                End If
        End Select
    End Sub

End Class
