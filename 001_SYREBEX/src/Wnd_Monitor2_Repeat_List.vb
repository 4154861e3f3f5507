''' <summary>
''' Repeat-rate table: counts each customer's slips in [Uri_Main] over the range stored in
''' Cfg.Monitor2RepeatStr and lists how many customers came 1, 2, ... 9 and 10 or more times,
''' with the share of each and the rate at which customers with k visits came at least once more.
''' </summary>
Public Class Wnd_Monitor2_Repeat_List
    Dim St As Integer
    Dim EditFlag As Integer '0=Noedit 1=edit
    ''' <summary>
    ''' Each of the three flags is 1 while its modifier is held. Both KeyDown and KeyUp recompute
    ''' them from KeyData.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim wkBackColor As System.Drawing.Color
    ''' <summary>
    ''' Nonzero once the user confirms a stop. DataGet, ExcelOutput and CSVOutput set it to 0 at
    ''' their start and test it after each row. The test can only become true mid-loop because those
    ''' loops call DoEvents, which lets the stop click run.
    ''' </summary>
    Dim BunsekiStop As Integer
    ''' <summary>
    ''' Copy of Cfg.Monitor2RepeatStr(0..30). FunctionMenu 4 hands it to the condition dialog and
    ''' reloads it from Cfg afterwards.
    ''' </summary>
    Dim mstr(30) As String

    ''' <summary>
    ''' One row per visit count: Kaisu is the count (the last row holds 10 and more), Ninzu the
    ''' customers with that count and Nobe their visits added up.
    ''' </summary>
    Structure DTYPE
        Dim Kaisu As Integer
        Dim Ninzu As Integer
        Dim Nobe As Integer
    End Structure
    ''' <summary>
    ''' Number of rows in D. Customers with this many visits or more share the last row, which
    ''' DataView labels 回以上.
    ''' </summary>
    Const KAISUMAX As Integer = 10
    ''' <summary>
    ''' D(i) holds the customers with i + 1 visits. DataGet rebuilds it on every fetch.
    ''' </summary>
    Dim D() As DTYPE
    ''' <summary>
    ''' 0 when no customer was counted, otherwise KAISUMAX. DataView and the output menu treat 0 as
    ''' no data.
    ''' </summary>
    Dim DSize As Integer
    ''' <summary>
    ''' Page state kept between PrintPage calls: PrnLine is the next ListView1 row to print, PrnMax
    ''' the number of rows and PrnPageCount the last page number drawn.
    ''' </summary>
    Dim PrnLine As Integer
    Dim PrnMax As Integer
    Dim PrnPageCount As Integer
    Dim PrnYokoLine As Integer
    Dim PrnYokoLineMax As Integer

    ''' <summary>
    ''' Runs on every close, including the close after a stopped fetch, so bounds and widths are
    ''' saved each time.
    ''' </summary>
    Private Sub Wnd_Monitor2_Repeat_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call MemSize()
    End Sub
    Private Sub MemSize()
        On Error GoTo ERR_TRAP

        ' Bounds are stored only in the Normal state, so a minimized or maximized size never
        ' becomes the next start size. Column widths are stored by column index, matching the
        ' indexes Data_Init reads back.
        If Me.WindowState = FormWindowState.Normal Then
            Cfg.Monitor2RepeatTop = Me.Top
            Cfg.Monitor2RepeatLeft = Me.Left
            Cfg.Monitor2RepeatWidth = Me.Width
            Cfg.Monitor2RepeatHeight = Me.Height
            Dim i As Integer
            ' Column 0 is the zero-width column that Data_Init adds first, so its width goes to
            ' CLMSize(0).
            For i = 0 To Me.ListView1.Columns.Count - 1
                Cfg.Monitor2RepeatCLMSize(i) = Me.ListView1.Columns(i).Width
            Next

        End If
        Exit Sub

