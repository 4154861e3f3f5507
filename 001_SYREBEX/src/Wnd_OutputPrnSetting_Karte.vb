''' <summary>
''' カルテ頭書きの印刷設定。プリンタ・用紙・向き・余白・文字の向きを Cfg.PrnKarte* に登録する。
''' </summary>
Public Class Wnd_OutputPrnSetting_Karte

    Dim WNDNAME As String = "カルテ頭書きの印刷設定"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    '-------------------------------------------------------------------------------
    '　キーボードの入力制御
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Karte_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' This works while a text box has focus thanks to KeyPreview. F4 chooses the printer, F7
        ' saves, and F9 or Esc closes unless Shift+Ctrl are also held.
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
    Private Sub Wnd_OutputPrnSetting_Karte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　フォーム起動
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Karte_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ProductMode_SetIcon()
        Call Data_Init()                                                    '入力項目の初期化
        Call WindowExitDisable(Me)                                          'ウィンドウ右上の終了ボタン削除
        Call WndButtonInitialize(Me, 1)                                     'フォーム上の全ボタンをMeButtonColorに初期化する
        Me.KeyPreview = True
        Me.ActiveControl = TextBox1
    End Sub

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    '　画面項目初期化
    '-------------------------------------------------------------------------------
    Private Sub Data_Init()
        ' The paper is resolved against the printer just shown. A saved paper name that the
        ' printer does not list is replaced by whatever PrnGetEnabledKarteSize returns.
        PrnLbl.Text = PrnGetEnabledPrinter(Cfg.PrnKarte)
        SizeLbl.Text = PrnGetEnabledKarteSize(PrnLbl.Text, Cfg.PrnKarteSize)
        ' Orientation and text direction appear as numbers, 1 or 2, the same range that
        ' FunctionMenu enforces.
        TextBox1.Text = Cfg.PrnKartePort.ToString
        TextBox2.Text = Cfg.PrnKarteTopM.ToString
        TextBox3.Text = Cfg.PrnKarteLeftM.ToString
        TextBox4.Text = Cfg.PrnKarteMojiPort.ToString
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

    ''' <summary>
    ''' 1:登録  2:閉じる  3:プリンタの選択  4:用紙の選択
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' Val turns blank or non-numeric text into 0, which fails these range checks. The
                ' margin boxes have no check and save any number as Single.
                If Val(TextBox1.Text) < 1 Or Val(TextBox1.Text) > 2 Then
                    Call SX_Msgbox("用紙の向きは 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox1.Focus()
                    Exit Sub
                End If
                If Val(TextBox4.Text) < 1 Or Val(TextBox4.Text) > 2 Then
                    Call SX_Msgbox("文字の向きは 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox4.Focus()
                    Exit Sub
                End If
                ' Nothing is written until both checks pass, so a rejected entry leaves all of
                ' Cfg.PrnKarte* untouched.
                Cfg.PrnKarte = PrnLbl.Text
                Cfg.PrnKarteSize = SizeLbl.Text
                Cfg.PrnKartePort = CInt(Val(TextBox1.Text))
                Cfg.PrnKarteTopM = CSng(Val(TextBox2.Text))
                Cfg.PrnKarteLeftM = CSng(Val(TextBox3.Text))
                Cfg.PrnKarteMojiPort = CInt(Val(TextBox4.Text))
                ' 印刷側（顧客リスト）は設定済み（0 以外）になるまで印刷しない
                Cfg.PrnKarteSetting = 1
                ' The caller receives OK only on this path, while closing through option 2 gives
                ' Cancel.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                ' Choosing a printer changes only the screen. Cfg.PrnKarte changes when option 1
                ' saves.
                Dim Wnd As New Wnd_OutputPrnSelect
                If Wnd.ShowDialog(Me, PrnLbl.Text) = Windows.Forms.DialogResult.OK Then
                    PrnLbl.Text = Cfg.WinStr(2)
                    ' 用紙名はプリンタごとに違うので、選び直したプリンタの用紙にする
                    SizeLbl.Text = PrnGetEnabledKarteSize(PrnLbl.Text, SizeLbl.Text)
                End If
            Case 4
                ' The paper list is taken for the printer currently shown. The chosen name returns
                ' through Cfg.WinStr(2) and replaces SizeLbl only on OK.
                Dim Wnd As New Wnd_OutputPrnSizeSelect
                If Wnd.ShowDialog(Me, PrnLbl.Text, SizeLbl.Text) = Windows.Forms.DialogResult.OK Then
                    SizeLbl.Text = Cfg.WinStr(2)
                End If
        End Select
    End Sub

End Class
