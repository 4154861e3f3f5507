' Builds a ranking of items by sales amount or by count of detail lines for the sales slips that
' match the conditions held in Cfg.Monitor3ItemStr, and exports that ranking. Load restores the
' window and arms a short timer. Its tick runs Data_Init for the caption and columns, then
' DataGet, which reads Uri_Main, adds detail lines into D, sorts D with DataSort and passes it to
' DataView to fill the ListView. Keys, buttons and double clicks all go through FunctionMenu,
' which opens the item master, asks to stop or closes, re-queries through the condition dialog, or
' exports. Exports and printing read the ListView rows rather than D. Long loops pump messages so
' that a stop request can set BunsekiStop between records or rows.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing

Public Class Wnd_Monitor3_Item_List
    ''' <summary>
    ''' One aggregated row per distinct item code. SortIndex1 is a composite key whose plain
    ''' ascending string order is the ranking order. Kensu counts detail lines and Kingaku sums
    ''' their amounts. P is the share in percent, filled in later by DataView. ID is the item index:
    ''' it opens the master record and breaks ties between equal totals.
    ''' </summary>
    Structure DTYPE
        Dim SortIndex1 As String
        Dim ItemCode As String
        Dim ItemName As String
        Dim Kensu As Integer
        Dim Kingaku As Double
        Dim P As Double
        Dim ID As String
    End Structure


    Dim St As Integer           '0=Wnd_Load中 1=のとき処理中
    Dim EditFlag As Integer     '1=数値を直接編集中

    Dim Key_Shift As Integer    '1=Shiftキー押下中
    Dim Key_Alt As Integer      '1=Altキー押下中
    Dim Key_Ctrl As Integer     '1=Ctrlキー押下中

    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer                           '現在アクティブのテキストボックス番号
    Dim TxtBeforeStr As String                      'テキストボックス入力時。変更前の文字列

    Dim wkBackColor As System.Drawing.Color         ''テキストボックスフォーカス取得時の背景色

    ''' <summary>
    ''' Set to 1 only by BunsekiStopExe after the user confirms. DataGet and each export reset it to
    ''' 0 at their start, and their loops check it after each record or row.
    ''' </summary>
    Dim BunsekiStop As Integer                      '1=中止

    ''' <summary>
    ''' Slots 0 to 30, copied from Cfg.Monitor3ItemStr. The copy is passed to the condition dialog,
    ''' and it is refreshed from Cfg on load and again after that dialog closes.
    ''' </summary>
    Dim mstr() As String = New String(30) {}        'リストから呼ばれた時の条件

    ''' <summary>
    ''' Only entries 0 to DSize-1 are valid. DataGet re-dimensions the array on each run that finds
    ''' records, and DataSort and DataView ignore the entries past DSize.
    ''' </summary>
    Dim D() As DTYPE                                'リスト元データ
    Dim DSize As Integer                            'リスト元データの件数

    Dim ZeiMode As Integer                          '0=8% 1=5%

    'プリント用データ
    Dim PrnLine As Integer
    ''' <summary>
    ''' PrnLine is the next ListView row to print and keeps its value across PrintPage calls. PrnMax
    ''' is the ListView row count, which includes the total row.
    ''' </summary>
    Dim PrnMax As Integer
    Dim PrnPageCount As Integer
    '帳表用構造体
    Dim PrnYokoLine As Integer                      '横行インデックス
    Dim PrnYokoLineMax As Integer                   '横行最大数

    ''' <summary>
    ''' Runs on every close path, including the Me.Close that follows a user stop in DataGet, so the
    ''' layout is saved then too.
    ''' </summary>
    Private Sub Wnd_Monitor3_Item_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MemSize()
    End Sub
    Private Sub MemSize()
        Dim i As Integer
        Try
            ' Geometry is stored only in the Normal state, so maximized or minimized bounds never
            ' replace the restorable size. The loop covers the zero-width columns 0 and 7 as well,
            ' so each Cfg.Monitor3ItemCLMSize index matches the column position that Data_Init
            ' uses.
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.Monitor3ItemTop = Me.Top
                Cfg.Monitor3ItemLeft = Me.Left
                Cfg.Monitor3ItemWidth = Me.Width
                Cfg.Monitor3ItemHeight = Me.Height
                For i = 0 To ListView1.Columns.Count - 1
                    Cfg.Monitor3ItemCLMSize(i) = ListView1.Columns(i).Width
                Next
            End If
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
            Exit Sub
        End Try
    End Sub

    'コントロールのキー処理用
    Private Sub Wnd_Monitor3_Item_List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys map onto FunctionMenu codes. Enter and F7 open the master record (1), F1 opens
        ' output (3), F8 opens the conditions (4) and F9 stops or closes (2). Several keys have
        ' empty cases and do nothing.
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Escape
            Case System.Windows.Forms.Keys.Up
            Case System.Windows.Forms.Keys.Down
            Case System.Windows.Forms.Keys.Enter
                FunctionMenu(1)
            Case System.Windows.Forms.Keys.PageUp

            Case System.Windows.Forms.Keys.PageDown

            Case System.Windows.Forms.Keys.F1       '出力
                FunctionMenu(3)
            Case System.Windows.Forms.Keys.F2

            Case System.Windows.Forms.Keys.F3

            Case System.Windows.Forms.Keys.F4

            Case System.Windows.Forms.Keys.F5

            Case System.Windows.Forms.Keys.F6
                FunctionMenu(7)
            Case System.Windows.Forms.Keys.F7       '伝票
                FunctionMenu(1)
            Case System.Windows.Forms.Keys.F8       '戻る
                FunctionMenu(4)
            Case System.Windows.Forms.Keys.F9       '閉じる
                ' Shift+Ctrl+F9 re-centers the window with WindowSetCenter_List instead of closing
                ' it.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    '位置決め
                    Call WindowSetCenter_List(Me)
                Else
                    FunctionMenu(2)
                End If
            Case System.Windows.Forms.Keys.F10
        End Select

        ' The modifier flags are recomputed after every key. KeyPreview is set in Load, so the
        ' form sees keys before the focused control does.
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then
            Key_Shift = 1
        End If
        '2006.06.13 ChangeS-
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then
            Key_Alt = 1
        End If
        '2006.06.13 ChangeE-
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then
            Key_Ctrl = 1
        End If

    End Sub
    Private Sub RefarenceInput(ByVal Index As Integer)
        Dim i As Integer
        Try
            i = Index
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub Wnd_Monitor3_Item_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marks Enter and Escape as handled so their characters are not passed on to the focused
        ' control after KeyDown has already acted on them.
        If e.KeyChar = vbCr Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub Wnd_Monitor3_Item_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            '2006.06.13 ChangeS-
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            '2006.06.13 ChangeE-
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub Wnd_Monitor3_Item_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim AOBJ As Object

        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            ' Restores the saved bounds. If another open form has the same Name, this window is
            ' offset 20 pixels right and down from it. When several forms match, the last one in
            ' the loop wins.
            Me.Location = New System.Drawing.Point(Cfg.Monitor3ItemLeft, Cfg.Monitor3ItemTop)
            Me.Size = New System.Drawing.Size(Cfg.Monitor3ItemWidth, Cfg.Monitor3ItemHeight)

            '他に起動されたFormがある場合、LEFT、TOPをずらす
            For Each AOBJ In Application.OpenForms
                If AOBJ.Handle <> Me.Handle Then
                    If AOBJ.Name = Me.Name Then
                        Me.Location = New Point(AOBJ.Left + 20, AOBJ.Top + 20)
                    End If
                End If
            Next

            'ウィンドウを中心に移動
            WindowChkCenter(Me, 1)
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            SetWndTabs(Me)
            WindowExitDisable(Me)       '閉じるボタン使用不可

            'Formのボタン初期化
            Call WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            Me.KeyPreview = True


            Panel2.Visible = False

            ' The answer is only stored in Cfg.YesNo here.
            Cfg.YesNo = SX_Msgbox("このﾘｽﾄを閉じた時に一覧の項目幅サイズを保存しますか？", 36, APPNAME)

            For i = 0 To 30
                mstr(i) = Cfg.Monitor3ItemStr(i)
            Next i

            ' The 10 ms timer lets Load return and the form paint before the slow query starts.
            ' The tick disables the timer first, so loading runs once.
            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
            Exit Sub
        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Data_Init()
        DataGet()
    End Sub

    Private Sub Data_Init()
        Dim wk As String

        Try
            Me.Text = "技術別順位表"

            PB1.Visible = False
            Panel1.Visible = True
            Me.Refresh()
            ListView1.Columns.Clear()

            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True
            ListView1.Sorting = System.Windows.Forms.SortOrder.None
            ListView1.View = View.Details
            ListView1.MultiSelect = False

            '2009.02.13
            Call Data_Init_Font_Size()

            ' Column 0 has zero width and holds the empty item text. The visible data sits in
            ' subitems 1 to 6, and the zero-width column added last (index 7) holds the ID that
            ' FunctionMenu(1) reads.
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)

            ' Each date is shortened to its last eight characters. When both dates are equal, only
            ' one is shown. Bracketed tags follow only for the conditions that are set. For
            ' example, a valid section, male customers and amount order produce
            ' "from～to[section][男][金額順]".
            wk = RightStr(Cfg.Monitor3ItemStr(1), 8) & "～" & RightStr(Cfg.Monitor3ItemStr(2), 8)
            If Cfg.Monitor3ItemStr(1) = Cfg.Monitor3ItemStr(2) Then
                wk = RightStr(Cfg.Monitor3ItemStr(1), 8)
            End If

            If Section_ChkEnabled(Cfg.Monitor3ItemStr(3)) = True Then
                wk = wk & "[" & Section_GetName(Cfg.Monitor3ItemStr(3)) & "]"
            End If
            If Staff_ChkEnabled(Cfg.Monitor3ItemStr(4)) = True Then
                wk = wk & "[" & Staff_GetName(Cfg.Monitor3ItemStr(4)) & "]"
            End If

            ' Either age bound may be empty. A lower bound of 20 alone gives "[年齢20歳～]", and an
            ' upper bound of 60 alone gives "[年齢～60歳]".
            If Cfg.Monitor3ItemStr(5).Length > 0 Or Cfg.Monitor3ItemStr(6).Length > 0 Then
                wk = wk & "[年齢"
                If Cfg.Monitor3ItemStr(5).Length > 0 Then
                    wk = wk & Cfg.Monitor3ItemStr(5) & "歳～"
                Else
                    wk = wk & "～"
                End If
                If Cfg.Monitor3ItemStr(6).Length > 0 Then
                    wk = wk & Cfg.Monitor3ItemStr(6) & "歳"
                End If
                wk = wk & "]"
            End If
            Select Case Val(Cfg.Monitor3ItemStr(7))
                Case 1
                    wk = wk & "[男]"
                Case 2
                    wk = wk & "[女]"
            End Select

            If TksClass_ChkEnabled(Cfg.Monitor3ItemStr(8)) = True Then
                wk = wk & "[" & TksClass_GetName(Cfg.Monitor3ItemStr(8)) & "]"
            End If
            If ItemClass1_ChkEnabled(Cfg.Monitor3ItemStr(9)) = True Then
                wk = wk & "[" & ItemClass1_GetName(Cfg.Monitor3ItemStr(9)) & "]"
            End If
            Select Case Val(Cfg.Monitor3ItemStr(10))
                Case 1
                    wk = wk & "[金額順]"
                Case 2
                    wk = wk & "[数量順]"
            End Select

            Label2.Text = "技術別売上順位表(" & wk & ")"

            ListView1.Columns.Add("順位", Cfg.Monitor3ItemCLMSize(1), HorizontalAlignment.Right)
            ListView1.Columns.Add("コード", Cfg.Monitor3ItemCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("技術商品名", Cfg.Monitor3ItemCLMSize(3), HorizontalAlignment.Left)
            ListView1.Columns.Add("数量", Cfg.Monitor3ItemCLMSize(4), HorizontalAlignment.Right)
            ListView1.Columns.Add("売上金額", Cfg.Monitor3ItemCLMSize(5), HorizontalAlignment.Right)
            ListView1.Columns.Add("構成比率", Cfg.Monitor3ItemCLMSize(6), HorizontalAlignment.Right)

            ListView1.Columns.Add("ID", 0, HorizontalAlignment.Right)   '2009.03.31

            Button1.Text = "F7:マスタ"
            Button1.Visible = True
            '2016.10.11
            Label4.Left = Label2.Left + Label2.Width + 10
            Panel1.Visible = False
        Catch ex As Exception
        End Try

        EditFlag = 0
    End Sub

    ''' <summary>
    ''' Only FontMode values 9 to 12 change the font. Any other value leaves the ListView font as it
    ''' is.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        Try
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
            Exit Sub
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
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(2)
    End Sub


    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The font buttons write Cfg.FontMode before applying it, so the chosen size is kept in
        ' Cfg for later loads.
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
    ''' Sets the stop flag only when SX_Msgbox returns 64. Any other answer lets the running loop
    ''' continue.
    ''' </summary>
    Private Sub BunsekiStopExe()
        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            BunsekiStop = 1
        End If
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        FunctionMenu(1)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        FunctionMenu(4)
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        FunctionMenu(2)
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim Key As String
        Dim i As Integer
        Select Case Index
            Case 1
                If Button1.Visible = True Then
                    Try
                        ' SubItems(7) is the hidden ID column. With nothing selected,
                        ' SelectedItems(0) throws and the empty Catch turns the request into a
                        ' no-op. The total row's empty ID fails the length check, so only the
                        ' first eight characters of a real ID reach the item window.
                        Key = ListView1.SelectedItems(0).SubItems(7).Text
                        If Key.Length >= "00000000".Length Then
                            Dim frm As New SYREBEX.Wnd_Item()
                            frm.Show(1, Key.Substring(0, "00000000".Length))
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Case 2
                ' Panel1 is the loading overlay and Panel2 the export overlay. While either is
                ' visible, this code asks to stop instead of closing. These keys and buttons reach
                ' this point through the DoEvents calls inside those loops.
                If Panel1.Visible = True Then
                    Call BunsekiStopExe()
                ElseIf Panel2.Visible = True Then
                    Call BunsekiStopExe()
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3
                Dim frm As New SYREBEX.Wnd_UriMonitor_OutputSel()
                If frm.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK Then
                    ' Whether output is allowed depends on the aggregated count DSize, not on the
                    ' ListView. Cfg.WinStr(4) is read after the output dialog returns OK and picks
                    ' print (1), preview (2), Excel (3) or CSV (4).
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
                        Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        ListView1.Focus()
                    End If
                End If
            Case 4
                Dim frm As New SYREBEX.Wnd_Monitor3_Item

                ' On OK the dialog's conditions end up in Cfg.Monitor3ItemStr, which Data_Init and
                ' DataGet read, so the list is rebuilt. mstr is reloaded from Cfg whatever the
                ' result.
                If frm.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                    Call Data_Init()
                    Call DataGet()
                End If

                For i = 0 To 30
                    mstr(i) = Cfg.Monitor3ItemStr(i)
                Next i


        End Select
    End Sub

    Private Sub Wnd_Monitor3_Item_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Minimized is skipped because the form's tiny size would give negative widths.
            ' Buttons sit 73 pixels above the bottom edge: Button10 is 73 pixels left of Button2
            ' and Button1 is 159 pixels left of it. Panel1 is stretched over the whole form so it
            ' covers the list while loading. The font buttons form a row 40 pixels apart with
            ' Button3 leftmost.
            If (Me.WindowState <> FormWindowState.Minimized) Then
                ListView1.Width = Me.Width - 39
                ListView1.Height = Me.Height - (100)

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
                PB1.Location = New Point(13, CInt(Me.Height / 2 - 13))
                PB1.Width = Panel1.Width - 39
                Label1.Location = New System.Drawing.Point(CInt(Panel1.Width / 2 - Label1.Width / 2), PB1.Top - Label1.Height * 2)
                Button9.Top = Panel1.Height - 81
                Button9.Left = Panel1.Width - 125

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
            Exit Sub
        End Try

    End Sub


    Private Sub DataGet()
        Dim cm1 As OleDbCommand = Nothing, cm2 As OleDbCommand = Nothing
        Dim MainRs As OleDbDataReader = Nothing
        Dim Count As Integer        '検索件数
        Dim S1 As Integer
        Dim S2 As Integer
        Dim S3 As Integer

        Dim s4 As Integer

        Dim Yo As String

        Dim TksCode As String

        Dim URIDENCDATA As URIDENCALCDATATYPE

        ' Shows the loading overlay without a progress bar until the record count is known.
        ' Refresh and DoEvents paint it before the blocking query runs.
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        Application.DoEvents()

        Dim Cnt As Integer

        Try
            ' Resetting DSize makes a re-query rebuild the aggregation from empty.
            DSize = 0
            Dim Werestr As String = ""
            Dim WereParams As New List(Of String)
            ' Only slots 1 to 4 (date range, section, staff) go into SQL. Each clause uses a
            ' positional ? and appends its value in the same order, because OleDb binds by
            ' position. For example, date-from plus staff gives "WHERE [Date]>=? AND
            ' [StaffCode]=?" with those two values in that order.
            If Cfg.Monitor3ItemStr(1).Length > 0 Then
                If Werestr.Length > 0 Then Werestr = Werestr & " AND "
                Werestr = Werestr & "[Date]>=?"
                WereParams.Add(Cfg.Monitor3ItemStr(1))
            End If
            If Cfg.Monitor3ItemStr(2).Length > 0 Then
                If Werestr.Length > 0 Then Werestr = Werestr & " AND "
                Werestr = Werestr & "[Date]<=?"
                WereParams.Add(Cfg.Monitor3ItemStr(2))
            End If
            If Cfg.Monitor3ItemStr(3).Length > 0 Then
                If Werestr.Length > 0 Then Werestr = Werestr & " AND "
                Werestr = Werestr & "[SectionCode]=?"
                WereParams.Add(Cfg.Monitor3ItemStr(3))
            End If
            If Cfg.Monitor3ItemStr(4).Length > 0 Then
                If Werestr.Length > 0 Then Werestr = Werestr & " AND "
                Werestr = Werestr & "[StaffCode]=?"
                WereParams.Add(Cfg.Monitor3ItemStr(4))
            End If
            If Werestr.Length > 0 Then Werestr = " WHERE " & Werestr
            cm1 = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM [Uri_Main]" & Werestr, Db)
            For Each Prm As String In WereParams
                cm1.Parameters.AddWithValue("?", Prm)
            Next
            ' The count only sizes the progress bar and decides whether to read at all. Zero
            ' leaves DSize at 0, so DataView shows "0件".
            Count = CLng(cm1.ExecuteScalar)
            If Count > 0 Then
                ReDim D(30000)

                Cnt = 0
                PB1.Minimum = 0
                PB1.Maximum = Count - 1
                PB1.Value = Cnt
                PB1.Visible = True
                Me.Refresh()
                Application.DoEvents()

                'テーブルを開いてﾃﾞｰﾀ読み込み
                cm2 = Db.CreateCommand
                ' The same WHERE text and the same parameter values are reused for the row query,
                ' which is ordered by [index].
                cm2.CommandText = "SELECT * FROM [Uri_Main] " & Werestr & " ORDER BY [index]"
                For Each Prm As String In WereParams
                    cm2.Parameters.AddWithValue("?", Prm)
                Next
                MainRs = cm2.ExecuteReader

                While MainRs.Read
                    ' The guard keeps PB1.Value inside its range even if more rows arrive than
                    ' were counted. DoEvents on each record lets the stop button and keys run.
                    If Cnt <= PB1.Maximum Then
                        PB1.Value = Cnt
                        PB1.Refresh()
                        Application.DoEvents()
                    End If


                    '1行のレコード選定
                    S1 = 0
                    TksCode = (SRtrim(MainRs("TksCode")))
                    If Cfg.Monitor3ItemStr(5).Length > 0 Or Cfg.Monitor3ItemStr(6).Length > 0 Then
                        Yo = Tks_GetYearsOld2((TksCode))
                        If Cfg.Monitor3ItemStr(5).Length > 0 Then
                            If Val(Cfg.Monitor3ItemStr(5)) > Val(Yo) Then S1 = -1
                        End If
                        If Cfg.Monitor3ItemStr(6).Length > 0 Then
                            If Val(Cfg.Monitor3ItemStr(6)) < Val(Yo) Then S1 = -1
                        End If
                    End If
                    Select Case Val(Cfg.Monitor3ItemStr(7))
                        Case 1
                            If Val(Tks_GetSex((TksCode))) <> 1 Then S1 = -1
                        Case 2
                            If Val(Tks_GetSex((TksCode))) <> 2 Then S1 = -1
                    End Select
                    If Cfg.Monitor3ItemStr(8).Length > 0 Then
                        If Tks_GetClassCheck((TksCode), Cfg.Monitor3ItemStr(8)) = False Then S1 = -1
                    End If

                    If S1 = 0 Then
                        Dim URI_Kingaku As Double
                        URI_Kingaku = 0
                        ' UriCalcRead expands the current slip into detail lines in URIDENCDATA,
                        ' using the tax rate that GetZeiritsu returns for the slip's date.
                        Call UriCalcRead(MainRs, URIDENCDATA, Val(GetZeiritsu(SRtrim(MainRs("Date")))))

                        For S2 = 0 To URIDENCDATA.DSize - 1
                            ' S1 is reused for each detail line to apply the item class filter in
                            ' slot 9.
                            S1 = 0
                            If Cfg.Monitor3ItemStr(9).Length > 0 Then
                                If Cfg.Monitor3ItemStr(9) <> URIDENCDATA.D(S2).ItemClass1Code Then S1 = -1
                            End If

                            If S1 = 0 Then
                                ' A linear search looks for an existing aggregate with the same
                                ' item code. s4 = -1 means the code is new: it is appended at
                                ' DSize, and its name and ID are looked up once at that point.
                                s4 = -1
                                For S3 = 0 To DSize - 1
                                    If URIDENCDATA.D(S2).ItemCode = D(S3).ItemCode Then
                                        s4 = S3
                                        Exit For
                                    End If
                                Next S3

                                If s4 = -1 Then
                                    With D(DSize)
                                        .ItemCode = URIDENCDATA.D(S2).ItemCode
                                        .ItemName = Item_GetName(URIDENCDATA.D(S2).ItemCode)
                                        .P = 0
                                        .Kensu = 0
                                        .Kingaku = 0
                                        .ID = Item_GetIndex(.ItemCode)
                                        s4 = DSize : DSize = DSize + 1
                                    End With

                                End If
                                With D(s4)
                                    ' Each matching detail line adds 1 to Kensu and adds its
                                    ' amount, read through GetNumStr and Val, to Kingaku.
                                    .Kensu = .Kensu + 1
                                    .Kingaku = .Kingaku + Val(GetNumStr(URIDENCDATA.D(S2).Kingaku))
                                    ' SortIndex1 is rebuilt after every update, so it reflects the
                                    ' final totals. A nonnegative value gets "0" plus its
                                    ' complement from 99999999. For example, 12000 gives
                                    ' "099987999"+ID and 5000 gives "099994999"+ID, so 12000 sorts
                                    ' first. A negative value gets "1", so it sorts after all
                                    ' nonnegatives: -100 gives "100000100", ahead of -500's
                                    ' "100000500". Equal totals fall back to ID order.
                                    Select Case Val(Cfg.Monitor3ItemStr(10))
                                        Case 1
                                            If .Kingaku >= 0 Then
                                                .SortIndex1 = "0" & (99999999 - .Kingaku).ToString("00000000") & .ID
                                            Else
                                                .SortIndex1 = "1" & (-.Kingaku).ToString("00000000") & .ID
                                            End If
                                        Case Else
                                            If .Kensu >= 0 Then
                                                ' In quantity order the same layout is built from
                                                ' Kensu, and the "0"/"1" prefix follows the
                                                ' sign of Kensu.
                                                .SortIndex1 = "0" & (99999999 - .Kensu).ToString("00000000") & .ID
                                            Else
                                                .SortIndex1 = "1" & (-.Kensu).ToString("00000000") & .ID
                                            End If
                                    End Select

                                End With
                            End If
                        Next S2

                    End If

                    ' Cnt counts every record read, whether kept or rejected, which matches the
                    ' COUNT(*) the progress bar was sized from.
                    Cnt = Cnt + 1
                    ' The stop check runs after each record. Whatever has been aggregated so far
                    ' is still sorted and shown before the form closes.
                    If BunsekiStop <> 0 Then
                        Exit While
                    End If
                End While
                MainRs.Close()
            End If
        Catch ex As Exception
            ' After an error, the partial D built so far still goes through sorting and display
            ' below.
            Call SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        Finally
            If MainRs IsNot Nothing Then MainRs.Close()
            If cm1 IsNot Nothing Then cm1.Dispose()
            If cm2 IsNot Nothing Then cm2.Dispose()
        End Try
        If DSize > 1 Then
            'データソーティング
            Call DataSort(0, DSize - 1)
        End If
        'データが取得できたのでビューに表示
        Call DataView()

        Panel1.Visible = False
        Me.Refresh()
        Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1

        ' After a user stop, the form reports it and then closes itself. FormClosing then saves
        ' the layout.
        If BunsekiStop <> 0 Then
            Call SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sorts D(L..R) in place by ascending SortIndex1 using Hoare partitioning around the key of
    ''' the middle entry. i moves right past smaller keys and j moves left past larger keys, the two
    ''' entries are swapped, and the loop repeats until i and j cross. It then recurses into L..i-1
    ''' and j+1..R whenever those spans hold two or more entries. Any exception ends that call
    ''' silently.
    ''' </summary>
    Private Sub DataSort(ByVal L As Integer, ByVal R As Integer)
        Dim Center As String = ""
        Dim Tmp As String = ""
        Dim Tmp2 As DTYPE
        Dim i As Long, j As Long

        Try
            Center = D((L + R) \ 2).SortIndex1
            i = L
            j = R

            Do
                Do While D(i).SortIndex1 < Center
                    i = i + 1
                Loop

                Do While D(j).SortIndex1 > Center
                    j = j - 1
                Loop

                If i >= j Then Exit Do

                '入れ替え
                Tmp2 = D(i)
                D(i) = D(j)
                D(j) = Tmp2

                i = i + 1
                j = j - 1
            Loop

            If L < i - 1 Then Call DataSort(L, i - 1)

            If R > j + 1 Then Call DataSort(j + 1, R)

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub DataView()
        Dim i As Short
        Dim ItemKensu As Integer
        Dim ItemKin As Double

        ' The totals cover every entry in D before the top-N cutoff, so both the percentages and
        ' the total row refer to the full data set.
        ItemKensu = 0 : ItemKin = 0
        For i = 0 To DSize - 1
            ItemKensu = ItemKensu + Val(GetNumStr(D(i).Kensu))
            ItemKin = ItemKin + Val(GetNumStr(D(i).Kingaku))
        Next i
        ' The share uses amount when slot 10 is 1 and line count otherwise. For example, with a
        ' total of 20000, an item with 5000 gets 25.00. A zero total gives 0 instead of dividing.
        For i = 0 To DSize - 1
            Select Case Val(Cfg.Monitor3ItemStr(10))
                Case 1
                    If ItemKin = 0 Then
                        D(i).P = 0
                    Else
                        D(i).P = (Val(GetNumStr(D(i).Kingaku)) / ItemKin) * 100
                    End If
                Case Else
                    If ItemKensu = 0 Then
                        D(i).P = 0
                    Else
                        D(i).P = (Val(GetNumStr(D(i).Kensu)) / ItemKensu) * 100
                    End If

            End Select
        Next i

        Try
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()

            ' The items were just cleared, so cnt is always the index of the row just added. The
            ' second argument of Items.Add is an image index.
            Dim cnt As Short = 0
            If DSize > 0 Then
                For i = 0 To DSize - 1
                    With D(i)
                        ListView1.Items.Add("", cnt)
                        ListView1.Items(cnt).SubItems.Add((i + 1).ToString)
                        ListView1.Items(cnt).SubItems.Add(.ItemCode)
                        ListView1.Items(cnt).SubItems.Add(.ItemName)
                        ListView1.Items(cnt).SubItems.Add(.Kensu.ToString)
                        ListView1.Items(cnt).SubItems.Add(SetNumStringTxt(.Kingaku.ToString))
                        ListView1.Items(cnt).SubItems.Add(.P.ToString("##0.00"))
                        ListView1.Items(cnt).SubItems.Add(.ID)
                        cnt = cnt + 1
                        '1:上位のみ
                        If Val(Cfg.Monitor3ItemStr(11)) > 0 AndAlso i >= Val(Cfg.Monitor3ItemStr(11)) - 1 Then
                            Exit For
                        End If

                    End With

                Next i
                '合計行
                ListView1.Items.Add("", cnt)
                ListView1.Items(cnt).SubItems.Add("*")
                ListView1.Items(cnt).SubItems.Add("")
                ListView1.Items(cnt).SubItems.Add("*合計")
                ListView1.Items(cnt).SubItems.Add(ItemKensu.ToString)
                ListView1.Items(cnt).SubItems.Add(SetNumStringTxt(ItemKin.ToString))
                ListView1.Items(cnt).SubItems.Add("100.00")
                ListView1.Items(cnt).SubItems.Add("")

                ' The count label shows the total number of detail lines, ItemKensu, not the
                ' number of items.
                Label4.Text = ItemKensu.ToString & "件"
            Else
                Label4.Text = "0件"
            End If

            ListView1.EndUpdate()

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub ExcelOutput()
        'データをエクセルワークシートへ出力
        Dim wks As String
        Dim rec As Integer  'データのある行
        Dim clm As Integer  'データのある列

        Dim SRR As Integer
        Dim SCC As Integer
        Dim xlA As Object = Nothing

        wks = ""
        ' The output path is chosen on the desktop from the form title with an xls extension,
        ' before the overlay appears.
        wks = GetWriteFileName(DesktopFolder(), Me.Text, "xls")

        Try
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False

            PB2.Visible = False

            Panel2.Top = Me.Height / 2 - (Panel2.Height / 2)
            Panel2.Left = Me.Width / 2 - (Panel2.Width / 2)
            Panel2.Visible = True

            Me.Refresh()
            Application.DoEvents()

            ' ExcelOutPutCreateFile creates the file first, and Excel then opens it by path. Each
            ' intermediate COM object is kept in its own variable so it can be released on its own
            ' later.
            Call ExcelOutPutCreateFile(wks)
            xlA = CreateObject("Excel.Application")
            Dim xlB As Object = xlA.Application
            Dim xlC As Object = xlA.Workbooks
            Dim xlD As Object = xlC.Open(wks)
            Dim xlE As Object = xlD.worksheets
            Dim xlF As Object = xlE(1)
            Dim xlG As Object = xlF.cells
            Try
                ' PB2 spans all ListView rows, including the total row. Button14 appears only once
                ' output starts; it goes to FunctionMenu(2), which asks to stop because Panel2 is
                ' visible.
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try

            SRR = 1
            SCC = 1

            Try
                ' xlG takes the row first and the column second: SCC is the row and SRR+clm the
                ' column. clm is still 0 here, so the title lands in cell (1,1). Headers go on row
                ' 2 and data on the rows from 3, starting at column 2 because column 0 is skipped.
                ' The hidden ID column is exported as the last column.
                xlG(SCC, SRR + clm) = Label2.Text & "(" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "作成)"          '帳票見出し
                SCC = SCC + 1       '列セット
                For clm = 1 To ListView1.Columns.Count - 1
                    xlG(SCC, SRR + clm) = ListView1.Columns(clm).Text
                Next clm
                SCC = SCC + 1       '次の行へ

                For rec = 0 To ListView1.Items.Count - 1
                    Try
                        If PB2.Value < PB2.Maximum Then
                            PB2.Value = PB2.Value + 1
                        End If
                    Catch ex As Exception

                    End Try

                    With ListView1.Items(rec)
                        Try
                            For clm = 1 To ListView1.Columns.Count - 1
                                xlG(SCC, SRR + clm) = .SubItems(clm).Text
                            Next clm
                        Catch ex As Exception

                        End Try


                    End With
                    SCC = SCC + 1       '次の行へ

                    ' DoEvents on each row lets the stop button run. After a stop, the rows
                    ' written so far are still saved.
                    Application.DoEvents()
                    If BunsekiStop <> 0 Then
                        Exit For
                    End If


                Next rec
            Catch ex As Exception
            End Try

            ' Alerts are turned off around Save so Excel shows no prompt, then turned back on.
            xlB.DisplayAlerts = False
            xlD.Save()
            xlB.DisplayAlerts = True

            ' COM objects are released from the cells outward. The workbook is closed without
            ' saving again, then Excel quits and GC.Collect drops any remaining wrappers.
            Call MRComObject(xlG)
            Call MRComObject(xlF)
            Call MRComObject(xlE)
            xlD.Close(False)
            Call MRComObject(xlD)
            Call MRComObject(xlC)
            Call MRComObject(xlB)

            xlA.Quit()                                            'エクセルを閉じる
            Call MRComObject(xlA)
            xlA = Nothing
            Try
                GC.Collect()
            Catch ex As Exception

            End Try

            Application.DoEvents()
            Panel2.Visible = False
            If BunsekiStop = 0 Then
                Call SX_Msgbox("デスクトップに[" & GetShortFileName(wks) & "]を作成しました", 4, APPNAME)
            Else
                Call SX_Msgbox("デスクトップに[" & GetShortFileName(wks) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If


        Catch ex As Exception
            ' On failure Excel is quit with alerts off, and the exception text is shown.
            If xlA IsNot Nothing Then
                Try
                    xlA.DisplayAlerts = False
                    xlA.Quit()
                    Call MRComObject(xlA)
                    xlA = Nothing
                    GC.Collect()
                Catch ex2 As Exception

                End Try
            End If
            Call SX_Msgbox(ex.Message, 4, APPNAME)
        End Try
    End Sub

    Private Sub CSVOutput()
        Dim wks As String
        Dim rec As Integer  'データのある行
        Dim clm As Integer  'データのある列
        Dim StrWk As String

        wks = ""
        wks = GetWriteFileName(DesktopFolder(), Me.Text, "csv")

        Try
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False

            PB2.Visible = False

            Panel2.Top = Me.Height / 2 - (Panel2.Height / 2)
            Panel2.Left = Me.Width / 2 - (Panel2.Width / 2)
            Panel2.Visible = True

            Me.Refresh()
            Application.DoEvents()

            ' The StreamWriter opens in append mode with the system default encoding.
            Dim sw As New StreamWriter(wks, True, System.Text.Encoding.Default)

            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try

            StrWk = ""
            ' Header cells start at column 1, so the hidden column 0 is skipped. Each header is
            ' quoted, but its text is written without escaping.
            For clm = 1 To ListView1.Columns.Count - 1
                If StrWk.Length > 0 Then StrWk = StrWk & ","
                StrWk = StrWk & """" & ListView1.Columns(clm).Text & """"
            Next clm

            Call sw.WriteLine(StrWk)

            For rec = 0 To ListView1.Items.Count - 1
                Try
                    '2012.07.29
                    If PB2.Value < PB2.Maximum Then
                        PB2.Value = PB2.Value + 1
                    End If
                Catch ex As Exception

                End Try

                ' A failing row is skipped, and the loop goes on to the next row.
                Try
                    With ListView1.Items(rec)
                        StrWk = ""
                        For clm = 1 To ListView1.Columns.Count - 1
                            If StrWk.Length > 0 Then StrWk = StrWk & ","
                            ' Line breaks are first flattened by CSVOutPutCC, then embedded double
                            ' quotes are doubled, then the cell is wrapped in quotes. For example,
                            ' 5"x becomes "5""x".
                            StrWk = StrWk & """" & CSVOutPutCC(.SubItems(clm).Text).Replace("""", """""") & """"
                        Next clm

                        Call sw.WriteLine(StrWk)
                    End With
                Catch ex As Exception

                End Try

                Application.DoEvents()
                If BunsekiStop <> 0 Then
                    Exit For
                End If
            Next rec


            ' Closing the writer flushes the buffered lines to the file.
            sw.Close()



            Panel2.Visible = False
            If BunsekiStop = 0 Then
                Call SX_Msgbox("デスクトップに[" & GetShortFileName(wks) & "]を作成しました", 4, APPNAME)
            Else
                Call SX_Msgbox("デスクトップに[" & GetShortFileName(wks) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If

        Catch ex As Exception
            Call SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, 8, APPNAME)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces each CR with "、" and drops each LF, keeping a cell on one line. "A" CR LF "B"
    ''' becomes "A、B", and "A" LF "B" becomes "AB".
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim L As Integer, stw As String
        Dim msout As String = ""
        For L = 0 To Str.Length - 1
            stw = Str.Substring(L, 1)
            Select Case stw
                Case vbCr
                    msout = msout & "、"
                Case vbLf
                Case Else
                    msout = msout & stw
            End Select
        Next L
        Return msout
    End Function

    Private Sub ListPrn(ByVal PreViewMode As Integer)
        Label5.Text = "印刷中・・・"
        Button14.Visible = False
        PB2.Visible = False

        Panel2.Top = Me.Height / 2 - (Panel2.Height / 2)
        Panel2.Left = Me.Width / 2 - (Panel2.Width / 2)
        Panel2.Visible = True

        Me.Refresh()
        Application.DoEvents()

        With PrintDocument1
            .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)

            Dim pkSize As System.Drawing.Printing.PaperSize 'PaperSize
            Dim kind As System.Drawing.Printing.PaperKind = PaperKind.A4

            'enumerator内で使われているオブジェクトを返す用意をする
            Dim ie As System.Collections.IEnumerator = .PrinterSettings.PaperSizes.GetEnumerator()

            'すべての要素を列挙する
            While ie.MoveNext()
                pkSize = CType(ie.Current, System.Drawing.Printing.PaperSize)

                '印刷できる用紙かチェックする
                If pkSize.Kind = kind Then
                    .DefaultPageSettings.PaperSize = pkSize
                End If
            End While
            .DefaultPageSettings.Landscape = False

            .DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
            .DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM
            .PrinterSettings.Copies = 1


            '帳票用データセット
            'ファイル見出し行
            PrnLine = 0
            PrnMax = ListView1.Items.Count
            PrnPageCount = 0

            PrnYokoLine = 2
            PrnYokoLineMax = ListView1.Columns.Count


            '動作
            Select Case PreViewMode
                Case 0
                    ' Print raises PrintPage again and again for as long as the handler sets
                    ' HasMorePages to True.
                    .Print()
                Case 1
                    With PrintPreviewDialog1
                        .StartPosition = FormStartPosition.Manual
                        ' The preview window is placed from Cfg, and its final bounds are written
                        ' back to Cfg once it closes.
                        .Location = New System.Drawing.Point(Cfg.PrnPreviewWndLeft, Cfg.PrnPreviewWndTop)
                        .Size = New System.Drawing.Size(Cfg.PrnPreviewWndWidth, Cfg.PrnPreviewWndHeight)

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

        End With

        Panel2.Visible = False
        ' The confirmation appears only after a direct print, not after a preview.
        If PreViewMode = 0 Then Call SX_Msgbox("印刷しました", 4, APPNAME)

    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim shectbrush As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black, 0.2)                  '罫線用
        Dim pFont1 As System.Drawing.Font
        Dim pFont2 As System.Drawing.Font

        pFont1 = New System.Drawing.Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        pFont2 = New System.Drawing.Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))

        Dim pFontBrush As System.Drawing.Brush = System.Drawing.Brushes.Black
        Dim GRayBrush As System.Drawing.Brush = System.Drawing.Brushes.Gainsboro
        Dim YokoPrintF As Integer = 0


        g.PageUnit = GraphicsUnit.Millimeter

        e.HasMorePages = False

        Dim t As Integer

        Dim L As Integer = 0

        ' t is the line slot on the page, running up to the count from PrnGetValueLineMax. PrnLine
        ' carries across pages, so each call continues where the previous page stopped.
        For t = 0 To PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60) - 1
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit For
            End If

            If YokoPrintF = 0 Then
                PrnPageCount = PrnPageCount + 1
                Prn2g(2, 0, Label2.Text, e, g, pFont1, pFontBrush) '帳表名印刷
                Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, pFont1, pFontBrush)
                Prn2g(80, 1, "Page = " & PrnPageCount, e, g, pFont1, pFontBrush)

                t = 2
                ' A gray box sits behind the header. The x positions 1, 7, 14, 48, 57, 69 and 82
                ' are the column edges shared by the header rules and the data rules.
                PrnL3gBox(1, t, 82, t + 1, e, g, pFont1, GRayBrush)

                Prn2g(1 + 1, t, "順位", e, g, pFont1, pFontBrush)
                Prn2g(7 + 1, t, "コード", e, g, pFont1, pFontBrush)
                Prn2g(14 + 1, t, "技術商品名", e, g, pFont1, pFontBrush)
                Prn2g(48 + 1, t, "数量", e, g, pFont1, pFontBrush)
                Prn2g(57 + 1, t, "売上金額", e, g, pFont1, pFontBrush)
                Prn2g(69 + 1, t, "構成比率(%)", e, g, pFont1, pFontBrush)


                '縦罫線
                PrnL3g(1, t, 1, t + 1, e, g, pFont1, shectbrush)
                PrnL3g(7, t, 7, t + 1, e, g, pFont1, shectbrush)
                PrnL3g(14, t, 14, t + 1, e, g, pFont1, shectbrush)
                PrnL3g(48, t, 48, t + 1, e, g, pFont1, shectbrush)
                PrnL3g(57, t, 57, t + 1, e, g, pFont1, shectbrush)
                PrnL3g(69, t, 69, t + 1, e, g, pFont1, shectbrush)
                PrnL3g(82, t, 82, t + 1, e, g, pFont1, shectbrush)
                '横罫線
                PrnL3g(1, t, 82, t, e, g, pFont1, shectbrush)
                PrnL3g(1, t + 1, 82, t + 1, e, g, pFont1, shectbrush)
                t = t + 1
                YokoPrintF = 1
            End If
            If PrnLine < PrnMax Then
                'データ行
                With ListView1.Items(PrnLine)
                    Try
                        ' Text is cut to fixed widths with PrnRightStr and PrnLeftStr. The name is
                        ' first converted to narrow characters with StrConv, then cut to 34. If
                        ' drawing the text fails, the row's rules are still drawn.
                        Prn2g(1 + 1, t, PrnRightStr(.SubItems(1).Text, 4), e, g, pFont1, pFontBrush)           '順位
                        Prn2g(7 + 1, t, PrnRightStr(.SubItems(2).Text, 6), e, g, pFont1, pFontBrush)           'コード
                        Prn2g(14 + 1, t, PrnLeftStr(StrConv(.SubItems(3).Text, VbStrConv.Narrow, 0), 34), e, g, pFont1, pFontBrush)         '技術商品名
                        Prn2g(48 + 1, t, PrnRightStr(.SubItems(4).Text, 7), e, g, pFont1, pFontBrush)         '数量
                        Prn2g(57 + 1, t, PrnRightStr(.SubItems(5).Text, 11), e, g, pFont1, pFontBrush) '売上金額
                        Prn2g(69 + 1, t, PrnRightStr(.SubItems(6).Text, 10), e, g, pFont1, pFontBrush) '比率

                    Catch ex As Exception

                    End Try
                    '縦罫線
                    PrnL3g(1, t, 1, t + 1, e, g, pFont1, shectbrush)
                    PrnL3g(7, t, 7, t + 1, e, g, pFont1, shectbrush)
                    PrnL3g(14, t, 14, t + 1, e, g, pFont1, shectbrush)
                    PrnL3g(48, t, 48, t + 1, e, g, pFont1, shectbrush)
                    PrnL3g(57, t, 57, t + 1, e, g, pFont1, shectbrush)
                    PrnL3g(69, t, 69, t + 1, e, g, pFont1, shectbrush)
                    PrnL3g(82, t, 82, t + 1, e, g, pFont1, shectbrush)
                    '横罫線
                    PrnL3g(1, t + 1, 82, t + 1, e, g, pFont1, shectbrush)
                End With
                PrnLine = PrnLine + 1
            End If

        Next
        ' The final page decision comes after the loop: more pages follow only while unprinted
        ' rows remain.
        e.HasMorePages = (PrnLine < PrnMax)

        shectbrush.Dispose()
        pFont1.Dispose()
        pFont2.Dispose()

        ' After the last row the counters reset, so the same document can print again from row 0
        ' and page 1, for example from the preview dialog's print button.
        If PrnLine >= PrnMax Then
            PrnLine = 0
            PrnPageCount = 0

            PrnYokoLine = 2
        End If

    End Sub

End Class
