''' <summary>
''' レシートプリンタの設定。使用・機種・接続（1:プリンタ 2:ファイル 3:シリアル 4:IP）と接続先・余白と桁数・印字する文字と項目・フォント・用紙カット・印刷する場面を Cfg.ResheetPrn_* に登録する。
''' </summary>
Public Class Wnd_OutputPrnSetting_Res1

    Dim WNDNAME As String = "レシートプリンタの設定"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    '-------------------------------------------------------------------------------
    '　キーボードの入力制御
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Res1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Up/Down/Enter move through tab stops without wrapping, F4 picks the printer, F7
        ' registers, and F9/Esc closes unless Shift and Control are both held, which recentres the
        ' window instead.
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
    Private Sub Wnd_OutputPrnSetting_Res1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　フォーム起動
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Res1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ProductMode_SetIcon()
        Call Data_Init()                                                    '入力項目の初期化
        Call WindowExitDisable(Me)                                          'ウィンドウ右上の終了ボタン削除
        Call WndButtonInitialize(Me, 1)                                     'フォーム上の全ボタンをMeButtonColorに初期化する
        ' KeyPreview lets the form's KeyDown and KeyPress see keys before the focused TextBox
        ' does; the keyboard commands depend on it.
        Me.KeyPreview = True
        Me.ActiveControl = TextBox1
    End Sub

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    '　画面項目初期化
    '-------------------------------------------------------------------------------
    Private Sub Data_Init()
        With Cfg
            TextBox1.Text = .ResheetPrn.ToString
            ' Assigning TextBox2 fires TextBox2_TextChanged, which fills MachineLbl with the list
            ' entry for this number, so the machine name is shown as soon as the form opens.
            TextBox2.Text = MachineNo(.ResheetPrn_Machine).ToString
            TextBox3.Text = .ResheetPrn_Connect.ToString
            TextBox4.Text = .ResheetPrn_Printer
            ' PortTxt is cleared first and filled only for a stored port above 0, so a saved 0
            ' shows as blank; registration turns a blank back into 0 through Val.
            PortTxt.Text = ""
            If .ResheetPrn_Com > 0 Then PortTxt.Text = .ResheetPrn_Com.ToString
            TextBox5.Text = .ResheetPrn_Baudrate
            TextBox6.Text = .ResheetPrn_ParityBit
            TextBox7.Text = .ResheetPrn_DataBit
            TextBox8.Text = .ResheetPrn_StopBit
            TextBox9.Text = .ResheetPrn_HandShake
            TextBox10.Text = .ResheetPrn_IPAddr
            TextBox11.Text = .ResheetPrn_IPPort.ToString
            TextBox12.Text = .ResheetPrn_TopM.ToString
            TextBox13.Text = .ResheetPrn_LeftM.ToString
            TextBox14.Text = .ResheetPrn_MaxH.ToString
            TextBox15.Text = .ResheetPrn_RefLine.ToString
            TextBox16.Text = .ResheetPrn_CutMode
            FontLbl.Text = .ResheetPrn_Font
            TextBox17.Text = .ResheetPrn_Text0
            TextBox18.Text = .ResheetPrn_Text1
            TextBox19.Text = .ResheetPrn_Text2
            TextBox20.Text = .ResheetPrn_Text3
            TextBox21.Text = .ResheetPrn_Text4
            TextBox22.Text = .ResheetPrn_Text5
            TextBox23.Text = .ResheetPrn_Text6
            TextBox24.Text = .ResheetPrn_Text7
            TextBox25.Text = .ResheetPrn_Text8
            TextBox26.Text = .ResheetPrn_Text9
            TextBox27.Text = .ResheetPrn_TextA
            TextBox28.Text = .ResheetPrn_Text0Mode.ToString
            TextBox29.Text = .ResheetPrn_Text1Mode.ToString
            TextBox30.Text = .ResheetPrn_Text2Mode.ToString
            TextBox31.Text = .ResheetPrn_Text3Mode.ToString
            TextBox32.Text = .ResheetPrn_Text4Mode.ToString
            TextBox33.Text = .ResheetPrn_Text5Mode.ToString
            TextBox34.Text = .ResheetPrn_Text6Mode.ToString
            TextBox35.Text = .ResheetPrn_Text7Mode.ToString
            TextBox36.Text = .ResheetPrn_Text8Mode.ToString
            TextBox37.Text = .ResheetPrn_Text9Mode.ToString
            TextBox38.Text = .ResheetPrn_TextAMode.ToString
            TextBox39.Text = .ResheetPrn_Tks.ToString
            TextBox40.Text = .ResheetPrn_Staff.ToString
            TextBox41.Text = .ResheetPrn_DateTime.ToString
            TextBox42.Text = .ResheetPrn_Point.ToString
            TextBox43.Text = .ResheetPrn_UriMeisaiPrnMode.ToString
            TextBox44.Text = .ResheetPrn_TitlePrnMode.ToString
            TextBox45.Text = .ResheetPrn_HANToZEN.ToString
            TextBox46.Text = .ResheetPrn_Uri.ToString
            TextBox47.Text = .ResheetPrn_Pos.ToString
            TextBox48.Text = .ResheetPrn_Start.ToString
        End With
    End Sub

    ''' <summary>
    ''' 機種名の RSP_List での番号（1 から）。一覧にない名前は最後の「その他」。
    ''' </summary>
    Private Function MachineNo(ByVal Str As String) As Integer
        ' Array.IndexOf gives -1 for a missing name, which becomes 0 here. Example with a
        ' four-entry list: the third name gives index 2 and so 3, and an unknown name gives 0 and
        ' then 4. An empty list gives 0.
        Dim No As Integer = Array.IndexOf(RSP_List, Str) + 1
        If No = 0 Then No = RSP_List.Length
        Return No
    End Function

    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Val then CInt rounds a decimal entry, for example '2.6' to 3; blank or non-numeric text
        ' gives 0, which is out of range and leaves the label empty.
        Dim No As Integer = CInt(Val(TextBox2.Text))

        MachineLbl.Text = ""
        If No >= 1 And No <= RSP_List.Length Then MachineLbl.Text = RSP_List(No - 1)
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

    ''' <summary>
    ''' 1:登録  2:閉じる  3:プリンタの選択  4:COMポートの選択  5:フォントの選択
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim No As Integer
        Dim I As Integer

        Select Case Index
            Case 1
                ' 1:使う 2:使わない の欄（使用・カット・印字項目・場面）
                For Each I In New Integer() {1, 16, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48}
                    If Val(TextBox(I).Text) < 1 Or Val(TextBox(I).Text) > 2 Then
                        Call SX_Msgbox("この欄は 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                        ' Focus goes to the first failing box and the method returns before any
                        ' Cfg field is written, so registration is all or nothing.
                        TextBox(I).Focus()
                        Exit Sub
                    End If
                Next
                ' The machine number is checked against the current length of RSP_List, the same
                ' bound that MachineNo and TextBox2_TextChanged use.
                No = CInt(Val(TextBox2.Text))
                If No < 1 Or No > RSP_List.Length Then
                    Call SX_Msgbox("機種は 1～" & RSP_List.Length.ToString & " で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox2.Focus()
                    Exit Sub
                End If
                ' TextBox28 to TextBox38 hold the print modes, each paired with the text box
                ' eleven numbers below it, for example TextBox28 with TextBox17 for Text0.
                For I = 28 To 38
                    If Val(TextBox(I).Text) < 1 Or Val(TextBox(I).Text) > 4 Then
                        Call SX_Msgbox("文字の印字は 1～4 で設定してください。", 8, MSGBOXAPPNAME)
                        TextBox(I).Focus()
                        Exit Sub
                    End If
                Next
                ' The digits per line must be at least 1; the margins in TextBox12 and TextBox13
                ' and ResheetPrn_RefLine from TextBox15 are saved through Val without a range
                ' check.
                If Val(TextBox14.Text) < 1 Then
                    Call SX_Msgbox("１行の桁数は 1以上で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox14.Focus()
                    Exit Sub
                End If
                ' 使うときは接続ごとの送り先が要る
                If Val(TextBox1.Text) = 1 Then
                    ' The destination is checked only when the printer is in use; with TextBox1 at
                    ' 2 the connection box is saved as typed, even 0. Val gives a Double, so '1.5'
                    ' matches none of the cases and falls to Case Else.
                    Select Case Val(TextBox3.Text)
                        Case 1, 2
                            ' Connections 1 and 2 both take their destination from TextBox4, as a
                            ' printer name or a file name.
                            If TextBox4.Text.Length = 0 Then
                                Call SX_Msgbox("ﾌﾟﾘﾝﾀ(ﾌｧｲﾙ)を設定してください。", 8, MSGBOXAPPNAME)
                                TextBox4.Focus()
                                Exit Sub
                            End If
                        Case 3
                            If Val(PortTxt.Text) < 1 Then
                                Call SX_Msgbox("COMﾎﾟｰﾄ番号を設定してください。", 8, MSGBOXAPPNAME)
                                PortTxt.Focus()
                                Exit Sub
                            End If
                        Case 4
                            ' Only emptiness is checked; the IP address text is stored without any
                            ' format check.
                            If TextBox10.Text.Length = 0 Then
                                Call SX_Msgbox("IPｱﾄﾞﾚｽを設定してください。", 8, MSGBOXAPPNAME)
                                TextBox10.Focus()
                                Exit Sub
                            End If
                        Case Else
                            Call SX_Msgbox("接続は 1～4 で設定してください。", 8, MSGBOXAPPNAME)
                            TextBox3.Focus()
                            Exit Sub
                    End Select
                End If
                With Cfg
                    .ResheetPrn = CInt(Val(TextBox1.Text))
                    ' RSP_GetNo reads the machine name assigned on this line, so these two
                    ' assignments must stay in this order.
                    .ResheetPrn_Machine = RSP_List(No - 1)
                    .ResheetPrn_Machine_No = RSP_GetNo(.ResheetPrn_Machine)
                    .ResheetPrn_Connect = CInt(Val(TextBox3.Text))
                    .ResheetPrn_Printer = TextBox4.Text
                    .ResheetPrn_Com = CInt(Val(PortTxt.Text))
                    ' The serial settings and the IP address are stored as raw text; only the port
                    ' numbers go through Val.
                    .ResheetPrn_Baudrate = TextBox5.Text
                    .ResheetPrn_ParityBit = TextBox6.Text
                    .ResheetPrn_DataBit = TextBox7.Text
                    .ResheetPrn_StopBit = TextBox8.Text
                    .ResheetPrn_HandShake = TextBox9.Text
                    .ResheetPrn_IPAddr = TextBox10.Text
                    ' CInt raises an OverflowException when Val yields a number outside the
                    ' Integer range, for example a port typed as 99999999999.
                    .ResheetPrn_IPPort = CInt(Val(TextBox11.Text))
                    .ResheetPrn_TopM = CSng(Val(TextBox12.Text))
                    .ResheetPrn_LeftM = CSng(Val(TextBox13.Text))
                    .ResheetPrn_MaxH = CInt(Val(TextBox14.Text))
                    .ResheetPrn_RefLine = CInt(Val(TextBox15.Text))
                    ' The cut mode is kept as text but normalised through Val and CInt, so ' 1' or
                    ' '1.0' is stored as '1'.
                    .ResheetPrn_CutMode = CInt(Val(TextBox16.Text)).ToString
                    .ResheetPrn_Font = FontLbl.Text
                    .ResheetPrn_Text0 = TextBox17.Text
                    .ResheetPrn_Text1 = TextBox18.Text
                    .ResheetPrn_Text2 = TextBox19.Text
                    .ResheetPrn_Text3 = TextBox20.Text
                    .ResheetPrn_Text4 = TextBox21.Text
                    .ResheetPrn_Text5 = TextBox22.Text
                    .ResheetPrn_Text6 = TextBox23.Text
                    .ResheetPrn_Text7 = TextBox24.Text
                    .ResheetPrn_Text8 = TextBox25.Text
                    .ResheetPrn_Text9 = TextBox26.Text
                    .ResheetPrn_TextA = TextBox27.Text
                    .ResheetPrn_Text0Mode = CInt(Val(TextBox28.Text))
                    .ResheetPrn_Text1Mode = CInt(Val(TextBox29.Text))
                    .ResheetPrn_Text2Mode = CInt(Val(TextBox30.Text))
                    .ResheetPrn_Text3Mode = CInt(Val(TextBox31.Text))
                    .ResheetPrn_Text4Mode = CInt(Val(TextBox32.Text))
                    .ResheetPrn_Text5Mode = CInt(Val(TextBox33.Text))
                    .ResheetPrn_Text6Mode = CInt(Val(TextBox34.Text))
                    .ResheetPrn_Text7Mode = CInt(Val(TextBox35.Text))
                    .ResheetPrn_Text8Mode = CInt(Val(TextBox36.Text))
                    .ResheetPrn_Text9Mode = CInt(Val(TextBox37.Text))
                    .ResheetPrn_TextAMode = CInt(Val(TextBox38.Text))
                    .ResheetPrn_Tks = CInt(Val(TextBox39.Text))
                    .ResheetPrn_Staff = CInt(Val(TextBox40.Text))
                    .ResheetPrn_DateTime = CInt(Val(TextBox41.Text))
                    .ResheetPrn_Point = CInt(Val(TextBox42.Text))
                    .ResheetPrn_UriMeisaiPrnMode = CInt(Val(TextBox43.Text))
                    .ResheetPrn_TitlePrnMode = CInt(Val(TextBox44.Text))
                    .ResheetPrn_HANToZEN = CInt(Val(TextBox45.Text))
                    .ResheetPrn_Uri = CInt(Val(TextBox46.Text))
                    .ResheetPrn_Pos = CInt(Val(TextBox47.Text))
                    .ResheetPrn_Start = CInt(Val(TextBox48.Text))
                End With
                ' OK tells the caller that Cfg.ResheetPrn_* now holds the new values; case 2
                ' returns Cancel and leaves them unchanged.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                Dim Wnd As New Wnd_OutputPrnSelect
                ' The current text goes into the dialog; after OK the chosen name comes back
                ' through Cfg.WinStr(2) and replaces only the text box, not Cfg.
                If Wnd.ShowDialog(Me, TextBox4.Text) = Windows.Forms.DialogResult.OK Then
                    TextBox4.Text = Cfg.WinStr(2)
                End If
            Case 4
                Dim Wnd As New Wnd_OutputPortSelect
                ' The port dialog is given a name such as 'COM3', or just 'COM' when PortTxt is
                ' blank; its answer goes through PortNo, so only the trailing number is kept.
                If Wnd.ShowDialog(Me, "COM" & PortTxt.Text) = Windows.Forms.DialogResult.OK Then
                    PortTxt.Text = PortNo(Cfg.WinStr(2)).ToString
                End If
            Case 5
                Dim Wnd As New Wnd_OutputFontSelect
                ' The font name is held in FontLbl rather than in a text box and is saved from it
                ' on registration.
                If Wnd.ShowDialog(Me, FontLbl.Text) = Windows.Forms.DialogResult.OK Then
                    FontLbl.Text = Cfg.WinStr(2)
                End If
        End Select
    End Sub

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Controls looks the control up by its Name among the form's direct children, which lets
        ' the validation loops address boxes by number; it returns Nothing when no control has
        ' that name.
        TextBox = Controls("TextBox" & index.ToString)
    End Function

    ''' <summary>
    ''' ポート名の末尾の番号（"COM3" は 3、"/dev/ttyS0" は 0）。番号がなければ 0。
    ''' </summary>
    Private Function PortNo(ByVal Str As String) As Integer
        ' The pattern takes the run of digits at the very end, so 'COM12' gives 12, while 'COM3:'
        ' ends in a non-digit and gives 0.
        Dim M As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Str, "[0-9]+$")
        If M.Success = False Then Return 0
        Return CInt(Val(M.Value))
    End Function

End Class
