' A data-management dialog that sends function keys and buttons through FunctionMenu to backup,
' repair, restore, CSV import, Ver5 conversion and support dialogs. Conversion and repair both
' change the shared database files in the same order. They close the connection with MDB_Close and
' delete SYREBEX.LDB. They wait for that lock file to disappear and treat a file that stays as
' another user. Only then do they replace SYREBEX.MDB, and they reopen it with MDB_Open. Panel1
' and Label1 act as a progress banner for these steps.
Imports System.Windows.Forms
Imports JRO.JetEngine
Imports System.Data.OleDb
Imports System.Math
Public Class Wnd_MainSub_DataMent
    ''' <summary>
    ''' Places the form relative to the given coordinates before showing it modally with wnd_MainSub
    ''' as owner. Note that p2 sets Top and p3 sets Left: p2 = 100 and p3 = 200 give Top 184 and
    ''' Left 570.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal wnd_MainSub As Wnd_MainSub, ByVal p2 As Integer, ByVal p3 As Integer)
        Me.Top = p2 + 84
        Me.Left = p3 + 370
        Return MyBase.ShowDialog(wnd_MainSub)
    End Function

    ''' <summary>
    ''' Because Load sets KeyPreview, the form sees these keys before the focused control. F1 to F8
    ''' map to the FunctionMenu index with the same number. Escape and plain F9 close the form
    ''' through index 99. Arrow, Enter and page keys are caught but do nothing.
    ''' </summary>
    Private Sub Wnd_MainSub_DataMent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim intIndex As Integer = 0

        Select Case e.KeyCode
            Case Keys.Escape
                Call FunctionMenu(99)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter, Keys.Return
            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F1
                FunctionMenu(1)
            Case Keys.F2
                FunctionMenu(2)
            Case Keys.F3
                FunctionMenu(3)
            Case Keys.F4
                FunctionMenu(4)
            Case Keys.F5
                FunctionMenu(5)
            Case Keys.F6
                FunctionMenu(6)
            Case Keys.F7
                FunctionMenu(7)
            Case Keys.F8
                FunctionMenu(8)
            Case Keys.F9
                ' Both the Shift and Control bits must be in KeyData for recentring; with only one
                ' of them, the Else branch closes the form.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If
            Case Else

        End Select

    End Sub

    Private Sub Wnd_MainSub_DataMent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Enter and Escape characters are marked handled so they are not passed on after KeyDown
        ' has already acted on the key.
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub

    Private Sub Wnd_MainSub_DataMent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Any exception during setup is swallowed, so the dialog still opens with whatever setup
        ' was completed.
        Try
            Me.Cursor = Cursors.WaitCursor

            '**** ウィンドウの初期設定 *****
            Me.Icon = ProductMode_SetIcon()

            Call SetWndTabs(Me)
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 0)

            ' Panel1 starts hidden in the corner; RepireMDB and hm5tohm6DB show it with a status
            ' text in Label1 while files are being replaced.
            Panel1.Top = 1
            Panel1.Left = 8
            Panel1.Visible = False

            Me.Cursor = Cursors.Default

            KeyPreview = True

            ' In product modes 2 and 3 the Ver5 conversion button is hidden.
            Select Case Cfg.ClientProductMode
                Case 2, 3
                    Button5.Visible = False
            End Select

            Cfg.YesNo = -1

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Single dispatcher shared by buttons and function keys: indexes 1 to 6 open the matching
    ''' tool, 99 closes the form, and any other value does nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Int16)
        Select Case Index
            Case 1 'データのバックアップ
                Dim dialog_BackUp As New Wnd_BackUp1
                Call dialog_BackUp.ShowDialog()
            Case 2
                ' Repair runs only when SX_Msgbox returns 64. This form closes after the repair
                ' dialog returns.
                If SX_Msgbox("データベースの修復を試みます。よろしいですか？", 17, APPNAME) = 64 Then

                    Dim dialog_ForceRepire As New Wnd_BackUp5
                    Call dialog_ForceRepire.ShowDialog(Me)
                    Me.Close()
                End If
            Case 3 'データのリストア
                Dim dialog_BackUp As New Wnd_BackUp2
                Call dialog_BackUp.ShowDialog()
            Case 4
                Dim dialog_BackUp As New Wnd_SystemCSVInport
                Call dialog_BackUp.ShowDialog()
            Case 5
                ' Conversion is refused when the edition is 0 and the all-function flag is
                ' non-zero; otherwise the user picks a Ver5 folder.
                If Cfg.ClientEditon = 0 And Cfg.ClientAllFunctionEnabled <> 0 Then
                    Call SX_Msgbox("FREE版ではこの機能はご利用いただけません", vbExclamation, APPNAME)
                    Exit Sub
                End If

                Dim Path As String
                Try
                    Dim fbd As New FolderBrowserDialog()

                    fbd.Description = "Ver5のデータベースがあるフォルダを指定してください"

                    'ルートフォルダ
                    'デフォルトは「デスクトップ」
                    fbd.RootFolder = Environment.SpecialFolder.Desktop

                    ' The browser opens on the folder that HM5DataFolder reports, when it reports
                    ' one.
                    Dim hm5Folder As String = HM5DataFolder()

                    If hm5Folder.Length = 0 Then
                        hm5Folder = 0
                    End If

                    fbd.SelectedPath = hm5Folder

                    'ユーザーが新しいフォルダを作成できるようにする
                    'デフォルトでTrue
                    fbd.ShowNewFolderButton = False

                    'ダイアログを表示する
                    If fbd.ShowDialog() = DialogResult.OK Then
                        ' A trailing backslash is added so file names can be appended directly:
                        ' choosing C:\Old leads to a check for C:\Old\SYREBEX.MDB.
                        Path = fbd.SelectedPath & "\"

                        If LenDir(Path & "SYREBEX.MDB") Then
                            ' Both paths are narrowed so that full-width and half-width spellings
                            ' of the same path compare equal. The current data folder is refused
                            ' because hm5tohm6DB deletes Cfg.DataPath's SYREBEX.MDB before converting
                            ' from the chosen folder.
                            If StrConv(Cfg.DataPath & "SYREBEX.MDB", VbStrConv.Narrow) = StrConv(Path & "SYREBEX.MDB", VbStrConv.Narrow) Then
                                Call SX_Msgbox("[" & Path & "]にはVer5のデータベースがありません" & vbCr, vbExclamation, APPNAME)
                            Else
                                Call hm5tohm6DB(Path)
                            End If
                        Else
                            Call SX_Msgbox("[" & Path & "]にはVer5のデータベースがありません" & vbCr, vbExclamation, APPNAME)
                        End If
                    End If
                    fbd.Dispose()
                Catch ex As Exception
                    ' Any exception raised while picking the folder or converting is shown to the
                    ' user as a message instead of propagating.
                    Call SX_Msgbox(ex.Message, vbExclamation, APPNAME)
                End Try
            Case 6
                ' Edition 0 cannot use support. A ChkInterNet result of 0 is taken as a working
                ' connection before the support dialog opens.
                If Cfg.ClientEditon = 0 Then
                    Call SX_Msgbox("FREE版/試用版ではこの機能はご利用いただけません", vbExclamation, APPNAME)
                    Exit Sub
                End If
                If ChkInterNet() = 0 Then
                    Dim dialog_FYSupport As New Wnd_FTPSupport2
                    Call dialog_FYSupport.ShowDialog(Me)
                Else
                    Call SX_Msgbox("ｻﾎﾟｰﾄにはｲﾝﾀｰﾈｯﾄに接続された環境が必要です。", vbExclamation, APPNAME)
                End If
            Case 99
                Me.Close()
        End Select

    End Sub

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

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call FunctionMenu(6)
    End Sub

    Private Sub Button99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button99.Click
        Call FunctionMenu(99)
    End Sub

    ''' <summary>
    ''' Compacts SYREBEX.MDB into DB1.MDB through JRO's JetEngine. It first copies the current file
    ''' to DB2.MDB, then copies DB1.MDB back over SYREBEX.MDB when compaction produced it.
    ''' </summary>
    Private Sub RepireMDB()

        Dim JE As JRO.JetEngine
        Dim DoesFileLock As Int16

        JE = New JRO.JetEngine

        Dim Path As String
        Path = "LocalBackUp"
        Label1.Text = "修復中"
        Panel1.Visible = True
        Me.Refresh()
        Windows.Forms.Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor

        ' The connection is closed before the lock file is deleted; the loop then waits up to 10
        ' seconds for SYREBEX.LDB to disappear.
        MDB_Close()
        Kill(Cfg.DataPath & "SYREBEX.LDB")
        Dim startTime As DateTime = DateTime.Now
        Dim endTime As DateTime
        Do While LenDir(Cfg.DataPath & "SYREBEX.LDB")
            endTime = DateTime.Now
            ' startTime minus endTime is negative, so Abs gives the elapsed time: after 10.4
            ' seconds the value is 10.4 and the wait ends.
            If Abs(Val(startTime.Subtract(endTime).TotalSeconds)) > 10 Then
                Exit Do
            End If
            Application.DoEvents()
        Loop
        If Not LenDir(Cfg.DataPath & "SYREBEX.LDB") Then
            ' DB1.MDB is cleared because JetEngine.CompactDatabase needs a destination file that
            ' does not yet exist.
            Kill(Cfg.DataPath & "DB2.MDB")
            FileCopy(Cfg.DataPath & "SYREBEX.MDB", Cfg.DataPath & "DB2.MDB")
            Kill(Cfg.DataPath & "DB1.MDB")
            startTime = DateTime.Now
            ' Waits up to 30 seconds for DB1.MDB to be gone before compacting into it.
            Do While LenDir(Cfg.DataPath & "DB1.MDB")
                endTime = DateTime.Now
                If Abs(Val(startTime.Subtract(endTime).TotalSeconds)) > 30 Then
                    Exit Do
                End If
                Application.DoEvents()
            Loop

            If Not LenDir(Cfg.DataPath & "DB1.MDB") Then

                Try
                    JE.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0; Data Source =" & Cfg.DataPath & "SYREBEX.MDB", "Provider=Microsoft.Jet.OLEDB.4.0; Data Source =" & Cfg.DataPath & "DB1.MDB")
                    ' SYREBEX.MDB is replaced only when compaction actually produced DB1.MDB; errors
                    ' from CompactDatabase are swallowed.
                    If LenDir(Cfg.DataPath & "DB1.MDB") Then
                        Kill(Cfg.DataPath & "SYREBEX.MDB")
                        FileCopy(Cfg.DataPath & "DB1.MDB", Cfg.DataPath & "SYREBEX.MDB")
                        DoesFileLock = False
                    End If
                Catch ex As Exception

                End Try

            End If

            Call SX_Msgbox("修復しました。", vbInformation, APPNAME)
        Else
            DoesFileLock = True
            Call SX_Msgbox("誰かほかの人がシステムを使っています" & vbCr & "修復できません", vbExclamation, APPNAME)
        End If
        ' The database is reopened on both branches. A true result from MDB_Open is treated as a
        ' failure to connect.
        If MDB_Open(Me) Then

            DoesFileLock = True
            Call SX_Msgbox("データベースと接続できません", vbExclamation, APPNAME)

        End If

        Me.Cursor = Cursors.Default
        Panel1.Visible = False

    End Sub

    ''' <summary>
    ''' Converts a Ver5 database folder into the current data folder after confirmation. It goes
    ''' ahead only when SX_Msgbox returns 64, and it uses the same close, unlock and wait sequence
    ''' as RepireMDB.
    ''' </summary>
    Public Sub hm5tohm6DB(ByVal hm5Folder As String)
        If SX_Msgbox("Ver5からデータをコンバートします", vbYesNo + vbInformation + vbDefaultButton1, Me.Text) = 64 Then


            Label1.Text = "ｺﾝﾊﾞｰﾄ中"
            Panel1.Visible = True
            Me.Refresh()
            Windows.Forms.Application.DoEvents()
            MDB_Close()
            Kill(Cfg.DataPath & "SYREBEX.LDB")
            Dim startTime As DateTime = DateTime.Now
            Dim endTime As DateTime
            Do While LenDir(Cfg.DataPath & "SYREBEX.LDB")
                endTime = DateTime.Now
                If Abs(Val(startTime.Subtract(endTime).TotalSeconds)) > 10 Then
                    Exit Do
                End If
                Application.DoEvents()
            Loop
            If Not LenDir(Cfg.DataPath & "SYREBEX.LDB") Then
                ' The current SYREBEX.MDB is deleted before HM5ToHM6 runs, so the converted
                ' database is built from the Ver5 folder alone.
                Kill(Cfg.DataPath & "SYREBEX.MDB")
                System.Windows.Forms.Application.DoEvents()
                HM5ToHM6(hm5Folder)

            Else
                Call SX_Msgbox("誰かほかの人がシステムを使っています" & vbCr & "コンバートできません", vbExclamation, APPNAME)
            End If
            ' Reconnection is attempted whether or not the conversion ran, so the application is
            ' not left without an open database.
            If MDB_Open(Me) Then
                Call SX_Msgbox("データベースと接続できません", vbExclamation, APPNAME)
            End If

            Panel1.Visible = False

        End If
    End Sub
End Class
