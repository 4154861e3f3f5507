''' <summary>
''' Collects a shop name and an upgrade licence key, checks the key's edition against the currently
''' licensed edition, and on confirmation records the new edition and key in Cfg. Keyboard handling
''' moves focus between the two text boxes through CursorMove, using modifier flags kept in fields.
''' F7 and Button1 register through FunctionMenu, while Escape, F9 and Button2 cancel through it.
''' Text box events are attached in Load by looking controls up by name, and St follows the box that
''' gains focus so key actions start from it. Registration optionally runs an online duplicate-key
''' check, then shows Wnd_Accept2 and persists settings only if that dialog returns OK, reporting
''' the outcome to the caller through DialogResult.
''' </summary>
Public Class Wnd_Accept3
    '   Wnd_Accept3.vb
    '       アップグレード認証
    '       Wnd_Accept1からコピー
    '   Wnd_Accept1.vb
    '   Wnd_Top0506.vbの場合   
    '   Wnd_Aacpt1-top.vb
    '   ライセンス認証画面  2012/06/07
#Region "Local Const / Variants - Ini Light へ移行"
    '///////////////////////////////////////////////////////////////
    '   宣言       2006/03/04
    '///////////////////////////////////////////////////////////////
    '--INI変数
    Private St As Integer                       '編集項目i.e.Index
    Private EditFlag As Integer                 '編集フラグ
    ''' <summary>
    ''' Modifier flags are 1 while the key is held, else 0; KeyDown updates them only after its
    ''' Select Case runs, so a Shift+Enter sees the value left by the earlier Shift key-down.
    ''' </summary>
    Private Key_Shift As Integer                'シフトキーフラグ
    Private Key_Alt As Integer                  'オルトキーフラグ
    Private Key_Ctrl As Integer                 'コントロールキーフラグ
    Private TxtInitialize As Integer            '初期表示項目
    ''' <summary>
    ''' TxtStart and TxtEnd bound the text box numbers (1 and 2, set in Load) that CursorMove cycles
    ''' through and that receive the focus and change handlers.
    ''' </summary>
    Private TxtStart As Integer                 '開始テキスト番号
    Private TxtEnd As Integer                   '終了テキスト番号
    ''' <summary>
    ''' Holds the text a box had when it gained focus; written in TextBox_GotFocus.
    ''' </summary>
    Private TxtBeforeStr As String              'テキストチェック用
#End Region

    Dim wkBackColor As System.Drawing.Color     'ChangeColorで設定されるBackColorを一時的に格納しておく動的Variant
    Private CurrentDateTime As String              'VBの現在時間
    ''' <summary>
    ''' Reset to -1 by Data_Init.
    ''' </summary>
    Private ExpAcceptOK As Integer


