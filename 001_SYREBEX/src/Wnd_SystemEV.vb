' Edits the system settings through eight numbered text boxes: data folder, backup folder, licence
' key, deletion password, two print font names, and two fields that take 1 or 2 (search window
' mode and forced backup). Data_Init copies values from Cfg into the boxes, and any later text
' change sets EditFlag. F7, F9 and the buttons go through FunctionMenu to Data_SaveChk, which
' validates the fields and then calls Data_Save to write them back. After a successful check the
' database connection is closed and reopened, and the window closes. With KeyPreview on, the form
' handles keys itself. St holds the current field, and Key_Shift, Key_Alt and Key_Ctrl carry the
' modifier state from one key event to the next.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class Wnd_SystemEV

    Private WNDNAME As String = "システム環境設定"
    ''' <summary>
    ''' Caption for this window's messages, combining the application name with the window title; a
    ''' few messages use APPNAME alone.
    ''' </summary>
    Private MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    'テキストボックス内容
    Private TxtBkColor(100) As System.Drawing.Color     '背景色

    ''' <summary>
    ''' Index (1 to 8) of the current text box. GotFocus, the cursor moves, the buttons and failed
    ''' validation all set it, and the key handlers act on the box it names.
    ''' </summary>
    Private St As Integer                               '処理画面（現在）
    ''' <summary>
    ''' Set to -1 by any TextChanged and back to 0 by Data_Init, Data_Save or a discarded prompt;
    ''' Data_SaveChk does nothing while it is 0.
    ''' </summary>
    Private EditFlag As Integer                         '編集フラグ

    ''' <summary>
    ''' Each holds 0 or 1, recorded from the previous key event rather than the current one; KeyDown
    ''' reads them before updating them.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    ''' <summary>
    ''' Field that gets focus when the window opens (4, the deletion password box).
    ''' </summary>
    Private TxtInitialize As Integer                    'イニシャライズに飛ぶ時の初期値
    ''' <summary>
    ''' TxtStart and TxtEnd bound both the handler-registration loop and the range passed to
    ''' CursorMove.
    ''' </summary>
    Private TxtStart As Integer                         '画面の初期値
    Private TxtEnd As Integer                           '画面の最大値

    ''' <summary>
    ''' Text of the current box when it gained focus; Escape restores it.
    ''' </summary>
    Private TxtBeforeStr As String

    ''' <summary>
    ''' Calls Data_SaveChk(0) so the user is asked about unsaved edits, but ignores its result, so
    ''' closing goes ahead even if validation fails. When FunctionMenu closes the form, EditFlag is
    ''' already 0, so no second prompt appears. Position is stored only in the Normal state, so
    ''' minimized or maximized coordinates are never saved.
    ''' </summary>
    Private Sub Wnd_SystemEV_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call Data_SaveChk(0)
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.KihonWndTop = Me.Top
                Cfg.KihonWndLeft = Me.Left
            End If
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs before the focused text box sees the key (KeyPreview). Each branch acts on TextBox(St);
    ''' ExtraProcess marks keys that opened a reference dialog.
    ''' </summary>
    Private Sub Wnd_SystemEV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim ExtraProcess As Integer

        ExtraProcess = 0

        'キーダウン（キーコード・ファンクションキーチェック）
        '
        Select Case e.KeyCode
            '
            Case Windows.Forms.Keys.Escape              'ESCキー（退避）
                ' Undoes every edit made since the box gained focus and puts the caret at the end.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            '
            Case Windows.Forms.Keys.Up                  '上キー
                Call RefarenceCursorMove(1)
                TextBox(St).Focus()
            '
            Case Windows.Forms.Keys.Down                '下キー
                ' Shift and Alt come from the previous key event: pressing Shift records Key_Shift
                ' = 1, and a following Down then opens the reference action instead of moving.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)             '割り込み
                    TextBox(St).Focus()
                    ExtraProcess = -1
                Else
                    Call RefarenceCursorMove(0)         '下へ移動
                    TextBox(St).Focus()
                End If
            '
            Case Windows.Forms.Keys.Enter, Windows.Forms.Keys.Return  ' 2010/06/02 チーム会議要望による修正
                ' Enter moves to the next field, or to the previous one when Shift was recorded,
                ' matching Tab handling in TextBox_PreviewKeyDown.
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)         '上へ移動
                Else
                    Call RefarenceCursorMove(0)         '下へ移動
                End If
                TextBox(St).Focus()
            '
            Case Windows.Forms.Keys.PageUp              'PgUpキー
                '変更なし
            '
            Case Windows.Forms.Keys.PageDown            'PgDownキー
                '変更なし
            '
            Case Windows.Forms.Keys.F1                  'F1キー
                '変更なし
            '
            Case Windows.Forms.Keys.F2                  'F2キー
                ' F2 toggles: with nothing selected it selects all; otherwise it drops the
                ' selection and puts the caret after the last character.
                If TextBox(St).SelectionLength = 0 Then         '全範囲選択
                    TextBox(St).SelectAll()
                Else                                            '末尾にキャレットを移動
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            '
            Case Windows.Forms.Keys.F3                  'F3キー
                '変更なし
            '
            Case Windows.Forms.Keys.F4                  'F4キー（参照）
                Call RefarenceInput(St)
                TextBox(St).Focus()
                ExtraProcess = -1
            '
            Case Windows.Forms.Keys.F5                  'F5キー
                '変更なし
            '
            Case Windows.Forms.Keys.F6                  'F6キー
                '変更なし
            '
            Case Windows.Forms.Keys.F7                  'F7キー（設定）
                Call FunctionMenu(1)
            '
            Case Windows.Forms.Keys.F8                  'F8キー（表示）
                '変更なし
            '
            Case Windows.Forms.Keys.F9                  'F9キー（中止）
                ' Shift+Ctrl+F9 is tested on this event's own KeyData, not on the saved flags, and
                ' only recentres the window; plain F9 runs the cancel path.
                If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift And _
                    (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
            '
            Case Windows.Forms.Keys.End                 'Endキー
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)             '割り込み
                    TextBox(St).Focus()
                    ExtraProcess = -1
                End If
            '
        End Select

        ' Records this key's modifiers for the next event. After a reference dialog all three are
        ' cleared, so a modifier held before the dialog does not carry into the next key.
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
    ''' <param name="MoveKey"></param>
    ''' <remarks></remarks>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        '
        'カーソルを移動します(フレームをまたいだカーソルの移動)
        '
        '【引数】　Arg1   -　カーソル移動　0:下　1:上
        '
        '
        Select Case MoveKey
            ' CursorMove gets the current index, a direction and the 1..8 range; its return value
            ' becomes the new St, and the caller then focuses that box.
            Case 0      '下へ移動
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1      '上へ移動
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
        '
    End Sub

    ''' <summary>
    ''' Runs the reference action for one field: 1 picks an existing database folder, 2 a backup
    ''' folder, 3 resets the licence, 5 and 6 choose fonts; 4 and 7–8 do nothing. Every exception is
    ''' swallowed, and the modifier flags are cleared afterwards.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        '
        'キーダウン（参照）
        '
        '【引数】　Arg1　 -　項目番号
        '
        Try
            Dim TEXT1 As String         'フォルダパス取得用
            Dim Ret As DialogResult
            Dim tr As OleDbTransaction
            Dim xRtn As OleDbDataReader
            Select Case Index
                Case 1
                    ' Only edition 3 may move the database, and the chosen folder must already
                    ' contain SYREBEX.MDB.
                    If Cfg.ClientEditon = 3 Then
                        FolderBrowserDialog1.Description = "既存のデータベースがあるフォルダを指定してください"
                        Ret = FolderBrowserDialog1.ShowDialog()
                        If Ret = DialogResult.OK Then
                            TEXT1 = FolderBrowserDialog1.SelectedPath
                            If TEXT1.Length > 0 Then
                                ' Adds a trailing backslash, e.g. "C:\Data" becomes "C:\Data\", so
                                ' a file name can be appended directly; an empty path is left as
                                ' it is.
                                If TEXT1.Substring(TEXT1.Length - 1, 1) <> "\" Then
                                    TEXT1 = TEXT1 & "\"
                                End If
                            End If
                            ' Accepts the folder only when it already holds the .MDB file; the box
                            ' is left unchanged otherwise.
                            If LenDir(TEXT1 & "SYREBEX.MDB") Then
                                TextBox(1).Text = TEXT1
                            Else
                                Call SX_Msgbox("[" & TEXT1 & "]" & "には既存データベースがありません" & vbCr, 8, APPNAME)
                            End If
                        End If
                    Else
                        Call SX_Msgbox("このエディションはデータベースの場所の変更はできません", 32, APPNAME)
                    End If
                    TextBox(1).Focus()

                Case 2
                    FolderBrowserDialog1.Description = "バックアップフォルダを指定してください"
                    Ret = FolderBrowserDialog1.ShowDialog()
                    If Ret = DialogResult.OK Then
                        TEXT1 = FolderBrowserDialog1.SelectedPath
                        If TEXT1.Length > 0 Then
                            If TEXT1.Substring(TEXT1.Length - 1, 1) <> "\" Then
                                TEXT1 = TEXT1 & "\"
                            End If
                        End If
                        TextBox(2).Text = TEXT1
                    End If
                    TextBox(2).Focus()

                Case 3                                                      '追加 2011/08/03
                    ' Three gates in order: pending edits must pass Data_SaveChk(0), the
                    ' confirmation must return 64, and DELChk(0) must return 0. Any other result
                    ' leaves the licence untouched.
                    If Data_SaveChk(0) <> 0 Then Exit Select
                    If SX_Msgbox("認証済のライセンスキーを初期化(削除)して" & vbCr & "未認証状態に戻します。" & vbCr & "(次回起動時、再度ﾗｲｾﾝｽ認証が必要になります)", 33, APPNAME) <> 64 Then Exit Select
                    If DELChk(0) <> 0 Then Exit Select
                    Try
                        Dim xCmd As OleDbCommand
                        xCmd = Db.CreateCommand                             '追加 2015/03/20
                        xCmd.CommandText = "SELECT * FROM [User]"
                        ' Calls FTPLicenceDELETE once for each [User] row, with its trimmed Index.
                        ' The reader is closed before the delete command runs on the same
                        ' connection.
                        xRtn = xCmd.ExecuteReader
                        While xRtn.Read
                            Call FTPLicenceDELETE(SRtrim(xRtn("Index")))
                        End While
                        xRtn.Close()
                        xCmd = Db.CreateCommand
                        tr = Db.BeginTransaction()
                        xCmd.Transaction = tr
                        ' Removes every [User] row except the one whose Index is '*', inside a
                        ' transaction. If anything in this block throws, the rest of it is skipped
                        ' silently, but the licence fields below are still cleared.
                        xCmd.CommandText = "DELETE FROM [User] WHERE [Index]<>'*'"
                        xCmd.ExecuteNonQuery()
                        tr.Commit()
                    Catch ex As Exception
                    End Try
                    ' The key and user name are cleared in Cfg, then written out through
                    ' RegInitSetLicenceKey and CfgWrite.
                    Cfg.ClientLicenceKey = ""
                    Cfg.ClientUserName = ""
                    Call RegInitSetLicenceKey()
                    Call CfgWrite()
                    Call SX_Msgbox("認証済ライセンスキーを初期化しました", 4, APPNAME)

                Case 5, 6                               '印刷用フォント１・２
                    Dim FontWnd As New Wnd_OutputFontSelect
                    ' The dialog receives the current font name; on OK the new name is read from
                    ' Cfg.WinStr(2) and goes into the same box.
                    If FontWnd.ShowDialog(Me, TextBox(Index).Text) = DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                Case 4
                    Exit Select
            End Select
        Catch ex As Exception
        End Try

        ' Cleared after any dialog so that KeyUp events lost while the dialog had focus cannot
        ' leave a modifier flagged.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0

    End Sub

    Private Sub Wnd_SystemEV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the Enter and Escape characters so the text box does not receive them; their
        ' actions already ran in KeyDown.
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
        If e.KeyChar = Chr(&H1B) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Recomputes the flags from the released key's KeyData, so releasing a modifier normally
    ''' clears its flag before the next KeyDown.
    ''' </summary>
    Private Sub Wnd_SystemEV_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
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

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub
    ''' <summary>
    ''' Buttons 3 to 7 set St first, so RefarenceInput gets the right field whatever GotFocus does;
    ''' Button3 maps to field 1, Button5 to field 3, Button6 and Button7 to fields 5 and 6.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        St = 1
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub


    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        St = 2
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click                '追加 2011/08/03
        St = 3
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        St = 5
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        St = 6
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' 1 saves and closes with OK; 2 cancels and closes with Cancel. In both cases the form stays
    ''' open while Data_SaveChk returns -1.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        '
        'ファンクションメニュー処理
        '
        '【引数】　Arg1　 -   1: 設定　　2: 中止
        '
        Select Case Index
            Case 1
                ' Mode -1 skips the "save changes?" prompt and validates straight away.
                If Data_SaveChk(-1) = 0 Then
                    Call SX_Msgbox("設定しました", 4, MSGBOXAPPNAME)
                    ' Reopened only after a successful check. A failed reopen just shows a
                    ' message, and the window still closes.
                    Call MDB_Close()
                    If MDB_Open(Me) <> 0 Then
                        Call SX_Msgbox("データベースと接続できません", 8, APPNAME)
                    End If
                    ' 2010/06/02 チーム会議要望による修正
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                    ' 2010/06/02
                End If
            Case 2
                ' Mode 0 asks first. Declining discards the edits; agreeing runs full validation,
                ' which can keep the window open.
                If Data_SaveChk(0) = 0 Then
                    Call MDB_Close()
                    If MDB_Open(Me) <> 0 Then
                        Call SX_Msgbox("データベースと接続できません", 8, APPNAME)
                    End If
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Load order matters: the handlers are attached and the boxes cleared before Data_Init fills
    ''' them. Every exception is swallowed, so a failure leaves the form partly set up.
    ''' </summary>
    Private Sub Wnd_SystemEV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            '
            Me.Icon = ProductMode_SetIcon()
            '
            Me.Location = New Point(CInt(Cfg.KihonWndLeft), CInt(Cfg.KihonWndTop))
            Call WindowChkCenter(Me, 0)
            '------------------------------------------------------------------------------　
            '初期処理
            '------------------------------------------------------------------------------　
            'フレーム初期値・最大値
            TxtStart = 1
            ' Fields 1 to 8 make up the cursor range and the registration loop; TxtBkColor keeps
            ' room for indexes up to 100.
            TxtEnd = 8
            'イニシャライズに飛ぶときの初期値
            TxtInitialize = 4
            '背景色セット
            Call SetWndTabs(Me)
            Dim Index1 As Integer
            For Index1 = TxtStart To TxtEnd
                'TextChanged、GotFocus、LostFocus、PreviewKeyDownイベントをハンドル登録
                AddHandler TextBox(Index1).TextChanged, AddressOf TextBox_Change                                '追加 2008/08/06
                AddHandler TextBox(Index1).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index1).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index1).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                ' Saves each box's designer colour so LostFocus can undo the focus highlight.
                TxtBkColor(Index1) = TextBox(Index1).BackColor
                ' Clearing the text raises TextChanged and sets EditFlag; Data_Init must run last
                ' because it resets EditFlag to 0.
                TextBox(Index1).Text = ""
                Call Textbox_ChangeSub(Index1)                                                                  '追加 2008/08/06
            Next Index1
            '
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)
            '
            Me.Cursor = Cursors.Default
            'キーイベントをフォームで処理するようにする
            Me.KeyPreview = True
            ' Initial focus goes to field 4; Data_Init also sets St to it.
            Me.ActiveControl = TextBox(TxtInitialize)
            Call Data_Init()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills all eight boxes from Cfg and SystemValueGet. Setting the text raises TextChanged, so
    ''' EditFlag is reset only at the end, leaving the window unmodified.
    ''' </summary>
    Private Sub Data_Init()
        '
        'データ初期処理
        '
        Try
            TextBox(1).Text = Cfg.DataPath
            ' The data folder box can be edited only in edition 3; other editions show it
            ' read-only.
            If Cfg.ClientEditon = 3 Then
                TextBox(1).ReadOnly = False         '追加 2011/05/16
            Else
                TextBox(1).ReadOnly = True
            End If

            TextBox(2).Text = Cfg.BackUpPath
            TextBox(3).Text = Cfg.ClientLicenceKey

            TextBox(4).Text = SystemValueGet("削除パス")                                                         '追加 2008/09/01
            TextBox(5).Text = Cfg.PrnGothicFontName
            TextBox(6).Text = Cfg.PrnMincyoFontName
            ' Stored as 0 or 1 and shown as 1 or 2: a stored 0 displays "1". Data_Save subtracts 1
            ' again. BackUpFlag is shown unchanged.
            TextBox(7).Text = (Cfg.SearchWndRefreshMode + 1).ToString
            TextBox(8).Text = (Cfg.BackUpFlag).ToString
            Call Data_Btn_init()

            St = TxtInitialize
            TextBox(St).Focus()
            TextBox(St).SelectAll()
            EditFlag = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Data_Btn_init()
        ' Edition 0 hides both buttons, editions 1 and 2 show both, edition 3 shows only Button5;
        ' other values keep the designer setting.
        Select Case Cfg.ClientEditon
            Case 0      '体験版時
                Button5.Visible = False                                                        '追加 2011/08/03
                Button8.Visible = False
            Case 1, 2
                Button5.Visible = True
                Button8.Visible = True
            Case 3      '管理者
                Button5.Visible = True                                                         '追加 2011/08/03
                Button8.Visible = False
        End Select
    End Sub


    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Call Data_Btn_Upg()
    End Sub

    ''' <summary>
    ''' After the modal dialog closes, Data_Init reloads every field from Cfg, which also drops
    ''' unsaved edits and clears EditFlag.
    ''' </summary>
    Private Sub Data_Btn_Upg()
        Dim Dlg As New Wnd_Accept3              'アップグレード
        Dlg.ShowDialog()
        Call Data_Init()
    End Sub
    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer
        '
        'データセーブ処理前の入力チェック
        '
        '【引数】　Arg1　 - Mode = -1 設定処理
        '                    Mode = 0  既存メニュー呼出時
        '                          この時は最低限の処理のみ行う
        '
        '【返値】    0     -   チェック終了（正常）
        '           -1     -   チェック終了（異常）
        '
        Dim Ex As String
        Dim Index As Integer
        Dim Abnm As Integer = 0
        Dim IdxBack As Integer
        Dim Err As String = ""
        Dim RTN As Integer
        Dim Result As Integer = 0
        ' Created on every call, though it is shown only when a new database is to be made.
        Dim Wnd As Wnd_DBNewMakeSel = New Wnd_DBNewMakeSel
        '
        IdxBack = St
        '
        'チェック処理
        '
        If EditFlag = 0 Then
            '処理無し
        Else
            Index = 0
            If Mode = 0 Then
                ' A reply of 128 discards the edits. Index -1 skips validation and EditFlag 0
                ' stops FormClosing from asking again, so 0 is returned.
                If SX_Msgbox("設定値が変更されています。登録しますか？", 17, MSGBOXAPPNAME) = 128 Then
                    Index = -1
                    EditFlag = 0
                End If
            End If
            If Index = 0 Then
                Ex = TextBox(1).Text
                '追加　2007.06.02
                If Ex.Length > 0 Then
                    ' Normalises the data folder with a trailing backslash before it is compared
                    ' with Cfg.DataPath, so "C:\A" against a stored "C:\A\" does not count as a
                    ' change.
                    If Ex.Substring(Ex.Length - 1, 1) <> "\" Then
                        Ex = Ex & "\"
                    End If
                    TextBox(1).Text = Ex
                Else
                    ' An empty data path is reported on its own; the other field checks are
                    ' skipped in that case.
                    Abnm = -1
                    Err = Err & "ﾃﾞｰﾀﾍﾞｰｽﾊﾟｽが入力されていません" & vbCr
                    IdxBack = 1
                End If
                'End Add
                Ex = TextBox(2).Text
                If Ex.Length > 0 Then                            '追加 2008/02/01 start
                    If Ex.Substring(Ex.Length - 1, 1) <> "\" Then
                        Ex = Ex & "\"
                    End If
                    TextBox(2).Text = Ex
                End If                                           '追加 2008/02/01 end
                'End Add
                If Abnm = 0 Then
                    If Cfg.DataPath <> TextBox(1).Text Then     'データパスが変更された時
                        RTN = 0
                        ' A new path without the .MDB file asks whether to create one. Declining,
                        ' or Cancel in Wnd, sets RTN to -1 and fails the check; any other dialog
                        ' result leaves RTN at 0.
                        If Not LenDir(TextBox(1).Text & "SYREBEX.MDB") Then
                            If SX_Msgbox("指定された場所にはﾃﾞｰﾀﾍﾞｰｽがありません。" & vbCr & "新しくつくりますか？", 17, APPNAME) = 64 Then

                                Try
                                    ' Wnd reads the new location from Cfg.DataPath, so it is
                                    ' switched for the duration of the dialog and restored
                                    ' afterwards; the new value is written for good only in
                                    ' Data_Save.
                                    Dim s1 As String = Cfg.DataPath                     'データパスを仮に切り替え。
                                    Cfg.DataPath = TextBox(1).Text
                                    Select Case Wnd.ShowDialog(Me)                      '親フォームを呼び出し元フォームに変更。　　追加 2011/04/25
                                        Case Windows.Forms.DialogResult.OK
                                            RTN = 0
                                        Case Windows.Forms.DialogResult.Cancel
                                            RTN = -1
                                    End Select
                                    Cfg.DataPath = s1                                   '元に戻す。
                                Catch exc As Exception
                                    If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
                                End Try
                            Else
                                RTN = -1
                            End If
                        End If
                        If RTN <> 0 Then
                            Abnm = -1
                            Err = Err & "ﾃﾞｰﾀﾍﾞｰｽﾊﾟｽを指定してください" & vbCr
                            IdxBack = 1
                        End If
                    End If
                    ' Checks accumulate messages into Err, and each failure overwrites IdxBack.
                    ' With fields 4 and 7 both wrong, one message lists both and focus goes to 7,
                    ' the last one checked.
                    If TextBox(4).Text.Length = 0 Then
                        Abnm = -1
                        Err = Err & "削除用ﾊﾟｽﾜｰﾄﾞが入力されていません" & vbCr
                        IdxBack = 4
                    End If
                    If TextBox(5).Text.Length = 0 Then
                        Abnm = -1
                        Err = Err & "ｺﾞｼｯｸﾌｫﾝﾄを指定して下さい" & vbCr
                        IdxBack = 5
                    End If
                    If TextBox(6).Text.Length = 0 Then
                        Abnm = -1
                        Err = Err & "明朝ﾌｫﾝﾄを指定して下さい" & vbCr
                        IdxBack = 6
                    End If
                    '
                    If Val(TextBox(7).Text) < 1 Or Val(TextBox(7).Text) > 2 Then
                        Abnm = -1                                               '追加 2015/03/20
                        Err = Err & "検索画面区分は 1または2で指定して下さい" & vbCr
                        IdxBack = 7
                    End If
                    If Val(TextBox(8).Text) < 1 Or Val(TextBox(8).Text) > 2 Then
                        Abnm = -1                                               '追加 2015/03/20
                        Err = Err & "強制ﾊﾞｯｸｱｯﾌﾟ区分は 1または2で指定して下さい" & vbCr
                        IdxBack = 8
                    End If
                    '

                    If Abnm = 0 Then
                        ' Saves only when every check passed; otherwise the combined message is
                        ' shown and focus moves to the failing field.
                        Call Data_Save()
                    Else
                        Call SX_Msgbox(Err, 8, MSGBOXAPPNAME)
                        St = IdxBack
                        Result = -1
                        TextBox(St).Focus()
                    End If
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
    Private Sub Data_Save()
        ' Writes the boxes back to Cfg and SystemValuePut and clears EditFlag. Callers must
        ' validate through Data_SaveChk first, because no checks are repeated here.
        If Cfg.ClientEditon = 3 Then                                                                                                                '追加 2011/04/19
            Try
                ' When the viewer base path starts with the old data path, it is moved along with
                ' it: old "C:\A\", base "C:\A\View\" and new "D:\B\" give "D:\B\View\". Errors
                ' here are ignored.
                If Cfg.TksFileViewerBasePath.Substring(0, Cfg.DataPath.Length) = Cfg.DataPath Then
                    Cfg.TksFileViewerBasePath = Cfg.TksFileViewerBasePath.Replace(Cfg.DataPath, TextBox(1).Text)
                End If
            Catch ex As Exception
            End Try
            ' Only edition 3 stores the data path; other editions keep Cfg.DataPath whatever the
            ' box shows.
            Cfg.DataPath = TextBox(1).Text
        End If
        Cfg.BackUpPath = TextBox(2).Text

        Cfg.ClientLicenceKey = TextBox(3).Text
        Call SystemValuePut("削除パス", TextBox(4).Text)
        Cfg.PrnGothicFontName = TextBox(5).Text                                                                                                     'ゴシックフォント      '追加 2016/07/11
        Cfg.PrnMincyoFontName = TextBox(6).Text                                                                                                     '明朝フォント          '追加 2016/07/11
        ' Turns the displayed 1 or 2 back into the stored 0 or 1.
        Cfg.SearchWndRefreshMode = Val(TextBox(7).Text) - 1
        Cfg.BackUpFlag = Val(TextBox(8).Text)
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Finds a box by the name "TextBox" plus its index, among the form's direct child controls
    ''' only. With no match the cast gives Nothing.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return CType(Me.Controls("TextBox" + index.ToString), TextBox)
    End Function
    ''' <summary>
    ''' The index comes from the sender's name: "TextBox7" has its first seven characters removed,
    ''' leaving 7. Any change marks the form edited and refreshes the 1/2 labels.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim SName As String = CType(sender, TextBox).Name
        '
        index = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        '
        Try
            Select Case index
                Case Else
                    EditFlag = -1
                    Call Textbox_ChangeSub(index)
            End Select
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' The four labels set field 7 or 8 to "1" or "2". The resulting TextChanged marks the form
    ''' edited and updates the highlight.
    ''' </summary>
    Private Sub ZLbl1_Click(sender As System.Object, e As System.EventArgs) Handles ZLbl1.Click
        St = 7
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    Private Sub ZLbl2_Click(sender As System.Object, e As System.EventArgs) Handles ZLbl2.Click
        St = 7
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    Private Sub Label9_Click(sender As System.Object, e As System.EventArgs) Handles Label9.Click
        St = 8
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label8_Click(sender As System.Object, e As System.EventArgs) Handles Label8.Click
        St = 8
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' For fields 7 and 8, resets both option labels and then highlights the one matching the
    ''' value. Any value other than 1 or 2 leaves both plain; other fields are ignored.
    ''' </summary>
    Private Sub Textbox_ChangeSub(ByVal Index As Integer)
        '
        Try
            Select Case Index
                Case 7
                    ZLbl1.BackColor = Me.BackColor : ZLbl1.BorderStyle = BorderStyle.None
                    ZLbl2.BackColor = Me.BackColor : ZLbl2.BorderStyle = BorderStyle.None
                    Select Case Val(TextBox(Index).Text)
                        Case 1
                            ZLbl1.BackColor = Color.Lime : ZLbl1.BorderStyle = BorderStyle.FixedSingle
                        Case 2
                            ZLbl2.BackColor = Color.Lime : ZLbl2.BorderStyle = BorderStyle.FixedSingle
                    End Select
                Case 8
                    Label9.BackColor = Me.BackColor : Label9.BorderStyle = BorderStyle.None
                    Label8.BackColor = Me.BackColor : Label8.BorderStyle = BorderStyle.None
                    Select Case Val(TextBox(Index).Text)
                        Case 1
                            Label9.BackColor = Color.Lime : Label9.BorderStyle = BorderStyle.FixedSingle
                        Case 2
                            Label8.BackColor = Color.Silver : Label8.BorderStyle = BorderStyle.FixedSingle
                    End Select
                    '
                Case Else
            End Select
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' Makes the focused box current: saves its text for Escape, puts the caret at the end, sets St
    ''' and applies the focus colour.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim SName As String = CType(sender, TextBox).Name
        '
        index = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        '
        Try
            ' Only the focused box is a tab stop; LostFocus turns TabStop off again.
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True
            TxtBeforeStr = TextBox(index).Text
            TextBox(index).SelectionStart = Len(TextBox(index).Text)
            TextBox(index).SelectionLength = 0
            St = index
            TextBox(index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
        Catch ex As Exception
            Exit Try
        End Try
        '
    End Sub

    ''' <summary>
    ''' Restores the colour saved in Load and removes the box from the tab order.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim SName As String = CType(sender, TextBox).Name
        '
        index = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        TextBox(index).BackColor = TxtBkColor(index)
        TextBox(index).TabStop = False
        '
        Try
            Select Case index
                Case Else

            End Select
        Catch ex As Exception
            Exit Try
        End Try

    End Sub
    ''' <summary>
    ''' Sends Tab through the same field order as Enter and the arrows, using the saved Shift flag
    ''' to move backwards, and then focuses the new current box.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim index As Integer
        Dim SName As String = CType(sender, TextBox).Name
        '
        index = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        Try
            ' TABキーの処理を行う。
            Select Case e.KeyCode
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
