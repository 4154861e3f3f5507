' Shows a list of customers whose first sale falls in a date range and who match section, staff,
' age and sex filters, and lets the user open a customer record, re-filter, print or export the
' result. The filter strings come from Cfg.Monitor2NewStr. Load sizes the window and starts
' Timer1, which runs Data_Init to build the columns and heading and then DataGet to query the
' database into D. DataView then copies D into ListView1 and adds a total row. Printing, Excel,
' CSV and DM output all read from ListView1 or D. BunsekiStop is shared by the loading and export
' loops so that a cancel request can end them.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

Public Class Wnd_Monitor2_New_List
    Private St As Integer
    Private EditFlag As Integer
    '    //ﾌｫｰﾑｷｰ
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    '    //テキストボックス再編集用
    Private TxtInitialize As Integer
    Private TxtStart As Integer
    Private TxtEnd As Integer
    Private TxtBeforeStr As String
    '-------------------------------------------------------------------------------
    '    //最後にマウスでクリックした時の色(カラム毎チェンジユーザが任意で使って下さい)
    Private wkBackColor As System.Drawing.Color
    ''' <summary>
    ''' Cancel flag for the long-running loops. DataGet, ExcelOutput and CSVOutput clear it at the
    ''' start and check it after each row, and BunsekiStopExe sets it. Those loops call DoEvents, so
    ''' a click on a cancel button can run while a loop is still working.
    ''' </summary>
    Private BunsekiStop As Integer
    ''' <summary>
    ''' Local copy of Cfg.Monitor2NewStr(0..30). It is filled on load and again after the conditions
    ''' dialog closes, and it is passed to that dialog as its starting values.
    ''' </summary>
    Private mstr(30) As String

    ''' <summary>
    ''' One output row per customer, kept as display strings. DataGet fills it and DataView reads
    ''' it. The DM output reads only TksCode.
    ''' </summary>
    Public Structure DTYPE
        Dim FirstDate As String
        Dim TksCode As String
        Dim KarteNo As String
        Dim TksName As String
        Dim SectionCode As String
        Dim StaffCode As String
        Dim Sex As String
        Dim YOld As String
        Dim LastDate As String
        Dim Tanka As String
        Dim Motive As String
        Dim MotiveMemo As String
        Dim ID As String
    End Structure
    ''' <summary>
    ''' DataGet sizes this from the COUNT query, which is an upper bound because the age and date
    ''' filters drop rows later. DSize is the number of leading entries that are actually filled, so
    ''' readers must loop only to DSize - 1.
    ''' </summary>
    Private D() As DTYPE
    Private DSize As Integer

    Private ZeiMode As Integer

    ''' <summary>
    ''' Paging state shared across PrintPage calls. PrnLine is the next ListView1 row to print,
    ''' PrnMax is the row count and PrnPageCount is the running page number. ListPrn sets them, and
    ''' PrintPage resets them after the last page.
    ''' </summary>
    Private PrnLine As Integer
    Private PrnMax As Integer
    Private PrnPageCount As Integer
    Private PrnYokoLine As Integer
    Private PrnYokoLineMax As Integer


    ''' <summary>
    ''' Saves the window geometry and column widths before the form goes away, so the next Load can
    ''' restore them.
    ''' </summary>
    Private Sub Wnd_Monitor2_New_List_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call MemSize()
    End Sub
    ''' <summary>
    ''' Saves geometry only when the window is in the Normal state, so a maximized or minimized size
    ''' never overwrites the stored one. Every column width is stored by index, including the
    ''' zero-width columns 0 and 12. Load reads back only indexes 1 to 11.
    ''' </summary>
    Private Sub MemSize()
        Try
            ' Any failure here only breaks into an attached debugger. Closing is not blocked.
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.Monitor2NewTop = Me.Top
                Cfg.Monitor2NewLeft = Me.Left
                Cfg.Monitor2NewWidth = Me.Width
                Cfg.Monitor2NewHeight = Me.Height
                Dim i As Integer
                For i = 0 To Me.ListView1.Columns.Count - 1
                    Cfg.Monitor2NewCLMSize(i) = Me.ListView1.Columns(i).Width
                Next i
            End If
            Exit Sub
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub
    ''' <summary>
    ''' KeyPreview is on, so these shortcuts work whichever control has focus. Enter and F7 open the
    ''' selected record, F1 opens output, F8 opens the conditions dialog and F9 cancels or closes.
    ''' </summary>
    Private Sub Wnd_Monitor2_New_List_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case (e.KeyCode)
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
                FunctionMenu(4)
            Case Keys.F9
                ' Shift+Ctrl+F9 re-centres the window instead of closing it. Checking both
                ' modifier bits keeps a plain F9 on the close path.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then

                    Call WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Else
        End Select
        ' Modifier state is refreshed after the action, so it reflects this key event for any
        ' later handler that reads these fields.
        Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
        Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
    End Sub
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks Enter (13) and Escape (27) as handled, so these characters do not reach the focused
    ''' control. The actions for these keys are taken in KeyDown.
    ''' </summary>
    Private Sub Wnd_Monitor2_New_List_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the modifier flags when a key is released. For example, releasing Shift leaves
    ''' KeyData without the Shift bit, so Key_Shift returns to 0.
    ''' </summary>
    Private Sub Wnd_Monitor2_New_List_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores the saved bounds, shifts a second copy of this form by 20 pixels so it does not sit
    ''' exactly on top of the first, then defers the data load to Timer1. The form can therefore
    ''' paint before the query starts.
    ''' </summary>
    Private Sub Wnd_Monitor2_New_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            Me.Location = New System.Drawing.Point(CDbl(Cfg.Monitor2NewLeft), CDbl(Cfg.Monitor2NewTop))
            Me.Size = New System.Drawing.Size(CDbl(Cfg.Monitor2NewWidth), CDbl(Cfg.Monitor2NewHeight))
            ' Looks for another open form with the same Name but a different handle. Only the
            ' first match moves this window, down and right of that form.
            For Each frm In System.Windows.Forms.Application.OpenForms
                If frm.Handle <> Me.Handle Then
                    If frm.Name = Me.Name Then
                        Me.Location = New Point(frm.Left + 20, frm.Top + 20)
                        Exit For
                    End If
                End If
            Next

            Call WindowChkCenter(Me, 1)

            TxtStart = True
            TxtEnd = True
            TxtInitialize = True

            Call SetWndTabs(Me)
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)
            Cursor = System.Windows.Forms.Cursors.Default

            ' Lets the form see key strokes before its child controls, which the KeyDown shortcuts
            ' depend on.
            Me.KeyPreview = True

            Me.Panel2.Visible = False
            Cfg.YesNo = -1

            Dim i As Integer
            ' Copies all 31 condition strings (indexes 0 to 30) so that FunctionMenu(4) can hand
            ' them to the conditions dialog.
            For i = 0 To 30
                mstr(i) = Cfg.Monitor2NewStr(i)
            Next i
            ' A 10 ms one-shot timer: Load returns and the window shows, then Timer1_Tick does the
            ' slow work.
            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Disabling the timer first makes this a single run, so the data is not reloaded every 10 ms.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

        Call Data_Init()
        Call DataGet()
    End Sub
    ''' <summary>
    ''' Rebuilds the ListView columns and the heading text from the current conditions. It must run
    ''' before DataGet and DataView, because they fill items in this exact column order.
    ''' </summary>
    Private Sub Data_Init()
        Try
            Me.Text = "新規顧客"
            PB1.Visible = False
            Panel1.Visible = True
            Me.Refresh()

            ' The column order fixes the SubItems indexes that the rest of the class uses: 1 first
            ' date, 2 code, 3 karte no, 4 name, 5 section, 6 staff, 7 sex, 8 age, 9 average price,
            ' 10 motive, 11 memo, 12 ID. Column 0 and the ID column have width 0 and stay hidden.
            ListView1.Columns.Clear()
            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True
            ListView1.Sorting = System.Windows.Forms.SortOrder.None
            ListView1.View = System.Windows.Forms.View.Details
            ListView1.MultiSelect = False
            Call Data_Init_Font_Size()
            '________________________________________________________________

            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)

            ' The heading shows the last 8 characters of the start and end values joined by "～".
            ' If both values are equal, only one of them is shown.
            Dim WK As String
            WK = RightStr(Cfg.Monitor2NewStr(1), 8) + "～" + RightStr(Cfg.Monitor2NewStr(2), 8)
            If Cfg.Monitor2NewStr(1) = Cfg.Monitor2NewStr(2) Then
                WK = RightStr(Cfg.Monitor2NewStr(1), 8)
            End If

            ' Section and staff names are added in brackets only when their Chk functions accept
            ' the stored code.
            If Section_ChkEnabled(Cfg.Monitor2NewStr(3)) = True Then
                WK = WK + "[" + Section_GetName(Cfg.Monitor2NewStr(3)) + "]"
            End If
            If Staff_ChkEnabled(Cfg.Monitor2NewStr(4)) = True Then
                WK = WK + "[" + Staff_GetName(Cfg.Monitor2NewStr(4)) + "]"
            End If
            ' Age range label. If the minimum is 20 and the maximum is 40 it reads "[年齢20歳～40歳]".
            ' With only a maximum of 40 it reads "[年齢～40歳]", and with only a minimum of 20 it
            ' reads "[年齢20歳～]".
            If Cfg.Monitor2NewStr(5).Length > 0 Or Cfg.Monitor2NewStr(6).Length > 0 Then
                WK = WK + "[年齢"
                If Cfg.Monitor2NewStr(5).Length > 0 Then
                    WK = WK + Cfg.Monitor2NewStr(5) + "歳～"
                Else
                    WK = WK + "～"
                End If
                If Cfg.Monitor2NewStr(6).Length > 0 Then
                    WK = WK + Cfg.Monitor2NewStr(6) + "歳"
                End If
                WK = WK + "]"
            End If
            '::::::::::::::::::::::::::::::::::::::::::
            Select Case Val(Cfg.Monitor2NewStr(7))
                Case 1
                    WK = WK + "[男]"
                Case 2
                    WK = WK + "[女]"
            End Select

            Label2.Text = "新規顧客リスト" + "(" + WK + ")"


            ' Widths come from the sizes that MemSize saved, by the same column index.
            ListView1.Columns.Add("初来店日", Cfg.Monitor2NewCLMSize(1), HorizontalAlignment.Right)
            ListView1.Columns.Add("コード", Cfg.Monitor2NewCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("カルテNo", Cfg.Monitor2NewCLMSize(3), HorizontalAlignment.Right)
            ListView1.Columns.Add("顧客名", Cfg.Monitor2NewCLMSize(4), HorizontalAlignment.Left)
            ListView1.Columns.Add("部門", Cfg.Monitor2NewCLMSize(5), HorizontalAlignment.Left)
            ListView1.Columns.Add("主担当", Cfg.Monitor2NewCLMSize(6), HorizontalAlignment.Left)
            ListView1.Columns.Add("性別", Cfg.Monitor2NewCLMSize(7), HorizontalAlignment.Left)
            ListView1.Columns.Add("年齢", Cfg.Monitor2NewCLMSize(8), HorizontalAlignment.Right)
            ListView1.Columns.Add("平均単価", Cfg.Monitor2NewCLMSize(9), HorizontalAlignment.Right)
            ListView1.Columns.Add("来店動機", Cfg.Monitor2NewCLMSize(10), HorizontalAlignment.Left)
            ListView1.Columns.Add("動機メモ", Cfg.Monitor2NewCLMSize(11), HorizontalAlignment.Left)
            ListView1.Columns.Add("ID", 0, HorizontalAlignment.Right)
            Button1.Text = "F7:マスタ"
            Button1.Visible = True
            ' Places the count label just right of the heading, whose width depends on the text
            ' built above.
            Label4.Left = Label2.Left + Label2.Width + 10
            Panel1.Visible = False
        Catch ex As Exception

        End Try
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Applies the list font for Cfg.FontMode values 9 to 12 only. Any other value leaves the
    ''' current font unchanged.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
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

    ''' <summary>
    ''' Buttons 3 to 6 set FontMode to 12, 11, 10 and 9 and apply it at once. Because the mode is
    ''' stored in Cfg, the same size is used the next time Data_Init runs.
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
    ''' Sets the shared cancel flag only when SX_Msgbox returns the value tested here. The running
    ''' loop notices the flag at its next row.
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
    ''' Central dispatcher for keys, buttons and double-click. 1 opens the selected customer, 2
    ''' cancels a running job or closes the form, 3 runs the chosen output, and 4 reopens the
    ''' conditions dialog and reloads. Any other index does nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim WK As String
        Select Case Index
            Case 1
                If Me.Button1.Visible = True Then
                    Try
                        ' SubItems(12) is the hidden ID column. With no selection,
                        ' SelectedItems(0) throws, and the empty Catch turns that into doing
                        ' nothing.
                        WK = ListView1.SelectedItems(0).SubItems(12).Text
                        ' Only the first 8 characters of the ID are passed on. IDs shorter than 8
                        ' characters, such as the empty ID on the total row, are skipped.
                        If WK.Length >= "00000000".Length Then
                            Call ProductMode_Wnd_Tks_Show(1, WK.Substring(0, "00000000".Length), "", "", "")
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Case 2
                ' While a progress panel is showing (Panel1 for loading, Panel2 for export), close
                ' means asking to cancel the job. Only when neither panel is showing does it close
                ' the form with Cancel.
                If Me.Panel1.Visible = True Then
                    Call BunsekiStopExe()

                ElseIf Me.Panel2.Visible = True Then
                    Call BunsekiStopExe()
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3
                Dim Dlg_OutputSel As New Wnd_UriMonitor_OutputSel

                ' Cfg.WinStr(4) holds the output type chosen in the dialog: 1 print, 2 preview, 3
                ' Excel, 4 CSV, 5 DM list. Nothing is output when DSize is 0.
                If Dlg_OutputSel.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, False) = System.Windows.Forms.DialogResult.OK Then
                    If Me.DSize > 0 Then
                        Select Case Val(Cfg.WinStr(4))
                            Case 1 'LIST
                                Call ListPrn(0)
                            Case 2 'プレビュー
                                Call ListPrn(1)

                            Case 3
                                Call ExcelOutput()

                            Case 4 'CSV
                                Call CSVOutput()

                            Case 5 'DM
                                Dim j As Integer
                                Dim i As Integer
                                Dim FLG As Integer
                                ' Builds the shared TKSDMLISTDATA list with each customer code
                                ' once. Each code from D is checked against the codes already
                                ' added. For codes A, B, A the result is A, B with a size of 2.
                                TKSDMLISTDATASize = 0
                                For i = 0 To DSize - 1
                                    FLG = 0
                                    ' FLG = True stores -1, so the test FLG = 0 below is false
                                    ' whenever a match was found.
                                    For j = 0 To TKSDMLISTDATASize - 1
                                        If TKSDMLISTDATA(j).Code = D(i).TksCode Then
                                            FLG = True
                                            Exit For
                                        End If
                                    Next j
                                    If FLG = 0 Then
                                        TKSDMLISTDATA(TKSDMLISTDATASize).Code = D(i).TksCode
                                        TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                                    End If
                                Next i
                                Dim DMLIST As New Wnd_TksDMList_List
                                Call DMLIST.Show(3)
                        End Select
                    Else
                        Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        Me.ListView1.Focus()
                    End If
                End If
            Case 4
                ' Whatever the dialog result, mstr is refreshed from Cfg afterwards. Only an OK
                ' result rebuilds the columns and re-runs the query.
                Dim wnd As New Wnd_Monitor2_New
                Dim ret As System.Windows.Forms.DialogResult

                ret = wnd.ShowDialog(Me, 1, mstr)

                If ret = System.Windows.Forms.DialogResult.OK Then
                    Call Data_Init()
                    Call DataGet()
                End If
                Dim i As Integer
                For i = 0 To 30
                    mstr(i) = Cfg.Monitor2NewStr(i)
                Next i

        End Select
    End Sub


    ''' <summary>
    ''' Lays out controls relative to the form size, with the bottom buttons 73 pixels above the
    ''' bottom edge and spaced from Button2. The step is skipped when the form is minimized, where
    ''' the sizes would go negative.
    ''' </summary>
    Private Sub Wnd_Monitor2_New_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try


            If Me.WindowState <> FormWindowState.Minimized Then
                Me.ListView1.Width = Me.Width - 39
                Me.ListView1.Height = Me.Height - 100

                Me.Button7.Top = Me.Height - 73
                Me.Button7.Left = 12

                Me.Button2.Top = Me.Height - 73
                Me.Button2.Left = Me.Width - 131

                Me.Button10.Top = Me.Height - 73
                Me.Button10.Left = Me.Button2.Left - (73)

                Me.Button1.Top = Me.Height - 73
                Me.Button1.Left = Me.Button2.Left - (159)

                ' Panel1 is the loading overlay and covers the whole form. PB1 and Label1 are
                ' centred vertically inside it.
                Me.Panel1.Top = 0
                Me.Panel1.Left = 0
                Me.Panel1.Width = Me.Width
                Me.Panel1.Height = Me.Height


                Me.PB1.Location = New System.Drawing.Point(13, (Me.Height / 2) - 13)
                Me.PB1.Width = Me.Panel1.Width - 39
                Me.Label1.Location = New System.Drawing.Point(Me.Panel1.Width / 2 - Me.Label1.Width / 2, Me.PB1.Top - (Me.Label1.Height * (2)))

                Me.Button9.Top = Me.Panel1.Height - 81
                Me.Button9.Left = Me.Panel1.Width - 125

                Me.Button6.Top = 7
                Me.Button6.Left = Me.Button2.Left + Me.Button2.Width + Me.Button6.Width - 77

                Me.Button5.Top = Me.Button6.Top
                Me.Button5.Left = Me.Button6.Left - (40)
                Me.Button4.Top = Me.Button6.Top
                Me.Button4.Left = Me.Button6.Left - (80)
                Me.Button3.Top = Me.Button6.Top
                Me.Button3.Left = Me.Button6.Left - (120)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads matching customers into D. A COUNT query with the same WHERE clause sizes D and the
    ''' progress bar. The main query is then read row by row, applying the age filter, then looking
    ''' up the earliest sale date for the date-range filter. At the end, DataView shows what was
    ''' kept. A cancel closes the form after a message.
    ''' </summary>
    Private Sub DataGet()
        Dim i As Integer
        Dim cm As Data.OleDb.OleDbCommand
        Dim dr As Data.OleDb.OleDbDataReader = Nothing
        Dim TrustDate As String

        Dim KBN As Integer
        Dim ROW As Integer


        ' Assigning False to the Integer field stores 0. Later checks treat any non-zero value as
        ' a cancel.
        BunsekiStop = False
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Try
            DSize = 0
            ' Section and staff values are added as "?" placeholders, and the values are kept in
            ' WHEREPRM in the same order. OleDb binds parameters by position, so the order of the
            ' clauses and the list order must match.
            Dim WHERESQL As String = ""
            Dim WHEREPRM As New List(Of String)
            If Cfg.Monitor2NewStr(3).Length > 0 Then
                If WHERESQL.Length > 0 Then
                    WHERESQL = WHERESQL + " AND "
                End If
                WHERESQL = WHERESQL + "[SectionCode]=?"
                WHEREPRM.Add(Cfg.Monitor2NewStr(3))
            End If
            If Cfg.Monitor2NewStr(4).Length > 0 Then
                If WHERESQL.Length > 0 Then
                    WHERESQL = WHERESQL + " AND "
                End If
                WHERESQL = WHERESQL + "[StaffCode]=?"
                WHEREPRM.Add(Cfg.Monitor2NewStr(4))
            End If
            ' Sex uses a literal value rather than a parameter, so WHEREPRM stays in step with
            ' only the section and staff placeholders.
            Select Case Val(Cfg.Monitor2NewStr(7))
                Case 1
                    If WHERESQL.Length > 0 Then
                        WHERESQL = WHERESQL + " AND "
                    End If
                    WHERESQL = WHERESQL + "[Sex]='1'"
                Case 2
                    If WHERESQL.Length > 0 Then
                        WHERESQL = WHERESQL + " AND "
                    End If
                    WHERESQL = WHERESQL + "[Sex]='2'"
            End Select
            If WHERESQL.Length > 0 Then
                WHERESQL = " WHERE " + WHERESQL
            End If


            ' Counts the rows that the main query will return before the age and date filters. The
            ' same parameters are bound again in the same order.
            cm = New Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM [Tks]" + WHERESQL, Db)
            For Each PRM As String In WHEREPRM
                cm.Parameters.AddWithValue("?", PRM)
            Next
            ROW = CLng(cm.ExecuteScalar)

            If ROW > 0 Then
                ' ReDim D(ROW) gives ROW + 1 slots, so even if every row passes, DSize stays
                ' within bounds.
                ReDim D(ROW)

                i = 0
                PB1.Minimum = 0
                ' The progress bar runs from 0 to ROW - 1, one step per row read, whether the row
                ' is kept or not.
                PB1.Maximum = ROW - 1
                PB1.Value = i
                PB1.Visible = True
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()

                cm = Db.CreateCommand
                ' Rows come back in ascending FirstDate, then CODEINDEX order, and the list keeps
                ' that order.
                cm.CommandText = "SELECT * FROM [Tks] " + WHERESQL + " ORDER BY [FirstDate],[CODEINDEX]"
                For Each PRM As String In WHEREPRM
                    cm.Parameters.AddWithValue("?", PRM)
                Next
                dr = cm.ExecuteReader
                Do While dr.Read
                    ' Guards against the reader returning more rows than were counted, so the
                    ' progress value never goes past Maximum.
                    If i <= PB1.Maximum Then
                        PB1.Value = i

                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    KBN = 0
                    ' KBN = -1 means excluded by age. For example, with a minimum of 20 and a
                    ' maximum of 40, an age of 45 fails the second test and the row is dropped. An
                    ' empty bound is not checked. Val turns a non-numeric age into 0.
                    If Cfg.Monitor2NewStr(5).Length > 0 Or Cfg.Monitor2NewStr(6).Length > 0 Then
                        TrustDate = Tks_GetYearsOld2(SRtrim(dr("Code")))
                        If Cfg.Monitor2NewStr(5).Length > 0 Then

                            ' Compares as numbers through Val, not as strings, so "9" is less than
                            ' "10".
                            If Val(Cfg.Monitor2NewStr(5)) > Val(TrustDate) Then
                                KBN = -1
                            End If
                        End If
                        If Cfg.Monitor2NewStr(6).Length > 0 Then
                            If Val(Cfg.Monitor2NewStr(6)) < Val(TrustDate) Then
                                KBN = -1
                            End If
                        End If
                    End If
                    ' Starts with one empty slot, so LastDateAry(0) can be read below even when
                    ' the lookup fails.
                    Dim LastDateAry(0) As String
                    If KBN = 0 Then
                        Try

                            Using TmpTbl As New DataTable
                                Using cmTmpTbl As Data.OleDb.OleDbCommand = Db.CreateCommand
                                    Using da As Data.OleDb.OleDbDataAdapter = New Data.OleDb.OleDbDataAdapter(cmTmpTbl)
                                        ' Sales dates are read in ascending order, so element 0 is
                                        ' the customer's earliest sale. That date is used both for
                                        ' the range test and as FirstDate.
                                        cmTmpTbl.CommandText = "SELECT [Date] FROM [Uri_Sub] WHERE [TksCode]=? ORDER BY [Date],[Index]"
                                        cmTmpTbl.Parameters.AddWithValue("?", SRtrim(dr("Code")))
                                        da.Fill(TmpTbl)
                                        ' This gives Count + 1 slots, with the last one left
                                        ' Nothing. With no sales, element 0 is Nothing.
                                        ReDim LastDateAry(TmpTbl.Rows.Count)
                                        Dim ROWCNT As Integer
                                        ROWCNT = 0


                                        For Each dtrow As DataRow In TmpTbl.Rows
                                            LastDateAry(ROWCNT) = SRtrim(dtrow("Date"))
                                            ROWCNT = ROWCNT + 1
                                        Next

                                    End Using
                                End Using
                            End Using

                        Catch ex As Exception

                        End Try
                        ' The dates are compared as strings, which matches chronological order
                        ' only when both sides use the same fixed-width format. VB treats Nothing
                        ' as an empty string, so a customer with no sales fails the test whenever
                        ' a start bound is set.
                        If LastDateAry.Length > 0 Then


                            If Cfg.Monitor2NewStr(1).Length > 0 Then
                                ' KBN = 1 means the first sale is before the start or after the
                                ' end. Either bound can be empty, which leaves that side open.
                                If Cfg.Monitor2NewStr(1) > LastDateAry(0) Then
                                    KBN = 1
                                End If
                            End If
                            If Cfg.Monitor2NewStr(2).Length > 0 Then
                                If Cfg.Monitor2NewStr(2) < LastDateAry(0) Then
                                    KBN = 1
                                End If
                            End If
                        End If
                    End If
                    ' Only rows that passed both filters are stored, at index DSize, which then
                    ' advances.
                    If KBN = 0 Then
                        With D(DSize)
                            .FirstDate = LastDateAry(0)
                            .TksCode = SRtrim(dr("Code"))

                            ' When Resign is anything other than 1, the karte column shows the
                            ' marker text instead of KarteCode.
                            If Val(SRtrim(dr("Resign"))) <> 1 Then
                                .KarteNo = "[失客]"
                            Else
                                .KarteNo = SRtrim(dr("KarteCode"))
                            End If
                            .TksName = SRtrim(dr("Name"))
                            Select Case Val(SRtrim(dr("Sex")))
                                Case 1
                                    .Sex = "男"
                                Case 2
                                    .Sex = "女"
                                Case Else
                                    .Sex = ""
                            End Select

                            .SectionCode = SRtrim(dr("SectionCode"))
                            .StaffCode = SRtrim(dr("StaffCode"))
                            .YOld = Tks_GetYearsOld2(SRtrim(dr("Code")))
                            .LastDate = SRtrim(dr("LastDate"))
                            .Motive = SRtrim(dr("MotiveCode"))
                            .MotiveMemo = SRtrim(dr("MotiveMemo"))
                            ' The average price is truncated to an integer by CInt(Val(...)) and
                            ' then formatted. DataView undoes the formatting with GetNumStr when
                            ' it sums the prices.
                            .Tanka = SetNumStringTxt(CInt(Val(SRtrim(dr("AveTanka")))).ToString)
                            .ID = SRtrim(dr("Index"))
                        End With
                        DSize = DSize + 1
                    End If
                    i = i + 1
                    ' Checked after each row, because DoEvents above lets a cancel click run
                    ' inside this loop.
                    If BunsekiStop Then
                        Exit Do
                    End If
                Loop
                dr.Close()
            End If
        Catch ex As Exception
            Call SX_Msgbox("エラーが発生しました" + Chr(13) + Err.Description, 8, APPNAME)
            If dr IsNot Nothing Then dr.Close()
        End Try
        ' Runs even after an error, so the list shows whatever was loaded before the failure.
        Call DataView()
        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Me.ListView1.Focus()
        Me.ActiveControl = ListView1
        ' After a cancel, the partial list is shown, then the message appears and the form closes.
        If BunsekiStop Then
            Call SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from D[0..DSize-1] in column order and adds one total row. The total row
    ''' shows the head count under the name column and the price sum under the average price column.
    ''' The count label excludes the total row.
    ''' </summary>
    Private Sub DataView()
        Dim i As Integer
        Dim c As Integer
        Dim SINCOUNT As Integer = 0
        Dim SINSum As Double = 0
        Try
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()
            c = 0
            If DSize > 0 Then
                For i = 0 To DSize - 1
                    With D(i)
                        ListView1.Items.Add("", c)
                        ListView1.Items(c).SubItems.Add(.FirstDate)
                        ListView1.Items(c).SubItems.Add(.TksCode)
                        ListView1.Items(c).SubItems.Add(.KarteNo)
                        ListView1.Items(c).SubItems.Add(.TksName)
                        ListView1.Items(c).SubItems.Add(Section_GetName(.SectionCode) + "(" + .SectionCode + ")")
                        ListView1.Items(c).SubItems.Add(Staff_GetName(.StaffCode) + "(" + .StaffCode + ")")
                        ListView1.Items(c).SubItems.Add(.Sex)
                        If Val(.YOld) <> 0 Then
                            ListView1.Items(c).SubItems.Add(.YOld + "歳")
                        Else
                            ListView1.Items(c).SubItems.Add("")
                        End If
                        ListView1.Items(c).SubItems.Add(.Tanka)
                        ListView1.Items(c).SubItems.Add(TksMotive_GetName(.Motive))
                        ListView1.Items(c).SubItems.Add(.MotiveMemo)
                        ListView1.Items(c).SubItems.Add(.ID)
                        c = c + 1
                        SINCOUNT = SINCOUNT + 1
                        SINSum = SINSum + Val(GetNumStr(.Tanka))
                    End With
                Next i
                ' The total row leaves SubItems(12) empty, so FunctionMenu(1) does nothing on it.
                ' It is still counted as a row by the print and export loops.
                ListView1.Items.Add("", c)
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add("**合計(" + SINCOUNT.ToString + "人)")
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add(SetNumStringTxt(SINSum.ToString))
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add("")
                ListView1.Items(c).SubItems.Add("")
                c = c + 1
                Label4.Text = SINCOUNT.ToString + "件"

            Else
                Label4.Text = "0件"
            End If
            ListView1.EndUpdate()
            Exit Sub
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Exports every ListView row through Excel automation into a new file on the desktop, with a
    ''' title line and a header row. Panel2 shows progress and offers cancel. The COM objects are
    ''' released in reverse order and Excel is quit on both the normal and the error path.
    ''' </summary>
    Private Sub ExcelOutput()
        Dim i As Integer
        Dim j As Integer

        Dim WritePathFileName As String = ""

        ' The file name is taken from the window title with an .xls extension. The
        ' ExcelOutPutCreateFile call below creates it before Excel opens it.
        WritePathFileName = GetWriteFileName(DesktopFolder, Me.Text, "xls")
        Dim objApp As Object = Nothing

        Try
            Label5.Text = "出力中・・・"

            BunsekiStop = False
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = Me.Height / 2 - (Panel2.Height / 2)
            Panel2.Left = Me.Width / 2 - (Panel2.Width / 2)
            Panel2.Visible = True
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ExcelOutPutCreateFile(WritePathFileName)

            Dim objExcel
            Dim objBooks
            Dim objBook
            Dim objSheets
            Dim objSheet
            Dim objCells

            ' Late-bound COM through CreateObject. Every object kept in a variable here is
            ' released with MRComObject further down, so no Excel process is left running.
            objApp = CreateObject("Excel.Application")
            objExcel = objApp.Application
            objBooks = objApp.Workbooks
            objBook = objBooks.Open(WritePathFileName)
            objSheets = objBook.worksheets
            objSheet = objSheets(1)
            objCells = objSheet.cells

            Try
                PB2.Minimum = 0
                ' The bar has one step per ListView row, including the total row.
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try


            Dim RowCell As Integer
            Dim RoweCell As Integer
            RoweCell = 1
            RowCell = 1
            Try
                ' j is still 0 here, so the title and timestamp go into cell (1,1). The headers
                ' and data start at column 2, because j starts at 1 to skip the hidden column 0.
                objCells(RoweCell, RowCell + j) = Label2.Text + "(" + DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") + "作成)"

                RoweCell = RoweCell + 1
                ' Row 2 holds the column headers. Data starts in row 3, one sheet row per ListView
                ' item.
                For j = 1 To ListView1.Columns.Count - 1
                    objCells(RoweCell, RowCell + j) = ListView1.Columns(j).Text
                Next j

                RoweCell = RoweCell + 1
                For i = 0 To ListView1.Items.Count - 1
                    Try
                        If PB2.Value < PB2.Maximum Then PB2.Value = PB2.Value + 1
                    Catch ex As Exception

                    End Try
                    With ListView1.Items(i)

                        Try
                            For j = 1 To ListView1.Columns.Count - 1
                                objCells(RoweCell, RowCell + j) = .SubItems(j).Text
                            Next j
                        Catch ex As Exception

                        End Try
                    End With
                    System.Windows.Forms.Application.DoEvents()
                    ' After a cancel, the rows written so far are still saved below, and the
                    ' message says that the file was made and then stopped.
                    If BunsekiStop Then
                        Exit For
                    End If
                    RoweCell = RoweCell + 1


                Next i

            Catch ex As Exception

            End Try


            ' Turns off alerts so Save does not prompt, then restores them.
            objExcel.DisplayAlerts = False
            objBook.Save()
            objExcel.DisplayAlerts = True

            ' Releases in the reverse order of creation: cells, sheet, sheets, then the book is
            ' closed without saving again, then books and the application. Quit comes before the
            ' final release.
            Call MRComObject(objCells)
            Call MRComObject(objSheet)
            Call MRComObject(objSheets)

            objBook.Close(False)
            Call MRComObject(objBook)

            Call MRComObject(objBooks)

            Call MRComObject(objExcel)
            objApp.Quit()
            Call MRComObject(objApp)
            objApp = Nothing

            Try
                GC.Collect()
            Catch ex As Exception

            End Try
            System.Windows.Forms.Application.DoEvents()

            Panel2.Visible = False
            If BunsekiStop = False Then
                Call SX_Msgbox("デスクトップに[" + GetShortFileName(WritePathFileName) + "]を作成しました", 4, APPNAME)
            Else
                Call SX_Msgbox("デスクトップに[" + GetShortFileName(WritePathFileName) + "]を作成しました" + Chr(13) + "(中止しました)", 4, APPNAME)
            End If
            Exit Sub

        Catch ex As Exception
            ' On failure, quits Excel without prompts so the process does not stay open, then
            ' shows the error message.
            If objApp IsNot Nothing Then
                Try
                    objApp.DisplayAlerts = False
                    objApp.Quit()
                    Call MRComObject(objApp)
                    GC.Collect()
                Catch
                End Try
            End If
            Call SX_Msgbox(ex.Message, 4, APPNAME)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every ListView row from column 1 onward as quoted CSV to a desktop file, with a
    ''' header line first. Panel2 shows progress and allows cancel, and a partial file is kept after
    ''' a cancel.
    ''' </summary>
    Private Sub CSVOutput()
        Dim i As Integer
        Dim j As Integer
        Dim Value As String
        Dim WritePathFileName As String = ""

        WritePathFileName = GetWriteFileName(DesktopFolder, Me.Text, "csv")

        Try
            Label5.Text = "出力中・・・"

            BunsekiStop = False
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = Me.Height / 2 - (Panel2.Height / 2)
            Panel2.Left = Me.Width / 2 - (Panel2.Width / 2)
            Panel2.Visible = True
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' Opened for append with the system default encoding. If GetWriteFileName returns an
            ' existing path, the rows are added to the end of that file.
            Dim objStreamW As New System.IO.StreamWriter(WritePathFileName, True, System.Text.Encoding.Default)
            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try


            Value = ""
            For j = 1 To ListView1.Columns.Count - 1
                If Value.Length > 0 Then
                    Value = Value + ","
                End If
                ' Headers are wrapped in quotes without escaping. Data cells are escaped below.
                Value = Value + Chr(34) + ListView1.Columns(j).Text + Chr(34)
            Next j
            objStreamW.WriteLine(Value)

            For i = 0 To ListView1.Items.Count - 1
                Try
                    If PB2.Value < PB2.Maximum Then PB2.Value = PB2.Value + 1
                Catch ex As Exception

                End Try
                Try
                    With ListView1.Items(i)
                        Value = ""
                        For j = 1 To ListView1.Columns.Count - 1
                            If Value.Length > 0 Then
                                Value = Value + ","
                            End If
                            ' Each cell has its line breaks removed by CSVOutPutCC and each quote
                            ' doubled. For example, He said "hi" becomes "He said ""hi""".
                            Value = Value + Chr(34) + CSVOutPutCC(.SubItems(j).Text).Replace(Chr(34), Chr(34) + Chr(34)) + Chr(34)
                        Next j
                        objStreamW.WriteLine(Value)
                    End With
                Catch ex As Exception

                End Try
                System.Windows.Forms.Application.DoEvents()
                If BunsekiStop Then
                    Exit For
                End If
            Next i
            objStreamW.Close()

            Panel2.Visible = False
            If BunsekiStop = False Then
                Call SX_Msgbox("デスクトップに[" + GetShortFileName(WritePathFileName) + "]を作成しました", 4, APPNAME)
            Else
                Call SX_Msgbox("デスクトップに[" + GetShortFileName(WritePathFileName) + "]を作成しました" + Chr(13) + "(中止しました)", 4, APPNAME)
            End If
            Exit Sub

        Catch ex As Exception
            Call SX_Msgbox("CSV作成エラー" + Chr(13) + ex.Message, 8, APPNAME)
        End Try
    End Sub
    ''' <summary>
    ''' Turns a cell into one line. Each CR becomes "、" and each LF is dropped, so a CRLF pair
    ''' becomes a single "、". For example, "a" CR LF "b" becomes "a、b".
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim i As Integer
        Dim WK As String
        Dim RET As String = ""
        For i = 0 To Str.Length - 1
            WK = Str.Substring(i, 1)
            Select Case WK
                Case vbCr
                    RET = RET + "、"
                Case vbLf

                Case Else
                    RET = RET + WK
            End Select
        Next i
        CSVOutPutCC = RET
    End Function
    ''' <summary>
    ''' Prepares PrintDocument1 on A4 portrait with the configured printer and margins, resets the
    ''' paging state, then prints directly (0) or opens a preview (1). PrintPage does the drawing.
    ''' </summary>
    Private Sub ListPrn(ByVal PreViewMode As Integer)

        Label5.Text = "印刷中・・・"

        Button14.Visible = False
        PB2.Visible = False
        Panel2.Top = Me.Height / 2 - (Panel2.Height / 2)
        Panel2.Left = Me.Width / 2 - (Panel2.Width / 2)
        Panel2.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Dim ps As System.Drawing.Printing.PaperSize
        Dim pKind As System.Drawing.Printing.PaperKind
        With PrintDocument1
            .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)
            pKind = PaperKind.A4
            'A4の用紙設定を探す
            For Each ps In .PrinterSettings.PaperSizes
                ' If the printer lists more than one A4 entry, the last one found is used. If none
                ' is listed, the default paper size stays.
                If ps.Kind = pKind Then
                    .DefaultPageSettings.PaperSize = ps
                End If
            Next
            .DefaultPageSettings.Landscape = False
            .DefaultPageSettings.Margins.Top = CDbl(Cfg.PrnPublicTopM)
            .DefaultPageSettings.Margins.Left = CDbl(Cfg.PrnPublicLeftM)
            .PrinterSettings.Copies = 1
        End With
        ' Must be reset before each job, because PrintPage reads and advances these fields across
        ' its calls.
        PrnLine = 0
        PrnMax = Me.ListView1.Items.Count
        PrnPageCount = 0
        PrnYokoLine = 2
        PrnYokoLineMax = Me.ListView1.Columns.Count

        ' Only mode 0 shows the "printed" message. The preview window's position and size are
        ' saved back to Cfg after it closes.
        Select Case PreViewMode
            Case 0
                PrintDocument1.Print()
            Case 1
                With PrintPreviewDialog1
                    .StartPosition = FormStartPosition.Manual
                    .Location = New Point(CDbl(Cfg.PrnPreviewWndLeft), CDbl(Cfg.PrnPreviewWndTop))
                    .Size = New Size(CDbl(Cfg.PrnPreviewWndWidth), CDbl(Cfg.PrnPreviewWndHeight))
                    .PrintPreviewControl.Zoom = 1.0#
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
        Panel2.Visible = False

        If PreViewMode = 0 Then
            Call SX_Msgbox("印刷しました", 4, APPNAME)
        End If
    End Sub

    ''' <summary>
    ''' Called once per page. It draws a header on each page, then one ListView row per line until
    ''' the line limit, in millimetre units through the Prn helpers. PrnLine carries over between
    ''' calls, and HasMorePages asks for another call while rows remain. The memo and ID columns are
    ''' not printed.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Dim objPen As New Pen(System.Drawing.Color.Black, 0.2F)
        Dim pFont As Font = New Font(Cfg.PrnGothicFontName, CSng(PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12)))
        Dim pFont2 As Font = New Font(Cfg.PrnMincyoFontName, CSng(PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12)))
        Dim Brs As Brush = System.Drawing.Brushes.Black
        Dim BrsG As Brush = System.Drawing.Brushes.Gainsboro
        Dim FlgTitle As Integer = 0

        Dim n As Integer
        Dim H As Integer
        With g
            .PageUnit = GraphicsUnit.Millimeter
            e.HasMorePages = False
            H = 0
            n = 0
            Do While H < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)
                If PrnLine < PrnMax Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                    Exit Do
                End If
                ' The header is drawn once per page: the title, timestamp and page number, then a
                ' shaded header row with the column dividers at the x positions used for the data
                ' lines.
                If FlgTitle = 0 Then

                    PrnPageCount = PrnPageCount + 1

                    Prn2g(2, 0, Label2.Text, e, g, pFont, Brs)
                    Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, pFont, Brs)
                    Prn2g(80, 1, "Page = " + CStr(PrnPageCount), e, g, pFont, Brs)
                    H = 2
                    PrnL3gBox(1, H, 89, H + 1, e, g, pFont, BrsG)
                    Prn2g(2, H, "初来店日", e, g, pFont, Brs)
                    Prn2g(11, H, "コード", e, g, pFont, Brs)
                    Prn2g(18, H, "ｶﾙﾃNo", e, g, pFont, Brs)
                    Prn2g(25, H, "顧客名", e, g, pFont, Brs)
                    Prn2g(42, H, "部門", e, g, pFont, Brs)
                    Prn2g(49, H, "主担当", e, g, pFont, Brs)
                    Prn2g(58, H, "性", e, g, pFont, Brs)
                    Prn2g(61, H, "年齢", e, g, pFont, Brs)
                    Prn2g(67, H, "平均単価", e, g, pFont, Brs)
                    Prn2g(77, H, "来店動機", e, g, pFont, Brs)

                    PrnL3g(1, H, 1, H + 1, e, g, pFont, objPen)
                    PrnL3g(10, H, 10, H + 1, e, g, pFont, objPen)
                    PrnL3g(17, H, 17, H + 1, e, g, pFont, objPen)
                    PrnL3g(24, H, 24, H + 1, e, g, pFont, objPen)
                    PrnL3g(41, H, 41, H + 1, e, g, pFont, objPen)
                    PrnL3g(48, H, 48, H + 1, e, g, pFont, objPen)
                    PrnL3g(57, H, 57, H + 1, e, g, pFont, objPen)
                    PrnL3g(60, H, 60, H + 1, e, g, pFont, objPen)
                    PrnL3g(66, H, 66, H + 1, e, g, pFont, objPen)
                    PrnL3g(76, H, 76, H + 1, e, g, pFont, objPen)

                    PrnL3g(89, H, 89, H + 1, e, g, pFont, objPen)

                    PrnL3g(1, H, 89, H, e, g, pFont, objPen)
                    PrnL3g(1, H + 1, 89, H + 1, e, g, pFont, objPen)

                    H = H + 1
                    FlgTitle = 1
                End If
                ' The total row from DataView is printed like any other row, as the last line.
                If PrnLine < PrnMax Then
                    With ListView1.Items(PrnLine)
                        Try
                            Prn2g(2, H, PrnRightStr(.SubItems(1).Text, 8), e, g, pFont, Brs)
                            Prn2g(11, H, PrnRightStr(.SubItems(2).Text, 6), e, g, pFont, Brs)
                            Prn2g(18, H, PrnRightStr(.SubItems(3).Text, 6), e, g, pFont, Brs)
                            Prn2g(25, H, PrnLeftStr(.SubItems(4).Text, 17), e, g, pFont, Brs)
                            Prn2g(42, H, PrnLeftStr(.SubItems(5).Text, 6), e, g, pFont, Brs)
                            Prn2g(49, H, PrnLeftStr(.SubItems(6).Text, 8), e, g, pFont, Brs)
                            Prn2g(58, H, PrnLeftStr(.SubItems(7).Text, 2), e, g, pFont, Brs)
                            Prn2g(61, H, PrnRightStr(.SubItems(8).Text, 5), e, g, pFont, Brs)
                            ' The average price is printed as a plain number, with the formatting
                            ' removed by GetNumStr and Val, and right-aligned in 8 characters.
                            Prn2g(67, H, PrnRightStr(Val(GetNumStr(.SubItems(9).Text)).ToString, 8), e, g, pFont, Brs)
                            Prn2g(77, H, PrnLeftStr(StrConv(.SubItems(10).Text, VbStrConv.Narrow), 12), e, g, pFont, Brs)
                        Catch ex As Exception

                        End Try

                        PrnL3g(1, H, 1, H + 1, e, g, pFont, objPen)
                        PrnL3g(10, H, 10, H + 1, e, g, pFont, objPen)
                        PrnL3g(17, H, 17, H + 1, e, g, pFont, objPen)
                        PrnL3g(24, H, 24, H + 1, e, g, pFont, objPen)
                        PrnL3g(41, H, 41, H + 1, e, g, pFont, objPen)
                        PrnL3g(48, H, 48, H + 1, e, g, pFont, objPen)
                        PrnL3g(57, H, 57, H + 1, e, g, pFont, objPen)
                        PrnL3g(60, H, 60, H + 1, e, g, pFont, objPen)
                        PrnL3g(66, H, 66, H + 1, e, g, pFont, objPen)
                        PrnL3g(76, H, 76, H + 1, e, g, pFont, objPen)
                        PrnL3g(89, H, 89, H + 1, e, g, pFont, objPen)
                        PrnL3g(1, H + 1, 89, H + 1, e, g, pFont, objPen)

                    End With
                    PrnLine = PrnLine + 1
                End If
                H = H + 1
            Loop
            ' The final decision on another page rests only on whether unprinted rows remain. The
            ' loop can end on the line limit while HasMorePages is still True.
            e.HasMorePages = (PrnLine < PrnMax)
            objPen.Dispose()

            pFont.Dispose()
            pFont2.Dispose()

            ' After the last page, the paging state is reset, so printing again from the preview
            ' starts from row 0 and page 1.
            If PrnLine >= PrnMax Then
                PrnLine = 0
                PrnPageCount = 0
                PrnYokoLine = 2
            End If
        End With

    End Sub
End Class