#Region "キー入力イベント"
    '///////////////////////////////////////////////////////////////
    '   キー入力イベント
    '///////////////////////////////////////////////////////////////
    Private Sub Wnd_Accept3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Each branch acts on the box numbered St; TextBox(St) must resolve to a control, so St
        ' has to stay within TxtStart..TxtEnd.
        Select Case e.KeyCode
            Case Keys.Escape
                '   中止
                FunctionMenu(2)
            ' Up passes direction 1 and Down passes 0, so Enter passing Key_Shift of 1 moves
            ' upward just like Up.
            Case Keys.Up
                '   上へ
                St = CursorMove(St, 1, TxtStart, TxtEnd)
                TextBox(St).Focus()
            ' Down is ignored while Shift or Alt is flagged, only refocusing the current box.
            Case Keys.Down
                '   下へ
                If ((Key_Shift = 1) Or (Key_Alt = 1)) Then
                    '   何もしない
                    TextBox(St).Focus()
                Else
                    St = CursorMove(St, 0, TxtStart, TxtEnd)
                    TextBox(St).Focus()

                End If
            ' Key_Shift is used directly as the CursorMove direction: 0 moves on, 1 moves back.
            Case Keys.Enter
                '   次へ(shift+Enter=上へ)
                St = CursorMove(St, Key_Shift, TxtStart, TxtEnd)
                TextBox(St).Focus()
            Case Keys.PageDown, Keys.PageUp

            Case Keys.F1
                FunctionMenu(3)
            Case Keys.F2
                ' F2 toggles: with nothing selected it selects all; otherwise it clears the
                ' selection and puts the caret after the last character, e.g. text of length 5
                ' gives SelectionStart 5.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0     '選択状態を解除
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)    '文字列の末尾にカーソルを移動
                End If
            Case Keys.F7
                '   登録
                FunctionMenu(1)
            Case Keys.F9
                ' Ctrl+Shift+F9 recenters the window; F9 without both modifiers cancels the form
                ' just like Escape.
                If ((e.KeyData And Keys.Shift) = Keys.Shift) And ((e.KeyData And Keys.Control) = Keys.Control) Then
                    WindowSetCenter(Me)
                Else
                    '   中止
                    FunctionMenu(2)
                End If
            Case Keys.F4, Keys.End
        End Select

        '   システムキー認識　（シフト/オルト/コントロール）
        Key_Shift = 0
        ' Flags are recomputed from this event's modifiers after the branch above, ready for the
        ' next key.
        If ((e.KeyData And Keys.Shift) = Keys.Shift) Then Key_Shift = 1
        Key_Alt = 0
        If ((e.KeyData And Keys.Alt) = Keys.Alt) Then Key_Alt = 1
        Key_Ctrl = 0
        If ((e.KeyData And Keys.Control) = Keys.Control) Then Key_Ctrl = 1

        Exit Sub
    End Sub

    Private Sub Wnd_Accept3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marking Return and Escape as handled keeps their characters from reaching the focused
        ' box after KeyDown has already acted on them.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then e.Handled = True       '?KeyCodeが0なるのを防ぐ方法
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then e.Handled = True       '?KeyCodeが0なるのを防ぐ方法
    End Sub

    ''' <summary>
    ''' Refreshes the modifier flags from the modifiers reported when a key is released; any error
    ''' is ignored.
    ''' </summary>
    Private Sub Wnd_Accept3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        '   システムキー認識　（シフト/オルト/コントロール）
        Try
            Key_Shift = 0
            If ((e.KeyData And Keys.Shift) = Keys.Shift) Then Key_Shift = 1
            Key_Alt = 0
            If ((e.KeyData And Keys.Alt) = Keys.Alt) Then Key_Alt = 1
            Key_Ctrl = 0
            If ((e.KeyData And Keys.Control) = Keys.Control) Then Key_Ctrl = 1
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "フォームロード"
    '////////////////////////////////////////////////////////////////////////
    '   フォーム ロード
    '////////////////////////////////////////////////////////////////////////
    Private Sub Wnd_Accept3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every step runs inside one Try; an exception skips the rest, including restoring the
        ' default cursor, and is swallowed.
        Try
            '       ウェイトカーソル
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            '   アイコンセット
            Icon = ProductMode_SetIcon()

            '   開始項目の設定
            TxtStart = 1                            '開始TEXTBOXコントロール番号       
            TxtEnd = 2                              '終了TEXTBOXコントロール番号
            TxtInitialize = 2                       '初期同力項目

            '   編集フォーム名移行　2010-10-12
            Label1.Text = "MITEBEX Hair Manager Ver.5 の アップグレード認証へようこそ"
            ' The Label1 text set here is replaced by Data_Init later in this method.
            If Cfg.ClientProductMode = 4 Then
                Label1.Text = "MITEBEX Salon Manager Ver.5 の アップグレード認証へようこそ"
            End If

            '   フォームのコントロールをタブオーダーリストに格納
            SetWndTabs(Me)

            ' TextBox() をまとめて操作 (フォーカスを得た) 
            Dim kcnt As Integer
            ' Handlers are attached before Data_Init runs, so any text change Data_Init makes
            ' already goes through TextBox_Change, and a change to box 2 refills Label8.
            For kcnt = TxtStart To TxtEnd
                AddHandler TextBox(kcnt).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(kcnt).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(kcnt).TextChanged, AddressOf TextBox_Change
            Next kcnt

            '       ウィンドウサイズ不float
            WindowExitDisable(Me)

            '   ボタン初期設定
            WndButtonInitialize(Me, FunctionEntryType.LicenceWnd)

            '   初期表示
            Data_Init()

            '   標準カーソル
            Cursor = System.Windows.Forms.Cursors.Default

            '   キープレビュー
            Me.KeyPreview = True

            '   初期フォーカス
            ActiveControl = TextBox(TxtInitialize)


        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "初期表示"
    '////////////////////////////////////////////////////////////////////////
    '   初期表示
    '////////////////////////////////////////////////////////////////////////
    Private Sub Data_Init()
        ' Builds the heading from APPNAME and the first character of the version string, e.g.
        ' "6.041" gives "Ver.6".
        Label1.Text = APPNAME & " Ver." & "6.041".Substring(0, 1) & " の ライセンス認証へようこそ"
        ' The shop name box starts from the stored user name, while the key box always starts
        ' empty.
        TextBox(1).Text = Cfg.ClientUserName
        TextBox(2).Text = ""
        ExpAcceptOK = -1
        ' Both flags start at -1 each time the form initialises.
        Cfg.YesNo = -1

    End Sub

    ''' <summary>
    ''' Rebuilds Label8 from the stored edition (0 FREE to 3 PROFESSIONAL) and, for LIGHT or
    ''' STANDARD, from LKeyChk's result for the typed key; e.g. stored 1 with a key judged 3 yields
    ''' (現在のｴﾃﾞｨｼｮﾝ&lt;LIGHT版&gt;から&lt;PROFESSIONAL版&gt;へｱｯﾌﾟｸﾞﾚｰﾄﾞ). FunctionMenu reuses this text
    ''' in its confirmation prompt, so it must be current before registering.
    ''' </summary>
    Private Sub Data_Init_SubTxt()
        Dim wLabel8 As String
        wLabel8 = "(現在のｴﾃﾞｨｼｮﾝ"
        Select Case Cfg.ClientEditon
            Case 0
                wLabel8 = wLabel8 + "<FREE版>"
            Case 1
                wLabel8 = wLabel8 + "<LIGHT版>"
                ' Only results above the stored edition add an upgrade suffix; any other result
                ' leaves just the current edition.
                Select Case LKeyChk(TextBox(2).Text)
                    Case 2
                        wLabel8 = wLabel8 + "から<STANDARD版>へｱｯﾌﾟｸﾞﾚｰﾄﾞ"
                    Case 3
                        wLabel8 = wLabel8 + "から<PROFESSIONAL版>へｱｯﾌﾟｸﾞﾚｰﾄﾞ"
                End Select
            Case 2
                wLabel8 = wLabel8 + "<STANDARD版>"
                Select Case LKeyChk(TextBox(2).Text)
                    Case 3
                        wLabel8 = wLabel8 + "から<PROFESSIONAL版>へｱｯﾌﾟｸﾞﾚｰﾄﾞ"
                End Select
            Case 3
                wLabel8 = wLabel8 + "<PROFESSIONAL版>"
        End Select
        wLabel8 = wLabel8 + ")"
        Label8.Text = wLabel8

    End Sub
