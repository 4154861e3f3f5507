' Shows a ranking of staff by sales amount or by receipt count over a filtered set of sales
' records, and exports that ranking to a printer, a print preview, an Excel workbook or a CSV file
' on the desktop. The filter settings live in Cfg.Monitor3StaffStr. Entries 1 to 4 (date range,
' section, staff) go into the SQL WHERE clause, and entries 5 to 9 (age range, sex, customer
' class, item class) are checked record by record; entry 10 picks the ranking order and entry 11
' limits the rows shown. Loading starts a one-shot timer that runs Data_Init and then DataGet,
' which aggregates into the D array, sorts it with DataSort and fills ListView1 through DataView.
' Each export reads back from ListView1 rather than from D, so it holds exactly the shown rows
' plus the totals row. The long loops poll BunsekiStop, which the close button sets after
' confirmation while a progress panel is visible.
Option Strict Off
Option Explicit On

Public Class Wnd_Monitor3_Staff_List

    Dim St As Integer          'テキストボックスにセット中:1 解除:0
    Dim EditFlag As Integer

    ''' <summary>
    ''' Modifier flags, 1 when the key is held and 0 otherwise, recomputed from KeyData on every
    ''' KeyDown and KeyUp.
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
    ''' Stop request shared by DataGet, ExcelOutput and CSVOutput: 0 means continue, any other value
    ''' makes their loops exit after the current record or row; each of them resets it to 0 when it
    ''' starts.
    ''' </summary>
    Dim BunsekiStop As Integer

    ''' <summary>
    ''' Working copy of the 31 filter strings (indices 0 to 30), passed to the condition dialog in
    ''' FunctionMenu case 4 and reloaded from Cfg.Monitor3StaffStr at load and after that dialog
    ''' closes.
    ''' </summary>
    Dim mstr(30) As String

    ''' <summary>
    ''' One aggregate per staff code: Ninzu counts accepted records, Kingaku sums their amounts, P
    ''' is the share percentage filled in by DataView, and SortIndex1 is the string key DataSort
    ''' orders by.
    ''' </summary>
    Public Structure DTYPE
        Dim SortIndex1 As String
        '－－－－－－－－－－－－－－－－－－－－－－
        Dim StaffCode As String
        Dim StaffName As String
        Dim Ninzu As Integer
        Dim Kingaku As Double
        Dim P As Double
        Dim ID As String
    End Structure
    ''' <summary>
    ''' Only entries 0 to DSize-1 are in use; DataGet resets DSize to 0 on every run and, when any
    ''' record matches, reallocates D with indices 0 to 100000.
    ''' </summary>
    Dim D() As DTYPE
    Dim DSize As Integer

    Dim ZeiMode As Integer                     '0:外税 1:内税

    '１－２．印刷－汎用．罫線印刷
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    Dim PrnLine As Integer                        '行カウンタ
    Dim PrnMax As Integer                         '最終行カウンタ
    Dim PrnPageCount As Integer                '改頁カウンタ
    Dim PrnYokoLine As Integer                  '横の行目カウンタ
    Dim PrnYokoLineMax As Integer        '一行中の項目数

    ''' <summary>
    ''' Keeps the window bounds and column widths in Cfg so the next open restores them.
    ''' </summary>
    Private Sub Wnd_Monitor3_Staff_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '終了時のサイズ保存

        Call MemSize()
    End Sub

    ''' <summary>
    ''' Saves only in the Normal state, so the stored size stays the restored size and not a
    ''' maximised or minimised one; widths are stored by column index, including the zero-width
    ''' first column and the ID column. Any exception is swallowed, and execution stops in the
    ''' debugger when one is attached.
    ''' </summary>
    Private Sub MemSize()

        Try
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.Monitor3StaffTop = Me.Top
                Cfg.Monitor3StaffLeft = Me.Left
                Cfg.Monitor3StaffWidth = Me.Width
                Cfg.Monitor3StaffHeight = Me.Height
                For i As Integer = 0 To ListView1.Columns.Count - 1
                    Cfg.Monitor3StaffCLMSize(i) = ListView1.Columns(i).Width
                Next
            End If
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub

    ''' <summary>
    ''' With KeyPreview on, the form sees keys before ListView1 does. Enter and F7 go to menu 1, F1
    ''' to output (3), F6 to 7, F8 to the condition dialog (4) and F9 to close-or-stop (2); the
    ''' other listed keys do nothing.
    ''' </summary>
    Private Sub Wnd_Monitor3_Staff_List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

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
                ' Shift+Ctrl+F9 recentres the window through WindowSetCenter_List instead of
                ' closing it; both modifier bits must be present in KeyData.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Keys.F10

            Case Keys.F11

            Case Keys.F12

        End Select

        'Shift,Altボタンチェック
        Key_Shift = 0
        ' The modifier flags are recorded after the key has been dispatched.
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
            Dim I As Integer
            I = Index
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Marks the Enter (13) and Escape (27) characters as handled, so with KeyPreview on they are
    ''' not passed to the focused control as characters.
    ''' </summary>
    Private Sub Wnd_Monitor3_Staff_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the same three flags from the KeyData of the released key.
    ''' </summary>
    Private Sub Wnd_Monitor3_Staff_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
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
    ''' Restores the saved bounds, applies the common window setup and copies the filter strings.
    ''' The data query itself is deferred to Timer1 so the window is drawn first.
    ''' </summary>
    Private Sub Wnd_Monitor3_Staff_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            Me.Location = New Point(Cfg.Monitor3StaffLeft, Cfg.Monitor3StaffTop)
            Me.Size = New Size(Cfg.Monitor3StaffWidth, Cfg.Monitor3StaffHeight)

            ' Another open form with the same Name is another instance of this window; this one is
            ' offset 20 pixels from it so they do not cover each other exactly. With several
            ' instances, the last match in OpenForms decides.
            For Each objForm In Application.OpenForms
                If objForm.Handle <> Me.Handle Then
                    If objForm.Name = Me.Name Then
                        Me.Location = New Point(objForm.Left + 20, objForm.Top + 20)
                    End If
                End If
            Next


            Call WindowChkCenter(Me, 1)

            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            Call SetWndTabs(Me)

            Call WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            Me.KeyPreview = True

            Panel2.Visible = False

            Cfg.YesNo = -1

            For i As Integer = 0 To 30
                mstr(i) = Cfg.Monitor3StaffStr(i)
            Next

            ' A 10 ms interval lets Load return and the form paint before the possibly long query
            ' runs.
            Timer1.Interval = 10
            Timer1.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Disables the timer before doing anything else, so the load runs once, even though DataGet
    ''' pumps messages with Application.DoEvents, which would otherwise let further ticks fire.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

        Call Data_Init()
        Call DataGet()
    End Sub

    ''' <summary>
    ''' Rebuilds the columns and the title label from the current filter settings. It runs before
    ''' every DataGet, so after the condition dialog the columns are recreated with the widths
    ''' stored in Cfg.
    ''' </summary>
    Private Sub Data_Init()
        Try

            Me.Text = "担当者別順位表"

            PB1.Visible = False
            Panel1.Visible = True
            Me.Refresh()

            ListView1.Columns.Clear()

            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True                           'グリッド線を付ける
            ListView1.Sorting = SortOrder.None

            '表示モード指定
            ListView1.View = View.Details

            '複数項目選択可否設定
            ListView1.MultiSelect = False

            Call Data_Init_Font_Size()

            'カラム項目指定
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)

            ' RightStr keeps the last 8 characters of each date string, and a range whose start
            ' equals its end shows a single date. Bracketed tags follow for each active filter: a
            ' minimum age of 20 with no maximum gives "[年齢20歳～]", and sort mode 2 adds "[来店回数順]".
            Dim TitleStr As String = RightStr(Cfg.Monitor3StaffStr(1), 8) & "～" & RightStr(Cfg.Monitor3StaffStr(2), 8)
            If Cfg.Monitor3StaffStr(1) = Cfg.Monitor3StaffStr(2) Then
                TitleStr = RightStr(Cfg.Monitor3StaffStr(1), 8)
            End If
            ' A section, staff, customer class or item class name is added only when the matching
            ' *_ChkEnabled call returns True for the stored code.
            If Section_ChkEnabled(Cfg.Monitor3StaffStr(3)) = True Then
                TitleStr = TitleStr & "[" & Section_GetName(Cfg.Monitor3StaffStr(3)) & "]"
            End If
            If Staff_ChkEnabled(Cfg.Monitor3StaffStr(4)) = True Then
                TitleStr = TitleStr & "[" & Staff_GetName(Cfg.Monitor3StaffStr(4)) & "]"
            End If
            If Cfg.Monitor3StaffStr(5).Length > 0 Or Cfg.Monitor3StaffStr(6).Length > 0 Then
                TitleStr = TitleStr & "[年齢"
                If Cfg.Monitor3StaffStr(5).Length > 0 Then
                    TitleStr = TitleStr & Cfg.Monitor3StaffStr(5) & "歳～"
                Else
                    TitleStr = TitleStr & "～"
                End If
                If Cfg.Monitor3StaffStr(6).Length > 0 Then
                    TitleStr = TitleStr & Cfg.Monitor3StaffStr(6) & "歳"
                End If
                TitleStr = TitleStr & "]"
            End If
            ' Val of an empty or non-numeric setting is 0, so only 1 and 2 add a sex tag.
            Select Case Val(Cfg.Monitor3StaffStr(7))
                Case 1
                    TitleStr = TitleStr & "[男]"
                Case 2
                    TitleStr = TitleStr & "[女]"
            End Select
            If TksClass_ChkEnabled(Cfg.Monitor3StaffStr(8)) = True Then
                TitleStr = TitleStr & "[" & TksClass_GetName(Cfg.Monitor3StaffStr(8)) & "]"
            End If
            If ItemClass1_ChkEnabled(Cfg.Monitor3StaffStr(9)) = True Then
                TitleStr = TitleStr & "[" & ItemClass1_GetName(Cfg.Monitor3StaffStr(9)) & "]"
            End If
            Select Case Val(Cfg.Monitor3StaffStr(10))
                Case 1
                    TitleStr = TitleStr & "[金額順]"
                Case 2
                    TitleStr = TitleStr & "[来店回数順]"
            End Select
            Label2.Text = "担当者別売上順位表" & "(" & TitleStr & ")"


            ' A stored width of 0 would hide the column, so columns 1 to 7 fall back to 100
            ' pixels; the leading column and the ID column are added with width 0.
            For i = 1 To 7
                If Cfg.Monitor3StaffCLMSize(i) = 0 Then
                    Cfg.Monitor3StaffCLMSize(i) = 100
                End If
            Next

            ' The zero-width first column holds the always-empty item text, so the visible data
            ' lives in SubItems 1 onward. That is why the Excel, CSV and print code all start at
            ' index 1.
            ListView1.Columns.Add("順位", Cfg.Monitor3StaffCLMSize(1), HorizontalAlignment.Right)
            ListView1.Columns.Add("コード", Cfg.Monitor3StaffCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("スタッフ名", Cfg.Monitor3StaffCLMSize(3), HorizontalAlignment.Left)
            ListView1.Columns.Add("来店人数", Cfg.Monitor3StaffCLMSize(4), HorizontalAlignment.Right)
            ListView1.Columns.Add("売上金額", Cfg.Monitor3StaffCLMSize(5), HorizontalAlignment.Right)
            ListView1.Columns.Add("構成比率", Cfg.Monitor3StaffCLMSize(6), HorizontalAlignment.Right)
            ListView1.Columns.Add("客単価", Cfg.Monitor3StaffCLMSize(7), HorizontalAlignment.Right)
            ' Hidden column holding the Staff_GetIndex value; Excel and CSV output include it
            ' because their loops run to Columns.Count-1, while printing stops at SubItems(7).
            ListView1.Columns.Add("ID", 0, HorizontalAlignment.Right)

            Button1.Text = ""
            Button1.Visible = False

            ' Places the count label 10 pixels right of the title label.
            Label4.Left = Label2.Left + Label2.Width + 10

            Panel1.Visible = False

        Catch ex As Exception

        End Try

        EditFlag = 0

    End Sub
    ''' <summary>
    ''' Cfg.FontMode 9 to 12 is used directly as the point size of the configured gothic font; any
    ''' other value leaves the current ListView1 font unchanged.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        Try
            Select Case Cfg.FontMode
                Case 9
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 9)
                Case 10
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 10)
                Case 11
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 11)
                Case 12
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 12)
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
    ''' Buttons 6, 5, 4 and 3 set font sizes 9, 10, 11 and 12. The choice is stored in Cfg, so it
    ''' also applies on later loads.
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
    ''' Only sets the flag; the running loop sees it on its next pass. The click can be handled at
    ''' all only because those loops call Application.DoEvents.
    ''' </summary>
    Private Sub BunsekiStopExe()
        If SX_Msgbox("中止しますか？", SX_MsgBoxStyle.YesNo Or SX_MsgBoxStyle.Question, APPNAME) = SX_MsgBoxResult.Yes Then BunsekiStop = 1
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call FunctionMenu(1)
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call FunctionMenu(4)
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Call FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' Dispatcher shared by keys, buttons and double-click: 1 is the detail action, 2 closes or
    ''' stops, 3 opens the output choice, 4 opens the condition dialog, and 7 has no action.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)

        Select Case Index
            Case 1 '***** 明細

                '呼ばれない筈...
                If Button1.Visible = True Then     '伝票ボタン
                End If

            Case 2 '***** 終了

                ' Panel1 is visible while DataGet runs and Panel2 while exporting or printing. In
                ' either state the close request becomes a stop confirmation, and the window does
                ' not close.
                If Panel1.Visible = True Then
                    Call BunsekiStopExe()
                Else
                    If Panel2.Visible Then
                        Call BunsekiStopExe()
                    Else
                        'MDI子画面を閉じる
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Call Me.Close()
                    End If
                End If

            Case 3 'F1出力...

                ' The output dialog receives this window's bounds and mode 1. On OK the chosen
                ' output is read from Cfg.WinStr(4): 1 print, 2 preview, 3 Excel, 4 CSV; 5 does
                ' nothing.
                Dim f As New Wnd_UriMonitor_OutputSel
                If f.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = System.Windows.Forms.DialogResult.OK Then '1=数量モニタ的印刷

                    ' DSize counts staff aggregates, so output is refused when no record survived
                    ' the filters.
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
                            Case 5

                        End Select


                    Else
                        SX_Msgbox("出力可能なﾃﾞｰﾀがありません", SX_MsgBoxStyle.Exclamation, APPNAME)
                        ListView1.Focus()
                    End If

                End If

            Case 4
                ' On OK the columns are rebuilt and the data reloaded. mstr is then copied from
                ' Cfg whatever the dialog returned, so the working copy again matches the stored
                ' settings.
                Dim f As New Wnd_Monitor3_Staff
                If f.ShowDialog(Me, 1, mstr) = System.Windows.Forms.DialogResult.OK Then
                    Call Data_Init()
                    Call DataGet()
                End If
                For i As Integer = 0 To 30
                    mstr(i) = Cfg.Monitor3StaffStr(i)
                Next

            Case 7

        End Select
    End Sub

    ''' <summary>
    ''' The layout uses fixed pixel offsets from the form size. It is skipped while minimised, so
    ''' the layout of the last real size is kept.
    ''' </summary>
    Private Sub Wnd_Monitor3_Staff_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub

            ListView1.Width = Me.Width - 39
            ListView1.Height = Me.Height - 100

            Button7.Top = Me.Height - 73
            Button7.Left = 12
            Button2.Top = Me.Height - 73
            Button2.Left = Me.Width - 131
            Button10.Top = Me.Height - 73
            Button10.Left = (Button2.Left - 73)
            Button1.Top = Me.Height - 73
            Button1.Left = (Button2.Left - 159)

            Panel1.Top = 0
            Panel1.Left = 0
            Panel1.Width = Me.Width
            Panel1.Height = Me.Height
            ' The progress bar sits at mid-height across the panel, and Label1 is centred
            ' horizontally two label heights above it.
            PB1.Location = New Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 39

            Label1.Location = New Point(Panel1.Width / 2 - (Label1.Width / 2), PB1.Top - Label1.Height * 2)
            Button9.Top = Panel1.Height - 81
            Button9.Left = Panel1.Width - 125

            ' The four font buttons form a row at the top, 40 pixels apart, going left from
            ' Button6 (9 pt) to Button3 (12 pt).
            Button6.Top = 7
            Button6.Left = Button2.Left + Button2.Width + Button6.Width - 77
            Button5.Top = Button6.Top
            Button5.Left = Button6.Left - 40

            Button4.Top = Button6.Top
            Button4.Left = Button6.Left - 80

            Button3.Top = Button6.Top
            Button3.Left = Button6.Left - 120

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Counts the matching rows to size the progress bar, then reads Uri_Main in [index] order. For
    ''' each record it sums the amount through UriCalcRead, applies the per-record filters and adds
    ''' accepted records to their staff's entry in D, rebuilding that entry's sort key. Afterwards
    ''' it sorts, displays, and closes the window if the user stopped.
    ''' </summary>
    Private Sub DataGet()
        Dim Cmd As OleDb.OleDbCommand
        Dim Cmd2 As OleDb.OleDbCommand
        Dim Dr As OleDb.OleDbDataReader

        Dim I As Integer
        Dim Cnt As Integer
        Dim R As Integer
        Dim MaxCount As Integer

        Dim Y_Str As String
        Dim TargetData As URIDENCALCDATATYPE

        BunsekiStop = 0

        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        Application.DoEvents()

        Try
            DSize = 0

            ' The clause uses ? placeholders with values collected in WherePrms in the same order,
            ' because OleDb binds positional parameters by order, not by name. The same list is
            ' applied to both the count and the select command.
            Dim WHERESTR As String = ""
            Dim WherePrms As New List(Of String)

            '「日付以上」
            If Cfg.Monitor3StaffStr(1).Length > 0 Then
                If WHERESTR.Length > 0 Then WHERESTR = WHERESTR & " AND "
                WHERESTR = WHERESTR & "[Date]>=?"
                WherePrms.Add(Cfg.Monitor3StaffStr(1))
            End If

            '「日付以下」 
            If Cfg.Monitor3StaffStr(2).Length > 0 Then
                If WHERESTR.Length > 0 Then WHERESTR = WHERESTR & " AND "
                WHERESTR = WHERESTR & "[Date]<=?"
                WherePrms.Add(Cfg.Monitor3StaffStr(2))
            End If

            '「部門」 
            If Cfg.Monitor3StaffStr(3).Length > 0 Then
                If WHERESTR.Length > 0 Then WHERESTR = WHERESTR & " AND "
                WHERESTR = WHERESTR & "[SectionCode]=?"
                WherePrms.Add(Cfg.Monitor3StaffStr(3))
            End If

            '「スタッフ」
            If Cfg.Monitor3StaffStr(4).Length > 0 Then
                If WHERESTR.Length > 0 Then WHERESTR = WHERESTR & " AND "
                WHERESTR = WHERESTR & "[StaffCode]=?"
                WherePrms.Add(Cfg.Monitor3StaffStr(4))
            End If

            '「追加:年齢,客層等」は、実行時用
            If WHERESTR.Length > 0 Then WHERESTR = " WHERE " & WHERESTR

            ' MaxCount only sizes the progress bar. With 0 matches nothing is read, D stays empty
            ' and DataView shows "0件".
            Cmd2 = New OleDb.OleDbCommand("SELECT COUNT(*) FROM [Uri_Main]" & WHERESTR, Db)
            For Each Prm As String In WherePrms
                Cmd2.Parameters.AddWithValue("?", Prm)
            Next
            MaxCount = CLng(Cmd2.ExecuteScalar)

            If MaxCount > 0 Then

                '***
                ReDim D(100000)
                '***

                Cnt = 0
                ' The maximum is MaxCount-1 because Cnt starts at 0. The check inside the loop
                ' keeps Value within range if more rows are read than were counted.
                PB1.Minimum = 0
                PB1.Maximum = MaxCount - 1
                PB1.Value = Cnt
                PB1.Visible = True
                Me.Refresh()
                Application.DoEvents()

                Cmd = Db.CreateCommand()
                Cmd.CommandText = "SELECT * FROM [Uri_Main] " & WHERESTR & " ORDER BY [index]"
                For Each Prm As String In WherePrms
                    Cmd.Parameters.AddWithValue("?", Prm)
                Next

                Dr = Cmd.ExecuteReader()
                Do While Dr.Read = True
                    If Cnt <= PB1.Maximum Then
                        PB1.Value = Cnt
                        PB1.Refresh()
                        Application.DoEvents()
                    End If

                    Dim Kingaku As Double
                    Kingaku = 0

                    ' UriCalcRead fills TargetData with the detail lines of the current record,
                    ' given the rate that GetZeiritsu returns for the record's Date.
                    Call UriCalcRead(Dr, TargetData, Val(GetZeiritsu(SRtrim(Dr("Date")))))

                    '****************
                    For I = 0 To TargetData.DSize - 1
                        ' Only lines whose ItemClass1Code equals setting 9 add to Kingaku, and an
                        ' empty setting accepts every line. With lines of 500 and 300 where only
                        ' the 300 line matches, Kingaku is 300.
                        R = 0
                        If Cfg.Monitor3StaffStr(9).Length > 0 Then
                            If Not Cfg.Monitor3StaffStr(9) = TargetData.D(I).ItemClass1Code Then
                                R = -1
                            End If
                        End If


                        If R = 0 Then
                            Kingaku = Kingaku + Val(GetNumStr(TargetData.D(I).Kingaku))
                        End If
                    Next
                    '****************


                    Dim TKSCODE As String
                    ' The customer code drives the age, sex and class checks below.
                    TKSCODE = SRtrim(Dr("TksCode"))

                    ' Every check that fails sets R to -1. The checks do not short-circuit, so
                    ' each configured lookup runs even after an earlier failure.
                    R = 0

                    ' The range is inclusive: with minimum 20 and maximum 29, ages 20 and 29 pass
                    ' and 30 fails. An age that Val cannot read counts as 0 and fails any positive
                    ' minimum.
                    If Cfg.Monitor3StaffStr(5).Length > 0 Or Cfg.Monitor3StaffStr(6).Length > 0 Then
                        Y_Str = Tks_GetYearsOld2(TKSCODE)
                        If Cfg.Monitor3StaffStr(5).Length > 0 Then
                            If Val(Cfg.Monitor3StaffStr(5)) > Val(Y_Str) Then
                                R = -1
                            End If
                        End If
                        If Cfg.Monitor3StaffStr(6).Length > 0 Then
                            If Val(Cfg.Monitor3StaffStr(6)) < Val(Y_Str) Then
                                R = -1
                            End If
                        End If
                    End If

                    Select Case Val(Cfg.Monitor3StaffStr(7))
                        Case 1
                            If Not Val(Tks_GetSex(TKSCODE)) = 1 Then R = -1
                        Case 2
                            If Not Val(Tks_GetSex(TKSCODE)) = 2 Then R = -1
                    End Select

                    If Cfg.Monitor3StaffStr(8).Length > 0 Then
                        If Tks_GetClassCheck(TKSCODE, Cfg.Monitor3StaffStr(8)) = False Then R = -1
                    End If

                    ' Records whose accepted lines total 0 are dropped, so they add neither a
                    ' visit nor an amount; negative totals are still counted.
                    If Kingaku = 0 Then R = -1

                    If R = 0 Then


                        '"スタッフ"項目的動作……
                        Dim StaffCode As String
                        StaffCode = SRtrim(Dr("StaffCode"))


                        ' Linear search over the entries built so far. A new staff code is
                        ' appended at DSize, with its name and ID looked up once.
                        Dim R2 As Integer
                        R2 = -1
                        For I = 0 To DSize - 1
                            If StaffCode = D(I).StaffCode Then
                                R2 = I
                                Exit For
                            End If
                        Next
                        If R2 = -1 Then
                            With D(DSize)
                                .StaffCode = StaffCode
                                .StaffName = Staff_GetName(.StaffCode)
                                .Ninzu = 0
                                .Kingaku = 0
                                .P = 0
                                .ID = Staff_GetIndex(.StaffCode)

                            End With
                            R2 = DSize
                            DSize = DSize + 1
                        End If

                        ' Each accepted record adds one visit and its amount. The sort key is
                        ' rebuilt after every update, so it always matches the current totals.
                        With D(R2)
                            .Ninzu = .Ninzu + 1
                            .Kingaku = .Kingaku + Kingaku
                            Select Case Val(Cfg.Monitor3StaffStr(10))
                                Case 1
                                    If .Kingaku >= 0 Then
                                        ' Subtracting from 99999999 makes larger amounts give
                                        ' smaller keys, so the ascending sort ranks them first:
                                        ' 1500 gives "099998499" plus the ID. ToString("00000000")
                                        ' rounds the Double and pads it to 8 digits, and the
                                        ' appended ID orders equal totals by ID string.
                                        .SortIndex1 = "0" & (99999999 - .Kingaku).ToString("00000000") & .ID
                                    Else
                                        .SortIndex1 = "1" & ((.Kingaku) * -1).ToString("00000000") & .ID
                                    End If
                                Case Else
                                    If .Ninzu >= 0 Then
                                        ' Any value but 1 in setting 10 ranks by visit count,
                                        ' using the same padding, e.g. 37 visits gives
                                        ' "099999962". The "0"/"1" prefix here follows the
                                        ' sign of Ninzu.
                                        .SortIndex1 = "0" & (99999999 - .Ninzu).ToString("00000000") & .ID
                                    Else
                                        .SortIndex1 = "1" & ((.Ninzu) * -1).ToString("00000000") & .ID
                                    End If
                            End Select
                        End With

                    End If
                    ' Cnt counts every record read, filtered or not, matching the basis of the
                    ' count query.
                    Cnt = Cnt + 1

                    ' Stopping keeps the partial totals; they are still sorted and displayed
                    ' before the window closes.
                    If BunsekiStop <> 0 Then    'ユーザ中止
                        Exit Do
                    End If
                Loop
                Dr.Close()
            End If
        Catch ex As Exception
            ' Err.Description is reported, then execution continues to sort and display whatever
            ' was aggregated up to that point.
            SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, SX_MsgBoxStyle.Exclamation, APPNAME)
        End Try

        ' Sorting needs at least two entries and covers only the used range 0 to DSize-1.
        If DSize > 1 Then
            Call DataSort(0, DSize - 1)
        End If

        Call DataView()

        Panel1.Visible = False
        Me.Refresh()
        Application.DoEvents()

        ListView1.Focus()
        Me.ActiveControl = ListView1

        ' After the partial result is shown, a stopped run reports it and closes this window.
        If BunsekiStop <> 0 Then    'ユーザ中止
            Call SX_Msgbox("ユーザー操作により中止しました", SX_MsgBoxStyle.Information, APPNAME)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Recursive quicksort, ascending on SortIndex1, with the middle entry as pivot. The scans stop
    ''' at entries equal to the pivot, so they cannot run past the range. Swaps copy whole DTYPE
    ''' values, because DTYPE is a structure.
    ''' </summary>
    Private Sub DataSort(ByVal L As Integer, ByVal R As Integer)
        Dim i, j As Long
        Dim Key As String = ""
        Dim WORK As String = ""
        Dim DATA As DTYPE
        Try
            Key = D((L + R) \ 2).SortIndex1
            i = L
            j = R

            Do
                Do While D(i).SortIndex1 < Key
                    i = i + 1
                Loop

                Do While D(j).SortIndex1 > Key
                    j = j - 1
                Loop

                ' Once the scans cross, L to i-1 holds keys not above the pivot and j+1 to R holds
                ' keys not below it. Each part is sorted again only if it has more than one entry.
                If i >= j Then Exit Do
                '-----
                DATA = D(i)
                D(i) = D(j)
                D(j) = DATA

                i = i + 1

                j = j - 1
            Loop

            If L < i - 1 Then Call DataSort(L, i - 1)
            If R > j + 1 Then Call DataSort(j + 1, R)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Sums the totals over all of D, computes each entry's share, then fills ListView1 with the
    ''' ranked rows and a totals row.
    ''' </summary>
    Private Sub DataView()
        Dim i As Short
        Dim P As Short      '表示データカウンタ
        Dim AVal As Double
        Dim GOKEI_Ninzu As Integer
        Dim GOKEI_Kingaku As Double

        GOKEI_Ninzu = 0
        GOKEI_Kingaku = 0

        ' The totals cover every entry even when setting 11 limits the rows shown, so the totals
        ' row and the percentages refer to all staff, not only the listed ones.
        For i = 0 To DSize - 1
            GOKEI_Ninzu = GOKEI_Ninzu + Val(GetNumStr(D(i).Ninzu))
            GOKEI_Kingaku = GOKEI_Kingaku + Val(GetNumStr(D(i).Kingaku))
        Next i

        For i = 0 To DSize - 1
            ' The share follows the ranking: the amount when setting 10 is 1, the visit count
            ' otherwise. A zero total gives 0 instead of dividing by zero; 2500 of 10000 gives 25.
            Select Case Val(Cfg.Monitor3StaffStr(10))
                Case 1
                    If GOKEI_Kingaku = 0 Then
                        D(i).P = 0
                    Else
                        D(i).P = Val(GetNumStr(D(i).Kingaku)) / GOKEI_Kingaku * 100
                    End If
                Case Else
                    If GOKEI_Ninzu = 0 Then
                        D(i).P = 0
                    Else
                        D(i).P = Val(GetNumStr(D(i).Ninzu)) / GOKEI_Ninzu * 100
                    End If
            End Select
        Next i

        Try
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()

            ' P is the index of the row just added, so its SubItems attach to it; after the loop
            ' it is the slot for the totals row.
            P = 0

            If (DSize > 0) Then
                For i = 0 To DSize - 1

                    ListView1.Items.Add("", P)
                    ' The rank is the position after sorting, so equal totals get different ranks,
                    ' ordered by ID.
                    ListView1.Items(P).SubItems.Add((i + 1).ToString)
                    ListView1.Items(P).SubItems.Add(D(i).StaffCode)
                    ListView1.Items(P).SubItems.Add(D(i).StaffName)
                    ListView1.Items(P).SubItems.Add(D(i).Ninzu.ToString & "人")
                    ListView1.Items(P).SubItems.Add(SetNumStringTxt(D(i).Kingaku.ToString))
                    ' "##0.00" always shows two decimals: 25 becomes "25.00" and 0.5 becomes
                    ' "0.50".
                    ListView1.Items(P).SubItems.Add(D(i).P.ToString("##0.00"))
                    If D(i).Ninzu = 0 Then
                        AVal = 0
                    Else
                        ' CInt rounds to the nearest integer, taking the even neighbour on .5:
                        ' 1000 over 3 visits gives 333.
                        AVal = CInt(D(i).Kingaku / D(i).Ninzu)
                    End If
                    ListView1.Items(P).SubItems.Add(SetNumStringTxt(AVal.ToString))
                    ListView1.Items(P).SubItems.Add(D(i).ID)

                    P = P + 1
                    ' A limit of 10 ends the loop after i = 9, so 10 rows show; 0 or an empty
                    ' setting shows all entries.
                    If Val(Cfg.Monitor3StaffStr(11)) > 0 Then
                        If i >= Val(Cfg.Monitor3StaffStr(11)) - 1 Then Exit For
                    End If
                Next
                ' The totals row uses "*" as its rank and fixed text "100.00" as its share. Its
                ' average is the total amount over the total visits, and its ID is empty.
                ListView1.Items.Add("", P)
                ListView1.Items(P).SubItems.Add("*")
                ListView1.Items(P).SubItems.Add("")
                ListView1.Items(P).SubItems.Add("*合計")
                ListView1.Items(P).SubItems.Add(GOKEI_Ninzu.ToString & "人")
                ListView1.Items(P).SubItems.Add(SetNumStringTxt(GOKEI_Kingaku.ToString))
                ListView1.Items(P).SubItems.Add("100.00")
                If GOKEI_Ninzu = 0 Then
                    AVal = 0
                Else
                    AVal = CInt(GOKEI_Kingaku / GOKEI_Ninzu)
                End If
                ListView1.Items(P).SubItems.Add(SetNumStringTxt(AVal.ToString))
                ListView1.Items(P).SubItems.Add("")

                ' The count label shows the total visit count, not the number of staff rows.
                Label4.Text = GOKEI_Ninzu.ToString & "件"
            Else
                Label4.Text = "0件"
            End If

            ListView1.EndUpdate()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Creates the file through ExcelOutPutCreateFile and opens it with late-bound Excel
    ''' automation. It writes a title row, a header row and every ListView1 row, including the
    ''' totals and the hidden ID column, then saves, closes and releases the COM objects.
    ''' </summary>
    Private Sub ExcelOutput()

        Dim TgtX As Integer
        Dim TgtY As Integer

        Dim FILENAME As String = ""
        ' The base name is the window title, and the file goes to the desktop folder with an xls
        ' extension.
        FILENAME = GetWriteFileName(DesktopFolder(), Me.Text, "xls")
        Dim xlApp As Object = Nothing
        Try


            Label5.Text = "出力中・・・"

            ' Panel2 is centred on the form and shows progress; the stop button stays hidden until
            ' the progress bar is set up.
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = Me.Height / 2 - Panel2.Height / 2
            Panel2.Left = Me.Width / 2 - Panel2.Width / 2
            Panel2.Visible = True
            Me.Refresh()
            Application.DoEvents()


            ExcelOutPutCreateFile(FILENAME)

            Dim xlApps As Object
            Dim xlBooks As Object
            Dim xlBook As Object
            Dim xlSheets As Object
            Dim xlSheet As Object
            Dim xlCells As Object

            ' Late binding through Object variables works because Option Strict is Off. It
            ' requires Excel to be registered for CreateObject.
            xlApp = CreateObject("Excel.Application")
            xlApps = xlApp.Application
            xlBooks = xlApp.Workbooks

            xlBook = xlBooks.Open(FILENAME)
            xlSheets = xlBook.worksheets
            xlSheet = xlSheets(1)
            xlCells = xlSheet.cells

            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try

            Dim xOffset As Integer = 1    'ExcelのX offset
            Dim yOffset As Integer = 1    'ExcelのY offset

            Try
                ' TgtX is still 0 here, so the title with its creation time lands in row 1, column
                ' A. Headers and data start in column B because ListView1 column 0 is skipped, and
                ' data starts in row 3.
                xlCells(yOffset, xOffset + TgtX) = Me.Label2.Text & "(" & Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & "作成)"

                yOffset = yOffset + 1

                For TgtX = 1 To ListView1.Columns.Count - 1
                    xlCells(yOffset, xOffset + TgtX) = ListView1.Columns(TgtX).Text
                Next TgtX

                yOffset = yOffset + 1
                For TgtY = 0 To ListView1.Items.Count - 1
                    Try
                        With PB2
                            ' The progress bar advances once per row but never past its Maximum.
                            If PB2.Value < PB2.Maximum Then .Value = .Value + 1
                        End With
                    Catch ex As Exception

                    End Try

                    With ListView1.Items.Item(TgtY)
                        Try

                            For TgtX = 1 To ListView1.Columns.Count - 1
                                xlCells(yOffset, xOffset + TgtX) = .SubItems(TgtX).Text
                            Next TgtX
                        Catch ex As Exception

                        End Try
                    End With
                    yOffset = yOffset + 1
                    Application.DoEvents()
                    ' A stop ends after the current row; the workbook is still saved with the rows
                    ' written so far, and the message notes 中止.
                    If BunsekiStop <> 0 Then Exit For
                Next TgtY
            Catch ex As Exception

            End Try

            'EXCELの表示終了
            xlApps.DisplayAlerts = False

            ' Alerts are off during Save so no Excel prompt can block the save.
            xlBook.Save()
            xlApps.DisplayAlerts = True
            ' The objects go to MRComObject from the cells outward to the application. The book is
            ' closed without a second save, Excel is told to quit, and a collection runs last.
            MRComObject(xlCells)
            MRComObject(xlSheet)
            MRComObject(xlSheets)

            xlBook.Close(False)

            MRComObject(xlBook)
            MRComObject(xlBooks)
            MRComObject(xlApps)

            xlApp.Quit()          'EXCELを終了
            MRComObject(xlApp)    'メモリの解放
            xlApp = Nothing
            Try
                System.GC.Collect()    'ガーベージコレクションを実行するようにCOMに命令
            Catch ex As Exception

            End Try
            Application.DoEvents()
            Panel2.Visible = False

            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(FILENAME) & "]を作成しました", SX_MsgBoxStyle.Information, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(FILENAME) & "]を作成しました" & vbCr & "(中止しました)", SX_MsgBoxStyle.Information, APPNAME)
            End If

        Catch ex As Exception
            ' On failure, quitting Excel is still attempted so no instance is left running; errors
            ' during that cleanup are ignored before the message is shown.
            If xlApp IsNot Nothing Then
                Try
                    xlApp.DisplayAlerts = False
                    xlApp.Quit()
                    MRComObject(xlApp)
                    System.GC.Collect()
                Catch
                End Try
            End If
            SX_Msgbox(ex.Message, SX_MsgBoxStyle.Information, APPNAME)
        End Try

    End Sub
    ''' <summary>
    ''' Writes one quoted header line and one quoted line per ListView1 row, including the totals
    ''' row and the hidden ID column, with the same progress and stop handling as the Excel export.
    ''' </summary>
    Private Sub CSVOutput()

        Dim TgtX As Integer
        Dim TgtY As Integer

        Dim FILENAME As String = ""
        FILENAME = GetWriteFileName(DesktopFolder(), Me.Text, "csv")
        Try
            Label5.Text = "出力中・・・"

            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = Me.Height / 2 - Panel2.Height / 2
            Panel2.Left = Me.Width / 2 - Panel2.Width / 2
            Panel2.Visible = True
            Me.Refresh()
            Application.DoEvents()

            'ヘッダー項目
            Dim STROUT As String

            ' The writer opens in append mode with Encoding.Default.
            Dim sw As New System.IO.StreamWriter(FILENAME, True, System.Text.Encoding.Default)

            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try

            STROUT = ""

            For TgtX = 1 To ListView1.Columns.Count - 1
                If STROUT.Length > 0 Then STROUT = STROUT & ","
                STROUT = STROUT & Chr(34) & ListView1.Columns(TgtX).Text & Chr(34)
            Next TgtX

            sw.WriteLine(STROUT)

            For TgtY = 0 To ListView1.Items.Count - 1
                Try
                    With PB2
                        If PB2.Value < PB2.Maximum Then .Value = .Value + 1
                    End With
                Catch ex As Exception

                End Try

                Try
                    With ListView1.Items.Item(TgtY)
                        STROUT = ""

                        For TgtX = 1 To ListView1.Columns.Count - 1
                            If STROUT.Length > 0 Then STROUT = STROUT & ","
                            ' Line breaks are folded by CSVOutPutCC first, then embedded quotes
                            ' are doubled per the usual CSV rule: a value A"B is written as
                            ' "A""B".
                            STROUT = STROUT & Chr(34) & CSVOutPutCC(.SubItems(TgtX).Text).Replace("""", """""") & Chr(34)
                        Next TgtX
                        sw.WriteLine(STROUT)
                    End With
                Catch ex As Exception

                End Try

                Application.DoEvents()

                If BunsekiStop <> 0 Then Exit For
            Next TgtY

            sw.Close()

            Panel2.Visible = False


            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(FILENAME) & "]を作成しました", SX_MsgBoxStyle.Information, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(FILENAME) & "]を作成しました" & vbCr & "(中止しました)", SX_MsgBoxStyle.Information, APPNAME)
            End If

        Catch ex As Exception
            SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, SX_MsgBoxStyle.Exclamation, APPNAME)
        End Try
    End Sub

    ''' <summary>
    ''' Each CR becomes "、" and each LF is dropped, so "A" &amp; vbCrLf &amp; "B" gives "A、B", while
    ''' a bare LF joins its two sides directly.
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim STR1 As String

        Dim wk As String = ""
        Dim Index As Integer

        For Index = 0 To Str.Length - 1
            STR1 = Str.Substring(Index, 1)
            Select Case STR1
                Case vbCr
                    wk = wk & "、"
                Case vbLf
                Case Else
                    wk = wk & STR1
            End Select
        Next Index

        CSVOutPutCC = wk
    End Function

    ''' <summary>
    ''' Sets up PrintDocument1 and resets the page counters, then prints directly (0) or opens the
    ''' preview (1). Either way, the pages are produced by PrintDocument1_PrintPage.
    ''' </summary>
    Private Sub ListPrn(ByVal PreViewMode As Integer)
        Label5.Text = "印刷中・・・"
        Button14.Visible = False
        PB2.Visible = False
        Panel2.Top = Me.Height / 2 - Panel2.Height / 2
        Panel2.Left = Me.Width / 2 - Panel2.Width / 2
        Panel2.Visible = True
        Me.Refresh()
        Application.DoEvents()

        With PrintDocument1

            .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)

            Dim ps As System.Drawing.Printing.PaperSize
            Dim PaperKindA4 = System.Drawing.Printing.PaperKind.A4
            ' Of the printer's paper sizes, the last one whose Kind is A4 becomes the default; if
            ' none is A4, the paper size stays as it was.
            For Each ps In .PrinterSettings.PaperSizes
                If ps.Kind = PaperKindA4 Then .DefaultPageSettings.PaperSize = ps
            Next

            ' Portrait A4, with top and left margins from Cfg and a single copy.
            .DefaultPageSettings.Landscape = False
            .DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
            .DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM
            .PrinterSettings.Copies = 1


            '印刷開始

            '１－３．印刷－汎用．罫線印刷
            '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            '改ページ時処理
            PrnLine = 0                                            '行カウンタ
            ' PrnMax counts every ListView1 row, so the totals row prints as the last detail line.
            PrnMax = ListView1.Items.Count                '最終行カウンタ
            PrnPageCount = 0                                '改頁カウンタ
            PrnYokoLine = 2                                    '横の行目カウンタ
            PrnYokoLineMax = ListView1.Columns.Count    '一行中の項目数


            Select Case PreViewMode
                Case 0
                    .Print()
                Case 1
                    With PrintPreviewDialog1
                        .StartPosition = FormStartPosition.Manual
                        .Location = New Point(Cfg.PrnPreviewWndLeft, Cfg.PrnPreviewWndTop)
                        .Size = New Size(Cfg.PrnPreviewWndWidth, Cfg.PrnPreviewWndHeight)
                        .PrintPreviewControl.Zoom = 1.0 '倍率
                        .ShowIcon = False
                    End With
                    ' The preview renders its pages by raising PrintPage. Its window bounds are
                    ' saved to Cfg afterwards so the next preview opens in the same place.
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

        ' Only a direct print reports completion.
        If PreViewMode = 0 Then
            SX_Msgbox("印刷しました", SX_MsgBoxStyle.Information, APPNAME)
        End If
    End Sub

    ''' <summary>
    ''' Draws one page per call. PrnLine and PrnPageCount are form fields, so each call resumes
    ''' where the previous page stopped, while PrnLineMod is local and makes the header appear at
    ''' the top of every page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As System.Drawing.Graphics = e.Graphics

        Const C_LPHPEN As Single = 0.2    '0.2mm ﾍﾟﾝ
        ' The page unit is set to millimetres below, so the pen is 0.2 mm wide.
        Dim PN As New Pen(Color.Black, C_LPHPEN)

        ' Fonts are created for each page from the configured size, 12 when none is set, and
        ' disposed at the end of the page.
        Dim PF_GOTHIC As New Font(Cfg.PrnGothicFontName, CSng(Bas_500Print.PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12)))
        Dim PF_MINCYO As New Font(Cfg.PrnMincyoFontName, CSng(PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12)))
        Dim PB As Brush = Brushes.Black
        Dim SB As Brush = Brushes.Gainsboro

        '印刷開始
        Dim PrnLineMod As Integer = 0       '明細１行目のT.P

        g.PageUnit = GraphicsUnit.Millimeter
        e.HasMorePages = False  'これはVBのバグ対策なのでとても要注意！
        Dim 行 As Integer
        行 = 0
        While 行 < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit While
            End If
            'ヘッダー
            If PrnLineMod = 0 Then
                ' The page number counts up across calls and restarts only after the last row is
                ' printed.
                PrnPageCount = PrnPageCount + 1
                Call Prn2g(2, 0, Label2.Text, e, g, PF_GOTHIC, PB)
                Call Prn2g(72, 0, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, PF_GOTHIC, PB)
                Call Prn2g(80, 1, "Page = " & PrnPageCount, e, g, PF_GOTHIC, PB)
                行 = 2
                ' A shaded heading band runs from x 1 to 89. The vertical rules at 1, 7, 14, 45,
                ' 54, 66, 78 and 89 are the same boundaries drawn around each detail row below.
                Call PrnL3gBox(1, 行, 89, 行 + 1, e, g, PF_GOTHIC, SB)
                Call Prn2g(2, 行, "順位", e, g, PF_GOTHIC, PB)
                Call Prn2g(8, 行, "コード", e, g, PF_GOTHIC, PB)
                Call Prn2g(15, 行, "スタッフ名", e, g, PF_GOTHIC, PB)
                Call Prn2g(46, 行, "数量", e, g, PF_GOTHIC, PB)
                Call Prn2g(55, 行, "売上金額", e, g, PF_GOTHIC, PB)
                Call Prn2g(67, 行, "構成比率(%)", e, g, PF_GOTHIC, PB)
                Call Prn2g(79, 行, "客単価", e, g, PF_GOTHIC, PB)

                Call PrnL3g(1, 行, 1, 行 + 1, e, g, PF_GOTHIC, PN)
                Call PrnL3g(7, 行, 7, 行 + 1, e, g, PF_GOTHIC, PN)
                Call PrnL3g(14, 行, 14, 行 + 1, e, g, PF_GOTHIC, PN)
                Call PrnL3g(45, 行, 45, 行 + 1, e, g, PF_GOTHIC, PN)
                Call PrnL3g(54, 行, 54, 行 + 1, e, g, PF_GOTHIC, PN)
                Call PrnL3g(66, 行, 66, 行 + 1, e, g, PF_GOTHIC, PN)
                Call PrnL3g(78, 行, 78, 行 + 1, e, g, PF_GOTHIC, PN)
                Call PrnL3g(89, 行, 89, 行 + 1, e, g, PF_GOTHIC, PN)
                Call PrnL3g(1, 行, 89, 行, e, g, PF_GOTHIC, PN)
                Call PrnL3g(1, 行 + 1, 89, 行 + 1, e, g, PF_GOTHIC, PN)
                行 = 行 + 1
                PrnLineMod = 1
            End If

            '明細
            If PrnLine < PrnMax Then
                With ListView1.Items.Item(PrnLine)
                    Try
                        ' Each cell text passes through PrnRightStr or PrnLeftStr with a column
                        ' width: 4 for the rank, 6 for the code, 40 for the name, 7 for the
                        ' visits, 11 for the amount, and 10 for the share and the average.
                        Call Prn2g(2, 行, PrnRightStr(.SubItems(1).Text, 4), e, g, PF_GOTHIC, PB)
                        Call Prn2g(8, 行, PrnRightStr(.SubItems(2).Text, 6), e, g, PF_GOTHIC, PB)
                        Call Prn2g(15, 行, PrnLeftStr(.SubItems(3).Text, 40), e, g, PF_GOTHIC, PB)
                        Call Prn2g(46, 行, PrnRightStr(.SubItems(4).Text, 7), e, g, PF_GOTHIC, PB)
                        Call Prn2g(55, 行, PrnRightStr(.SubItems(5).Text, 11), e, g, PF_GOTHIC, PB)
                        Call Prn2g(67, 行, PrnRightStr(.SubItems(6).Text, 10), e, g, PF_GOTHIC, PB)
                        Call Prn2g(79, 行, PrnRightStr(.SubItems(7).Text, 10), e, g, PF_GOTHIC, PB)
                    Catch ex As Exception

                    End Try

                    Call PrnL3g(1, 行, 1, 行 + 1, e, g, PF_GOTHIC, PN)
                    Call PrnL3g(7, 行, 7, 行 + 1, e, g, PF_GOTHIC, PN)
                    Call PrnL3g(14, 行, 14, 行 + 1, e, g, PF_GOTHIC, PN)
                    Call PrnL3g(45, 行, 45, 行 + 1, e, g, PF_GOTHIC, PN)
                    Call PrnL3g(54, 行, 54, 行 + 1, e, g, PF_GOTHIC, PN)
                    Call PrnL3g(66, 行, 66, 行 + 1, e, g, PF_GOTHIC, PN)
                    Call PrnL3g(78, 行, 78, 行 + 1, e, g, PF_GOTHIC, PN)
                    Call PrnL3g(89, 行, 89, 行 + 1, e, g, PF_GOTHIC, PN)
                    Call PrnL3g(1, 行 + 1, 89, 行 + 1, e, g, PF_GOTHIC, PN)
                End With
                PrnLine = PrnLine + 1
            End If

            行 = 行 + 1
        End While
        ' Another page is requested only while rows remain.
        e.HasMorePages = (PrnLine < PrnMax)
        '---
        PN.Dispose()
        PF_GOTHIC.Dispose()
        PF_MINCYO.Dispose()
        '---
        If PrnLine >= PrnMax Then
            ' After the last row, the counters reset so a later print or preview starts again at
            ' the first row and page 1.
            PrnLine = 0
            PrnPageCount = 0
            PrnYokoLine = 2
        End If
    End Sub

End Class
