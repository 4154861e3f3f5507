' Shows a per-month table of sales and lost customers for the date range and filters held in
' Cfg.Monitor2LostMonthStr, and lets the user print it or export it. Load restores the window and
' starts a one-shot timer. Its tick runs Data_Init to build the columns and heading, then DataGet,
' which fills the D array and hands it to DataView to produce ListView rows plus a total row. Most
' keys and buttons go through FunctionMenu, which leads to cancel, choosing new conditions,
' printing, Excel output or CSV output. Every export reads the ListView rather than D. The row
' loops in DataGet, ExcelOutput and CSVOutput check the shared BunsekiStop flag, which the cancel
' path sets while Panel1 or Panel2 is showing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic

Public Class Wnd_Monitor2_LostMonth_List
    Dim St As Integer

    Dim EditFlag As Integer
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim wkBackColor As Color

    Dim BunsekiStop As Integer                      '1=集計中止

    ''' <summary>
    ''' mstr holds a copy of Cfg.Monitor2LostMonthStr(0..30). It is passed to the condition dialog
    ''' in FunctionMenu(4) and reloaded from Cfg after that dialog closes, whatever its result.
    ''' </summary>
    Dim mstr(30) As String

    ''' <summary>
    ''' One accounting-month period of the report. Dy and Dm are the year and month parsed from
    ''' GetMonthGatsudo, and DymStr is the label shown in the 月度 column. Only indexes 0 to 2 of D
    ''' are ever added to; the rest of 0..100 stay zero.
    ''' </summary>
    Structure DTYPE
        Dim Dy As Integer
        Dim Dm As UInteger
        Dim DymStr As String
        Dim D() As Double
    End Structure
    ''' <summary>
    ''' DataGet sizes D to 1001 entries, and DSize counts how many are filled, one per month period
    ''' in the range. DataView and FunctionMenu(3) rely on DSize, not on the array length.
    ''' </summary>
    Dim D() As DTYPE                'データ
    Dim DSize As Integer            'データ件数
    Dim ZeiMode As Integer

    Dim PrnLine As Integer                          '印刷データ番号
    Dim PrnMax As Integer                           '印刷データ件数
    Dim PrnPageCount As Integer                     '印刷ページカウンタ
    Dim PrnYokoLine As Integer                      '印刷横項目データ番号  
    Dim PrnYokoLineMax As Integer                   '印刷横項目データ数

    ''' <summary>
    ''' Saving the window geometry here lets the next Load restore it.
    ''' </summary>
    Private Sub Wnd_Monitor2_LostMonth_List_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MemSize()
    End Sub
    ''' <summary>
    ''' Writes position, size and every ListView column width back to Cfg, but only in Normal state,
    ''' so a maximized or minimized window never overwrites the stored bounds. Index 0 is the hidden
    ''' zero-width column, so slot 0 also receives a width; Data_Init reads slots 1 to 4 for the
    ''' visible columns.
    ''' </summary>
    Private Sub MemSize()
        Dim I As Integer
        On Error GoTo ERR_

        If Me.WindowState = FormWindowState.Normal Then
            Cfg.Monitor2LostMonthTop = Me.Top
            Cfg.Monitor2LostMonthLeft = Me.Left
            Cfg.Monitor2LostMonthWidth = Me.Width
            Cfg.Monitor2LostMonthHeight = Me.Height
            For I = 0 To ListView1.Columns.Count - 1
                Cfg.Monitor2LostMonthCLMSize(I) = ListView1.Columns(I).Width
            Next I
        End If
        Exit Sub
ERR_:
#If DEBUG Then
        Stop