' An error here is dropped, apart from a break when a debugger is attached, so the close goes on
' with whatever was already stored.
ERR_TRAP:
        If System.Diagnostics.Debugger.IsAttached Then Stop

    End Sub
    ''' <summary>
    ''' The form sees these keys even while ListView1 has focus because Load sets KeyPreview. Enter
    ''' and F7 pass 1, F1 passes 3 (output), F8 passes 4 (conditions) and F9 passes 2 (stop or
    ''' close).
    ''' </summary>
    Private Sub Wnd_Monitor2_Repeat_List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
                Call FunctionMenu(1)
            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F1
                Call FunctionMenu(3)
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
                Call FunctionMenu(7)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F8
                Call FunctionMenu(4)
            Case Keys.F9
                ' Shift+Ctrl+F9 recentres the window, while plain F9 closes or stops.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Else
        End Select

        ' The modifier flags are refreshed after the action has run, from the same KeyData.
        Key_Shift = 0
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
        Dim Dd As Date
        Dim DateFrom As Date
        Try
            Dim iD As Integer
            iD = Index

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Wnd_Monitor2_Repeat_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Esc are marked handled so no further key-press handling sees them. Enter's
        ' action has already run in KeyDown.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the flags from the modifiers KeyData reports when the key is released.
    ''' </summary>
    Private Sub Wnd_Monitor2_Repeat_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            Key_Shift = 0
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
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_Monitor2_Repeat_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Errors in any step are caught and dropped. A failure before Timer1 is enabled leaves the
        ' window open without a fetch.
        Try
            Me.Cursor = Cursors.WaitCursor
            'initialize
            Me.Icon = ProductMode_SetIcon()
            ' Restores the bounds that MemSize stored at the last close.
            Me.Location = New Point(Cfg.Monitor2RepeatLeft, Cfg.Monitor2RepeatTop)
            Me.Size = New Size(Cfg.Monitor2RepeatWidth, Cfg.Monitor2RepeatHeight)

            ' A second copy of this window opens 20 px down and right of an existing one.
            ' WindowChkCenter then sets the final position.
            For Each WindowFrm As Object In System.Windows.Forms.Application.OpenForms
                If WindowFrm.Handle <> Me.Handle Then
                    If WindowFrm.Name = Me.Name Then
                        Me.Location = New Point(WindowFrm.Left + 20, WindowFrm.Top + 20)
                    End If
                End If
            Next

            WindowChkCenter(Me, 1)

            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            SetWndTabs(Me)
            WindowExitDisable(Me)

            'Button Set
            WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default

            ' Needed so the form's KeyDown and KeyPress handlers get keys before ListView1 does.
            Me.KeyPreview = True

            ' Panel2 is the progress panel for printing and exports. It stays hidden until one of
            ' them starts.
            Panel2.Visible = False

            Cfg.YesNo = -1


            Dim i As Integer
            ' Copies all 31 entries, indexes 0 to 30, which is the full size of mstr.
            For i = 0 To 30
                mstr(i) = Cfg.Monitor2RepeatStr(i)
            Next

            ' The fetch is started from a timer so the form is shown and painted before the
            ' blocking query begins.
            Timer1.Interval = 10
            Timer1.Enabled = True


        Catch ex As Exception

        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the tick runs only once.
        Timer1.Enabled = False
        ' Data_Init must run first, because it rebuilds the columns whose order DataView relies on
        ' when it adds sub-items.
        Data_Init()
        DataGet()
    End Sub
    ''' <summary>
    ''' Rebuilds the columns and the title from Cfg.Monitor2RepeatStr: 1 and 2 date range, 3 section,
    ''' 4 staff.
    ''' </summary>
    Private Sub Data_Init()
        Try
            Me.Text = "再来店率表"
            PB1.Visible = False

            ' Panel1 is shown and the message queue pumped so the covering panel is painted while
            ' the columns are rebuilt.
            Panel1.Visible = True
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' Clearing first means each call starts from no columns, so calling it again never
            ' adds a second set.
            ListView1.Columns.Clear()

            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True

            ListView1.Sorting = SortOrder.None
            ListView1.View = View.Details
            ListView1.MultiSelect = False

            Call Data_Init_Font_Size()
            ' This hidden column carries the item text, which DataView leaves empty. The data
            ' therefore start at sub-item 1, which is why the export and print loops start at 1.
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)
            Dim Str2 As String
            ' RightStr keeps the last eight characters of each stored date string. A single date
            ' is shown when both ends of the range are equal.
            Str2 = RightStr(Cfg.Monitor2RepeatStr(1), 8) & "～" & RightStr(Cfg.Monitor2RepeatStr(2), 8)
            If Cfg.Monitor2RepeatStr(1) = Cfg.Monitor2RepeatStr(2) Then
                Str2 = RightStr(Cfg.Monitor2RepeatStr(1), 8)
            End If
            ' A name is added only when the enabled check passes for the code. DataGet filters on
            ' the code whenever it is non-empty, which is a separate test from this one.
            If Section_ChkEnabled(Cfg.Monitor2RepeatStr(3)) = True Then
                Str2 = Str2 & "[" & Section_GetName(Cfg.Monitor2RepeatStr(3)) & "]"
            End If
            If Staff_ChkEnabled(Cfg.Monitor2RepeatStr(4)) = True Then
                Str2 = Str2 & "[" & Staff_GetName(Cfg.Monitor2RepeatStr(4)) & "]"
            End If
            Me.Label2.Text = "再来店率表(" & Str2 & ")"

            ' These header texts are also written as the header row by ExcelOutput and CSVOutput,
            ' and PrintPage uses its own copy of them.
            ListView1.Columns.Add("来店回数", Cfg.Monitor2RepeatCLMSize(1), HorizontalAlignment.Right) '1
            ListView1.Columns.Add("人数", Cfg.Monitor2RepeatCLMSize(2), HorizontalAlignment.Right) '2
            ListView1.Columns.Add("構成比", Cfg.Monitor2RepeatCLMSize(3), HorizontalAlignment.Right) '3
            ListView1.Columns.Add("累計人数", Cfg.Monitor2RepeatCLMSize(4), HorizontalAlignment.Right) '4
            ListView1.Columns.Add("再来店率", Cfg.Monitor2RepeatCLMSize(5), HorizontalAlignment.Right) '5
            ListView1.Columns.Add("延べ来店数", Cfg.Monitor2RepeatCLMSize(6), HorizontalAlignment.Right) '6

            Button1.Text = ""
            Button1.Visible = False

            ' Label4 is placed after Label2's text has been set, 10 px to its right. DataView
            ' writes the customer total into Label4.
            Label4.Left = Label2.Left + Label2.Width + 10

            Panel1.Visible = False
        Catch ex As Exception

        End Try
        ' This line is outside the Try, so EditFlag is reset even when a step above failed.
        EditFlag = 0

    End Sub

    Private Sub Data_Init_Font_Size()
        On Error GoTo ERR_TRAP
        ' Only sizes 9 to 12 change the font. Any other FontMode leaves the current font.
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
        Exit Sub
