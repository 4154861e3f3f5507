''' <summary>
''' Shows a monthly table of new, existing and total customer repeat-visit rates, with N-month
''' moving averages, for the date range, section and staff held in Cfg.Monitor2RepeatStaffStr. Load
''' places the window and starts Timer1. Timer1's single tick runs Data_Init to build the ListView
''' columns and DataGet to fill the D month buckets from Uri_Main, and DataView then copies D into
''' ListView1. Buttons, keys and a double-click on the list all go through FunctionMenu.
''' FunctionMenu stops a running job, closes the window, reopens the conditions dialog and reloads,
''' or sends the list to print, preview, Excel or CSV. Long loops call Application.DoEvents and poll
''' BunsekiStop so the stop button can end them, and printing keeps its position in the Prn fields
''' across PrintPage calls.
''' </summary>
Public Class Wnd_Monitor2_RepeatStaff_List

    ''' <summary>
    ''' Saves the window bounds and column widths to Cfg on every close, whatever path closed the
    ''' form, so the next Load can restore them.
    ''' </summary>
    Private Sub Wnd_Monitor2_RepeatStaff_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'フォーム終了時
        'e.cancelをTrueにすると閉じない…位置とサイズの保存
        '指定がFalseなら、閉じてくれる…処理の中で強制終了時に指定する
        MemSize()
    End Sub
    ''' <summary>
    ''' Bounds are skipped while maximized or minimized, so the stored values stay usable as a
    ''' Normal-state size. An error here is swallowed outside the debugger, which can leave Cfg
    ''' partly updated.
    ''' </summary>
    Private Sub MemSize()
        'フォームサイズのメモリ
        Try
            If (Me.WindowState = FormWindowState.Normal) Then
                '「元に戻す」ステータスの場合のみ記録
                Cfg.Monitor2RepeatStaffTop = Me.Top
                Cfg.Monitor2RepeatStaffLeft = Me.Left
                Cfg.Monitor2RepeatStaffWidth = Me.Width
                Cfg.Monitor2RepeatStaffHeight = Me.Height
                Dim Index As Integer
                For Index = 0 To ListView1.Columns.Count - 1
                    ' Widths are stored by column index, including the zero-width hidden column 0,
                    ' while Data_Init reads widths back only from indices 1, 2 and 3.
                    Cfg.Monitor2RepeatStaffCLMSize(Index) = ListView1.Columns(Index).Width
                Next
            End If
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    ''' <summary>
    ''' KeyPreview is set in Load, so this handler sees keys before the focused control does. Enter
    ''' and F7 act like a double-click on the list, F1 opens the output choice, F8 reopens the
    ''' conditions dialog, and F9 closes the window or stops a running job.
    ''' </summary>
    Private Sub Wnd_Monitor2_RepeatStaff_List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'キー入力処理
        Dim i As Integer
        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
                Call FunctionMenu(1)
            Case Keys.PageUp 'PageUp
            Case Keys.PageDown 'PageDown
            Case Keys.F1 'F1
                Call FunctionMenu(3)
            Case Keys.F2 'F2
            Case Keys.F3 'F3
            Case Keys.F4 'F4
            Case Keys.F5 'F5
            Case Keys.F6 'F6
                Call FunctionMenu(7)
            Case Keys.F7 'F7
                Call FunctionMenu(1)
            Case Keys.F8 'F8
                Call FunctionMenu(4)
            Case Keys.F9 'F9
                ' Ctrl+Shift+F9 recentres the window through WindowSetCenter_List instead of
                ' running the close/stop action.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select
        'シフトキーは、keyupeventで取ると可笑しい(実際にシフト状態でないとき)
        Key_Shift = 0
        ' Modifier flags are rebuilt from KeyData on every key down and again on key up, so they
        ' hold the state carried by the latest key event.
        If (e.KeyData And Keys.Shift) = Keys.Shift Then
            Key_Shift = 1
        End If
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then
            Key_Alt = 1
        End If
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then
            Key_Ctrl = 1
        End If
    End Sub


    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Dim i As Integer
            i = Index
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks Enter and Escape characters as handled, so the form's controls do not act on them
    ''' after KeyDown has dealt with those keys.
    ''' </summary>
    Private Sub Wnd_Monitor2_RepeatStaff_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(27) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Repeats the modifier refresh from KeyDown; key_Shift and Key_Shift are the same field
    ''' because Visual Basic ignores case.
    ''' </summary>
    Private Sub Wnd_Monitor2_RepeatStaff_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        'シフトキーは、keyupeventで取ると可笑しい(実際にシフト状態でないとき)
        Try
            key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                key_Shift = 1
            End If
            key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                key_Alt = 1
            End If
            key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                key_Ctrl = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One month bucket. Dy and Dm are the closing-month year and month from GetMonthGatsudo,
    ''' DymStr is the label shown in the 月度 column, and D holds the counters and rates that DataGet
    ''' fills.
    ''' </summary>
    Public Structure DTYPE
        Public Dy As Integer
        Public Dm As UInteger
        Public DymStr As String
        ''' <summary>
        ''' Index use in DataGet: 0 is new-customer repeaters, 1 is new-customer sales and 2 is
        ''' their rate. Indices 3, 4 and 5 are the same for existing customers, and 6, 7 and 8 are
        ''' the totals. Indices 10 to 18 repeat those nine values as rounded moving averages, and
        ''' index 9 stays zero.
        ''' </summary>
        Public D() As Double
    End Structure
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
    ''' <summary>
    ''' Stop request flag. It is cleared at the start of DataGet and of each export, set by
    ''' BunsekiStopExe, and polled inside the long loops after each DoEvents.
    ''' </summary>
    Dim BunsekiStop As Integer
    ''' <summary>
    ''' Working copy of the 31 condition strings. It is handed to the conditions dialog and
    ''' refreshed from Cfg after the dialog closes.
    ''' </summary>
    Dim mstr(30) As String
    ''' <summary>
    ''' Month buckets, allocated as 1001 entries in DataGet; only the first DSize entries are used.
    ''' </summary>
    Dim D() As DTYPE
    ''' <summary>
    ''' Number of filled buckets in D. It is also the row count shown in Label4 and the guard that
    ''' blocks output when it is zero.
    ''' </summary>
    Dim DSize As Integer
    Dim ZeiMode As Integer
    ''' <summary>
    ''' Only positions the window and prepares state here; the database work waits for Timer1 so the
    ''' form can appear first.
    ''' </summary>
    Private Sub Wnd_Monitor2_RepeatStaff_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '初期表示
            Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            Location = New Point(Cfg.Monitor2RepeatStaffLeft, Cfg.Monitor2RepeatStaffTop)
            Size = New Size(Cfg.Monitor2RepeatStaffWidth, Cfg.Monitor2RepeatStaffHeight)
            '他のウィンドウサイズに合わせたい
            Dim f As Object '枠作る人
            Dim h As IntPtr
            ' When another open form has the same Name, this window is placed 20 pixels right and
            ' down from it so the copies do not sit exactly on top of each other. If several such
            ' forms are open, the last one found sets the position.
            For Each f In Application.OpenForms
                If f.Handle <> Me.Handle Then
                    If f.Name = Me.Name Then
                        Location = New Point(f.Left + 20, f.Top + 20)
                    End If
                End If
            Next
            WindowChkCenter(Me, 1)
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            SetWndTabs(Me)
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)
            Cursor = Cursors.Default
            KeyPreview = True
            '初期表示
            Panel2.Visible = False
            Cfg.YesNo = -1
            Dim i As Integer
            ' Snapshot of the current conditions, which FunctionMenu case 4 passes to the dialog.
            For i = 0 To 30
                mstr(i) = Cfg.Monitor2RepeatStaffStr(i)
            Next
            ' A 10 ms delay: the tick fires after Load has returned and the window is on screen.
            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first so the load runs once per enable.
        Timer1.Enabled = False
        Call Data_Init()
        Call DataGet()
    End Sub
    ''' <summary>
    ''' Clears and rebuilds the columns and header label on each load and reload. DataView depends
    ''' on this column order, since it adds one subitem per column in the same sequence.
    ''' </summary>
    Private Sub Data_Init()
        Try
            Text = "担当者別再来店率表"
            PB1.Visible = False
            Panel1.Visible = True
            Refresh()
            ListView1.Columns.Clear()
            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True
            ListView1.Sorting = Windows.Forms.SortOrder.None
            ListView1.View = View.Details
            ListView1.MultiSelect = False
            Call Data_Init_Font_Size()
            ' Column 0 has zero width and an empty header, and items are created with empty text.
            ' The visible data therefore starts at column 1, and every export and print loop
            ' starts at index 1 or later.
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)
            '日付確認
            Dim Wk1 As String
            Wk1 = RightStr(Cfg.Monitor2RepeatStaffStr(1), 8) & "～" & RightStr(Cfg.Monitor2RepeatStaffStr(2), 8)
            ' A one-day range shows a single date instead of start～end.
            If (Cfg.Monitor2RepeatStaffStr(1) = Cfg.Monitor2RepeatStaffStr(2)) Then
                Wk1 = RightStr(Cfg.Monitor2RepeatStaffStr(1), 8)
            End If
            ' A section or staff name is appended only when the matching check function accepts
            ' the stored code.
            If (Section_ChkEnabled(Cfg.Monitor2RepeatStaffStr(3)) = True) Then
                Wk1 = Wk1 & "[" & Section_GetName(Cfg.Monitor2RepeatStaffStr(3)) & "]"
            End If
            If (Staff_ChkEnabled(Cfg.Monitor2RepeatStaffStr(4)) = True) Then
                Wk1 = Wk1 & "[" & Staff_GetName(Cfg.Monitor2RepeatStaffStr(4)) & "]"
            End If
            ' Stored string 5 is the averaging window in months; DataGet also uses it as the
            ' divisor.
            Wk1 = Wk1 & "(" & Cfg.Monitor2RepeatStaffStr(5) & "月毎平均)"
            Label2.Text = "新規顧客再来店率表(" & Wk1 & ")"
            ' Widths come from saved indices 1 (month column), 2 (every count and rate column) and
            ' 3 (the *** separator).
            ListView1.Columns.Add("月度", Cfg.Monitor2RepeatStaffCLMSize(1), HorizontalAlignment.Right)
            ListView1.Columns.Add("新規再来/客", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("新規再来店率", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("既存再来/客", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("既存再来店率", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("合計再来/客", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("再来店率", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("***", Cfg.Monitor2RepeatStaffCLMSize(3), HorizontalAlignment.Right)
            ListView1.Columns.Add("新平均再来/客", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("新平均再来店率", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("既平均再来/客", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("既平均再来店率", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("計平均再来/客", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("計平均再来店率", Cfg.Monitor2RepeatStaffCLMSize(2), HorizontalAlignment.Right)
            Button1.Text = ""
            Button1.Visible = False
            ' Places the row-count label just right of the title, after the new title text has set
            ' the title's width.
            Label4.Left = Label2.Left + Label2.Width + 10
            Panel1.Visible = False
        Catch ex As Exception
        End Try
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Applies Cfg.FontMode to the list; values other than 9 to 12 leave the current font
    ''' unchanged.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        'フォントの拡大率に文字列をあわせる
        Try
            Select Case Cfg.FontMode
                Case 12
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 12)
                Case 11
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 11)
                Case 10
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 10)
                Case 9
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 9)
            End Select
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '                                                                                       伝票
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        'Excelボタンクリック
        Call FunctionMenu(3)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        '中止ボタンをクリック
        Call FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' Each size button stores its size in Cfg.FontMode, so the choice also applies on the next
    ''' Data_Init.
    ''' </summary>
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

    ''' <summary>
    ''' Asks for confirmation. Only a reply of 64 from SX_Msgbox sets the stop flag, and the running
    ''' loop sees the flag at its next poll.
    ''' </summary>
    Private Sub BunsekiStopExe()
        If (SX_Msgbox("中止しますか？", 17, APPNAME) = 64) Then
            BunsekiStop = 1
        End If
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call FunctionMenu(1)
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        'F8:戻る
        Call FunctionMenu(4)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Call FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' Central dispatcher: 1 is the row action, 2 is close or stop, 3 is output and 4 is changing
    ''' the conditions. Other indices fall through the Select with no effect.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        '日付変更入力…得意先ｺｰﾄﾞ入力へいくはず
        'なかった場合は、終了確認
        '得意先チェック
        '納品場所チェック
        'TxtStart = -1 にして、得意先ｺｰﾄﾞチェックは無視する...ＥｎｔｅｒでＴｙｐｅチェックを行い、７００番台以降は無視する
        Dim i As Integer
        Select Case Index
            Case 1 '        伝票ボタンｸﾘｯｸ
                ' Button1 is hidden by Data_Init, and this case takes no further action either
                ' way.
                If (Button1.Visible = True) Then
                    Exit Sub
                End If
            Case 2 '        閉じるボタンｸﾘｯｸ
                ' Panel1 is the loading overlay and Panel2 the export/print overlay. While either
                ' is visible, this action arrives through DoEvents and asks to stop the job
                ' instead of closing the window.
                If (Panel1.Visible = True) Then
                    'データ取得中
                    Call BunsekiStopExe()
                Else
                    If (Panel2.Visible = True) Then
                        Call BunsekiStopExe()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    End If
                End If
            Case 3                                                                                 'Excel出力
                Dim wnd As New Wnd_UriMonitor_OutputSel
                ' The output dialog receives this window's bounds. After OK, the chosen mode is
                ' read from Cfg.WinStr(4): 1 print, 2 preview, 3 Excel, 4 CSV.
                If (wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK) Then
                    ' Nothing is output when no month buckets were built.
                    If (DSize > 0) Then
                        Select Case Val(Cfg.WinStr(4))
                            Case 1
                                ListPrn(0)
                            Case 2
                                ListPrn(1)
                            Case 3
                                ExcelOutput()
                            Case 4
                                CSVOutput()
                        End Select
                    Else
                        SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        ListView1.Focus()
                    End If
                End If
            Case 4
                Dim wnd As New Wnd_Monitor2_RepeatStaff
                ' On OK the table is rebuilt and reloaded with the new settings. mstr is refreshed
                ' from Cfg on every return, whether the result is OK or not.
                If (wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK) Then
                    Call Data_Init()
                    Call DataGet()
                End If
                For i = 0 To 30
                    mstr(i) = Cfg.Monitor2RepeatStaffStr(i)
                Next
        End Select

    End Sub
    ''' <summary>
    ''' Lays out the controls relative to the window size; the layout is skipped while the window is
    ''' minimized.
    ''' </summary>
    Private Sub Wnd_Monitor2_RepeatStaff_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'ウインドウサイズ変更
        Try
            If (Me.WindowState = FormWindowState.Minimized) Then
            Else
                ' The list fills the window minus fixed margins. The bottom buttons sit 73 pixels
                ' above the bottom edge, and their horizontal positions are taken from Button2 at
                ' the right.
                ListView1.Width = Me.Width - 39
                ListView1.Height = Me.Height - 100

                Button7.Top = Me.Height - 73
                Button7.Left = 12

                Button2.Top = Me.Height - 73
                Button2.Left = Me.Width - 131

                Button10.Top = Me.Height - 73
                Button10.Left = Button2.Left - 73

                Button1.Top = Me.Height - 73
                Button1.Left = Button2.Left - 159


                ' Panel1 covers the whole window so it hides the list while loading.
                Panel1.Top = 0
                Panel1.Left = 0
                Panel1.Width = Me.Width
                Panel1.Height = Me.Height
                ' Height / 2 is a Double in Visual Basic and is rounded when the Point is built.
                PB1.Location = New Point(13, (Me.Height / 2) - 13)
                PB1.Width = Panel1.Width - 39
                Label1.Location = New Point((Panel1.Width / 2) - (Label1.Width / 2), (PB1.Top) - (Label1.Height * 2))
                Button9.Top = Panel1.Height - 81
                Button9.Left = Panel1.Width - 125


                ' The font buttons Button3 to Button6 form a row 40 pixels apart, positioned from
                ' Button2.
                Button6.Top = 7
                Button6.Left = Button2.Left + Button2.Width + Button6.Width - 77
                Button5.Top = Button6.Top
                Button5.Left = Button6.Left - 40
                Button4.Top = Button6.Top
                Button4.Left = Button6.Left - 80
                Button3.Top = Button6.Top
                Button3.Left = Button6.Left - 120

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds one bucket per closing month in the requested range, then reads each matching sale
    ''' from Uri_Main. Each sale's customer is classed as new or existing and as returning or not,
    ''' and that month's counts and rates are updated. A second pass fills the moving averages.
    ''' DataView still runs after an error, showing whatever was counted.
    ''' </summary>
    Private Sub DataGet()
        Dim SDate As String
        Dim wmyd As String

        Dim Wcmd1 As OleDb.OleDbCommand
        Dim Wcmd1T As OleDb.OleDbCommand
        Dim Wds1 As OleDb.OleDbDataReader
        Dim WRecordCount As Integer
        Dim wdatetime As Date
        Dim wymd As String
        Dim ret As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim wY As Integer
        Dim wM As Integer
        Dim MW2Joken As String
        Dim wY2 As Integer
        Dim wM2 As Integer
        Dim RecordCount As Integer
        ' The overlay is shown and repainted before the queries start, so it is visible during the
        ' work.
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Refresh()
        Application.DoEvents()
        Try
            'バッファ作成
            DSize = 0
            ' Each bucket gets 101 zeroed slots; indices above 18 are not used by this form.
            ReDim D(1000)
            For i = 0 To 1000
                ReDim D(i).D(100)
                For j = 0 To 100
                    D(i).D(j) = 0
                Next
            Next
            ' Walks day by day from the start date to the end date using string comparison. This
            ' works for the yyyy/MM/dd form that the loop writes back into SDate.
            SDate = Cfg.Monitor2RepeatStaffStr(1)
            wymd = GetMonthGatsudo(SDate, Cfg.ShopShimebi)
            wY = Val(wymd.Substring(0, 4))
            wM = Val(wymd.Substring(4, 2))
            Do Until SDate > Cfg.Monitor2RepeatStaffStr(2) '開始までループ
                wymd = GetMonthGatsudo(SDate, Cfg.ShopShimebi)
                wY2 = Val(wymd.Substring(0, 4))
                wM2 = Val(wymd.Substring(4, 2))
                ' When the closing month changes, the month just finished is stored and the new
                ' one becomes current. Example: a range whose days fall in three closing months
                ' stores two buckets here and the third after the loop.
                If (wY <> wY2) Or (wM <> wM2) Then
                    With D(DSize)
                        .Dy = wY
                        .Dm = wM
                        .DymStr = wY.ToString("0000") & "年" & wM.ToString("00月")
                    End With
                    DSize = DSize + 1
                    wY = wY2
                    wM = wM2
                End If
                If (DateTime.TryParse(SDate, wdatetime) = True) Then
                    SDate = wdatetime.AddDays(1).ToString("yyyy/MM/dd")
                End If
            Loop
            ' The final month is stored here because the loop only stores a month when the next
            ' one begins.
            With D(DSize)
                .Dy = wY
                .Dm = wM
                .DymStr = wY.ToString("0000") & "年" & wM.ToString("00月")
            End With
            DSize = DSize + 1

            ' Section and staff filters are added only when their strings are non-empty.
            ' AddJokenParameters adds values in this same order, because OleDb binds ? markers by
            ' position.
            MW2Joken = "[Date]>=? AND [Date]<=?"
            If (Cfg.Monitor2RepeatStaffStr(3).Length > 0) Then
                MW2Joken = MW2Joken & " AND [SectionCode]=?"
            End If
            If (Cfg.Monitor2RepeatStaffStr(4).Length > 0) Then
                MW2Joken = MW2Joken & " AND [StaffCode]=?"
            End If

            Wcmd1T = New OleDb.OleDbCommand("SELECT COUNT(*) FROM [Uri_Main] WHERE " & MW2Joken, Db)
            Call AddJokenParameters(Wcmd1T)
            ' The count only sizes PB1; with zero rows the reader is skipped and every bucket
            ' stays at zero.
            RecordCount = CLng(Wcmd1T.ExecuteScalar)
            If (RecordCount > 0) Then
                WRecordCount = 0
                PB1.Minimum = 0
                PB1.Maximum = RecordCount - 1
                PB1.Value = WRecordCount
                PB1.Visible = True
                Refresh()
                Application.DoEvents()
                Wcmd1 = Db.CreateCommand()
                ' Uses the same filter and parameters as the count, ordered by Index.
                Wcmd1.CommandText = "SELECT * FROM [Uri_Main] WHERE " & MW2Joken & " ORDER BY [Index]"
                Call AddJokenParameters(Wcmd1)

                Wds1 = Wcmd1.ExecuteReader()
                Do While Wds1.Read()
                    ' The guard keeps Value within Maximum if more rows are read than were
                    ' counted.
                    If (WRecordCount <= PB1.Maximum) Then
                        PB1.Value = WRecordCount
                        PB1.Refresh()
                        Application.DoEvents()
                    End If
                    SDate = SRtrim(Wds1.Item("Date"))
                    wymd = GetMonthGatsudo(SDate, Cfg.ShopShimebi)
                    wY = Val(wymd.Substring(0, 4))
                    wM = Val(wymd.Substring(4, 2))

                    ' Linear search for the bucket with the sale's closing month; the first match
                    ' is updated and the search stops.
                    For i = 0 To DSize - 1
                        With D(i)
                            If (.Dy = wY And .Dm = wM) Then
                                ' A customer is new when their sales up to and including this
                                ' sale's date number one at most. Two sales on the same first day
                                ' give a count of 2, so both rows are classed as existing. A
                                ' repeat is any later sale up to stored date 6.
                                If (B_Kyaku6ExeChk0(SRtrim(Wds1.Item("TksCode")), SDate) = 0) Then
                                    If (B_Kyaku6ExeChk1(SRtrim(Wds1.Item("TksCode")), SDate, Cfg.Monitor2RepeatStaffStr(2)) = 0) Then
                                        .D(0) = .D(0) + 1
                                        .D(6) = .D(6) + 1
                                    End If
                                    ' Every sale row is counted, so one customer with several
                                    ' sales in a month adds several times.
                                    .D(1) = .D(1) + 1
                                Else
                                    If (B_Kyaku6ExeChk1(SRtrim(Wds1.Item("TksCode")), SDate, Cfg.Monitor2RepeatStaffStr(2)) = 0) Then
                                        .D(3) = .D(3) + 1
                                        .D(6) = .D(6) + 1
                                    End If
                                    .D(4) = .D(4) + 1
                                End If
                                ' Rates are recomputed after every row, so they always match the
                                ' counts so far. Example: 3 new repeaters out of 12 new-customer
                                ' sales give D(2)=25.
                                .D(7) = .D(7) + 1
                                If (.D(1) = 0) Then
                                    .D(2) = 0
                                Else
                                    .D(2) = .D(0) / .D(1) * 100
                                End If
                                If (.D(4) = 0) Then
                                    .D(5) = 0
                                Else
                                    .D(5) = .D(3) / .D(4) * 100
                                End If
                                If (.D(7) = 0) Then
                                    .D(8) = 0
                                Else
                                    .D(8) = .D(6) / .D(7) * 100
                                End If
                                Exit For
                            End If
                        End With
                    Next
                    WRecordCount = WRecordCount + 1
                    If (BunsekiStop <> 0) Then
                        Exit Do
                    End If
                Loop
                Wds1.Close()
            End If

            ' Moving average over N months, where N is stored string 5. Months before index N-1
            ' keep zeros in indices 10 to 18.
            For i = 0 To DSize - 1
                With D(i)
                    If (i >= Val(Cfg.Monitor2RepeatStaffStr(5)) - 1) Then
                        Dim g As Integer
                        Dim Wstart As Integer
                        ' The window runs from month i-N+1 to month i. Example: with N=3 and i=4,
                        ' months 2, 3 and 4 are summed.
                        g = i - (Val(Cfg.Monitor2RepeatStaffStr(5)) - 1)
                        Wstart = i
                        For j = g To Wstart
                            .D(10) = .D(10) + D(j).D(0) '新 再来/客
                            .D(11) = .D(11) + D(j).D(1) '新 再来/客
                            .D(13) = .D(13) + D(j).D(3) '既 再来/客
                            .D(14) = .D(14) + D(j).D(4) '既 再来/客
                            .D(16) = .D(16) + D(j).D(6) '計 再来/客
                            .D(17) = .D(17) + D(j).D(7) '計 再来/客
                        Next
                        ' Each sum is divided by N and rounded with CInt, which rounds halves to
                        ' even. Example: new repeaters 2, 3, 4 sum to 9, giving 3. New-customer
                        ' sales 5, 6, 8 sum to 19, and 6.33 rounds to 6, so D(12)=3/6*100=50.
                        .D(10) = .D(10) / CInt(Val(Cfg.Monitor2RepeatStaffStr(5)))
                        .D(11) = .D(11) / CInt(Val(Cfg.Monitor2RepeatStaffStr(5)))
                        .D(10) = CInt(.D(10))
                        .D(11) = CInt(.D(11))
                        If (.D(10) = 0) Then
                            .D(12) = 0
                        Else
                            .D(12) = .D(10) / .D(11) * 100
                        End If
                        .D(13) = .D(13) / CInt(Val(Cfg.Monitor2RepeatStaffStr(5)))
                        .D(14) = .D(14) / CInt(Val(Cfg.Monitor2RepeatStaffStr(5)))
                        .D(13) = CInt(.D(13))
                        .D(14) = CInt(.D(14))
                        If (.D(14) = 0) Then
                            .D(15) = 0
                        Else
                            .D(15) = .D(13) / .D(14) * 100
                        End If
                        .D(16) = .D(16) / CInt(Val(Cfg.Monitor2RepeatStaffStr(5)))
                        .D(17) = .D(17) / CInt(Val(Cfg.Monitor2RepeatStaffStr(5)))
                        .D(16) = CInt(.D(16))
                        .D(17) = CInt(.D(17))
                        If (.D(17) = 0) Then
                            .D(18) = 0
                        Else
                            .D(18) = .D(16) / .D(17) * 100
                        End If
                    End If
                End With
            Next
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
            SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        End Try
        ' Shows whatever the buckets hold, including partial results after a stop or an error.
        Call DataView()
        Panel1.Visible = False
        Refresh()
        Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1
        ' A stop by the user closes the window after showing a message.
        If (BunsekiStop <> 0) Then
            SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Adds values in the same order as the ? markers in MW2Joken; both the count query and the row
    ''' query call it.
    ''' </summary>
    Private Sub AddJokenParameters(ByVal Cmd As OleDb.OleDbCommand)
        Cmd.Parameters.AddWithValue("@Date1", Cfg.Monitor2RepeatStaffStr(1) & "")
        Cmd.Parameters.AddWithValue("@Date2", Cfg.Monitor2RepeatStaffStr(2) & "")
        If (Cfg.Monitor2RepeatStaffStr(3).Length > 0) Then
            Cmd.Parameters.AddWithValue("@SectionCode", Cfg.Monitor2RepeatStaffStr(3))
        End If
        If (Cfg.Monitor2RepeatStaffStr(4).Length > 0) Then
            Cmd.Parameters.AddWithValue("@StaffCode", Cfg.Monitor2RepeatStaffStr(4))
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 for a new customer (at most one sale up to Date1) and 1 otherwise.
    ''' </summary>
    Private Function B_Kyaku6ExeChk0(ByVal TksCode As String, ByVal Date1 As String) As Integer
        Dim Ret As Integer
        Dim KaisuRet As Integer

        KaisuRet = GetRaitenKaisu(TksCode, Date1)
        If (KaisuRet <= 1) Then
            Ret = 0
        Else
            Ret = 1
        End If
        Return (Ret)
    End Function
    ''' <summary>
    ''' Returns 0 when the customer has at least one sale after Date1, up to stored date 6, and 1
    ''' when there is none.
    ''' </summary>
    Private Function B_Kyaku6ExeChk1(ByVal TksCode As String, ByVal Date1 As String, ByVal Date2 As String) As Integer
        Dim Ret As Integer
        Dim KaisuRet As Integer
        Dim hiduke As Date
        Dim Owari As Date
        Dim Wdate As String
        KaisuRet = GetRaitenKaisu2(TksCode, Date1, Cfg.Monitor2RepeatStaffStr(6))
        If (KaisuRet = 0) Then
            Ret = 1
        Else
            Ret = 0
        End If
        Return (Ret)
    End Function
    ''' <summary>
    ''' Counts all of the customer's sales up to D2. The lower bound 0000/00/00 sorts before any
    ''' real date in yyyy/MM/dd form.
    ''' </summary>
    Function GetRaitenKaisu(ByVal TksCode As String, ByVal D2 As String) As Integer
        Return GetRaitenKaisu2(TksCode, "0000/00/00", D2)
    End Function
    ''' <summary>
    ''' Counts matching rows one by one with a reader. The lower date bound is exclusive and the
    ''' upper bound inclusive. An error returns the count reached so far, which is 0 if the query
    ''' itself fails.
    ''' </summary>
    Function GetRaitenKaisu2(ByVal TksCode As String, ByVal D1 As String, ByVal D2 As String) As Integer
        Dim Ret As Integer
        Ret = 0
        Try
            Dim Wcmd1 As OleDb.OleDbCommand
            Dim Wds1 As OleDb.OleDbDataReader
            Wcmd1 = Db.CreateCommand()
            Wcmd1.CommandText = "SELECT * FROM [Uri_Main] WHERE [TksCode]=? AND [Date]>? AND [Date]<=? ORDER BY [Index]"
            Wcmd1.Parameters.AddWithValue("@TksCode", TksCode & "")
            Wcmd1.Parameters.AddWithValue("@D1", D1 & "")
            Wcmd1.Parameters.AddWithValue("@D2", D2 & "")
            Wds1 = Wcmd1.ExecuteReader()
            Do While Wds1.Read()
                Ret = Ret + 1
            Loop
            Wds1.Close()
        Catch ex As Exception
        End Try
        Return (Ret)
    End Function


    ''' <summary>
    ''' Copies D into ListView1, one row per month, adding subitems in exactly the column order that
    ''' Data_Init built.
    ''' </summary>
    Private Sub DataView()
        Try
            Dim i As Short
            Dim j As Short
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()
            j = 0
            If (DSize > 0) Then
                For i = 0 To DSize - 1
                    With D(i)
                        ListView1.Items.Add("", CInt(j))
                        ListView1.Items(CInt(j)).SubItems.Add(.DymStr)
                        ListView1.Items(CInt(j)).SubItems.Add(.D(0).ToString & "/" & .D(1).ToString)
                        ' Rates use ##0.00, so 25 shows as 25.00 and 0 as 0.00, followed by (%).
                        ListView1.Items(CInt(j)).SubItems.Add(.D(2).ToString("##0.00") & "(%)")
                        ListView1.Items(CInt(j)).SubItems.Add(.D(3).ToString & "/" & .D(4).ToString)
                        ListView1.Items(CInt(j)).SubItems.Add(.D(5).ToString("##0.00") & "(%)")
                        ListView1.Items(CInt(j)).SubItems.Add(.D(6).ToString & "/" & .D(7).ToString)
                        ListView1.Items(CInt(j)).SubItems.Add(.D(8).ToString("##0.00") & "(%)")
                        ListView1.Items(CInt(j)).SubItems.Add("***")
                        ListView1.Items(CInt(j)).SubItems.Add(.D(10).ToString & "/" & .D(11).ToString)
                        ListView1.Items(CInt(j)).SubItems.Add(.D(12).ToString("##0.00") & "(%)")
                        ListView1.Items(CInt(j)).SubItems.Add(.D(13).ToString & "/" & .D(14).ToString)
                        ListView1.Items(CInt(j)).SubItems.Add(.D(15).ToString("##0.00") & "(%)")
                        ListView1.Items(CInt(j)).SubItems.Add(.D(16).ToString & "/" & .D(17).ToString)
                        ListView1.Items(CInt(j)).SubItems.Add(.D(18).ToString("##0.00") & "(%)")
                        j = j + 1
                    End With
                Next
                ' Label4 shows the number of months listed.
                Label4.Text = DSize.ToString & "件"
            Else
                Label4.Text = "0件"
            End If
            ListView1.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the list to an .xls file on the desktop through Excel automation.
    ''' ExcelOutPutCreateFile creates the file, Excel opens it, the cells are filled, and the
    ''' workbook is saved and closed. A stop through Button14 keeps the rows already written.
    ''' </summary>
    Private Sub ExcelOutput()
        Dim wYobi As String

        Dim FileName As String
        FileName = ""
        FileName = GetWriteFileName(DesktopFolder(), Me.Text, "xls")
        Dim wExcel As Object = Nothing
        Try
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim Row As Integer
            Dim wWorkbook As Object
            Dim wWorkbooks As Object
            Dim wWorksheet As Object
            Dim wWorksheets As Object
            Dim wCells As Object
            Dim wApplication As Object
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
            Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)
            Panel2.Visible = True
            Refresh()
            Application.DoEvents()
            Call ExcelOutPutCreateFile(FileName)
            'EXCEL起動 
            wExcel = CreateObject("Excel.Application")
            '変数の設定 
            wApplication = wExcel.Application
            ' Each COM object is held in its own variable so it can be released explicitly below.
            wWorkbooks = wExcel.Workbooks
            wWorkbook = wWorkbooks.Open(FileName)
            wWorksheets = wWorkbook.worksheets
            wWorksheet = wWorksheets(1)
            wCells = wWorksheet.cells
            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception
            End Try
            ' k is the sheet row and j the column offset. Row 1 gets the title with a timestamp in
            ' column 1, because i is still 0 here. Row 2 gets the headers, and data starts at row
            ' 3, with list column i written to sheet column i+1.
            j = 1
            k = 1
            Try
                wCells(k, j + i) = Me.Label2.Text & "(" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "作成)"
                k = k + 1
                ' Starting at 1 skips the hidden column 0.
                For i = 1 To ListView1.Columns.Count - 1
                    wCells(k, j + i) = ListView1.Columns(i).Text
                Next
                k = k + 1
                For Row = 0 To ListView1.Items.Count - 1
                    Try
                        ' Progress is capped at Maximum so the assignment stays in range.
                        If PB2.Value < PB2.Maximum Then
                            PB2.Value = PB2.Value + 1
                        End If
                    Catch ex As Exception
                    End Try
                    With ListView1.Items(Row)
                        Try
                            For i = 1 To ListView1.Columns.Count - 1
                                wCells(k, j + i) = .SubItems(i).Text
                            Next
                        Catch ex As Exception
                        End Try
                    End With
                    k = k + 1
                    Application.DoEvents()
                    If (BunsekiStop <> 0) Then
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Alerts are suppressed only around Save, so saving over the opened file does not stop
            ' on an Excel prompt.
            wApplication.DisplayAlerts = False
            wWorkbook.Save()
            wApplication.DisplayAlerts = True
            '後処理 

            MRComObject(wCells)
            ' Objects are released from the innermost outward before Quit, and GC.Collect then
            ' runs so no Excel reference stays alive.
            MRComObject(wWorksheet)
            MRComObject(wWorksheets)
            wWorkbook.Close(False)
            MRComObject(wWorkbook)
            MRComObject(wWorkbooks)
            MRComObject(wApplication)
            wExcel.Quit()
            MRComObject(wExcel)
            wExcel = Nothing
            'アプリケーション終了 
            Try
                GC.Collect()
            Catch ex As Exception
            End Try
            System.Windows.Forms.Application.DoEvents()
            Panel2.Visible = False
            ' The file is reported as created even after a stop, since the rows written so far are
            ' saved.
            If (BunsekiStop = 0) Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            ' On failure Excel is quit and released so no hidden instance is left running.
            If wExcel IsNot Nothing Then
                Try
                    wExcel.DisplayAlerts = False
                    wExcel.Quit()
                    MRComObject(wExcel)
                    GC.Collect()
                Catch
                End Try
            End If
            SX_Msgbox(ex.Message, 4, APPNAME)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the list as CSV on the desktop: one quoted header line, then one quoted line per row,
    ''' skipping the hidden column 0.
    ''' </summary>
    Private Sub CSVOutput()
        Dim wLineStr As String
        Dim FileName As String
        Dim i As Integer
        Dim j As Integer

        FileName = ""
        FileName = GetWriteFileName(DesktopFolder(), Me.Text, "csv")
        Try
            'ProgressBar表示
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
            Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)
            Panel2.Visible = True
            Refresh()
            Application.DoEvents()
            ' Opened in append mode with the system default encoding, so if the file already
            ' exists the new lines go after its current contents.
            Dim wWriter As New System.IO.StreamWriter(FileName, _
                                                      True, _
                                                      System.Text.Encoding.Default)

            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception
            End Try
            wLineStr = ""
            For j = 1 To ListView1.Columns.Count - 1
                If (wLineStr.Length > 0) Then
                    wLineStr = wLineStr & ","
                End If
                ' Every field is wrapped in double quotes; its text is not otherwise changed.
                wLineStr = wLineStr & """" & ListView1.Columns(j).Text & """" 'i = (行), j = 列
            Next
            wWriter.WriteLine(wLineStr)
            For i = 0 To ListView1.Items.Count - 1
                Try
                    If PB2.Value < PB2.Maximum Then
                        PB2.Value = PB2.Value + 1
                    End If
                Catch ex As Exception
                End Try
                Try
                    With ListView1.Items(i)
                        wLineStr = ""
                        For j = 1 To ListView1.Columns.Count - 1
                            If (wLineStr.Length > 0) Then
                                wLineStr = wLineStr & ","
                            End If
                            wLineStr = wLineStr & """" & .SubItems(j).Text & """" 'i = (行), j = 列
                        Next
                        wWriter.WriteLine(wLineStr)
                    End With
                Catch ex As Exception
                End Try
                System.Windows.Forms.Application.DoEvents()
                ' A stop leaves the lines already written in the file.
                If (BunsekiStop <> 0) Then
                    Exit For
                End If
            Next
            wWriter.Close()
            Panel2.Visible = False
            If (BunsekiStop = 0) Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, 8, APPNAME)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces each carriage return with 、 and drops line feeds, so a, CR, LF, b becomes a、b.
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim wChar As String
        CSVOutPutCC = ""
        Dim i As Integer
        Dim wStr As String
        wStr = ""
        For i = 0 To Str.Length - 1
            wChar = Str.Substring(i, 1)
            Select Case wChar
                Case vbCr
                    wStr = wStr & "、"
                Case vbLf
                Case Else
                    wStr = wStr & wChar
            End Select
        Next
        CSVOutPutCC = wStr
    End Function
    ''' <summary>
    ''' Sets up PrintDocument1 and the shared Prn fields, then prints or previews; PrintPage does
    ''' the drawing.
    ''' </summary>
    Private Sub ListPrn(ByVal PreViewMode As Integer)
        'PreViewMode = 0:印刷
        'PreViewMode = 1:プレビュー
        Label5.Text = "印刷中・・・"
        Button14.Visible = False
        PB2.Visible = False
        Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
        Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)
        Panel2.Visible = True
        Refresh()
        Application.DoEvents()
        With PrintDocument1
            ' The printer name comes from PrnGetEnabledPrinter. A4 is chosen when the printer
            ' lists it; otherwise the printer's default paper stays.
            .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)
            Dim p As System.Drawing.Printing.PaperSize
            Dim kind As System.Drawing.Printing.PaperKind = Drawing.Printing.PaperKind.A4
            For Each p In .PrinterSettings.PaperSizes
                If (p.Kind = kind) Then
                    .DefaultPageSettings.PaperSize = p
                End If
            Next
            .DefaultPageSettings.Landscape = False
            .DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
            .DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM
            '部数
            .PrinterSettings.Copies = 1

            ' Resets the page state that PrintPage advances: current row, row count, page number
            ' and first column band. The band starts at 2 because column 0 is hidden and column 1
            ' prints in the fixed date column.
            PrnLine = 0

            PrnMax = ListView1.Items.Count
            PrnPageCount = 0

            PrnYokoLine = 2
            ' This is 15 with Data_Init's columns, so the last printable index is 14.
            PrnYokoLineMax = Me.ListView1.Columns.Count
            Select Case PreViewMode
                Case 0
                    .Print()
                Case 1
                    With PrintPreviewDialog1
                        .StartPosition = System.Windows.Forms.FormStartPosition.Manual
                        .Location = New Point(Cfg.PrnPreviewWndLeft, Cfg.PrnPreviewWndTop)
                        .Size = New Size(Cfg.PrnPreviewWndWidth, Cfg.PrnPreviewWndHeight)
                        .PrintPreviewControl.Zoom = 1 '拡大率
                        .ShowIcon = False '閉ボタンのアイコンを抹消
                    End With
                    ' The preview's position and size are saved back to Cfg after it closes.
                    PrintPreviewDialog1.ShowDialog()
                    With PrintPreviewDialog1
                        Cfg.PrnPreviewWndTop = .Location.Y
                        Cfg.PrnPreviewWndLeft = .Location.X
                        Cfg.PrnPreviewWndHeight = .Size.Height
                        Cfg.PrnPreviewWndWidth = .Size.Width
                    End With
            End Select
        End With
        Panel2.Visible = False
        ' Only real printing reports completion.
        If (PreViewMode = 0) Then
            SX_Msgbox("印刷しました", 4, APPNAME)
        End If
    End Sub
    ''' <summary>
    ''' Draws one page: a header, a column header row, and as many list rows as fit, for one
    ''' horizontal band of columns. If the band does not reach the last column, the same rows print
    ''' again on the next page with the following band. If it does, printing moves on to the next
    ''' rows starting again at band 2.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim i As Integer
        Dim L As Integer
        Dim P As Integer
        Dim Page As Integer
        Dim pSaveLine As Integer
        Dim PrevPrnYokoMasterMax As String
        Dim gr As System.Drawing.Graphics = e.Graphics
        Dim p1 As New System.Drawing.Pen(System.Drawing.Color.Black, 0.2)
        Dim font_G As New System.Drawing.Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim font_M As New System.Drawing.Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim myBrush As Brush = Brushes.Black
        Dim myBrushGha As Brush
        myBrushGha = Brushes.Gainsboro
        Dim CountMode As Integer
        Dim Yoko As Integer
        Dim xWari As Integer
        Dim tmpYoko As Integer
        Dim yTate As Integer
        Dim yTate2 As Integer

        CountMode = 0
        ' All drawing on this page uses millimetre page units.
        gr.PageUnit = System.Drawing.GraphicsUnit.Millimeter
        e.HasMorePages = False

        ' Saved so the same rows can be reprinted with the next column band.
        pSaveLine = PrnLine
        Yoko = 0 '横罫線エラーの場合のY座標保存場所（次の項目のYoko = で書き換える）
        'ListViewの行数(60行まで）
        tmpYoko = 0
        L = 0
        ' L counts lines against the limit from PrnGetValueLineMax, which receives 60 as its
        ' second argument. The header and column header take the first three lines, so a limit of
        ' 60 leaves 57 data rows.
        Do While L < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)
            '1ページ目を印刷するため、ヘッダから開始のために-1する

            If (CountMode = 0) Then
                PrnPageCount = PrnPageCount + 1
                Call Prn2g(2, 0, Me.Label2.Text, e, gr, font_G, myBrush)
                Call Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, gr, font_G, myBrush)
                Call Prn2g(80, 1, "Page = " & PrnPageCount, e, gr, font_G, myBrush)
                L = 2 'ヘッダは3行
                ' Fits columns into the band: each takes 15 units starting at 11, and another is
                ' added while the running edge is at most 73. From band start 2 this gives columns
                ' 2 to 6 (edge 86), then 7 to 11, then 12 to 14, so the data columns print in
                ' three bands.
                yTate = 11
                For Yoko = PrnYokoLine To PrnYokoLineMax - 1
                    If (yTate <= 73) Then
                        tmpYoko = Yoko
                        yTate = yTate + 15
                    End If
                Next
                ' Shaded box behind the column header row, spanning the date column and the band.
                Call PrnL3gBox(1, L, yTate - 1, L + 1, e, gr, font_G, myBrushGha)
                Call Prn2g(2, L, "日付", e, gr, font_G, myBrush)
                ' Column x is 11 plus 15 times the column's position in the band. Each column's
                ' right rule is at x+14, and the date column is ruled at 1 and 10.
                For Yoko = PrnYokoLine To tmpYoko
                    Call Prn2g(11 + ((Yoko - PrnYokoLine) * 15), L, Me.ListView1.Columns(Yoko).Text, e, gr, font_G, myBrush)
                Next
                Call PrnL3g(1, L, 1, L + 1, e, gr, font_G, p1)
                Call PrnL3g(10, L, 10, L + 1, e, gr, font_G, p1)
                For Yoko = PrnYokoLine To tmpYoko
                    Call PrnL3g(11 + ((Yoko - PrnYokoLine) * 15) + 14, L, 11 + ((Yoko - PrnYokoLine) * 15) + 14, L + 1, e, gr, font_G, p1)
                Next
                Call PrnL3g(1, L, yTate - 1, L, e, gr, font_G, p1)
                Call PrnL3g(1, L + 1, yTate - 1, L + 1, e, gr, font_G, p1)
                L = L + 1
                CountMode = 1
            End If

            ' When the rows run out, the rest of the page stays blank while L runs on to the
            ' limit.
            If (PrnLine < PrnMax) Then
                With Me.ListView1.Items(PrnLine)
                    Try
                        ' The month label comes from subitem 1, passed through PrnRightstr with
                        ' width 8; band cells use width 14.
                        Call Prn2g(2, L, PrnRightstr(.SubItems(1).Text, 8), e, gr, font_G, myBrush)
                        For Yoko = PrnYokoLine To tmpYoko
                            Call Prn2g(11 + ((Yoko - PrnYokoLine) * 15), L, PrnRightstr(.SubItems(Yoko).Text, 14), e, gr, font_G, myBrush)
                        Next
                    Catch ex As Exception
                    End Try
                    Call PrnL3g(1, L, 1, L + 1, e, gr, font_G, p1)
                    Call PrnL3g(10, L, 10, L + 1, e, gr, font_G, p1)
                    For Yoko = PrnYokoLine To tmpYoko
                        Call PrnL3g(11 + ((Yoko - PrnYokoLine) * 15) + 14, L, 11 + ((Yoko - PrnYokoLine) * 15) + 14, L + 1, e, gr, font_G, p1)
                    Next
                    Call PrnL3g(1, L + 1, yTate - 1, L + 1, e, gr, font_G, p1)
                End With
                PrnLine = PrnLine + 1
            End If
            L = L + 1
        Loop

        '同じ処理が2箇所にある必要なし
        If (tmpYoko < PrnYokoLineMax - 1 And tmpYoko > 0) Then
            ' Band not finished: rewind to this page's first row and continue with the next
            ' column. tmpYoko is above zero once a header has been drawn.
            PrnLine = pSaveLine
            PrnYokoLine = tmpYoko + 1
            e.HasMorePages = True
        Else
            ' Last band done: return to band 2, and print another page only if rows remain.
            PrnYokoLine = 2
            If (PrnLine < PrnMax) Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If
        End If
        p1.Dispose()
        font_G.Dispose()
        font_M.Dispose()
        ' Once every row is printed, the counters reset, so a second run, such as printing from
        ' the preview dialog, starts again at page 1 and row 0.
        If (PrnLine >= PrnMax) Then
            'すべて印刷する
            PrnLine = 0
            PrnPageCount = 0
            PrnYokoLine = 2
        End If
    End Sub
    ''' <summary>
    ''' Print state shared by ListPrn and successive PrintPage calls: next row, total rows, page
    ''' number, first column of the current band, and column count.
    ''' </summary>
    Private PrnLine As Integer
    Private PrnMax As Integer
    Private PrnPageCount As Integer
    Private PrnYokoLine As Integer
    Private PrnYokoLineMax As Integer
End Class