#End If
    End Sub
    ''' <summary>
    ''' Load sets KeyPreview, so these keys reach the form even while the ListView has focus. F1
    ''' opens the output menu (3), F8 reopens the condition dialog (4), and F9 cancels or closes
    ''' (2). Shift+Ctrl+F9 recentres the window instead.
    ''' </summary>
    Private Sub Wnd_Monitor2_LostMonth_List_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
                    Call WindowSetCenter_List(Me)
                Else
                    FunctionMenu(2)
                End If
        End Select

        ' The modifier flags are rewritten on every KeyDown and again on KeyUp, so they reflect
        ' the most recent key event only.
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
        On Error GoTo ERR_
        Select Case Index
        End Select
        Exit Sub
ERR_:
    End Sub
    ''' <summary>
    ''' Marking Enter and Escape as handled stops their characters from reaching the focused
    ''' control; KeyDown above has already acted on Enter.
    ''' </summary>
    Private Sub Wnd_Monitor2_LostMonth_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Wnd_Monitor2_LostMonth_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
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
    ''' Restores the saved bounds. If another open form has the same Name, the window is moved 20
    ''' pixels right and down from it, so a second copy does not sit exactly on the first.
    ''' WindowChkCenter runs after that offset.
    ''' </summary>
    Private Sub Wnd_Monitor2_LostMonth_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim f As Object
        On Error GoTo ERR_
        Me.Cursor = Cursors.WaitCursor
        Me.Icon = ProductMode_SetIcon()
        Me.Location = New System.Drawing.Point(CType(Cfg.Monitor2LostMonthLeft, Integer), CType(Cfg.Monitor2LostMonthTop, Integer))
        Me.Size = New System.Drawing.Size(CType(Cfg.Monitor2LostMonthWidth, Integer), CType(Cfg.Monitor2LostMonthHeight, Integer))
        For Each f In System.Windows.Forms.Application.OpenForms
            If f.Handle <> Me.Handle Then        '同一なら次のウインドを検査
                If f.Name = Me.Name Then
                    Me.Location = New System.Drawing.Point(f.Left + 20, f.Top + 20)
                End If
            End If
        Next
        'ウィンドウを中央へ
        Call WindowChkCenter(Me, 1)

        Me.TxtStart = 1
        Me.TxtEnd = 1
        Me.TxtInitialize = 1
        Call SetWndTabs(Me)     'ボタンｾﾝﾀｰ移動のため、TABSET処理に移動
        Call WindowExitDisable(Me)
        Call WndButtonInitialize(Me, 1)
        Me.Cursor = Cursors.Default
        Me.KeyPreview = True    'フォームでキー設定
        Panel2.Visible = False

        Cfg.YesNo = -1    '初期化

        ' mstr starts as a copy of the current conditions, ready to pass to the condition dialog.
        For I As Integer = 0 To 30
            mstr(I) = Cfg.Monitor2LostMonthStr(I)
        Next I

        ' The data load is left to Timer1 so that Load can finish and the form can paint before
        ' DataGet blocks; 10 ms is only the delay before the single tick.
        Timer1.Interval = 10
        Timer1.Enabled = True

        Exit Sub
ERR_:
#If DEBUG Then
        Stop
#End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes this a one-shot; otherwise the whole query would run
        ' again on every tick.
        Timer1.Enabled = False      'TimerOFF
        '初期処理
        Call Data_Init()        '画面クリア
        'データ取得
        Call DataGet()          '検索処理
    End Sub
    ''' <summary>
    ''' Rebuilds the columns and heading from Cfg.Monitor2LostMonthStr. Slots 1 and 2 are the from
    ''' and to dates, 3 is a section code, 4 is a staff code and 5 is the day count. Panel1 covers
    ''' the form while this runs.
    ''' </summary>
    Private Sub Data_Init()     'Form_Show用
        Dim Title As String
        Try
            Me.Text = "月別失客集計"
            PB1.Visible = False
            Panel1.Visible = True
            Me.Refresh()

            ListView1.Columns.Clear()
            ListView1.FullRowSelect = True     'クリックで行選択
            ListView1.HideSelection = False    'フォーカスを失っても選択行をハイライト表示(既定値)
            ListView1.GridLines = True
            ListView1.Sorting = SortOrder.None
            ListView1.View = View.Details
            ListView1.MultiSelect = False
            Call Data_Init_Font_Size()
            ' Column 0 has width 0 and its text stays empty, because DataView adds every item with
            ' an empty string. The exporters start from index 1 and the printer from index 2, so
            ' this column never appears.
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)                                                      '0:ID
            Title = RightStr(Cfg.Monitor2LostMonthStr(1), 8) & "～" & RightStr(Cfg.Monitor2LostMonthStr(2), 8)
            ' When the from and to dates are equal, the heading shows a single date instead of a
            ' range.
            If Cfg.Monitor2LostMonthStr(1) = Cfg.Monitor2LostMonthStr(2) Then
                Title = RightStr(Cfg.Monitor2LostMonthStr(1), 8)
            End If
            ' Section and staff names are appended only when the Chk functions accept the code.
            ' The same slots also filter the sales query in DataGet whenever they are non-empty.
            If Section_ChkEnabled(Cfg.Monitor2LostMonthStr(3)) Then         '有効なら名称取得-ImportModule
                Title = Title & "[" & Section_GetName(Cfg.Monitor2LostMonthStr(3)) & "]"
            End If
            If Staff_ChkEnabled(Cfg.Monitor2LostMonthStr(4)) Then         '有効なら名称取得-ImportModule
                Title = Title & "[" & Staff_GetName(Cfg.Monitor2LostMonthStr(4)) & "]"
            End If
            Title = Title & "(" & Cfg.Monitor2LostMonthStr(5) & "日来店がない場合失客とする" & ")"
            Label2.Text = "月別失客集計(" & Title & ")"

            ' The month and sales columns take their widths from slots 1 and 2, matching the
            ' indexes MemSize writes.
            ListView1.Columns.Add("月度", Cfg.Monitor2LostMonthCLMSize(1), HorizontalAlignment.Right)
            ListView1.Columns.Add("売上金額", Cfg.Monitor2LostMonthCLMSize(2), HorizontalAlignment.Right)
            ' Each lost-customer column opens at the width saved in its own slot.
            ListView1.Columns.Add("失客人数", Cfg.Monitor2LostMonthCLMSize(3), HorizontalAlignment.Right)
            ListView1.Columns.Add("失客金額", Cfg.Monitor2LostMonthCLMSize(4), HorizontalAlignment.Right)

            Button1.Text = ""       '印刷へ
            Button1.Visible = False '印刷へ

            ' Label4 shows the row count and is placed 10 pixels after the heading label, so it
            ' follows Label2's width at this moment.
            Label4.Left = Label2.Left + Label2.Width + 10

            Panel1.Visible = False
        Catch ex As Exception
        End Try
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Only sizes 9 to 12 are applied. Any other FontMode leaves the ListView font unchanged.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        On Error GoTo ERR_

        Select Case Cfg.FontMode
            Case Is = 12, 11, 10, 9
                ListView1.Font = New Font(Cfg.PrnGothicFontName, Cfg.FontMode)
            Case Else
                Exit Sub
        End Select
        Exit Sub