' If the font can't be created, the ListView keeps its current font.
ERR_TRAP:
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(3)
    End Sub

    ''' <summary>
    ''' Button9 belongs to the fetch panel layout set in Resize, so during a fetch it reaches
    ''' FunctionMenu 2 and asks to stop.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(2)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Buttons 6, 5, 4 and 3 set FontMode to 9, 10, 11 and 12. The value stays in Cfg, so the
        ' next Data_Init uses it too.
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
    ''' Only sets the flag. The fetch and export loops poll it after each row.
    ''' </summary>
    Private Sub BunsekiStopExe()
        ' BunsekiStop is set only when SX_Msgbox returns 64. Any other answer lets the run go on.
        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            BunsekiStop = 1
        End If
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call FunctionMenu(1)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Shared action dispatcher for keys, buttons and double-click. 2 stops or closes, 3 opens the
    ''' output choice, 4 edits the conditions and fetches again.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            ' Case 1 only exits early when Button1 is visible and has no other action. Enter, F7,
            ' double-click and Button1 therefore have no effect here, because Data_Init hides
            ' Button1.
            Case 1
                ' 行ごとの伝票・マスタはない
                If Me.Button1.Visible = True Then
                    Exit Sub
                End If

            Case 2  '戻る
                ' While Panel1 (fetch) or Panel2 (output) is showing, this asks to stop instead of
                ' closing the window.
                If Panel1.Visible = True Then
                    Call BunsekiStopExe()
                Else
                    If Panel2.Visible = True Then
                        Call BunsekiStopExe()

                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Close()

                    End If
                End If

            Case 3
                ' After OK the choice is read from Cfg.WinStr(4): 1 prints, 2 previews, 3 writes
                ' Excel and 4 writes CSV. Any other value does nothing.
                Dim objForm As New Wnd_UriMonitor_OutputSel
                If objForm.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK Then
                    ' DSize is tested rather than the list's row count, because DataView adds no
                    ' rows when DSize is 0.
                    If DSize > 0 Then

                        Select Case Val(Cfg.WinStr(4))
                            Case 1
                                Call ListPrn(0)
                            Case 2
                                Call ListPrn(1)
                            Case 3
                                Call ExcelOutput()
                            Case 4
                                Call CSVOutput()
                        End Select
                    Else
                        SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        Me.ListView1.Focus()
                    End If
                End If
            Case 4
                Dim objForm As New Wnd_Monitor2_Repeat
                Dim ii As Integer
                ' The dialog gets mstr. After OK the title, columns and data are rebuilt from
                ' Cfg.Monitor2RepeatStr, in that order.
                If objForm.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                    Call Data_Init()
                    DataGet()
                End If

                ' Reloaded after OK and after Cancel alike, so mstr matches the stored conditions
                ' afterwards.
                For ii = 0 To 30
                    mstr(ii) = Cfg.Monitor2RepeatStr(ii)
                Next

        End Select
    End Sub


    Private Sub Wnd_Monitor2_Repeat_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error GoTo ERR_TRAP

        ' Layout is skipped while minimized, so the last non-minimized layout is kept.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        ' Controls sit at fixed offsets from the form's outer size. For example, a form 800 wide
        ' and 600 high gives a list 761 by 500, buttons at top 527 and Button2 at left 669.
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

        ' Panel1 covers the whole form while fetching, so the list can't be used meanwhile.
        Panel1.Top = 0
        Panel1.Left = 0
        Panel1.Width = Me.Width
        Panel1.Height = Me.Height
        ' PB1 is centred vertically in Panel1, and Label1 is centred horizontally two label
        ' heights above it.
        PB1.Location = New Point(13, Me.Height / 2 - 13)
        PB1.Width = Panel1.Width - 39

        Label1.Location = New Point((Panel1.Width / 2) - (Label1.Width / 2), PB1.Top - (Label1.Height * 2))
        Button9.Top = Panel1.Height - 81
        Button9.Left = (Panel1.Width - 125)


        ' Button6 is placed relative to Button2's right edge. Buttons 5, 4 and 3 step 40 px to its
        ' left, so Button6.Left 700 gives 660, 620 and 580.
        Button6.Top = 7
        Button6.Left = Button2.Left + Button2.Width + Button6.Width - 77
        Button5.Top = Button6.Top
        Button5.Left = Button6.Left - 40
        Button4.Top = Button6.Top
        Button4.Left = Button6.Left - 80
        Button3.Top = Button6.Top
        Button3.Left = Button6.Left - 120

        Exit Sub

