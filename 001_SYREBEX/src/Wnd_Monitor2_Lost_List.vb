''' <summary>
''' Shows a filtered list of customers with their last visit, the days since it, and their last
''' staff member, and lets the user open a customer, print, preview, or export the list. Load
''' restores the saved window geometry and starts a one-shot timer, whose tick calls Data_Init to
''' build the columns and caption and then DataGet. DataGet applies the filters stored in
''' Cfg.Monitor2LostStr, fills the D array and DSize, and hands off to DataView, which turns D into
''' ListView rows plus a total row. Printing, Excel and CSV output then read the ListView rather
''' than D, so they export what is on screen, including the total row. The long loops call DoEvents
''' so that a stop button can set BunsekiStop, which the loops poll.
''' </summary>
Public Class Wnd_Monitor2_Lost_List
    Dim St As Integer
    ''' <summary>
    ''' Set to 0 at the end of Data_Init; nothing in this class reads it.
    ''' </summary>
    Dim EditFlag As Integer '0=Noedit 1=edit
    ''' <summary>
    ''' Key_Shift, Key_Alt and Key_Ctrl are refreshed from the modifier bits on every KeyDown and
    ''' KeyUp, 1 when held and 0 otherwise.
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
    ''' Cancel flag shared by DataGet, ExcelOutput and CSVOutput: each sets it to 0 before starting
    ''' and leaves its loop once BunsekiStopExe sets it to 1.
    ''' </summary>
    Dim BunsekiStop As Integer
    ''' <summary>
    ''' Working copy of Cfg.Monitor2LostStr(0..30), passed to the condition dialog in
    ''' FunctionMenu(4) and refreshed from Cfg after it closes.
    ''' </summary>
    Dim mstr(30) As String

    ''' <summary>
    ''' One customer row as DataGet builds it; every field is already a display string, and LostDay
    ''' is a whole-day count in text form.
    ''' </summary>
    Structure DTYPE
        Dim TksCode As String
        Dim KarteNo As String
        Dim TksName As String
        Dim SectionCode As String
        Dim StaffCode As String
        Dim Sex As String
        Dim YOld As String
        Dim Tanka As String
        Dim LastDate As String
        Dim LostDay As String
        Dim LastStaff As String
        Dim ID As String

    End Structure
    ''' <summary>
    ''' Sized by ReDim in DataGet to one more than the customer count; only entries 0 to DSize-1
    ''' hold current data.
    ''' </summary>
    Dim D() As DTYPE
    Dim DSize As Integer
    Dim ZeiMode As Integer
    ''' <summary>
    ''' Paging state for PrintDocument1_PrintPage: PrnLine is the next ListView item to print and
    ''' PrnMax the item count; both are kept across page events.
    ''' </summary>
    Dim PrnLine As Integer
    Dim PrnMax As Integer
    Dim PrnPageCount As Integer
    Dim PrnYokoLine As Integer
    Dim PrnYokoLineMax As Integer


    Private Sub Wnd_Monitor2_Lost_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call MemSize()
    End Sub
    ''' <summary>
    ''' Saves the window bounds and column widths to Cfg, and only in the Normal state, so the
    ''' values saved are never those of a maximized or minimized window.
    ''' </summary>
    Private Sub MemSize()
        On Error GoTo ERR_TRAP

        If Me.WindowState = FormWindowState.Normal Then
            Cfg.Monitor2LostTop = Me.Top
            Cfg.Monitor2LostLeft = Me.Left
            Cfg.Monitor2LostWidth = Me.Width
            Cfg.Monitor2LostHeight = Me.Height
            Dim i As Integer
            ' Width i goes to Monitor2LostCLMSize(i), the same index Data_Init reads back for
            ' columns 1 to 11.
            For i = 0 To Me.ListView1.Columns.Count - 1
                Cfg.Monitor2LostCLMSize(i) = Me.ListView1.Columns(i).Width
            Next

        End If
        Exit Sub

ERR_TRAP:
        ' Errors are swallowed; Stop breaks only when a debugger is attached.
        If System.Diagnostics.Debugger.IsAttached Then Stop

    End Sub
    ''' <summary>
    ''' Maps keys onto FunctionMenu: Enter and F7 open the selected customer, F1 opens output, F8
    ''' changes conditions, and F9 goes back or stops; Shift+Ctrl+F9 recenters the window instead.
    ''' </summary>
    Private Sub Wnd_Monitor2_Lost_List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
                ' FunctionMenu has no case for 7, so F6 does nothing there.
                Call FunctionMenu(7)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F8
                Call FunctionMenu(4)
            Case Keys.F9
                ' Both bits must be present in KeyData; F9 with only one of them falls to the Else
                ' branch.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Else
        End Select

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

    ''' <summary>
    ''' Marks Enter (13) and Escape (27) as handled so the form does not pass these characters on
    ''' after KeyDown has acted.
    ''' </summary>
    Private Sub Wnd_Monitor2_Lost_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_Monitor2_Lost_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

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

    ''' <summary>
    ''' Restores the saved position and size, then defers data loading to Timer1 so the form can
    ''' appear before the query runs.
    ''' </summary>
    Private Sub Wnd_Monitor2_Lost_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            'initialize
            Me.Icon = ProductMode_SetIcon()
            Me.Location = New Point(Cfg.Monitor2LostLeft, Cfg.Monitor2LostTop)
            Me.Size = New Size(Cfg.Monitor2LostWidth, Cfg.Monitor2LostHeight)

            ' If another open form has the same Name, this window is moved 20 pixels right and
            ' down from it; with several copies open, the one listed last in OpenForms sets the
            ' offset.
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

            ' KeyPreview lets the form's KeyDown see keys pressed while the ListView has focus.
            Me.KeyPreview = True

            Panel2.Visible = False

            Cfg.YesNo = -1


            Dim i As Integer
            For i = 0 To 30
                mstr(i) = Cfg.Monitor2LostStr(i)
            Next

            ' A 10 ms one-shot timer: the tick disables it first, so Data_Init and DataGet run
            ' only once per load.
            Timer1.Interval = 10
            Timer1.Enabled = True


        Catch ex As Exception

        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Data_Init()
        DataGet()
    End Sub
    ''' <summary>
    ''' Rebuilds the ListView columns and the caption in Label2 from the current filter settings; it
    ''' is called before each DataGet, so changing conditions also resets the columns.
    ''' </summary>
    Private Sub Data_Init()
        Try
            Me.Text = "失客・未来店者リスト"
            PB1.Visible = False

            Panel1.Visible = True
            ' Refresh and DoEvents make Panel1 paint before the rebuild continues.
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ListView1.Columns.Clear()

            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True

            ListView1.Sorting = SortOrder.None
            ListView1.View = View.Details
            ListView1.MultiSelect = False

            Call Data_Init_Font_Size()
            ' Column 0 has width 0, so the item's own text stays hidden and the visible data
            ' starts at SubItems(1).
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)
            Dim Str2 As String
            Str2 = ""
            ' The caption lists only the filters that are set: index 1 is a start date (its last 8
            ' characters), 2 a day count, 3 a section, 4 a staff member, 5 and 6 an age range, 7 a
            ' sex, and 8 the reference date.
            If Cfg.Monitor2LostStr(1).Length > 0 Then
                Str2 = Str2 & RightStr(Cfg.Monitor2LostStr(1), 8) & "以降"
            End If
            If Val(Cfg.Monitor2LostStr(2)) <> 0 Then
                Str2 = Str2 & Cfg.Monitor2LostStr(2) & "日来店のない顧客"
            End If
            If Section_ChkEnabled(Cfg.Monitor2LostStr(3)) = True Then
                Str2 = Str2 & "[" & Section_GetName(Cfg.Monitor2LostStr(3)) & "]"
            End If
            If Staff_ChkEnabled(Cfg.Monitor2LostStr(4)) = True Then
                Str2 = Str2 & "[" & Staff_GetName(Cfg.Monitor2LostStr(4)) & "]"
            End If
            ' For example, a minimum of 20 and an empty maximum give "[年齢20歳～]"; an empty minimum
            ' and a maximum of 40 give "[年齢～40歳]".
            If Cfg.Monitor2LostStr(5).Length > 0 Or Cfg.Monitor2LostStr(6).Length > 0 Then
                Str2 = Str2 & "[年齢"
                If Cfg.Monitor2LostStr(5).Length > 0 Then
                    Str2 = Str2 & Cfg.Monitor2LostStr(5) & "歳～"
                Else
                    Str2 = Str2 & "～"
                End If

                If Cfg.Monitor2LostStr(6).Length > 0 Then
                    Str2 = Str2 & Cfg.Monitor2LostStr(6) & "歳"
                End If
                Str2 = Str2 & "]"
            End If
            Select Case (Val(Cfg.Monitor2LostStr(7)))
                Case 1
                    Str2 = Str2 & "[男]"
                Case 2
                    Str2 = Str2 & "[女]"
            End Select
            If Cfg.Monitor2LostStr(8).Length > 0 Then
                Str2 = Str2 & "(" & RightStr(Cfg.Monitor2LostStr(8), 8) & "基準)"
            End If
            Me.Label2.Text = "失客・未来店者リスト(" & Str2 & ")"


            ' The width indexes 1 to 11 match the ListView column positions, so each width MemSize
            ' saves returns to the same column.
            ListView1.Columns.Add("最終来店", Cfg.Monitor2LostCLMSize(1), HorizontalAlignment.Right) '1
            ListView1.Columns.Add("未来店", Cfg.Monitor2LostCLMSize(2), HorizontalAlignment.Right) '2
            ListView1.Columns.Add("最終担当", Cfg.Monitor2LostCLMSize(3), HorizontalAlignment.Left) '3
            ListView1.Columns.Add("コード", Cfg.Monitor2LostCLMSize(4), HorizontalAlignment.Right) '4
            ListView1.Columns.Add("カルテNo", Cfg.Monitor2LostCLMSize(5), HorizontalAlignment.Right) '5
            ListView1.Columns.Add("顧客名", Cfg.Monitor2LostCLMSize(6), HorizontalAlignment.Left) '6
            ListView1.Columns.Add("部門", Cfg.Monitor2LostCLMSize(7), HorizontalAlignment.Left) '7
            ListView1.Columns.Add("主担当", Cfg.Monitor2LostCLMSize(8), HorizontalAlignment.Left) '8
            ListView1.Columns.Add("性別", Cfg.Monitor2LostCLMSize(9), HorizontalAlignment.Left) '9
            ListView1.Columns.Add("年齢", Cfg.Monitor2LostCLMSize(10), HorizontalAlignment.Right) '10
            ListView1.Columns.Add("平均単価", Cfg.Monitor2LostCLMSize(11), HorizontalAlignment.Right) '11
            ' The hidden ID column becomes SubItems(12), which FunctionMenu(1) reads to open a
            ' customer.
            ListView1.Columns.Add("ID", 0, HorizontalAlignment.Right)

            Button1.Text = "F7:マスタ"
            Button1.Visible = True

            ' Places the count label just to the right of the caption, whose width depends on the
            ' caption text built above.
            Label4.Left = Label2.Left + Label2.Width + 10

            Panel1.Visible = False
        Catch ex As Exception

        End Try
        EditFlag = 0

    End Sub

    ''' <summary>
    ''' Sets the list font for FontMode 9 to 12; any other value leaves the current font unchanged.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        On Error GoTo ERR_TRAP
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
ERR_TRAP:
    End Sub

    ''' <summary>
    ''' Button1 through Button14 all route into FunctionMenu, or into a font size change, so mouse
    ''' and keyboard share one code path.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(2)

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

    ''' <summary>
    ''' Sets BunsekiStop only when SX_Msgbox returns 64; the loops that watch the flag notice it
    ''' after their next DoEvents.
    ''' </summary>
    Private Sub BunsekiStopExe()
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
    ''' Dispatches the form's actions by index: 1 opens the selected customer, 2 stops a running job
    ''' or closes, 3 chooses an output, and 4 edits the conditions and reloads.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim pPrm As String
        Dim rBln As Boolean
        Dim DispID As Integer
        Dim ctlName As String
        Select Case Index
            Case 1  '伝票を開く
                ' Button1 is made visible in Data_Init, so opening a customer waits until the list
                ' is set up.
                If Me.Button1.Visible = True Then
                    Dim iRow As Integer
                    Try
                        ' With no selection, SelectedItems(0) throws and the Catch ignores it; the
                        ' total row has an empty ID, so the length check below skips it.
                        pPrm = Me.ListView1.SelectedItems(0).SubItems(12).Text
                        ' Only the first 8 characters of the ID are passed; an ID shorter than 8
                        ' characters opens nothing.
                        If pPrm.Length >= "00000000".Length Then
                            Call ProductMode_Wnd_Tks_Show(1, pPrm.Substring(0, "00000000".Length), "", "", "")
                        End If
                    Catch ex As Exception

                    End Try
                End If

            Case 2  '戻る
                ' Panel1 shows during loading and Panel2 during output, so while either is up this
                ' asks to stop the job instead of closing the form.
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
                Dim objForm As New Wnd_UriMonitor_OutputSel
                If objForm.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 0) = Windows.Forms.DialogResult.OK Then
                    ' DSize > 0 means DataGet kept at least one customer; otherwise every output
                    ' choice gets the no-data message.
                    If DSize > 0 Then

                        ' Cfg.WinStr(4) holds the output chosen in the dialog: 1 prints directly,
                        ' 2 previews, 3 writes Excel, 4 writes CSV, and 5 builds the mailing list.
                        Select Case Val(Cfg.WinStr(4))
                            Case 1
                                Call ListPrn(0)
                            Case 2
                                Call ListPrn(1)
                            Case 3
                                Call ExcelOutput()
                            Case 4
                                Call CSVOutput()
                            Case 5
                                TKSDMLISTDATASize = 0
                                Dim ii As Integer
                                Dim Chk As Integer
                                ' Copies each distinct TksCode from D into TKSDMLISTDATA by a
                                ' linear search of what has been added so far; codes A, B, A give
                                ' two entries, A and B, in that order.
                                For ii = 0 To Me.DSize - 1
                                    Chk = 0
                                    Dim pp As Integer
                                    For pp = 0 To TKSDMLISTDATASize - 1
                                        If TKSDMLISTDATA(pp).Code = D(ii).TksCode Then
                                            Chk = -1
                                            Exit For
                                        End If
                                    Next
                                    If Chk = 0 Then
                                        TKSDMLISTDATA(TKSDMLISTDATASize).Code = D(ii).TksCode
                                        TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                                    End If
                                Next
                                Dim Str4 As String

                                Dim objFrmChd5 As New Wnd_TksDMList_List
                                objFrmChd5.Show(3)      'Mode 3=売上モニタより
                        End Select
                    Else
                        SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        Me.ListView1.Focus()
                    End If
                End If
            Case 4
                Dim objForm As New Wnd_Monitor2_Lost
                Dim ii As Integer
                ' On OK the columns and data are rebuilt from the new Cfg settings; mstr is
                ' refreshed from Cfg whatever the dialog returns.
                If objForm.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                    Call Data_Init()
                    DataGet()
                End If

                For ii = 0 To 30
                    mstr(ii) = Cfg.Monitor2LostStr(ii)
                Next

        End Select
    End Sub


    ''' <summary>
    ''' Lays out the controls from the form size; for a width of 800, the ListView is 761 wide,
    ''' Button2 sits at 669, Button10 at 596 and Button1 at 510.
    ''' </summary>
    Private Sub Wnd_Monitor2_Lost_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error GoTo ERR_TRAP

        ' Leaves the layout unchanged while minimized, so it is not recomputed from the minimized
        ' size.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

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

        Panel1.Top = 0
        Panel1.Left = 0
        ' Panel1 covers the whole form, which blocks the list during loading, and its progress bar
        ' is centered vertically.
        Panel1.Width = Me.Width
        Panel1.Height = Me.Height
        PB1.Location = New Point(13, Me.Height / 2 - 13)
        PB1.Width = Panel1.Width - 39

        Label1.Location = New Point((Panel1.Width / 2) - (Label1.Width / 2), PB1.Top - (Label1.Height * 2))
        Button9.Top = Panel1.Height - 81
        Button9.Left = (Panel1.Width - 125)


        ' The four font buttons sit 40 pixels apart in a row at the top, placed relative to
        ' Button2.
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

    ''' <summary>
    ''' Loads customers from [Tks] into D, applying the section, staff and sex filters in SQL and
    ''' the age, date and days-absent filters in code, then shows the result with DataView.
    ''' </summary>
    Private Sub DataGet()
        Dim Sql As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Cmd2 As OleDb.OleDbCommand
        Dim RCmd As OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim maxF As Integer
        Dim Sretu As Integer
        Dim YearsOld As String
        Dim Hit As Integer
        Dim WDate As Date
        Dim WDate2 As Date
        Dim WStr1 As String

        Dim TS As TimeSpan
        Dim WHERE_STR As String
        Dim WhereValues As New List(Of String)
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ' From here on any error jumps to ERR_TRAP, which reports it, still shows whatever rows
        ' are already in D, and hides the panel.
        On Error GoTo ERR_TRAP

        DSize = 0


        WHERE_STR = ""

        ' OLE DB parameters are positional, so WhereValues must be added in the same order as the
        ' ? markers appear in WHERE_STR.
        If Cfg.Monitor2LostStr(3).Length > 0 Then
            If WHERE_STR.Length > 0 Then WHERE_STR = WHERE_STR & " AND "
            WHERE_STR = WHERE_STR & "[SectionCode]=?"
            WhereValues.Add(Cfg.Monitor2LostStr(3))
        End If
        If Cfg.Monitor2LostStr(4).Length > 0 Then
            If WHERE_STR.Length > 0 Then WHERE_STR = WHERE_STR & " AND "
            WHERE_STR = WHERE_STR & "[StaffCode]=?"
            WhereValues.Add(Cfg.Monitor2LostStr(4))
        End If


        ' The sex filter is a literal in the SQL and adds no parameter, so the parameter order
        ' above stays valid.
        Select Case (Val(Cfg.Monitor2LostStr(7)))
            Case 1
                If WHERE_STR.Length > 0 Then WHERE_STR = WHERE_STR & " AND "
                WHERE_STR = WHERE_STR & "[Sex]='1'"
            Case 2
                If WHERE_STR.Length > 0 Then WHERE_STR = WHERE_STR & " AND "
                WHERE_STR = WHERE_STR & "[Sex]='2'"
        End Select

        If WHERE_STR.Length > 0 Then
            WHERE_STR = " WHERE " & WHERE_STR
        End If


        ' The COUNT query, built with the same WHERE clause and parameters, sizes both D and the
        ' progress bar before the rows are read.
        Sql = "SELECT COUNT(*) FROM [Tks]" & WHERE_STR
        Cmd = New OleDb.OleDbCommand(Sql, Db)
        For Each WhereValue As String In WhereValues
            Cmd.Parameters.AddWithValue("?", WhereValue)
        Next
        maxF = CLng(Cmd.ExecuteScalar)
        If maxF > 0 Then

            ' ReDim D(maxF) gives indexes 0 to maxF, one more slot than the count.
            ReDim D(maxF)

            Sretu = 0
            PB1.Minimum = 0
            PB1.Maximum = maxF - 1
            PB1.Value = Sretu
            PB1.Visible = True
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            Cmd2 = Db.CreateCommand()
            Cmd2.CommandText = "SELECT * FROM [Tks] " & WHERE_STR & " ORDER BY [CODEINDEX]"
            For Each WhereValue As String In WhereValues
                Cmd2.Parameters.AddWithValue("?", WhereValue)
            Next
            Reader = Cmd2.ExecuteReader()

            Do Until Reader.Read = False

                ' Sretu counts rows read, whether kept or not, so the bar moves for filtered-out
                ' rows too; the guard keeps Value within Maximum.
                If Sretu <= PB1.Maximum Then
                    PB1.Value = Sretu
                    PB1.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' Hit starts at 0 and any failed filter sets it to -1; only rows still at 0 are
                ' stored.
                Hit = 0
                ' Age filter: a row is dropped if its age from Tks_GetYearsOld2 is below the
                ' minimum or above the maximum, for example age 19 with a minimum of 20.
                If Cfg.Monitor2LostStr(5).Length > 0 Or Cfg.Monitor2LostStr(6).Length > 0 Then
                    YearsOld = Tks_GetYearsOld2(SRtrim(Reader("Code")))
                    If Cfg.Monitor2LostStr(5).Length > 0 Then
                        If Val(Cfg.Monitor2LostStr(5)) > Val(YearsOld) Then
                            Hit = -1
                        End If
                    End If
                    If Cfg.Monitor2LostStr(6).Length > 0 Then
                        If Val(Cfg.Monitor2LostStr(6)) < Val(YearsOld) Then
                            Hit = -1
                        End If
                    End If

                End If

                If Cfg.Monitor2LostStr(1).Length > 0 Then
                    ' A plain string comparison, so it orders dates correctly only when LastDate
                    ' and the start setting use the same fixed-width format.
                    If SRtrim(Reader("LastDate")) < Cfg.Monitor2LostStr(1) Then
                        Hit = -1
                    End If

                End If

                ' Days-absent filter: for example, with a threshold of 60 and a reference date 45
                ' days after LastDate, 45 < 60 drops the row; if either date fails to parse, this
                ' filter keeps the row.
                If Val(Cfg.Monitor2LostStr(2)) <> 0 Then
                    If Date.TryParse(SRtrim(Reader("LastDate")), WDate) = True Then
                        If Date.TryParse(Cfg.Monitor2LostStr(8), WDate2) = True Then
                            TS = WDate2.Subtract(WDate)
                            If TS.TotalDays < Val(Cfg.Monitor2LostStr(2)) Then
                                Hit = -1
                            End If
                        End If
                    End If
                End If

                If Hit = 0 Then
                    With D(DSize)
                        .LastDate = SRtrim(Reader("LastDate"))
                        .LostDay = ""
                        If Date.TryParse(SRtrim(Reader("LastDate")), WDate) = True Then

                            If Date.TryParse(Cfg.Monitor2LostStr(8), WDate2) = True Then

                                TS = WDate2.Subtract(WDate)
                                ' TotalDays of the gap from LastDate to the reference date; a gap
                                ' of 90 days gives "90", and a LastDate after the reference date
                                ' gives a negative number.
                                .LostDay = TS.TotalDays.ToString
                            End If

                        End If

                        ' One extra [Uri_Main] query per kept customer, through DataGetLastStaff.
                        .LastStaff = DataGetLastStaff(SRtrim(Reader("Code")))

                        .TksCode = SRtrim(Reader("Code"))

                        'Karte
                        If Val(SRtrim(Reader("Resign"))) <> 1 Then
                            .KarteNo = "[失客]"
                        Else
                            .KarteNo = SRtrim(Reader("KarteCode"))
                        End If


                        .TksName = SRtrim(Reader("Name"))

                        Select Case Val(SRtrim(Reader("Sex")))
                            Case 1
                                .Sex = "男"
                            Case 2
                                .Sex = "女"
                            Case Else
                                .Sex = ""
                        End Select


                        .SectionCode = SRtrim(Reader("SectionCode"))
                        .StaffCode = SRtrim(Reader("StaffCode"))

                        .YOld = Tks_GetYearsOld2(SRtrim(Reader("Code")))

                        .LastDate = SRtrim(Reader("LastDate"))
                        ' AveTanka is truncated to an integer before SetNumStringTxt formats it
                        ' for display.
                        .Tanka = SetNumStringTxt(CInt(Val(SRtrim(Reader("AveTanka")))).ToString)
                        .ID = SRtrim(Reader("Index"))

                        DSize = DSize + 1

                    End With

                End If
                Sretu = Sretu + 1

                ' BunsekiStop can change only during the DoEvents above, so a stop takes effect
                ' after the current row.
                If BunsekiStop <> 0 Then
                    Exit Do
                End If

            Loop
            Reader.Close()

        End If


