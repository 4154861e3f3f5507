' Implements a mail-sending form that queues one message for a list of customer codes, either in
' bulk or to a single address. Show stores the caller's position, mode, code list, address and
' flag; Load and Data_Init then fill the fields. Keyboard handlers move a current-box index St
' across TextBox1–TextBox4 and the body box Bikou1. Sending runs through FunctionMenu,
' Data_SaveChk and DataSave, which writes the body to a text file and inserts one SendMail row per
' accepted address plus SendMailLog rows. EditFlag, set by any text change, decides whether
' closing prompts and saves; CEditFlag decides whether leaving the template box rebuilds the body.
Option Explicit On

Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class Wnd_TksSendMail
    Dim WNDNAME As String = "メール送信"
    ''' <summary>
    ''' Built when the form object is constructed, so it uses APPNAME's value at that moment.
    ''' </summary>
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"
    '
    Private St As Integer
    ''' <summary>
    ''' Cleared to 0 when a text box gains focus and set to -1 by any change to it;
    ''' TextBox_LostFocus rebuilds the body from the template only when box 4 leaves with this at
    ''' -1.
    ''' </summary>
    Private CEditFlag As Integer
    ''' <summary>
    ''' Nonzero means unsaved changes. Data_Init leaves it at -1 and only Data_SaveChk clears it, so
    ''' it decides whether a close prompts and queues mail.
    ''' </summary>
    Private EditFlag As Integer
    '
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    ''' <summary>
    ''' Box that gets focus after Load: 2, or 3 in individual mode where box 2 is hidden.
    ''' </summary>
    Private TxtInitialize As Integer
    ''' <summary>
    ''' TxtStart..TxtEnd (1..4, set in Load) bound the navigation loop, the event wiring and
    ''' PageUp/PageDown.
    ''' </summary>
    Private TxtStart As Integer
    Private TxtEnd As Integer
    Private TxtBeforeStr As String           'ESC操作用の前の値保持
    '
    Private wkBackColor(30) As Color
    '
    Dim _p2 As Integer
    Dim _p3 As Integer
    Dim OpenMode As Integer
    ''' <summary>
    ''' Customer codes passed to Show; DataSave looks each one up in the Tks table, and individual
    ''' mode reads only the first.
    ''' </summary>
    Dim TksList() As String
    Dim TksListSize As Integer
    ''' <summary>
    ''' Address used in individual mode; _p8 is stored as that row's Flag and picks the "ＰＣ" label
    ''' when 1, the mobile label otherwise.
    ''' </summary>
    Dim _p7 As String
    Dim _p8 As Integer
    ''' <summary>
    ''' 1 while Bikou1 has focus, 0 while a TextBox(n) has it; KeyDown uses it to leave Esc, arrows
    ''' and Enter to the multi-line body.
    ''' </summary>
    Private BFocus As Integer
    ''' <summary>
    ''' Use this instead of the plain Show: p2/p3 are the position, p4 the open mode (0 bulk, 1
    ''' individual), p5/p6 the code array and how many entries to copy, p7/p8 the address and flag.
    ''' All are stored before Me.Show() raises Load, which reads them.
    ''' </summary>
    Public Overloads Sub Show(ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5() As String, ByVal p6 As Integer, ByVal p7 As String, ByVal p8 As Integer)
        _p2 = p2
        _p3 = p3
        OpenMode = p4
        ' Sized p6 + 1, leaving one spare slot: with p6 = 3 the indexes are 0–3 and 0–2 are
        ' filled; with p6 = 0, TksList(0) exists but stays Nothing.
        ReDim TksList(p6 - 1 + 1)
        For i As Integer = 0 To p6 - 1
            TksList(i) = p5(i)
        Next
        TksListSize = p6
        _p7 = p7
        _p8 = p8
        Me.Show()
    End Sub

    ''' <summary>
    ''' 終了処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Wnd_TksSendMail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Runs on every close. After a successful send EditFlag is already 0, so it returns at
            ' once; otherwise it may prompt and queue mail. Its result is ignored, so the form
            ' closes even when the interval check fails.
            Call Data_SaveChk(0)
            'フォームサイズ保存
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.SendMailWndTop = Me.Top
                Cfg.SendMailWndLeft = Me.Left
                Cfg.SendMailWndHeight = Me.Height
                Cfg.SendMailWndWidth = Me.Width
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles navigation keys and shortcuts for the form; Bikou1_KeyDown also forwards its keys
    ''' here while KeyPreview is off.
    ''' </summary>
    Private Sub Wnd_TksSendMail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Set to -1 when a lookup dialog ran, so the modifier flags are cleared instead of read
        ' from this event; this keeps Shift or Alt from staying set after the dialog.
        Dim LF_Flag As Integer
        LF_Flag = 0

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.M
                ' Ctrl+M toggles focus between the body and the last text box; the key press is
                ' suppressed so no character is typed.
                If Key_Ctrl = 1 Then
                    e.SuppressKeyPress = True                                        'キー入力を無効
                    If BFocus = 1 Then
                        TextBox(St).Focus()
                    Else
                        Bikou1.Focus()
                    End If
                End If
            Case Keys.Escape
                ' Restores the text saved when the box was entered and puts the caret at the end.
                If BFocus = 0 Then
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If
            Case Keys.Up
                If BFocus = 0 Then
                    Call RefarenceCursorMove(1)
                    TextBox(St).Focus()
                End If
            Case Keys.Down
                If BFocus = 0 Then
                    ' Shift+Down or Alt+Down opens the lookup for the current box, like F4.
                    If Key_Shift = 1 Or Key_Alt = 1 Then
                        Call RefarenceInput(St)
                        TextBox(St).Focus()
                        LF_Flag = -1
                    ElseIf St >= TxtEnd Then
                        Bikou1.Focus()
                    Else
                        Call RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If
            Case Keys.Enter
                If BFocus = 0 Then
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    ElseIf St >= TxtEnd Then
                        ' Suppressed so this Enter is not typed into Bikou1 once it has focus.
                        e.SuppressKeyPress = True
                        Bikou1.Focus()
                    Else
                        Call RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If
            Case Keys.PageUp
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            Case Keys.F1
                Call FunctionMenu(3)
            Case Keys.F2
                ' F2 toggles between select-all and a caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F5
                Call FunctionMenu(4)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9
                ' Ctrl+Shift+F9 recenters the window; plain F9 acts like the cancel button.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Keys.F4
                Call RefarenceInput(St)
                TextBox(St).Focus()
                LF_Flag = -1
            Case Keys.End
                ' Shift+End opens the lookup, like F4.
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    LF_Flag = -1
                End If
        End Select

        ' Flags are refreshed from this event's KeyData; after a lookup they are all reset
        ' instead.
        If LF_Flag = 0 Then
            'ｼﾌﾄｷｰ
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            'Altキー
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            'Ctrlキー
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        Else
            'ｼﾌﾄｷｰ
            Key_Shift = 0
            'Altキー
            Key_Alt = 0
            'Ctrlキー
            Key_Ctrl = 0
        End If
    End Sub

    '行間移動
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        ' TmpI steps through CursorMove in the given direction inside TxtStart..TxtEnd and skips
        ' hidden boxes; St changes only when a visible box is reached. In individual mode box 2 is
        ' hidden, so Down from box 1 passes 2 and stops at 3.
        Dim TmpI As Integer
        '
        TmpI = St
        Select Case MoveKey
            Case 0
                Do While TmpI < TxtEnd
                    TmpI = CursorMove(TmpI, 0, TxtStart, TxtEnd)
                    If TextBox(TmpI).Visible = True Then Exit Do
                Loop
                If TextBox(TmpI).Visible = True Then
                    St = TmpI
                End If
            Case 1
                Do While TmpI > TxtStart
                    TmpI = CursorMove(TmpI, 1, TxtStart, TxtEnd)
                    If TextBox(TmpI).Visible = True Then Exit Do
                Loop
                If TextBox(TmpI).Visible = True Then
                    St = TmpI
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only box 4 has a lookup; other indexes do nothing. On OK, Cfg.WinStr(2) is written to box 4,
    ''' which fires TextBox_Change: RefTxt4 is refreshed and CEditFlag set, so the body is rebuilt
    ''' when box 4 loses focus. Errors are swallowed.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                Case 4
                    'メールテンプレートサーチ
                    Dim TmpWnd As New Wnd_SystemSendMailTemplateSearch
                    If TmpWnd.ShowDialog(Me, 1) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter and Esc are already used by KeyDown; marking them handled stops them being typed into
    ''' the focused box. This form-level handler sees them only while KeyPreview is on.
    ''' </summary>
    Private Sub Wnd_TksSendMail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the flags on release, so a released Shift no longer changes the next Enter or Tab.
    ''' </summary>
    Private Sub Wnd_TksSendMail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            'ｼﾌﾄｷｰ
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            'Altキー
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            'Ctrlキー
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_TksSendMail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim I As Integer
        Try
            Me.Cursor = Cursors.WaitCursor
            '
            Me.Icon = ProductMode_SetIcon()
            '
            TxtStart = 1
            ' Boxes 1–4 are the navigable range for cursor moves and event wiring.
            TxtEnd = 4
            TxtInitialize = 2
            '
            Me.Location = New Point(_p2, _p3)
            If Cfg.SendMailWndWidth = 0 Then
                WindowSetCenter_List(Me)
            Else
                Me.Size = New Size(CInt(Cfg.SendMailWndWidth), CInt(Cfg.SendMailWndHeight))
            End If
            WindowChkCenter(Me, 1)
            '
            'コントロールのセット
            SetWndTabs(Me)
            'ＴＥＸＴのチェンジ時のイベントプロシジャー登録
            For I = TxtStart To TxtEnd
                ' Handlers are attached before the text is cleared, so the Text = "" below already
                ' runs TextBox_Change and sets EditFlag.
                AddHandler TextBox(I).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(I).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(I).LostFocus, AddressOf TextBox_LostFocus
                '
                AddHandler TextBox(I).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                '
                wkBackColor(I) = TextBox(I).BackColor
                TextBox(I).Text = ""
                Call TextBox_ChangeSub(I)
            Next I
            '
            'データセット
            Call Data_Init()
            'EXIT不許可
            WindowExitDisable(Me)
            'ボタンイメージ処理
            WndButtonInitialize(Me, 1)
            '
            Me.Cursor = Cursors.Default
            '
            Me.KeyPreview = True
            '
            If OpenMode = 1 Then TxtInitialize = 3
            ' Box 2 is hidden in individual mode, so focus starts at box 3 there.
            Me.ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    '画面項目セット
    Private Sub Data_Init()
        ' Sender name, address and interval come from Cfg; the layout depends on OpenMode, and
        ' values other than 0 or 1 leave the designer layout.
        Try
            '通常読込ﾃﾞｰﾀｾｯﾄ
            RefTxt1.Text = Cfg.SendMailName
            RefTxt2.Text = Cfg.SendMailAddr
            TextBox(1).Text = Cfg.SendMailInterval.ToString()
            Select Case OpenMode
                Case 0
                    ' Bulk: box 2 is shown with value 1 and three clickable labels pick the
                    ' address type (1, 2 or 3); RefTxt3 is hidden.
                    Label2.Text = "一括メール送信"
                    RefTxt3.Text = ""
                    TextBox(2).Text = "1"
                    TextBox(2).Visible = True
                    Label16.Visible = True
                    Label6.Visible = True
                    Label5.Visible = True
                    RefTxt3.Visible = False
                Case 1
                    Label2.Text = "個別のメール送信"
                    Dim ModeStr As String
                    Select Case _p8
                        Case 1
                            ModeStr = "ＰＣ"
                        Case Else
                            ModeStr = "携帯"
                    End Select
                    ' Example: address "addr", code "C1" and _p8 = 1 give "addr(C1:<name from
                    ' Tks_GetName>:ＰＣ)".
                    RefTxt3.Text = _p7 & "(" & TksList(0) & ":" & Tks_GetName(TksList(0)) & ":" & ModeStr & ")"
                    TextBox(2).Visible = False
                    Label16.Visible = False
                    Label6.Visible = False
                    Label5.Visible = False
                    RefTxt3.Visible = True
            End Select
            TextBox(3).Text = ""
            ' Box 4 gets the default template code before the next line, because SetDefault reads
            ' it.
            TextBox(4).Text = MailTemplate_GetDefault()
            Bikou1.Text = SetDefault()
        Catch ex As Exception
        End Try
        ' Set outside the Try so it holds even if a step above fails; any close before sending
        ' therefore goes through the prompt in Data_SaveChk.
        EditFlag = -1
    End Sub

    Private Function SetDefault() As String
        ' Builds the body from the template for the code in box 4, then adds a blank line and the
        ' contents of Sign.Txt when LenDir(FileStr) is true. Data_Init and box 4's LostFocus both
        ' call it, so a template change replaces any hand-edited body.
        Dim TkStr As String
        Dim FileStr As String
        '
        TkStr = MailTemplate_GetStr(TextBox(4).Text)
        '
        FileStr = Cfg.DataPath & "SendMail\ini\Sign.Txt"
        If LenDir(FileStr) Then
            TkStr = TkStr & vbCrLf & vbCrLf & System.IO.File.ReadAllText(FileStr)
        End If
        '
        SetDefault = TkStr
    End Function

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

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Same as F4 on box 4: St is set first because RefarenceInput and later key handling act
        ' on TextBox(St).
        TextBox(4).Focus()
        St = 4
        Call RefarenceInput(St)
    End Sub

    '実行時処理
    Private Sub FunctionMenu(ByVal Index As Integer)
        ' Index 1 sends, 2 cancels, 3 opens the sender settings and reloads them, 4 opens help;
        ' buttons 1–4 and F7, F9, F1, F5 all route here.
        Dim TmpWnd As New Wnd_SystemSendMail
        '
        Select Case Index
            Case 1
                ' Continues only when SX_Msgbox returns 64. Data_SaveChk(1) skips the
                ' unsaved-changes prompt, so the user confirms only once.
                If SX_Msgbox("送信しますか？", 17, APPNAME) = 64 Then
                    If Data_SaveChk(1) = 0 Then
                        ' EditFlag is 0 after the save, so the Data_SaveChk(0) in FormClosing
                        ' returns without prompting.
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                End If
            Case 2
                If Data_SaveChk(0) = 0 Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3
                TmpWnd.ShowDialog(Me, Me.Left + 170, Me.Top + 85)
                ' Reloads the sender fields from Cfg after the settings dialog; setting box 1
                ' fires TextBox_Change, which marks the form edited.
                RefTxt1.Text = Cfg.SendMailName
                RefTxt2.Text = Cfg.SendMailAddr
                TextBox(1).Text = Cfg.SendMailInterval.ToString()
            Case 4
                Dim TmpWnd2 As New Wnd_TksSendMailHelp
                ' Help receives the current subject, body and first customer code.
                TmpWnd2.ShowDialog(Me, TextBox(3).Text, Bikou1.Text, TksList(0))
        End Select
    End Sub

    ''' <summary>
    ''' Returns 0 when nothing needed saving, the save ran or the prompt was declined, and -1 when
    ''' the interval is out of range. In Mode 0 a SX_Msgbox result of 128 skips the save and clears
    ''' EditFlag, so later closes don't prompt again; Mode 1 never prompts.
    ''' </summary>
    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer
        Dim Answer As Integer
        '
        Data_SaveChk = 0
        If EditFlag <> 0 Then
            Answer = 0
            If Mode = 0 Then
                If SX_Msgbox("データが変更されています。送信しますか？", 17, MSGBOXAPPNAME) = 128 Then
                    Answer = -1
                    EditFlag = 0
                End If
            End If
            If Answer = 0 Then
                ' Val reads a leading number: "299" and "abc" (0) are rejected, "600000" passes,
                ' "600001" is rejected.
                If Val(TextBox(1).Text) < 300 Then
                    SX_Msgbox("送信間隔は 300ﾐﾘ秒未満には設定できません", 8, APPNAME)
                    TextBox(1).Focus()
                    TextBox(1).SelectAll()
                    Data_SaveChk = -1
                Else
                    If Val(TextBox(1).Text) > 600000 Then
                        SX_Msgbox("送信間隔は 600000ﾐﾘ秒(10分)より大きく設定できません", 8, APPNAME)
                        TextBox(1).Focus()
                        TextBox(1).SelectAll()
                        Data_SaveChk = -1
                    Else
                        Call DataSave()
                        EditFlag = 0
                    End If
                End If
            End If
        End If
    End Function

    Private Sub DataSave()
        ' Writes the body file first, then does all database work between MDBWriteWait and
        ' MDBWriteWaitEnd: one Tks lookup per code, queue rows for accepted addresses, then log
        ' rows and a result message.
        Dim Cmd As OleDbCommand
        Dim R As OleDbDataReader
        Dim FileID As String
        Dim FileName As String
        '
        Dim TmpNow As String
        '
        Dim I As Integer, ID As Integer, IDS As Integer
        '
        Dim TksCode As String
        Dim TksName As String
        Dim TMail1 As String
        Dim TMail1_R As String
        Dim TMail2 As String
        Dim TMail2_R As String
        '
        TmpNow = Now.ToString("yyyyMMddHHmmss")
        Dim TmpNowB As String = PrnLeftStr(TmpNow, 12) & (Val(RightStr(TmpNow, 2)) + 1).ToString("00")
        '
        FileID = "SendMail\"
        FileName = TmpNow & ".txt"
        '本文書き込み
        Try
            ' On a write error nothing is queued. The queued rows store only FileName, not the folder.
            System.IO.File.WriteAllText(FileID & FileName, Bikou1.Text)
        Catch ex As Exception
            SX_Msgbox("本文を保存できません" & vbCr & ex.Message, 8, APPNAME)
            Exit Sub
        End Try
        '
        Call MDBWriteWait()
        '
        Cfg.SendMailInterval = CInt(Val(TextBox(1).Text))
        '
        IDS = 1
        ID = 0
        '
        TksCode = ""
        TksName = ""
        '
        For I = 0 To TksListSize - 1
            TksCode = ""
            TksName = ""
            TMail1 = ""
            TMail1_R = ""
            TMail2 = ""
            TMail2_R = ""
            '
            Try
                ' A new command per code; a failure for one code is caught below and the loop goes
                ' on to the next.
                Cmd = Db.CreateCommand
                Cmd.CommandText = "SELECT * FROM [Tks] WHERE [Code]=?"
                Cmd.Parameters.AddWithValue("@Code", TksList(I))
                R = Cmd.ExecuteReader()
                ' An unknown code leaves TksCode empty, so nothing is queued for it.
                If R.Read() = True Then
                    TksCode = SRtrim(R("Code"))
                    TksName = SRtrim(R("Name"))
                    '
                    TMail1 = SRtrim(R("Mail1"))
                    TMail1_R = SRtrim(R("Mail1Resign"))
                    TMail2 = SRtrim(R("Mail2"))
                    TMail2_R = SRtrim(R("Mail2Resign"))
                End If
                R.Close()
                '
                If TksCode.Length > 0 Then
                    Select Case OpenMode
                        Case 0
                            ' Box 2 chooses the address: 1 is Mail1, 2 is Mail2, and any other
                            ' value, including 3, queues both. Each address needs its Resign
                            ' column Val = 1, must be non-empty and must contain "@"; Flag "1" or
                            ' "2" records which was used.
                            Select Case Val(TextBox(2).Text)
                                Case 1
                                    If Val(TMail1_R) = 1 Then
                                        If TMail1.Length > 0 Then
                                            If TMail1.Contains("@") Then
                                                Call DataSave_Addr(TmpNow & IDS.ToString("00000000"), TksCode, TksName, TMail1, "1", TextBox3.Text, FileName)
                                                ID = ID + 1
                                            End If
                                        End If
                                    End If
                                Case 2
                                    If Val(TMail2_R) = 1 Then
                                        If TMail2.Length > 0 Then
                                            If TMail2.Contains("@") Then
                                                Call DataSave_Addr(TmpNow & IDS.ToString("00000000"), TksCode, TksName, TMail2, "2", TextBox3.Text, FileName)
                                                ID = ID + 1
                                            End If
                                        End If
                                    End If
                                Case Else
                                    If Val(TMail1_R) = 1 Then
                                        If TMail1.Length > 0 Then
                                            If TMail1.Contains("@") Then
                                                Call DataSave_Addr(TmpNow & IDS.ToString("00000000"), TksCode, TksName, TMail1, "1", TextBox3.Text, FileName)
                                                ID = ID + 1
                                                IDS = IDS + 1
                                            End If
                                        End If
                                    End If
                                    If Val(TMail2_R) = 1 Then
                                        If TMail2.Length > 0 Then
                                            If TMail2.Contains("@") Then
                                                Call DataSave_Addr(TmpNow & IDS.ToString("00000000"), TksCode, TksName, TMail2, "2", TextBox3.Text, FileName)
                                                ID = ID + 1
                                            End If
                                        End If
                                    End If
                            End Select
                        Case Else
                            ' Individual mode takes the address and flag from the caller, but the
                            ' code must still be found in Tks.
                            If _p7.Length > 0 Then
                                If _p7.Contains("@") Then
                                    Call DataSave_Addr(TmpNow & IDS.ToString("00000000"), TksCode, TksName, _p7, _p8.ToString(), TextBox3.Text, FileName)
                                    ID = ID + 1
                                End If
                            End If
                    End Select
                End If
            Catch ex As Exception
            End Try
            IDS = IDS + 1
        Next I

        '
        Call MDBWriteWaitEnd()
        '
        'メール送信中
        If SendMailChkEnabled(1) = True Then
            ' Set only when SendMailChkEnabled(1) returns True.
            Cfg.SendMailNow = 1
        End If
        '
        Select Case OpenMode
            Case 0
                ' Bulk mode logs (Mode "1") only when at least one row was queued: one row per
                ' address type, and two rows using TmpNow and TmpNowB when both types were chosen.
                If ID > 0 Then
                    Select Case Val(TextBox(2).Text)
                        Case 1
                            Call DataSave_Log(TmpNow, "1", "1", TextBox3.Text, FileName, "", "")
                            SX_Msgbox(ID.ToString() & "件のPCﾒｰﾙ送信しました", 4, APPNAME)
                        Case 2
                            Call DataSave_Log(TmpNow, "1", "2", TextBox3.Text, FileName, "", "")
                            SX_Msgbox(ID.ToString() & "件の携帯ﾒｰﾙ送信しました", 4, APPNAME)
                        Case Else
                            Call DataSave_Log(TmpNow, "1", "1", TextBox3.Text, FileName, "", "")
                            Call DataSave_Log(TmpNowB, "1", "2", TextBox3.Text, FileName, "", "")
                            SX_Msgbox(ID.ToString() & "件のﾒｰﾙ送信しました", 4, APPNAME)
                    End Select
                Else
                    SX_Msgbox("送信したメールはありません", 4, APPNAME)
                End If
            Case Else
                ' Individual mode logs Mode "2" with the code and name from the last loop pass and
                ' does not check ID.
                Call DataSave_Log(TmpNow, "2", _p8.ToString(), TextBox3.Text, FileName, TksCode, TksName)
                SX_Msgbox("送信しました", 4, APPNAME)
        End Select

        Cfg.SendMailViewer = 0
    End Sub

    ''' <summary>
    ''' Inserts one queue row with Status '1', Result '0' and Count '0' as fixed literals. OleDb
    ''' binds ? placeholders by position, so the AddWithValue calls must stay in the column-list
    ''' order; the parameter names are only labels. Errors are swallowed.
    ''' </summary>
    Private Sub DataSave_Addr(ByVal ID As String, ByVal TksCode As String, ByVal TksName As String, ByVal Addr As String, ByVal Flag As String, ByVal Subject As String, ByVal BodyFileName As String)
        Dim Cmd As OleDbCommand
        Dim Trn As OleDbTransaction
        '
        Try
            Cmd = Db.CreateCommand()
            '----------------------------------------------------------
            'トランザクション開始
            '----------------------------------------------------------
            Trn = Db.BeginTransaction()
            Cmd.Transaction = Trn
            '----------------------------------------------------------
            'SendMailに登録
            '----------------------------------------------------------
            Cmd.CommandText = "INSERT INTO [SendMail]([Index],[Code],[Name],[Addr],[Flag],[Subject],[BodyFileName],[Status],[Result],[Count],[ADDCL],[ADDDateTime]) VALUES (?,?,?,?,?,?,?,'1','0','0',?,?)"
            Cmd.Parameters.AddWithValue("@Index", ID)
            Cmd.Parameters.AddWithValue("@Code", TksCode)
            Cmd.Parameters.AddWithValue("@Name", TksName)
            Cmd.Parameters.AddWithValue("@Addr", Addr)
            Cmd.Parameters.AddWithValue("@Flag", Flag)
            Cmd.Parameters.AddWithValue("@Subject", Subject)
            Cmd.Parameters.AddWithValue("@BodyFileName", BodyFileName)
            Cmd.Parameters.AddWithValue("@ADDCL", Cfg.ClientNo)
            Cmd.Parameters.AddWithValue("@ADDDateTime", Now.ToString("yyyy/MM/dd HH:mm:ss"))
            Cmd.ExecuteNonQuery()
            '----------------------------------------------------------
            'コミット
            '----------------------------------------------------------
            Trn.Commit()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one SendMailLog row; placeholders are positional as in DataSave_Addr, and DateTime
    ''' and ADDDateTime both take Now.
    ''' </summary>
    Private Sub DataSave_Log(ByVal ID As String, _
                             ByVal Mode As String, _
                             ByVal Flag As String, _
                             ByVal Subject As String, _
                             ByVal BodyFileName As String, _
                             ByVal TksCode As String, _
                             ByVal TksName As String)
        Dim Cmd As OleDbCommand
        Dim Trn As OleDbTransaction
        '
        Try
            Cmd = Db.CreateCommand()
            '----------------------------------------------------------
            'トランザクション開始
            '----------------------------------------------------------
            Trn = Db.BeginTransaction()
            Cmd.Transaction = Trn
            '----------------------------------------------------------
            'SendMailLogに登録
            '----------------------------------------------------------
            Cmd.CommandText = _
                "INSERT INTO [SendMailLog]" & _
                "([Index]," & _
                "[DateTime]," & _
                "[Mode]," & _
                "[Flag]," & _
                "[Subject]," & _
                "[BodyFileName]," & _
                "[Code]," & _
                "[Name]," & _
                "[ADDCL]," & _
                "[ADDDateTime]" & _
                ") VALUES (?,?,?,?,?,?,?,?,?,?)"
            Cmd.Parameters.AddWithValue("@Index", ID)
            Cmd.Parameters.AddWithValue("@DateTime", Now.ToString("yyyy/MM/dd HH:mm:ss"))
            Cmd.Parameters.AddWithValue("@Mode", Mode)
            Cmd.Parameters.AddWithValue("@Flag", Flag)
            Cmd.Parameters.AddWithValue("@Subject", Subject)
            Cmd.Parameters.AddWithValue("@BodyFileName", BodyFileName)
            Cmd.Parameters.AddWithValue("@Code", TksCode)
            Cmd.Parameters.AddWithValue("@Name", TksName)
            Cmd.Parameters.AddWithValue("@ADDCL", Cfg.ClientNo)
            Cmd.Parameters.AddWithValue("@ADDDateTime", Now.ToString("yyyy/MM/dd HH:mm:ss"))
            Cmd.ExecuteNonQuery()
            '----------------------------------------------------------
            'コミット
            '----------------------------------------------------------
            Trn.Commit()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Finds the box by name among the form's direct controls, so TextBox1–TextBox4 must sit on
        ' the form itself; an unknown name gives Nothing.
        Return Controls.Item("TextBox" & index.ToString)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim ObjName As String
        Dim ObjHeadName As String
        '
        ObjName = CType(sender, System.Windows.Forms.TextBox).Name
        ObjHeadName = "TextBox"
        ' The index is the name's numeric suffix: "TextBox4" gives 4.
        Index = CType(ObjName.Substring(ObjHeadName.Length, ObjName.Length - ObjHeadName.Length), Integer)
        'フォーカス取得
        Me.KeyPreview = True
        BFocus = 0
        Try
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' The Esc value is saved only when arriving from another box, so coming back to the
            ' same box after a lookup keeps the value from first entry.
            If St <> Index Then
                TxtBeforeStr = TextBox(Index).Text          'ESC操作用の前の値保持
            End If
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            ' Boxes 5 and 8 select all their text; the others put the caret at the end.
            If Index = 5 Or Index = 8 Then
                TextBox(Index).SelectAll()
            Else
                TextBox(Index).SelectionStart = Len(TextBox(Index).Text)
                TextBox(Index).SelectionLength = 0
            End If
            St = Index
            ' Starts a fresh change window for this visit; LostFocus checks it.
            CEditFlag = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim ObjName As String
        Dim ObjHeadName As String
        '
        ObjName = CType(sender, System.Windows.Forms.TextBox).Name
        ObjHeadName = "TextBox"
        ' Every box refreshes its dependent display and marks both the form and the current visit
        ' as edited.
        Index = CType(ObjName.Substring(ObjHeadName.Length, ObjName.Length - ObjHeadName.Length), Integer)
        Try
            Select Case Index
                Case Else
                    Call TextBox_ChangeSub(Index)
            End Select
            EditFlag = -1
            CEditFlag = -1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click
        ' The three labels write 1, 2 or 3 into box 2; TextBox_Change then highlights the chosen
        ' label.
        St = 2
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        St = 2
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        St = 2
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        ' Box 2 clears all three labels and then highlights the one matching its value; values
        ' other than 1–3 leave none highlighted. Box 4 shows the template name in RefTxt4.
        Select Case Index
            Case 2
                Label16.BackColor = Me.BackColor
                Label16.BorderStyle = BorderStyle.None
                Label6.BackColor = Me.BackColor
                Label6.BorderStyle = BorderStyle.None
                Label5.BackColor = Me.BackColor
                Label5.BorderStyle = BorderStyle.None
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label16.BackColor = Color.Cyan
                        Label16.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label6.BackColor = Color.Cyan
                        Label6.BorderStyle = BorderStyle.FixedSingle
                    Case 3
                        Label5.BackColor = Color.Yellow
                        Label5.BorderStyle = BorderStyle.FixedSingle
                End Select
            Case 4
                RefTxt4.Text = MailTemplate_GetName(TextBox(Index).Text)
        End Select
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '参照テキストボックス色変更
        Dim Index As Integer
        Dim ObjName As String
        Dim ObjHeadName As String
        '
        ObjName = CType(sender, System.Windows.Forms.TextBox).Name           'オブジェクトのコントロール名を取得
        ObjHeadName = "TextBox"                       'コントロール名の先頭の名前を取得
        Index = CType(ObjName.Substring(ObjHeadName.Length, ObjName.Length - ObjHeadName.Length), Integer)
        ' Undoes the focus color; TabStop is turned off so Tab is handled by
        ' TextBox_PreviewKeyDown instead of the normal tab order.
        TextBox(Index).BackColor = wkBackColor(Index)
        TextBox(Index).TabStop = False
        ' Rebuilds the body only if box 4 changed during this visit, so other boxes never
        ' overwrite an edited body.
        If Index = 4 And CEditFlag = -1 Then
            Bikou1.Text = SetDefault()
        End If
    End Sub

    ''' <summary>
    ''' Tab and Shift+Tab move like Down and Up through RefarenceCursorMove, skipping hidden boxes;
    ''' the direction comes from Key_Shift, not this event.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Dim ObjName As String
        Dim ObjHeadName As String
        '
        ObjName = CType(sender, System.Windows.Forms.TextBox).Name           'オブジェクトのコントロール名を取得
        ObjHeadName = "TextBox"                       'コントロール名の先頭の名前を取得
        Index = CType(ObjName.Substring(ObjHeadName.Length, ObjName.Length - ObjHeadName.Length), Integer)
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

    Private Sub Wnd_TksSendMail_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If Not Me.WindowState = FormWindowState.Minimized Then
                ' Enforces a minimum size; the buttons, widths and body height are then placed
                ' relative to the form's right and bottom edges.
                If Me.Width < 469 Then Me.Width = 469
                If Me.Height < 526 Then Me.Height = 526
                '
                Button1.Top = Me.Height - 70
                Button1.Left = Me.Width - 222
                Button2.Top = Button1.Top
                Button2.Left = Me.Width - 122
                Button4.Top = Button1.Top
                Button4.Left = 6
                '
                Label2.Width = Me.Width + 40
                RefTxt3.Width = Me.Width - 109
                RefTxt4.Width = Me.Width - 196
                TextBox3.Width = Me.Width - 109
                '
                Bikou1.Width = Me.Width - 109
                Bikou1.Height = Me.Height - 283
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Bikou1_GotFocus(sender As Object, e As EventArgs) Handles Bikou1.GotFocus
        ' KeyPreview is turned off so the form does not pre-handle keys meant for the body; the
        ' caret starts at the top.
        Me.KeyPreview = False
        BFocus = 1
        Bikou1.SelectionStart = 0
        Bikou1.SelectionLength = 0
    End Sub

    Private Sub Bikou1_KeyDown(sender As Object, e As KeyEventArgs) Handles Bikou1.KeyDown
        ' Forwarded so shortcuts still work while KeyPreview is off; with BFocus = 1, Esc, arrows
        ' and Enter stay ordinary body keys.
        Call Wnd_TksSendMail_KeyDown(sender, e)
    End Sub

    Private Sub Bikou1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Bikou1.KeyPress
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
        ' Blocks any character typed while Ctrl is held, such as the control character Ctrl+M
        ' would otherwise insert.
        If Key_Ctrl = 1 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Bikou1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Bikou1.PreviewKeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    ' Shift+Tab returns to the last text box.
                    If Key_Shift = 1 Then
                        TextBox(St).Focus()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Bikou1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bikou1.TextChanged
        ' Any body change marks the form edited, including the text set by Data_Init and
        ' SetDefault.
        EditFlag = -1
    End Sub
End Class
