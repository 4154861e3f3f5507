' Edits the mail-sending settings held in Cfg (sender, SMTP server, authentication, POP before
' SMTP, send interval), edits a signature kept in a text file, and lists mail templates read from
' a database table. Load attaches handlers to TextBox1 to TextBox13 and the list labels, then
' Data_Init copies Cfg into the boxes and loads the template list and signature. FunctionMenu(1)
' writes the boxes back to Cfg only while Testing is 0; any text change sets Testing to -1, so a
' successful SendMailTest run is needed first. The form KeyDown handler, with KeyPreview on,
' drives keyboard navigation through RefarenceCursorMove, which moves the shared index St and
' skips sections switched off by TextBox5 or TextBox8.
Imports System.IO.File

Public Class Wnd_SystemSendMail
    ''' <summary>
    ''' Index of the TextBox that owns the caret. TextBox_GotFocus, RefarenceCursorMove and the
    ''' Label clicks set it, and most key commands refocus TextBox(St).
    ''' </summary>
    Private St As Integer                       'スタートポイント
    ''' <summary>
    ''' TextBox_Change and Sign1_TextChanged set this to -1. Data_Init resets it to 0 after filling
    ''' the boxes, so the initial load does not count as an edit.
    ''' </summary>
    Private EditFlag As Integer                 '更新フラグ 更新時:-1
    ''' <summary>
    ''' KeyDown reads these flags as they were left by the previous key event before refreshing
    ''' them. For example, Shift+Enter works because pressing Shift itself already set Key_Shift to
    ''' 1.
    ''' </summary>
    Private Key_Shift As Integer                'シフトキーフラグ  0:UP   1:DOWN
    Private Key_Alt As Integer                  'Altキーフラグ     0:UP   1:DOWN
    Private Key_Ctrl As Integer                 'Ctrlキーフラグ    0:UP   1:DOWN
    Private TxtInitialize As Integer            '初期フォーカス
    Private TxtStart As Integer                 '処理開始    TextBox Index Start
    Private TxtEnd As Integer                   '処理終了    TextBox Index End
    ''' <summary>
    ''' Captured whenever the caret moves to a different box, and restored into TextBox(St) by
    ''' Escape.
    ''' </summary>
    Private TxtBeforeStr As String              '変更前の値  Escapeキーを使用する場合に使用
    ''' <summary>
    ''' Back colour of each TextBox as it was before any focus tint. Load saves it and LostFocus
    ''' restores it. Only indexes 1 to 13 are used.
    ''' </summary>
    Private wkBackColor(30) As Color
    ''' <summary>
    ''' FunctionMenu(1) refuses to save until this is 0. SendMailTest sets it, TextBox_Change resets
    ''' it to -1, and Data_Init derives it from Cfg.SendMailSetting.
    ''' </summary>
    Private Testing As Integer                  '0:テスト成功済  -1:テスト未実施
    ''' <summary>
    ''' The Escape, arrow, Enter, Page, F2, F4 and End keys act only when this is 0. As a result
    ''' they keep their normal behaviour inside the Sign1 box.
    ''' </summary>
    Private BFocus As Integer                   '0:フォーカスがTEXTBOX　2:署名
    ''' <summary>
    ''' Number of CodeLbl/NameLbl pairs on the form, numbered from 1. It is also the number of
    ''' template rows shown at once.
    ''' </summary>
    Private DATALINEMAX As Integer = 15         'ラベル１項目表示行数
    Private TABLENAME As String = "[SendMailTemplate_Main]"

    ''' <summary>
    ''' One template row. Code and Name1 come from the Code and Name columns, and DefaultFlag from
    ''' the Default column. A DefaultFlag of 1 makes MailTemplateDataViewColor draw the row in
    ''' green.
    ''' </summary>
    Public Structure MailTemPlateDType
        Public Code As String
        Public Name1 As String
        Public DefaultFlag As Integer
    End Structure

    ''' <summary>
    ''' Filled from index 0 upward by MailTemplateDataRead. Only the first MailTemplateDataSize
    ''' entries are meaningful.
    ''' </summary>
    Private MailTemplateData(300000) As MailTemPlateDType               'メールテンプレート

    ''' <summary>
    ''' Count of filled MailTemplateData entries, as returned by MailTemplateDataRead.
    ''' </summary>
    Private MailTemplateDataSize As Long                                '  データサイズ
    ''' <summary>
    ''' Stays -1 until Data_Init finishes. After that, every Activated event rereads the table, so
    ''' the list picks up edits made in the template window when focus returns.
    ''' </summary>
    Private MailTempRedraw As Integer = -1                              '0:データファイル変更後の再表示

    ''' <summary>
    ''' Screen position passed to the ShowDialog overload and applied to Me.Location in Load.
    ''' </summary>
    Private _p2 As Integer
    Private _p3 As Integer
    ''' <summary>
    ''' Data index of the template shown on the top label row. Nothing in this class assigns it, so
    ''' the list always starts at entry 0.
    ''' </summary>
    Private PPt As Integer
    Private SSt As Integer

    ''' <summary>
    ''' Stores the coordinates before calling the base ShowDialog, because Load runs inside that
    ''' call and reads them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer) As System.Windows.Forms.DialogResult
        _p2 = p2
        _p3 = p3
        Return Me.ShowDialog(Owner)
    End Function

    Private Sub Wnd_SystemSendMail_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Rereads the table and redraws the list on each activation once initial loading is done.
        If MailTempRedraw = 0 Then
            MailTemplateDataSize = MailTemplateDataRead()
            MailTemplateDataView()
        End If
    End Sub
    ''' <summary>
    ''' Runs for the whole form while KeyPreview is True, which TextBox_GotFocus ensures.
    ''' Sign1_KeyDown also calls it directly because Sign1 turns KeyPreview off. Ctrl+S swaps focus
    ''' between TextBox(St) and Sign1. F1 runs the test, F7 saves, F9 cancels, Ctrl+Shift+F9
    ''' recentres the window, and F6 opens a new template.
    ''' </summary>
    Private Sub Wnd_SystemSendMail_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Set to -1 when a reference-input key was handled. The modifier flags are then cleared
        ' instead of refreshed, so a held Shift or Alt does not carry over into the next key.
        Dim RefCursor As Integer = 0
        With e
            Select Case .KeyCode
                Case Keys.S
                    If Key_Ctrl = 1 Then
                        ' SuppressKeyPress keeps the S from being typed into the box that is
                        ' losing focus.
                        e.SuppressKeyPress = True
                        If BFocus = 2 Then
                            TextBox(St).Focus()
                        Else
                            Sign1.Focus()
                        End If
                    End If
                Case Keys.Escape                                'エスケープ
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        ' Restores the value the box had when the caret arrived, then places the
                        ' caret at the end.
                        TextBox(St).Text = TxtBeforeStr
                        TextBox(St).SelectionStart = (TextBox(St).Text.Length)
                        TextBox(St).SelectionLength = 0
                    End If
                Case Keys.Up                                    'カーソルキー
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    End If
                Case Keys.Down                                  'カーソルキー
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        ' Shift+Down or Alt+Down calls RefarenceInput for the current box instead
                        ' of moving the caret.
                        If Key_Shift = 1 Or Key_Alt = 1 Then
                            RefarenceInput(St)
                            TextBox(St).Focus()
                            RefCursor = -1
                        Else
                            RefarenceCursorMove(0)
                            TextBox(St).Focus()
                        End If
                    End If
                Case Keys.Enter                                 'エンターキー
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        ' Shift+Enter moves up and plain Enter moves down. KeyPress marks the
                        ' Enter character handled, so the text box never processes it.
                        If Key_Shift = 1 Then
                            RefarenceCursorMove(1)
                            TextBox(St).Focus()
                        Else
                            RefarenceCursorMove(0)
                            TextBox(St).Focus()
                        End If
                    End If
                Case Keys.PageUp                                 'PageUpキー
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        ' PageUp jumps to TextBox(TxtStart) (1) and PageDown to TextBox(TxtEnd)
                        ' (13). The hidden-section skipping done by RefarenceCursorMove does not
                        ' apply here.
                        TextBox(TxtStart).Focus()
                    End If
                Case Keys.PageDown                               'Page Downキー
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        TextBox(TxtEnd).Focus()
                    End If
                Case Keys.F1                                    'テスト
                    FunctionMenu(3)
                Case Keys.F2
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        ' F2 toggles between selecting all text and an empty selection with the
                        ' caret at the end.
                        If TextBox(St).SelectionLength = 0 Then
                            TextBox(St).SelectAll()
                        Else
                            TextBox(St).SelectionLength = 0
                            TextBox(St).SelectionStart = Len(TextBox(St).Text)
                        End If
                    End If
                Case Keys.F6
                    MailTemplateAddNew()
                Case Keys.F7                                    'OK
                    FunctionMenu(1)
                Case Keys.F9
                    ' The modifiers of this key are tested on e.KeyData directly rather than
                    ' through the flags, which still hold the previous event's state.
                    If (e.KeyData And Keys.Shift) = Keys.Shift And
                        (e.KeyData And Keys.Control) = Keys.Control Then
                        WindowSetCenter(Me)
                    Else
                        FunctionMenu(2)
                    End If
                Case Keys.F4
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        RefarenceInput(St)
                        TextBox(St).Focus()
                        RefCursor = -1
                    End If
                Case Keys.End
                    If BFocus = 0 Then      '各種テキストBOXにフォーカスがあるとき
                        If Key_Shift = 1 Then
                            RefarenceInput(St)
                            TextBox(St).Focus()
                            RefCursor = -1
                        End If
                    End If
            End Select
            ' Refreshes the flags from this key's modifiers for the next event.
            If RefCursor = 0 Then
                Key_Shift = 0
                If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
                Key_Alt = 0
                If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
                Key_Ctrl = 0
                If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
            Else
                Key_Shift = 0
                Key_Alt = 0
                Key_Ctrl = 0
            End If

        End With
    End Sub
    ''' <summary>
    ''' Finds the next box from St (MoveKey 0 goes down, 1 goes up), stores it in St and updates
    ''' TxtBeforeStr; callers then focus TextBox(St). TextBox5 and TextBox8 hold a 1 or 2 switch.
    ''' Going down from 5, a value of 1 leads to 6, otherwise to 8. Going down from 8, a value of 1
    ''' leads to 9, otherwise to 13, so switched-off fields are skipped.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)           'カーソルキーの動き
        Dim CIndex As Integer = St
        Select Case MoveKey
            Case 0      'DOWN
                If CIndex = 5 Then              'Textbox5
                    If Val(TextBox(CIndex).Text) = 1 Then        '1:認証あり
                        CIndex = 6      'TextBox6
                    Else
                        CIndex = 8      'TextBox8
                    End If
                ElseIf CIndex = 8 Then
                    If Val(TextBox(CIndex).Text) = 1 Then        '1:POP before SMTPあり
                        CIndex = 9      'TextBox9
                    Else
                        CIndex = 13     'TextBox13
                    End If
                Else
                    ' Other boxes step through CursorMove until a visible box turns up. At TxtEnd
                    ' the loop does not run, so Down from 13 leaves CIndex at 13.
                    Do While CIndex < TxtEnd
                        CIndex = CursorMove(CIndex, 0, TxtStart, TxtEnd)
                        If TextBox(CIndex).Visible Then Exit Do
                    Loop
                End If
                ' St changes only when the target is visible, so an invisible target leaves the
                ' caret where it was.
                If TextBox(CIndex).Visible Then
                    If St <> CIndex Then TxtBeforeStr = TextBox(CIndex).Text
                    St = CIndex
                End If
            Case 1      'UP
                ' Mirrors the downward jumps. For example, Up from 13 with TextBox8 = 2 lands on
                ' 8, skipping the POP fields 9 to 12. Up from 8 with TextBox5 = 1 lands on the
                ' password box 7.
                If CIndex = 8 Then
                    If Val(TextBox(5).Text) = 1 Then        '1:認証あり
                        CIndex = 7      '7:パスワード
                    Else
                        CIndex = 5
                    End If
                ElseIf CIndex = 13 Then
                    If Val(TextBox(8).Text) = 1 Then        '1:POP before SMTPあり
                        CIndex = 12      '12:POP before SMTP後 POP3パスワード
                    Else
                        CIndex = 8
                    End If
                Else
                    ' At TxtStart the loop does not run, so Up from 1 leaves CIndex at 1.
                    Do While CIndex > TxtStart
                        CIndex = CursorMove(CIndex, 1, TxtStart, TxtEnd)
                        If TextBox(CIndex).Visible Then Exit Do
                    Loop
                End If
                If TextBox(CIndex).Visible Then
                    If St <> CIndex Then TxtBeforeStr = TextBox(CIndex).Text
                    St = CIndex
                End If
        End Select
    End Sub
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Character 13 (Enter) and character 27 (Escape) are already acted on in KeyDown. Marking them
    ''' handled keeps the text box from also processing them.
    ''' </summary>
    Private Sub Wnd_SystemSendMail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(13) Then e.Handled = True
        If e.KeyChar = ChrW(27) Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Refreshes the modifier flags from the released key's KeyData. Releasing Shift yields KeyData
    ''' without the Shift bit, so Key_Shift drops back to 0.
    ''' </summary>
    Private Sub Wnd_SystemSendMail_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Wnd_SystemSendMail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            ' Boxes 1 to 13 form the range used both for attaching handlers and as the navigation
            ' bounds.
            TxtStart = 1
            TxtEnd = 13
            TxtInitialize = 1
            Me.Location = New Point(_p2, _p3)
            SetWndTabs(Me)
            ' Handlers are attached by name lookup, so every control from TextBox1 to TextBox13
            ' must exist on the form.
            For Index = TxtStart To TxtEnd
                AddHandler TextBox(Index).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Index).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                ' Saved before any box gets focus, so LostFocus restores the undecorated colour
                ' rather than the focus tint.
                wkBackColor(Index) = TextBox(Index).BackColor
                ' Clearing the text fires TextBox_Change. Because TextBox5 and TextBox8 are then
                ' empty, Val gives 0 and TextBox_ChangeSub greys both dependent sections until
                ' Data_Init fills real values.
                TextBox(Index).Text = ""
                TextBox_ChangeSub(Index)
            Next
            ' Code and name labels share the same click handlers. Both open the template shown on
            ' that row.
            For Index = 1 To DATALINEMAX
                AddHandler CodeLbl(Index).Click, AddressOf CodeLbl_Click                        'ラベルCodeをクリックした時の処理
                AddHandler CodeLbl(Index).DoubleClick, AddressOf CodeLbl_DblClick               'ラベルCodeをダブルクリックした時の処理
                AddHandler NameLbl(Index).Click, AddressOf CodeLbl_Click                        'ラベルNameをクリックした時の処理
                AddHandler NameLbl(Index).DoubleClick, AddressOf CodeLbl_DblClick               'ラベルNameをダブルクリックした時の処理
            Next
            ' Runs after the handlers are attached, so each Text assignment goes through
            ' TextBox_Change. For that reason Data_Init sets Testing and EditFlag only after
            ' filling the boxes.
            Call Data_Init()        'データ->フォーム
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            ' Setting ActiveControl focuses TextBox1, whose GotFocus sets St to 1 and BFocus to 0
            ' before the first key arrives.
            Me.ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception
            ' Breaks into the debugger only when one is attached. Otherwise load errors are
            ' ignored.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    Private Sub Data_Init()
        Try
            With Cfg
                ' Writes the shop name into Cfg itself when no sender name is set, so the default
                ' persists once the dialog is saved.
                If .SendMailName.Length = 0 Then .SendMailName = .ShopName
                TextBox(1).Text = .SendMailName                                         '1:送信者名
                TextBox(2).Text = .SendMailAddr                                         '2:送信者メールアドレス
                TextBox(3).Text = .SendMailServer                                       '3:SMTPサーバー
                TextBox(4).Text = .SendMailPort.ToString                                '4:ポート番号
                ' The authentication and POP switches are stored as numbers and shown as "1" or
                ' "2". Filling boxes 5 and 8 recolours their sections through TextBox_Change.
                TextBox(5).Text = .SendMailAccept.ToString                              '5:認証
                TextBox(6).Text = .SendMailUserAccount                                  '6:ユーザー名
                TextBox(7).Text = .SendMailPassword                                     '7:パスワード
                TextBox(8).Text = .PBSMailAccept.ToString                               '8:POP before SMTP
                TextBox(9).Text = .PBSMailServer                                        '9:POP3サーバー
                TextBox(10).Text = .PBSMailPort.ToString                                '10:ポート番号
                TextBox(11).Text = .PBSMailUserAccount                                  '11:POP3ユーザー名
                TextBox(12).Text = .PBSMailPassword                                     '12:POP3パスワード
                TextBox(13).Text = .SendMailInterval.ToString                           '13:送信間隔(ミリ秒)
                Bikou1.Text = ""
                MailTemplateDataSize = MailTemplateDataRead()       'Element Size
                MailTemplateDataView()
                ' The signature is read only when LenDir reports the file. Otherwise Sign1 starts
                ' empty.
                Dim FNam As String = .DataPath + "SendMail\ini\Sign.Txt"
                Dim msg As String = ""
                If LenDir(FNam) Then
                    msg = System.IO.File.ReadAllText(FNam)
                End If
                Sign1.Text = msg
            End With
            ' Overrides the -1 left by the TextBox_Change calls above. Once settings have been
            ' saved with SendMailSetting = 1, reopening the dialog allows OK without a new test.
            If Cfg.SendMailSetting = 0 Then             '0:未設定のため非表示   1以上:設定済
                Testing = -1
            Else
                Testing = 0
            End If
            ' From now on Activated rereads the template list.
            MailTempRedraw = 0
        Catch ex As Exception

        End Try
        ' Outside the Try block, so EditFlag is reset even when loading raised an error.
        EditFlag = 0
    End Sub

    ''' <summary>
    ''' Button1 is OK, Button2 is Cancel, Button3 is Test, and Button4 opens a new template. They
    ''' match F7, F9, F1 and F6.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        MailTemplateAddNew()
    End Sub

    ''' <summary>
    ''' Index 1 saves and closes, 2 cancels and closes, and 3 runs the connection test.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1          '>    1.OK
                If Testing = 0 Then
                    ' The interval must lie between 300 and 600000 ms. Val turns non-numeric text
                    ' into 0, so an entry such as "abc" is rejected as below 300.
                    If Val(TextBox(13).Text) < 300 Then
                        SX_Msgbox("送信間隔は 300ﾐﾘ秒未満には設定できません", 8, APPNAME)
                        TextBox(13).Focus()
                        TextBox(13).SelectAll()
                    ElseIf Val(TextBox(13).Text) > 600000 Then
                        SX_Msgbox("送信間隔は 600000ﾐﾘ秒(10分)より大きく設定できません", 8, APPNAME)
                        TextBox(13).Focus()
                        TextBox(13).SelectAll()
                    Else
                        ' Marks the settings as configured. This is what lets the next Data_Init
                        ' start with Testing = 0.
                        Cfg.SendMailSetting = 1
                        With Cfg
                            .SendMailName = TextBox(1).Text                        '1:送信者名
                            .SendMailAddr = TextBox(2).Text                       '2:送信者メールアドレス
                            .SendMailServer = TextBox(3).Text                   '3:SMTPサーバー
                            ' Val reads the leading number. "587" becomes 587 and an empty box
                            ' becomes 0.
                            .SendMailPort = Val(TextBox(4).Text)            '4:ポート番号
                            .SendMailAccept = Val(TextBox(5).Text)      '5:認証
                            .SendMailUserAccount = TextBox(6).Text   '6:ユーザー名
                            .SendMailPassword = TextBox(7).Text             '7:パスワード
                            .PBSMailAccept = Val(TextBox(8).Text)            '8:POP before SMTP
                            .PBSMailServer = TextBox(9).Text                '9:POP3サーバー
                            .PBSMailPort = Val(TextBox(10).Text)           '10:ポート番号
                            .PBSMailUserAccount = TextBox(11).Text    '11:POP3ユーザー名
                            .PBSMailPassword = TextBox(12).Text             '12:POP3パスワード
                            .SendMailInterval = Val(TextBox(13).Text)   '13:送信間隔(ミリ秒)
                            Dim FNam As String = .DataPath + "SendMail\ini\Sign.Txt"
                            ' The old signature file is deleted and then rewritten from Sign1. A
                            ' WriteAllText error is swallowed, so the dialog still closes with OK.
                            Kill(FNam)
                            Dim msg As String = Sign1.Text
                            Try
                                System.IO.File.WriteAllText(FNam, msg)
                            Catch ex As Exception
                            End Try
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End With
                    End If
                Else
                    ' When no successful test is on record, the test runs first. On success
                    ' FunctionMenu(1) is re-entered, and this time it takes the save branch, so
                    ' the recursion goes at most one level deep.
                    SX_Msgbox("設定値が正しいかテストを行います", 32, APPNAME)
                    Call FunctionMenu(3)        'テスト
                    If Testing = 0 Then Call FunctionMenu(1)
                End If
            Case 2          'Cancel
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3          'テスト
                ' SendMailTest returns 0 on success and -1 on failure. Focus then goes back to the
                ' current box.
                Testing = SendMailTest()
                TextBox(St).Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Looks controls up by name in the form's Controls collection. This lets boxes and labels be
    ''' addressed by number, for example TextBox(5) is the control named TextBox5.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Return CType(Me.Controls("TextBox" & index.ToString), System.Windows.Forms.TextBox)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("CodeLbl" & index.ToString), System.Windows.Forms.Label)
    End Function
    Private Function NameLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("NameLbl" & index.ToString), System.Windows.Forms.Label)
    End Function

    ''' <summary>
    ''' Serves both CodeLbl and NameLbl. The row number is taken from the name after the first seven
    ''' characters, and "NameLbl" is also seven characters long, so "NameLbl12" gives 12 in either
    ''' case.
    ''' </summary>
    Private Sub CodeLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim IndexStr As String = CType(sender, Label).Name
        Index = IndexStr.Substring("CodeLbl".Length, (IndexStr.Length - "CodeLbl".Length))
        Try
            Application.DoEvents()
            ' Opens the template whose code is shown on the clicked row.
            MailTemplateEdit(CodeLbl(Index).Text)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Does the same work as a single click.
    ''' </summary>
    Private Sub CodeLbl_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim IndexStr As String = CType(sender, Label).Name
        Index = IndexStr.Substring("CodeLbl".Length, (IndexStr.Length - "CodeLbl".Length))
        Try
            Application.DoEvents()
            MailTemplateEdit(CodeLbl(Index).Text)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns KeyPreview back on, since Sign1_GotFocus turns it off, and sets BFocus so the
    ''' navigation keys apply. TabStop is True only while a box has focus, and LostFocus clears it
    ''' again.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim IndexStr As String = CType(sender, TextBox).Name
        Index = IndexStr.Substring("TextBox".Length, (IndexStr.Length - "TextBox".Length))

        Me.KeyPreview = True
        BFocus = 0  'フラグをセットしておく
        Try
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' TxtBeforeStr is taken only when the caret arrives from another box. Refocusing the
            ' same box therefore keeps the value that Escape restores.
            If St <> Index Then TxtBeforeStr = TextBox(Index).Text
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            ' The switch boxes 5 and 8 get their contents selected, so typing a digit replaces the
            ' old value. Other boxes put the caret at the end.
            If Index = 5 Or Index = 8 Then
                TextBox(Index).SelectAll()
            Else
                TextBox(Index).SelectionStart = Len(TextBox(Index).Text)
                TextBox(Index).SelectionLength = 0
            End If
            St = Index
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Any edit invalidates the last test and marks the form as edited. Edits to boxes 5 and 8 also
    ''' recolour their dependent sections.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim IndexStr As String = CType(sender, TextBox).Name
        Index = IndexStr.Substring("TextBox".Length, (IndexStr.Length - "TextBox".Length))

        Try
            Testing = -1
            Call TextBox_ChangeSub(Index)
            EditFlag = -1
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clicking a choice label writes its value into the switch box. Label16 and Label6 set
    ''' TextBox5 to 1 and 2, Label10 and Label11 set TextBox8 to 1 and 2. The resulting
    ''' TextBox_Change redraws the highlight and clears Testing.
    ''' </summary>
    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click
        St = 5
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        St = 5
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click
        St = 8
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click
        St = 8
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' First resets the whole section to the off look, then highlights the chosen label. A value of
    ''' 1 also re-enables the look of the dependent fields. Any value other than 1 or 2, such as 0
    ''' from an empty box, leaves both labels plain and the fields grey. Only colours change; the
    ''' greyed boxes stay editable and are skipped only by RefarenceCursorMove.
    ''' </summary>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        Select Case Index
            Case 5          '5:認証
                Label16.BackColor = Me.BackColor
                Label16.BorderStyle = System.Windows.Forms.BorderStyle.None
                Label6.BackColor = Me.BackColor
                Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
                Label7.ForeColor = Color.DarkGray
                Label8.ForeColor = Color.DarkGray
                TextBox6.ForeColor = Color.DarkGray
                TextBox6.BackColor = Color.Gainsboro
                TextBox7.ForeColor = Color.DarkGray
                TextBox7.BackColor = Color.Gainsboro
                Select Case Val(TextBox(Index).Text)
                    Case 1      '1:あり
                        Label16.BackColor = Color.Cyan
                        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                        Label7.ForeColor = Color.Black
                        Label8.ForeColor = Color.Black
                        TextBox6.ForeColor = Color.Black
                        TextBox6.BackColor = Color.White
                        TextBox7.ForeColor = Color.Black
                        TextBox7.BackColor = Color.White
                    Case 2      '2:なし
                        Label6.BackColor = Color.Cyan
                        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                End Select
            Case 8          '8:POP before SMTP
                Label10.BackColor = Me.BackColor
                Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
                Label11.BackColor = Me.BackColor
                Label11.BorderStyle = System.Windows.Forms.BorderStyle.None
                Label12.ForeColor = Color.DarkGray
                Label13.ForeColor = Color.DarkGray
                Label14.ForeColor = Color.DarkGray
                Label15.ForeColor = Color.DarkGray
                Label17.ForeColor = Color.DarkGray
                TextBox9.ForeColor = Color.DarkGray
                TextBox9.BackColor = Color.Gainsboro
                TextBox10.ForeColor = Color.DarkGray
                TextBox10.BackColor = Color.Gainsboro
                TextBox11.ForeColor = Color.DarkGray
                TextBox11.BackColor = Color.Gainsboro
                TextBox12.ForeColor = Color.DarkGray
                TextBox12.BackColor = Color.Gainsboro
                Select Case Val(TextBox(Index).Text)
                    Case 1      '1:あり
                        Label10.BackColor = Color.Cyan
                        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                        Label12.ForeColor = Color.Black
                        Label13.ForeColor = Color.Black
                        Label14.ForeColor = Color.Black
                        Label15.ForeColor = Color.Black
                        Label17.ForeColor = Color.Black
                        TextBox9.ForeColor = Color.Black
                        TextBox9.BackColor = Color.White
                        TextBox10.ForeColor = Color.Black
                        TextBox10.BackColor = Color.White
                        TextBox11.ForeColor = Color.Black
                        TextBox11.BackColor = Color.White
                        TextBox12.ForeColor = Color.Black
                        TextBox12.BackColor = Color.White
                    Case 2      '2:なし
                        Label11.BackColor = Color.Cyan
                        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Restores the saved colour and drops TabStop, so only the focused box is ever a tab stop.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim IndexStr As String = CType(sender, TextBox).Name
        Index = IndexStr.Substring("TextBox".Length, (IndexStr.Length - "TextBox".Length))

        TextBox(Index).BackColor = wkBackColor(Index)
        TextBox(Index).TabStop = False
    End Sub
    ''' <summary>
    ''' Tab moves the caret through RefarenceCursorMove, so it follows the same switch-aware order
    ''' as the arrow keys. Shift+Tab moves up, based on the flag left by the preceding Shift press.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Dim IndexStr As String = CType(sender, TextBox).Name
        Index = IndexStr.Substring("TextBox".Length, (IndexStr.Length - "TextBox".Length))

        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)
                    Else
                        Call RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when every attempted step succeeds and -1 otherwise. The POP check runs only when
    ''' TextBox8 is 1, and the SMTP send is attempted only if that check passed or was skipped. The
    ''' outcome is shown in Bikou1 and in a message box.
    ''' </summary>
    Private Function SendMailTest() As Object
        Dim rVal As Integer = True
        Dim wkFrom As String                  '差出人
        Dim OK As Integer
        Dim wkMessage As String = "テストは成功しました。"
        OK = 0
        '// POP before SMTP が有効なら、受信確認
        If Val(TextBox(8).Text) = 1 Then        '1:POP before SMTPあり
            ' A False result from ReceiveTest counts as a failure and skips the send.
            If ReceiveTest(TextBox(9).Text, Val(TextBox(10).Text), TextBox(11).Text, TextBox(12).Text) = False Then
                wkMessage = "POP Before SMTP [失敗]" & vbCr
                OK = -1
            End If
        End If
        '// メール送信テスト
        If OK = 0 Then
            wkFrom = TextBox(1).Text
            If wkFrom.Length = 0 Then wkFrom = TextBox(2).Text
            ' The sender address from TextBox2 is passed both as the sender and as bcc.
            Dim bcc As String = TextBox(2).Text
            '■メール送信処理
            If SendMailExe(TextBox(3).Text, Val(TextBox(4).Text), Val(TextBox(5).Text), TextBox(6).Text, TextBox(7).Text, TextBox(2).Text, TextBox(1).Text, bcc,
                            APPNAME + " 6.041メール送信テスト",
                            "このメールは " + APPNAME + " 6.041 から送信された" & vbCrLf & "メール送信テストです") = False Then
                wkMessage = "SMTPﾒｰﾙ送信 [失敗]" & vbCr
                OK = -1
            End If
        End If
        Bikou1.Text = wkMessage
        If OK = 0 Then
            SX_Msgbox("成功しました", 4, APPNAME)
        Else
            SX_Msgbox("失敗しました" & vbCr & "設定をチェックしてください", 4, APPNAME)
        End If
        ' Assigning to the function name sets the return value that FunctionMenu stores in
        ' Testing.
        SendMailTest = OK
    End Function
    ''' <summary>
    ''' KeyPreview is turned off here, so the form-level KeyDown does not fire as well as
    ''' Sign1_KeyDown, which forwards to it. BFocus = 2 keeps Enter, arrows and Escape behaving
    ''' normally inside the signature.
    ''' </summary>
    Private Sub Sign1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sign1.GotFocus
        BFocus = 2  'フラグをセットしておく
        Me.KeyPreview = False
        Sign1.SelectionStart = 0
        Sign1.SelectionLength = 0
    End Sub
    Private Sub Sign1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Sign1.KeyDown
        Wnd_SystemSendMail_KeyDown(sender, e)
    End Sub
    Private Sub Sign1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Sign1.KeyUp
        Wnd_SystemSendMail_KeyUp(sender, e)
    End Sub
    ''' <summary>
    ''' Escape is swallowed. So is every character while Ctrl is held, which keeps Ctrl+S and
    ''' similar shortcuts from inserting text.
    ''' </summary>
    Private Sub Sign1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Sign1.KeyPress
        If e.KeyChar = ChrW(27) Then e.Handled = True
        If Key_Ctrl = 1 Then e.Handled = True
    End Sub
    Private Sub Sign1_TextChanged(sender As Object, e As EventArgs) Handles Sign1.TextChanged
        EditFlag = -1
    End Sub

    ''' <summary>
    ''' Reads all template rows ordered by CODEINDEX into MailTemplateData from index 0. The
    ''' function name doubles as the row counter and the write index. On an error the count of rows
    ''' read so far is returned; for example, a failure on the fourth row returns 3.
    ''' </summary>
    Private Function MailTemplateDataRead() As Integer
        MailTemplateDataRead = 0
        Try

            ' Create the command.
            Dim cmd As System.Data.OleDb.OleDbCommand = Db.CreateCommand
            cmd.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [CODEINDEX]"

            ' Execute the Select statement.
            Dim reader As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader()
            Do While reader.Read()
                With MailTemplateData(MailTemplateDataRead)
                    ' SRtrim is applied to each column before storing. Default is converted with
                    ' Val, so non-numeric text becomes 0 and the row is not marked as default.
                    .Code = SRtrim(reader("Code"))
                    .Name1 = SRtrim(reader("Name"))
                    .DefaultFlag = Val(SRtrim(reader("Default")))
                End With
                MailTemplateDataRead += 1
            Loop

            If reader.Read Then MailTemplateDataRead = reader("Name")
            reader.Close()

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Fills label rows 1 to DATALINEMAX with entries PPt to PPt + 14 and blanks the rows past the
    ''' end. With 4 entries and PPt = 0, rows 1 to 4 show data and rows 5 to 15 are cleared.
    ''' </summary>
    Private Sub MailTemplateDataView()
        Try

            If MailTemplateDataSize > 0 Then

                For Index = 1 To DATALINEMAX        '画面の行数だけ繰り返す

                    CodeLbl(Index).Visible = True
                    NameLbl(Index).Visible = True
                    If (PPt + Index - 1) < MailTemplateDataSize Then
                        With MailTemplateData(PPt + Index - 1)                  '' PPT:Next PrePointer
                            CodeLbl(Index).Text = .Code
                            NameLbl(Index).Text = .Name1
                        End With
                    Else
                        CodeLbl(Index).Text = ""
                        NameLbl(Index).Text = ""
                    End If

                Next

            Else
                ' With no data all rows are blanked, but their Visible state is left unchanged.
                For Index = 1 To DATALINEMAX        '画面の行数だけ繰り返す
                    CodeLbl(Index).Text = ""
                    NameLbl(Index).Text = ""
                Next
            End If
        Catch ex As Exception

        End Try
        ' Runs after the Try block, so colours are refreshed even if filling the labels failed.
        MailTemplateDataViewColor()
    End Sub
    ''' <summary>
    ''' Uses the same row-to-entry mapping as MailTemplateDataView. Default entries get green text
    ''' on honeydew; other entries and empty rows get black on white.
    ''' </summary>
    Private Sub MailTemplateDataViewColor()
        Try

            ' With no data the label colours are left unchanged.
            If MailTemplateDataSize > 0 Then

                For Index = 1 To DATALINEMAX        '画面の行数だけ繰り返す

                    If (PPt + Index - 1) < MailTemplateDataSize Then
                        If MailTemplateData(PPt + Index - 1).DefaultFlag = 1 Then
                            CodeLbl(Index).ForeColor = Color.Green
                            CodeLbl(Index).BackColor = Color.Honeydew
                            NameLbl(Index).ForeColor = Color.Green
                            NameLbl(Index).BackColor = Color.Honeydew
                        Else
                            CodeLbl(Index).ForeColor = Color.Black
                            CodeLbl(Index).BackColor = Color.White
                            NameLbl(Index).ForeColor = Color.Black
                            NameLbl(Index).BackColor = Color.White
                        End If
                    Else
                        CodeLbl(Index).ForeColor = Color.Black
                        CodeLbl(Index).BackColor = Color.White
                        NameLbl(Index).ForeColor = Color.Black
                        NameLbl(Index).BackColor = Color.White
                    End If

                Next

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the template window with 0 and an empty code. The list picks up any additions on the
    ''' next Activated event.
    ''' </summary>
    Private Sub MailTemplateAddNew()
        Dim f As New Wnd_SystemSendMailTemplate
        f.Show(0, "")
    End Sub

    ''' <summary>
    ''' Opens the template window with 1 and the entry index, but only when MailTemplate_ChkEnabled
    ''' accepts the code from the clicked row.
    ''' </summary>
    Private Sub MailTemplateEdit(ByVal DCode As String)
        If MailTemplate_ChkEnabled(DCode) Then
            Dim f As New Wnd_SystemSendMailTemplate
            f.Show(1, MailTemplate_GetIndex(DCode))
        End If
    End Sub
End Class
