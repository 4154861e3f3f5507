Option Strict Off
Option Explicit On

''' <summary>
''' Creates a new, empty SYREBEX.MDB in the folder that the caller has put in Cfg.DataPath while
''' the dialog is shown (Wnd_SystemEV). Returns OK when the database exists there afterwards,
''' Cancel otherwise.
''' </summary>
Public Class Wnd_DBNewMakeSel

    Private Sub Wnd_DBNewMakeSel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)
            SetWndTabs(Me)
            Me.KeyPreview = True
            ' Cfg.DataPath is joined to the file and folder names with no separator added, so it
            ' must already end with one for these paths to be right.
            Label3.Text = "作成先：" & Cfg.DataPath & DATABASEFILENAME
            Me.ActiveControl = Button1
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Escape cancels and F7 creates. F9 also cancels unless Ctrl and Shift are both held, in which
    ''' case it re-centres the window.
    ''' </summary>
    Private Sub Wnd_DBNewMakeSel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Call FunctionMenu(2)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select
    End Sub

    Private Sub Wnd_DBNewMakeSel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Chr(Keys.Enter) and Chr(Keys.Escape) are the carriage-return and escape characters,
        ' suppressed here because KeyDown already acts on those keys.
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
            Case 1  'F7:作成
                Me.Cursor = Cursors.WaitCursor
                ' The data folder is made first so the database has somewhere to go. MDB_Create
                ' runs only when the file is absent, so an existing database is kept and then
                ' reported as created.
                If LenDirFolder(Cfg.DataPath) = False Then Call MkDirX(Cfg.DataPath)
                If LenDir(Cfg.DataPath & DATABASEFILENAME) = False Then Call MDB_Create()
                Me.Cursor = Cursors.Default
                ' The result rests on the file being present after the attempt, not on any value
                ' from MDB_Create.
                If LenDir(Cfg.DataPath & DATABASEFILENAME) Then
                    ' 予約メモ・スキャン画像・メール文面のフォルダ
                    Call MkDir(Cfg.DataPath & RESERVEDATAFOLDERNAME)
                    ' Each subfolder is created after the folder it sits in.
                    Call MkDir(Cfg.DataPath & SCANDATAFOLDERNAME)
                    Call MkDir(Cfg.DataPath & SENDMAILFOLDER)
                    Call MkDir(Cfg.DataPath & SCANDATAFOLDERNAME & "\" & INITIALIZEIMGFOLDER)
                    Call MkDir(Cfg.DataPath & SENDMAILFOLDER & "\" & INITIALIZEMAILFOLDER)
                    SX_Msgbox("データベースを作成しました", 4, APPNAME)
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    ' On failure the dialog stays open and shows the target path, so the user can
                    ' try again or cancel.
                    SX_Msgbox("データベースを作成できませんでした" & vbCr & "[" & Cfg.DataPath & "]", 8, APPNAME)
                End If
            Case 2  'F9:中止
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

End Class
