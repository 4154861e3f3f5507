Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms

''' <summary>
''' Edits one mail template: [SendMailTemplate_Main] (code, name, default) and its body as [SendMailTemplate_Sub] rows, one per line, Index = parent Index plus an 8-digit number.
''' </summary>
Public Class Wnd_SystemSendMailTemplate

    ''' <summary>
    ''' WNDNAME and MSGBOXAPPNAME combine into the caption that every SX_Msgbox call on this form
    ''' shows.
    ''' </summary>
    Private WNDNAME As String = "メール送信テンプレート"
    Private MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    'テキストボックス内容
    Private TxtBkColor(100) As System.Drawing.Color     '背景色

    ''' <summary>
    ''' Number n of the TextBox n that currently has focus. TextBox_GotFocus and CursorMove keep it
    ''' up to date, and Escape, F2, the validation focus and the key handlers all act on
    ''' TextBox(St). The value 4 is the body field, where Enter, Up and Down are left to the
    ''' TextBox.
    ''' </summary>
    Private St As Integer                               '処理画面（現在）
    ''' <summary>
    ''' Set to -1 by any TextChanged on fields 1–4, including text set from code. It is reset to 0
    ''' by Data_Init, a successful save or a delete, and Data_SaveChk does nothing while it is 0.
    ''' </summary>
    Private EditFlag As Integer                         '編集フラグ

    ''' <summary>
    ''' Each flag is 1 while its modifier is down. They are recorded at the end of KeyDown and again
    ''' on KeyUp, so a modifier pressed on its own is already stored when the next key arrives.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    ''' <summary>
    ''' Set in Load: fields 1 to 4 bound both the handler registration and CursorMove, and field 1
    ''' gets focus first.
    ''' </summary>
    Private TxtInitialize As Integer                    'イニシャライズに飛ぶ時の初期値
    Private TxtStart As Integer                         '画面の初期値
    Private TxtEnd As Integer                           '画面の最大値

    ''' <summary>
    ''' Text the focused field held when it gained focus, so Escape can put it back.
    ''' </summary>
    Private TxtBeforeStr As String

    ''' <summary>
    ''' Set by Show before Load runs. After the first successful save it becomes 1, so a second save
    ''' updates the same row instead of inserting another.
    ''' </summary>
    Private Mode As Integer                             '0:新規  1:修正
    ''' <summary>
    ''' In new mode Data_Save replaces it with the next free [Index]. It is also the prefix of every
    ''' body row key in [SendMailTemplate_Sub].
    ''' </summary>
    Private DataIndex As String                         '修正中のテンプレートの[Index]

    ''' <summary>
    ''' Runs on every close, including the Close() calls in FunctionMenu. Data_SaveChk(0) may prompt
    ''' and save, but its result is not consulted here, so the form closes either way.
    ''' </summary>
    Private Sub Wnd_SystemSendMailTemplate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call Data_SaveChk(0)
            ' Only the position in the normal state is stored, so coordinates of a minimized or
            ' maximized window never reach Cfg. Data_Init reads these two values back.
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.SendMailTemplateWndTop = Me.Top
                Cfg.SendMailTemplateWndLeft = Me.Left
            End If
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    Private Sub Wnd_SystemSendMailTemplate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim ExtraProcess As Integer

        ExtraProcess = 0

        ' 本文では Enter・上下キーは改行・行移動に使う
        If St = 4 And (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then Exit Sub

        'キーダウン（キーコード・ファンクションキーチェック）
        '
        Select Case e.KeyCode
            '
            Case Windows.Forms.Keys.Escape              'ESCキー（退避）
                ' Restores the text captured in TextBox_GotFocus and puts the caret at its end.
                ' The ESC character itself is swallowed in KeyPress.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            '
            Case Windows.Forms.Keys.Up                  '上キー
                ' Up reaches this branch only outside the body, because of the early exit for St =
                ' 4.
                Call RefarenceCursorMove(1)
                TextBox(St).Focus()
            '
            Case Windows.Forms.Keys.Down                '下キー
                ' The flags come from earlier key events. Pressing Shift first sets Key_Shift = 1,
                ' so Shift+Down runs the lookup here instead of moving to the next field.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)             '割り込み
                    TextBox(St).Focus()
                    ' ExtraProcess = -1 makes the tail of the handler clear all three flags, so a
                    ' modifier still held does not trigger the lookup again on the next key.
                    ExtraProcess = -1
                Else
                    Call RefarenceCursorMove(0)         '下へ移動
                    TextBox(St).Focus()
                End If
            '
            Case Windows.Forms.Keys.Enter, Windows.Forms.Keys.Return
                ' For Shift+Enter, the KeyDown for Shift has already set Key_Shift = 1, so focus
                ' moves back one field. Plain Enter moves forward.
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)         '上へ移動
                Else
                    Call RefarenceCursorMove(0)         '下へ移動
                End If
                TextBox(St).Focus()
            '
            Case Windows.Forms.Keys.F2                  'F2キー
                ' F2 toggles: with no selection it selects everything, and with a selection it
                ' collapses to a caret at the end.
                If TextBox(St).SelectionLength = 0 Then         '全範囲選択
                    TextBox(St).SelectAll()
                Else                                            '末尾にキャレットを移動
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            '
            Case Windows.Forms.Keys.F4                  'F4キー（参照）
                Call RefarenceInput(St)
                TextBox(St).Focus()
                ExtraProcess = -1
            '
            Case Windows.Forms.Keys.F3                  'F3キー（削除）
                ' F3 routes to delete, which FunctionMenu ignores in new mode.
                Call FunctionMenu(3)
            '
            Case Windows.Forms.Keys.F7                  'F7キー（設定）
                Call FunctionMenu(1)
            '
            Case Windows.Forms.Keys.F9                  'F9キー（中止）
                ' Shift+Ctrl+F9 only recenters the window. F9 alone, or with any other modifier
                ' combination, cancels.
                If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift And _
                    (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
            '
        End Select

        ' The flags are recorded after the Select, so the key being handled reads only what
        ' earlier KeyDown and KeyUp events stored.
        If ExtraProcess = 0 Then
            Key_Shift = 0
            If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift Then
                Key_Shift = 1
            End If

            Key_Alt = 0
            If (e.KeyData And Windows.Forms.Keys.Alt) = Windows.Forms.Keys.Alt Then
                Key_Alt = 1
            End If

            Key_Ctrl = 0
            If (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                Key_Ctrl = 1
            End If
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If

    End Sub

    ''' <summary>
    ''' カーソル移動（上・下）
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        '
        '【引数】　Arg1   -　カーソル移動　0:下　1:上
        '
        Select Case MoveKey
            Case 0      '下へ移動
                ' CursorMove receives the current field and the bounds 1..4, and its result
                ' becomes the new St. Callers then focus TextBox(St).
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1      '上へ移動
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
        '
    End Sub

    ''' <summary>
    ''' No field on this form has a lookup, so the Select does nothing. The only effect of this
    ''' method is clearing the modifier flags.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        '
        'キーダウン（参照）
        '
        '【引数】　Arg1　 -　項目番号
        '
        Try
            Select Case Index
                Case Else
                    Exit Select
            End Select
        Catch ex As Exception
        End Try

        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0

    End Sub

    Private Sub Wnd_SystemSendMailTemplate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Cr is swallowed outside field 4 so Enter never reaches the single-line boxes. In the
        ' body it passes through to the TextBox.
        If e.KeyChar = ControlChars.Cr And St <> 4 Then e.Handled = True
        ' &H1B is the Escape character. It is swallowed in every field because Escape is already
        ' handled in KeyDown.
        If e.KeyChar = Chr(&H1B) Then e.Handled = True
    End Sub

    Private Sub Wnd_SystemSendMailTemplate_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Re-reads the modifiers from the released key's KeyData, so releasing Shift leaves
            ' Key_Shift = 0.
            Key_Shift = 0
            If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Windows.Forms.Keys.Alt) = Windows.Forms.Keys.Alt Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                Key_Ctrl = 1
            End If
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' The three buttons map to FunctionMenu 1, 2 and 3, the same as F7, F9 and F3.
    ''' </summary>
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
    ''' Opens the editor modelessly: p1 = 0 for a new template, 1 to edit the template whose [Index]
    ''' is p2. Wnd_SystemSendMail re-reads the list when it is activated again.
    ''' </summary>
    Public Overloads Sub Show(ByVal p1 As Integer, ByVal p2 As String)
        ' Mode and DataIndex must be set before MyBase.Show. The first Show raises Load, which
        ' calls Data_Init, and Data_Init reads both fields.
        Mode = p1
        DataIndex = p2
        MyBase.Show()
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        '
        'ファンクションメニュー処理
        '
        '【引数】　Arg1　 -   1: 設定　　2: 中止　3: 削除
        '
        Select Case Index
            Case 1
                ' Data_SaveChk(-1) skips the prompt and goes straight to validation and save. It
                ' also returns 0 when nothing was edited, so the message and close then follow
                ' without a write. The FormClosing that Close() raises finds EditFlag at 0 and
                ' does nothing.
                If Data_SaveChk(-1) = 0 Then
                    Call SX_Msgbox("登録しました", 4, MSGBOXAPPNAME)
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Case 2
                ' With pending edits the user is asked first. Answer 128 discards the edits; any
                ' other answer validates and saves, and a failed check returns -1 so the form
                ' stays open.
                If Data_SaveChk(0) = 0 Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3
                '修正中のテンプレートを削除
                If Mode = 1 Then
                    ' The delete runs only when the confirmation returns 64, and the form closes
                    ' only if Data_Delete returns 0.
                    If SX_Msgbox("このテンプレートを削除します。よろしいですか？", 17, MSGBOXAPPNAME) = 64 Then
                        If Data_Delete() = 0 Then
                            ' EditFlag is cleared so the FormClosing check does not offer to save
                            ' the template that was just deleted.
                            EditFlag = 0
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Sub Wnd_SystemSendMailTemplate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            '
            Me.Icon = ProductMode_SetIcon()
            '
            Call WindowChkCenter(Me, 0)
            '------------------------------------------------------------------------------　
            '初期処理
            '------------------------------------------------------------------------------　
            'フレーム初期値・最大値
            TxtStart = 1
            ' Fields 1..4 are the code, name, default flag and body, as loaded in Data_Init.
            TxtEnd = 4
            'イニシャライズに飛ぶときの初期値
            TxtInitialize = 1
            '背景色セット
            Call SetWndTabs(Me)
            Dim Index1 As Integer
            ' Registers the shared handlers on each field and keeps its original BackColor in
            ' TxtBkColor, so LostFocus can undo the focus highlight.
            For Index1 = TxtStart To TxtEnd
                'TextChanged、GotFocus、LostFocus、PreviewKeyDownイベントをハンドル登録
                AddHandler TextBox(Index1).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Index1).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index1).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index1).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                TxtBkColor(Index1) = TextBox(Index1).BackColor
                ' Clearing the text fires TextChanged and sets EditFlag. Data_Init resets it
                ' afterwards.
                TextBox(Index1).Text = ""
            Next Index1
            '
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)
            '
            Me.Cursor = Cursors.Default
            'キーイベントをフォームで処理するようにする
            Me.KeyPreview = True
            Me.ActiveControl = TextBox(TxtInitialize)
            ' Data_Init runs last, after the handlers exist, so the values it loads also pass
            ' through TextChanged before it clears EditFlag.
            Call Data_Init()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Data_Init()
        '
        'データ初期処理
        '
        Try
            ' The stored position is used only when at least one coordinate is non-zero, so (0,0)
            ' counts as nothing saved. The form is then passed to WindowChkCenter again.
            If Cfg.SendMailTemplateWndLeft <> 0 Or Cfg.SendMailTemplateWndTop <> 0 Then
                Me.Location = New Point(Cfg.SendMailTemplateWndLeft, Cfg.SendMailTemplateWndTop)
                Call WindowChkCenter(Me, 0)
            End If
            ' The delete button appears only in edit mode, matching the Mode = 1 check in
            ' FunctionMenu(3).
            Button3.Visible = (Mode = 1)
            If Mode = 1 Then
                Dim cm As OleDbCommand
                Dim dr As OleDbDataReader
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM [SendMailTemplate_Main] WHERE [Index]=?"
                ' OleDb binds "?" markers by position. The parameter name is ignored, so the order
                ' of AddWithValue calls must match the order of the markers in the SQL.
                cm.Parameters.AddWithValue("?", DataIndex)
                dr = cm.ExecuteReader
                ' If no row has this [Index], fields 1–3 stay empty.
                If dr.Read Then
                    TextBox(1).Text = SRtrim(dr("Code"))
                    TextBox(2).Text = SRtrim(dr("Name"))
                    TextBox(3).Text = SRtrim(dr("Default"))
                End If
                dr.Close()
                ' The body is fetched by template code, using the code just read into field 1, so
                ' this line must follow the main-row read.
                TextBox(4).Text = MailTemplate_GetStr(TextBox(1).Text)
            End If
            St = TxtInitialize
            TextBox(St).Focus()
            TextBox(St).SelectAll()
            ' EditFlag is cleared last because filling the boxes above fired TextChanged.
            EditFlag = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Inside this function the parameter Mode hides the form's Mode field, so here Mode means only
    ''' -1 (set) or 0 (close or cancel).
    ''' </summary>
    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer
        '
        'データセーブ処理前の入力チェック
        '
        '【引数】　Arg1　 - Mode = -1 設定処理
        '                    Mode = 0  既存メニュー呼出時
        '
        '【返値】    0     -   チェック終了（正常）
        '           -1     -   チェック終了（異常）
        '
        Dim Index As Integer
        ' Abnm marks that some check failed, and Err collects one message line per failing check.
        Dim Abnm As Integer = 0
        Dim IdxBack As Integer
        Dim Err As String = ""
        Dim Result As Integer = 0
        '
        IdxBack = St
        '
        If EditFlag = 0 Then
            '処理無し
        Else
            Index = 0
            If Mode = 0 Then
                ' On answer 128 the edits are dropped. Index = -1 skips validation, and Result
                ' stays 0, so the caller goes on to close.
                If SX_Msgbox("設定値が変更されています。登録しますか？", 17, MSGBOXAPPNAME) = 128 Then
                    Index = -1
                    EditFlag = 0
                End If
            End If
            If Index = 0 Then
                ' Every check runs and appends its own message, and IdxBack keeps the last failing
                ' field. For example, with both code and name empty, focus goes to field 2.
                If TextBox(1).Text.Length = 0 Then
                    Abnm = -1
                    Err = Err & "コードが入力されていません" & vbCr
                    IdxBack = 1
                ElseIf MailTemplate_ChkEnabled(TextBox(1).Text) And MailTemplate_GetIndex(TextBox(1).Text) <> DataIndex Then
                    Abnm = -1
                    Err = Err & "このコードは既に使われています" & vbCr
                    IdxBack = 1
                End If
                If TextBox(2).Text.Length = 0 Then
                    Abnm = -1
                    Err = Err & "テンプレート名が入力されていません" & vbCr
                    IdxBack = 2
                End If
                If Abnm = 0 Then
                    ' Data_Save shows its own error message. Its -1 result here keeps the form
                    ' open.
                    If Data_Save() <> 0 Then Result = -1
                Else
                    Call SX_Msgbox(Err, 8, MSGBOXAPPNAME)
                    St = IdxBack
                    Result = -1
                    TextBox(St).Focus()
                End If
            End If
        End If
        '
        Data_SaveChk = Result
    End Function
    '
    Private Function Data_Save() As Integer
        '
        'データ登録（新規・修正）　返値 0:正常 -1:異常
        '
        Dim cm As OleDbCommand
        ' The new [Index] is read before the transaction starts.
        Dim dr As OleDbDataReader
        Dim tr As OleDbTransaction = Nothing
        Dim Lines() As String
        Dim L As String
        Dim No As Integer
        ' One timestamp, formatted with TIMESTR1, is shared by every row written in this save.
        Dim NowStr As String = DateTime.Now.ToString(TIMESTR1)

        Data_Save = -1
        Try
            If Mode = 0 Then
                '新しいIndex（最大＋１）
                cm = Db.CreateCommand
                ' Only the first row is used. It is the highest [Index] only while every [Index]
                ' has the same width, because the column is compared as text.
                cm.CommandText = "SELECT * FROM [SendMailTemplate_Main] ORDER BY [Index] DESC"
                dr = cm.ExecuteReader
                DataIndex = "00000001"
                ' For example, a highest [Index] of "00000005" gives Val = 5, and 6 is then
                ' formatted with INDEXKETA. An empty table keeps "00000001".
                If dr.Read Then DataIndex = (Val(SRtrim(dr("Index"))) + 1).ToString(INDEXKETA)
                dr.Close()
            End If

            ' The main row, the Default reset and the replaced body all share this transaction, so
            ' a failure in any step rolls back all of them.
            tr = Db.BeginTransaction
            cm = Db.CreateCommand
            cm.Transaction = tr
            If Mode = 0 Then
                cm.CommandText = "INSERT INTO [SendMailTemplate_Main]([Index],[Code],[Name],[Default],[CODEINDEX],[ADDCL],[ADDDateTime],[EDITCL],[EDITDateTime]) VALUES (?,?,?,?,?,?,?,?,?)"
                cm.Parameters.AddWithValue("?", DataIndex)
                cm.Parameters.AddWithValue("?", TextBox(1).Text)
                cm.Parameters.AddWithValue("?", TextBox(2).Text)
                cm.Parameters.AddWithValue("?", TextBox(3).Text)
                ' CODEINDEX holds the numeric value of the code formatted with INDEXKETA. A
                ' non-numeric code gives Val = 0.
                cm.Parameters.AddWithValue("?", Val(TextBox(1).Text).ToString(INDEXKETA))
                cm.Parameters.AddWithValue("?", Cfg.ClientNo)
                cm.Parameters.AddWithValue("?", NowStr)
                cm.Parameters.AddWithValue("?", Cfg.ClientNo)
                cm.Parameters.AddWithValue("?", NowStr)
            Else
                cm.CommandText = "UPDATE [SendMailTemplate_Main] SET [Code]=?,[Name]=?,[Default]=?,[CODEINDEX]=?,[EDITCL]=?,[EDITDateTime]=? WHERE [Index]=?"
                cm.Parameters.AddWithValue("?", TextBox(1).Text)
                cm.Parameters.AddWithValue("?", TextBox(2).Text)
                cm.Parameters.AddWithValue("?", TextBox(3).Text)
                cm.Parameters.AddWithValue("?", Val(TextBox(1).Text).ToString(INDEXKETA))
                cm.Parameters.AddWithValue("?", Cfg.ClientNo)
                cm.Parameters.AddWithValue("?", NowStr)
                cm.Parameters.AddWithValue("?", DataIndex)
            End If
            cm.ExecuteNonQuery()

            '既定は１件だけ
            If TextBox(3).Text = "1" Then
                ' Only the exact text "1" triggers this step. Every other template is set to "0",
                ' so after the save this template is the only one still marked "1".
                cm = Db.CreateCommand
                cm.Transaction = tr
                cm.CommandText = "UPDATE [SendMailTemplate_Main] SET [Default]=? WHERE [Index]<>?"
                cm.Parameters.AddWithValue("?", "0")
                cm.Parameters.AddWithValue("?", DataIndex)
                cm.ExecuteNonQuery()
            End If

            '本文（１行１件、200文字を超える行は分ける）
            Call Data_Delete_Sub(tr)
            ' The old body rows are removed first inside the same transaction, so a shorter body
            ' leaves no stale rows behind. Converting CRLF to LF lets both line endings split the
            ' same way, and a trailing line break yields a final empty element.
            Lines = TextBox(4).Text.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            No = 0
            For Each L In Lines
                ' Do...Loop While runs at least once, so a blank line is stored as one empty row.
                ' A 450-character line becomes rows of 200, 200 and 50 characters, and one of
                ' exactly 200 becomes a single row.
                Do
                    No += 1
                    cm = Db.CreateCommand
                    cm.Transaction = tr
                    cm.CommandText = "INSERT INTO [SendMailTemplate_Sub]([Index],[RefIndex],[Code],[Name],[Default],[CODEINDEX],[Str],[ADDCL],[ADDDateTime],[EDITCL],[EDITDateTime]) VALUES (?,?,?,?,?,?,?,?,?,?,?)"
                    ' No keeps counting across lines, so the 8-digit suffix after DataIndex
                    ' preserves the order of the rows. For example, the third row of the body gets
                    ' DataIndex followed by 3 in INDEXKETA format.
                    cm.Parameters.AddWithValue("?", DataIndex & No.ToString(INDEXKETA))
                    cm.Parameters.AddWithValue("?", DataIndex)
                    cm.Parameters.AddWithValue("?", TextBox(1).Text)
                    cm.Parameters.AddWithValue("?", TextBox(2).Text)
                    cm.Parameters.AddWithValue("?", TextBox(3).Text)
                    cm.Parameters.AddWithValue("?", Val(TextBox(1).Text).ToString(INDEXKETA))
                    cm.Parameters.AddWithValue("?", L.Substring(0, Math.Min(200, L.Length)))
                    cm.Parameters.AddWithValue("?", Cfg.ClientNo)
                    cm.Parameters.AddWithValue("?", NowStr)
                    cm.Parameters.AddWithValue("?", Cfg.ClientNo)
                    cm.Parameters.AddWithValue("?", NowStr)
                    cm.ExecuteNonQuery()
                    L = L.Substring(Math.Min(200, L.Length))
                Loop While L.Length > 0
            Next
            tr.Commit()

            ' After the commit the form behaves as edit mode, so a repeated save updates this row
            ' rather than inserting another.
            Mode = 1
            ' The saved code is left in Cfg.WinStr(2).
            Cfg.WinStr(2) = TextBox(1).Text
            EditFlag = 0
            Data_Save = 0
        Catch ex As Exception
            ' tr is still Nothing if the failure came before BeginTransaction. The inner Try
            ' absorbs that Rollback failure so the error message still appears.
            Try
                tr.Rollback()
            Catch ex2 As Exception
            End Try
            Call SX_Msgbox("登録できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Function

    Private Sub Data_Delete_Sub(ByVal tr As OleDbTransaction)
        '本文の行をすべて削除
        Dim cm As OleDbCommand = Db.CreateCommand
        ' Uses the caller's transaction, so this delete commits or rolls back together with the
        ' rest of the save or delete.
        cm.Transaction = tr
        ' In text order this range covers every key made of DataIndex followed by eight digits,
        ' which is every body row Data_Save writes for this template.
        cm.CommandText = "DELETE FROM [SendMailTemplate_Sub] WHERE [Index]>=? AND [Index]<=?"
        cm.Parameters.AddWithValue("?", DataIndex & "00000000")
        cm.Parameters.AddWithValue("?", DataIndex & "99999999")
        cm.ExecuteNonQuery()
    End Sub

    Private Function Data_Delete() As Integer
        '
        'テンプレートの削除　返値 0:正常 -1:異常
        '
        Dim cm As OleDbCommand
        Dim tr As OleDbTransaction = Nothing

        Data_Delete = -1
        Try
            tr = Db.BeginTransaction
            ' The body rows go first and then the main row, both inside one transaction.
            Call Data_Delete_Sub(tr)
            cm = Db.CreateCommand
            cm.Transaction = tr
            cm.CommandText = "DELETE FROM [SendMailTemplate_Main] WHERE [Index]=?"
            cm.Parameters.AddWithValue("?", DataIndex)
            cm.ExecuteNonQuery()
            tr.Commit()
            Data_Delete = 0
        Catch ex As Exception
            Try
                tr.Rollback()
            Catch ex2 As Exception
            End Try
            Call SX_Msgbox("削除できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Function

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Looks up the control named "TextBox" plus n among the form's own Controls. A name that
        ' is not found gives Nothing.
        Return CType(Me.Controls("TextBox" + index.ToString), TextBox)
    End Function

    Private Sub TextBox_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EditFlag = -1
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        ' The field number is taken from the part of the name after "TextBox", so "TextBox3" gives
        ' 3.
        Dim SName As String = CType(sender, TextBox).Name
        '
        index = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        '
        Try
            ' The focused box becomes the only tab stop, and LostFocus removes it again. Tab
            ' itself is routed through PreviewKeyDown and CursorMove.
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True
            TxtBeforeStr = TextBox(index).Text
            TextBox(index).SelectionStart = Len(TextBox(index).Text)
            TextBox(index).SelectionLength = 0
            St = index
            ' Highlight colour for the focused field. LostFocus restores the colour saved in
            ' TxtBkColor.
            TextBox(index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
        Catch ex As Exception
            Exit Try
        End Try
        '
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        ' Parses the field number from the name the same way as TextBox_GotFocus.
        Dim SName As String = CType(sender, TextBox).Name
        '
        index = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        TextBox(index).BackColor = TxtBkColor(index)
        TextBox(index).TabStop = False
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            ' TABキーの処理を行う。
            Select Case e.KeyCode
                ' Tab moves like Enter. Shift+Tab goes back, relying on the Key_Shift value
                ' recorded by the KeyDown for Shift.
                Case Windows.Forms.Keys.Tab
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)             '上へ移動
                    Else
                        Call RefarenceCursorMove(0)             '下へ移動
                    End If

                    TextBox(St).Focus()

            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
