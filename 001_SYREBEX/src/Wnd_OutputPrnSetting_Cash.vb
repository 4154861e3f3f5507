''' <summary>
''' キャッシュドロアの設定。使用・機種・COMポートと通信設定・開くコマンド・開く場面を Cfg.CashDrawer* に登録する。
''' </summary>
Public Class Wnd_OutputPrnSetting_Cash

    Dim WNDNAME As String = "キャッシュドロアの設定"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"
    ''' <summary>
    ''' Load holds this at 0 while Data_Init fills the boxes. TextBox2's TextChanged then shows only
    ''' the machine name and does not replace the saved communication settings with the machine
    ''' defaults. After Load it is 1, so a change made by the user loads those defaults.
    ''' </summary>
    Dim DataSet As Integer                         '0:画面の初期化中（機種の既定値を入れない）

    '-------------------------------------------------------------------------------
    '　キーボードの入力制御
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Cash_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview, set in Load, lets these keys work while a text box has focus. F4 opens the
        ' port choice and F7 saves.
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
    Private Sub Wnd_OutputPrnSetting_Cash_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　フォーム起動
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Cash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ProductMode_SetIcon()
        ' The order matters here: DataSet must be 0 before Data_Init and 1 after it.
        DataSet = 0
        Call Data_Init()                                                    '入力項目の初期化
        DataSet = 1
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
        TextBox1.Text = Cfg.CashDrawer.ToString
        ' The saved name is shown as its 1-based position in CashDrawerList.
        TextBox2.Text = MachineNo(Cfg.CashDrawer_Machine).ToString
        PortTxt.Text = ""
        ' A port of 0 or less is shown as a blank box rather than "0".
        If Cfg.CashDrawer_Com > 0 Then PortTxt.Text = Cfg.CashDrawer_Com.ToString
        TextBox3.Text = Cfg.CashDrawer_Baudrate
        TextBox4.Text = Cfg.CashDrawer_ParityBit
        TextBox5.Text = Cfg.CashDrawer_DataBit
        TextBox6.Text = Cfg.CashDrawer_StopBit
        TextBox7.Text = Cfg.CashDrawer_HandShake
        TextBox8.Text = Cfg.CashDrawer_Command
        TextBox9.Text = Cfg.CashDrawer_Uri.ToString
        TextBox10.Text = Cfg.CashDrawer_Pos.ToString
        TextBox11.Text = Cfg.CashDrawer_Start.ToString
    End Sub

    ''' <summary>
    ''' 機種名の CashDrawerList での番号（1 から）。一覧にない名前は最後の「その他」。
    ''' </summary>
    Private Function MachineNo(ByVal Str As String) As Integer
        ' IndexOf returns -1 when the name is not found, which becomes 0 and is then replaced by
        ' the list length. With five entries, an unknown name gives 5 and the third entry gives 3.
        Dim No As Integer = Array.IndexOf(CashDrawerList, Str) + 1
        If No = 0 Then No = CashDrawerList.Length
        Return No
    End Function

    ''' <summary>
    ''' 機種を変えたら、その機種の通信設定とコマンドを入れ直す
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Blank or non-numeric text gives 0. That clears the name label and stops before any
        ' defaults are loaded.
        Dim No As Integer = CInt(Val(TextBox2.Text))
        Dim D As CASHDRAWERSETTINGTYPE

        MachineLbl.Text = ""
        If No < 1 Or No > CashDrawerList.Length Then Exit Sub
        MachineLbl.Text = CashDrawerList(No - 1)
        If DataSet = 0 Then Exit Sub
        D = CashDrawerInitSettingGet(CashDrawerList(No - 1))
        TextBox3.Text = D.BaudRate
        TextBox4.Text = D.ParityBit
        TextBox5.Text = D.DataBit
        TextBox6.Text = D.StopBit
        TextBox7.Text = D.HandShake
        TextBox8.Text = D.CommandStr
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
    ''' 1:登録  2:閉じる  3:COMポートの選択
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim No As Integer

        Select Case Index
            Case 1
                ' Each check focuses the box to correct and stops, so nothing reaches Cfg unless
                ' every check passes.
                If Val(TextBox1.Text) < 1 Or Val(TextBox1.Text) > 2 Then
                    Call SX_Msgbox("キャッシュドロアの使用は 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox1.Focus()
                    Exit Sub
                End If
                No = CInt(Val(TextBox2.Text))
                If No < 1 Or No > CashDrawerList.Length Then
                    Call SX_Msgbox("機種は 1～" & CashDrawerList.Length.ToString & " で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox2.Focus()
                    Exit Sub
                End If
                ' A port is required only when the drawer's use setting is 1. Otherwise a blank
                ' port is saved as 0.
                If Val(TextBox1.Text) = 1 And Val(PortTxt.Text) < 1 Then
                    Call SX_Msgbox("COMﾎﾟｰﾄ番号を設定してください。", 8, MSGBOXAPPNAME)
                    PortTxt.Focus()
                    Exit Sub
                End If
                If Val(TextBox9.Text) < 1 Or Val(TextBox9.Text) > 2 Or Val(TextBox10.Text) < 1 Or Val(TextBox10.Text) > 2 Then
                    Call SX_Msgbox("売上伝票・miniPOSは 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox9.Focus()
                    Exit Sub
                End If
                If Val(TextBox11.Text) < 1 Or Val(TextBox11.Text) > 2 Then
                    Call SX_Msgbox("起動時の動作は 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox11.Focus()
                    Exit Sub
                End If
                Cfg.CashDrawer = CInt(Val(TextBox1.Text))
                ' The machine name comes from the list by number, not from the label. It must be
                ' stored first because the next two lines derive the machine number and connection
                ' type from Cfg.CashDrawer_Machine.
                Cfg.CashDrawer_Machine = CashDrawerList(No - 1)
                Cfg.CashDrawer_Machine_No = CashDrawerGetNo(Cfg.CashDrawer_Machine)
                Cfg.CashDrawer_Connect = CashDrawerInitSettingGet(Cfg.CashDrawer_Machine).Connect
                Cfg.CashDrawer_Com = CInt(Val(PortTxt.Text))
                ' The communication fields are saved as typed, without any check.
                Cfg.CashDrawer_Baudrate = TextBox3.Text
                Cfg.CashDrawer_ParityBit = TextBox4.Text
                Cfg.CashDrawer_DataBit = TextBox5.Text
                Cfg.CashDrawer_StopBit = TextBox6.Text
                Cfg.CashDrawer_HandShake = TextBox7.Text
                Cfg.CashDrawer_Command = TextBox8.Text
                Cfg.CashDrawer_Uri = CInt(Val(TextBox9.Text))
                Cfg.CashDrawer_Pos = CInt(Val(TextBox10.Text))
                Cfg.CashDrawer_Start = CInt(Val(TextBox11.Text))
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                Dim Wnd As New Wnd_OutputPortSelect
                ' The current number is passed as "COMn". On OK the chosen port name from
                ' Cfg.WinStr(2) is reduced to its trailing number.
                If Wnd.ShowDialog(Me, "COM" & PortTxt.Text) = Windows.Forms.DialogResult.OK Then
                    PortTxt.Text = PortNo(Cfg.WinStr(2)).ToString
                End If
        End Select
    End Sub

    ''' <summary>
    ''' ポート名の末尾の番号（"COM3" は 3、"/dev/ttyS0" は 0）。番号がなければ 0。
    ''' </summary>
    Private Function PortNo(ByVal Str As String) As Integer
        ' Only the digits at the very end count. "COM12" gives 12, while "COM" or "/dev/ttyUSB"
        ' gives 0. A digit run larger than Integer makes CInt throw.
        Dim M As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Str, "[0-9]+$")
        If M.Success = False Then Return 0
        Return CInt(Val(M.Value))
    End Function

End Class