#End Region

#Region "FunctionMenu 機能選択分岐"
    '////////////////////////////////////////////////////////////////////////
    '   FunctionMenu 機能選択分岐
    '////////////////////////////////////////////////////////////////////////
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim LoopCount As Integer
        ' Created on every call, but shown only after the key has passed the edition and online
        ' checks.
        Dim aWnd As New Wnd_Accept2
        ' Indexed by edition number; it is reached only with 2 or 3, so the thanks message names
        ' STANDARD or PROFESSIONAL.
        Dim PreKeyEditonTxt() As String = {"FREE", "LIGHT", "STANDARD", "PROFESSIONAL"}
        ' wCrtKeyNo is 0 when registration may proceed and -1 otherwise.
        Dim wCrtKeyNo As Integer
        Dim eValue As Integer

        '   機能選択によるForm_Unload処理
        With Me
            Select Case Index
                Case 1
                    '   登録
                    If TextBox(1).Text.Length = 0 Then
                        SX_Msgbox("お店名を入力してください", 8, APPNAME)
                        TextBox(1).Focus()
                    Else
                        If TextBox(2).Text.Length = 0 Then
                            SX_Msgbox("ｱｯﾌﾟｸﾞﾚｰﾄﾞ用のﾗｲｾﾝｽｷｰを入力してください", 8, APPNAME)
                            TextBox(2).Focus()
                        Else
                            wCrtKeyNo = -1
                            ' eValue is the edition LKeyChk assigns to the typed key, compared
                            ' with the stored edition below.
                            eValue = LKeyChk(TextBox(2).Text)
                            ' Only stored LIGHT with a key of 2 or 3, or stored STANDARD with a
                            ' key of 3, set wCrtKeyNo to 0; every other combination leaves it at
                            ' -1.
                            Select Case Cfg.ClientEditon
                                Case 0
                                    ' Stored FREE is refused here; wCrtKeyNo stays -1, so the
                                    ' invalid-key message below also follows.
                                    SX_Msgbox("FREE版からのｱｯﾌﾟｸﾞﾚｰﾄﾞはできません" + vbCr + _
                                    "ｼｽﾃﾑを再起動して、最初に表示される認証画面から" + vbCr + _
                                    "製品の認証を行ってください", 32, APPNAME)
                                Case 1
                                    Select Case eValue
                                        Case 1
                                            SX_Msgbox("同一のｴﾃﾞｨｼｮﾝへのｱｯﾌﾟｸﾞﾚｰﾄﾞはできません", 8, APPNAME)
                                        Case 2, 3
                                            wCrtKeyNo = 0
                                    End Select
                                Case 2
                                    Select Case eValue
                                        Case 1
                                            SX_Msgbox("下位ｴﾃﾞｨｼｮﾝへのｱｯﾌﾟｸﾞﾚｰﾄﾞはできません", 8, APPNAME)
                                            ' GoTo skips the assignment at the end of this case,
                                            ' leaving wCrtKeyNo at -1.
                                            GoTo CANCELJMP
                                        Case 2
                                            SX_Msgbox("同一のｴﾃﾞｨｼｮﾝへのｱｯﾌﾟｸﾞﾚｰﾄﾞはできません", 8, APPNAME)
                                            GoTo CANCELJMP
                                        ' A PROFESSIONAL key falls out of the inner Select to the
                                        ' assignment that allows the upgrade.
                                        Case 3
                                        Case Else
                                            GoTo CANCELJMP
                                    End Select
                                    wCrtKeyNo = 0
                                ' Stored PROFESSIONAL takes no action, so the key is reported as
                                ' invalid.
                                Case 3
                            End Select
