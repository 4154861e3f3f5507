Option Strict Off
Option Explicit On

''' <summary>
''' Restores a backup made by Wnd_BackUp1. The backup folders under Cfg.BackUpPath &amp; BACKUPFOLDER
''' are listed in Wnd_BackUp3, which restores the database; the data folders and, through
''' Wnd_Backup2Select when there are several, the settings file then come from the same folder.
''' </summary>
Public Class Wnd_BackUp2
    ''' <summary>
    ''' NStr, NFStr and NtStr are parallel arrays. Slot i of each describes the same backup folder:
    ''' its full path, its folder name and its last-write time. Each array has 101 slots (0 to 100).
    ''' BackUpList fills them, and FunctionMenu passes them to Wnd_BackUp3.
    ''' </summary>
    Private NStr(100) As String     'バックアップフォルダ
    Private NFStr(100) As String    'フォルダ番号
    Private NtStr(100) As String    'バックアップ日時
    ''' <summary>
    ''' NStrSize is the number of slots filled by the last BackUpList call. Slots past it may still
    ''' hold entries from an earlier listing.
    ''' </summary>
    Private NStrSize As Integer

    Private Sub Wnd_BackUp2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)
            SetWndTabs(Me)
            Me.KeyPreview = True
            PBLbl.Visible = False
            Label3.Text = "バックアップ元：" & Cfg.BackUpPath & BACKUPFOLDER
            Me.ActiveControl = Button1
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_BackUp2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Call FunctionMenu(2)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9
                ' Ctrl+Shift+F9 only recentres the window. Plain F9 cancels, the same as Esc.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select
    End Sub

    Private Sub Wnd_BackUp2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' KeyPreview is set in Load, so these characters are marked handled before any focused
        ' control receives them.
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1  'F7:実行
                ' The list is rebuilt on every run, so the arrays match the folders as they are
                ' right now.
                If BackUpList() = 0 Then
                    SX_Msgbox("バックアップがありません" & vbCr & "[" & Cfg.BackUpPath & BACKUPFOLDER & "]", 8, APPNAME)
                    Exit Sub
                End If
                ' The restore continues only when SX_Msgbox returns 64. Any other return leaves
                ' the database open and untouched.
                If SX_Msgbox("現在のデータはバックアップのデータに置き換わります。よろしいですか？", 17, APPNAME) <> 64 Then Exit Sub

                Me.Cursor = Cursors.WaitCursor
                ' The database is closed before the dialog opens, and both outcomes below reopen
                ' it with MDB_Open.
                Call MDB_Close()
                Dim Wnd As New Wnd_BackUp3
                If Wnd.ShowDialog(Me, NStr, NFStr, NtStr, NStrSize) = DialogResult.OK Then
                    PBLbl.Visible = True
                    Me.Refresh()
                    Application.DoEvents()
                    ' Wnd_BackUp3 は同じ降順に並べるので、入力された番号がこちらの配列の位置になる
                    Call RestoreFiles(NStr(CInt(Val(Wnd.TextBox1.Text) - 1)) & "\")
                    PBLbl.Visible = False
                    ' Any non-zero result from MDB_Open is treated as a failed connection.
                    If MDB_Open(Me) <> 0 Then
                        Me.Cursor = Cursors.Default
                        SX_Msgbox("データベースと接続できません", 8, APPNAME)
                    Else
                        Me.Cursor = Cursors.Default
                        SX_Msgbox("復元しました", 4, APPNAME)
                    End If
                    ' The form returns OK even when reconnecting failed, because the files have
                    ' already been restored.
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    If MDB_Open(Me) <> 0 Then
                        SX_Msgbox("データベースと接続できません", 8, APPNAME)
                    End If
                    Me.Cursor = Cursors.Default
                End If
            Case 2  'F9:中止
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Lists the backup folders that hold SYREBEX.MDB, newest (highest number) first, at most 101.
    ''' Returns the count.
    ''' </summary>
    Private Function BackUpList() As Integer
        Dim Root As String = Cfg.BackUpPath & BACKUPFOLDER & "\"
        Dim Fs() As String
        Dim W As Integer

        NStrSize = 0
        Try
            ' VB's And is not short-circuit, so LenDirFolder runs even when BackUpPath is empty.
            ' In that case the function returns 0.
            If Len(Cfg.BackUpPath) > 0 And LenDirFolder(Root) Then
                Fs = System.IO.Directory.GetDirectories(Root)
                ' Sorting and then reversing orders the full paths descending. For example,
                ' folders 003, 012 and 007 are listed as 012, 007, 003.
                Array.Sort(Fs)
                Array.Reverse(Fs)
                For W = 0 To Fs.Length - 1
                    ' The check comes before the store, so at most 101 folders (slots 0 to 100)
                    ' are kept, matching the array bounds.
                    If NStrSize > 100 Then Exit For
                    ' Folders without the database file are skipped, so slot numbers count only
                    ' usable backups.
                    If LenDir(Fs(W) & "\" & DATABASEFILENAME) Then
                        NStr(NStrSize) = Fs(W)
                        NFStr(NStrSize) = System.IO.Path.GetFileName(Fs(W))
                        NtStr(NStrSize) = System.IO.Directory.GetLastWriteTime(Fs(W)).ToString(TIMESTR1)
                        NStrSize += 1
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        ' If an exception occurs, the entries gathered so far are kept, and NStrSize counts
        ' exactly those.
        BackUpList = NStrSize
    End Function

    ''' <summary>
    ''' After Wnd_BackUp3 has restored the database from Folder, copies back its data folders and
    ''' the settings file chosen in Wnd_Backup2Select (or the only one). The restored settings keep
    ''' this computer's database and backup paths.
    ''' </summary>
    Private Sub RestoreFiles(ByVal Folder As String)
        Dim Fs() As String
        Dim IniFile As String = ""
        ' Keep is assigned from Cfg before CfgRead runs. The fields after CfgRead are set back
        ' from it.
        Dim Keep As CFGTYPE = Cfg

        ' 予約メモ・スキャン画像・メール文面
        Call FolderCopy(Folder & RESERVEDATAFOLDERNAME, Cfg.DataPath & RESERVEDATAFOLDERNAME)
        ' FolderCopy skips a folder that is missing from the backup, so older backups without it
        ' restore the rest.
        Call FolderCopy(Folder & SCANDATAFOLDERNAME, Cfg.DataPath & SCANDATAFOLDERNAME)
        Call FolderCopy(Folder & SENDMAILFOLDER, Cfg.DataPath & SENDMAILFOLDER)

        ' 環境設定
        Try
            ' The filter matches every file whose name ends in CFGFILENAME. The files are sorted
            ' so the choice dialog lists them in name order.
            Fs = System.IO.Directory.GetFiles(Folder, "*" & CFGFILENAME)
            Array.Sort(Fs)
            Select Case Fs.Length
                ' With no settings file, IniFile stays empty and the current settings are left as
                ' they are.
                Case 0
                Case 1
                    IniFile = Fs(0)
                Case Else
                    Dim Wnd As New Wnd_Backup2Select
                    ' This adds one empty slot to the end of the array, and the dialog is told the
                    ' original count. For example, three files give a four-slot array and a count
                    ' of 3.
                    ReDim Preserve Fs(Fs.Length)
                    If Wnd.ShowDialog(Me, Fs, Fs.Length - 1) = DialogResult.OK Then
                        ' The chosen path comes back in Cfg.WinStr(2). It is read here, before
                        ' WinStr is set back from Keep further down.
                        IniFile = Cfg.WinStr(2)
                    End If
            End Select
            If IniFile.Length > 0 Then
                ' The file is copied over the current user's settings file in the program folder,
                ' and that copy is what CfgRead loads.
                System.IO.File.Copy(IniFile, Application.StartupPath & "\" & GetUserName() & CFGFILENAME, True)
                Call CfgRead(Application.StartupPath & "\" & GetUserName() & CFGFILENAME)
                ' この端末のデータベース・バックアップ先、ライセンスの状態と実行中の値はそのまま
                Cfg.DataPath = Keep.DataPath
                Cfg.BackUpPath = Keep.BackUpPath
                Cfg.BackUpFlag = Keep.BackUpFlag
                Cfg.ClientNo = Keep.ClientNo
                Cfg.ClientLicenceKey = Keep.ClientLicenceKey
                Cfg.ClientUserName = Keep.ClientUserName
                Cfg.ClientUserName2 = Keep.ClientUserName2
                Cfg.ClientEditon = Keep.ClientEditon
                Cfg.ClientAllFunctionEnabled = Keep.ClientAllFunctionEnabled
                Cfg.ClientProductEnabled = Keep.ClientProductEnabled
                Cfg.ClientProductMode = Keep.ClientProductMode
                Cfg.ClientStoreName = Keep.ClientStoreName
                Cfg.ClientFirstDate = Keep.ClientFirstDate
                Cfg.ClientLastDate = Keep.ClientLastDate
                Cfg.ClientFreeTimeEnd = Keep.ClientFreeTimeEnd
                Cfg.ClientFTPAcceptChk = Keep.ClientFTPAcceptChk
                Cfg.ClientPayMode = Keep.ClientPayMode
                Cfg.WinStr = Keep.WinStr
                Cfg.YesNo = Keep.YesNo
                Cfg.SendMailNow = Keep.SendMailNow
                Cfg.CTIWndEnabled = Keep.CTIWndEnabled
                Cfg.CTIWndOpenFlag = Keep.CTIWndOpenFlag
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the folder Src with its subfolders into Dst, overwriting files. A missing Src is skipped.
    ''' </summary>
    Private Sub FolderCopy(ByVal Src As String, ByVal Dst As String)
        ' An exception ends copying at this folder level. Files copied before it stay in place.
        Try
            If LenDirFolder(Src) = False Then Exit Sub
            ' Dst is created if needed. Files of the same name are overwritten, and files found
            ' only in Dst are left alone.
            Call MkDirX(Dst)
            For Each F As String In System.IO.Directory.GetFiles(Src)
                System.IO.File.Copy(F, Dst & "\" & System.IO.Path.GetFileName(F), True)
            Next
            For Each D As String In System.IO.Directory.GetDirectories(Src)
                ' Each subfolder is copied into a folder of the same name under Dst, so the whole
                ' tree is mirrored.
                Call FolderCopy(D, Dst & "\" & System.IO.Path.GetFileName(D))
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
