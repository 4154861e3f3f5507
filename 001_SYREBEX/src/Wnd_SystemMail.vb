' Shows the progress of an outgoing mail run as a list, with one row per SendMailData entry and a
' label of finished entries over the total. Load restores the saved position and height, builds
' the list and starts two timers. Timer1 checks every second and closes the window once
' Cfg.SendMailNow reaches 0. Timer2 redraws every ten seconds. Button1 cancels the rows still
' pending in the SendMail table, Button2 only closes the viewer, and FormClosing stores the window
' geometry back into Cfg.
#Region "Imports"
Option Explicit On

Imports System
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.ComponentModel.Design
#End Region

Public Class Wnd_SystemMail

#Region "変数"
    Dim MailCount As Integer
#End Region

#Region "ファンクション"
    ''' <summary>
    ''' Index 1 cancels sending and Index 2 closes the viewer, while any other value does nothing;
    ''' each action runs only when SX_Msgbox returns 64.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Short)
        Select Case Index
            Case 1
                If SX_Msgbox("メールの送信を中止します", 33, APPNAME) = 64 Then
                    Try
                        With Db.CreateCommand
                            Dim Tran As OleDb.OleDbTransaction
                            ' In one transaction, every row with Status '1' is set to Status '2'
                            ' and Result '2'; OleDb binds the ? placeholders by position, so the
                            ' first AddWithValue fills Status and the second fills Result.
                            Tran = Db.BeginTransaction
                            .Transaction = Tran
                            .CommandText = "UPDATE [SendMail] SET [Status]=?,[Result]=? WHERE [Status]='1'"
                            .Parameters.AddWithValue("?", "2")
                            .Parameters.AddWithValue("?", "2")
                            .ExecuteNonQuery()
                            Tran.Commit()
                        End With
                    Catch ex As Exception
                    End Try
                    ' This line runs even if the update threw, because the exception is swallowed
                    ' above, so the sending flag is cleared and the window still closes.
                    Cfg.SendMailNow = 0
                    If SendMailChkEnabled(0) Then
                        Cfg.SendMailNow = 0
                    End If
                    Me.Close()
                End If
            Case 2
                If SX_Msgbox("メール送信表示画面を消してもメールは送信されます", 4, APPNAME) = 64 Then
                    ' Only records the flag and closes the window, with no SendMail rows changed
                    ' here.
                    Cfg.SendMailViewer = 1
                    Me.Close()
                End If
        End Select
    End Sub
#End Region

#Region "コントロール"
    Private Sub Wnd_SystemMail_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Geometry is saved only in the Normal state, so minimized or maximized bounds never
        ' overwrite the stored values; width is not stored.
        If Me.WindowState = FormWindowState.Normal Then
            Cfg.MailWndTop = Me.Top
            Cfg.MailWndLeft = Me.Left
            Cfg.MailWndHeight = Me.Height
        End If
    End Sub

    Private Sub Wnd_SystemMail_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim Index As Integer
        Index = 0
        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F1
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
            Case Keys.F7
            Case Keys.F8
            Case Keys.F9
        End Select
    End Sub

    Private Sub Wnd_SystemMail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter and Escape are marked handled so they go no further; with KeyPreview set in Load,
        ' the form sees them before the focused control does.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_SystemMail_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor

            'ｉｃｏｎ設定
            Icon = ProductMode_SetIcon()

            Me.Top = Cfg.MailWndTop
            Me.Left = Cfg.MailWndLeft
            If Cfg.MailWndHeight > 0 Then Me.Height = Cfg.MailWndHeight     '初回は保存した高さが 0（Mono では負の高さになる）

            '大きさ設定
            WindowChkCenter(Me, 0)
            SetWndTabs(Me)

            '非同期応答のカーソル制御

            Cursor = Cursors.Default

            ' KeyPreview lets the form-level KeyDown and KeyPress handlers receive keys ahead of
            ' child controls.
            Me.KeyPreview = True
            Me.Text = "メール送信中"
            WndButtonInitialize(Me, 1)
            Call DataInit()
            Call DataDraw()
            ' Timer1 polls the sending flag once a second, while Timer2 refreshes the list every
            ' ten seconds.
            Timer1.Interval = 1000
            Timer1.Enabled = True

            Timer2.Interval = 10000
            Timer2.Enabled = True


            '非同期応答のカーソル制御
            Cursor = Cursors.Default
        Catch ex As Exception

            'エラー処理
        End Try
    End Sub
#End Region

#Region "ウィンドウ"
    Private Sub WindowSetRightTop()
        Dim SSX As Integer
        Dim SSY As Integer
        SSX = Screen.PrimaryScreen.Bounds.Width
        SSY = Screen.PrimaryScreen.Bounds.Height
        Me.Top = 0
        Me.Left = SSX - Me.Width

    End Sub
#End Region

#Region "タイマー"
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' The timer stays off while the tick runs and is re-enabled only while sending continues;
        ' once SendMailNow is 0, one last redraw shows the final results before closing.
        Timer1.Enabled = False
        If Cfg.SendMailNow = 0 Then
            DataDraw()
            Me.Close()
        Else
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Try
            ' Disabled during the redraw because Application.DoEvents can process another pending
            ' tick, which would re-enter DataDraw.
            Timer2.Enabled = False
            DataDraw()
            Me.Refresh()
            Application.DoEvents()
            Timer2.Enabled = True
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "LV1"
    Private Sub Wnd_SystemMail_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Try
            ' Fixed offsets keep the list and buttons tied to the bottom and right edges; for
            ' example, Height 500 gives a list height of 347 and button tops at 425.
            LV1.Height = Me.Height - 153
            Button1.Top = Me.Height - 75
            Button2.Top = Me.Height - 75
            Button1.Left = Me.Width - 198
            Button2.Left = Me.Width - 103
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DataInit()
        Try
            LV1.Columns.Clear()
            LV1.FullRowSelect = True
            LV1.HideSelection = False
            LV1.GridLines = True
            LV1.Sorting = SortOrder.None
            LV1.View = View.Details
            LV1.MultiSelect = False
            Call Data_Init_Font_Size()


            ' Two columns are created: a status mark, then the name with its code in parentheses.
            LV1.Columns.Add("ST", 30, HorizontalAlignment.Left)
            LV1.Columns.Add("顧客名", 200, HorizontalAlignment.Left)

            Call DataDraw()

            Me.Refresh()
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Data_Init_Font_Size()
        Try
            ' Only FontMode 9 to 12 changes the font; any other value leaves LV1's current font.
            Select Case Cfg.FontMode
                Case 12 : LV1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 12)
                Case 11 : LV1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 11)
                Case 10 : LV1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 10)
                Case 9 : LV1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 9)
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list on each call. Status 1 shows "--"; otherwise Result 1 shows "OK" and
    ''' any other result shows "NG" on pink. Cnt counts entries whose Status is not 1, so statuses
    ''' 1, 2, 2 give "2 / 3".
    ''' </summary>
    Private Sub DataDraw()
        Dim I As Integer
        Dim J As Integer
        Dim Cnt As Integer

        Try
            Cnt = 0
            LV1.Items.Clear()
            For I = 0 To SendMailDataSize - 1
                Select Case SendMailData(I).Status
                    Case 1
                        J = 0
                    Case Else
                        Select Case SendMailData(I).Result
                            Case 1
                                J = 1
                            Case Else
                                J = 2
                        End Select
                        Cnt = Cnt + 1
                End Select

                Select Case J
                    ' The second argument is an image index equal to the entry's position.
                    Case 0 : LV1.Items.Add("--", I)
                    Case 1 : LV1.Items.Add("OK", I)
                    Case 2 : LV1.Items.Add("NG", I)
                End Select
                ' Items(I) is the row just added, since each pass adds exactly one item (J is
                ' always 0, 1 or 2).
                LV1.Items(I).SubItems.Add(SendMailData(I).Name & "(" & SendMailData(I).Code & ")")
                Select Case J
                    Case 0 : LV1.Items(I).BackColor = Color.White
                    Case 1 : LV1.Items(I).BackColor = Color.White
                    Case 2 : LV1.Items(I).BackColor = Color.Pink
                End Select

            Next I

            Label1.Text = Cnt.ToString & " / " & SendMailDataSize

            Me.Refresh()
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "ボタン"
    ''' <summary>
    ''' Routes to the cancel action, which asks for confirmation first.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    ''' <summary>
    ''' Routes to the close-viewer action, which also asks for confirmation.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

#End Region

#Region "デリゲート"

#End Region

End Class