CANCELJMP:
                            'エラーの場合-1
                            If wCrtKeyNo = 0 Then
                                ' Proceeds only when SX_Msgbox returns 64 for the prompt built
                                ' from Label8; any other answer leaves Cfg unchanged.
                                If SX_Msgbox(Label8.Text & "します" + vbCr + "よろしいですか？", 17, APPNAME) = 64 Then
                                    ' Cfg is updated before the online check and the dialog, but
                                    ' CfgWrite runs only after Wnd_Accept2 returns OK.
                                    Cfg.ClientUserName = TextBox(1).Text
                                    Cfg.ClientLicenceKey = TextBox(2).Text
                                    Cfg.ClientEditon = eValue           'キーの判定した値を登録

                                    '   現在キー認証に成功している場合状態表示を行わない
                                    wCrtKeyNo = -1
                                    '   以下から通信有（通信制限自動機能）
                                    If ChkInterNet() = 0 Then
                                        ' With a connection, FTPLicenceChk returning 0 accepts the
                                        ' key; any other value reports it as already in use,
                                        ' leaves wCrtKeyNo at -1 and refocuses the key box.
                                        ' Without a connection the key is accepted with
                                        ' ClientFTPAcceptChk set to 0.
                                        If FTPLicenceChk(TextBox(2).Text) = 0 Then
                                            'キーの照合OK
                                            Cfg.ClientFTPAcceptChk = 1
                                            '   通信有（通信結果0）ライセンス重複なし、新規正常認証
                                            'キーは初めての認証なので書き込む
                                            wCrtKeyNo = 0
                                        Else
                                            '   通信有（通信結果-1）ライセンス重複あり
                                            SX_Msgbox("ﾗｲｾﾝｽｷｰ[" & TextBox(2).Text & "]は既に認証されています" + vbCr + _
                                                   "他のﾗｲｾﾝｽｷｰを入力するか、または support@license.example までメールにて" + vbCr + _
                                                   "認証解除を依頼してください。解除は正規ﾕｰｻﾞｰであることが確認" + vbCr + _
                                                   "されれば行われます。", 32, APPNAME & "(認証ｴﾗｰ)")
                                        End If
                                    Else
                                        '   通信無
                                        '   レジストリ重複チェックは以後起動でおこなわれる
                                        Cfg.ClientFTPAcceptChk = 0
                                        '   通信なし処理のため認証にまわり以降は有と同じ
                                        wCrtKeyNo = 0
                                    End If

                                    If wCrtKeyNo = 0 Then
                                        ' Only an OK from Wnd_Accept2 completes registration:
                                        ' thanks message, RegInitSetLicenceKey, CfgWrite, then
                                        ' this form closes with OK; any other result leaves the
                                        ' form open.
                                        If aWnd.ShowDialog() = DialogResult.OK Then
                                            SX_Msgbox("ありがとうございます。" & vbCr & PreKeyEditonTxt(Cfg.ClientEditon) & "のライセンス認証が完了しました", 4, APPNAME)
                                            RegInitSetLicenceKey()
                                            CfgWrite()
                                            '                       戻り値をプロジェクト.起動オブジェクトに返す、アプリ終了の分岐
                                            DialogResult = DialogResult.OK
                                            Me.Close()
                                        End If
                                    Else
                                        TextBox(2).Focus()
                                    End If
                                End If
                            Else
                                ' Reached whenever wCrtKeyNo stayed -1 in the edition check.
                                SX_Msgbox("正しいｱｯﾌﾟｸﾞﾚｰﾄﾞ用のﾗｲｾﾝｽｷｰを入力してください", 8, APPNAME)
                                TextBox(St).Focus()
                            End If
                        End If
                    End If

                ' Cancel returns DialogResult.Cancel to the caller and closes the form; index
                ' values other than 1 and 2 do nothing.
                Case 2
                    '   中止
                    '   Wnd_Acceptの場合はDialogResult.Cancelを返し、起動側ではTEST実行形でVBをENDにする
                    DialogResult = DialogResult.Cancel
                    Me.Close()
            End Select
        End With
    End Sub