ERR_TRAP:
    End Sub

    Private Sub DataGet()
        Dim Cmd As OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim maxF As Integer
        Dim Sretu As Integer
        Dim WHERE_STR As String
        Dim TksCode As String
        Dim Kaisu As New Dictionary(Of String, Integer)
        Dim i As Integer
        Dim k As Integer

        ' The stop flag is cleared and Panel1 painted before the query, so the list is covered
        ' while the reader loop runs.
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ' From here on any error jumps to ERR_TRAP. There the message is shown and the list is
        ' still filled from whatever D holds.
        On Error GoTo ERR_TRAP

        ' D is reset to KAISUMAX zeroed rows with Kaisu 1 to 10 on every run, so a refetch never
        ' adds to earlier totals.
        DSize = 0
        ReDim D(KAISUMAX - 1)
        For i = 0 To KAISUMAX - 1
            D(i).Kaisu = i + 1
            D(i).Ninzu = 0
            D(i).Nobe = 0
        Next

        ' 条件は位置順に ? へ渡す（AddJokenParameters と同じ順）
        WHERE_STR = " WHERE [Date]>=? AND [Date]<=?"
        ' An empty section or staff code adds no clause, which means all sections or all staff.
        If Cfg.Monitor2RepeatStr(3).Length > 0 Then
            WHERE_STR = WHERE_STR & " AND [SectionCode]=?"
        End If
        If Cfg.Monitor2RepeatStr(4).Length > 0 Then
            WHERE_STR = WHERE_STR & " AND [StaffCode]=?"
        End If

        Cmd = Db.CreateCommand()
        ' The count only sizes the progress bar. A count of 0 skips the fetch and leaves D zeroed
        ' with DSize 0.
        Cmd.CommandText = "SELECT COUNT(*) FROM [Uri_Main]" & WHERE_STR
        Call AddJokenParameters(Cmd)
        maxF = CLng(Cmd.ExecuteScalar)
        If maxF > 0 Then
            Sretu = 0
            PB1.Minimum = 0
            ' The bar runs from 0 to count − 1 so the last row's 0-based index reaches the end.
            ' For example, 250 slips give 0 to 249.
            PB1.Maximum = maxF - 1
            PB1.Value = Sretu
            PB1.Visible = True
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' 顧客ごとの来店回数（伝票数）を数える
            Cmd = Db.CreateCommand()
            ' The second query reuses WHERE_STR and needs its own parameters, since each command
            ' holds its own collection.
            Cmd.CommandText = "SELECT [TksCode] FROM [Uri_Main]" & WHERE_STR & " ORDER BY [Index]"
            Call AddJokenParameters(Cmd)
            Reader = Cmd.ExecuteReader()
            Do Until Reader.Read = False
                ' The guard keeps Value within Maximum if more rows come back than the earlier
                ' count.
                If Sretu <= PB1.Maximum Then
                    PB1.Value = Sretu
                    PB1.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End If
                TksCode = SRtrim(Reader("TksCode"))
                ' 顧客なしの伝票は数えない
                If TksCode.Length > 0 Then
                    ' Kaisu maps each customer code to its slip count. Three slips for one code
                    ' leave Kaisu(code) = 3.
                    If Kaisu.ContainsKey(TksCode) Then
                        Kaisu(TksCode) = Kaisu(TksCode) + 1
                    Else
                        Kaisu.Add(TksCode, 1)
                    End If
                End If
                Sretu = Sretu + 1
                ' The stop is checked after the row has been counted. The DoEvents above is what
                ' lets the stop click be handled.
                If BunsekiStop <> 0 Then
                    Exit Do
                End If
            Loop
            ' After a stop the partial counts are still bucketed and shown before the window
            ' closes.
            Reader.Close()

            ' 回数別に集計（KAISUMAX回以上は最後の行）
            For Each k In Kaisu.Values
                ' Counts above KAISUMAX go to the last row. For k = 14, i = Min(14, 10) − 1 = 9,
                ' which is the 10回以上 row, and Nobe adds the full 14.
                i = Math.Min(k, KAISUMAX) - 1
                D(i).Ninzu = D(i).Ninzu + 1
                D(i).Nobe = D(i).Nobe + k
            Next
            ' DSize stays 0 when no slip had a customer code, and DataView then shows 0件.
            If Kaisu.Count > 0 Then
                DSize = KAISUMAX
            End If
        End If