' Reached both after an error and by falling through from normal flow; Err.Number is 0 in the
' latter case, so no message is shown.
ERR_TRAP:
        If Err.Number <> 0 Then
            SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)

        End If
        If Reader IsNot Nothing Then Reader.Close()
        ' DataView runs even after an error or a stop, so the rows read so far are listed.
        Call DataView()
        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1

        ' After a stop the form reports it and closes instead of leaving a partial list open.
        If BunsekiStop <> 0 Then
            SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Returns the StaffCode of the last [Uri_Main] row for the customer, in Date then Index order,
    ''' which is the staff on the latest sale; it returns an empty string when there are no rows or
    ''' on error.
    ''' </summary>
    Private Function DataGetLastStaff(ByVal TksCode As String) As String
        Dim cmd As OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim Rtn As String

        Rtn = ""
        On Error GoTo ERR_TRAP
        cmd = Db.CreateCommand()
        cmd.CommandText = "SELECT * FROM [Uri_Main] WHERE [TksCode]=? ORDER BY[Date],[Index]"
        cmd.Parameters.AddWithValue("?", TksCode)
        Reader = cmd.ExecuteReader()

        ' Each row overwrites Rtn, so only the final row's value remains.
        Do Until Reader.Read = False
            Rtn = SRtrim(Reader("StaffCode"))

        Loop
        Reader.Close()


ERR_TRAP:
        DataGetLastStaff = Rtn
    End Function
    ''' <summary>
    ''' Rebuilds the ListView from D(0..DSize-1) and, when any rows exist, adds a total row with the
    ''' count under the name column and the sum of average prices under the price column.
    ''' </summary>
    Private Sub DataView()
        Dim ii As Integer
        Dim iI_Max As Integer
        Dim cnt As Integer
        Dim iRow As Integer
        Dim SA As Double
        cnt = 0
        SA = 0

        On Error GoTo ERR_TRAP
        ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
        ListView1.Items.Clear()
        iRow = 0

        If DSize > 0 Then
            For ii = 0 To DSize - 1
                With D(ii)
                    ' Each item has an empty text and 12 subitems in the order of the columns
                    ' Data_Init created, so SubItems(n) lines up with column n.
                    ListView1.Items.Add("", iRow)

                    ListView1.Items(iRow).SubItems.Add(.LastDate)

                    ' A LostDay that is empty or "0" shows as blank instead of "0日".
                    If Val(.LostDay) <> 0 Then
                        ListView1.Items(iRow).SubItems.Add(.LostDay & "日")
                    Else
                        ListView1.Items(iRow).SubItems.Add("")
                    End If


                    ' Names are shown with the code in parentheses, so a code with no name still
                    ' appears, for example "(12)".
                    ListView1.Items(iRow).SubItems.Add(Staff_GetName(.LastStaff) & "(" & .LastStaff & ")")

                    ListView1.Items(iRow).SubItems.Add(.TksCode)

                    ListView1.Items(iRow).SubItems.Add(.KarteNo)

                    '顧客名
                    ListView1.Items(iRow).SubItems.Add(.TksName)

                    '部門
                    ListView1.Items(iRow).SubItems.Add(Section_GetName(.SectionCode) & "(" & .SectionCode & ")")

                    '担当者名
                    ListView1.Items(iRow).SubItems.Add(Staff_GetName(.StaffCode) & "(" & .StaffCode & ")")

                    '性別
                    ListView1.Items(iRow).SubItems.Add(.Sex)

                    '年齢
                    If Val(.YOld) <> 0 Then
                        ListView1.Items(iRow).SubItems.Add(.YOld & "歳")
                    Else
                        ListView1.Items(iRow).SubItems.Add("")
                    End If

                    '平均単価
                    ListView1.Items(iRow).SubItems.Add(.Tanka)


                    'ID
                    ListView1.Items(iRow).SubItems.Add(.ID)

                    iRow = iRow + 1
                    cnt = cnt + 1
                    ' GetNumStr recovers a number from the display text formatted by
                    ' SetNumStringTxt before it is added to the total.
                    SA = SA + Val(GetNumStr(.Tanka))



                End With
            Next
            ' The total row fills all 12 subitems so that column indexes stay aligned with the
            ' data rows; printing and export treat it as an ordinary row.
            ListView1.Items.Add("", iRow)
            ListView1.Items(iRow).SubItems.Add("")
            ListView1.Items(iRow).SubItems.Add("")
            ListView1.Items(iRow).SubItems.Add("")

            ListView1.Items(iRow).SubItems.Add("")
            ListView1.Items(iRow).SubItems.Add("")
            ListView1.Items(iRow).SubItems.Add("**合計(" & cnt.ToString & "人)")
            ListView1.Items(iRow).SubItems.Add("")
            ListView1.Items(iRow).SubItems.Add("")
            ListView1.Items(iRow).SubItems.Add("")
            ListView1.Items(iRow).SubItems.Add("")
            ListView1.Items(iRow).SubItems.Add(SetNumStringTxt(SA.ToString))

            ListView1.Items(iRow).SubItems.Add("")


            Label4.Text = cnt.ToString & "件"
        Else
            Label4.Text = "0件"

        End If
        ListView1.EndUpdate()

        Exit Sub
ERR_TRAP:
    End Sub
    ''' <summary>
    ''' Writes the ListView to an .xls file on the desktop through late-bound Excel COM: row 1 holds
    ''' the caption and time, row 2 the headers, and each following row one list item, the total row
    ''' included.
    ''' </summary>
    Private Sub ExcelOutput()
        Dim iGyo As Integer
        Dim iretsu As Integer
        Dim iRtn As Integer

        Dim ii As Integer
        Dim pp As Integer

        Dim DataBase As String
        DataBase = ""
        DataBase = GetWriteFileName(DesktopFolder, Me.Text, "xls") 'パスをたす
        Dim iEXCEL As Object = Nothing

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

            ' The workbook file is created before Excel opens it by path.
            ExcelOutPutCreateFile(DataBase)

            iEXCEL = CreateObject("Excel.Application")

            Dim iExBook As Object
            Dim iWorkBook As Object
            Dim iSheet As Object
            Dim iSheets As Object
            Dim iWorkSheet As Object
            Dim iRange As Object

            iExBook = iEXCEL.Application
            iWorkBook = iEXCEL.Workbooks
            iSheet = iWorkBook.Open(DataBase)
            iSheets = iSheet.worksheets
            iWorkSheet = iSheets(1)
            iRange = iWorkSheet.cells

            Try
                PB2.Minimum = 0
                ' Progress is counted in ListView items; the Try guards against an invalid Maximum
                ' on an empty list.
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch
            End Try

            iGyo = 1
            iretsu = 1

            Try
                ' ii is still 0 here, so the title goes into cell (1, 1); the first index is the
                ' row and the second the column.
                iRange(iretsu, iGyo + ii) = Label2.Text & "(" & Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & "作成)"

                iretsu = iretsu + 1

                ' Starting at column 1 skips the zero-width column 0 and keeps the hidden ID
                ' column, so header cells land in sheet columns 2 to 13.
                For ii = 1 To ListView1.Columns.Count - 1
                    iRange(iretsu, iGyo + ii) = ListView1.Columns(ii).Text

                Next
                iretsu = iretsu + 1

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
                                ' An error on one row is swallowed and the remaining items are
                                ' still written.
                                iRange(iretsu, iGyo + ii) = .SubItems(ii).Text
                            Next
                        Catch

                        End Try

                    End With
                    iretsu = iretsu + 1

                    ' DoEvents lets Button14 run BunsekiStopExe; a stop keeps the rows already
                    ' written and the file is still saved.
                    System.Windows.Forms.Application.DoEvents()
                    If BunsekiStop <> 0 Then Exit For

                Next
            Catch

            End Try

            'ExcelEnd

            iExBook.DisplayAlerts = False
            iSheet.Save()
            iExBook.DisplayAlerts = True
            ' COM objects are released from the innermost range outward before Quit, then a
            ' collection runs so Excel's process can exit.
            MRComObject(iRange)
            MRComObject(iWorkSheet)
            MRComObject(iSheets)
            iSheet.Close(False)
            MRComObject(iSheet)
            MRComObject(iWorkBook)
            MRComObject(iExBook)
            iEXCEL.Quit()
            MRComObject(iEXCEL)
            iEXCEL = Nothing
            Try
                System.GC.Collect()
            Catch
            End Try

            System.Windows.Forms.Application.DoEvents()

            Panel2.Visible = False

            If BunsekiStop = 0 Then

                SX_Msgbox("デスクトップに[" & GetShortFileName(DataBase) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(DataBase) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)

            End If
        Catch ex As Exception

            ' On failure, Excel is quit without prompts and released so no hidden instance is left
            ' running.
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

    ''' <summary>
    ''' Writes the ListView to a CSV file on the desktop in the system default encoding: a quoted
    ''' header line, then one quoted line per item, the total row included.
    ''' </summary>
    Private Sub CSVOutput()

        Dim iRtn As Integer
        Dim DataBase As String
        DataBase = ""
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

            ' The writer opens in append mode, so if the file already exists the new lines go
            ' after its content.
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

            strfld = ""
            For ii = 1 To ListView1.Columns.Count - 1
                If strfld.Length > 0 Then strfld = strfld & ","
                ' Header text is wrapped in quotes without escaping; cell values below have
                ' embedded quotes doubled.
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
                        For ii = 1 To ListView1.Columns.Count - 1
                            If strfld.Length > 0 Then strfld = strfld & ","
                            ' Line breaks are removed first by CSVOutPutCC, so each record stays
                            ' on one line; a value of say "5""" becomes "5""""".
                            strfld = strfld & """" & CSVOutPutCC(.SubItems(ii).Text).Replace("""", """""") & """"
                        Next

                        sw.WriteLine(strfld)

                    End With
                Catch

                End Try

                System.Windows.Forms.Application.DoEvents()
                If BunsekiStop <> 0 Then Exit For

            Next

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
    ''' Makes text single-line for CSV: each CR becomes "、" and each LF is dropped, so "a" CR LF "b"
    ''' gives "a、b".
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
    ''' <summary>
    ''' Prints the ListView on A4 portrait paper, directly when PreViewMode is 0 and through
    ''' PrintPreviewDialog1 when it is 1, using the page state fields that PrintDocument1_PrintPage
    ''' advances.
    ''' </summary>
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

        ' Picks the printer's A4 entry; if the printer lists none, the default paper size stays.
        For Each ps In pd.PrinterSettings.PaperSizes
            If ps.Kind = pk Then
                pd.DefaultPageSettings.PaperSize = ps
            End If
        Next


        pd.DefaultPageSettings.Landscape = False

        pd.DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
        pd.DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM

        pd.PrinterSettings.Copies = 1

        ' The counters are reset before each job because the PrintPage handler carries them from
        ' page to page.
        PrnLine = 0
        PrnMax = ListView1.Items.Count
        PrnPageCount = 0

        PrnYokoLine = 2
        PrnYokoLineMax = ListView1.Columns.Count

        Select Case PreViewMode

            Case 0
                pd.Print()
            Case 1

                ' The preview window opens at its saved bounds, and its final bounds are written
                ' back to Cfg after it closes.
                With PrintPreviewDialog1
                    .StartPosition = FormStartPosition.Manual
                    .Location = New Point(Cfg.PrnPreviewWndLeft, Cfg.PrnPreviewWndTop)
                    .Size = New Size(Cfg.PrnPreviewWndWidth, Cfg.PrnPreviewWndHeight)
                    .PrintPreviewControl.Zoom = 1
                    .ShowIcon = False
                End With

                PrintPreviewDialog1.ShowDialog()

                With PrintPreviewDialog1
                    Cfg.PrnPreviewWndTop = .Location.Y
                    Cfg.PrnPreviewWndLeft = .Location.X
                    Cfg.PrnPreviewWndHeight = .Size.Height
                    Cfg.PrnPreviewWndWidth = .Size.Width

                End With

        End Select
        pd = Nothing
        Panel2.Visible = False
        ' The confirmation appears only for a direct print; the preview prints from its own
        ' dialog.
        If PreViewMode = 0 Then
            SX_Msgbox("印刷しました", 4, APPNAME)

        End If

    End Sub
    ''' <summary>
    ''' Draws one page: the caption, the time and the page number, a shaded header row with column
    ''' borders, then ListView items from PrnLine, one per line, until the line limit or the items
    ''' run out.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim g As Graphics = e.Graphics
        Dim Pn As New Pen(Color.Black, 0.2!)
        Dim fnt As New Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim fntMC As New Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim br As Brush = Brushes.Black
        Dim br2 As Brush = Brushes.Gainsboro 'WhiteSmoke
        Dim PFlag As Integer
        Dim WLine As Integer
        PFlag = 0

        g.PageUnit = GraphicsUnit.Millimeter
        e.HasMorePages = False

        Dim i As Integer
        WLine = 0
        For i = 0 To PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60) - 1


            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit For
            End If

            If PFlag = 0 Then

                PrnPageCount = PrnPageCount + 1
                Prn2g(2, 0, Me.Label2.Text, e, g, fnt, br)
                Prn2g(72, 0, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, fnt, br)

                Prn2g(80, 1, "Page = " & PrnPageCount, e, g, fnt, br)

                i = 2
                ' The shaded box and the vertical rules use the same horizontal positions as the
                ' text calls, so header cells and item cells line up.
                PrnL3gBox(1, i, 89, i + 1, e, g, fnt, br2)
                'Title
                Prn2g(2, i, "最終来店", e, g, fnt, br)
                Prn2g(11, i, "未来店", e, g, fnt, br)
                Prn2g(19, i, "最終担当", e, g, fnt, br)
                Prn2g(28, i, "コード", e, g, fnt, br)
                Prn2g(35, i, "ｶﾙﾃNo", e, g, fnt, br)
                Prn2g(42, i, "顧客名", e, g, fnt, br)
                Prn2g(59, i, "部門", e, g, fnt, br)
                Prn2g(64, i, "主担当", e, g, fnt, br)
                Prn2g(71, i, "性", e, g, fnt, br)
                Prn2g(74, i, "年齢", e, g, fnt, br)
                Prn2g(80, i, "平均単価", e, g, fnt, br)

                PrnL3g(1, i, 1, i + 1, e, g, fnt, Pn)

                PrnL3g(10, i, 10, i + 1, e, g, fnt, Pn)
                PrnL3g(18, i, 18, i + 1, e, g, fnt, Pn)
                PrnL3g(27, i, 27, i + 1, e, g, fnt, Pn)
                PrnL3g(34, i, 34, i + 1, e, g, fnt, Pn)
                PrnL3g(41, i, 41, i + 1, e, g, fnt, Pn)
                PrnL3g(58, i, 58, i + 1, e, g, fnt, Pn)
                PrnL3g(63, i, 63, i + 1, e, g, fnt, Pn)
                PrnL3g(70, i, 70, i + 1, e, g, fnt, Pn)
                PrnL3g(73, i, 73, i + 1, e, g, fnt, Pn)
                PrnL3g(79, i, 79, i + 1, e, g, fnt, Pn)

                PrnL3g(89, i, 89, i + 1, e, g, fnt, Pn)

                PrnL3g(1, i, 89, i, e, g, fnt, Pn)
                PrnL3g(1, i + 1, 89, i + 1, e, g, fnt, Pn)
                i = i + 1

                PFlag = 1
            End If
            If PrnLine < PrnMax Then

                With ListView1.Items(PrnLine)

                    Try
                        ' Each value is cut to a fixed width, right-aligned for numbers and
                        ' left-aligned for text, to fit its column.
                        Prn2g(2, i, PrnRightStr(.SubItems(1).Text, 8), e, g, fnt, br)
                        Prn2g(11, i, PrnRightStr(.SubItems(2).Text, 6), e, g, fnt, br)
                        Prn2g(19, i, PrnLeftStr(.SubItems(3).Text, 8), e, g, fnt, br)
                        Prn2g(28, i, PrnRightStr(.SubItems(4).Text, 6), e, g, fnt, br)
                        Prn2g(35, i, PrnRightStr(.SubItems(5).Text, 6), e, g, fnt, br)
                        Prn2g(42, i, PrnLeftStr(.SubItems(6).Text, 17), e, g, fnt, br)
                        Prn2g(59, i, PrnLeftStr(.SubItems(7).Text, 4), e, g, fnt, br)
                        Prn2g(64, i, PrnLeftStr(.SubItems(8).Text, 6), e, g, fnt, br)
                        Prn2g(71, i, PrnLeftStr(.SubItems(9).Text, 2), e, g, fnt, br)
                        Prn2g(74, i, PrnRightStr(.SubItems(10).Text, 5), e, g, fnt, br)
                        ' The price is reprinted from its number, so the thousands formatting
                        ' shown on screen is dropped.
                        Prn2g(80, i, PrnRightStr(Val(GetNumStr(.SubItems(11).Text)).ToString, 9), e, g, fnt, br)
                    Catch

                    End Try

                    PrnL3g(1, i, 1, i + 1, e, g, fnt, Pn)
                    PrnL3g(10, i, 10, i + 1, e, g, fnt, Pn)
                    PrnL3g(18, i, 18, i + 1, e, g, fnt, Pn)
                    PrnL3g(27, i, 27, i + 1, e, g, fnt, Pn)
                    PrnL3g(34, i, 34, i + 1, e, g, fnt, Pn)
                    PrnL3g(41, i, 41, i + 1, e, g, fnt, Pn)
                    PrnL3g(58, i, 58, i + 1, e, g, fnt, Pn)
                    PrnL3g(63, i, 63, i + 1, e, g, fnt, Pn)
                    PrnL3g(70, i, 70, i + 1, e, g, fnt, Pn)
                    PrnL3g(73, i, 73, i + 1, e, g, fnt, Pn)
                    PrnL3g(79, i, 79, i + 1, e, g, fnt, Pn)

                    PrnL3g(89, i, 89, i + 1, e, g, fnt, Pn)
                    PrnL3g(1, i + 1, 89, i + 1, e, g, fnt, Pn)

                End With
                PrnLine = PrnLine + 1
            End If
        Next
        ' More pages are requested only while items remain.
        e.HasMorePages = (PrnLine < PrnMax)


        Pn.Dispose()
        fnt.Dispose()
        fntMC.Dispose()
        ' After the last page the counters go back to their start values, so printing again from
        ' the preview starts from item 0 and page 1.
        If PrnLine >= PrnMax Then
            PrnLine = 0
            PrnPageCount = 0
            PrnYokoLine = 2
        End If


    End Sub


End Class