ERR_:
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
        ' The size buttons write Cfg.FontMode before applying it, so the chosen size is kept in
        ' Cfg as well as shown.
        Cfg.FontMode = 9
        Data_Init_Font_Size()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Cfg.FontMode = 10
        Data_Init_Font_Size()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Cfg.FontMode = 11
        Data_Init_Font_Size()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Cfg.FontMode = 12
        Data_Init_Font_Size()
    End Sub
    ''' <summary>
    ''' Sets the stop flag only when the confirmation dialog returns 64. A running loop sees the
    ''' flag at its next row check. The DoEvents calls in those loops are what let this click be
    ''' handled while they run.
    ''' </summary>
    Private Sub BunsekiStopExe()
        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            BunsekiStop = 1
        End If
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        FunctionMenu(1)     '印刷へ
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        FunctionMenu(4)     '戻る
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        'ReportCreate中止ボタン
        FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' Dispatcher for keys, buttons and double clicks. Index 2 cancels a running job or closes the
    ''' form, 3 opens the output selector, and 4 reopens the condition dialog.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim F As Wnd_UriMonitor_OutputSel
        Dim wLin5 As Wnd_Monitor2_LostMonth
        Select Case Index
            Case 1        '印刷
                If Button1.Visible Then
                End If
            Case 2        '戻る
                ' While Panel1 (aggregation) or Panel2 (export or print) is showing, this path
                ' only asks for a stop and never closes the form. The running loop then ends on
                ' its own and hides its panel.
                If Panel1.Visible Then     '集計中なら中止する
                    BunsekiStopExe()
                    Exit Sub
                End If
                If Panel2.Visible Then       'REPORT作成中なら中止する
                    BunsekiStopExe()
                    Exit Sub
                End If
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()

            Case 3        '出力
                ' After OK, Cfg.WinStr(4) picks the output: 1 direct print, 2 preview, 3 Excel, 4
                ' CSV. Any other value does nothing. DSize is checked only after the dialog, so
                ' with no data the selector still opens before the message appears.
                F = New Wnd_UriMonitor_OutputSel
                If F.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK Then
                    If DSize > 0 Then
                        Select Case Val(Cfg.WinStr(4))
                            Case 1
                                Call ListPrn(0) '印刷(OFFICE互換)
                            Case 2
                                Call ListPrn(1) '印刷ﾌﾟﾚﾋﾞｭｰ
                            Case 3
                                Call ExcelOutput()
                            Case 4
                                Call CSVOutput()
                        End Select
                    Else
                        SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        ListView1.Focus()
                    End If
                End If
            Case 4       '戻る   =伝票条件
                ' The dialog receives mstr with mode 1. On OK the screen is rebuilt and DataGet
                ' runs again with whatever Cfg now holds. mstr is reloaded afterwards even on
                ' Cancel, which keeps it equal to Cfg.
                wLin5 = New Wnd_Monitor2_LostMonth
                If wLin5.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                    '------------------------
                    Call Data_Init()
                    Call DataGet()
                    '------------------------
                End If
                For I As Integer = 0 To 30
                    mstr(I) = Cfg.Monitor2LostMonthStr(I)
                Next I
        End Select
    End Sub
    ''' <summary>
    ''' Lays out every control by fixed offsets from the form's current size. A minimized window is
    ''' skipped so the layout is not computed from the minimized size.
    ''' </summary>
    Private Sub Wnd_Monitor2_LostMonth_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error GoTo ERR_
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        ' The list fills the form minus fixed margins. The bottom buttons sit 73 pixels above the
        ' lower edge, with Button10 and Button1 placed at fixed distances left of Button2.
        ListView1.Width = Me.Width - 39     '978
        ListView1.Height = Me.Height - 100  '477

        Button7.Top = Me.Height - 73
        Button7.Left = 12
        Button2.Top = Me.Height - 73
        Button2.Left = Me.Width - 131
        Button10.Top = Me.Height - 73
        Button10.Left = Button2.Left - 73
        Button1.Top = Me.Height - 73
        Button1.Left = Button2.Left - 159

        ' Panel1 covers the whole form, so while it is visible it hides the list and buttons
        ' during aggregation.
        Panel1.Top = 0
        Panel1.Left = 0
        Panel1.Width = Me.Width         '230
        Panel1.Height = Me.Height       '116

        ' PB1 is centred vertically and Label1 is centred horizontally, two label heights above
        ' the bar. For example, a form height of 500 puts PB1's top at 237.
        PB1.Location = New Point(13, (Me.Height / 2) - 13)
        PB1.Width = Panel1.Width - 39
        Label1.Location = New Point((Panel1.Width / 2) - (Label1.Width / 2), PB1.Top - (Label1.Height * 2))
        Button9.Top = Panel1.Height - 81        'ﾃﾞﾊﾞｯｸ用。中止ﾎﾞﾀﾝ表示
        Button9.Left = Panel1.Width - 125

        ' The four font-size buttons sit in a row near the top right, each 40 pixels left of the
        ' one before, measured from Button6.
        Button6.Top = 7
        Button6.Left = Button2.Left + Button2.Width + Button6.Width - 77
        Button5.Top = Button6.Top
        Button5.Left = Button6.Left - 40
        Button4.Top = Button6.Top
        Button4.Left = Button6.Left - 80
        Button3.Top = Button6.Top
        Button3.Left = Button6.Left - 120

        Exit Sub
