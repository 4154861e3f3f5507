' A modal picker that scans every integer from Cfg.TksKarteChk1 through Cfg.TksKarteChk2, queries
' table Tks once per number by KarteCode and collects the numbers that return no row. Load starts
' a one-shot timer whose Tick runs Data_Init and then DataGet. DataGet fills the D array and
' DataView copies it into ListView1, while Panel1 covers the form with a progress bar and a stop
' button during the scan. Choosing a row writes the number to Cfg.WinStr(2) and closes with OK.
' ListPrn and PrintPage print the same D array as a grid of boxed cells.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing

Public Class Wnd_TksKarteAkiban_Select
    Dim St As Integer
    Dim EditFlag As Integer

    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim wkBackColor As System.Drawing.Color


    Dim BunsekiStop As Integer
    Structure D_Data
        Dim AiteruNo As String
    End Structure

    ''' <summary>
    ''' Scan results, filled from index 0 by DataGet; only the first DSize entries are valid and are
    ''' read by both DataView and PrintPage.
    ''' </summary>
    Dim D(100000) As D_Data
    Dim DSize As Integer


    Dim PrnLine As Integer
    Dim PrnMax As Integer
    Dim PrnPageCount As Integer

    ''' <summary>
    ''' Window bounds and column widths are saved only in the Normal state, so a minimized or
    ''' maximized size never overwrites them; Data_Init reads the widths back into the columns on
    ''' the next load.
    ''' </summary>
    Private Sub Wnd_TksKarteAkiban_Select_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.TksKarteWndTop = Me.Top
                Cfg.TksKarteWndLeft = Me.Left
                Cfg.TksKarteWndWidth = Me.Width
                Cfg.TksKarteWndHeight = Me.Height
                Dim i As Integer
                For i = 0 To ListView1.Columns.Count - 1
                    Cfg.TksKarteWndCLMSize(i) = ListView1.Columns(i).Width
                Next i
            End If
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Sub Wnd_TksKarteAkiban_Select_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown


        ' Enter and F7 confirm, F1 prints and Shift+F1 opens the paper setup, F9 cancels or asks
        ' to stop, and Shift+Ctrl+F9 recenters the window; the other listed keys are accepted but
        ' do nothing.
        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
                FunctionMenu(1)
            Case Keys.PageUp, Keys.PageDown
            Case Keys.F1
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(4)
                Else
                    FunctionMenu(3)
                End If
            Case Keys.F2, Keys.F3
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift = True And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter_List(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.F4, Keys.End
        End Select


        'キーデータのShiftを取得
        Key_Shift = 0
        ' The modifier state is recorded on every key down and again on key up in the form-level
        ' fields.
        If (e.KeyData And Keys.Shift) = Keys.Shift Then
            'Shiftキーは押されている
            Key_Shift = 1
        End If

        'キーデータのAltを取得
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then
            'Altキーは押されている
            Key_Alt = 1
        End If

        'キーデータのCtrlを取得
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then
            'Ctrlキーは押されている
            Key_Ctrl = 1
        End If

    End Sub
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                Case Else

            End Select

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Wnd_TksKarteAkiban_Select_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter and Escape are marked handled so that, with KeyPreview on, the focused control
        ' never receives them as characters.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_TksKarteAkiban_Select_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try

            '------------------------------
            'キーを離した時の処理
            '------------------------------
            'キーデータのShiftを取得
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                'Shiftキーは押されている
                Key_Shift = 1
            End If

            'キーデータのAltを取得
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                'Altキーは押されている
                Key_Alt = 1
            End If

            'キーデータのCtrlを取得
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                'Ctrlキーは押されている
                Key_Ctrl = 1
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Wnd_TksKarteAkiban_Select_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()

            ' The form reopens at the position and size saved by FormClosing, and the Resize
            ' handler enforces the minimum size afterwards.
            Me.Location = New Point(Cfg.TksKarteWndLeft, Cfg.TksKarteWndTop)
            Me.Size = New Size(Cfg.TksKarteWndWidth, Cfg.TksKarteWndHeight)


            WindowChkCenter(Me, 1)

            TxtStart = 1
            TxtEnd = 2
            TxtInitialize = 1

            SetWndTabs(Me)

            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default
            ' KeyPreview lets the form's key handlers see keys before ListView1 does.
            Me.KeyPreview = True


            Cfg.YesNo = -1



            ' The slow scan is deferred to a 10 ms timer so that Load returns and the form is
            ' drawn before DataGet blocks the UI thread.
            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first so the scan runs exactly once.
        Timer1.Enabled = False
        Call Data_Init()
        DataGet()
    End Sub
    Private Sub Data_Init()


        ' The title plus the scanned range is shown in Label2 and also printed as the page header
        ' by PrintPage.
        Dim W_Size As String = Me.Text & " " & Cfg.TksKarteChk1 & "～" & Cfg.TksKarteChk2

        Label2.Text = W_Size

        Try
            ListView1.Columns.Clear()

            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True
            ListView1.Sorting = Windows.Forms.SortOrder.None
            ListView1.View = Windows.Forms.View.Details
            ListView1.MultiSelect = False

            Call Data_Init_Font_Size()
            ' Each column starts with the width stored at its own index.
            ListView1.Columns.Add("", Cfg.TksKarteWndCLMSize(0), HorizontalAlignment.Left)

            ' Column 0 carries no text, so the number sits in SubItems(1), which FunctionMenu(1)
            ' reads.
            ListView1.Columns.Add("空き番号", Cfg.TksKarteWndCLMSize(1), HorizontalAlignment.Right)
        Catch ex As Exception

        End Try


        EditFlag = 0

    End Sub
    Private Sub Data_Init_Font_Size()

        Try
            ' Only font modes 9 to 12 change the font; any other value leaves ListView1 with its
            ' current font.
            Select Case Cfg.FontMode
                Case 12
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 12)
                Case 11
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 11)
                Case 10
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 10)
                Case 9
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 9)
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Wp is created on every call and disposed at the end, even for choices that never show it.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim Wp As New Wnd_OutputPrnSetting_Pub


        Select Case Index
            Case 1 '決定
                ' Nothing happens when no row is selected, for example after a scan that found no
                ' numbers.
                If ListView1.SelectedItems.Count > 0 Then
                    Cfg.WinStr(2) = ListView1.SelectedItems(0).SubItems(1).Text
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Case 2
                ' While Panel1 is visible the scan is still running, so cancel turns into a stop
                ' request instead of closing the form.
                If Panel1.Visible = True Then
                    BunsekiStopExe()
                Else
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3
                Call ListPrn()
                SX_Msgbox("印刷しました", 4 + 0, APPNAME)
            Case 4 '印刷用紙設定

                Wp.ShowDialog()


        End Select
        Wp.Dispose()
    End Sub

    Private Sub Wnd_TksKarteAkiban_Select_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            If Me.WindowState <> FormWindowState.Minimized Then
                ' Dragging below 600 by 400 is undone by resetting the size, and the controls are
                ' then laid out from the corrected size.
                If Me.Width < 600 Then Me.Width = 600
                If Me.Height < 400 Then Me.Height = 400

                ListView1.Width = Me.Width - 39
                ListView1.Height = Me.Height - 100


                ' Button7 and Button8 sit at the bottom left and Button1 and Button2 at the bottom
                ' right, all 73 pixels above the form's bottom edge.
                Button7.Top = Me.Height - 73
                Button7.Left = 12
                Button8.Top = Me.Height - 73
                Button8.Left = 117

                Button1.Top = Me.Height - 73
                Button1.Left = Me.Width - 236
                Button2.Top = Me.Height - 73
                Button2.Left = Me.Width - 131

                Me.Panel1.Top = 0
                Me.Panel1.Left = 0

                ' Panel1 is stretched over the whole form so that it hides the list and blocks it
                ' during the scan.
                Me.Panel1.Width = Me.Width
                Me.Panel1.Height = Me.Height

                PB1.Location = New Point(13, Me.Height / 2 - 13)
                PB1.Width = Me.Panel1.Width - 39


                ' Label1 is centered horizontally and placed two label heights above the progress
                ' bar.
                Label1.Location = New Point(Panel1.Width / 2 - Label1.Width / 2, PB1.Top - Label1.Height * 2)

                Button9.Top = Me.Panel1.Height - 81
                Button9.Left = Me.Panel1.Width - 125


                Button6.Top = 7
                Button6.Left = Button2.Left + Button2.Width + Button6.Width - 77

                Button5.Top = Button6.Top
                Button5.Left = Button6.Left - 40

                ' Buttons 5, 4 and 3 step 40 pixels left of Button6 along the top row.
                Button4.Top = Button6.Top
                Button4.Left = Button6.Left - 80

                Button3.Top = Button6.Top
                Button3.Left = Button6.Left - 120


            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub DataGet()
        Dim drs As OleDbDataReader
        Dim Cmd As OleDbCommand

        DSize = 0

        ' The stop flag is cleared here, and BunsekiStopExe sets it while DoEvents processes the
        ' Button9 click during the loop.
        BunsekiStop = 0

        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Try
            Dim i As Integer
            ' Val turns the configured text into the first number. For 100 to 104, five codes are
            ' queried; if rows exist only for 101 and 103, D ends up holding "100", "102" and
            ' "104" with DSize 3.
            i = Val(Cfg.TksKarteChk1)

            PB1.Minimum = i
            PB1.Maximum = Val(Cfg.TksKarteChk2)

            PB1.Value = i
            PB1.Visible = True
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            Do While i <= PB1.Maximum
                If i <= PB1.Maximum Then
                    PB1.Value = i
                    PB1.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End If

                ' The inner Try skips a number whose query throws, without adding it, and the scan
                ' continues with the next number.
                Try
                    Cmd = Db.CreateCommand()
                    Cmd.CommandText = "SELECT * FROM [Tks] WHERE [KarteCode]=?"
                    Cmd.Parameters.AddWithValue("@KarteCode", i.ToString)

                    drs = Cmd.ExecuteReader()

                    ' A number is collected only when the reader returns no row at all.
                    If drs.Read = False Then
                        D(DSize).AiteruNo = i.ToString
                        DSize = DSize + 1
                    End If
                    drs.Close()

                Catch ex As Exception

                End Try

                i = i + 1

                ' The stop flag is checked after each number, so a stop takes effect once the
                ' current query finishes.
                If BunsekiStop <> 0 Then
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            Call SX_Msgbox("エラーが発生しました" & Chr(13) & Err.Description, 8, APPNAME)
        End Try


        ' The list is always filled, so a stopped scan still shows the numbers found so far just
        ' before the form closes.
        DataView()

        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        ListView1.Focus()
        Me.ActiveControl = Me.ListView1

        If BunsekiStop <> 0 Then
            Call SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub
    Private Sub DataView()
        '上段
        Dim y As Integer

        Try

            ' Stopping the redraw avoids one for each added row.
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()

            For y = 0 To DSize - 1
                With D(y)

                    ' Each item gets empty text and image index y, and the number goes into the
                    ' second column.
                    ListView1.Items.Add("", y)
                    ListView1.Items(y).SubItems.Add(.AiteruNo)

                    If y = 0 Then
                        ' The first row is preselected so that Enter or Button1 can confirm it at
                        ' once.
                        ListView1.Items(y).Selected = True
                    End If
                End With
            Next


            ListView1.EndUpdate()
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        FunctionMenu(4)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Cfg.FontMode = 9
        Call Data_Init_Font_Size()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Cfg.FontMode = 10
        Call Data_Init_Font_Size()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Cfg.FontMode = 11
        Call Data_Init_Font_Size()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Cfg.FontMode = 12
        Call Data_Init_Font_Size()
    End Sub

    Private Sub BunsekiStopExe()

        '----------------------------------
        'ロングメッセージチェック
        '----------------------------------
        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            BunsekiStop = 1
        End If

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        FunctionMenu(1)
    End Sub
    Private Sub ListPrn()
        ' Printing uses the printer chosen by PrnGetEnabledPrinter, portrait orientation and the
        ' configured margins.
        Me.PrintDocument1.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)

        Dim ps As System.Drawing.Printing.PaperSize
        Dim pk As System.Drawing.Printing.PaperKind = PaperKind.A4

        ' A4 is chosen when the printer lists it; if it does not, the printer's default paper
        ' stays.
        For Each ps In Me.PrintDocument1.PrinterSettings.PaperSizes
            If ps.Kind = pk Then
                Me.PrintDocument1.DefaultPageSettings.PaperSize = ps
            End If
        Next ps
        Me.PrintDocument1.DefaultPageSettings.Landscape = False
        Me.PrintDocument1.DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
        Me.PrintDocument1.DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM
        Me.PrintDocument1.PrinterSettings.Copies = 1

        ' The counters are reset before Print, which raises PrintPage once per page until
        ' HasMorePages is False.
        PrnLine = 0
        PrnMax = DSize
        PrnPageCount = 0
        Me.PrintDocument1.Print()
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Dim Myp As New System.Drawing.Pen(Color.Black, 0.2)     '--- 作成するペンを指定する
        Dim F As New System.Drawing.Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim F2 As New System.Drawing.Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))

        Dim B1 As Brush = Brushes.Black
        Dim B2 As Brush = Brushes.Gainsboro

        Dim Page_Start As Integer = 0
        Dim i As Integer
        Dim ii As Integer


        g.PageUnit = GraphicsUnit.Millimeter

        e.HasMorePages = False

        For i = 0 To PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60) - 1    '１ページ行数
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit For
            End If

            If Page_Start = 0 Then
                PrnPageCount = PrnPageCount + 1

                Prn2g(2, 0, Label2.Text, e, g, F, B1)
                Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, F, B1)
                Prn2g(80, 1, "Page = " & PrnPageCount, e, g, F, B1)

                i = 2

                i = i + 1
                Page_Start = 1
            End If

            For ii = 0 To 9
                If PrnLine >= PrnMax Then
                    Exit For
                End If

                Prn2g(ii * 9 + 1, i, PrnRightStr(D(PrnLine).AiteruNo, 7), e, g, F, B1)

                ' The four calls draw the top, bottom, left and right edges of the cell's box.
                PrnL3g(ii * 9, i, ii * 9 + 9, i, e, g, F, Myp)
                PrnL3g(ii * 9, i + 1, ii * 9 + 9, i + 1, e, g, F, Myp)
                PrnL3g(ii * 9, i, ii * 9, i + 1, e, g, F, Myp)
                PrnL3g(ii * 9 + 9, i, ii * 9 + 9, i + 1, e, g, F, Myp)
                PrnLine = PrnLine + 1
            Next ii

        Next i
        ' The flag is recomputed after the loop, because the loop can end with the last number
        ' drawn while the flag is still True.
        e.HasMorePages = PrnLine < PrnMax
        Myp.Dispose()
        F.Dispose()
        F2.Dispose()

        If e.HasMorePages = False Then
            ' Once the last page is printed the counters are reset, so the next print starts again
            ' from the first number and page 1.
            PrnLine = 0
            PrnPageCount = 0
        End If
    End Sub
End Class