#End Region

#Region "PushButtonイベント"
    '///////////////////////////////////////////////////////////////////////////////////
    '   PushButtonイベント
    '///////////////////////////////////////////////////////////////////////////////////
    '   Forms１な各Controlの設定と
    '   このForms固有なTextBox_Lostfocus()の中
    '   ライン内コードのみ見直し
    Private Sub Button_Click(sender As Object, e As System.EventArgs)
        Dim kcnt As Integer
        ' Button() をまとめて操作 (Click イベント)
        With CType(sender, System.Windows.Forms.Button)
            ' The button number is the digits after "Button" in the control name, e.g. Button2
            ' gives 2, used as the FunctionMenu index.
            kcnt = CInt(.Name.Substring("Button".Length, .Name.Length - "Button".Length))
        End With

        ' Pending window messages are processed before the menu action runs.
        System.Windows.Forms.Application.DoEvents()
        FunctionMenu(kcnt)

    End Sub
#End Region

#Region "マルチイベント定義"
    '///////////////////////////////////////////////////////////////////////////////////
    '   マルチイベント定義
    '///////////////////////////////////////////////////////////////////////////////////
    Private Function Button(ByVal index As Integer) As System.Windows.Forms.Button
        ' Looks a button up by name among the form's direct controls; a name not found there
        ' yields Nothing.
        Return CType(Me.Controls("Button" + index.ToString), System.Windows.Forms.Button)
    End Function


    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Looks a text box up by name among the form's direct controls, e.g. index 2 finds
        ' TextBox2; an index with no such control yields Nothing.
        Return CType(Me.Controls("TextBox" + index.ToString), System.Windows.Forms.TextBox)
    End Function

