''' <summary>
''' Downloads a helper program next to the executable and then repairs the data files. The repair
''' closes the database, copies the main file to DB2.MDB, compacts it into a fresh DB1.MDB with
''' JetComp, and reopens the database. ShowDialog arms a one-shot timer, and its tick starts the
''' work through FunctionMenu(1) once the form is on screen. The WebClient's event handlers drive
''' the progress bar and set DownloadComplete, while FunctionMenu loops on Application.DoEvents
''' until that flag or DownloadStop changes. Escape, plain F9 and Button2 call FunctionMenu(2),
''' which sets DownloadStop and cancels the transfer, ending that wait.
''' </summary>
Public Class Wnd_BackUp5
    Private DownloadClient As Net.WebClient = Nothing
    Private DownloadUri As String = "https://support.example/DL/QuickSupport/"
    Private SupportFile As String = "JETCOMP.exe"
    ''' <summary>
    ''' Zero while waiting; FunctionMenu(2) sets it to -1 so the wait loop stops even before the
    ''' completion event arrives.
    ''' </summary>
    Private DownloadStop As Integer = 0
    ''' <summary>
    ''' Zero while pending, 1 on success, and -1 on error or cancel; only the completion handler
    ''' changes it after the reset in FunctionMenu.
    ''' </summary>
    Private DownloadComplete As Integer = 0
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '　初期設定
        Me.Cursor = Cursors.WaitCursor
        WindowExitDisable(Me)
        WndButtonInitialize(Me, 0)
        Me.KeyPreview = True
        SetWndTabs(Me)
        PB1.Minimum = 0
        PB1.Maximum = 100
        PBLbl.Visible = False
        PB1.Visible = False
        If DownloadClient Is Nothing Then
            DownloadClient = New Net.WebClient
            ' These handlers are the only way the wait loop in FunctionMenu learns of progress and
            ' completion.
            AddHandler DownloadClient.DownloadProgressChanged, AddressOf downloadClient_DownloadProgressChanged
            AddHandler DownloadClient.DownloadFileCompleted, AddressOf downloadClient_DownloadFileCompleted
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window) As DialogResult
        ' The short interval lets the dialog paint before the tick starts the long,
        ' message-pumping download.
        Timer1.Interval = 10
        Timer1.Enabled = True
        Return MyBase.ShowDialog(Owner)
    End Function


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling first keeps the tick to one run, because DoEvents inside FunctionMenu would
        ' otherwise let it fire again and start a second download.
        Timer1.Enabled = False
        Me.ActiveControl = Button2
        FunctionMenu(1)
    End Sub

    Private Sub Wnd_BackUp5_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Call FunctionMenu(2)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter, Keys.PageUp
            Case Keys.PageDown, Keys.F1
            Case Keys.F2
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9
                ' Ctrl+Shift+F9 only recenters the window; F9 without both modifiers cancels like
                ' Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Keys.F4, Keys.End
        End Select
    End Sub

    Private Sub Wnd_BackUp5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marking Enter and Escape as handled keeps their characters from any further default
        ' processing; the actions for these keys live in KeyDown.
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim TMsg As String
        Dim TPath As String
        Dim DownloadServerPath As Uri
        TMsg = "エラーが発生しました" & Chr(13)
        DownloadServerPath = New Uri(DownloadUri & SupportFile)
        TPath = Application.StartupPath & "\" & SupportFile
        Select Case Index
            Case 1
                Try
                    ' The old copy is removed first so the later existence check can only see the
                    ' file from this download.
                    Kill(TPath)
                    PBLbl.Text = "ダウンロード中・・・"
                    PBLbl.Visible = True
                    PB1.Minimum = 0
                    PB1.Maximum = 100
                    PB1.Value = 0
                    PB1.Visible = True
                    Me.Refresh()
                    Application.DoEvents()
                    DownloadStop = 0
                    DownloadComplete = 0
                    DownloadClient.DownloadFileAsync(DownloadServerPath, TPath)
                    Try
                        ' DoEvents lets the WebClient events run here and change the flags; the
                        ' loop exits as soon as either flag is nonzero.
                        While DownloadComplete = 0 And DownloadStop = 0
                            Application.DoEvents()
                        End While
                    Catch ex As Exception
                    End Try
                    ' A cancel or error leaves DownloadComplete at 0 or -1, so it takes the Else
                    ' branch and the form closes without repairing.
                    If DownloadComplete = 1 And LenDir(TPath) = True Then
                        PBLbl.Text = "修復中・・・"
                        PBLbl.Visible = True
                        PB1.Visible = False
                        Button2.Visible = False
                        Me.Refresh()
                        Application.DoEvents()
                        MDB_Close()
                        Kill(Cfg.DataPath & "SYREBEX.LDB")
                        Dim vBS As DateTime = DateTime.Now
                        ' Elapsed time is start minus now, which is negative, hence Math.Abs; for
                        ' example, a start at 12:00:00 and a now of 12:00:11 gives -11, so 11 > 10
                        ' and the wait ends.
                        While LenDir(Cfg.DataPath & "SYREBEX.LDB") = True
                            Dim vBE As DateTime = DateTime.Now
                            If Math.Abs(Val(vBS.Subtract(vBE).TotalSeconds)) > 10 Then Exit While
                            Application.DoEvents()
                        End While
                        ' A lock file that survives the wait means the database is still open
                        ' elsewhere, so no file is touched.
                        If LenDir(Cfg.DataPath & "SYREBEX.LDB") = False Then
                            Kill(Cfg.DataPath & "DB2.MDB")
                            ' DB2.MDB becomes a plain copy of the main file before compaction.
                            FileCopy(Cfg.DataPath & "SYREBEX.MDB", Cfg.DataPath & "DB2.MDB")
                            Kill(Cfg.DataPath & "DB1.MDB")
                            vBS = DateTime.Now
                            While LenDir(Cfg.DataPath & "DB1.MDB") = True
                                Dim vBE As DateTime = DateTime.Now
                                Dim vTime As TimeSpan = vBS.Subtract(vBE)
                                If Math.Abs(Val(vTime.TotalSeconds)) > 30 Then Exit While
                                Application.DoEvents()
                            End While
                            ' Compaction into DB1.MDB runs only if the old DB1.MDB vanished within
                            ' the 30-second wait, yet the success message below shows either way.
                            If LenDir(Cfg.DataPath & "DB1.MDB") = False Then JetComp(Cfg.DataPath & "SYREBEX.MDB", Cfg.DataPath & "DB1.MDB")
                            SX_Msgbox("修復しました。", 4, APPNAME)
                        Else
                            SX_Msgbox("誰かほかの人がシステムを使っています" & vbCr & "修復できません", 8, APPNAME)
                        End If
                        PBLbl.Visible = False
                        Application.DoEvents()
                        ' The database is reopened whatever the repair outcome; a nonzero result
                        ' means the connection failed.
                        If MDB_Open(Me) <> 0 Then
                            SX_Msgbox("データベースと接続できません", 8, APPNAME)
                        End If
                        Me.Close()
                    Else
                        SX_Msgbox(TMsg & "修復用のプログラムをダウンロードできませんでした", 8, APPNAME)
                        Me.Close()
                    End If
                Catch ex As Exception
                    SX_Msgbox(TMsg & ex.Message, 8, APPNAME)
                    Me.Close()
                End Try
            Case 2
                DownloadStop = -1
                ' CancelAsync still leads to the completion event with Cancelled set, which stores
                ' -1 in DownloadComplete.
                DownloadClient.CancelAsync()
        End Select
    End Sub

    Private Sub downloadClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        ' ProgressPercentage runs from 0 to 100, matching the bar's range set in the constructor.
        PB1.Value = e.ProgressPercentage
    End Sub

    Private Sub downloadClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        If Not e.Error Is Nothing Or e.Cancelled Then
            'エラーが発生した時・中止した時の処理
            DownloadComplete = -1
        Else
            'エラーが発生しなかった時の処理
            DownloadComplete = 1
        End If
    End Sub

End Class
