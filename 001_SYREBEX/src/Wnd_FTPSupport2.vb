Imports System.Net
Imports System.Threading
''' <summary>
''' A modal form that shows the stored user name and licence key. On confirm it downloads a support
''' program next to the application, runs it, and shows a message box on failure. A panel with a
''' progress bar covers the form while a download or launch is under way.
''' </summary>
Public Class Wnd_FTPSupport2
    ''' <summary>
    ''' Created once in the constructor with its progress and completion handlers attached;
    ''' FunctionMenu reuses it for every download and every cancellation.
    ''' </summary>
    Dim DownloadClient As System.Net.WebClient = Nothing
    Dim DownloadUri As String = "https://support.example/DL/QuickSupport/"
    ''' <summary>
    ''' Name of the support program file, filled when the form is constructed; it is appended to
    ''' DownloadUri for the source address and to the startup folder for the local target path.
    ''' </summary>
    Dim SupportFile As String = ProductMode_GetSupportProgramName()
    ''' <summary>
    ''' Set to -1 by FunctionMenu(2) to end the wait loop early; reset to 0 before each download.
    ''' </summary>
    Dim DownloadStop As Integer = 0
    ''' <summary>
    ''' Written by the completion handler: 1 on success, -1 on error or cancellation; it stays 0
    ''' while the download is still running.
    ''' </summary>
    Dim DownloadComplete As Integer = 0
    ''' <summary>
    ''' TxtInitialize, TxtStart and TxtEnd are box numbers that the TextBox helper resolves to
    ''' controls named TextBox1 and TextBox2; TxtStart to TxtEnd is the range the constructor wires
    ''' and the cursor keys move within.
    ''' </summary>
    Private TxtInitialize As Integer = 1
    Private TxtStart As Integer = 1
    Private TxtEnd As Integer = 2
    ''' <summary>
    ''' Number of the text box that last got focus; key handling and FunctionMenu return focus to
    ''' it.
    ''' </summary>
    Private St As Integer
    ''' <summary>
    ''' EditFlag and CEditFlag are both set to -1 on any text change; CEditFlag is cleared to 0 when
    ''' a box gets focus.
    ''' </summary>
    Private EditFlag As Integer
    Private CEditFlag As Integer
    ''' <summary>
    ''' Text of a box, captured when focus moves to it from a different box.
    ''' </summary>
    Private TxtBeforeStr As String
    ''' <summary>
    ''' Original background colour per box number, saved in the constructor and restored on
    ''' LostFocus; it is indexed by box number, so only numbers 0 to 100 fit.
    ''' </summary>
    Private TxtBkColor(100) As Color
    '----------------------------------------------------------
    'サブルーチン ＩＮＩＴ処理
    '----------------------------------------------------------
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '----------------------------------------------------------
        Me.Cursor = Cursors.WaitCursor
        'コントロールボックスの有効・無効・×ボタンの有効・無効設定を行う
        Call WindowExitDisable(Me)
        '----------------------------------------------------------
        WndButtonInitialize(Me, 0)
        '----------------------------------------------------------
        'カーソルキー FOR MultiLine TEXTBOX
        '----------------------------------------------------------
        Me.KeyPreview = True

        'タブオーダーを０にセットする＆イベント追加する
        Call SetWndTabs(Me)

        ' Wires each box in the range to the shared handlers, which recover the box number from
        ' the control name.
        For I = TxtStart To TxtEnd
            AddHandler TextBox(I).TextChanged, AddressOf TextBox_Change
            AddHandler TextBox(I).GotFocus, AddressOf TextBox_GotFocus
            AddHandler TextBox(I).LostFocus, AddressOf TextBox_LostFocus
            AddHandler TextBox(I).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            TxtBkColor(I) = TextBox(I).BackColor
        Next
        '----------------------------------------------------------
        Panel1.Dock = DockStyle.Fill
        ' Prepares the covering wait panel, which stays hidden until FunctionMenu(1) starts a
        ' download.
        Call PanelWaitSettingParts(Panel1, PBLbl, "取得中・・・", PB1)
        PB1.Minimum = 0
        PB1.Maximum = 100

        Panel1.Visible = False

        '----------------------------------------------------------
        If DownloadClient Is Nothing Then
            ' The progress handler moves PB1, and the completion handler sets DownloadComplete,
            ' which is what ends the wait loop in FunctionMenu.
            DownloadClient = New WebClient()
            '新しいWebClientを作成する

            'プログレスバーの値を変える時のイベントハンドラを追加
            AddHandler DownloadClient.DownloadProgressChanged, AddressOf downloadClient_DownloadProgressChanged

            'ダウンロードが終わった時のイベントハンドラを追加
            AddHandler DownloadClient.DownloadFileCompleted, AddressOf downloadClient_DownloadFileCompleted
        End If

        Me.Cursor = Cursors.Default

    End Sub
    '---------------------------------------------------------
    Public Shadows Function ShowDialog(ByVal Owner As IWin32Window) As DialogResult
        ' Defers filling the boxes until about 10 ms after the dialog's message loop starts, so
        ' the loading runs while the form is already shown.
        Me.Timer1.Interval = 10
        Me.Timer1.Enabled = True
        Return MyBase.ShowDialog(Owner)
    End Function
    '----------------------------------------------------------
    'サブルーチン ＩＮＩＴ処理
    '----------------------------------------------------------
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        ' One-shot: the timer is disabled at once, so the values load only on the first tick.
        Me.Timer1.Enabled = False

        TextBox(1).Text = Cfg.ClientUserName
        TextBox(2).Text = Cfg.ClientLicenceKey

        ' Focusing the box raises TextBox_GotFocus, which records it in St.
        Me.ActiveControl = TextBox(TxtInitialize)

    End Sub

    ''' <summary>
    ''' Works ahead of the controls because KeyPreview is on. Escape, plain F9 and the cancel
    ''' buttons call FunctionMenu(2); Enter and F7 call FunctionMenu(1).
    ''' </summary>
    Private Sub Wnd_FTPSupport2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Dim flag As Integer

        Select Case e.KeyCode

            Case Keys.Escape
                Call FunctionMenu(2)

            Case Keys.Up  'cursor UP
                ' St takes the box number that CursorMove returns for the range TxtStart to
                ' TxtEnd.
                St = CursorMove(St, 1, TxtStart, TxtEnd)
                TextBox(St).Focus()

            Case Keys.Down
                TextBox(St).Focus()

            Case Keys.Enter
                Call FunctionMenu(1)
                TextBox(St).Focus()

            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F1

            Case Keys.F2
                ':F2 key

            Case Keys.F7
                Call FunctionMenu(1)

            Case Keys.F9
                ' True only when Shift and Control are both held with F9. Ctrl+Shift+F9 re-centres
                ' the window, while plain F9 acts like Escape.
                flag = ((e.KeyData And Keys.Shift) = Keys.Shift) And ((e.KeyData And Keys.Control) = Keys.Control)
                '----------------------------------------------------------
                If flag Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If

            Case Keys.F4
            Case Keys.End

        End Select
    End Sub

    Private Sub Wnd_FTPSupport2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        ' Marking these characters handled keeps them from reaching the focused control after
        ' KeyDown has already acted on them.
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True 'Enterキーを入力した場合にビープ音がならないようにする
        End If

        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub PBButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBButton.Click
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Index 1 downloads and launches the support program. Index 2 cancels a running download when
    ''' the wait panel is showing; otherwise it closes the dialog with Cancel.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)

        Dim MsgTitle As String = "エラーが発生しました" & Chr(19)
        Dim downloadUriStr As String = DownloadUri + SupportFile
        Dim downloadTarget As System.Uri = New Uri(downloadUriStr)
        Dim DownloadFileStr As String = Application.StartupPath + "\" + SupportFile

        Select Case Index
            Case 1
                ' Deleting an earlier copy first means the LenDir check below can only find a file
                ' written by this download.
                Try
                    '----------------------------------------------------------
                    Kill(DownloadFileStr)
                    'プログレスバー初期設定
                    Panel1.Dock = DockStyle.Fill
                    Call PanelWaitSettingParts(Panel1, PBLbl, "ダウンロード中・・・", PB1)
                    PBLbl.Visible = True
                    PBButton.Visible = True
                    PB1.Minimum = 0
                    PB1.Maximum = 100
                    PB1.Value = 0
                    PB1.Visible = True
                    Panel1.Visible = True
                    Me.Refresh()
                    Application.DoEvents()
                    '----------------------------------------------------------
                    DownloadStop = 0
                    DownloadComplete = 0

                    ' Starts the download in the background and returns at once; the client's
                    ' events report progress and completion.
                    DownloadClient.DownloadFileAsync(downloadTarget, DownloadFileStr)

                    Try
                        ' Holds FunctionMenu here while still pumping messages, so progress
                        ' events, the completion event and PBButton or Escape (which set
                        ' DownloadStop) can all run. The loop ends when either flag leaves 0.
                        While DownloadComplete = 0 And DownloadStop = 0
                            Application.DoEvents()
                        End While
                    Catch ex As Exception

                    End Try

                    ' The program is launched only when the completion handler reported success
                    ' and LenDir confirms the file exists. A cancellation leaves DownloadComplete
                    ' at 0 or -1, so it falls through to the error message.
                    If DownloadComplete = 1 And LenDir(DownloadFileStr) = True Then
                        'プログレスバー初期設定
                        Call PanelWaitSettingParts(Panel1, PBLbl, "起動中・・・", PB1)
                        PBLbl.Visible = True
                        PBButton.Visible = False
                        PB1.Visible = False
                        Panel1.Visible = True
                        Me.Refresh()
                        Application.DoEvents()

                        ' Runs the downloaded program, then keeps the starting panel up while the
                        ' UI thread sleeps for about 10 seconds; the form does not respond during
                        ' that time.
                        System.Diagnostics.Process.Start(DownloadFileStr)
                        Application.DoEvents()
                        Try
                            Thread.Sleep(10000)
                        Catch ex As Exception

                        End Try
                        Panel1.Visible = False
                        TextBox(St).Focus()
                    Else
                        Call SX_Msgbox(MsgTitle & "サポートプログラムをダウンロードできませんでした", 8, APPNAME)
                        Panel1.Visible = False
                        TextBox(St).Focus()
                    End If

                Catch ex As Exception
                    Call SX_Msgbox(MsgTitle & ex.Message, 8, APPNAME)
                    TextBox(St).Focus()
                End Try


            Case 2
                ' A visible Panel1 marks a download in progress. DownloadStop ends the wait loop
                ' at once, and CancelAsync leads the completion handler to report -1.
                If Panel1.Visible = True Then
                    DownloadStop = -1
                    DownloadClient.CancelAsync()
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Finds a box by number through the form's own control collection, e.g. 2 gives the control
    ''' named TextBox2; only direct children of the form are found this way.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return CType(Me.Controls("TextBox" + index.ToString), TextBox)
    End Function

    Private Sub TextBox_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer

        Dim mName = CType(sender, TextBox).Name
        Dim sName = "TextBox"
        ' The box number is the name's suffix after "TextBox", e.g. "TextBox2" gives 2; a name
        ' without a numeric suffix makes CInt throw.
        index = CInt(mName.Substring(sName.Length, mName.Length - sName.Length))
        Try
            Select Case index
                Case Else

            End Select

            EditFlag = -1
            CEditFlag = -1

        Catch ex As Exception

        End Try
    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer

        Dim mName = CType(sender, TextBox).Name
        Dim sName = "TextBox"
        index = CInt(mName.Substring(sName.Length, mName.Length - sName.Length))

        Try

            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True

            Select Case index
                Case Else
                    ' The text is captured only when focus arrives from another box, so refocusing
                    ' the same box keeps the earlier snapshot.
                    If St = index Then '2010/04/14
                    Else
                        TxtBeforeStr = TextBox(index).Text
                    End If
            End Select

            ' St is updated only after the comparison above, so during that comparison it still
            ' holds the previous box.
            St = index

            CEditFlag = 0
        Catch ex As Exception

        End Try
    End Sub
    '---------------------------------------------------------------------------------------------
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer

        Dim mName = CType(sender, TextBox).Name
        Dim sName = "TextBox"
        index = CInt(mName.Substring(sName.Length, mName.Length - sName.Length))

        ' Restores the saved colour and drops the box from the tab order; GotFocus puts it back at
        ' TabIndex 0.
        TextBox(index).BackColor = TxtBkColor(index)
        TextBox(index).TabStop = False

        Try
            Select Case index
                Case Else

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim index As Integer

        Dim mName = CType(sender, TextBox).Name
        Dim sName = "TextBox"
        index = CInt(mName.Substring(sName.Length, mName.Length - sName.Length))

        Try
            Select Case e.KeyCode
                ' Tab and Shift+Tab both send focus to box St, the box that already has focus.
                Case Keys.Tab
                    '-----------------------------------------------------------------------------------------------
                    If (e.KeyData And Keys.Shift) = Keys.Shift Then
                        'if shift + tab key
                        TextBox(St).Focus()
                    Else
                        'if tab key
                        TextBox(St).Focus()
                    End If
                    '-----------------------------------------------------------------------------------------------
            End Select

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' PB1 ranges from 0 to 100, matching ProgressPercentage.
    ''' </summary>
    Private Sub downloadClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        '進捗が変更した時
        PB1.Value = e.ProgressPercentage
    End Sub

    Private Sub downloadClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        'ダウンロードの完了後
        If Not e.Error Is Nothing Or e.Cancelled Then
            DownloadComplete = -1
        Else
            DownloadComplete = 1
        End If

    End Sub


End Class
