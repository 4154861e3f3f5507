''' <summary>
''' タックシール（宛名シール）の印刷設定。プリンタ・用紙とシールの割付け・文字の向き・枚数を Cfg.PrnSeal* に登録する。
''' </summary>
Public Class Wnd_OutputPrnSetting_Seal

    Dim WNDNAME As String = "タックシールの印刷設定"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    '-------------------------------------------------------------------------------
    '　キーボードの入力制御
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Seal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyCode ignores modifiers, so Ctrl+Shift with F9 or Esc still enters the last branch,
        ' which recentres the window instead of closing.
        Select Case e.KeyCode
            Case Keys.Up
                Me.SelectNextControl(Me.ActiveControl, False, True, False, False)
            Case Keys.Down, Keys.Return
                Me.SelectNextControl(Me.ActiveControl, True, True, False, False)
            Case Keys.F4
                Call FunctionMenu(3)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9, Keys.Escape
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select
    End Sub

    '-------------------------------------------------------------------------------
    '　入力キーチェック（Enter・ESCキーでの警告音を抑止）
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Seal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　フォーム起動
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Seal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ProductMode_SetIcon()
        Call Data_Init()                                                    '入力項目の初期化
        Call WindowExitDisable(Me)                                          'ウィンドウ右上の終了ボタン削除
        Call WndButtonInitialize(Me, 1)                                     'フォーム上の全ボタンをMeButtonColorに初期化する
        ' KeyPreview routes keys to the form first, which the KeyDown and KeyPress handlers above
        ' depend on.
        Me.KeyPreview = True
        Me.ActiveControl = TextBox1
    End Sub

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    '　画面項目初期化
    '-------------------------------------------------------------------------------
    Private Sub Data_Init()
        ' PrnLbl holds the printer that registration will save; it changes only through the
        ' selection dialog on F4 or Button3.
        PrnLbl.Text = PrnGetEnabledPrinter(Cfg.PrnSeal)
        TextBox1.Text = Cfg.PrnSealPort.ToString
        TextBox2.Text = Cfg.PrnSealPaperSizeW.ToString
        TextBox3.Text = Cfg.PrnSealPaperSizeH.ToString
        TextBox4.Text = Cfg.PrnSealPaperSizeYM.ToString
        TextBox5.Text = Cfg.PrnSealPaperSizeTM.ToString
        TextBox6.Text = Cfg.PrnSealWidth.ToString
        TextBox7.Text = Cfg.PrnSealHeight.ToString
        TextBox8.Text = Cfg.PrnSealMojiPort.ToString
        TextBox9.Text = Cfg.PrnSealTopM.ToString
        TextBox10.Text = Cfg.PrnSealLeftM.ToString
        TextBox11.Text = Cfg.PrnSealCount.ToString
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
                ' Val turns blank or non-numeric text into 0, so an empty box fails every lower
                ' bound below; the method returns on the first failure, before any Cfg.PrnSeal*
                ' value is written.
                If Val(TextBox1.Text) < 1 Or Val(TextBox1.Text) > 2 Then
                    Call SX_Msgbox("用紙の向きは 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox1.Focus()
                    Exit Sub
                End If
                ' シール１枚の大きさ（用紙から余白を除いて列・段で割る）が 0 以下になる設定は受け付けない
                If Val(TextBox6.Text) < 1 Or Val(TextBox7.Text) < 1 Then
                    Call SX_Msgbox("横・縦の枚数は 1以上で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox6.Focus()
                    Exit Sub
                End If
                ' Each margin is taken off both edges. Example: width 210 with side margin 10
                ' leaves 190 and passes, while side margin 105 leaves 0 and is rejected. TextBox4
                ' pairs with the width and TextBox5 with the height.
                If Val(TextBox2.Text) - Val(TextBox4.Text) * 2 <= 0 Or Val(TextBox3.Text) - Val(TextBox5.Text) * 2 <= 0 Then
                    Call SX_Msgbox("用紙の大きさと余白を確認してください。", 8, MSGBOXAPPNAME)
                    TextBox2.Focus()
                    Exit Sub
                End If
                If Val(TextBox8.Text) < 1 Or Val(TextBox8.Text) > 2 Then
                    Call SX_Msgbox("文字の向きは 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox8.Focus()
                    Exit Sub
                End If
                ' The count per record must be at least 1; the offsets in TextBox9 and TextBox10
                ' are saved without a range check, so a blank becomes 0.
                If Val(TextBox11.Text) < 1 Then
                    Call SX_Msgbox("１件の枚数は 1以上で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox11.Focus()
                    Exit Sub
                End If
                Cfg.PrnSeal = PrnLbl.Text
                Cfg.PrnSealPort = CInt(Val(TextBox1.Text))
                ' The paper and margin sizes keep decimals as Single, so '210.5' is saved as
                ' 210.5.
                Cfg.PrnSealPaperSizeW = CSng(Val(TextBox2.Text))
                Cfg.PrnSealPaperSizeH = CSng(Val(TextBox3.Text))
                Cfg.PrnSealPaperSizeYM = CSng(Val(TextBox4.Text))
                Cfg.PrnSealPaperSizeTM = CSng(Val(TextBox5.Text))
                ' The counts across and down are stored as Single, while the two direction fields
                ' and the count per record go through CInt, which rounds, so '1.5' in TextBox11 is
                ' saved as 2.
                Cfg.PrnSealWidth = CSng(Val(TextBox6.Text))
                Cfg.PrnSealHeight = CSng(Val(TextBox7.Text))
                Cfg.PrnSealMojiPort = CInt(Val(TextBox8.Text))
                Cfg.PrnSealTopM = CSng(Val(TextBox9.Text))
                Cfg.PrnSealLeftM = CSng(Val(TextBox10.Text))
                Cfg.PrnSealCount = CInt(Val(TextBox11.Text))
                ' PrnSealSetting is set to 1 on every successful registration, whatever was
                ' entered.
                Cfg.PrnSealSetting = 1
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                ' Cancel returns without writing Cfg, so the caller keeps the old PrnSeal* values.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                Dim Wnd As New Wnd_OutputPrnSelect
                ' After OK the chosen printer is read from Cfg.WinStr(2); Cfg.PrnSeal is written
                ' only on registration.
                If Wnd.ShowDialog(Me, PrnLbl.Text) = Windows.Forms.DialogResult.OK Then
                    PrnLbl.Text = Cfg.WinStr(2)
                End If
        End Select
    End Sub

End Class
