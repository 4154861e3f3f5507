' Shows bookings from the Reserve table as a day-by-staff-by-time grid painted on Pic, and lets
' the user open or create bookings by clicking in it. Each paint goes from Pic_Paint through
' DrawMap to DrawMap_0, which rebuilds DaysData (DrawMap_0_GetOneDay), StaffData
' (DrawMap_0_GetOneStaff) and TimeData, then reloads D through DataGet while DataReLoad is 0, and
' finally records each drawn booking box in D. Pic_MouseDown hit-tests those stored boxes and
' slots to open Wnd_Reserve_Edit, whose result comes back through Cfg.ReserveWndStr when this form
' is activated again. Navigation, view-mode and setting changes only update shared fields and
' invalidate Pic, so the next paint does the work. Printing reuses DrawMap on the page graphics.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing
Imports System.IO

Public Class Wnd_Reserve
    ''' <summary>
    ''' One shown day column: Date1 is the day as text, and x0 and x1 are its pixel edges in the
    ''' graphics last drawn on.
    ''' </summary>
    Structure DAYSTYPE
        Dim Date1 As String
        Dim x0 As Integer
        Dim x1 As Integer
    End Structure
    ''' <summary>
    ''' One sub-column per shown day and marked staff member. BrCount is the staff member's row
    ''' index in StaffLV, counting unmarked rows, so a staff member keeps the same colour when
    ''' others are hidden.
    ''' </summary>
    Structure STAFFDATATYPE
        Dim Date1 As String
        Dim Code As String
        Dim Name As String
        Dim x0 As Integer
        Dim x1 As Integer
        Dim BrCount As Integer
    End Structure
    ''' <summary>
    ''' One grid slot of ParTime minutes. Time2h and Time2m give the slot's last minute, inclusive,
    ''' so a slot starting at minute 575 with ParTime 5 ends at 579 (09:39). y0 and y1 are its pixel
    ''' rows.
    ''' </summary>
    Structure TIMETYPE
        Dim Time1h As Integer
        Dim Time1m As Integer
        Dim Time2h As Integer
        Dim Time2m As Integer
        Dim y0 As Integer
        Dim y1 As Integer
    End Structure
    Dim EditFlag As Integer
    ''' <summary>
    ''' Each of these three flags is set to 1 or 0 from the modifier state of the latest KeyDown or
    ''' KeyUp.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim wkBackColor As Color
    Dim BunsekiStop As Integer
    ''' <summary>
    ''' Bookings loaded by DataGet for the shown days. Only D(0) to D(DSize - 1) are current. Their
    ''' x and y fields hold the box from the latest paint, or -1 when the booking was not drawn.
    ''' </summary>
    Dim D(100000) As ReserveDataType ''定数
    Dim DSize As Integer
    ''' <summary>
    ''' Minutes of margin shown before opening time and after closing time, applied in
    ''' DrawMap_0_GetTimeSpan.
    ''' </summary>
    Dim FrontEndTime As Integer
    Dim FrontEndDays As Integer
    ''' <summary>
    ''' Grid slot length in minutes. Values of zero or less fall back to 5. It also sets the repaint
    ''' timer period.
    ''' </summary>
    Dim ParTime As Integer
    ''' <summary>
    ''' Days added to a customer's last date before DataGet compares it with a booking date.
    ''' </summary>
    Dim LastDatePlus As Integer
    ''' <summary>
    ''' 0 means the next DrawMap_0 must reload D through DataGet. -1 means D matches the shown days.
    ''' Any change to dates, view mode or bookings sets it back to 0.
    ''' </summary>
    Dim DataReLoad As Integer
    Dim DaysData() As DAYSTYPE
    Dim DaysDataSize As Integer
    Dim TimeData() As TIMETYPE
    Dim TimeDataSize As Integer
    Dim StaffData() As STAFFDATATYPE
    Dim StaffDataSize As Integer
    ''' <summary>
    ''' First shown day. Today and the roll steps store it as yyyy/MM/dd, while the calendar handler
    ''' stores CStr of the selected date. It is read back with Date.TryParse and CDate.
    ''' </summary>
    Dim SelectionDate As String
    ''' <summary>
    ''' Any nonzero value makes a left click on the grid do nothing.
    ''' </summary>
    Dim MouseDrawMode As Integer
    ''' <summary>
    ''' 1 while Wnd_Reserve_Edit is open from this form. While it is 1, grid clicks and a second
    ''' new-booking window are blocked, and the next activation consumes the edit result.
    ''' </summary>
    Dim EditWndOpen As Integer = 0
    Dim TodayFlag As Integer = 0

    ''' <summary>
    ''' Runs whenever the form is activated, including when the edit window hands focus back.
    ''' Cfg.ReserveWndStr(10) carries the outcome: 0 inserts a booking from slots 1 to 8, 1 updates
    ''' the booking whose ID is in slot 0, 2 deletes it, and 9 means the edit window is still open,
    ''' so it is brought forward and EditWndOpen stays 1. Any other value just ends the edit.
    ''' </summary>
    Friend Sub Wnd_Reserve_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Dim Mode As Double
        If EditWndOpen = 1 Then
            Mode = Val(Cfg.ReserveWndStr(10))
            If Mode = 0 Then
                Data_Save(0, "",
                    Cfg.ReserveWndStr(1),
                    Cfg.ReserveWndStr(2),
                    Cfg.ReserveWndStr(3),
                    Cfg.ReserveWndStr(4),
                    Cfg.ReserveWndStr(5),
                    Cfg.ReserveWndStr(6),
                    Cfg.ReserveWndStr(7),
                    Cfg.ReserveWndStr(8))
                EditWndOpen = 0
            ElseIf Mode = 1 Then
                Data_Save(1, Cfg.ReserveWndStr(0),
                    Cfg.ReserveWndStr(1),
                    Cfg.ReserveWndStr(2),
                    Cfg.ReserveWndStr(3),
                    Cfg.ReserveWndStr(4),
                    Cfg.ReserveWndStr(5),
                    Cfg.ReserveWndStr(6),
                    Cfg.ReserveWndStr(7),
                    Cfg.ReserveWndStr(8))
                EditWndOpen = 0
            ElseIf Mode = 2 Then
                Data_Delete(Cfg.ReserveWndStr(0))
                EditWndOpen = 0
            ElseIf Mode = 9 Then
                Wnd_Reserve_Edit.Activate()
            Else
                EditWndOpen = 0
            End If
        End If
        ' Every activation reloads bookings on the next paint, so changes made elsewhere appear as
        ' soon as the user returns to this form.
        DataReLoad = 0
        Pic.Invalidate()

    End Sub
    Private Sub Wnd_Reserve_FormClosing(
        sender As Object,
        e As FormClosingEventArgs
        ) Handles Me.FormClosing
        Try
            ' Bounds are stored only in the normal state, so a minimized or maximized size never
            ' becomes the saved size that Wnd_Reserve_Load restores.
            If WindowState = FormWindowState.Normal Then
                Cfg.ReserveWndTop = Top
                Cfg.ReserveWndLeft = Left
                Cfg.ReserveWndWidth = Width
                Cfg.ReserveWndHeight = Height
            End If
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    Private Sub Wnd_Reserve_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        DataReLoad = 0
        Pic.Invalidate()
    End Sub
    Private Sub Wnd_Reserve_KeyDown(
        sender As Object, e As System.Windows.Forms.KeyEventArgs
        ) Handles Me.KeyDown

        ' With KeyPreview on, the form sees these keys before any control. Enter and F7 start a
        ' new booking, PageUp and PageDown move by one full view, F1 prints, Shift+F1 opens print
        ' settings, and F5 opens the booking list. F9 closes the form, and Ctrl+Shift+F9
        ' re-centres it instead. The empty cases only keep those keys from doing anything here.
        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
                FunctionMenu(1)
            Case Keys.PageUp
                RollUp()
            Case Keys.PageDown
                RollDown()
            Case Keys.F1
                If (e.KeyData And Keys.Shift) = Keys.Shift Then
                    FunctionMenu(4)
                Else
                    FunctionMenu(3)
                End If
            Case Keys.F2

            Case Keys.F3

            Case Keys.F5
                DataViewList()
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter_List(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.F4

            Case Keys.End

        End Select

        ' The modifier flags are refreshed after the key is handled, so the handlers above read
        ' e.KeyData directly rather than these flags.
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
    Private Sub RefarenceInput(Index As Integer)
        Try
            Select Case Index
            End Select
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Wnd_Reserve_KeyPress(sender As Object,
            e As System.Windows.Forms.KeyPressEventArgs
        ) Handles Me.KeyPress
        ' Enter and Escape are marked handled so they are not passed on as characters. KeyDown has
        ' already acted on Enter.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Wnd_Reserve_KeyUp(
        sender As Object, e As System.Windows.Forms.KeyEventArgs
        ) Handles Me.KeyUp
        Try
            ' On release, the flags reflect the modifiers still held in e.KeyData. Releasing Shift
            ' alone therefore clears Key_Shift.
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

    Private Sub Wnd_Reserve_Load(
        sender As Object, e As System.EventArgs
        ) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            ' The saved position is applied first. WindowChkCenter then gets a chance to adjust
            ' it, and a size is applied only if a width was saved before.
            Me.Location = New Point(CInt(Cfg.ReserveWndLeft), CInt(Cfg.ReserveWndTop))
            If Cfg.ReserveWndWidth > 0 Then Me.Size = New Size(CInt(Cfg.ReserveWndWidth), CInt(Cfg.ReserveWndHeight))
            WindowChkCenter(Me, 1)

            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            SetWndTabs(Me)
            WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default

            Me.KeyPreview = True
            Cfg.YesNo = -1
            ' These system values are read again by FunctionMenu(4) after the print settings
            ' dialog, so both places must stay in step.
            FrontEndTime = CInt(Val(SystemValueGet("予約表示前後")))
            FrontEndDays = CInt(Val(SystemValueGet("予約表示前日")))
            ParTime = CInt(Val(SystemValueGet("予約表示グリッド")))
            If ParTime <= 0 Then ParTime = 5
            LastDatePlus = CInt(Val(SystemValueGet("予約表示来店")))
            Me.SetStyle(ControlStyles.ResizeRedraw, True)
            DataReLoad = 0
            Data_Init()
            Timer1.Enabled = False
            ' The repaint period is ParTime minutes in milliseconds, e.g. 5 gives 300000 ms. The
            ' timer stays off until the first DrawMap_0 finishes.
            Timer1.Interval = ParTime * 60 * 1000

            ' Panel1 is the loading overlay with the progress bar. It is shown only while DataGet
            ' runs.
            Panel1.Visible = False
            ' Mono scales the children after the form, so the layout is set again on the scaled
            ' form.
            Wnd_Reserve_Resize(Me, EventArgs.Empty)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills StaffLV with one row per Staff record in CODEINDEX order, marked "●" so every staff
    ''' member starts visible. DrawMap_0_GetOneStaff treats any non-empty first column as marked and
    ''' reads the code and name from sub-items 1 and 2. If the query fails, the list stays empty and
    ''' the grid shows day columns without staff.
    ''' </summary>
    Private Sub Data_Init()
        Try
            Dim Cmd As OleDb.OleDbCommand
            Dim reader As OleDb.OleDbDataReader
            Dim Count As Integer
            ''LV初期化
            With StaffLV
                .Columns.Clear()
                .FullRowSelect = True
                .HideSelection = False
                .GridLines = True
                .Sorting = SortOrder.None
                .View = View.Details
                .MultiSelect = False
                .Columns.Add("", 30, HorizontalAlignment.Left)
                .Columns.Add("CD", 60, HorizontalAlignment.Right)
                .Columns.Add("スタッフ名", 200, HorizontalAlignment.Left)
                ''データ取得
                Try
                    Cmd = Db.CreateCommand
                    Cmd.CommandText =
                        "SELECT * FROM [Staff] " +
                        "ORDER BY [CODEINDEX]"
                    reader = Cmd.ExecuteReader
                    Count = 0
                    Do Until (reader.Read() = False)
                        .Items.Add("●", Count)
                        .Items(Count).SubItems.Add(SRtrim(reader("Code")))
                        .Items(Count).SubItems.Add(SRtrim(reader("Name")))
                        Count = Count + 1
                    Loop
                    reader.Close()
                Catch ex As Exception
                End Try
            End With

        Catch ex As Exception
        End Try
        ' Starting on today with DataReLoad already 0 makes the first paint load today's bookings.
        SelectionDate = Date.Now.ToString("yyyy/MM/dd")
        StaffLV.Font = New Font(Cfg.PrnGothicFontName, 12)
        Pic.Invalidate()
        EditFlag = 0
    End Sub
    Private Sub Data_Init_Font_Size()
    End Sub
    ''' <summary>
    ''' Index 1 opens an empty edit window for a new booking, only if none is open. The five-space
    ''' times leave the start and end fields blank. Index 2 closes the form with Cancel, index 3
    ''' prints, and index 4 opens the print settings dialog and then re-reads the grid settings.
    ''' </summary>
    Private Sub FunctionMenu(Index As Integer)
        Dim Wnd As New Wnd_OutputPrnSetting_Rev
        Select Case Index
            Case 1
                If EditWndOpen = 0 Then
                    Wnd_Reserve_Edit.Show(Me, 0, "",
                        "",
                        "     ",
                        "     ",
                        "",
                        "",
                        "", "", "")
                    EditWndOpen = 1
                End If
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                ListPrn()
                SX_Msgbox("印刷しました", 4, APPNAME)
            Case 4
                Wnd.ShowDialog()
                ''再セットアップ
                FrontEndTime = CInt(Val(SystemValueGet("予約表示前後")))
                FrontEndDays = CInt(Val(SystemValueGet("予約表示前日")))
                ParTime = CInt(Val(SystemValueGet("予約表示グリッド")))
                If ParTime <= 0 Then ParTime = 5
                LastDatePlus = CInt(Val(SystemValueGet("予約表示来店")))
                DataReLoad = 0
                Pic.Invalidate()
            Case 5

        End Select
    End Sub
    ''' <summary>
    ''' Passes the edit result on to Data_Save_Reserve, where Mode 0 is called with an empty ID from
    ''' Activated and Mode 1 with the existing ID. It then forces a reload so the saved booking
    ''' appears on the next paint.
    ''' </summary>
    Private Sub Data_Save(Mode As Integer, ID As String,
            Date1 As String, StartTime As String, EndTime As String,
            TksCode As String, TksName As String,
            StaffCode As String, SectionCode As String,
            Memo As String)

        Data_Save_Reserve(Mode, ID, Date1,
                    StartTime,
                    EndTime,
                    TksCode,
                    TksName,
                    StaffCode,
                    SectionCode,
                    Memo)

        DataReLoad = 0
        Pic.Invalidate()
    End Sub
    ''' <summary>
    ''' Deletes through Data_Delete_Reaserve by booking index code, then reloads on the next paint.
    ''' </summary>
    Private Sub Data_Delete(ID As String)
        Data_Delete_Reaserve(ID)
        DataReLoad = 0
        Pic.Invalidate()
    End Sub
    ''' <summary>
    ''' Lays out the controls against the form size. The calendar and staff list sit in a strip
    ''' about 240 px wide on the right, Pic fills the rest, and the bottom buttons sit 73 px above
    ''' the lower edge. It is skipped while minimized, where these sums would give tiny or negative
    ''' sizes.
    ''' </summary>
    Private Sub Wnd_Reserve_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Try
            If Me.WindowState = FormWindowState.Minimized Then
            Else
                MonthCalendar1.Top = 28
                MonthCalendar1.Left = Me.Width - 241
                StaffLV.Top = 239
                StaffLV.Left = Me.Width - 240
                StaffLV.Height = Me.Height - 319
                Button17.Top = 217
                Button17.Left = Me.Width - 240
                Button18.Top = 217
                Button18.Left = Me.Width - 131
                Pic.Top = 29
                Pic.Left = 8
                Pic.Width = Me.Width - 254
                Pic.Height = Me.Height - 109
                Button7.Top = Me.Height - 73
                Button7.Left = 8
                Button8.Top = Me.Height - 73
                Button8.Left = 113
                Button23.Top = Me.Height - 73
                Button23.Left = 256
                Button1.Top = Me.Height - 73
                Button1.Left = Me.Width - 246
                Button2.Top = Me.Height - 73
                Button2.Left = Me.Width - 125
                Panel1.Top = 0
                Panel1.Left = 0
                Panel1.Width = Me.Width
                Panel1.Height = Me.Height
                ' The progress bar is centred vertically on the overlay, and the label is centred
                ' horizontally two label heights above it.
                PB1.Location = New Point(13, CInt(Me.Height / 2 - 13))
                PB1.Width = Panel1.Width - 39

                Label1.Location = New Point(
                    CInt(Panel1.Width / 2 - Label1.Width / 2),
                    PB1.Top - Label1.Height * 2)


                Button9.Top = Panel1.Height - 81
                Button9.Left = Panel1.Width - 125
                Button6.Top = 7
                ' The four font-size buttons run leftwards from Button6 in 40 px steps, giving the
                ' order 12, 11, 10, 9 from left to right.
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
    Private Sub Wnd_Reserve_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        Pic.Invalidate()
    End Sub

    ''' <summary>
    ''' Loads the bookings for the days in DaysData into D, showing Panel1 with a progress bar
    ''' meanwhile. It needs DaysDataSize to be at least 1. With no days, the WHERE clause is empty,
    ''' the count query fails and is caught, and D is left empty.
    ''' </summary>
    Private Sub DataGet()
        Dim I As Integer
        Dim reader1 As OleDb.OleDbDataReader
        Dim Cmd As OleDb.OleDbCommand

        Dim LastDate As String
        Dim Date1 As String
        Dim wkDate As DateTime
        Dim Count As Integer
        Dim LastFlag As Integer
        Dim SQLWhere As String
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        Application.DoEvents()

        DSize = 0

        ' One "[Date]=?" per shown day, joined by OR. OleDb parameters are positional, so they are
        ' added below in the same DaysData order for both queries.
        SQLWhere = ""
        ''件数のみ取得
        For I = 0 To DaysDataSize - 1

            If SQLWhere.Length > 0 Then SQLWhere = SQLWhere + " OR "
            SQLWhere = SQLWhere +
                       "[Date]=?"
        Next
        Count = 0
        Try
            Cmd = New OleDb.OleDbCommand(
                "SELECT COUNT(*) " +
                "FROM [Reserve] " +
                "WHERE " + SQLWhere, Db)
            For I = 0 To DaysDataSize - 1
                Cmd.Parameters.AddWithValue("?", DaysData(I).Date1)
            Next
            Count = CInt(Cmd.ExecuteScalar)
        Catch ex As Exception

        End Try
        ' The count only sizes the progress bar. With no matching rows, the second query is
        ' skipped and DSize stays 0.
        If Count > 0 Then
            PB1.Minimum = 0
            PB1.Maximum = Count - 1
            PB1.Value = 0
            PB1.Visible = True
            ' 強制的に再描画
            Me.Refresh()
            Application.DoEvents()

            Try
                With Db.CreateCommand
                    .CommandText =
                            "SELECT * FROM [Reserve] " +
                            "WHERE " + SQLWhere
                    For I = 0 To DaysDataSize - 1
                        .Parameters.AddWithValue("?", DaysData(I).Date1)
                    Next

                    reader1 = .ExecuteReader
                    Do Until (reader1.Read() = False)
                        Try
                            ' The bar's Maximum is Count - 1 and it starts at 0, so the last of
                            ' Count increments goes past Maximum. The Try discards that error.
                            PB1.Value += 1
                        Catch ex As Exception

                        End Try

                        ' A booking is skipped when the customer's last date, moved forward by
                        ' LastDatePlus days, falls on or after the booking date. With LastDatePlus
                        ' 3, a last date of day N hides bookings up to day N+3. The comparison is
                        ' on yyyy/MM/dd text, which orders like dates. If the last date does not
                        ' parse, it is compared unshifted.
                        LastFlag = 0
                        LastDate = Tks_GetLastDate(SRtrim(reader1("TksCode")))
                        If Date.TryParse(LastDate, wkDate) Then
                            '同じ客の場合
                            LastDate = wkDate.AddDays(LastDatePlus).ToString("yyyy/MM/dd")
                        End If
                        Date1 = SRtrim(reader1("Date"))
                        If (IsDate(LastDate) = True) AndAlso (LastDate >= Date1) Then
                            LastFlag = -1
                        End If
                        If LastFlag = 0 Then
                            D(DSize).IndexCode = SRtrim(reader1("Index"))
                            D(DSize).Date1 = Date1
                            D(DSize).StartTime = SRtrim(reader1("Time"))
                            D(DSize).EndTime = SRtrim(reader1("WorkTime"))
                            D(DSize).TksCode = SRtrim(reader1("TksCode"))
                            D(DSize).TksName = SRtrim(reader1("TksName"))
                            D(DSize).StaffCode = SRtrim(reader1("StaffCode"))
                            D(DSize).SectionCode = SRtrim(reader1("SectionCode"))
                            D(DSize).Memo = ""

                            ' A booking's memo is kept outside the table, in a text file named
                            ' after its index code under the Reserve folder of Cfg.DataPath.
                            If LenDir(Cfg.DataPath & "Reserve\" & D(DSize).IndexCode & ".txt") Then
                                D(DSize).Memo = File.ReadAllText(Cfg.DataPath & "Reserve\" & D(DSize).IndexCode & ".txt")
                            End If
                            ' The box stays at -1 until DrawMap_0 places it, so a booking that has
                            ' not been drawn cannot be clicked.
                            D(DSize).x0 = -1
                            D(DSize).x1 = -1
                            D(DSize).y0 = -1
                            D(DSize).y1 = -1
                            DSize += 1
                        End If
                    Loop
                End With
            Catch ex As Exception
            End Try
        End If

        ' This 0 is replaced with -1 by DrawMap_0 right after DataGet returns. The paint queued by
        ' the Invalidate below therefore draws without loading again.
        DataReLoad = 0
        Pic.Invalidate()
        Panel1.Visible = False
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)

    End Sub
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        FunctionMenu(3)
    End Sub
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        FunctionMenu(4)
    End Sub
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        FunctionMenu(2)
    End Sub
    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        DataViewList()

    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ' These four buttons change only the font size. Layout is recomputed on every paint, so no
        ' reload is needed.
        Cfg.ReserveFontSize = 9
        Pic.Invalidate()
    End Sub
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Cfg.ReserveFontSize = 10
        Pic.Invalidate()

    End Sub
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Cfg.ReserveFontSize = 11
        Pic.Invalidate()
    End Sub
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Cfg.ReserveFontSize = 12
        Pic.Invalidate()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' The view mode sets the day count: 0 to 6 show 1 to 7 days, and 7 shows 14. A new mode
        ' changes DaysData, so bookings are reloaded.
        Cfg.ReserveWndViewMode = 0
        DataReLoad = 0
        Pic.Invalidate()
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Cfg.ReserveWndViewMode = 1
        DataReLoad = 0
        Pic.Invalidate()
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Cfg.ReserveWndViewMode = 2
        DataReLoad = 0
        Pic.Invalidate()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Cfg.ReserveWndViewMode = 3
        DataReLoad = 0
        Pic.Invalidate()
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Cfg.ReserveWndViewMode = 4
        DataReLoad = 0
        Pic.Invalidate()
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Cfg.ReserveWndViewMode = 5
        DataReLoad = 0
        Pic.Invalidate()
    End Sub
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Cfg.ReserveWndViewMode = 6
        DataReLoad = 0
        Pic.Invalidate()
    End Sub
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        Cfg.ReserveWndViewMode = 7
        DataReLoad = 0
        Pic.Invalidate()
    End Sub
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        RollUp()
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        RollDown()
    End Sub
    ''' <summary>
    ''' Moves SelectionDate back by the number of days the current view mode shows, so paging never
    ''' skips or repeats a day. Mode 7 moves 14 days. With an unknown mode Days stays 0, and with an
    ''' unparseable SelectionDate nothing changes.
    ''' </summary>
    Private Sub RollUp()
        Dim wkDate As DateTime
        Dim Days As Integer
        If Date.TryParse(SelectionDate, wkDate) Then
            Select Case Cfg.ReserveWndViewMode
                Case 0
                    Days = 1
                Case 1
                    Days = 2
                Case 2
                    Days = 3
                Case 3
                    Days = 4
                Case 4
                    Days = 5
                Case 5
                    Days = 6
                Case 6
                    Days = 7
                Case 7
                    Days = 14
            End Select
            SelectionDate = wkDate.AddDays(Days * -1).ToString("yyyy/MM/dd")
            DataReLoad = 0
            Pic.Invalidate()
        End If

    End Sub
    ''' <summary>
    ''' The forward counterpart of RollUp, with the same mode-to-days mapping and the same no-op
    ''' cases.
    ''' </summary>
    Private Sub RollDown()
        Dim wkDate As DateTime
        Dim Days As Integer
        If Date.TryParse(SelectionDate, wkDate) Then
            Select Case Cfg.ReserveWndViewMode
                Case 0
                    Days = 1
                Case 1
                    Days = 2
                Case 2
                    Days = 3
                Case 3
                    Days = 4
                Case 4
                    Days = 5
                Case 5
                    Days = 6
                Case 6
                    Days = 7
                Case 7
                    Days = 14
            End Select
            SelectionDate = wkDate.AddDays(Days).ToString("yyyy/MM/dd")
            DataReLoad = 0
            Pic.Invalidate()
        End If
    End Sub
    Private Sub MonthCalendar1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' sender is late bound, so this relies on it being the MonthCalendar. CStr uses the
        ' current culture's date format.
        SelectionDate = CStr(sender.SelectionStart)
        DataReLoad = 0
        Pic.Invalidate()
    End Sub
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        SelectionDate = Date.Now.ToString("yyyy/MM/dd")
        DataReLoad = 0
        TodayFlag = 1
        Pic.Invalidate()
    End Sub
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Dim I As Integer
        ' Marks every staff row. Only the layout changes, since D already holds bookings for all
        ' staff, so no reload is needed.
        For I = 0 To StaffLV.Items.Count - 1
            StaffLV.Items(I).Text = "●"
        Next
        Pic.Invalidate()
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim I As Integer
        For I = 0 To StaffLV.Items.Count - 1
            StaffLV.Items(I).Text = ""
        Next
        Pic.Invalidate()
    End Sub
    Private Sub StaffLV_Click(sender As Object, e As EventArgs) Handles StaffLV.Click
        ' Toggles the mark on the clicked row. This relies on a click always leaving one item
        ' selected, since MultiSelect is off.
        If StaffLV.SelectedItems(0).Text = "" Then
            StaffLV.SelectedItems(0).Text = "●"
        Else
            StaffLV.SelectedItems(0).Text = ""
        End If
        Pic.Invalidate()
    End Sub
    ''' <summary>
    ''' Periodic repaints move the red current-time line. They do not reload bookings unless
    ''' DataReLoad is already 0.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Pic.Invalidate()
    End Sub
    ''' <summary>
    ''' Maps the view mode to a day count for DrawMap_0. For any other mode, only the white
    ''' background from Pic_Paint appears.
    ''' </summary>
    Private Sub DrawMap(obj As Object, g As System.Drawing.Graphics, xi As Integer, yi As Integer, xe As Integer, ye As Integer)
        Select Case Cfg.ReserveWndViewMode
            Case 0
                DrawMap_0(1, obj, g, xi, yi, xe, ye)
            Case 1
                DrawMap_0(2, obj, g, xi, yi, xe, ye)
            Case 2
                DrawMap_0(3, obj, g, xi, yi, xe, ye)
            Case 3
                DrawMap_0(4, obj, g, xi, yi, xe, ye)
            Case 4
                DrawMap_0(5, obj, g, xi, yi, xe, ye)
            Case 5
                DrawMap_0(6, obj, g, xi, yi, xe, ye)
            Case 6
                DrawMap_0(7, obj, g, xi, yi, xe, ye)
            Case 7
                DrawMap_0(14, obj, g, xi, yi, xe, ye)
        End Select

    End Sub
    ''' <summary>
    ''' Draws the whole grid into the box from (xi, yi) to (xe, ye) on g, which is either Pic or a
    ''' printer page. Order matters: DaysData, StaffData and TimeData are rebuilt before DataGet,
    ''' because DataGet queries by DaysData. Booking boxes are drawn last and written back into D
    ''' for Pic_MouseDown.
    ''' </summary>
    Private Sub DrawMap_0(Days As Integer, obj As Object, g As System.Drawing.Graphics, xi As Integer, yi As Integer, xe As Integer, ye As Integer)
        Dim I As Integer
        Dim xs As Integer
        Dim ys As Integer
        Dim prnStr As String
        Dim FontSizeWk As Single
        Dim FontSizeWk2 As Single
        Dim x As Integer
        Dim y As Integer
        Dim x1 As Integer
        Dim y1 As Integer
        Dim c As Integer
        Dim xswkh As Integer
        Dim xswkm As Integer
        Dim xc As Integer
        Dim lx As Integer
        Dim w As Integer
        Dim yc As Integer
        Dim Para1 As Single
        Dim Wk As Integer
        Dim BrushCount As Integer
        Dim pen_1 As Pen
        Dim pen_2 As Pen
        Dim pen_3 As Pen
        Dim pen_4 As Pen
        Dim pen_5 As Pen
        Dim pen_6 As Pen
        Dim pen_cs As Pen()
        Dim br As Brush
        Dim br1 As Brush
        Dim br2 As Brush
        Dim br3 As Brush
        Dim br4 As Brush
        Dim br5 As Brush
        Dim br6 As Brush
        Dim brs As Brush()
        Dim br1s As Brush()
        Dim stfm As StringFormat
        Dim ChkTm As Integer
        Dim ChkCnt As Integer
        Dim SizeF2 As SizeF
        Dim SizeF3 As SizeF
        Dim cr As Brush
        Dim PrnWidth As Integer
        Dim PrnHeight As Integer
        Dim chr As String
        Dim prnStr2 As String
        Dim Date2 As String
        Dim K As Integer
        Dim KI As Integer
        Dim KE As Integer
        Dim KYI As Integer
        Dim KYE As Integer
        Dim O0 As Integer
        Dim O1 As Integer
        Dim Y0 As Integer
        ' O0 is the box width and PrnHeight its height. Horizontal lines run to x = O0.
        O0 = xe - xi
        PrnHeight = ye - yi
        ' 日付用フォント
        Dim Font1 As Font
        Dim Font2 As Font
        Font1 = New Font(Cfg.PrnGothicFontName, CSng(PrnGetValueFontStr(Cfg.ReserveFontSize, 12)))
        stfm = Nothing
        ' The size of "99:99" serves as the unit for the whole layout. Its width is the time label
        ' column, one fifth of it counts as one character when names are truncated, and its height
        ' is one text line.
        SizeF2 = g.MeasureString("99:99", Font1, 1000, stfm)
        Font2 = New Font(Cfg.PrnGothicFontName, CInt(PrnGetValueFontStr(Cfg.ReserveFontSize, 12)), FontStyle.Bold)
        ' Day columns start after 1.2 label widths. The header is four text lines tall: dates in
        ' the top half, staff names in the bottom half.
        xs = CInt(SizeF2.Width * 1.2 + xi)
        Y0 = CInt(SizeF2.Height * 4)
        ' Para1 is pixels per minute, and ChkCnt and ChkTm become the first and last minute shown.
        ' Opening at 10:00 and closing at 19:00 with FrontEndTime 30 gives 570 to 1170. Over a 600
        ' px grid, Para1 is 1.0.
        Para1 = DrawMap_0_GetTimeSpan(PrnHeight - Y0, ChkCnt, ChkTm)
        ' FontSizeWk is one day column's width and FontSizeWk2 one staff sub-column's width. The
        ' GetOneStaff call also rebuilds StaffData from the new DaysData.
        FontSizeWk = DrawMap_0_GetOneDay(Days, xs, O0 - xs)
        FontSizeWk2 = DrawMap_0_GetOneStaff(CInt(FontSizeWk))
        pen_1 = New Pen(Color.Gainsboro)
        pen_1.Width = 2
        pen_1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        pen_2 = New Pen(Color.Gainsboro)
        pen_2.Width = 1
        pen_2.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        pen_3 = New Pen(Color.Gainsboro)
        pen_3.Width = 1
        pen_3.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        pen_4 = New Pen(Color.Black)
        pen_4.Width = 1
        pen_4.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        pen_5 = New Pen(Color.Green)
        pen_5.Width = 2
        pen_5.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        pen_6 = New Pen(Color.Red)
        pen_6.Width = 1
        pen_6.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        br3 = Brushes.White
        br1 = Brushes.Silver
        br2 = Brushes.DimGray
        br = Brushes.Red
        br4 = Brushes.Green
        ' Light fills with dark text for roomy boxes, and dark fills for small ones. Both lists
        ' and the outline pens are indexed by BrCount Mod 5, which gives 0 to 4.
        br1s = {Brushes.LightCyan, Brushes.Cornsilk,
                Brushes.MistyRose, Brushes.Honeydew,
                Brushes.LavenderBlush, Brushes.Gainsboro}
        br5 = Brushes.OldLace
        br6 = Brushes.FloralWhite
        brs = {Brushes.DarkCyan, Brushes.Olive,
               Brushes.Sienna, Brushes.DarkGreen, Brushes.Purple, Brushes.DimGray}
        pen_cs = {New Pen(Color.DarkCyan), New Pen(Color.Olive),
                  New Pen(Color.Sienna), New Pen(Color.DarkGreen), New Pen(Color.Purple), New Pen(Color.DimGray)}
        ''日付部分
        For K = 0 To DaysDataSize - 1
            ''線表示
            If Date.Now.ToString("yyyy/MM/dd") = DaysData(K).Date1 And Days > 1 Then
                x = DaysData(K).x0
                x1 = DaysData(K).x1
                y = yi
                y1 = CInt(yi + Y0 + (ChkTm - ChkCnt) * Para1)
                If Days > 1 Then
                    g.FillRectangle(br5, x, y, x1 - x, y1 - y)
                Else
                    g.FillRectangle(br6, x, y, x1 - x, y1 - y)
                End If
            End If
            ' The date label shrinks to fit the column: first the full text, then its last five
            ' characters, then its last two. Today's label is bold red.
            If Date.Now.ToString("yyyy/MM/dd") = DaysData(K).Date1 Then
                ''本日
                prnStr = DaysData(K).Date1
                SizeF3 = g.MeasureString(prnStr, Font2, CInt(FontSizeWk * 2), stfm)
                x1 = CInt(SizeF3.Width)
                If x1 > FontSizeWk Then
                    prnStr = RightStr(DaysData(K).Date1, 5)
                    SizeF3 = g.MeasureString(prnStr, Font2, CInt(FontSizeWk * 2), stfm)
                    x1 = CInt(SizeF3.Width)
                    If x1 > FontSizeWk Then
                        prnStr = RightStr(DaysData(K).Date1, 2)
                        SizeF3 = g.MeasureString(prnStr, Font2, CInt(FontSizeWk * 2), stfm)
                        x1 = CInt(SizeF3.Width)
                    End If
                End If
                x = CInt(DaysData(K).x0 + FontSizeWk / 2 - x1 / 2)
                ' Date labels are centred on the first quarter of the header height.
                y = CInt(yi + Y0 / 4 - SizeF2.Height / 2)
                g.DrawString(prnStr, Font2, br, x, y)

            Else
                prnStr = DaysData(K).Date1
                SizeF3 = g.MeasureString(prnStr, Font1, CInt(FontSizeWk * 2), stfm)
                x1 = CInt(SizeF3.Width)
                If x1 > FontSizeWk Then
                    prnStr = RightStr(DaysData(K).Date1, 5)
                    SizeF3 = g.MeasureString(prnStr, Font1, CInt(FontSizeWk * 2), stfm)
                    x1 = CInt(SizeF3.Width)
                    If x1 > FontSizeWk Then
                        prnStr = RightStr(DaysData(K).Date1, 2)
                        SizeF3 = g.MeasureString(prnStr, Font1, CInt(FontSizeWk * 2), stfm)
                        x1 = CInt(SizeF3.Width)
                    End If
                End If
                x = CInt(DaysData(K).x0 + FontSizeWk / 2 - x1 / 2)
                y = CInt(yi + Y0 / 4 - SizeF2.Height / 2)
                g.DrawString(prnStr, Font1, br2, x, y)
            End If
        Next
        ''スタッフ部分
        For K = 0 To StaffDataSize - 1

            ' Staff headers fill the lower half of the header in the staff member's colour. The
            ' name is cut to about one character per fifth of the "99:99" width.
            BrushCount = StaffData(K).BrCount Mod 5
            g.FillRectangle(br1s(BrushCount), StaffData(K).x0, CInt(yi + Y0 / 2), FontSizeWk2, CInt(Y0 / 2))
            SizeF3 = g.MeasureString(StaffData(K).Name, Font1, CInt(FontSizeWk2), stfm)
            x1 = CInt(SizeF3.Width)
            x = CInt(StaffData(K).x0 + FontSizeWk2 / 2 - x1 / 2)
            y = CInt(yi + Y0 / 4 * 3 - SizeF2.Height / 2)
            g.DrawString(PrnLeftStr(StaffData(K).Name, CInt(FontSizeWk2 / (SizeF2.Width / 5))),
                     Font1, br2, x, y)
        Next
        ''時間配列
        ''グリッド表示
        K = 0
        ' This first pass counts the slot starts so that TimeData can be sized. Minutes 570 to
        ' 1170 with ParTime 5 give 121 slots, and ReDim TimeData(K) allocates K + 1 entries.
        For I = ChkCnt To ChkTm
            If I Mod ParTime = 0 Then
                K += 1
            End If
        Next
        ReDim TimeData(K)
        TimeDataSize = 0

        K = 0
        y = yi + Y0
        For I = ChkCnt To ChkTm

            ''グリッド
            If I Mod ParTime = 0 Then
                ' A slot starts at every multiple of ParTime. Its top is offset from the grid top
                ' by (I - ChkCnt) minutes, and its height is ParTime minutes less one pixel.
                With TimeData(TimeDataSize)
                    .Time1h = Fix(I / 60)
                    .Time1m = I Mod 60
                    .Time2h = Fix((I + ParTime - 1) / 60)
                    .Time2m = (I + ParTime - 1) Mod 60
                    .y0 = CInt(yi + Y0 + (I - ChkCnt) * Para1)
                    .y1 = CInt(.y0 + Para1 * ParTime - 1)
                    y = .y1
                End With
                TimeDataSize += 1
            End If
            ' The opening and closing minutes get a green line and a bold label. Other whole hours
            ' get a solid line, and half hours a dashed line with a light label. The opening and
            ' closing checks come first, so they win on a whole hour.
            If I = CDbl(Cfg.ShopOpenTimeh) * 60 + CDbl(Cfg.ShopOpenTimem) Or I = CDbl(Cfg.ShopCloseTimeh) * 60 + CDbl(Cfg.ShopCloseTimem) Then
                y = CInt(yi + Y0 + (I - ChkCnt) * Para1)
                g.DrawLine(pen_5, xs, y, O0, y)
                g.DrawString(Fix(I / 60).ToString("00") + ":" + (I Mod 60).ToString("00"),
                         Font2, br4, CSng(xs - SizeF2.Width * 1.05), y - SizeF2.Height / 2)
            ElseIf I Mod 60 = 0 Then
                y = CInt(yi + Y0 + (I - ChkCnt) * Para1)
                g.DrawLine(pen_1, xs, y, O0, y)
                g.DrawString((I / 60).ToString("00") + ":00",
                         Font1, br2, CSng(xs - SizeF2.Width * 1.05), y - SizeF2.Height / 2)
            ElseIf I Mod 30 = 0 Then
                y = CInt(yi + Y0 + (I - ChkCnt) * Para1)
                g.DrawLine(pen_2, xs, y, O0, y)
                g.DrawString(Fix(I / 60).ToString("00") + ":30",
                         Font1, br1, CSng(xs - SizeF2.Width * 1.05), y - SizeF2.Height / 2)

            End If
            ' K is reused here as a once-only flag. The first grid minute at or after the current
            ' time gets the red dashed line. If that time is past ChkTm, no line is drawn.
            If K = 0 Then
                If I >= Val(Date.Now.ToString("HH")) * 60 + Val(Date.Now.ToString("mm")) Then
                    y = CInt(yi + Y0 + (I - ChkCnt) * Para1)
                    g.DrawLine(pen_6, xs - SizeF2.Width / 10, y, O0, y)
                    K = 1
                End If
            End If
        Next
        ''縦の目盛り線
        For K = 0 To DaysDataSize - 1
            ' Vertical lines mark each day's edges over the full height. Staff edges start below
            ' the date row.
            x = DaysData(K).x0
            g.DrawLine(pen_3, x, yi, x, ye)
            x = DaysData(K).x1
            g.DrawLine(pen_3, x, yi, x, ye)
            For w = 0 To StaffDataSize - 1
                x = StaffData(w).x0
                g.DrawLine(pen_3, x, CInt(yi + Y0 / 2), x, ye)
                x = StaffData(w).x1
                g.DrawLine(pen_3, x, CInt(yi + Y0 / 2), x, ye)
            Next
        Next
        g.DrawLine(pen_3, xs, yi, xe - xi, yi)
        g.DrawLine(pen_3, xs, CInt(yi + Y0 / 2), xe - xi, CInt(yi + Y0 / 2))
        ' DataGet reads DaysData, which DrawMap_0_GetOneDay rebuilt above, so the load must come
        ' after the layout. Setting -1 keeps later repaints from querying again; it is set before
        ' DataGet too, because the DoEvents inside DataGet dispatches a nested paint.
        If DataReLoad = 0 Then
            DataReLoad = -1
            DataGet()
            DataReLoad = -1
        End If

        For c = 0 To DSize - 1
            ' Each booking is placed in the staff column with the same date and staff code. It is
            ' skipped if it starts before ChkCnt or ends after ChkTm. StartTime and EndTime are
            ' read as HH?mm, so they must be at least five characters long.
            With D(c)
                ' A booking whose staff is hidden is not drawn, so its box from an earlier paint
                ' must not be hit by Pic_MouseDown.
                .x0 = -1
                .x1 = -1
                For w = 0 To StaffDataSize - 1
                    If .Date1 = StaffData(w).Date1 And .StaffCode = StaffData(w).Code Then
                        xswkh = CInt(Val(.StartTime.Substring(0, 2)) * 60 + Val(.StartTime.Substring(3, 2)))
                        xswkm = CInt(Val(.EndTime.Substring(0, 2)) * 60 + Val(.EndTime.Substring(3, 2)))
                        If xswkh < ChkCnt Or xswkm > ChkTm Then
                            Continue For
                        End If
                        ' yc counts the bookings that overlap this one, itself included. xc counts
                        ' the overlapping ones stored after it in D and picks its lane. With three
                        ' mutually overlapping bookings at D(0), D(1) and D(2) and a 90 px column,
                        ' each lane is 30 px and the three sit at offsets 60, 30 and 0.
                        xc = DrawMap_0_GetStaffDouble(c + 1, .Date1, .StaffCode,
                                    xswkh, xswkm)
                        yc = DrawMap_0_GetStaffDouble(0, .Date1, .StaffCode,
                                    xswkh, xswkm)
                        Wk = CInt(FontSizeWk2 / CSng(yc))
                        lx = StaffData(w).x0 + (Wk * xc)
                        .x0 = lx
                        .x1 = CInt(.x0 + FontSizeWk2 / yc)
                        ' Minutes before the first slot, when the span does not start on a
                        ' multiple of ParTime, keep the top of the grid.
                        .y0 = yi + Y0
                        For I = 0 To TimeDataSize - 1
                            KI = TimeData(I).Time1h * 60 + TimeData(I).Time1m
                            KE = TimeData(I).Time2h * 60 + TimeData(I).Time2m
                            ' The top snaps to the start of the ParTime slot holding the start
                            ' minute; KE is the slot's last minute, inclusive. The y1 taken here
                            ' is replaced just below, so the height follows the booking's length
                            ' from that snapped top.
                            If KI <= xswkh And xswkh <= KE Then
                                .y0 = TimeData(I).y0
                            End If
                            If KI <= xswkm And xswkm <= KE Then
                                .y1 = TimeData(I).y1
                            End If
                        Next
                        ' The height follows the booking's length from the snapped top. 45 minutes
                        ' at Para1 1.0 gives 45 px.
                        .y1 = CInt(.y0 + ((xswkm - xswkh) * Para1))
                        BrushCount = StaffData(w).BrCount Mod 5
                        cr = br3
                        ' Boxes narrower than two character widths or shorter than one line get
                        ' the dark fill, and their text stays white. Larger boxes get the light
                        ' fill with dark text.
                        If .x1 - .x0 < SizeF2.Width / 5 * 2 Or
                                .y1 - .y0 < SizeF2.Height Then
                            g.FillRectangle(brs(BrushCount), .x0, .y0, .x1 - .x0, .y1 - .y0)
                            g.DrawRectangle(pen_cs(BrushCount), .x0, .y0, .x1 - .x0, .y1 - .y0)
                        Else
                            cr = brs(BrushCount)
                            g.FillRectangle(br1s(BrushCount), .x0, .y0, .x1 - .x0, .y1 - .y0)
                            g.DrawRectangle(pen_cs(BrushCount), .x0, .y0, .x1 - .x0, .y1 - .y0)
                        End If
                        ' Wide boxes show the customer name on one line. Tall boxes show it one
                        ' character per line, dropping characters that would cross the bottom
                        ' edge.
                        If .x1 - .x0 > .y1 - .y0 Then
                            SizeF3 = g.MeasureString(.TksName, Font1, Wk, stfm)
                            x1 = CInt(SizeF3.Width)
                            x = .x0
                            y = CInt(.y0 + SizeF2.Height / 2)
                            g.DrawString(PrnLeftStr(.TksName, CInt(Wk / (SizeF2.Width / 5))),
                                         Font1, cr, x, y)
                        Else
                            For K = 0 To .TksName.Length - 1
                                chr = .TksName.Substring(K, 1)
                                x = .x0
                                y = CInt(.y0 + SizeF2.Height / 2 + K * SizeF2.Height)
                                If y + SizeF2.Height < .y1 Then
                                    g.DrawString(PrnLeftStr(chr, CInt(Wk / (SizeF2.Width / 5))) _
                                                 , Font1, cr, x, y)
                                End If
                            Next
                        End If
                    End If
                Next
            End With
        Next
        ' The timer starts only once a full draw has finished, so timed repaints never run before
        ' the layout arrays exist.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Counts the bookings from index J onwards with the same date and staff whose time range
    ''' overlaps [It1, It2). Ranges that only touch do not count, so 10:00–11:00 and 11:00–12:00
    ''' share no lane. J = 0 gives the total overlap count, and J = c + 1 counts only those stored
    ''' after booking c.
    ''' </summary>
    Private Function DrawMap_0_GetStaffDouble(J As Integer, Date1 As String, StaffCode As String, It1 As Integer, It2 As Integer) As Integer
        Dim I As Integer
        Dim ys As Integer
        Dim xs As Integer
        Dim xe As Integer
        Dim xswkh As Integer
        Dim xswkm As Integer
        DrawMap_0_GetStaffDouble = 0
        For I = J To DSize - 1
            If Date1 = D(I).Date1 And StaffCode = D(I).StaffCode Then
                xswkh = CInt(Val(D(I).StartTime.Substring(0, 2)) * 60 + Val(D(I).StartTime.Substring(3, 2)))
                xswkm = CInt(Val(D(I).EndTime.Substring(0, 2)) * 60 + Val(D(I).EndTime.Substring(3, 2)))
                If It1 >= xswkm Or It2 <= xswkh Then
                    Continue For
                End If
                DrawMap_0_GetStaffDouble += 1
            End If
        Next
    End Function
    ''' <summary>
    ''' Splits a day width among the marked staff and builds StaffData day by day, in list order
    ''' within each day. With no marked rows, it returns the full width and StaffData stays empty,
    ''' so no bookings are drawn.
    ''' </summary>
    Private Function DrawMap_0_GetOneStaff(Width As Integer) As Single
        Dim Days As Integer
        Dim I As Integer
        Dim Count As Integer
        Dim Pos As Integer
        Dim BrushCount As Integer
        Dim FontSizeWk As Single
        Days = DaysDataSize
        Count = 0
        For I = 0 To StaffLV.Items.Count - 1
            If StaffLV.Items(I).Text <> "" Then
                Count += 1
            End If
        Next
        StaffDataSize = 0
        FontSizeWk = Width
        If Count > 0 Then
            FontSizeWk = CSng(Width / Count)
        End If
        ReDim StaffData(Count * Days)
        For Days = 0 To DaysDataSize - 1
            Pos = 0
            BrushCount = 0
            For I = 0 To StaffLV.Items.Count - 1
                If StaffLV.Items(I).Text <> "" Then
                    With StaffData(StaffDataSize)
                        .Date1 = DaysData(Days).Date1
                        .Code = StaffLV.Items(I).SubItems(1).Text
                        .Name = StaffLV.Items(I).SubItems(2).Text
                        .x0 = CInt(DaysData(Days).x0 + FontSizeWk * Pos)
                        .x1 = CInt(DaysData(Days).x0 + FontSizeWk * (Pos + 1))
                        .BrCount = BrushCount
                    End With
                    StaffDataSize += 1
                    Pos += 1
                End If
                ' The counter advances for unmarked rows too, so a staff member's colour follows
                ' their list position, not their position among visible columns.
                BrushCount += 1
            Next
        Next
        DrawMap_0_GetOneStaff = FontSizeWk
    End Function
    ''' <summary>
    ''' Builds DaysData with D consecutive days from SelectionDate across Width pixels and returns
    ''' one column's width. For D &gt; 1 each column is 99% of its step, leaving a gap, except the
    ''' last, which reaches the right edge: Width 700 and D 7 give steps of 100 and columns of 99.
    ''' It also moves the calendar selection to the shown range, or just the first day for 14-day
    ''' views.
    ''' </summary>
    Private Function DrawMap_0_GetOneDay(D As Integer, xi As Integer, Width As Integer) As Single
        Dim K As Integer
        Dim Date1 As String
        Date1 = SelectionDate
        Dim wkDate As DateTime
        If D <= 1 Then
            DrawMap_0_GetOneDay = Width
            ' In the single-day view the date is copied unformatted, so the query in DataGet uses
            ' SelectionDate exactly as stored.
            ReDim DaysData(1)
            DaysDataSize = 1
            DaysData(0).Date1 = SelectionDate
            DaysData(0).x0 = xi
            DaysData(0).x1 = xi + Width
            MonthCalendar1.SelectionStart = CDate(SelectionDate)
            MonthCalendar1.SelectionEnd = CDate(SelectionDate)
        Else
            DrawMap_0_GetOneDay = CSng(Width / D * 0.99)
            ReDim DaysData(D)
            DaysDataSize = D
            For K = 0 To D - 1
                DaysData(K).Date1 = Date1
                DaysData(K).x0 = CInt(xi + (Width / D * K))
                If K = D - 1 Then
                    DaysData(K).x1 = xi + Width
                Else
                    DaysData(K).x1 = CInt(xi + (Width / D * K) + DrawMap_0_GetOneDay)
                End If
                If Date.TryParse(Date1, wkDate) Then
                    Date1 = wkDate.AddDays(1).ToString("yyyy/MM/dd")

                End If
            Next
            If D > 7 Then
                MonthCalendar1.SelectionStart = CDate(SelectionDate)
                MonthCalendar1.SelectionEnd = CDate(SelectionDate)
            Else
                MonthCalendar1.SelectionStart = CDate(DaysData(0).Date1)
                MonthCalendar1.SelectionEnd = CDate(DaysData(D - 1).Date1)
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns pixels per minute over Height and passes back the first and last minute through S
    ''' and E: opening time minus FrontEndTime and closing time plus FrontEndTime. Hours outside 0
    ''' to 23 become 0, and the two ends are swapped if the start comes out later.
    ''' </summary>
    Private Function DrawMap_0_GetTimeSpan(Height As Integer, ByRef S As Integer, ByRef E As Integer) As Single
        Dim timeh As Integer
        Dim timem As Integer
        Dim timee As Integer
        Dim times As Integer
        timeh = CInt(Val(Cfg.ShopOpenTimeh))
        If timeh < 0 Or timeh > 23 Then timeh = 0
        timem = CInt(Val(Cfg.ShopOpenTimem))
        If timeh < 0 Then timem = 0
        If timeh > 59 Then timem = 59

        times = timeh * 60 + timem - FrontEndTime
        timeh = CInt(Val(Cfg.ShopCloseTimeh))
        If timeh < 0 Or timeh > 23 Then timeh = 0
        timem = CInt(Val(Cfg.ShopCloseTimem))
        If timeh < 0 Then timem = 0
        If timeh > 59 Then timem = 59
        timee = timeh * 60 + timem + FrontEndTime
        If times > timee Then
            Dim swk As Integer
            swk = times
            times = timee
            timee = swk
        End If
        S = times
        E = timee

        Return CSng(Height / (timee - times))
    End Function
    ''' <summary>
    ''' A left click opens the first booking in D whose stored box contains the point, in edit mode
    ''' 1. Otherwise it looks for the staff sub-column and time slot under the point and opens a new
    ''' booking there. Clicks are ignored while an edit window is open, and right clicks do nothing.
    ''' </summary>
    Private Sub Pic_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Pic.MouseDown

        Dim L As Integer
        Dim I As Integer
        Dim J As Integer
        Dim timefrom As Integer
        Dim timeto As Integer

        Dim orgWarikiri As Integer

        If EditWndOpen = 1 Then
            Exit Sub
        End If

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                If MouseDrawMode <> 0 Then GoTo ButtonPushed
                L = 0
                For I = 0 To DSize - 1
                    With D(I)
                        If .x0 <= e.X And e.X <= .x1 And
                           .y0 <= e.Y And e.Y <= .y1 Then
                            Wnd_Reserve_Edit.Show(Me, 1,
                                                  .IndexCode,
                                                  .Date1,
                                                  .StartTime,
                                                  .EndTime,
                                                  .TksCode,
                                                  .TksName,
                                                  .StaffCode,
                                                  "",
                                                  .Memo)
                            EditWndOpen = 1
                            L = -1
                            Exit For
                        End If
                    End With
                Next
                If L = 0 Then
                    ' A new booking starts at the slot start and runs for the system default
                    ' duration in minutes. A 10:15 slot with a default of 60 gives 10:15 to 11:15.
                    ' The first staff column matching X ends the search even if no slot matches Y.
                    For I = 0 To StaffDataSize - 1
                        If StaffData(I).x0 <= e.X And e.X <= StaffData(I).x1 Then
                            For J = 0 To TimeDataSize - 1
                                If TimeData(J).y0 <= e.Y And e.Y <= TimeData(J).y1 Then
                                    timefrom = CInt(TimeData(J).Time1h * 60 + TimeData(J).Time1m)
                                    timeto = CInt(timefrom + (Val(SystemValueGet("基本作業時間"))))
                                    Wnd_Reserve_Edit.Show(
                                        Me, 0, "", StaffData(I).Date1,
                                        Fix(timefrom / 60).ToString("00") + ":" + (timefrom Mod 60).ToString("00"),
                                        Fix(timeto / 60).ToString("00") + ":" + (timeto Mod 60).ToString("00"),
                                        "",
                                        "", StaffData(I).Code, "", "")
                                    EditWndOpen = 1
                                    GoTo ButtonPushed
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If
            Case Windows.Forms.MouseButtons.Right
                GoTo LineFormSetting
            Case Else
                Exit Sub
        End Select
ButtonPushed:
        Exit Sub
LineFormSetting:
    End Sub

    ''' <summary>
    ''' Leaves a margin of 2% of Pic's shorter side on every edge. A 1000 by 600 Pic gives a 12 px
    ''' margin and a drawing box from (12, 12) to (980, 588).
    ''' </summary>
    Private Sub Pic_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Pic.Paint
        '' フォームの外枠サイズ取得
        Dim AreaSize As Single
        Dim RectSize As Integer
        AreaSize = 0.02
        If sender.width > sender.height Then
            RectSize = CInt(sender.height * AreaSize)
        Else
            RectSize = CInt(sender.width * AreaSize)
        End If
        e.Graphics.FillRectangle(Brushes.White, 0, 0, sender.Width, sender.Height)
        DrawMap(sender, e.Graphics, RectSize, RectSize, CInt(sender.width * (1 - AreaSize)), CInt(sender.height * (1 - AreaSize)))
    End Sub
    ''' <summary>
    ''' Each call opens a separate, non-modal booking list window.
    ''' </summary>
    Private Sub DataViewList()
        Dim Wnd As New Wnd_ReserveList
        Wnd.Show()
    End Sub
    '印刷
    Private Sub ListPrn()
        ' Prints one page through PrintDocument1 on the configured printer. A4 is chosen when the
        ' printer lists it. The page is portrait when Pic is taller than it is wide, and landscape
        ' otherwise, so the printout keeps the screen's shape.
        Dim ps As PaperSize
        Dim Kind As PaperKind
        ''プリンタ名
        PrintDocument1.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnReserve)
        Kind = PaperKind.A4
        For Each ps In PrintDocument1.PrinterSettings.PaperSizes
            If ps.Kind = Kind Then
                PrintDocument1.DefaultPageSettings.PaperSize = ps
            End If
        Next
        If Pic.Height > Pic.Width Then
            PrintDocument1.DefaultPageSettings.Landscape = False
        Else
            PrintDocument1.DefaultPageSettings.Landscape = True
        End If
        PrintDocument1.DefaultPageSettings.Margins.Top = CInt(Cfg.PrnReserveTopM)
        PrintDocument1.DefaultPageSettings.Margins.Left = CInt(Cfg.PrnReserveLeftM)
        PrintDocument1.PrinterSettings.Copies = 1
        '印刷実行
        PrintDocument1.Print()
    End Sub
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim PrnHeight As Integer
        Dim PrnWidth As Integer
        ' Margin bounds are in hundredths of an inch. 750 becomes 540 points, so the grid fills
        ' the printable area.
        PrnWidth = e.MarginBounds.Width
        PrnHeight = e.MarginBounds.Height
        ' Printing reuses the screen drawing on a single page, sized to the margin bounds. It draws
        ' in points (0.72 per 1/100 inch), because Mono's print graphics place text in points.
        e.Graphics.PageUnit = GraphicsUnit.Point
        DrawMap(sender, e.Graphics, 0, 0, CInt(PrnWidth * 0.72), CInt(PrnHeight * 0.72))
        e.HasMorePages = False
    End Sub

End Class
