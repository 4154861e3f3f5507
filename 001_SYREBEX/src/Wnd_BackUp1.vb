Option Strict Off
Option Explicit On

''' <summary>
''' Backs up the database, the settings files and the data folders into a new numbered folder under
''' Cfg.BackUpPath &amp; BACKUPFOLDER. The newest BACKUPMAX folders are kept; Wnd_BackUp2 restores them
''' through Wnd_BackUp3.
''' </summary>
Public Class Wnd_BackUp1
    ''' <summary>
    ''' Ten numbered folders stay after a successful run; BackUpExecute deletes every number from 1
    ''' up to the new number minus this value.
    ''' </summary>
    Private Const BACKUPMAX As Integer = 10         '保存する世代数

    ''' <summary>
    ''' Enter, Escape and the window's close box are held back, so the window is left only through
    ''' FunctionMenu; KeyPreview lets the form's KeyDown see F7, F9 and Escape before the focused
    ''' button does.
    ''' </summary>
    Private Sub Wnd_BackUp1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)
            SetWndTabs(Me)
            Me.KeyPreview = True
            PBLbl.Visible = False
            Label3.Text = "バックアップ先：" & Cfg.BackUpPath & BACKUPFOLDER
            Me.ActiveControl = Button1
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_BackUp1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Call FunctionMenu(2)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9
                ' Ctrl+Shift+F9 only re-centres the window; plain F9, like Escape, cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select
    End Sub

    Private Sub Wnd_BackUp1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' KeyDown has already acted on these keys, so their characters are dropped here.
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Index 1 runs the backup and 2 cancels; either way the window closes with OK only when
    ''' BackUpExecute returned 0.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1  'F7:実行
                ' バックアップ先が未設定なら指定してもらう
                If Len(Cfg.BackUpPath) = 0 Then
                    FolderBrowserDialog1.Description = "バックアップフォルダを指定してください"
                    If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
                    Cfg.BackUpPath = FolderBrowserDialog1.SelectedPath
                    ' Root is built by appending BACKUPFOLDER straight after this path, so it must
                    ' end in a separator.
                    If Cfg.BackUpPath.Substring(Cfg.BackUpPath.Length - 1, 1) <> "\" Then
                        Cfg.BackUpPath = Cfg.BackUpPath & "\"
                    End If
                    Label3.Text = "バックアップ先：" & Cfg.BackUpPath & BACKUPFOLDER
                End If
                ' The buttons are hidden so a second run cannot start, and Refresh with DoEvents
                ' paints PBLbl before the copy blocks the window.
                Button1.Visible = False
                Button2.Visible = False
                PBLbl.Visible = True
                Me.Cursor = Cursors.WaitCursor
                Me.Refresh()
                Application.DoEvents()
                If BackUpExecute() = 0 Then
                    Me.Cursor = Cursors.Default
                    SX_Msgbox("バックアップしました", 4, APPNAME)
                    Me.DialogResult = DialogResult.OK
                Else
                    Me.Cursor = Cursors.Default
                    SX_Msgbox("バックアップできませんでした" & vbCr & "[" & Cfg.BackUpPath & BACKUPFOLDER & "]", 8, APPNAME)
                    Me.DialogResult = DialogResult.Cancel
                End If
                Me.Close()
            Case 2  'F9:中止
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Copies SYREBEX.MDB, every settings file of the program folder and the data folders into
    ''' BACKUPFOLDER\nnnnnnnn (one more than the highest number there), then drops the oldest
    ''' folders beyond BACKUPMAX. The database is closed while it is copied. Returns 0 or -1.
    ''' </summary>
    Private Function BackUpExecute() As Integer
        Dim Root As String
        Dim Folder As String
        Dim No As Integer = 0
        Dim Ret As Integer = -1
        Dim Fs() As String
        Dim W As Integer

        Root = Cfg.BackUpPath & BACKUPFOLDER & "\"
        Try
            Call MkDirX(Root)
            ' 次のフォルダ番号
            Fs = System.IO.Directory.GetDirectories(Root)
            For W = 0 To Fs.Length - 1
                If Val(System.IO.Path.GetFileName(Fs(W))) > No Then No = Val(System.IO.Path.GetFileName(Fs(W)))
            Next
            Folder = Root & (No + 1).ToString(INDEXKETA) & "\"
            Call MkDirX(Folder)

            ' 環境設定は現在の値を書き出してからコピー
            Call CfgWrite()
            ' The pattern matches every file ending in CFGFILENAME, which takes in each host's
            ' settings file.
            For Each F As String In System.IO.Directory.GetFiles(Application.StartupPath, "*" & CFGFILENAME)
                FileCopy(F, Folder & System.IO.Path.GetFileName(F))
            Next

            ' データベース（閉じてからコピー）
            Call MDB_Close()
            System.IO.File.Copy(Cfg.DataPath & DATABASEFILENAME, Folder & DATABASEFILENAME)
            Ret = 0
        Catch ex As Exception
        End Try
        ' Reopened whether or not the steps above succeeded; a failed reopen also makes the result
        ' -1.
        If MDB_Open(Me) <> 0 Then Ret = -1

        ' The data folders are copied and old generations removed only when the settings and
        ' database copies succeeded; FolderCopy keeps its own errors, so they never change Ret.
        If Ret = 0 Then
            ' 予約メモ・スキャン画像・メール文面
            Call FolderCopy(Cfg.DataPath & RESERVEDATAFOLDERNAME, Folder & RESERVEDATAFOLDERNAME)
            Call FolderCopy(Cfg.DataPath & SCANDATAFOLDERNAME, Folder & SCANDATAFOLDERNAME)
            Call FolderCopy(Cfg.DataPath & SENDMAILFOLDER, Folder & SENDMAILFOLDER)
            Try
                System.IO.Directory.SetLastWriteTime(Folder, DateTime.Now)
            Catch ex As Exception
            End Try

            ' 古い世代を削除
            For W = No + 1 - BACKUPMAX To 1 Step -1
                If LenDirFolder(Root & W.ToString(INDEXKETA)) Then
                    DeleteDir(Root & W.ToString(INDEXKETA))
                End If
            Next
        End If

        BackUpExecute = Ret
    End Function

    ''' <summary>
    ''' Copies the folder Src with its subfolders into Dst, overwriting files. A missing Src is skipped.
    ''' </summary>
    Private Sub FolderCopy(ByVal Src As String, ByVal Dst As String)
        ' Recursive: files of each level are copied first, then each subfolder under the same
        ' name; an error ends the copy of that folder without reaching the caller.
        Try
            If LenDirFolder(Src) = False Then Exit Sub
            Call MkDirX(Dst)
            For Each F As String In System.IO.Directory.GetFiles(Src)
                System.IO.File.Copy(F, Dst & "\" & System.IO.Path.GetFileName(F), True)
            Next
            For Each D As String In System.IO.Directory.GetDirectories(Src)
                Call FolderCopy(D, Dst & "\" & System.IO.Path.GetFileName(D))
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