ERR_:
    End Sub

    ''' <summary>
    ''' Builds the month list, then makes two passes. Sales rows from Uri_Main, filtered by date and
    ''' optionally by section and staff, add their Total to D(0) of their month. Every Tks row adds
    ''' one lost customer, plus its AveTanka, to the month in which LastDate plus the configured day
    ''' count falls. Rows whose month is not in the list are ignored. DataView runs afterwards even
    ''' after an error or a stop, so the list shows whatever was totalled.
    ''' </summary>
    Private Sub DataGet()
        Dim BW As UInteger
        Dim SQLSTR As String
        Dim Cmd As System.Data.OleDb.OleDbCommand
        Dim Cmd2 As System.Data.OleDb.OleDbCommand
        Dim Cmd3 As System.Data.OleDb.OleDbCommand
        Dim rsT As System.Data.OleDb.OleDbDataReader
        Dim MAXKENSU As Integer
        Dim MCount As Integer
        Dim dt1 As DateTime
        Dim BDate As String
        Dim GatsudoDate As String
        Dim Gatsudo As Integer
        Dim Dy As Integer
        Dim Dm As Integer
        Dim D1 As Integer
        Dim D2 As Integer
        Dim DateWhere As String
        Dim WhereValues As List(Of String)
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer

        ' Clearing the flag first means a stop from an earlier run cannot end this one at once.
        BunsekiStop = 0        '0=集計中,1=集計中止
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Try
            DSize = 0
            ' Capacity is fixed at 1001 month periods. The arrays are rebuilt on every run, so
            ' totals from a previous run never carry over.
            ReDim D(1000)
            For I = 0 To 1000
                ReDim D(I).D(100)         '0:売上金額 1:失客人数 2:失客金額
                For J = 0 To 100
                    D(I).D(J) = 0
                Next J
            Next I

            'データ作成
            '売上再集計処理
            BDate = Cfg.Monitor2LostMonthStr(1)
            ' GetMonthGatsudo maps a date to its accounting month using the shop's closing day.
            ' Characters 0-3 of its result are read as the year and characters 4-5 as the month.
            GatsudoDate = GetMonthGatsudo(BDate, Cfg.ShopShimebi)

            Dy = CType(Val(GatsudoDate.Substring(0, 4)), Integer)
            Dm = CType(Val(GatsudoDate.Substring(4, 2)), Integer)

            ' Walks day by day from the start date to the end date, storing the month just left
            ' each time the month changes. The two dates are compared as strings, which orders
            ' correctly only when the end date uses the same yyyy/MM/dd form written back below. A
            ' range whose days fall into three accounting months yields DSize = 3, in ascending
            ' order.
            Do While BDate <= Cfg.Monitor2LostMonthStr(2)               'BDate:From日付
                GatsudoDate = GetMonthGatsudo(BDate, Cfg.ShopShimebi)
                D2 = CType(Val(GatsudoDate.Substring(0, 4)), Integer)
                D1 = CType(Val(GatsudoDate.Substring(4, 2)), Integer)
                If Not (Dy = D2) Or Not (Dm = D1) Then     '月データ格納
                    With D(DSize)
                        .Dy = Dy
                        .Dm = CType(Dm, UInteger)
                        .DymStr = Dy.ToString("0000") & "年" & Dm.ToString("00月")
                    End With
                    DSize = DSize + 1
                    Dy = D2
                    Dm = D1
                End If
                If Date.TryParse(BDate, dt1) = True Then
                    dt1 = dt1.AddDays(1)
                    BDate = dt1.ToString("yyyy/MM/dd")                  'BDate:Toまで== from日付+1日
                End If
            Loop
            ' The month reached last never triggers a change inside the loop, so it is stored
            ' here. This also makes DSize 1 when the start date is already after the end date.
            With D(DSize)
                .Dy = Dy
                .Dm = CType(Dm, UInteger)
                .DymStr = Dy.ToString("0000") & "年" & Dm.ToString("00月")
            End With
            DSize = DSize + 1

            ' The same WHERE text and value list serve both the count and the select, so both
            ' queries see the same rows. OleDb parameters are positional, so values are added in
            ' the order of the ? marks: from, to, then section and staff only when given.
            DateWhere = "[Date]>=?" & _
                        " AND [Date]<=?"
            WhereValues = New List(Of String)
            WhereValues.Add(Cfg.Monitor2LostMonthStr(1))
            WhereValues.Add(Cfg.Monitor2LostMonthStr(2))
            If Cfg.Monitor2LostMonthStr(3).Length > 0 Then '課指定あり
                DateWhere = DateWhere & " AND [SectionCode]=?"
                WhereValues.Add(Cfg.Monitor2LostMonthStr(3))
            End If
            If Cfg.Monitor2LostMonthStr(4).Length > 0 Then    '店舗指定あり
                DateWhere = DateWhere & " AND [StaffCode]=?"
                WhereValues.Add(Cfg.Monitor2LostMonthStr(4))
            End If

            ' The progress total is the matching Uri_Main count plus every Tks row, because both
            ' read loops advance the same MCount.
            Cmd2 = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM [Uri_Main] WHERE " & DateWhere, Db)    '日付ソート
            For Each WhereValue As String In WhereValues
                Cmd2.Parameters.AddWithValue("?", WhereValue)
            Next
            MAXKENSU = CLng(Cmd2.ExecuteScalar)
            ' Tks is counted and read with no WHERE clause. The section and staff settings
            ' therefore do not limit the lost-customer side.
            Cmd3 = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM [Tks]", Db)
            MAXKENSU = MAXKENSU + CLng(Cmd3.ExecuteScalar)

            ' With no rows in either table nothing is read, but the month rows still appear with
            ' zero totals.
            If MAXKENSU > 0 Then
                MCount = 0          '見積用Index
                PB1.Minimum = 0
                PB1.Maximum = MAXKENSU - 1
                PB1.Value = MCount
                PB1.Visible = True  'ProgressBarON
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()

                Cmd = Db.CreateCommand()        '売上ロード
                Cmd.CommandText = "SELECT * FROM [Uri_Main] WHERE " & DateWhere & " ORDER BY [Index]"
                For Each WhereValue As String In WhereValues
                    Cmd.Parameters.AddWithValue("?", WhereValue)
                Next
                rsT = Cmd.ExecuteReader


                Do While rsT.Read = True
                    ' The bound check keeps PB1.Value within Maximum, because ProgressBar throws
                    ' when Value goes past it. DoEvents on each row lets a cancel click run.
                    If MCount <= PB1.Maximum Then
                        PB1.Value = MCount
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    BDate = SRtrim(rsT("Date"))
                    GatsudoDate = GetMonthGatsudo(BDate, Cfg.ShopShimebi)

                    Dy = CType(Val(GatsudoDate.Substring(0, 4)), Integer)
                    Dm = CType(Val(GatsudoDate.Substring(4, 2)), Integer)

                    ' Linear search over the month list that stops at the first matching year and
                    ' month.
                    For I = 0 To DSize - 1
                        With D(I)
                            If .Dy = Dy And .Dm = Dm Then
                                ' Val returns 0 for text that does not start with a number, so
                                ' such a Total adds nothing.
                                .D(0) = .D(0) + Val(GetNumStr(SRtrim(rsT("Total"))))      '総売上
                                Exit For
                            End If
                        End With
                    Next I

                    MCount = MCount + 1
                    ' The flag is checked after the row is counted, so the row being read when the
                    ' stop arrives is still included.
                    If BunsekiStop Then
                        Exit Do
                    End If
                Loop
                rsT.Close()

                Cmd = Db.CreateCommand()        '請求(未納)ロード
                Cmd.CommandText = "SELECT * FROM [Tks] ORDER BY [Index]"
                rsT = Cmd.ExecuteReader
                Do While rsT.Read = True
                    If MCount <= PB1.Maximum Then
                        PB1.Value = MCount
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    ' Rows whose LastDate is not a date are skipped but still advance the progress
                    ' bar. If a stop came during the sales pass, this pass still handles one row
                    ' before its own check ends it.
                    If IsDate(SRtrim(rsT("LastDate"))) Then
                        If Date.TryParse(SRtrim(rsT("LastDate")), dt1) = True Then
                            ' LastDate plus the Str(5) day count is the day the customer counts as
                            ' lost. For example, with 90 days, a customer whose LastDate plus 90
                            ' days falls in a listed month adds 1 to D(1) and its AveTanka to D(2)
                            ' there. If that day falls outside the range, no month matches and the
                            ' customer is not counted.
                            dt1 = dt1.AddDays(Val(Cfg.Monitor2LostMonthStr(5)))
                            BDate = dt1.ToString("yyyy/MM/dd")

                            GatsudoDate = GetMonthGatsudo(BDate, Cfg.ShopShimebi)

                            Dy = CType(Val(GatsudoDate.Substring(0, 4)), Integer)
                            Dm = CType(Val(GatsudoDate.Substring(4, 2)), Integer)

                            For I = 0 To DSize - 1
                                With D(I)
                                    If .Dy = Dy And .Dm = Dm Then       '失客人数計算
                                        .D(1) = .D(1) + 1
                                        .D(2) = .D(2) + Val(GetNumStr(SRtrim(rsT("AveTanka"))))      '失客金額
                                        Exit For
                                    End If
                                End With
                            Next I
                        End If
                    End If

                    MCount = MCount + 1
                    If BunsekiStop Then
                        Exit Do
                    End If
                Loop
                rsT.Close()

            End If
        Catch ex As Exception
#If DEBUG Then
            Stop
#End If
            ' On any failure the open reader is closed and the error text shown. Execution then
            ' continues to DataView with the partial totals.
            If rsT IsNot Nothing Then rsT.Close()
            Call SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        End Try
        DataView()
        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1
        ' A user stop shows a notice and closes the whole list window, not just the progress
        ' panel.
        If BunsekiStop Then
            SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Adds one row per month and then a **合計 row that sums each column. Label4 counts only the
    ''' month rows, so three months show 3件 over four list rows.
    ''' </summary>
    Private Sub DataView()
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim sTotal As Double
        Dim sHead As Double
        Dim sTanka As Double
        Try
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()
            K = 0
            sTotal = 0
            sHead = 0
            sTanka = 0
            If DSize > 0 Then
                For J = 0 To DSize - 1
                    With D(J)
                        ' This Add overload treats K as the image index. Items(K) then addresses
                        ' the new item, which is valid because the list was cleared and K counts
                        ' up from 0.
                        ListView1.Items.Add("", K)      '
                        ListView1.Items(K).SubItems.Add(.DymStr)                '月度
                        ' Amounts go through SetNumStringTxt, while the lost-customer count gets a
                        ' 人 suffix and no number formatting.
                        ListView1.Items(K).SubItems.Add(SetNumStringTxt(.D(0).ToString))            '売上合計
                        ListView1.Items(K).SubItems.Add(.D(1).ToString & "人")          '失客人数
                        ListView1.Items(K).SubItems.Add(SetNumStringTxt(.D(2).ToString))      '失客金額
                        sTotal = sTotal + .D(0)
                        sHead = sHead + .D(1)
                        sTanka = sTanka + .D(2)
                        K = K + 1
                    End With
                Next J
                ListView1.Items.Add("", K)      '
                ListView1.Items(K).SubItems.Add("**合計")           '月度
                ListView1.Items(K).SubItems.Add(SetNumStringTxt(sTotal.ToString))            '売上合計
                ListView1.Items(K).SubItems.Add(sHead.ToString & "人")          '失客人数
                ListView1.Items(K).SubItems.Add(SetNumStringTxt(sTanka.ToString))      '失客金額
                Label4.Text = DSize.ToString & "件"
            Else
                Label4.Text = "0件"
            End If
            ListView1.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the ListView to a new workbook on the desktop through late-bound Excel automation.
    ''' The file is created first, then opened, filled cell by cell, saved and closed. Any exception
    ''' reaches the outer Catch, which quits the Excel instance if one was started.
    ''' </summary>
    Private Sub ExcelOutput()
        Dim I As Integer
        Dim J As Integer
        Dim FILENAME As String = ""
        FILENAME = GetWriteFileName(DesktopFolder, Me.Text, "xls")

        Dim rowcount As Integer
        Dim colcount As Integer
        Dim xlWorks As Object, xlWork As Object, xlSheets As Object, xlSheet As Object
        Dim xlAppl As Object, xlRanges As Object, xlBooks As Object
        Dim y As Integer
        Dim x As Integer
        Dim endR As Integer
        Try

            Label5.Text = "出力中・・・"

            ' Button14 stays hidden until Excel is open and the progress bar is ready, so a stop
            ' cannot be requested before there is a row loop to notice it.
            BunsekiStop = 0        '0=集計中,1=集計中止
            Button14.Visible = False        'REPORT作成中止ﾎﾞﾀﾝ
            PB2.Visible = False
            Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
            Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)
            Panel2.Visible = True
            Me.Refresh()


            System.Windows.Forms.Application.DoEvents()

            ExcelOutPutCreateFile(FILENAME)

            xlAppl = CreateObject("Excel.Application")
            xlWorks = xlAppl.Application
            xlBooks = xlAppl.Workbooks
            xlWork = xlBooks.Open(FILENAME)
            xlSheets = xlWork.worksheets
            xlSheet = xlSheets(1)
            xlRanges = xlSheet.cells

            Try
                PB2.Minimum = 0
                ' PB2 gets one step per ListView row, and the check in the loop stops it at
                ' Maximum.
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception
            End Try

            rowcount = 1
            colcount = 1
            Try
                ' x still holds its default 0 here, so the title goes to row 1, column 1. Headers
                ' on row 2 and data from row 3 use x from 1 and so start in column 2, because
                ' ListView column 0 is skipped.
                xlRanges(rowcount, colcount + x) = Me.Label2.Text & "(" & System.DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "作成)"
                rowcount = rowcount + 1
                'Bookmark名
                For x = 1 To ListView1.Columns.Count - 1
                    xlRanges(rowcount, colcount + x) = ListView1.Columns(x).Text                '
                Next x
                rowcount = rowcount + 1


                For y = 0 To ListView1.Items.Count - 1
                    Try
                        If PB2.Value < PB2.Maximum Then
                            PB2.Value = PB2.Value + 1
                        End If
                    Catch ex As Exception
                    End Try
                    With ListView1.Items(y)
                        Try
                            For x = 1 To ListView1.Columns.Count - 1
                                xlRanges(rowcount, colcount + x) = .SubItems(x).Text                '
                            Next x
                        Catch ex As Exception
                        End Try
                    End With
                    rowcount = rowcount + 1
                    Application.DoEvents()
                    If BunsekiStop Then
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Alerts are turned off only around Save so Excel shows no prompt while it saves, then
            ' turned back on.
            xlWorks.DisplayAlerts = False
            xlWork.Save()
            xlWorks.DisplayAlerts = True

            '指定されたマジッククラスを解放
            Call MRComObject(xlRanges)
            Call MRComObject(xlSheet)
            Call MRComObject(xlSheets)
            xlWork.Close(False)                 '作成したBOOKを閉じる
            Call MRComObject(xlWork)
            Call MRComObject(xlBooks)
            Call MRComObject(xlWorks)
            xlAppl.Quit()         ' アプリケーション自体を終了する
            Call MRComObject(xlAppl)

            Try
                System.GC.Collect()
            Catch ex As Exception
            End Try
            System.Windows.Forms.Application.DoEvents()
            Panel2.Visible = False
            ' The file is saved even after a stop, so the message still names it and adds a note
            ' that the output was stopped.
            If BunsekiStop = 0 Then
                Call SX_Msgbox("デスクトップに[" & GetShortFileName(FILENAME) & "]を作成しました", 4, APPNAME)
            Else
                Call SX_Msgbox("デスクトップに[" & GetShortFileName(FILENAME) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            If xlAppl IsNot Nothing Then
                Try
                    xlAppl.DisplayAlerts = False
                    xlAppl.Quit()
                    Call MRComObject(xlAppl)
                    System.GC.Collect()
                Catch
                End Try
            End If
            Call SX_Msgbox(ex.Message, 4, APPNAME)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the header and each ListView row, skipping column 0, as comma-joined fields each
    ''' wrapped in double quotes, using Encoding.Default. The StreamWriter opens with append True,
    ''' so if a file of that name already exists the new lines go after its content.
    ''' </summary>
    Private Sub CSVOutput()
        Dim I As Integer
        Dim J As Integer
        Dim FILENAME As String = ""
        FILENAME = GetWriteFileName(DesktopFolder, Me.Text, "csv")

        Dim wstr As String
        Dim stmw As System.IO.StreamWriter


        Try

            Label5.Text = "出力中・・・"

            BunsekiStop = 0        '0=集計中,1=集計中止
            Button14.Visible = False        'REPORT作成中止ﾎﾞﾀﾝ
            PB2.Visible = False
            Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
            Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)
            Panel2.Visible = True
            Me.Refresh()


            System.Windows.Forms.Application.DoEvents()


            stmw = New System.IO.StreamWriter(FILENAME, True, System.Text.Encoding.Default)


            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception
            End Try

            wstr = ""
            For J = 1 To ListView1.Columns.Count - 1
                ' A comma is added only before fields after the first, so no line ends with a
                ' separator.
                If wstr.Length > 0 Then
                    wstr = wstr & ","
                End If
                wstr = wstr & Chr(34) & ListView1.Columns(J).Text & Chr(34)                             'ヘッド
            Next J
            stmw.WriteLine(wstr)

            For I = 0 To ListView1.Items.Count - 1
                Try
                    If PB2.Value < PB2.Maximum Then
                        PB2.Value = PB2.Value + 1
                    End If
                Catch ex As Exception
                End Try

                Try
                    With ListView1.Items(I)
                        wstr = ""
                        For J = 1 To ListView1.Columns.Count - 1
                            If wstr.Length > 0 Then
                                wstr = wstr & ","
                            End If
                            wstr = wstr & Chr(34) & .SubItems(J).Text & Chr(34)
                        Next J
                        stmw.WriteLine(wstr)
                    End With
                Catch ex As Exception
                End Try
                Application.DoEvents()
                If BunsekiStop Then
                    Exit For
                End If
            Next

            ' The writer is closed after a stop as well, so the rows written so far are kept.
            stmw.Close()
            Panel2.Visible = False

            If BunsekiStop = 0 Then
                Call SX_Msgbox("デスクトップに[" & GetShortFileName(FILENAME) & "]を作成しました", 4, APPNAME)
            Else
                Call SX_Msgbox("デスクトップに[" & GetShortFileName(FILENAME) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            Call SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, 8, APPNAME)
        End Try

    End Sub
    ''------------------------------------------
    '文字列をCSVフィールドに合わす
    ''------------------------------------------
    '引数  :Str　      :変換前の文字列
    '戻り値:等価内容の文字列
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim wstring, wstring2 As String
        Dim I As Integer

        wstring = ""
        ' Each CR becomes the ideographic comma 、 and each LF is dropped, so a CRLF pair turns
        ' into one 、 and the text stays on one line. An empty string gives an empty result.
        For I = 0 To Str.Length - 1
            wstring2 = Str.Substring(I, 1)
            Select Case wstring2
                Case vbCr
                    wstring = wstring & "、"
                Case vbLf
                Case Else
                    wstring = wstring & wstring2
            End Select
        Next I
        CSVOutPutCC = wstring
    End Function

    ''' <summary>
    ''' Prepares PrintDocument1 and resets the paging fields that PrintPage advances, then prints
    ''' directly or through the preview dialog.
    ''' </summary>
    Private Sub ListPrn(ByVal PreViewMode As Integer)
        Dim prnDoc As System.Drawing.Printing.PrintDocument
        Dim selKind As System.Drawing.Printing.PaperKind
        Dim pSize As System.Drawing.Printing.PaperSize

        Label5.Text = "印刷中・・・"
        Button14.Visible = False        '印刷中止ﾎﾞﾀﾝ
        PB2.Visible = False
        Panel2.Top = (Me.Height / 2) - (Panel2.Height / 2)
        Panel2.Left = (Me.Width / 2) - (Panel2.Width / 2)
        Panel2.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        prnDoc = Me.PrintDocument1
        '印刷用紙サイズ指定
        prnDoc.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)      '印刷設定で使用していたプリンタが存在するか調べる
        selKind = PaperKind.A4
        ' Every A4 match is assigned, so the last one listed wins. If the printer lists no A4, the
        ' default paper size stays.
        For Each pSize In prnDoc.PrinterSettings.PaperSizes
            If pSize.Kind = selKind Then        'A4判を捜す
                prnDoc.DefaultPageSettings.PaperSize = pSize
            End If
        Next
        '印刷の向きを縦に
        prnDoc.DefaultPageSettings.Landscape = False
        '余白を設定（1/100インチに変換して指定。この場合は(1/100)*25.4(mm)）
        prnDoc.DefaultPageSettings.Margins.Top = CType(Cfg.PrnPublicTopM, Integer)
        prnDoc.DefaultPageSettings.Margins.Left = CType(Cfg.PrnPublicLeftM, Integer)

        '（必要ならば）印刷部数など、他のプロパティも設定できる
        prnDoc.PrinterSettings.Copies = 1

        ' PrnYokoLine starts at 2 because column 0 is hidden and column 1, the month, is printed
        ' on its own as the first column of every page. PrnYokoLineMax is 5 for the five columns
        ' Data_Init builds.
        PrnLine = 0
        PrnMax = ListView1.Items.Count
        PrnPageCount = 0        'ページカウンタ
        PrnYokoLine = 2         '印刷横項目データ番号  
        PrnYokoLineMax = ListView1.Columns.Count    '印刷横項目データ数

        Select Case PreViewMode
            Case 0      '印刷(OFFICE互換)
                prnDoc.Print()
            Case 1      '印刷プレビュー
                '印刷するフォーム
                With Me.PrintPreviewDialog1
                    .StartPosition = FormStartPosition.Manual
                    .Location = New System.Drawing.Point(CType(Cfg.PrnPreviewWndLeft, Integer), CType(Cfg.PrnPreviewWndTop, Integer))
                    .Size = New System.Drawing.Size(CType(Cfg.PrnPreviewWndWidth, Integer), CType(Cfg.PrnPreviewWndHeight, Integer))
                    'プレビュー画面の表示倍率
                    .PrintPreviewControl.Zoom = 1
                    .ShowIcon = False
                End With
                ' The preview dialog calls PrintPage itself. Its final position and size are
                ' written back to Cfg for the next preview.
                PrintPreviewDialog1.ShowDialog()
                With Me.PrintPreviewDialog1
                    Cfg.PrnPreviewWndTop = .Location.Y
                    Cfg.PrnPreviewWndLeft = .Location.X
                    Cfg.PrnPreviewWndHeight = .Size.Height
                    Cfg.PrnPreviewWndWidth = .Size.Width
                End With
        End Select
        prnDoc = Nothing
        Panel2.Visible = False
        ' Only direct printing ends with a confirmation message; the preview has already been seen
        ' on screen.
        If PreViewMode = 0 Then
            Call SX_Msgbox("印刷しました", 4, APPNAME)
        End If
    End Sub
    ''' <summary>
    ''' Called once per page. It draws over PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60) line
    ''' positions, and the row and column counters kept in fields carry over from one page to the
    ''' next.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim MyGraphic As System.Drawing.Graphics
        Dim myPen As System.Drawing.Pen
        Dim myBrush As System.Drawing.Brush
        Dim Font As System.Drawing.Font
        Dim FontMincyo As System.Drawing.Font
        Dim LineBrush As System.Drawing.Brush

        Dim I As Integer
        Dim J As Integer
        Dim LLL As Integer
        Dim PrnYokoLine2 As Integer
        Dim PrnYokoPrintMaxCOLMN As Integer

        MyGraphic = e.Graphics

        myPen = New System.Drawing.Pen(System.Drawing.Color.Black, 0.2)
        Font = New System.Drawing.Font(Cfg.PrnGothicFontName, CType(PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12), Single))
        FontMincyo = New System.Drawing.Font(Cfg.PrnMincyoFontName, CType(PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12), Single))
        myBrush = System.Drawing.Brushes.Black
        LineBrush = System.Drawing.Brushes.Gainsboro

        '印刷漏れ防止用MODE
        ' A：水平方向から印刷していき、データが多い場合続きの部分を改ページして印刷する
        ' B：一度通常印刷後、収まりきらなかった部分を改ページして印刷する

        Dim PrnMode As Integer                  '印刷モード

        '縦方向処理、改ページ
        PrnMode = 0                                 '初期状態 0:通常　1:続きモード
        MyGraphic.PageUnit = GraphicsUnit.Millimeter        'ミリを単位として用いる
        e.HasMorePages = False
        ' Remembers the first row of this page so that a column overflow can print the same rows
        ' again with the next columns.
        PrnYokoLine2 = PrnLine

        '横方向長い場合
        PrnYokoPrintMaxCOLMN = 0
        I = 0
        J = 0
        Do While I < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)
            If PrnMode = 0 Then                     '1ページ目のみ印刷
                PrnPageCount = PrnPageCount + 1         'ページカウンタ
                Call Prn2g(2, 0, Label2.Text, e, MyGraphic, Font, myBrush)
                Call Prn2g(72, 0, System.DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, MyGraphic, Font, myBrush)
                Call Prn2g(80, 1, "Page = " & CType(PrnPageCount, String), e, MyGraphic, Font, myBrush)

                I = 2                                       '次の印刷行
                'タイトル行
                LLL = 11
                For J = PrnYokoLine To PrnYokoLineMax - 1              'PrnYokoLineから5項目印刷
                    If LLL <= 73 Then
                        PrnYokoPrintMaxCOLMN = J
                        LLL = LLL + 15
                    End If
                Next J
                ' With LLL at 56 the shaded header box spans 1 to 55. Dividers are drawn at 1 and
                ' 10 for the month column, and at 25, 40 and 55 after each value column.
                Call PrnL3gBox(1, I, LLL - 1, I + 1, e, MyGraphic, Font, LineBrush)    '明細罫線
                Call Prn2g(2, I, "日付", e, MyGraphic, Font, myBrush)
                For J = PrnYokoLine To PrnYokoPrintMaxCOLMN                  '項目
                    Call Prn2g(11 + ((J - PrnYokoLine) * 15), I, ListView1.Columns(J).Text, e, MyGraphic, Font, myBrush)
                Next J

                Call PrnL3g(1, I, 1, I + 1, e, MyGraphic, Font, myPen)                        '罫線明細
                Call PrnL3g(10, I, 10, I + 1, e, MyGraphic, Font, myPen)
                For J = PrnYokoLine To PrnYokoPrintMaxCOLMN                  '項目
                    Call PrnL3g(11 + ((J - PrnYokoLine) * 15) + 14, I, 11 + ((J - PrnYokoLine) * 15) + 14, I + 1, e, MyGraphic, Font, myPen)
                Next J
                Call PrnL3g(1, I, LLL - 1, I, e, MyGraphic, Font, myPen)
                Call PrnL3g(1, I + 1, LLL - 1, I + 1, e, MyGraphic, Font, myPen)    '最終段罫線

                I = I + 1
                PrnMode = 1                 '次の印刷行
            End If

            If PrnLine < PrnMax Then
                With ListView1.Items(PrnLine)
                    Try
                        Call Prn2g(2, I, PrnRightStr(.SubItems(1).Text, 8), e, MyGraphic, Font, myBrush)
                        For J = PrnYokoLine To PrnYokoPrintMaxCOLMN                  '項目
                            Call Prn2g(11 + ((J - PrnYokoLine) * 15), I, PrnRightStr(.SubItems(J).Text, 7 * 2), e, MyGraphic, Font, myBrush)
                        Next J
                    Catch ex As Exception
                    End Try

                    '罫線明細
                    Call PrnL3g(1, I, 1, I + 1, e, MyGraphic, Font, myPen)
                    Call PrnL3g(10, I, 10, I + 1, e, MyGraphic, Font, myPen)
                    For J = PrnYokoLine To PrnYokoPrintMaxCOLMN                  '項目
                        Call PrnL3g(11 + ((J - PrnYokoLine) * 15) + 14, I, 11 + ((J - PrnYokoLine) * 15) + 14, I + 1, e, MyGraphic, Font, myPen)
                    Next J
                    Call PrnL3g(1, I + 1, LLL - 1, I + 1, e, MyGraphic, Font, myPen)    '最終段罫線
                End With
                PrnLine = PrnLine + 1
            End If
            I = I + 1
        Loop

        ' When more columns remain than fit, PrnLine is rewound to this page's first row and the
        ' next page starts at the next unprinted column, so wide tables finish their columns
        ' before moving down. With this form's five columns, 4 equals PrnYokoLineMax - 1, so pages
        ' only advance by rows.
        If (PrnYokoPrintMaxCOLMN < PrnYokoLineMax - 1) And (PrnYokoPrintMaxCOLMN > 0) Then
            PrnLine = PrnYokoLine2
            PrnYokoLine = PrnYokoPrintMaxCOLMN + 1
            e.HasMorePages = True
        Else        '横方向まで印刷
            PrnYokoLine = 2                 '初期値で再開
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If
        End If

        myPen.Dispose()
        Font.Dispose()
        FontMincyo.Dispose()

        ' After the last row the state is reset, so a second rendering, such as printing from the
        ' preview dialog or another ListPrn call, starts again from page 1 and column 2.
        If PrnLine >= PrnMax Then
            PrnLine = 0
            PrnPageCount = 0        'ページカウンタ
            PrnYokoLine = 2                 '初期値で再開
        End If
    End Sub


End Class