#End Region

#Region "TextBox_GotFocus"
    '///////////////////////////////////////////////////////////////////////////////////
    '   TextBox_GotFocus　情報保護 Process
    '///////////////////////////////////////////////////////////////////////////////////
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim kcnt As Integer
        With CType(sender, System.Windows.Forms.TextBox)
            ' The box number comes from the control name, e.g. TextBox1 gives 1.
            kcnt = CInt(.Name.Substring("TextBox".Length, .Name.Length - "TextBox".Length))
            '   フォーカスが入るに従い
            '   フォーカスが入る前のテキストを変数に保持
        End With

        'セット前の元のテキスト（以後Lostfocusで使用）
        Try
            'Accept3追加
            TxtBeforeStr = TextBox(kcnt).Text
            ' The focused box becomes a tab stop at tab index 0; TextBox_LostFocus removes the tab
            ' stop again when focus leaves.
            TextBox(kcnt).TabIndex = 0
            TextBox(kcnt).TabStop = True
            TextBox(kcnt).SelectAll()
            ' St now points at this box, so key handling and the invalid-key path in FunctionMenu
            ' act on it.
            St = kcnt
        Catch ex As Exception

        End Try

    End Sub

    '///////////////////////////////////////////////////////////////////////////////////
    '   TextBox_LostFocus　情報保護 Process
    '///////////////////////////////////////////////////////////////////////////////////
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim kcnt As Integer
        With CType(sender, System.Windows.Forms.TextBox)
            kcnt = CInt(.Name.Substring("TextBox".Length, .Name.Length - "TextBox".Length))
            '   入力された引数の値に応じて様々な処理を行う、このFormのみ修正
        End With
        ' Clears the tab stop set on focus, so among the text boxes only the focused one remains a
        ' tab stop.
        TextBox(kcnt).TabStop = False
    End Sub


    ''' <summary>
    ''' Button1 registers and Button2 cancels, the same actions as F7 and Escape.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(sender As Object, e As System.EventArgs)
        FunctionMenu(3)
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////
    '   TextBox_Change　情報保護 Process
    '///////////////////////////////////////////////////////////////////////////////////
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim kcnt As Integer
        With CType(sender, System.Windows.Forms.TextBox)
            kcnt = CInt(.Name.Substring("TextBox".Length, .Name.Length - "TextBox".Length))
            '   入力された引数の値に応じて様々な処理を行う、このFormのみ修正
        End With

        Try
            '   フォームによる操作
            Select Case kcnt
                ' Only changes to the key box refresh the edition label, keeping the confirmation
                ' text in step with the typed key; EditFlag is set to -1 on any change.
                Case 2
                    Data_Init_SubTxt()
                Case Else
            End Select

            '   編集フラグをon
            EditFlag = -1

        Catch ex As Exception

        End Try


    End Sub
#End Region

End Class