' Reached both by falling through after success and by an error jump. Err.Number tells the two
' apart.
ERR_TRAP:
        If Err.Number <> 0 Then
            SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)

        End If
        ' DataView is called on every path, so the list shows D whether it is full, partial or
        ' empty.
        Call DataView()
        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1

        ' After a stop the partial table is shown briefly, the stop is reported and the window
        ' closes.
        If BunsekiStop <> 0 Then
            SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Adds parameters in the same order as the ? marks in WHERE_STR, and under the same non-empty
    ''' tests. Adding or reordering a condition means changing both places.
    ''' </summary>
    Private Sub AddJokenParameters(ByVal Cmd As OleDb.OleDbCommand)
        ' Concatenating "" turns a Nothing entry into an empty string, so AddWithValue always gets
        ' a string for the dates.
        Cmd.Parameters.AddWithValue("?", Cfg.Monitor2RepeatStr(1) & "")
        Cmd.Parameters.AddWithValue("?", Cfg.Monitor2RepeatStr(2) & "")
        If Cfg.Monitor2RepeatStr(3).Length > 0 Then
            Cmd.Parameters.AddWithValue("?", Cfg.Monitor2RepeatStr(3))
        End If
        If Cfg.Monitor2RepeatStr(4).Length > 0 Then
            Cmd.Parameters.AddWithValue("?", Cfg.Monitor2RepeatStr(4))
        End If
    End Sub
    ''' <summary>
    ''' Fills the list from D(0..DSize-1) and appends one totals row. 累計人数 of row k counts the
    ''' customers with k or more visits, and 再来店率 is the share of them with k+1 or more (the
    ''' totals row gives the share of all customers who came twice or more).
    ''' </summary>
    Private Sub DataView()
        Dim ii As Integer
        Dim iRow As Integer
        Dim Total As Integer
        Dim TotalNobe As Integer
        Dim Ruikei() As Integer

        On Error GoTo ERR_TRAP
        ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
        ListView1.Items.Clear()
        iRow = 0

        If DSize > 0 Then
            ' Ruikei has DSize + 1 entries. The extra zero at the end lets the backward sum start
            ' cleanly, and Ruikei(ii) ends up as the number of customers with ii + 1 or more
            ' visits. With Ninzu 50, 20, 10 and then zeros, Ruikei is 80, 30, 10, 0 and so on.
            ReDim Ruikei(DSize)
            Ruikei(DSize) = 0
            For ii = DSize - 1 To 0 Step -1
                Ruikei(ii) = Ruikei(ii + 1) + D(ii).Ninzu
            Next
            ' Total equals the number of customer codes counted. DSize > 0 only when there was at
            ' least one, so the divisions by Total below never divide by 0.
            Total = Ruikei(0)
            TotalNobe = 0
            For ii = 0 To DSize - 1
                With D(ii)
                    ' The item text fills hidden column 0 with "". Each SubItems.Add then fills
                    ' columns 1 to 6 in order.
                    ListView1.Items.Add("", iRow)
                    If ii = DSize - 1 Then
                        ListView1.Items(iRow).SubItems.Add(.Kaisu.ToString & "回以上")
                    Else
                        ListView1.Items(iRow).SubItems.Add(.Kaisu.ToString & "回")
                    End If
                    ListView1.Items(iRow).SubItems.Add(.Ninzu.ToString("#,##0") & "人")
                    ' This is the share of all customers. In the example, 20 of 80 gives 25.00(%).
                    ListView1.Items(iRow).SubItems.Add((.Ninzu / Total * 100).ToString("##0.00") & "(%)")
                    ListView1.Items(iRow).SubItems.Add(Ruikei(ii).ToString("#,##0") & "人")
                    ' 最後の行（KAISUMAX回以上）はその先の回数を分けていない
                    If ii < DSize - 1 And Ruikei(ii) > 0 Then
                        ListView1.Items(iRow).SubItems.Add((Ruikei(ii + 1) / Ruikei(ii) * 100).ToString("##0.00") & "(%)")
                    Else
                        ListView1.Items(iRow).SubItems.Add("")
                    End If
                    ListView1.Items(iRow).SubItems.Add(.Nobe.ToString("#,##0") & "回")
                    TotalNobe = TotalNobe + .Nobe
                    iRow = iRow + 1
                End With
            Next
            ListView1.Items.Add("", iRow)
            ListView1.Items(iRow).SubItems.Add("**合計")
            ListView1.Items(iRow).SubItems.Add(Total.ToString("#,##0") & "人")
            ListView1.Items(iRow).SubItems.Add("100.00(%)")
            ListView1.Items(iRow).SubItems.Add("")
            ' Ruikei(1) is the number of customers with two or more visits, so the example gives
            ' 30 / 80 = 37.50(%). KAISUMAX = 10 makes DSize at least 2, so the index exists.
            ListView1.Items(iRow).SubItems.Add((Ruikei(1) / Total * 100).ToString("##0.00") & "(%)")
            ListView1.Items(iRow).SubItems.Add(TotalNobe.ToString("#,##0") & "回")

            ' Label4 shows the number of customers, or 0件 when nothing was counted.
            Label4.Text = Total.ToString & "人"
        Else
            Label4.Text = "0件"

        End If
        ListView1.EndUpdate()

        Exit Sub
ERR_TRAP:
        ' On an error EndUpdate is still called so the list redraws. Rows added before the error
        ' stay.
        ListView1.EndUpdate()
    End Sub
    Private Sub ExcelOutput()
        Dim iGyo As Integer
        Dim iretsu As Integer
        Dim iRtn As Integer

        Dim ii As Integer
        Dim pp As Integer

        Dim DataBase As String
        DataBase = ""
        ' The path is on the desktop and is named after the window title.
        DataBase = GetWriteFileName(DesktopFolder, Me.Text, "xls") 'パスをたす
        Dim iEXCEL As Object = Nothing

        Try
            ' Panel2 is centred on the form as the progress display. Button14 stays hidden until
            ' the workbook is open.
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = Me.Height / 2 - Panel2.Height / 2
            Panel2.Left = Me.Width / 2 - Panel2.Width / 2
            Panel2.Visible = True
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' The workbook file is created first and then opened through Excel automation.
            ExcelOutPutCreateFile(DataBase)

            ' Late-bound Excel automation. If Excel can't be created or opened, the outer Catch
            ' quits it when needed and shows the message.
            iEXCEL = CreateObject("Excel.Application")

            Dim iExBook As Object
            Dim iWorkBook As Object
            Dim iSheet As Object
            Dim iSheets As Object
            Dim iWorkSheet As Object
            Dim iRange As Object

            ' iExBook is the Application object itself, kept so DisplayAlerts can be switched
            ' around the save.
            iExBook = iEXCEL.Application
            iWorkBook = iEXCEL.Workbooks
            iSheet = iWorkBook.Open(DataBase)
            iSheets = iSheet.worksheets
            ' Worksheets are indexed from 1 in Excel, so (1) is the first sheet of the created
            ' file.
            iWorkSheet = iSheets(1)
            iRange = iWorkSheet.cells

            Try
                PB2.Minimum = 0
                ' The bar steps once per row after the first. A failure in this setup is ignored
                ' so it can't stop the export.
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch
            End Try

            iGyo = 1
            iretsu = 1

            Try
                ' Cells take (row, column): iretsu is the row and iGyo + ii the column. ii is
                ' still 0 here, so the title goes to column 1. List columns from index 1,
                ' including the ID column, go to Excel column 2 onward.
                iRange(iretsu, iGyo + ii) = Label2.Text & "(" & Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & "作成)"

                iretsu = iretsu + 1

                ' Starts at 1 so the hidden column 0 is skipped.
                For ii = 1 To ListView1.Columns.Count - 1
                    iRange(iretsu, iGyo + ii) = ListView1.Columns(ii).Text

                Next
                iretsu = iretsu + 1

                ' The rows include the totals row that DataView adds last.
                For pp = 0 To ListView1.Items.Count - 1

                    Try
                        If PB2.Value < PB2.Maximum Then
                            PB2.Value = PB2.Value + 1
                        End If
                    Catch
                    End Try

                    With ListView1.Items(pp)
                        Try
                            For ii = 1 To ListView1.Columns.Count - 1
                                ' If a cell write fails, that row is left partly filled and the
                                ' loop moves on to the next row.
                                iRange(iretsu, iGyo + ii) = .SubItems(ii).Text
                            Next
                        Catch

                        End Try

                    End With
                    iretsu = iretsu + 1

                    System.Windows.Forms.Application.DoEvents()
                    ' The stop is tested after each row. The DoEvents just before lets a Button14
                    ' click run.
                    If BunsekiStop <> 0 Then Exit For

                Next
            Catch

            End Try

            'ExcelEnd

            iExBook.DisplayAlerts = False
            ' DisplayAlerts is off above so Save raises no prompt. The file is saved even after a
            ' stop, so a partial sheet is kept and reported.
            iSheet.Save()
            iExBook.DisplayAlerts = True
            ' Each COM reference is released, children first, before Quit, and GC.Collect follows
            ' so the Excel process can exit.
            MRComObject(iRange)
            MRComObject(iWorkSheet)
            MRComObject(iSheets)
            ' Close(False) discards any change made after the save above.
            iSheet.Close(False)
            MRComObject(iSheet)
            MRComObject(iWorkBook)
            MRComObject(iExBook)
            iEXCEL.Quit()
            MRComObject(iEXCEL)
            ' Set to Nothing so the Catch below won't try to quit Excel a second time if a later
            ' step throws.
            iEXCEL = Nothing
            Try
                System.GC.Collect()
            Catch
            End Try

            System.Windows.Forms.Application.DoEvents()

            Panel2.Visible = False

            ' The message names the file in both cases, with a note added after a stop.
            If BunsekiStop = 0 Then

                SX_Msgbox("デスクトップに[" & GetShortFileName(DataBase) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(DataBase) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)

            End If
        Catch ex As Exception

            ' On an error Excel is told to quit without prompts, and then the error text is shown.
            If iEXCEL IsNot Nothing Then
                Try
                    iEXCEL.DisplayAlerts = False
                    iEXCEL.Quit()
                    MRComObject(iEXCEL)
                    System.GC.Collect()
                Catch
                End Try
            End If
            SX_Msgbox(ex.Message, 4, APPNAME)

        End Try

    End Sub

    Private Sub CSVOutput()

        Dim iRtn As Integer
        Dim DataBase As String
        DataBase = ""
        ' The path is built the same way as the Excel output, with a csv extension.
        DataBase = GetWriteFileName(DesktopFolder, Me.Text, "csv")  'パスを加える

        Try
            Label5.Text = "出力中・・・"
            BunsekiStop = 0

            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = Me.Height / 2 - Panel2.Height / 2
            Panel2.Left = Me.Width / 2 - Panel2.Width / 2
            Panel2.Visible = True
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' Opened in append mode with the system ANSI code page. An existing file at that path
            ' keeps its content, and these rows follow it.
            Dim sw As New System.IO.StreamWriter(DataBase, True, System.Text.Encoding.Default)
            Dim strfld As String

            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch
            End Try

            Dim ii As Integer

            Dim pp As Integer

            ' The header row takes the column texts from index 1, giving "来店回数","人数",...,"延べ来店数".
            strfld = ""
            ' Every field is wrapped in double quotes, and column 0 is skipped as in the Excel
            ' output.
            For ii = 1 To ListView1.Columns.Count - 1
                If strfld.Length > 0 Then strfld = strfld & ","
                strfld = strfld & """" & ListView1.Columns(ii).Text & """"

            Next
            sw.WriteLine(strfld)

            For pp = 0 To ListView1.Items.Count - 1

                Try
                    If PB2.Value < PB2.Maximum Then
                        PB2.Value = PB2.Value + 1
                    End If
                Catch
                End Try

                Try
                    With ListView1.Items(pp)
                        strfld = ""
                        ' Each field is wrapped in quotes and separated by commas, in column order
                        ' 1 to 6.
                        For ii = 1 To ListView1.Columns.Count - 1
                            If strfld.Length > 0 Then strfld = strfld & ","
                            strfld = strfld & """" & .SubItems(ii).Text & """"
                        Next

                        sw.WriteLine(strfld)

                    End With
                Catch

                End Try

                System.Windows.Forms.Application.DoEvents()
                ' A stop leaves the rows written so far in the file.
                If BunsekiStop <> 0 Then Exit For

            Next

            ' Close flushes the buffered rows to the file. It also runs after a stop.
            sw.Close()

            Panel2.Visible = False
            If BunsekiStop = 0 Then

                SX_Msgbox("デスクトップに[" & GetShortFileName(DataBase) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(DataBase) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)

            End If

        Catch ex As Exception

            SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, 8, APPNAME)

        End Try

    End Sub
    ''' <summary>
    ''' Maps CR to 、 and drops LF, so a CR LF pair becomes a single 、. For example, "a" &amp; vbCrLf
    ''' &amp; "b" gives "a、b".
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim ii As Integer
        Dim Rtn As String
        Dim ssr As String
        Rtn = ""
        For ii = 0 To Str.Length - 1

            ssr = Str.Substring(ii, 1)

            Select Case ssr
                Case vbCr
                    Rtn = Rtn & "、"
                Case vbLf
                Case Else
                    Rtn = Rtn & ssr

            End Select
        Next
        CSVOutPutCC = Rtn
    End Function
    Private Sub ListPrn(ByVal PreViewMode As Integer)

        Label5.Text = "印刷中・・・"

        Button14.Visible = False
        PB2.Visible = False
        Panel2.Top = Me.Height / 2 - Panel2.Height / 2
        Panel2.Left = Me.Width / 2 - Panel2.Width / 2
        Panel2.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Dim pd As Printing.PrintDocument = PrintDocument1

        pd.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)

        Dim ps As Printing.PaperSize

        Const pk As Printing.PaperKind = Printing.PaperKind.A4

        ' The last A4 entry found wins. Without one, the printer's default paper stays.
        For Each ps In pd.PrinterSettings.PaperSizes
            If ps.Kind = pk Then
                pd.DefaultPageSettings.PaperSize = ps
            End If
        Next


        ' Portrait A4, with the top and left margins taken from Cfg.
        pd.DefaultPageSettings.Landscape = False

        pd.DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
        pd.DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM

        pd.PrinterSettings.Copies = 1

        ' PrintPage is called once per page and resumes from these fields, so they must be reset
        ' before each run.
        PrnLine = 0
        ' The count includes the totals row.
        PrnMax = ListView1.Items.Count
        PrnPageCount = 0

        ' PrnYokoLine is reset to 2 here and again by PrintPage after the last page.
        PrnYokoLine = 2
        PrnYokoLineMax = ListView1.Columns.Count

        Select Case PreViewMode

            Case 0
                ' Print raises PrintPage once for each page before it returns, so the counters
                ' above are in use only during this call.
                pd.Print()
            Case 1

                With PrintPreviewDialog1
                    .StartPosition = FormStartPosition.Manual
                    .Location = New Point(Cfg.PrnPreviewWndLeft, Cfg.PrnPreviewWndTop)
                    .Size = New Size(Cfg.PrnPreviewWndWidth, Cfg.PrnPreviewWndHeight)
                    .PrintPreviewControl.Zoom = 1
                    .ShowIcon = False
                End With

                ' The preview dialog runs PrintDocument1 itself. PrintPage resets the counters at
                ' the end, so printing from the preview starts again at page 1.
                PrintPreviewDialog1.ShowDialog()

                ' The preview window's bounds are stored so the next preview opens in the same
                ' place.
                With PrintPreviewDialog1
                    Cfg.PrnPreviewWndTop = .Location.Y
                    Cfg.PrnPreviewWndLeft = .Location.X
                    Cfg.PrnPreviewWndHeight = .Size.Height
                    Cfg.PrnPreviewWndWidth = .Size.Width

                End With

        End Select
        ' pd is only a second reference to PrintDocument1, so this clears the local and nothing
        ' else.
        pd = Nothing
        Panel2.Visible = False
        ' Only direct printing confirms with a message. Preview shows none.
        If PreViewMode = 0 Then
            SX_Msgbox("印刷しました", 4, APPNAME)

        End If

    End Sub
    ''' <summary>
    ''' Prints one page per call, from ListView1 rows starting at PrnLine. Positions are grid units
    ''' passed to Prn2g and PrnL3g. The heading text, data text and vertical lines use matching x
    ''' positions, so change them together.
    ''' </summary>
    ''' <summary>
    ''' Prints one page per call, from ListView1 rows starting at PrnLine. Positions are grid units
    ''' passed to Prn2g and PrnL3g.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Pn and fnt are created for each page and disposed at the end of the call. The brushes
        ' are shared system brushes and are not disposed.
        Dim g As Graphics = e.Graphics
        Dim Pn As New Pen(Color.Black, 0.2!)
        Dim fnt As New Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim br As Brush = Brushes.Black
        Dim br2 As Brush = Brushes.Gainsboro
        Dim PFlag As Integer
        ' X holds the seven vertical line positions that bound six columns, each 12 units wide.
        ' Text starts one unit to the right of each line.
        Dim X() As Integer = {1, 13, 25, 37, 49, 61, 73}
        Dim H() As String = {"来店回数", "人数", "構成比", "累計人数", "再来店率", "延べ来店数"}
        Dim c As Integer
        PFlag = 0

        g.PageUnit = GraphicsUnit.Millimeter
        e.HasMorePages = False

        Dim i As Integer
        ' i is the grid row. On each page the heading sets i to 2 and then 3, so data start at row
        ' 3. With the default maximum of 60, up to 57 data rows fit on a page.
        For i = 0 To PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60) - 1

            ' The page ends as soon as every row has been printed.
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit For
            End If

            If PFlag = 0 Then

                ' The page count goes up once per call, when the heading is drawn.
                PrnPageCount = PrnPageCount + 1
                Prn2g(2, 0, Me.Label2.Text, e, g, fnt, br)
                Prn2g(72, 0, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, fnt, br)

                Prn2g(80, 1, "Page = " & PrnPageCount, e, g, fnt, br)

                i = 2
                ' A grey box is drawn behind the heading row, from X(0) to X(6).
                PrnL3gBox(X(0), i, X(6), i + 1, e, g, fnt, br2)
                For c = 0 To 5
                    Prn2g(X(c) + 1, i, H(c), e, g, fnt, br)
                Next
                For c = 0 To 6
                    PrnL3g(X(c), i, X(c), i + 1, e, g, fnt, Pn)
                Next
                PrnL3g(X(0), i, X(6), i, e, g, fnt, Pn)
                PrnL3g(X(0), i + 1, X(6), i + 1, e, g, fnt, Pn)
                i = i + 1

                PFlag = 1
            End If
            If PrnLine < PrnMax Then

                With ListView1.Items(PrnLine)

                    Try
                        For c = 0 To 5
                            ' Sub-items 1 to 6 go to print columns 0 to 5. A row whose text can't
                            ' be drawn still gets its grid lines.
                            Prn2g(X(c) + 1, i, PrnRightStr(.SubItems(c + 1).Text, 10), e, g, fnt, br)
                        Next
                    Catch

                    End Try

                    For c = 0 To 6
                        ' Each row draws its seven verticals and its bottom line. Its top line is
                        ' the bottom line of the row above or of the heading.
                        PrnL3g(X(c), i, X(c), i + 1, e, g, fnt, Pn)
                    Next
                    PrnL3g(X(0), i + 1, X(6), i + 1, e, g, fnt, Pn)

                End With
                PrnLine = PrnLine + 1
            End If
        Next
        ' This final value decides whether PrintPage is raised again for another page.
        e.HasMorePages = (PrnLine < PrnMax)


        Pn.Dispose()
        fnt.Dispose()
        ' The counters reset only after the last page, so the next print starts at row 0 and page
        ' 1.
        If PrnLine >= PrnMax Then
            PrnLine = 0
            PrnPageCount = 0
            PrnYokoLine = 2
        End If


    End Sub


End Class
