''' <summary>
''' Loads customer rows from the Tks table into a list view, filtered by two Cfg switches, and shows
''' code, karte number, name, last visit date and points. From there the user can open the edit
''' window for a row, change the conditions and reload, or output the list to the printer, Excel,
''' CSV or another list window. Load places the window and starts a 10 ms one-shot timer, so
''' Data_Init and DataGet run after the form is shown. DataGet fills D and DSize and DataView draws
''' them. Output first copies D into the shared TKSDMLISTDATA buffer, which ListPrn1/PrintPage,
''' ExcelOutput and CSVOutput read. BunsekiStop is a cooperative cancel flag: it is set from button
''' clicks that get through Application.DoEvents and is polled inside each long loop.
''' </summary>
Public Class Wnd_TksPointList_List

    '顧客データ構造
    Structure D_Data
        Dim AiteruNo As String
    End Structure

    Private St As Integer

    Private EditFlag As Integer
    ''' <summary>
    ''' 1 when Shift was held in the latest KeyDown or KeyUp event, otherwise 0; Key_Alt and
    ''' Key_Ctrl follow the same rule.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    Private TxtInitialize As Integer
    Private TxtStart As Integer
    Private TxtEnd As Integer
    Private TxtBeforeStr As String

    Private wkBackColor As Color

    ''' <summary>
    ''' Cancel flag: 0 means keep going and any other value means stop. DataGet, ExcelOutput and
    ''' CSVOutput reset it to 0 when they start. BunsekiStopExe sets it, and the loops check it
    ''' after each row.
    ''' </summary>
    Private BunsekiStop As Integer

    ''' <summary>
    ''' Records kept by DataGet, valid from index 0 to DSize - 1; the array has 100001 slots, so no
    ''' more rows than that can be kept.
    ''' </summary>
    Private D(100000) As TKSDMLISTDATATYPE
    ''' <summary>
    ''' Count of kept records, and also the slot DataGet fills next before it decides whether to
    ''' keep that row.
    ''' </summary>
    Private DSize As Integer

    ''' <summary>
    ''' PrnLine persists across PrintPage calls, so each page continues from the row where the
    ''' previous page stopped.
    ''' </summary>
    Private PrnLine As Integer 'Prn処理中行
    Private PrnMax As Integer 'Prn総行数
    Private PrnPageCount As Integer 'Prnページカウンタ

    ''' <summary>
    ''' Saves the window bounds and column widths to Cfg, so the next Load can restore them.
    ''' </summary>
    Private Sub Wnd_TksPointList_List_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MemSize()
    End Sub

    ''' <summary>
    ''' Because Load sets KeyPreview, this runs even while the list view has focus. Enter and F7
    ''' open the edit window, F1 opens output, F8 changes conditions and reloads, and F9 stops or
    ''' closes. Ctrl+Shift+F9 centres the window instead.
    ''' </summary>
    Private Sub Wnd_TksPointList_List_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            Case Keys.Escape
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
                FunctionMenu(1)

            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F1
                FunctionMenu(3)
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
                FunctionMenu(7)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F8
                FunctionMenu(4)
            Case Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter_List(Me)
                Else
                    FunctionMenu(2)
                End If
        End Select

        ' Modifier flags are recorded after the key has been dispatched.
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
        Dim AX As Integer
        Try
            AX = Index
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Wnd_TksPointList_List_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        ' Enter and Escape are marked handled so the focused control does not act on them a second
        ' time; Enter has already been dispatched in KeyDown.
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True

    End Sub

    Private Sub Wnd_TksPointList_List_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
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
    ''' Restores the saved geometry, prepares the form and starts Timer1. Errors are swallowed so
    ''' the form still opens.
    ''' </summary>
    Private Sub Wnd_TksPointList_List_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim fo As Form
        Try

            Me.Cursor = Cursors.WaitCursor


            Me.Icon = ProductMode_SetIcon() ' アイコン

            Me.Location = New Point(Cfg.TksPointViewLeft, Cfg.TksPointViewTop)
            Me.Width = Cfg.TksPointViewWidth
            Me.Height = Cfg.TksPointViewHeight
            ' If another instance of this form is already open, the new one is offset 20 px from
            ' it; for example, an open one at (100, 50) puts this one at (120, 70). When several
            ' are open, the last one found wins.
            For Each fo In Application.OpenForms
                If fo.Handle <> Me.Handle Then
                    If fo.Name = Me.Name Then
                        Me.Location = New Point(fo.Left + 20, fo.Top + 20)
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
            ' Panel2 is the output progress panel; it stays hidden until an output starts.
            Panel2.Visible = False
            Cfg.YesNo = -1
            ' A short timer moves the slow data load out of Load, so the window paints before
            ' loading starts.
            Timer1.Interval = 10
            Timer1.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabled first so the load runs only once.
        Timer1.Enabled = False
        Call Data_Init()
        Call DataGet()
    End Sub

    ''' <summary>
    ''' Rebuilds the list columns each time and copies the window title into Label2.
    ''' </summary>
    Private Sub Data_Init()

        Label2.Text = Me.Text

        Try

            ListView1.Columns.Clear()
            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True
            ListView1.Sorting = SortOrder.None
            ListView1.View = View.Details
            ListView1.MultiSelect = False

            Call Data_Init_Font_Size()

            ' A zero-width first column holds the empty item text, so the visible columns start at
            ' sub-item 1. FunctionMenu relies on this when it reads the code from SubItems(1).
            ' Widths come from TksPointViewCLMSize indices 1 to 5, and MemSize writes them back.
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)
            ListView1.Columns.Add("コード", Cfg.TksPointViewCLMSize(1), HorizontalAlignment.Right)
            ListView1.Columns.Add("ｶﾙﾃNo", Cfg.TksPointViewCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("顧客名", Cfg.TksPointViewCLMSize(3), HorizontalAlignment.Left)
            ListView1.Columns.Add("最終来店日", Cfg.TksPointViewCLMSize(4), HorizontalAlignment.Right)
            ListView1.Columns.Add("保有ポイント", Cfg.TksPointViewCLMSize(5), HorizontalAlignment.Right)

        Catch ex As Exception

        End Try

        EditFlag = 0
    End Sub

    Private Sub Data_Init_Font_Size()

        Try

            ' Only sizes 9 to 12 change the font; any other FontMode leaves the current font as it
            ' is.
            Select Case Cfg.FontMode

                Case 9
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 9)
                Case 10
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 10)
                Case 11
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 11)
                Case 12
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 12)
                Case Else
            End Select

        Catch ex As Exception

        End Try

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '修正
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '終了
        FunctionMenu(2)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        '出力
        FunctionMenu(3)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        '中止
        FunctionMenu(2)
    End Sub


    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Buttons 6, 5, 4 and 3 set font sizes 9, 10, 11 and 12 and store the choice in
        ' Cfg.FontMode.
        Cfg.FontMode = 9
        Call Data_Init_Font_Size()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Cfg.FontMode = 10
        Call Data_Init_Font_Size()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Cfg.FontMode = 11
        Call Data_Init_Font_Size()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Cfg.FontMode = 12
        Call Data_Init_Font_Size()

    End Sub

    ''' <summary>
    ''' Asks for confirmation and sets the flag only when SX_Msgbox returns 64. The running loop
    ''' stops the next time it checks BunsekiStop, not immediately.
    ''' </summary>
    Private Sub BunsekiStopExe()
        '集計、表示、ファイル作成を中止する

        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            BunsekiStop = 1
        End If

    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        FunctionMenu(1)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        FunctionMenu(4)
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        '集計中止
        FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Central dispatcher for keys, buttons and double-click: 1 edits the selected row, 2 stops or
    ''' closes, 3 outputs, and 4 changes the conditions and reloads.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim WK As String
        Select Case Index
            Case 1
                ' MultiSelect is off, so at most one row is selected; with none selected nothing
                ' happens.
                Select Case ListView1.SelectedItems.Count
                    Case 0
                    Case 1

                        'ﾘｽﾄから見つけたcodeから索引をもとめ、修正ウインドウを開く
                        WK = ListView1.SelectedItems(0).SubItems(1).Text
                        ' The edit window opens only when Tks_ChkEnabled accepts the code; it
                        ' receives the index from Tks_GetIndex.
                        If Tks_ChkEnabled(WK) = True Then

                            Call ProductMode_Wnd_Tks_Show(1, Tks_GetIndex(WK), "", "", "")

                        End If
                End Select

            Case 2
                ' While the loading panel (Panel1) or the output panel (Panel2) is visible, this
                ' path is reached through DoEvents. It then asks to cancel instead of closing the
                ' form.
                If Panel1.Visible = True Then
                    Call BunsekiStopExe()
                    Exit Sub
                End If
                If Panel2.Visible = True Then
                    Call BunsekiStopExe()
                    Exit Sub
                End If
                '終了
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub

            Case 3

                Dim F As New Wnd_TksPointList_OutputSel
                Dim a As Integer
                Dim FList As Wnd_TksDMList_List

                Dim B As Double

                ' After OK, the dialog's choice is read from Cfg.WinStr(4): 1 prints, 2 writes
                ' Excel, 3 writes CSV, and 4 opens Wnd_TksDMList_List. Any other value outputs
                ' nothing.
                If F.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width) = System.Windows.Forms.DialogResult.OK Then
                    If DSize > 0 Then
                        ' Every output reads TKSDMLISTDATA, so the kept rows are copied there
                        ' first and the buffer restarts at 0. For example, with DSize 3, D(0) to
                        ' D(2) are copied and TKSDMLISTDATASize becomes 3.
                        TKSDMLISTDATASize = 0
                        For a = 0 To DSize - 1
                            TKSDMLISTDATA(TKSDMLISTDATASize) = D(a)
                            TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                        Next

                        B = Val(Cfg.WinStr(4))
                        If B = 1 Then
                            Call ListPrn1()
                        ElseIf B = 2 Then
                            Call ExcelOutput()
                        ElseIf B = 3 Then
                            Call CSVOutput()
                        ElseIf B = 4 Then
                            FList = New Wnd_TksDMList_List
                            FList.Show(3)
                        End If


                    Else
                        Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        ListView1.Focus()

                    End If

                End If

            Case 4
                Dim F As New Wnd_TksPointList

                ' The conditions dialog changes the Cfg filter settings, so after OK DataGet
                ' reloads and applies them.
                If F.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                    Call DataGet()

                End If

        End Select

    End Sub


    ''' <summary>
    ''' Saves bounds and all column widths, including the hidden column 0, into Cfg.
    ''' </summary>
    Private Sub MemSize()

        Dim i As Integer

        Try
            ' Only the normal window state is saved, so a minimized or maximized window does not
            ' overwrite the normal-size bounds.
            If WindowState = FormWindowState.Normal Then
                Cfg.TksPointViewTop = Me.Top
                Cfg.TksPointViewLeft = Me.Left
                Cfg.TksPointViewWidth = Me.Width
                Cfg.TksPointViewHeight = Me.Height

                For i = 0 To ListView1.Columns.Count - 1
                    Cfg.TksPointViewCLMSize(i) = ListView1.Columns(i).Width
                Next

            End If

        Catch ex As Exception
            Diagnostics.Debugger.Break()

        End Try
    End Sub

    Private Sub Wnd_TksPointList_List_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        Try

            ' Layout is skipped while minimized because the form's size then does not match the
            ' visible layout.
            If WindowState = FormWindowState.Minimized Then Exit Sub

            ' All sizes are fixed offsets from the form size. For a form 800 wide and 600 high,
            ' the list is 761 by 500, the bottom buttons sit at top 527, and Button2 is at left
            ' 669.
            ListView1.Width = Me.Width - 39
            ListView1.Height = Me.Height - 100

            Button7.Top = Me.Height - 73
            Button7.Left = 12

            Button2.Top = Me.Height - 73
            Button2.Left = Me.Width - 131

            Button10.Top = Me.Height - 73
            ' Button10 is placed 73 px left of Button2 and Button1 159 px left of it, so they keep
            ' their places relative to the right edge.
            Button10.Left = Button2.Left - 73

            Button1.Top = Me.Height - 73
            Button1.Left = Button2.Left - 159

            ' Panel1 covers the whole form during loading, and PB1 sits near the vertical centre.
            ' Label1 is centred horizontally, two label heights above PB1.
            Panel1.Top = 0 '
            Panel1.Left = 0 '
            Panel1.Width = Me.Width '
            Panel1.Height = Me.Height '
            PB1.Location = New Point(13, (Me.Height / 2) - 13)
            PB1.Width = Panel1.Width - 39
            Label1.Location = New Point((Panel1.Width / 2) - (Label1.Width / 2), PB1.Top - (Label1.Height * 2))

            Button9.Top = Panel1.Height - 81
            Button9.Left = Panel1.Width - 125

            ' The four font-size buttons sit in a row at top 7. Button6 is on the right, and
            ' Buttons 5, 4 and 3 are each 40 px further left.
            Button6.Top = 7
            Button6.Left = Button2.Left + Button2.Width + Button6.Width - 77 ' 1009

            Button5.Top = Button6.Top
            Button5.Left = Button6.Left - 40 ' 

            Button4.Top = Button6.Top
            Button4.Left = Button6.Left - 80 ' 927

            Button3.Top = Button6.Top
            Button3.Left = Button6.Left - 120 '887


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the loading panel and reads every Tks row in CODEINDEX order. Each row is parsed into
    ''' slot D(DSize) and kept only if it passes the filter and its Code is not already kept. Then
    ''' the list is drawn and focused; if the load was cancelled, the form closes.
    ''' </summary>
    Private Sub DataGet()

        Dim B As Integer

        Dim NC As OleDb.OleDbCommand
        Dim dbc As OleDb.OleDbCommand
        Dim DbReader As OleDb.OleDbDataReader

        Dim N As Integer
        Dim i As Integer

        Dim S As Integer

        BunsekiStop = 0

        PB1.Visible = False

        Panel1.Visible = True
        Me.Refresh()
        Application.DoEvents()

        Try
            DSize = 0

            ' The row count is used only to size the progress bar. N rows give a range of 0 to N -
            ' 1, matching S from 0.
            NC = New OleDb.OleDbCommand("SELECT COUNT(*) FROM [Tks]", Db)

            N = CLng(NC.ExecuteScalar())

            If N > 0 Then

                S = 0

                PB1.Minimum = 0
                PB1.Maximum = N - 1
                PB1.Value = S

                PB1.Visible = True

                Me.Refresh()
                Application.DoEvents()

                dbc = Db.CreateCommand()

                dbc.CommandText = "SELECT * FROM [Tks] ORDER BY [CODEINDEX]"

                DbReader = dbc.ExecuteReader
                Do While DbReader.Read()

                    ' Guards the progress bar in case more rows are read than were counted.
                    If S <= PB1.Maximum Then
                        PB1.Value = S
                        PB1.Refresh()
                        Application.DoEvents()
                    End If

                    ' The row is written into slot DSize before the checks, so a rejected row's
                    ' slot is overwritten by the next row.
                    D(DSize) = DataGetAdd(D(DSize), DbReader)

                    If DataGetChkEnabled(D(DSize)) = 0 Then

                        ' The first occurrence of a code wins. The check scans every kept record,
                        ' so the time grows with the square of the row count.
                        B = 0
                        For i = 0 To DSize - 1
                            If D(i).Code = D(DSize).Code Then
                                B = -1
                            End If
                        Next

                        ' Example: with codes "5" and "7" already kept, another row with code "5"
                        ' sets B to -1. DSize stays 2, and slot 2 is reused.
                        If B = 0 Then DSize = DSize + 1

                    End If

                    S = S + 1
                    ' The flag is checked after the row is handled, so a row being kept when the
                    ' stop is requested stays kept.
                    If BunsekiStop <> 0 Then Exit Do '集計中止
                Loop

                DbReader.Close()

            End If

        Catch ex As Exception
            ' After an error, the code still continues to DataView, so the rows kept so far are
            ' shown.
            SX_Msgbox("エラーが発生しました" + vbCr + Err.Description, 8, APPNAME)

        End Try

        Call DataView()

        Panel1.Visible = False

        Me.Refresh()
        Application.DoEvents()

        ListView1.Focus()
        Me.ActiveControl = ListView1


        ' A cancelled load closes the form instead of leaving a partial list.
        If BunsekiStop <> 0 Then
            SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Copies the current reader row into the record and returns it. If a column read throws, the
    ''' record is returned with the fields set so far.
    ''' </summary>
    Private Function DataGetAdd(ByVal D As TKSDMLISTDATATYPE, ByVal DbReader As OleDb.OleDbDataReader) As TKSDMLISTDATATYPE

        Try
            D.IndexCode = SRtrim(DbReader.Item("Index"))
            D.Code = SRtrim(DbReader.Item("Code"))
            D.Resign = SRtrim(DbReader.Item("Resign"))
            ' The karte number is replaced by "[失客]" unless Resign is 1.
            If Val(D.Resign) <> 1 Then
                D.KarteNo = "[失客]"
            Else
                D.KarteNo = SRtrim(DbReader.Item("KarteCode"))
            End If
            D.Name = SRtrim(DbReader.Item("Name"))
            D.Keisyo = SRtrim(DbReader.Item("Keisyo"))
            D.Kana = SRtrim(DbReader.Item("Kana"))

            D.LastDate = SRtrim(DbReader.Item("LastDate"))
            D.Point = SRtrim(DbReader.Item("Point"))
            ' The code is zero-padded to eight digits; for example, Code "123" gives "00000123".
            D.SortIndex1 = Val(D.Code).ToString("00000000") ' SortIndex1 = TKSデータのコード

        Catch ex As Exception

        End Try

        Return D

    End Function

    ''' <summary>
    ''' Returns 0 to keep the record and -1 to drop it. Any exception also drops it.
    ''' </summary>
    Private Function DataGetChkEnabled(ByVal D As TKSDMLISTDATATYPE) As Integer

        '戻り値：０=有効　：-１=無効

        Try

            DataGetChkEnabled = 0

            ' A TksPointViewStr1 value of 1 keeps all records; otherwise only records with Resign
            ' 1 pass.
            If Val(Cfg.TksPointViewStr1) = 1 Then
            Else
                '退会した顧客を除く
                If D.Resign <> 1 Then
                    DataGetChkEnabled = -1
                End If
            End If

            ' A TksPointViewStr2 value of 1 keeps zero-point records. Otherwise a record is
            ' dropped when its Point parses to 0; for example, Resign "1" with Point "0" returns
            ' -1.
            If Val(Cfg.TksPointViewStr2) = 1 Then
            Else
                '保持ポイントが０ポイントの顧客を除く
                If Val(GetNumStr(D.Point)) = 0 Then

                    DataGetChkEnabled = -1

                    Exit Function
                End If
            End If

        Catch ex As Exception
            DataGetChkEnabled = -1

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the list from D(0) to D(DSize - 1). The list is cleared first and items are added
    ''' in order, so Items(a) is the item just added. Label4 shows the count, for example "250件".
    ''' </summary>
    Private Sub DataView()

        Dim a As Integer

        Try
            ' The list is not repainted while it is filled (hiding it instead loses the header under Mono).
            ListView1.BeginUpdate()
            ListView1.Items.Clear()

            For a = 0 To DSize - 1

                With D(a)

                    ' The second argument is the item's image index; the item text is empty
                    ' because it goes into the hidden zero-width column.
                    ListView1.Items.Add("", a)
                    ListView1.Items(a).SubItems.Add(.Code)
                    ListView1.Items(a).SubItems.Add(.KarteNo)
                    ListView1.Items(a).SubItems.Add(.Name)
                    ListView1.Items(a).SubItems.Add(.LastDate)
                    ListView1.Items(a).SubItems.Add(.Point)

                End With

            Next

            ListView1.EndUpdate()

            Label4.Text = DSize.ToString() + "件"

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Creates the workbook file on the desktop, named from the window title, then opens it through
    ''' late-bound Excel COM. It writes a header in row 1 and one record per row after that in
    ''' columns 1 to 5, then saves and shuts Excel down. A cancel still saves the rows written so
    ''' far, and the message says it was stopped.
    ''' </summary>
    Private Sub ExcelOutput()

        Dim PNm As String
        Dim I As Integer
        Dim Y As Integer
        Dim X As Integer


        Dim ObjWB As Object
        Dim ObjSheets As Object
        Dim ObjWS As Object

        Dim myBooks As Object
        Dim my_app As Object = Nothing
        Dim my_sheet As Object
        Dim my_cellrange As Object

        PNm = GetWriteFileName(DesktopFolder, Text, "xls")

        Try

            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            ' The stop button stays hidden until Excel is open and the progress bar is set up.
            Button14.Visible = False

            PB2.Visible = False

            Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
            Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)

            Panel2.Visible = True
            Me.Refresh()

            Application.DoEvents()

            ExcelOutPutCreateFile(PNm)
            my_app = CreateObject("Excel.Application")
            ' my_sheet holds the application object; it is used later to switch DisplayAlerts.
            my_sheet = my_app.Application
            myBooks = my_app.Workbooks
            ObjWB = myBooks.Open(PNm)
            ObjSheets = ObjWB.worksheets
            ObjWS = ObjSheets(1)
            my_cellrange = ObjWS.cells

            Try
                PB2.Minimum = 0
                PB2.Maximum = TKSDMLISTDATASize - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try

            X = 1 '項目行
            Y = 1

            Try


                ' Cells are addressed as (row, column), both starting at 1.
                my_cellrange(Y, X) = "コード"
                my_cellrange(Y, X + 1) = "カルテNo"
                my_cellrange(Y, X + 2) = "名前"
                my_cellrange(Y, X + 3) = "最終来店日"
                my_cellrange(Y, X + 4) = "保有ポイント"

                Y = Y + 1

                For I = 0 To TKSDMLISTDATASize - 1
                    Try

                        ' Progress is capped at Maximum; with a single row, Maximum is 0 and the
                        ' bar never moves.
                        If PB2.Value < PB2.Maximum Then PB2.Value = PB2.Value + 1
                    Catch ex As Exception

                    End Try

                    With TKSDMLISTDATA(I)
                        my_cellrange(Y, X) = .Code
                        my_cellrange(Y, X + 1) = .KarteNo
                        my_cellrange(Y, X + 2) = .Name
                        my_cellrange(Y, X + 3) = .LastDate
                        my_cellrange(Y, X + 4) = .Point
                    End With
                    Application.DoEvents()
                    ' The current row is already written when the flag is checked, so a cancelled
                    ' file ends with that row.
                    If BunsekiStop <> 0 Then Exit For '集計中止

                    Y = Y + 1

                Next

            Catch ex As Exception

            End Try

            ' Alerts are off during Save so that overwriting the file does not show a prompt.
            my_sheet.DisplayAlerts = False 'マクロ警告を無効にした

            ObjWB.Save() '上書き保存

            my_sheet.DisplayAlerts = True

            ' COM references are released from the inner objects to the outer ones before and
            ' after Quit. GC.Collect then clears leftover runtime wrappers so the Excel process
            ' can exit.
            Call MRComObject(my_cellrange)
            Call MRComObject(ObjWS)
            Call MRComObject(ObjSheets)

            ObjWB.Close(False)


            Call MRComObject(ObjWB)
            Call MRComObject(myBooks)
            Call MRComObject(my_sheet)

            my_app.Quit()

            Call MRComObject(my_app)
            my_app = Nothing
            Try
                GC.Collect()
            Catch ex As Exception

            End Try

            Application.DoEvents()

            Panel2.Visible = False

            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" + GetShortFileName(PNm) + "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" + GetShortFileName(PNm) + "]を作成しました" + vbCr + "(中止しました)", 4, APPNAME)
            End If

        Catch ex As Exception
            ' On failure, Excel is quit without prompts so no instance is left running, and the
            ' error text is shown.
            If my_app IsNot Nothing Then
                Try
                    my_app.DisplayAlerts = False
                    my_app.Quit()
                    Call MRComObject(my_app)
                    GC.Collect()
                Catch
                End Try
            End If
            SX_Msgbox(ex.Message, 4, APPNAME)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the buffer as CSV on the desktop in the system default encoding. Every field is
    ''' quoted, but only the name has embedded quotes doubled and line breaks folded by CSVOutPutCC.
    ''' A cancel keeps the rows already written.
    ''' </summary>
    Private Sub CSVOutput()

        Dim PNm As String
        Dim B As String
        Dim i As Integer

        PNm = GetWriteFileName(DesktopFolder, Text, "csv")

        Try

            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False

            PB2.Visible = False

            Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
            Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)

            Panel2.Visible = True
            Me.Refresh()
            Application.DoEvents()

            ' The second argument opens the file for appending, so if a file with this name exists
            ' the rows are added at its end.
            Dim objReader As New System.IO.StreamWriter(PNm, True, System.Text.Encoding.Default)

            Try
                PB2.Minimum = 0
                PB2.Maximum = TKSDMLISTDATASize - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try

            B = """コード"",""カルテNo"",""名前"",""最終来店日"",""保有ポイント"""

            objReader.WriteLine(B)

            For i = 0 To TKSDMLISTDATASize - 1

                Try

                    If PB2.Value < PB2.Maximum Then PB2.Value = PB2.Value + 1
                Catch ex As Exception

                End Try

                With TKSDMLISTDATA(i)

                    ' Example: a name A"B followed by CR LF becomes A""B、, so the field is written
                    ' as "A""B、".
                    B = """" + .Code + """,""" + .KarteNo + """,""" + CSVOutPutCC(.Name).Replace("""", """""") + """,""" + .LastDate + """,""" + .Point + """"
                    objReader.WriteLine(B)
                    Application.DoEvents()
                    If BunsekiStop <> 0 Then Exit For '集計中止

                End With

            Next

            objReader.Close()
            Panel2.Visible = False

            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" + GetShortFileName(PNm) + "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" + GetShortFileName(PNm) + "]を作成しました" + vbCr + "(中止しました)", 4, APPNAME)
            End If

        Catch ex As Exception
            SX_Msgbox("CSV作成エラー" + vbCr + ex.Message, 8, APPNAME)

        End Try

    End Sub

    ''' <summary>
    ''' Folds line breaks so a value stays on one CSV line: each CR becomes "、" and each LF is
    ''' dropped. For example, "1行" CR LF "2行" gives "1行、2行", and an empty string gives "".
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String

        Dim B As String
        Dim A As String
        Dim i As Integer

        B = ""

        For i = 0 To Str.Length - 1
            A = Str.Substring(i, 1)

            Select Case A

                Case Chr(&HD)
                    B = B + "、"
                Case Chr(&HA) '印刷しない

                Case Else
                    B = B + A

            End Select

        Next

        CSVOutPutCC = B

    End Function


    ''' <summary>
    ''' Shows the output panel without a progress bar or stop button, so printing cannot be
    ''' cancelled. Print runs synchronously and raises PrintPage once per page, then the message is
    ''' shown.
    ''' </summary>
    Private Sub ListPrn1()

        Label5.Text = "印刷中・・・"

        Button14.Visible = False

        PB2.Visible = False

        Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
        Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)

        Panel2.Visible = True

        Me.Refresh()
        Application.DoEvents()

        With PrintDocument1

            .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)

            Dim pSize As Printing.PaperSize
            ' The last A4 size the printer lists is used. If it lists none, the paper size stays
            ' unchanged.
            For Each pSize In .PrinterSettings.PaperSizes
                If pSize.Kind = System.Drawing.Printing.PaperKind.A4 Then
                    .DefaultPageSettings.PaperSize = pSize
                End If
            Next

            .DefaultPageSettings.Landscape = False
            .DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
            .DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM

            .PrinterSettings.Copies = 1

            ' The counters are reset so printing starts at the first buffered row on page 1.
            PrnLine = 0
            PrnMax = TKSDMLISTDATASize
            PrnPageCount = 0

            .Print()

        End With

        Panel2.Visible = False

        SX_Msgbox("印刷しました", 4, APPNAME)

    End Sub

    Private Sub PrintDocument1_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim i As Integer
        Dim j As Integer
        Dim PenBlack As Pen
        Dim Font1 As Font
        Dim Font2 As Font '

        Dim Brush As Brush
        Dim Brush2 As Brush

        Dim Graphics As Graphics
        Dim page As Integer

        ' ''-------------------------------------------------
        ' '' 印刷
        ' ''-------------------------------------------------

        Graphics = e.Graphics
        PenBlack = New Pen(Color.Black, 0.2)
        Font1 = New Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Font2 = New Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))

        Brush = Brushes.Black
        Brush2 = Brushes.Gainsboro
        page = 0
        Graphics.PageUnit = GraphicsUnit.Millimeter

        ' With no rows left, the loop exits on its first pass and the page is emitted blank.
        e.HasMorePages = False

        j = 0
        i = 0
        Do While j < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)

            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit Do
            End If

            ' page is a local, reset on every call, so each page gets its own title, timestamp,
            ' page number and column header.
            If page = 0 Then
                PrnPageCount = PrnPageCount + 1

                Call Prn2g(2, 0.0, "保有ポイント一覧表", e, Graphics, Font1, Brush)
                Call Prn2g(72, 0.0, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, Graphics, Font1, Brush)
                Call Prn2g(80, 1.0, "Page = " & PrnPageCount, e, Graphics, Font1, Brush)

                j = 2

                ' Shades the header row from grid column 1 to 61, matching the outer vertical
                ' lines drawn below.
                Call PrnL3gBox(1, j, 70 - 9, j + 1, e, Graphics, Font1, Brush2)

                Call Prn2g(2, j, "コード", e, Graphics, Font1, Brush)
                Call Prn2g(9, j, "ｶﾙﾃNo", e, Graphics, Font1, Brush)
                Call Prn2g(16, j, "名前", e, Graphics, Font1, Brush)
                Call Prn2g(37, j, "最終来店日", e, Graphics, Font1, Brush)
                Call Prn2g(50, j, "保有ﾎﾟｲﾝﾄ", e, Graphics, Font1, Brush)

                Call PrnL3g(1, j, 1, j + 1, e, Graphics, Font1, PenBlack)
                Call PrnL3g(8, j, 8, j + 1, e, Graphics, Font1, PenBlack)
                Call PrnL3g(15, j, 15, j + 1, e, Graphics, Font1, PenBlack)
                Call PrnL3g(36, j, 36, j + 1, e, Graphics, Font1, PenBlack)
                Call PrnL3g(49, j, 49, j + 1, e, Graphics, Font1, PenBlack)
                Call PrnL3g(61, j, 61, j + 1, e, Graphics, Font1, PenBlack)
                Call PrnL3g(1, j, 61, j, e, Graphics, Font1, PenBlack)
                Call PrnL3g(1, j + 1, 61, j + 1, e, Graphics, Font1, PenBlack)

                j = j + 1
                page = 1
            End If
            If PrnLine < PrnMax Then
                With TKSDMLISTDATA(PrnLine)
                    Call Prn2g(2, j, PrnRightStr(.Code, 6), e, Graphics, Font1, Brush)

                    Call Prn2g(9, j, PrnRightStr(.KarteNo, 6), e, Graphics, Font1, Brush)

                    ' Half-width and full-width spaces are removed from the name before it is
                    ' fitted to 20 characters.
                    Call Prn2g(16, j, PrnLeftStr(.Name.Replace(" ", "").Replace("　", ""), 20), e, Graphics, Font1, Brush)

                    Call Prn2g(39, j, PrnRightStr(.LastDate, 8), e, Graphics, Font1, Brush)
                    Call Prn2g(50, j, PrnRightStr(.Point, 8), e, Graphics, Font1, Brush)

                    Call PrnL3g(1, j, 1, j + 1, e, Graphics, Font1, PenBlack)
                    Call PrnL3g(8, j, 8, j + 1, e, Graphics, Font1, PenBlack)
                    Call PrnL3g(15, j, 15, j + 1, e, Graphics, Font1, PenBlack)
                    Call PrnL3g(36, j, 36, j + 1, e, Graphics, Font1, PenBlack)
                    Call PrnL3g(49, j, 49, j + 1, e, Graphics, Font1, PenBlack)
                    Call PrnL3g(61, j, 61, j + 1, e, Graphics, Font1, PenBlack)
                    Call PrnL3g(1, j + 1, 61, j + 1, e, Graphics, Font1, PenBlack)

                End With
                ' PrnLine advances only after a row is drawn; this is the position the next page
                ' resumes from.
                PrnLine = PrnLine + 1
            End If

            j = j + 1
        Loop
        e.HasMorePages = (PrnLine < PrnMax)

        PenBlack.Dispose()
        Font1.Dispose()
        Font2.Dispose()
        ' After the last page the counters are reset, so the next print starts from row 0 and page
        ' 1.
        If e.HasMorePages = False Then
            PrnLine = 0
            PrnPageCount = 0
        End If
    End Sub

End Class
