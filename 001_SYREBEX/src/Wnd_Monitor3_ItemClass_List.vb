' Builds a ranking of sales by item class pair (class 1 and class 2) from the [Uri_Main] records,
' filtered by the conditions in Cfg.Monitor3ItemClassStr, and shows it in ListView1 with a totals
' row. Load restores the window and arms Timer1. Its single tick runs Data_Init to build the
' heading and columns, then DataGet to read, filter and aggregate rows into D, sort them with
' DataSort and render them with DataView. Print, preview, Excel and CSV output all read from
' ListView1, not from D, so they reflect the rank limit and include the totals row. BunsekiStop is
' shared by the analysis and export loops; those loops call DoEvents, so a stop request made
' through FunctionMenu(2) can set it mid-run.
Option Explicit On

Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Public Class Wnd_Monitor3_ItemClass_List
    ''' <summary>
    ''' One aggregated ranking row for each distinct pair of ItemClass1Code and ItemClass2Code.
    ''' Kensu counts the matching sales detail lines, Kingaku sums their amounts, P is the
    ''' percentage share filled in by DataView, and SortIndex1 is the string key DataSort orders by.
    ''' ID is set to an empty string when the row is created and is appended to the key.
    ''' </summary>
    Structure DTYPE
        Dim SortIndex1 As String
        Dim ItemClass1Code As String
        Dim ItemClass1Name As String
        Dim ItemClass2Code As String
        Dim ItemClass2Name As String
        Dim Kensu As Integer
        Dim Kingaku As Double
        Dim P As Double
        Dim ID As String
    End Structure
    Dim St As Integer
    Dim EditFlag As Integer        '0=変更無し,1=変更有り（未使用）
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim wkBackColor As System.Drawing.Color
    ''' <summary>
    ''' Becomes nonzero once the user confirms a stop; DataGet and the Excel and CSV loops check it
    ''' after each row and leave their loop early.
    ''' </summary>
    Dim BunsekiStop As Integer
    ''' <summary>
    ''' Working copy of the 31 analysis conditions, refreshed from Cfg.Monitor3ItemClassStr on load
    ''' and after the condition dialog, and passed to that dialog. Data_Init and DataGet read Cfg
    ''' directly rather than this copy.
    ''' </summary>
    Dim mstr(30) As String          'モニタの分析条件
    ''' <summary>
    ''' Aggregation buffer filled by DataGet; only entries 0 to DSize - 1 are meaningful, and DSize
    ''' is reset to 0 at the start of each DataGet run.
    ''' </summary>
    Dim D() As DTYPE
    Dim DSize As Integer
    Dim ZeiMode As Integer
    '-------------------------------------
    'プリント時用
    Private PrnLine As Integer
    ''' <summary>
    ''' PrnMax is the number of ListView rows to print, totals row included, and PrnLine is the
    ''' index of the next row to print; both persist between PrintPage calls so each page continues
    ''' where the previous one ended.
    ''' </summary>
    Private PrnMax As Integer
    ''' <summary>
    ''' Page number printed in each page header, incremented once per page.
    ''' </summary>
    Private PrnPageCount As Integer
    Private PrnYokoLine As Integer
    Private PrnYokoLineMax As Integer

    ''' <summary>
    ''' Runs on every close, whether by button, F9 or a stopped analysis, so the next Load can
    ''' restore the window geometry and column widths.
    ''' </summary>
    Private Sub Wnd_Monitor3_ItemClass_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'セル幅の保存
        Call MemSize()
    End Sub
    ''' <summary>
    ''' Position, size and every column width, including the zero-width first and ID columns, are
    ''' stored only while the window is in Normal state, so a maximized or minimized size is not
    ''' written over the restorable one. Data_Init reads widths 1 to 6 back.
    ''' </summary>
    Private Sub MemSize()
        Dim i As Integer
        Try
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.Monitor3ItemClassTop = Me.Top
                Cfg.Monitor3ItemClassLeft = Me.Left
                Cfg.Monitor3ItemClassWidth = Me.Width
                Cfg.Monitor3ItemClassHeight = Me.Height
                For i = 0 To ListView1.Columns.Count - 1
                    Cfg.Monitor3ItemClassCLMSize(i) = ListView1.Columns(i).Width
                Next
            End If
        Catch ex As Exception
            ' Errors are swallowed; when a debugger is attached, execution pauses here instead.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    'KeyPreview を True にしておく必要があります
    Private Sub Wnd_Monitor3_ItemClass_List_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Maps keys to FunctionMenu actions: Enter and F7 go to 1, F1 to 3 (output), F8 to 4
        ' (conditions) and F9 to 2 (close or stop).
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
                ' Ctrl+Shift+F9 re-centers the window instead of closing it; F9 without both
                ' modifiers goes to FunctionMenu(2).
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And (Keys.Control)) = Keys.Control Then
                    Call WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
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
        Try
            Select Case Index
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_Monitor3_ItemClass_List_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then    'Enterｷｰが押されたら、イベントをキャンセルする
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then    'Escｷｰが押されたら、イベントをキャンセルする
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_Monitor3_ItemClass_List_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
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

    Private Sub Wnd_Monitor3_ItemClass_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Dr As Object
        Dim i As Integer

        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            ' The saved position and size are applied first. If another form with the same Name is
            ' already open, this window is offset 20 pixels right and down from it; with several
            ' such forms, the last one enumerated decides.
            Me.Location = New Point(Cfg.Monitor3ItemClassLeft, Cfg.Monitor3ItemClassTop)
            Me.Size = New Size(Cfg.Monitor3ItemClassWidth, Cfg.Monitor3ItemClassHeight)
            For Each Dr In Application.OpenForms
                ' Application.OpenForms already contains this form during Load, so it must skip
                ' itself.
                If Dr.Handle <> Me.Handle Then    '誤動作防止
                    If Dr.Name = Me.Name Then 'ウィンドウ名が同じなら
                        Me.Location = New Point(Dr.Left + 20, Dr.Top + 20)   '開いているウィンドウの左上に表示
                    End If
                End If
            Next
            ' Runs after the cascade offset, so an offset that pushes the window off screen is
            ' corrected as well.
            Call WindowChkCenter(Me, 1)      'ウィンドウが画面外にあれば、範囲内（中央）に移動する
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            Call SetWndTabs(Me)              'TabIndexが０のコントロールに最背面へ
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)    'ボタン初期化処理（念のため）
            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            Panel2.Visible = False
            Cfg.YesNo = -1
            ' Copies all 31 conditions into mstr for later use by the condition dialog.
            For i = 0 To 30
                mstr(i) = Cfg.Monitor3ItemClassStr(i)
            Next i
            ' The data load is deferred to a 10 ms timer so that Load returns and the window
            ' appears before the query starts.
            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes the tick run only once; otherwise DataGet's DoEvents
        ' calls could let further ticks re-enter.
        Timer1.Enabled = False
        Call Data_Init()
        Call DataGet()
    End Sub
    ''' <summary>
    ''' Rebuilds the heading and the ListView columns from the current conditions. It runs before
    ''' every DataGet, on first load and after the condition dialog returns OK. It clears the old
    ''' columns first so repeated calls do not accumulate them.
    ''' </summary>
    Private Sub Data_Init()
        Dim strWork As String
        Try
            Me.Text = "技術分類別順位表"
            PB1.Visible = False 'プログレスバー 非表示
            Panel1.Visible = True
            Me.Refresh()
            With ListView1
                .Columns.Clear()    'リストビューコントロールをクリア
                .FullRowSelect = True        ' 行選択
                .HideSelection = False       ' フォーカスが外れても選択表示
                .GridLines = True            ' グリッド表示
                .Sorting = System.Windows.Forms.SortOrder.None           ' ソートしない
                .View = System.Windows.Forms.View.Details       ' 表示方法をレポート ビューに設定
                .MultiSelect = False
                Call Data_Init_Font_Size()
                ' Column 0 is a zero-width placeholder holding the item text, and the visible data
                ' lives in subitems 1 to 6; for that reason exports and printing start from column
                ' 1.
                .Columns.Add("", 0, HorizontalAlignment.Left)    'ヘッダー設定
            End With
            ' The heading summarizes the conditions: the last 8 characters of the start and end
            ' dates joined by "～", or a single date when both are equal, followed by bracketed
            ' section, staff, age, sex, customer class, item class 1 and sort order where each is
            ' set.
            strWork = RightStr(Cfg.Monitor3ItemClassStr(1), 8) & "～" & RightStr(Cfg.Monitor3ItemClassStr(2), 8)
            If Cfg.Monitor3ItemClassStr(1) = Cfg.Monitor3ItemClassStr(2) Then strWork = RightStr(Cfg.Monitor3ItemClassStr(1), 8)
            If Section_ChkEnabled(Cfg.Monitor3ItemClassStr(3)) = True Then
                strWork = strWork & "[" & Section_GetName(Cfg.Monitor3ItemClassStr(3)) & "]"
            End If
            If Staff_ChkEnabled(Cfg.Monitor3ItemClassStr(4)) = True Then
                strWork = strWork & "[" & Staff_GetName(Cfg.Monitor3ItemClassStr(4)) & "]"
            End If
            If Cfg.Monitor3ItemClassStr(5).Length > 0 Or Cfg.Monitor3ItemClassStr(6).Length > 0 Then
                ' The age text takes one of three forms. Min 20 and max 30 give "[年齢20歳～30歳]",
                ' only max 30 gives "[年齢～30歳]", and only min 20 gives "[年齢20歳～]".
                strWork = strWork & "[年齢"
                If Cfg.Monitor3ItemClassStr(5).Length > 0 Then strWork = strWork & Cfg.Monitor3ItemClassStr(5) & "歳～"
                If Cfg.Monitor3ItemClassStr(5).Length <= 0 Then strWork = strWork & "～"
                If Cfg.Monitor3ItemClassStr(6).Length > 0 Then strWork = strWork & Cfg.Monitor3ItemClassStr(6) & "歳"
                strWork = strWork & "]"
            End If
            ' Condition 7 is sex: 1 adds [男], 2 adds [女], and any other value adds nothing.
            ' DataGet filters with the same codes.
            Select Case Val(Cfg.Monitor3ItemClassStr(7))
                Case 1
                    strWork = strWork & "[男]"
                Case 2
                    strWork = strWork & "[女]"
            End Select
            If TksClass_ChkEnabled(Cfg.Monitor3ItemClassStr(8)) = True Then
                strWork = strWork & "[" & TksClass_GetName(Cfg.Monitor3ItemClassStr(8)) & "]"
            End If
            If ItemClass1_ChkEnabled(Cfg.Monitor3ItemClassStr(9)) = True Then
                strWork = strWork & "[" & ItemClass1_GetName(Cfg.Monitor3ItemClassStr(9)) & "]"
            End If
            ' Condition 10 selects the ranking basis, 1 for amount and 2 for count. A blank or
            ' other value adds no label here, but DataGet and DataView still rank by Kensu in that
            ' case.
            Select Case Val(Cfg.Monitor3ItemClassStr(10))
                Case 1
                    strWork = strWork & "[金額順]"
                Case 2
                    strWork = strWork & "[数量順]"
            End Select
            Label2.Text = "技術分類別売上順位表" & "(" & strWork & ")"       '見出し
            With ListView1
                .Columns.Add("順位", Cfg.Monitor3ItemClassCLMSize(1), HorizontalAlignment.Right)
                .Columns.Add("コード", Cfg.Monitor3ItemClassCLMSize(2), HorizontalAlignment.Right)
                .Columns.Add("技術分類名", Cfg.Monitor3ItemClassCLMSize(3), HorizontalAlignment.Left)
                .Columns.Add("数量", Cfg.Monitor3ItemClassCLMSize(4), HorizontalAlignment.Right)
                .Columns.Add("売上金額", Cfg.Monitor3ItemClassCLMSize(5), HorizontalAlignment.Right)
                .Columns.Add("構成比率", Cfg.Monitor3ItemClassCLMSize(6), HorizontalAlignment.Right)

                ' Zero-width eighth column; the CSV and Excel loops still write it, and
                ' PrnYokoLineMax counts it.
                .Columns.Add("ID", 0, HorizontalAlignment.Right)
            End With
            Button1.Text = ""
            Button1.Visible = False
            ' Label4, which shows the total, is repositioned just right of the heading after the
            ' heading text changes, so it follows the heading's current width.
            Label4.Left = Label2.Left + Label2.Width + 10
            Panel1.Visible = False
        Catch ex As Exception
        End Try
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Only font modes 9 to 12 change the list font; any other Cfg.FontMode leaves the current font
    ''' as it is. The chosen mode stays in Cfg after the buttons below set it.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        Try
            Select Case Cfg.FontMode
                Case 12 : ListView1.Font = New Font(Cfg.PrnGothicFontName, 12)
                Case 11 : ListView1.Font = New Font(Cfg.PrnGothicFontName, 11)
                Case 10 : ListView1.Font = New Font(Cfg.PrnGothicFontName, 10)
                Case 9 : ListView1.Font = New Font(Cfg.PrnGothicFontName, 9)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click     '伝票
        Call FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click     '閉じる
        Call FunctionMenu(2)
    End Sub
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click     '表示/印刷等
        Call FunctionMenu(3)
    End Sub
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click     '中止
        Call FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' Button6, Button5, Button4 and Button3 select list font sizes 9, 10, 11 and 12, and each
    ''' applies the size immediately.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        Cfg.FontMode = 9
        Call Data_Init_Font_Size()
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Cfg.FontMode = 10
        Call Data_Init_Font_Size()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Cfg.FontMode = 11
        Call Data_Init_Font_Size()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Cfg.FontMode = 12
        Call Data_Init_Font_Size()
    End Sub

    ''' <summary>
    ''' Asks for confirmation and sets BunsekiStop only when SX_Msgbox returns 64; the running loop
    ''' notices the flag on its next row.
    ''' </summary>
    Private Sub BunsekiStopExe()
        Select Case SX_Msgbox("中止しますか？", 17, APPNAME)
            Case 64
                BunsekiStop = 1
        End Select
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call FunctionMenu(1)
    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call FunctionMenu(4)
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Shared action dispatcher for keys, buttons and double-click. Index 1 acts only when Button1
    ''' is visible, and Data_Init hides it; 2 closes the window or stops a run; 3 exports; 4 reopens
    ''' the condition dialog.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim i As Integer
        Select Case Index
            Case 1  '伝票
                If Button1.Visible = True Then
                End If
            Case 2  '閉じる
                ' While the analysis overlay (Panel1) or the export panel (Panel2) is visible, a
                ' close request becomes a stop request. Those loops pump messages with DoEvents,
                ' so this call can arrive in the middle of them.
                If Panel1.Visible = True Then
                    Call BunsekiStopExe()
                ElseIf Panel2.Visible = True Then
                    Call BunsekiStopExe()
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3          'PrintOut
                Dim f As New Wnd_UriMonitor_OutputSel
                ' Output runs only when the dialog returns OK and DSize is above 0. The mode is
                ' read from Cfg.WinStr(4) after the dialog closes: 1 print, 2 preview, 3 Excel, 4
                ' CSV.
                Select Case f.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1)    '1:明細
                    Case Windows.Forms.DialogResult.OK
                        If DSize > 0 Then
                            Select Case Val(Cfg.WinStr(4))
                                Case 1      '印刷
                                    Call ListPrn(0)
                                Case 2      '印刷ﾌﾟﾚﾋﾞｭｰ
                                    Call ListPrn(1)
                                Case 3      'Excel出力
                                    Call ExcelOutput()
                                Case 4      'CSV出力
                                    Call CSVOutput()
                            End Select
                        Else
                            SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                            ListView1.Focus()
                        End If

                End Select
            Case 4
                Dim f As New Wnd_Monitor3_ItemClass
                ' The dialog receives mstr. On OK the list is rebuilt from
                ' Cfg.Monitor3ItemClassStr, and mstr is re-synced from Cfg whatever the dialog
                ' returned.
                Select Case f.ShowDialog(Me, 1, mstr)
                    Case System.Windows.Forms.DialogResult.OK
                        Call Data_Init()
                        Call DataGet()
                End Select
                For i = 0 To 30
                    mstr(i) = Cfg.Monitor3ItemClassStr(i)
                Next i
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Lays out the controls relative to the current form size; the minimized state is skipped so
    ''' no layout is computed from it. Panel1 covers the whole form as a wait overlay, with the
    ''' progress bar centered vertically.
    ''' </summary>
    Private Sub Wnd_Monitor3_ItemClass_List_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            If Me.WindowState = FormWindowState.Minimized Then    '最小化の処理
                '
            Else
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
                Panel1.Width = Me.Width
                Panel1.Height = Me.Height
                PB1.Location = New Point(13, Me.Height / 2 - 13)
                PB1.Width = Panel1.Width - 39
                Label1.Location = New Point(Panel1.Width / 2 - Label1.Width / 2, PB1.Top - (Label1.Height * 2))
                Button9.Top = Panel1.Height - 81
                Button9.Left = Panel1.Width - 125
                ' The four font buttons sit in a row at the top, 40 pixels apart, placed relative
                ' to Button2's left edge.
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
    '数が多いほど時間がかかる
    Private Sub DataGet()
        Dim Cmd As OleDbCommand
        Dim Cmd2 As OleDbCommand
        Dim dr As OleDbDataReader
        Dim sqlstr As String
        Dim sqlPrm As New List(Of String)
        Dim cnt As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim wkIDArry As Integer
        Dim wkKingaku As Double
        Dim UriCalcData As URIDENCALCDATATYPE
        Dim ChkOKNG As Integer
        Dim TksCode As String
        Dim wkStr As String

        ' Clears any stop flag left from an earlier run and shows the wait panel before the count
        ' query; the progress bar stays hidden until the count is known.
        BunsekiStop = 0
        PB1.Visible = False 'プログレスバー 非表示
        Panel1.Visible = True
        Me.Refresh()
        Application.DoEvents()
        Try
            ' SQL filters only on the date range, section and staff (conditions 1 to 4). Each set
            ' condition appends a "?" placeholder and adds its value to sqlPrm in the same order,
            ' because OleDb binds parameters by position. With only both dates set, the clause
            ' becomes WHERE [Date]>=? AND [Date]<=?. Age, sex, customer class and item class are
            ' checked per row later.
            DSize = 0
            sqlstr = ""
            If Cfg.Monitor3ItemClassStr(1).Length > 0 Then
                If sqlstr.Length > 0 Then sqlstr = sqlstr & " AND "
                sqlstr = sqlstr & "[Date]>=?"
                sqlPrm.Add(Cfg.Monitor3ItemClassStr(1))
            End If
            If Cfg.Monitor3ItemClassStr(2).Length > 0 Then
                If sqlstr.Length > 0 Then sqlstr = sqlstr & " AND "
                sqlstr = sqlstr & "[Date]<=?"
                sqlPrm.Add(Cfg.Monitor3ItemClassStr(2))
            End If
            If Cfg.Monitor3ItemClassStr(3).Length > 0 Then
                If sqlstr.Length > 0 Then sqlstr = sqlstr & " AND "
                sqlstr = sqlstr & "[SectionCode]=?"          '1.部署
                sqlPrm.Add(Cfg.Monitor3ItemClassStr(3))
            End If
            If Cfg.Monitor3ItemClassStr(4).Length > 0 Then
                If sqlstr.Length > 0 Then sqlstr = sqlstr & " AND "
                sqlstr = sqlstr & "[StaffCode]=?"            '3.主担当
                sqlPrm.Add(Cfg.Monitor3ItemClassStr(4))
            End If
            If sqlstr.Length > 0 Then sqlstr = " WHERE " & sqlstr
            ' The count only sizes the progress bar and decides whether to read at all; with a
            ' count of 0, DSize stays 0 and DataView shows "0件".
            Cmd2 = New OleDbCommand("SELECT COUNT(*) FROM [Uri_Main]" & sqlstr, Db)
            For Each wkPrm As String In sqlPrm
                Cmd2.Parameters.AddWithValue("?", wkPrm)
            Next
            cnt = CLng(Cmd2.ExecuteScalar)          '件数を取得
            If cnt > 0 Then
                ReDim D(0 To 30000)
                i = 0
                PB1.Minimum = 0            ' 最小
                PB1.Maximum = cnt - 1       ' 最大（設定後、PBが表示される）
                PB1.Value = i               'カレント
                PB1.Visible = True 'プログレスバー 表示
                Me.Refresh()
                Application.DoEvents()
                Cmd = Db.CreateCommand
                ' Uses the same WHERE clause and the same values as the count query; they are
                ' bound again because this is a new command.
                Cmd.CommandText = "SELECT * FROM [Uri_Main] " & sqlstr & " ORDER BY [index]"
                For Each wkPrm As String In sqlPrm
                    Cmd.Parameters.AddWithValue("?", wkPrm)
                Next
                dr = Cmd.ExecuteReader
                Do Until dr.Read = False
                    ' Keeps PB1.Value within its Maximum if the reader returns more rows than the
                    ' earlier count.
                    If i <= PB1.Maximum Then
                        PB1.Value = i       'カレント
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    ' ChkOKNG becomes -1 when any customer-side condition fails; a failed record
                    ' still advances the progress counter but adds nothing to D.
                    ChkOKNG = 0
                    TksCode = SRtrim(dr.Item("TksCode"))
                    If Cfg.Monitor3ItemClassStr(5).Length > 0 Or Cfg.Monitor3ItemClassStr(6).Length > 0 Then
                        ' Age bounds are inclusive: with min 20 and max 30, ages 20 and 30 pass
                        ' while 19 and 31 fail. Both sides go through Val, so a blank age is
                        ' compared as 0.
                        wkStr = Tks_GetYearsOld2(TksCode)
                        If Cfg.Monitor3ItemClassStr(5).Length > 0 Then
                            If Val(Cfg.Monitor3ItemClassStr(5)) > Val(wkStr) Then
                                ChkOKNG = -1
                            End If
                        End If
                        If Cfg.Monitor3ItemClassStr(6).Length > 0 Then
                            If Val(Cfg.Monitor3ItemClassStr(6)) < Val(wkStr) Then
                                ChkOKNG = -1
                            End If
                        End If
                    End If
                    Select Case Val(Cfg.Monitor3ItemClassStr(7))
                        Case 1
                            If Val(Tks_GetSex(TksCode)) <> 1 Then
                                ChkOKNG = -1
                            End If
                        Case 2
                            If Val(Tks_GetSex(TksCode)) <> 2 Then
                                ChkOKNG = -1
                            End If
                    End Select
                    If Cfg.Monitor3ItemClassStr(8).Length > 0 Then
                        If Tks_GetClassCheck(TksCode, Cfg.Monitor3ItemClassStr(8)) = False Then
                            ChkOKNG = -1
                        End If
                    End If
                    If ChkOKNG = 0 Then
                        wkKingaku = 0
                        ' UriCalcRead expands the sale into detail lines in UriCalcData, using the
                        ' tax rate looked up for the sale's date; each detail line is then checked
                        ' and aggregated separately.
                        Call UriCalcRead(dr, UriCalcData, Val(GetZeiritsu(SRtrim(dr.Item("Date")))))
                        For j = 0 To UriCalcData.DSize - 1
                            ' ChkOKNG is reused for each detail line; only the item class 1
                            ' condition applies at this level, and it must match exactly.
                            ChkOKNG = 0
                            If Cfg.Monitor3ItemClassStr(9).Length > 0 Then
                                If Cfg.Monitor3ItemClassStr(9) <> UriCalcData.D(j).ItemClass1Code Then
                                    ChkOKNG = -1
                                End If
                            End If
                            If ChkOKNG = 0 Then
                                ' Linear search for an existing entry with both the same class 1
                                ' and class 2 codes. The same class 2 code under two different
                                ' class 1 codes therefore gives two rows. This scan is why run
                                ' time grows with the number of distinct pairs.
                                wkIDArry = -1
                                For k = 0 To DSize - 1
                                    If UriCalcData.D(j).ItemClass1Code = D(k).ItemClass1Code Then
                                        If UriCalcData.D(j).ItemClass2Code = D(k).ItemClass2Code Then
                                            wkIDArry = k
                                            Exit For
                                        End If
                                    End If
                                Next k
                                ' An unseen pair is appended at index DSize, with its names looked
                                ' up once; it is then aggregated like an existing entry.
                                If wkIDArry = -1 Then
                                    With D(DSize)
                                        .ItemClass1Code = UriCalcData.D(j).ItemClass1Code
                                        .ItemClass1Name = ItemClass1_GetName(UriCalcData.D(j).ItemClass1Code)
                                        .ItemClass2Code = UriCalcData.D(j).ItemClass2Code
                                        .ItemClass2Name = ItemClass2_GetName(UriCalcData.D(j).ItemClass2Code)
                                        .P = 0
                                        .Kensu = 0
                                        .Kingaku = 0
                                        .ID = ""
                                    End With
                                    wkIDArry = DSize
                                    DSize = DSize + 1
                                End If
                                With D(wkIDArry)
                                    ' Kensu grows by one per detail line, whatever quantity the
                                    ' line carries, while Kingaku adds the line amount parsed
                                    ' through GetNumStr and Val.
                                    .Kensu = .Kensu + 1
                                    .Kingaku = .Kingaku + Val(GetNumStr(UriCalcData.D(j).Kingaku))
                                    ' SortIndex1 is rebuilt after every addition so it matches the
                                    ' current totals. Subtracting from 99999999 makes an ascending
                                    ' string sort put larger values first: Kingaku 1500 gives
                                    ' "099998499" and 300 gives "099999699", so 1500 ranks higher.
                                    ' Negative totals get the prefix "1" and sort after all
                                    ' others, smaller magnitude first: -200 gives "100000200",
                                    ' which comes before "100000500" for -500.
                                    Select Case Val(Cfg.Monitor3ItemClassStr(10))
                                        Case 1      '金額順
                                            If .Kingaku >= 0 Then
                                                .SortIndex1 = "0" & (99999999 - .Kingaku).ToString("00000000") & .ID
                                            Else
                                                .SortIndex1 = "1" & (-.Kingaku).ToString("00000000") & .ID
                                            End If
                                        ' Any value other than 1, including a blank setting, ranks
                                        ' by Kensu. The "0"/"1" prefix follows the sign of Kensu.
                                        Case Else      '数量順
                                            If .Kensu >= 0 Then
                                                .SortIndex1 = "0" & (99999999 - .Kensu).ToString("00000000") & .ID
                                            Else
                                                .SortIndex1 = "1" & (-.Kensu).ToString("00000000") & .ID
                                            End If
                                    End Select
                                End With
                            End If
                        Next j
                    End If
                    i = i + 1
                    ' The stop flag is checked after each record, so a confirmed stop keeps
                    ' everything aggregated up to that point.
                    If BunsekiStop <> 0 Then
                        Exit Do
                    End If
                Loop
                dr.Close()
            End If
        Catch
            ' On a read error the message is shown, yet the entries gathered before the error are
            ' still sorted and displayed below.
            Call SX_Msgbox("エラーが発生しました" & Chr(13) & Err.Description, 8, APPNAME)
        End Try
        ' Sorting needs at least two entries; with zero or one the order is already final.
        If DSize > 1 Then
            Call DataSort(0, DSize - 1)
        End If
        Call DataView()
        Panel1.Visible = False
        Me.Refresh()
        Application.DoEvents()
        '↓ないと一番上の行が選択されていても、処理できない？
        ListView1.Focus()
        Me.ActiveControl = ListView1
        ' After a user stop, the partial result is displayed, the message is shown, and then the
        ' window closes.
        If BunsekiStop <> 0 Then
            Call SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Recursive quicksort of D(L) to D(R), ascending by SortIndex1, using the middle element's key
    ''' as the pivot. Within the eight-digit range the keys built in DataGet share one length, so
    ''' string order matches rank order. Entries with equal keys keep no particular order among
    ''' themselves.
    ''' </summary>
    Private Sub DataSort(ByVal L As Integer, ByVal R As Integer)
        'クイックソート
        Dim i As Long, j As Long
        Dim ctr As DTYPE
        Dim tmp As String
        Dim tmp2 As String
        tmp = ""
        tmp2 = ""
        Try
            tmp = D((L + R) \ 2).SortIndex1
            i = L
            j = R
            Do
                ' Both indices move inward until each stops at an element on the wrong side of the
                ' pivot; that pair is swapped, and the pass ends once the indices meet. Each side
                ' that still spans more than one element is then sorted recursively.
                Do While (D(i).SortIndex1 < tmp)
                    i = i + 1
                Loop
                Do While (D(j).SortIndex1 > tmp)
                    j = j - 1
                Loop
                If (i >= j) Then Exit Do
                ctr = D(i)
                D(i) = D(j)
                D(j) = ctr
                i = i + 1
                j = j - 1
            Loop
            If (L < i - 1) Then DataSort(L, i - 1)
            If (R > j + 1) Then DataSort(j + 1, R)
        Catch ex As Exception
        End Try
    End Sub
    '--------------------------------------
    Private Sub DataView()
        ' Renders D into ListView1. It first computes totals over all entries, then each entry's
        ' percentage share P, then writes the rank rows followed by a totals row.
        Dim i As Short
        Dim cursel As Short
        Dim TotalKensu As Integer
        Dim TotalKingaku As Double

        TotalKensu = 0
        TotalKingaku = 0
        ' Totals cover every entry in D, not only the rows shown under the rank limit, so the
        ' totals row and the percentages refer to the whole result.
        For i = 0 To DSize - 1
            TotalKensu = TotalKensu + Val(GetNumStr(D(i).Kensu))
            TotalKingaku = TotalKingaku + Val(GetNumStr(D(i).Kingaku))
        Next i

        For i = 0 To DSize - 1
            ' The share uses the same basis as the ranking: amount for mode 1, count otherwise.
            ' Amounts 600 and 400 give P values of 60.00 and 40.00, and a zero total sets every P
            ' to 0 instead of dividing.
            Select Case Val(Cfg.Monitor3ItemClassStr(10))
                Case 1
                    If TotalKingaku = 0 Then
                        D(i).P = 0
                    Else
                        D(i).P = Val(GetNumStr(D(i).Kingaku)) / TotalKingaku * 100
                    End If
                Case Else
                    If TotalKensu = 0 Then
                        D(i).P = 0
                    Else
                        D(i).P = Val(GetNumStr(D(i).Kensu)) / TotalKensu * 100
                    End If
            End Select
        Next i
        Try
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()
            cursel = 0
            ' Subitems follow the column order built in Data_Init: rank, "class1-class2" code,
            ' "class2 name(class1 name)", count, formatted amount, percentage with two decimals,
            ' and ID.
            If DSize > 0 Then
                For i = 0 To DSize - 1
                    With D(i)
                        ListView1.Items.Add("", cursel)    '項目を追加
                        ListView1.Items(cursel).SubItems.Add((i + 1).ToString)
                        ListView1.Items(cursel).SubItems.Add(.ItemClass1Code & "-" & .ItemClass2Code)
                        ListView1.Items(cursel).SubItems.Add(.ItemClass2Name & "(" & .ItemClass1Name & ")")
                        ListView1.Items(cursel).SubItems.Add(.Kensu.ToString)
                        ListView1.Items(cursel).SubItems.Add(SetNumStringTxt(.Kingaku.ToString))
                        ListView1.Items(cursel).SubItems.Add(.P.ToString("##0.00"))
                        ListView1.Items(cursel).SubItems.Add(.ID)
                        cursel = cursel + 1
                    End With
                    ' Condition 11 caps the number of ranked rows. With 10, the loop exits after i
                    ' = 9, so ranks 1 to 10 appear; 0 or blank shows every row.
                    If Val(Cfg.Monitor3ItemClassStr(11)) > 0 Then
                        If i >= (Val(Cfg.Monitor3ItemClassStr(11)) - 1) Then Exit For
                    End If
                Next i
                '///////////////////////////////
                ListView1.Items.Add("", cursel)    '項目を追加
                ' The totals row is marked "*" in the rank column and always shows 100.00. It is
                ' part of ListView1, so every export and printout includes it.
                ListView1.Items(cursel).SubItems.Add("*")
                ListView1.Items(cursel).SubItems.Add("")
                ListView1.Items(cursel).SubItems.Add("*合計")
                ListView1.Items(cursel).SubItems.Add(TotalKensu.ToString)
                ListView1.Items(cursel).SubItems.Add(SetNumStringTxt(TotalKingaku.ToString))
                ListView1.Items(cursel).SubItems.Add("100.00")
                ListView1.Items(cursel).SubItems.Add("")
                ' Label4 shows the total detail-line count, not the number of ranked rows.
                Label4.Text = TotalKensu.ToString & "件"
            Else
                Label4.Text = "0件"
            End If
            ListView1.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes ListView1 into a workbook on the desktop through late-bound Excel automation, using
    ''' Panel2 and PB2 for progress and Button14 to stop, like CSVOutput.
    ''' </summary>
    Private Sub ExcelOutput()
        Dim wb As String = ""
        wb = GetWriteFileName(DesktopFolder, Me.Text, "xls")
        Dim app As Object = Nothing
        Dim app2 As Object
        Dim wbs As Object
        Dim wb2 As Object
        Dim wss As Object
        Dim ws As Object
        Dim cls As Object
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim wkIndex As Integer

        Try
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
            Panel2.Visible = True
            Me.Refresh()
            Application.DoEvents()
            '-----------------------------------------
            Call ExcelOutPutCreateFile(wb)
            ' The file is created by ExcelOutPutCreateFile before this Excel instance starts and
            ' opens it; only the first worksheet is written.
            app = CreateObject("Excel.Application") ' EXCELアプリケーションの起動
            app2 = app.Application              ' appのapplicationオブジェクトを取得
            wbs = app.Workbooks

            wb2 = wbs.Open(wb)
            wss = wb2.worksheets
            ws = wss(1)
            cls = ws.cells

            Try
                PB2.Minimum = 0            ' 最小
                PB2.Maximum = ListView1.Items.Count - 1       ' 最大（設定後、PBが表示される）
                PB2.Value = 0               'カレント
                PB2.Visible = True 'プログレスバー 表示
                Button14.Visible = True
            Catch
            End Try
            ' i is still 0 here, so the title lands in row 1, column 1. Headers go in row 2 and
            ' data from row 3, both from column 2, because list column 0 is skipped and wkIndex
            ' adds one.
            wkIndex = 1
            j = 1
            Try
                cls(j, wkIndex + i) = Label2.Text & "(" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "作成)"
                j = j + 1
                For k = 1 To ListView1.Columns.Count - 1
                    cls(j, wkIndex + k) = ListView1.Columns(k).Text
                Next k
                '-------------------
                j = j + 1
                For k = 0 To ListView1.Items.Count - 1
                    ' Progress updates and each row's cell writes are wrapped separately, so a
                    ' failure on one row does not stop the rows after it.
                    Try
                        If PB2.Value < PB2.Maximum Then PB2.Value = PB2.Value + 1
                    Catch ex As Exception

                    End Try
                    With ListView1.Items(k)
                        Try
                            For i = 1 To ListView1.Columns.Count - 1
                                cls(j, wkIndex + i) = .SubItems(i).Text
                            Next i
                        Catch ex As Exception

                        End Try
                    End With
                    j = j + 1
                    ' DoEvents lets Button14 be clicked; after a stop, the rows written so far are
                    ' still saved.
                    Application.DoEvents()
                    If BunsekiStop <> 0 Then
                        Exit For
                    End If
                Next k
            Catch
            End Try
            ' Alerts are turned off only around Save, so Excel shows no prompt that would block
            ' the save.
            app2.DisplayAlerts = False
            wb2.Save()
            app2.DisplayAlerts = True

            ' COM objects are released from the cells outward, the workbook is closed without
            ' saving again, and Excel is quit. GC.Collect then gathers any remaining runtime
            ' wrappers so the Excel process can exit.
            MRComObject(cls)
            MRComObject(ws)
            MRComObject(wss)
            wb2.Close(False)
            MRComObject(wb2)
            MRComObject(wbs)
            MRComObject(app2)
            app.Quit()
            MRComObject(app)
            app = Nothing
            Try
                GC.Collect()
            Catch
            End Try
            Application.DoEvents()

            Panel2.Visible = False
            If BunsekiStop = 0 Then
                Call SX_Msgbox("デスクトップに" & "[" & GetShortFileName(wb) & "]" & "を作成しました", 4, APPNAME)
            Else
                Call SX_Msgbox("デスクトップに" & "[" & GetShortFileName(wb) & "]" & "を作成しました" & Chr(13) & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            ' On failure, Excel is also quit and released before the error is shown.
            If app IsNot Nothing Then
                Try
                    app.DisplayAlerts = False
                    app.Quit()
                    MRComObject(app)
                    GC.Collect()
                Catch
                End Try
            End If
            Call SX_Msgbox(ex.Message, 4, APPNAME)
        End Try
    End Sub

    ''' <summary>
    ''' Writes ListView1 as CSV to the desktop in the system default ANSI encoding, with every field
    ''' in double quotes.
    ''' </summary>
    Private Sub CSVOutput()
        Dim wb As String = ""
        wb = GetWriteFileName(DesktopFolder, Me.Text, "csv")
        Dim i As Integer
        Dim j As Integer
        Dim CSVStr As String
        Dim sr As StreamWriter
        Try
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False
            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
            Panel2.Visible = True
            Me.Refresh()
            Application.DoEvents()
            '-----------------------------------------
            sr = New StreamWriter(wb, True, System.Text.Encoding.Default)
            Try
                PB2.Minimum = 0            ' 最小
                PB2.Maximum = ListView1.Items.Count - 1       ' 最大（設定後、PBが表示される）
                PB2.Value = 0               'カレント
                PB2.Visible = True 'プログレスバー 表示
                Button14.Visible = True
            Catch
            End Try
            CSVStr = ""

            ' The header row quotes the column titles from column 1 onward, including the ID
            ' column.
            For j = 1 To ListView1.Columns.Count - 1
                If CSVStr.Length > 0 Then CSVStr = CSVStr & ","
                CSVStr = CSVStr & """" & ListView1.Columns(j).Text & """"
            Next j
            sr.WriteLine(CSVStr)
            For i = 0 To ListView1.Items.Count - 1
                Try
                    If PB2.Value < PB2.Maximum Then PB2.Value = PB2.Value + 1
                Catch ex As Exception

                End Try
                Try
                    With ListView1.Items(i)
                        CSVStr = ""
                        For j = 1 To ListView1.Columns.Count - 1
                            If CSVStr.Length > 0 Then CSVStr = CSVStr & ","
                            ' Each cell is flattened by CSVOutPutCC and its embedded quotes are
                            ' doubled, so a cell a"b is written as "a""b".
                            CSVStr = CSVStr & """" & CSVOutPutCC(.SubItems(j).Text).Replace("""", """""") & """"
                        Next j
                        sr.WriteLine(CSVStr)
                    End With
                Catch ex As Exception

                End Try
                Application.DoEvents()
                ' The stop flag is checked after each row; either way the file is closed and
                ' reported, with "(中止しました)" added when the run was stopped.
                If BunsekiStop <> 0 Then
                    Exit For
                End If
            Next i

            sr.Close()

            Panel2.Visible = False
            If BunsekiStop = 0 Then
                Call SX_Msgbox("デスクトップに" & "[" & GetShortFileName(wb) & "]" & "を作成しました", 4, APPNAME)
            Else
                Call SX_Msgbox("デスクトップに" & "[" & GetShortFileName(wb) & "]" & "を作成しました" & Chr(13) & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            Call SX_Msgbox("CSV作成エラー" & Chr(13) & ex.Message, 8, APPNAME)
        End Try
    End Sub
    ''' <summary>
    ''' Flattens line breaks for one CSV cell: each CR becomes "、" and each LF is dropped, so "A",
    ''' CR, LF, "B" becomes "A、B".
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim strChr As String
        Dim strProc As String
        Dim i As Integer
        strProc = ""
        For i = 0 To Str.Length - 1
            strChr = Str.Substring(i, 1)
            Select Case strChr
                Case Chr(13)
                    strProc = strProc & "、"
                Case Chr(10)
                Case Else
                    strProc = strProc & strChr
            End Select
        Next i
        Return strProc

    End Function
    ''' <summary>
    ''' Sets up PrintDocument1 and then either prints directly or opens the preview; PrintPage does
    ''' the drawing, driven by the counters reset here.
    ''' </summary>
    Private Sub ListPrn(ByVal PreViewMode As Integer)
        Label5.Text = "印刷中・・・"
        Dim ps As System.Drawing.Printing.PaperSize
        Dim kind As PaperKind
        Button14.Visible = False
        PB2.Visible = False
        Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
        Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
        Panel2.Visible = True
        Me.Refresh()
        Application.DoEvents()

        With Me.PrintDocument1
            ' The printer comes from Cfg.PrnPublic, then the A4 entry is chosen from its paper
            ' list. If several entries are A4, the last one wins; if none is, the current paper
            ' size stays.
            .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)
            kind = PaperKind.A4
            For Each ps In .PrinterSettings.PaperSizes
                If ps.Kind = kind Then
                    .DefaultPageSettings.PaperSize = ps
                End If
            Next
            .DefaultPageSettings.Landscape = False
            .DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
            .DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM
            .PrinterSettings.Copies = 1
            ' Resetting the counters before each job makes output start at the first ListView row
            ' and at page 1.
            PrnLine = 0
            PrnMax = ListView1.Items.Count
            PrnPageCount = 0
            PrnYokoLine = 2
            PrnYokoLineMax = ListView1.Columns.Count
            Select Case PreViewMode
                Case 0      'Print Out
                    .Print()
                Case 1      'PrintPreview
                    With PrintPreviewDialog1
                        .StartPosition = FormStartPosition.Manual
                        .Location = New Point(Cfg.PrnPreviewWndLeft, Cfg.PrnPreviewWndTop)
                        .Size = New Size(Cfg.PrnPreviewWndWidth, Cfg.PrnPreviewWndHeight)
                        .PrintPreviewControl.Zoom = 1
                        .ShowIcon = False
                    End With
                    ' The preview window's position and size are restored from Cfg before it is
                    ' shown and saved back after it closes.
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
        ' Only direct printing reports completion; the preview path shows no message.
        If PreViewMode = 0 Then
            SX_Msgbox("印刷しました", 4, APPNAME)
        End If
    End Sub

    ''' <summary>
    ''' Draws one page per call, in millimetre units, continuing from PrnLine. Rows 0 and 1 hold the
    ''' heading, timestamp and page number, row 2 holds the shaded column header, and data rows
    ''' start at row 3 and continue up to the line limit from PrnGetValueLineMax.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Dim lPen As New Pen(Color.Black, 0.2)

        Dim wkF As New Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim wkF2 As New Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim wkBrush As Brush = Brushes.Black
        Dim wkBrush2 As Brush = Brushes.Gainsboro
        Dim i As Integer
        Dim wk As Integer

        g.PageUnit = GraphicsUnit.Millimeter

        '**************************************************
        wk = 0
        ' i is the row on the page; the header block on the first pass moves it to 2 and then 3,
        ' so a page with a limit of L holds L - 3 data rows.
        e.HasMorePages = False
        i = 0
        Do Until i >= PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit Do
            End If

            If wk = 0 Then
                PrnPageCount = PrnPageCount + 1
                Call Prn2g(2, 0, Label2.Text, e, g, wkF, wkBrush)
                Call Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, wkF, wkBrush)
                Call Prn2g(80, 1, "Page = " & PrnPageCount, e, g, wkF, wkBrush)
                i = 2
                Call PrnL3gBox(1, i, 89, i + 1, e, g, wkF, wkBrush2)
                Call Prn2g(2, i, "順位", e, g, wkF, wkBrush)
                Call Prn2g(8, i, "コード", e, g, wkF, wkBrush)
                Call Prn2g(15, i, "技術分類名", e, g, wkF, wkBrush)
                Call Prn2g(56, i, "数量", e, g, wkF, wkBrush)
                Call Prn2g(65, i, "売上金額", e, g, wkF, wkBrush)
                Call Prn2g(79, i, "構成比率(%)", e, g, wkF, wkBrush)

                ' Vertical rules at x 1, 7, 14, 55, 64, 78 and 89 bound the six columns; the same
                ' rules are drawn for every data row so the header and body grid line up.
                Call PrnL3g(1, i, 1, i + 1, e, g, wkF, lPen)
                Call PrnL3g(7, i, 7, i + 1, e, g, wkF, lPen)
                Call PrnL3g(14, i, 14, i + 1, e, g, wkF, lPen)
                Call PrnL3g(55, i, 55, i + 1, e, g, wkF, lPen)
                Call PrnL3g(64, i, 64, i + 1, e, g, wkF, lPen)
                Call PrnL3g(78, i, 78, i + 1, e, g, wkF, lPen)
                Call PrnL3g(89, i, 89, i + 1, e, g, wkF, lPen)
                Call PrnL3g(1, i, 89, i, e, g, wkF, lPen)
                Call PrnL3g(1, i + 1, 89, i + 1, e, g, wkF, lPen)

                wk = 1
                i = i + 1
            End If

            If PrnLine < PrnMax Then
                With ListView1.Items(PrnLine)
                    Try
                        ' Each field is cut to a fixed character width to fit its cell. The name
                        ' is first converted to narrow characters with StrConv and then cut to 40.
                        Call Prn2g(2, i, PrnRightStr(.SubItems(1).Text, 4), e, g, wkF, wkBrush)
                        Call Prn2g(8, i, PrnRightStr(.SubItems(2).Text, 6), e, g, wkF, wkBrush)
                        Call Prn2g(15, i, PrnLeftStr(StrConv(.SubItems(3).Text, VbStrConv.Narrow), 40), e, g, wkF, wkBrush)
                        Call Prn2g(56, i, PrnRightStr(.SubItems(4).Text, 7), e, g, wkF, wkBrush)
                        Call Prn2g(65, i, PrnRightStr(.SubItems(5).Text, 11), e, g, wkF, wkBrush)
                        Call Prn2g(79, i, PrnRightStr(.SubItems(6).Text, 10), e, g, wkF, wkBrush)

                    Catch ex As Exception

                    End Try
                    Call PrnL3g(1, i, 1, i + 1, e, g, wkF, lPen)
                    Call PrnL3g(7, i, 7, i + 1, e, g, wkF, lPen)
                    Call PrnL3g(14, i, 14, i + 1, e, g, wkF, lPen)
                    Call PrnL3g(55, i, 55, i + 1, e, g, wkF, lPen)
                    Call PrnL3g(64, i, 64, i + 1, e, g, wkF, lPen)
                    Call PrnL3g(78, i, 78, i + 1, e, g, wkF, lPen)
                    Call PrnL3g(89, i, 89, i + 1, e, g, wkF, lPen)
                    Call PrnL3g(1, i + 1, 89, i + 1, e, g, wkF, lPen)
                End With
                PrnLine = PrnLine + 1
            End If
            i = i + 1
        Loop
        ' HasMorePages is finally decided from whether any rows remain after this page.
        e.HasMorePages = (PrnLine < PrnMax)

        lPen.Dispose()
        wkF.Dispose()
        wkF2.Dispose()
        ' After the last page the counters reset, so a job started again from the preview dialog
        ' prints from the first row and page 1.
        If PrnLine >= PrnMax Then
            PrnLine = 0
            PrnPageCount = 0
            PrnYokoLine = 2
        End If
    End Sub

End Class
