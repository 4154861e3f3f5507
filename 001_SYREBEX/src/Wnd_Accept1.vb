''' <summary>
''' Runs the license activation dialog: it shows the trial status, takes a shop name in TextBox1 and
''' a license key in TextBox2, and closes with OK or Cancel after writing the choice into the shared
''' Cfg settings. Load wires the focus handlers and calls Data_Init, which compares an NTP time with
''' the stored first and last dates to decide whether the trial is still open. Keys, the three
''' buttons and F-keys all lead into FunctionMenu, where index 1 checks and registers a key, 2
''' cancels and 3 starts the free edition. Text boxes are reached by name through TextBox(n), and St
''' holds the index of the focused one for cursor movement.
''' </summary>
Public Class Wnd_Accept1

    ''' <summary>
    ''' Index of the text box that last got focus, set in TextBox_GotFocus and moved by the arrow
    ''' and Enter keys.
    ''' </summary>
    Private St As Integer
    Private EditFlag As Integer
    ''' <summary>
    ''' Modifier flags are 1 when held and 0 otherwise, refreshed at the end of KeyDown and in
    ''' KeyUp.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    Private TxtInitialize As Integer
    ''' <summary>
    ''' TxtStart and TxtEnd bound the text box indexes (1 to 2) that CursorMove may move between and
    ''' that get focus handlers.
    ''' </summary>
    Private TxtStart As Integer
    Private TxtEnd As Integer
    Private TxtBeforeStr As String
    Private wkBackColor As System.Drawing.Color
    Private CurrentDateTime As String
    ''' <summary>
    ''' 0 when the trial is still valid, -1 otherwise; set once in Data_Init.
    ''' </summary>
    Private ExpAcceptOK As Integer
    Private Sub Wnd_Accept1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' With KeyPreview on, the form sees these keys before the focused text box. The modifier
        ' flags read in this Select are still those left by the previous key event, because they
        ' are refreshed only after it.
        Select Case e.KeyCode
            Case Keys.Escape                         'ESCキー
                FunctionMenu(2)
            Case Keys.Up
                St = Bas_900VB6ConvenienceModule.CursorMove(St, Bas_900VB6ConvenienceModule.cursorMoveState.Up, TxtStart, TxtEnd)
                TextBox(St).Focus()
            Case Keys.Down
                ' If Shift or Alt was flagged, Down keeps focus on the same box instead of moving.
                If (Key_Shift = 1) Or (Key_Alt = 1) Then
                    TextBox(St).Focus()
                Else
                    St = Bas_900VB6ConvenienceModule.CursorMove(St, Bas_900VB6ConvenienceModule.cursorMoveState.Down, TxtStart, TxtEnd)           'EnterキーはDownキー
                    TextBox(St).Focus()
                End If
            Case Keys.Enter
                ' Key_Shift is passed as the direction, so Enter moves by whatever cursorMoveState
                ' value 0 or 1 means to CursorMove.
                St = Bas_900VB6ConvenienceModule.CursorMove(St, Key_Shift, TxtStart, TxtEnd)           'EnterキーはDownキー
                TextBox(St).Focus()
            Case Keys.PageUp, Keys.PageDown

            Case Keys.F1
                FunctionMenu(3)
            ' F2 toggles: with nothing selected it selects all; otherwise it clears the selection
            ' and puts the caret after the last character.
            Case Keys.F2                         '全選択
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9
                ' Shift+Ctrl+F9 only re-centres the window; plain F9 cancels like Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Bas_900VB6ConvenienceModule.WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.F4, Keys.End
            Case Keys.F11
            Case Keys.F12
            Case Keys.Left
            Case Keys.Right
            Case Keys.Prior
            Case Keys.Next
            Case Keys.Help
            Case Keys.Back
            Case Keys.Home
        End Select
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
    End Sub

    Private Sub Wnd_Accept1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter (13) and Escape (27) were already acted on in KeyDown; marking the character
        ' handled stops it from reaching the text box.
        If AscW(e.KeyChar) = 13 Then
            e.Handled = True
        End If
        If AscW(e.KeyChar) = 27 Then
            e.Handled = True
        End If
    End Sub
    Private Sub Wnd_Accept1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any exception during setup is swallowed, so the dialog still opens with whatever state was
    ''' reached.
    ''' </summary>
    Private Sub Wnd_Accept1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Cnt As Integer
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1
            TxtEnd = 2
            TxtInitialize = 1
            Bas_900VB6ConvenienceModule.SetWndTabs(Me)
            ' Focus handlers are attached by loop over TextBox1..TextBox2 because these boxes are
            ' looked up by name, not declared handlers.
            For Cnt = TxtStart To TxtEnd
                AddHandler TextBox(Cnt).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Cnt).LostFocus, AddressOf TextBox_LostFocus
            Next
            Bas_900VB6ConvenienceModule.WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)
            Data_Init()
            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            Me.ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception

        End Try

    End Sub

    'データ関連の初期化
    Private Sub Data_Init()
        ' Substring(0, 1) keeps only the first character of the literal, giving "6".
        Label1.Text = Bas_000Main.APPNAME & " Ver." & "6.041".Substring(0, 1) & " の ライセンス認証へようこそ"
        TextBox(1).Text = Cfg.ClientUserName
        TextBox(2).Text = ""
        PictureBox1.Image = ProductMode_SetPurchase()
        PictureBox1.Size = PictureBox1.Image.Size
        ' The link covers the whole label text, so a click anywhere on it yields PAYURL as
        ' LinkData.
        LinkLabel1.Links.Add(0, LinkLabel1.Text.Length, PAYURL)
        ExpAcceptOK = -1
        CurrentDateTime = Bas_900VB6ConvenienceModule.GetTimeFromNTP()
        ' The trial stays open only when both stored dates are not later than the NTP time
        ' (compared as text) and ChkDateInterval returns 0; otherwise ExpAcceptOK stays -1.
        If (Cfg.ClientFirstDate <= CurrentDateTime) And (Cfg.ClientLastDate <= CurrentDateTime) And (ChkDateInterval(CurrentDateTime) = 0) Then ExpAcceptOK = 0
        Label10.Text = "初回起動日"
        ' The first 10 characters of the first-run date are shown, dropping any time part.
        Label11.Text = Cfg.ClientFirstDate.Substring(0, 10)
        '使用期間を超えているか
        If ExpAcceptOK = 0 Then
            Label12.Text = GetDateInterval(Cfg.ClientFirstDate) & "まではﾗｲｾﾝｽｷｰで認証をしなくても全ての機能を"
            Label13.Text = "ご利用いただけます。"
        Else
            Label12.Text = (30).ToString & "日間の試用期間を超えました。"
            Label13.Text = "ﾌﾘｰ版以上の機能をお使いになる場合はﾗｲｾﾝｽをお求めください。"
        End If
        LinkLabel2.Text = Bas_000Main.APPNAME & " Ver6 について詳しい説明はこちら。"
        LinkLabel2.LinkBehavior = LinkBehavior.HoverUnderline
        LinkLabel2.Links.Add(0, LinkLabel2.Text.Length, INDEXPAGE)
        LinkLabel2.Visible = True
        Cfg.YesNo = True
    End Sub


    ''' <summary>
    ''' Index 1 registers a key, 2 cancels, 3 starts the free edition; each path that finishes sets
    ''' DialogResult before Close so the caller can tell them apart.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim L As Integer
        Dim WndAcceptMenu2 As New Wnd_Accept2
        ' Indexed by Cfg.ClientEditon: 0 is FREE, and LKeyChk results 1 to 3 map to LIGHT,
        ' STANDARD and PROFESSIONAL.
        Dim Editon() As String = {"FREE", "LIGHT", "STANDARD", "PROFESSIONAL"}
        Dim FTPChk As Integer
        Dim MS As String
        Select Case Index
            Case 1 '認証

                If TextBox(1).Text.Length = 0 Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("お店名を入力してください", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                End If
                If TextBox(2).Text.Length = 0 Then
                    ' An empty key is accepted only while ClientAllFunctionEnabled is 0; the
                    ' dialog then closes with OK, the name saved and the key cleared.
                    If Cfg.ClientAllFunctionEnabled = 0 Then
                        Bas_801SX_MsgboXBas.SX_Msgbox(Bas_000Main.GetDateInterval(Cfg.ClientFirstDate) & "までは無償で全ての機能がご利用いただけます", 4, APPNAME)
                        Cfg.ClientUserName = TextBox(1).Text
                        Cfg.ClientLicenceKey = ""
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                        Exit Sub
                    End If
                    Bas_801SX_MsgboXBas.SX_Msgbox("ライセンスキーを入力してください", 8, APPNAME)
                    TextBox(2).Focus()
                    Exit Sub
                End If
                L = LKeyChk(TextBox(2).Text)
                ' Cfg is updated before the online check, so name, key and edition stay set even
                ' if the check then fails.
                If (L = 1) Or (L = 2) Or (L = 3) Then
                    Cfg.ClientUserName = TextBox(1).Text
                    Cfg.ClientLicenceKey = TextBox(2).Text
                    Cfg.ClientEditon = L
                    FTPChk = -1
                    ' Online, the key must pass FTPLicenceChk before going on, and success is
                    ' saved with CfgWrite; offline (ChkInterNet not 0) the check is skipped and
                    ' FTPChk becomes 0 directly.
                    If ChkInterNet() = 0 Then
                        If FTPLicenceChk(TextBox(2).Text) = 0 Then
                            Cfg.ClientFTPAcceptChk = 1
                            CfgWrite()
                            FTPChk = 0
                        Else
                            Bas_801SX_MsgboXBas.SX_Msgbox("ﾗｲｾﾝｽｷｰ[" & TextBox(2).Text & "]は既に認証されています" & vbCr & _
                                                          "他のﾗｲｾﾝｽｷｰを入力するか、または info@vendor.example までメールにて" & vbCr & _
                                                          "認証解除を依頼してください。解除は正規ﾕｰｻﾞｰであることが確認" & vbCr & _
                                                          "されれば行われます。", 32, APPNAME & "(認証ｴﾗｰ)")
                        End If
                    Else
                        FTPChk = 0
                    End If
                    If FTPChk = 0 Then
                        ' The second dialog decides the outcome; if it does not return OK, this
                        ' dialog stays open.
                        If WndAcceptMenu2.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            Bas_801SX_MsgboXBas.SX_Msgbox("ありがとうございます。" & vbCr & Editon(Cfg.ClientEditon) & "のライセンス認証が完了しました", 4, APPNAME)
                            Me.DialogResult = System.Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    Else
                        TextBox(2).Focus()
                    End If


                Else
                    Bas_801SX_MsgboXBas.SX_Msgbox("正しいライセンスキーを入力してください", 8, APPNAME)
                    TextBox(2).Focus()
                End If


            Case 2 '中止
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3 'FREE版して無料で使う
                MS = "無料でお使いいただけるFREE版として起動します。"
                ' When ClientAllFunctionEnabled is not 0, the trial-end notice is sent once per
                ' user: a missing or empty registry value gives Val of 0, and writing "1"
                ' afterwards stops later sends.
                If Cfg.ClientAllFunctionEnabled = 0 Then
                    MS = MS & vbCr & "(" & GetDateInterval(Cfg.ClientFirstDate) & "までは無償で全ての機能がご利用いただけます)"
                Else
                    'レジストリに使用履歴があるかどうか
                    If Val(_getini("SOFTWARE\MITEBEX\HM6", "USEEND")) = 0 Then
                        '終了メール送信
                        sendInformation()
                        _putini("SOFTWARE\MITEBEX\HM6", "USEEND", "1")
                    End If
                End If
                Bas_801SX_MsgboXBas.SX_Msgbox(MS, 32, APPNAME)
                Cfg.ClientUserName = TextBox(1).Text
                Cfg.ClientLicenceKey = ""
                ' Edition 0 indexes "FREE" in Editon.
                Cfg.ClientEditon = 0
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
        End Select
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ButtonName As String
        Dim WkInt As Integer
        Dim argBasestring As String = "Button"
        Dim wkstring As String = CType(sender, Button).Name
        ' The number after "Button" in the control name picks the menu entry, e.g. "Button3" gives
        ' "3", converted implicitly to 3 for FunctionMenu(3).
        ButtonName = wkstring.Substring(argBasestring.Length, wkstring.Length - argBasestring.Length)
        WkInt = ButtonName
        System.Windows.Forms.Application.DoEvents()
        FunctionMenu(WkInt)
    End Sub

    Private Function Button(ByVal index As Integer) As Button
        ' Looks the control up by name in the form's top-level Controls, so a control inside a
        ' container would not be found.
        Return Me.Controls.Item("Button" & index.ToString)
    End Function
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return Me.Controls.Item("TextBox" & index.ToString)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim WkInt As Integer
        Dim TextboxName As String
        Dim argBasestring As String = "TextBox"
        Dim wkstring As String = CType(sender, TextBox).Name
        TextboxName = wkstring.Substring(argBasestring.Length, wkstring.Length - argBasestring.Length)
        WkInt = TextboxName
        Try

            ' Records the text on entry and selects it all so typing replaces it; St follows focus
            ' so arrow keys start from this box.
            TxtBeforeStr = TextBox(WkInt).Text
            ' Only the focused box keeps TabStop; LostFocus clears it again.
            TextBox(WkInt).TabIndex = 0
            TextBox(WkInt).TabStop = True
            TextBox(WkInt).SelectAll()
            St = WkInt

        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim WkInt As Integer
        Dim TextboxName As String
        Dim argBasestring As String = "TextBox"
        Dim wkstring As String = CType(sender, TextBox).Name
        TextboxName = wkstring.Substring(argBasestring.Length, wkstring.Length - argBasestring.Length)
        WkInt = TextboxName
        TextBox(WkInt).TabStop = False
    End Sub
    'ボタンクリックイベント
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' LinkData is the URL added in Data_Init and is handed to the shell, which opens it in the
        ' default browser.
        System.Diagnostics.Process.Start(e.Link.LinkData)


    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start(PAYURL)
    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        System.Diagnostics.Process.Start(PAYURL)
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        'ブラウザ起動　マニュアル表示
        Dim lnk As LinkLabel
        ' The link URL is read from the first Links entry, the one added in Data_Init.
        lnk = sender
        System.Diagnostics.Process.Start(lnk.Links(0).LinkData.ToString)
    End Sub

    Private Function _getini(ByVal regKey As String, ByVal valueName As String) As String
        Dim value As String = ""
        Try
            ' CreateSubKey opens the key under HKEY_CURRENT_USER or creates it, so reading a
            ' missing key leaves an empty key behind. A value that is missing gives ""; a value
            ' that is not a string fails the DirectCast, and the swallowed exception also returns
            ' "".
            Using CUKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regKey)
                If Not CUKey Is Nothing Then
                    value = DirectCast(CUKey.GetValue(valueName, ""), String)
                End If
                CUKey.Close()
            End Using
        Catch ex As Exception

        End Try
        Return value
    End Function
    Private Sub _putini(ByVal regKey As String, ByVal valueName As String, ByVal value As String)
        Dim savevalue As String = ""
        Try
            Using CUKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regKey)
                ' Stores the value as a registry string; any failure is swallowed, so the caller
                ' cannot tell whether it was written.
                CUKey.SetValue(valueName, value)
                CUKey.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub


    'mail送信　お店情報
    Private Function sendInformation() As Boolean
        Dim ret As Boolean = False
        Dim body As String = Cfg.ClientStoreName & " にお知らせします" & vbCrLf
        ' Returns False without trying when ChkInterNet reports no connection.
        If ChkInterNet() = 0 Then
            Try
                'mail送信
                body = body & MARKETINFOMATINSUBJECT & "試用期間終了情報" & vbCrLf & _
                    "お店名[ " & Cfg.ShopName & "(" & Cfg.ClientUserName & ") ]" & vbCrLf & _
                    "郵便番号[ " & Cfg.ShopZipCode & " ]" & vbCrLf & _
                    "所在地１[ " & Cfg.ShopAddr1 & " ]" & vbCrLf & _
                    "所在地２[ " & Cfg.ShopAddr2 & " ]" & vbCrLf & _
                    "電話番号[ " & Cfg.ShopTel & " ]" & vbCrLf & _
                    "ＦＡＸ[ " & Cfg.ShopFax & " ]" & vbCrLf & _
                    "代表者[ " & Cfg.ShopPresident & " ]" & vbCrLf & _
                    "メール[ " & Cfg.SendMailAddr & " ]" & vbCrLf & vbCrLf & _
                    APPNAME
                ' A mailbox receive test must succeed before the send is attempted; the result of
                ' SendMailExe becomes the return value, and any exception leaves it False.
                If Bas_600Mail.ReceiveTest("mail.vendor.example", CInt("110"), "notify@vendor.example", "<POP_PASSWORD>") Then
                    ret = Bas_600Mail.SendMailExe("mail.vendor.example", CInt("587"), 2, "", "", "notify@vendor.example", MARKETINFOMATINFROM, MARKETINFOMATINMAIL, MARKETINFOMATINSUBJECT & "試用期間終了情報", body)
                End If
            Catch ex As Exception

            End Try
        End If
        Return ret
    End Function
End Class
