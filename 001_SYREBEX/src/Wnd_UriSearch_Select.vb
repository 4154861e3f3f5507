' Shows the sales slips that match the search conditions held in Cfg.UriSearchStr, and returns the
' chosen slip through Cfg.WinStr(1) with DialogResult OK. Load restores the saved window bounds
' and starts Timer1. Its single tick calls Data_Init to build the columns and heading, then
' DataGet to query Uri_Main. DataGet fills the array D while a full-form overlay with a progress
' bar is shown, and DataView turns D into list rows, one per detail line. Keys, buttons and
' double-click all go through FunctionMenu, and the load loop reads the shared BunsekiStop flag so
' that a confirmed stop request ends it.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports SYREBEX.Bas_000Main
Imports SYREBEX.Bas_200MDB
Imports SYREBEX.Bas_801SX_MsgboXBas
Imports SYREBEX.Bas_900VB6ConvenienceModule

Public Class Wnd_UriSearch_Select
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

    ''' <summary>
    ''' Set to 1 by BunsekiStopExe when the user confirms stopping. DataGet clears it at start,
    ''' checks it after each row and closes the form when it is set.
    ''' </summary>
    Dim BunsekiStop As Integer

    ''' <summary>
    ''' Holds the 31 search strings, indices 0 to 30, passed to the search-conditions dialog by
    ''' FunctionMenu(4). It is refreshed from Cfg.UriSearchStr on load and again after that dialog
    ''' closes.
    ''' </summary>
    Private mstr(30) As String

    ''' <summary>
    ''' Holds the rows read by DataGet. Only indices 0 to DSize - 1 hold rows that passed every
    ''' filter, and DataView shows just those.
    ''' </summary>
    Dim D() As URIDENCALCDATATYPE
    Dim DSize As Integer


#Region "親ウィンドウ操作"
    Private Sub Wnd_UriSearch_Select_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call MemSize()
    End Sub
    ''' <summary>
    ''' Bounds are saved only in the Normal state, so a maximized or minimized size never replaces
    ''' the remembered one. Column widths are stored by column position, so UriSearchCLMSize(1) to
    ''' (10) line up with the visible columns that Data_Init adds after the zero-width column 0.
    ''' </summary>
    Private Sub MemSize()
        Try
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.UriSearchTop = Me.Top
                Cfg.UriSearchLeft = Me.Left
                Cfg.UriSearchWidth = Me.Width
                Cfg.UriSearchHeight = Me.Height
                '列のサイズを記録
                For i As Integer = 0 To ListView1.Columns.Count - 1
                    Cfg.UriSearchCLMSize(i) = ListView1.Columns(i).Width
                Next
            End If
        Catch ex As Exception
            ' Errors are swallowed here; when a debugger is attached, execution breaks instead.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Enter and F7 both select, F8 reopens the search conditions, and F9 cancels or stops loading.
    ''' Because Load sets KeyPreview, these keys reach the form before the list handles them. The
    ''' modifier flags are recorded after the switch, so they reflect this key press.
    ''' </summary>
    Private Sub Wnd_UriSearch_Select_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
                Call FunctionMenu(4)
            Case Keys.F9
                '中止
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Keys.F10
        End Select
        'KeyDataのキー情報と、判定したいキーを And(アンド)でくくる
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
    End Sub
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case (Index)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marking the Enter and Escape characters as handled stops the focused control from also
    ''' processing them, since KeyDown has already acted on Enter.
    ''' </summary>
    Private Sub Wnd_UriSearch_Select_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Releasing a key refreshes the modifier flags, so they clear when Shift, Alt or Ctrl is let
    ''' go.
    ''' </summary>
    Private Sub Wnd_UriSearch_Select_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_UriSearch_Select_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim fm As Object
        Dim i As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            ' The saved left and top are always applied. The size is applied only once a positive
            ' width has been saved, so the first run keeps the designer size.
            Me.Location = New System.Drawing.Point(CInt(Cfg.UriSearchLeft), CInt(Cfg.UriSearchTop))
            If Cfg.UriSearchWidth > 0 Then Me.Size = New System.Drawing.Size(CInt(Cfg.UriSearchWidth), CInt(Cfg.UriSearchHeight))

            ' If another open form has the same name, this window is offset by 20 pixels so it
            ' does not sit exactly on top of that one.
            For Each fm In System.Windows.Forms.Application.OpenForms
                '自分自身なら無視
                If fm.Handle <> Me.Handle Then
                    '親Formと同じ名前なら、親Formに重ねる
                    If fm.Name = Me.Name Then
                        Me.Location = New Point(fm.Left + 20, fm.Top + 20)
                    End If
                End If
            Next fm

            ' WindowChkCenter runs after the offset, so it sees the final proposed location.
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
            ' Mono scales the children after the form, so the layout is set again on the scaled
            ' form.
            Wnd_UriSearch_Select_Resize(Me, EventArgs.Empty)
            Cfg.YesNo = -1

            ' mstr is seeded here so that FunctionMenu(4) opens the conditions dialog with the
            ' current search.
            For i = 0 To 30
                mstr(i) = Cfg.UriSearchStr(i)
            Next

            ' The query is not run in Load. A 10 ms timer hands it to the message loop, so Load
            ' can finish and the form can be displayed before DataGet paints its overlay.
            Timer1.Interval = 10
            Timer1.Enabled = True

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes the tick run once; later searches rebuild through
        ' FunctionMenu(4) instead.
        Timer1.Enabled = False
        Call Data_Init()
        Call DataGet()
    End Sub
    ''' <summary>
    ''' The columns are rebuilt from scratch, so this can be called again after the conditions
    ''' change without duplicating them. Column 0 and the trailing "ID" column both have width 0, so
    ''' the selection key travels with each row without being seen.
    ''' </summary>
    Private Sub Data_Init()
        Dim KeyItem1 As String
        Try
            ListView1.Columns.Clear()
            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True
            ListView1.Sorting = SortOrder.None
            ' ビュー スタイルを「詳細」に設定
            ListView1.View = View.Details
            ListView1.MultiSelect = False

            Call Data_Init_Font_Size()

            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)

            ' The heading shows the last eight characters of each date bound joined by ～, or a
            ' single value when both bounds are equal. Each active condition then appends a
            ' bracketed tag.
            KeyItem1 = RightStr(Cfg.UriSearchStr(1), 8) & "～" & RightStr(Cfg.UriSearchStr(2), 8)
            If Cfg.UriSearchStr(1) = Cfg.UriSearchStr(2) Then
                KeyItem1 = RightStr(Cfg.UriSearchStr(1), 8)
            End If
            If Section_ChkEnabled(Cfg.UriSearchStr(3)) = True Then KeyItem1 = KeyItem1 + "[" & Section_GetName(Cfg.UriSearchStr(3)) & "]"
            If Staff_ChkEnabled(Cfg.UriSearchStr(4)) = True Then KeyItem1 = KeyItem1 + "[" & Staff_GetName(Cfg.UriSearchStr(4)) & "]"
            If Val(Cfg.UriSearchStr(5)) = 1 Then
                KeyItem1 = KeyItem1 + "[現金]"
            ElseIf Val(Cfg.UriSearchStr(5)) = 2 Then
                KeyItem1 = KeyItem1 + "[掛売]"
            ElseIf Val(Cfg.UriSearchStr(5)) = 3 Then
                KeyItem1 = KeyItem1 + "[ｸﾚｶ]"
            End If
            If UriClass_ChkEnabled(Cfg.UriSearchStr(6)) = True Then KeyItem1 = KeyItem1 + "[" & UriClass_GetName(Cfg.UriSearchStr(6)) & "]"
            If Tks_ChkEnabled(Cfg.UriSearchStr(7)) = True Then KeyItem1 = KeyItem1 + "[" & Tks_GetName(Cfg.UriSearchStr(7)) & "]"
            ' Age tag examples: with only a minimum of 20 the heading gets "[年齢20歳～]", with only a
            ' maximum of 40 it gets "[年齢～40歳]", and with both it gets "[年齢20歳～40歳]".
            If Cfg.UriSearchStr(8).Length > 0 Or Cfg.UriSearchStr(9).Length > 0 Then
                KeyItem1 = KeyItem1 + "[年齢"
                If Cfg.UriSearchStr(8).Length > 0 Then KeyItem1 = KeyItem1 + Cfg.UriSearchStr(8) + "歳～" Else KeyItem1 = KeyItem1 + "～"
                If Cfg.UriSearchStr(9).Length > 0 Then KeyItem1 = KeyItem1 + Cfg.UriSearchStr(9) + "歳"
                KeyItem1 = KeyItem1 + "]"
            End If
            If Val(Cfg.UriSearchStr(10)) = 1 Then
                KeyItem1 = KeyItem1 + "[男]"
            ElseIf Val(Cfg.UriSearchStr(10)) = 2 Then
                KeyItem1 = KeyItem1 + "[女]"
            End If
            Label2.Text = "売上伝票の検索(" & KeyItem1 & ")"

            ' Widths come from the saved UriSearchCLMSize entries 1 to 10, matching the column
            ' positions that MemSize wrote.
            ListView1.Columns.Add("日付", Cfg.UriSearchCLMSize(1), HorizontalAlignment.Right)
            ListView1.Columns.Add("伝票番号", Cfg.UriSearchCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("区分", Cfg.UriSearchCLMSize(3), HorizontalAlignment.Left)
            ListView1.Columns.Add("分類", Cfg.UriSearchCLMSize(4), HorizontalAlignment.Left)
            ListView1.Columns.Add("部門", Cfg.UriSearchCLMSize(5), HorizontalAlignment.Left)
            ListView1.Columns.Add("スタッフ", Cfg.UriSearchCLMSize(6), HorizontalAlignment.Left)
            ListView1.Columns.Add("顧客", Cfg.UriSearchCLMSize(7), HorizontalAlignment.Left)
            ListView1.Columns.Add("技術・商品", Cfg.UriSearchCLMSize(8), HorizontalAlignment.Left)
            ListView1.Columns.Add("数量", Cfg.UriSearchCLMSize(9), HorizontalAlignment.Right)
            ListView1.Columns.Add("売上金額", Cfg.UriSearchCLMSize(10), HorizontalAlignment.Right)

            ListView1.Columns.Add("ID", 0, HorizontalAlignment.Right)

        Catch ex As Exception

        End Try
        ' This reset sits outside the Try, so it happens even when building the columns failed.
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Only font modes 9 to 12 change the list font; any other value leaves the current font as it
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
                Case Else
            End Select
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '選択
        Call FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '中止
        Call FunctionMenu(2)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        '中止
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Buttons 3 to 6 each store a font mode in Cfg and reapply it at once. The stored value is
    ''' also what Data_Init uses on the next rebuild.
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
    ''' This only asks the question. DataGet's loop calls DoEvents, so this dialog can run mid-loop,
    ''' and the loop sees the flag on its next row. The flag is set when SX_Msgbox returns 64.
    ''' </summary>
    Private Sub BunsekiStopExe()
        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            BunsekiStop = 1
        End If
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        'メニュー処理
        Call FunctionMenu(1)
    End Sub
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        '戻る
        Call FunctionMenu(4)
    End Sub
    ''' <summary>
    ''' Dispatches menu actions by number: 1 selects, 2 cancels or stops loading, and 4 changes the
    ''' conditions.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim work2 As String
        Select Case Index
            Case 1 '選択
                Try
                    ' SubItems(11) is the hidden ID column that DataView builds as IndexCode
                    ' followed by an eight-digit detail number. With no selected row,
                    ' SelectedItems(0) throws and the Catch leaves the form open.
                    work2 = ListView1.SelectedItems(0).SubItems(11).Text
                    ' Only the first eight characters are kept. For an eight-character IndexCode
                    ' followed by "00000002", the result is the IndexCode alone, the same for
                    ' every detail row of one slip. An ID shorter than eight characters leaves the
                    ' form open.
                    If work2.Length >= "00000000".Length Then
                        Cfg.WinStr(1) = work2.Substring(0, "00000000".Length)
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Catch ex As Exception

                End Try
            Case 2 '中止
                ' Panel1 is visible only while DataGet is loading, so the same key or button means
                ' "stop loading" then and "cancel the dialog" otherwise.
                If Panel1.Visible = True Then
                    Call BunsekiStopExe()
                Else
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()
                End If
            Case 4 '戻る
                ' ShowDialog here is the overload that takes a mode and the current conditions.
                ' Only an OK result rebuilds the columns and reruns the query.
                Dim frm As Wnd_UriSearch = New Wnd_UriSearch()
                Dim i As Integer

                If frm.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                    Call Data_Init()
                    Call DataGet()
                End If

                ' mstr is re-read from Cfg whatever the dialog returned, so it matches
                ' Cfg.UriSearchStr for the next call.
                For i = 0 To 30
                    mstr(i) = Cfg.UriSearchStr(i)
                Next
                frm.Dispose()
            Case 7
        End Select
    End Sub
    ''' <summary>
    ''' Controls are placed from the current form size, so each keeps its distance from the right
    ''' and bottom edges. The minimized state is skipped because its size is not usable for layout.
    ''' </summary>
    Private Sub Wnd_UriSearch_Select_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If Me.WindowState <> FormWindowState.Minimized Then
                ListView1.Width = Me.Width - 39
                ListView1.Height = Me.Height - ((13 * 7) + 9)

                Button2.Top = Me.Height - ((13 * 5) + 8)
                Button2.Left = Me.Width - (13 * 10) - 1

                Button10.Top = Me.Height - ((13 * 5) + 8)
                Button10.Left = Button2.Left - (13 * 5) - 8

                Button1.Top = Me.Height - ((13 * 5) + 8)
                Button1.Left = Button2.Left - (13 * 12) - 3

                ' Panel1 covers the whole form and acts as the loading overlay that hides the list
                ' while DataGet runs.
                Panel1.Top = 0
                Panel1.Left = 0
                Panel1.Width = Me.Width
                Panel1.Height = Me.Height

                ' The progress bar is centered vertically, with Label1 centered horizontally two
                ' label heights above it.
                PB1.Location = New System.Drawing.Point(13, CInt((Me.Height / 2) - 13))
                PB1.Width = Panel1.Width - 39
                Label1.Location = New System.Drawing.Point(CInt((Panel1.Width / 2) - (Label1.Width / 2)), PB1.Top - (Label1.Height * 2))
                Button9.Top = Panel1.Height - ((13 * 6) + 3)
                Button9.Left = Panel1.Width - (13 * 9) - 8

                ' Button5, Button4 and Button3 step left from Button6 by 13*3+1, 13*6+2 and 13*9+3
                ' pixels on the same top row.
                Button6.Top = 7
                Button6.Left = Button2.Left + Button2.Width + Button6.Width - (13 * 6) + 1
                Button5.Top = Button6.Top
                Button5.Left = Button6.Left - (13 * 3) - 1
                Button4.Top = Button6.Top
                Button4.Left = Button6.Left - (13 * 6) - 2
                Button3.Top = Button6.Top
                Button3.Left = Button6.Left - (13 * 9) - 3

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads matching slips into D in two passes over the same WHERE clause: a COUNT that sizes D
    ''' and the progress bar, then a reader in Date, Index order. Conditions 1 to 7 become SQL,
    ''' while age and sex (8 to 10) are checked row by row in code.
    ''' </summary>
    Private Sub DataGet()
        Dim YearStr As String

        ' The overlay is shown before the query, with the progress bar hidden until the count is
        ' known. Refresh and DoEvents paint it now, because the thread stays busy afterwards.
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Dim rd As OleDbDataReader = Nothing
        Try
            Dim MCmd As OleDbCommand
            Dim UriRecCount As Integer
            Dim Where As String
            Dim Params As New List(Of String)
            Dim work1 As String

            ' DSize is reset before anything can fail, so a query that fails at once leaves
            ' DataView with no rows to show.
            DSize = 0

            Where = ""
            ' Each present condition appends one clause joined by AND and adds its value to Params
            ' in the same order, because OLE DB ? placeholders are bound by position, not by name.
            ' For example, a start date and a staff code give "[Date]>=? AND [StaffCode]=?" with
            ' two parameters in that order.
            If Cfg.UriSearchStr(1).Length > 0 Then
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "[Date]>=?"
                Params.Add(Cfg.UriSearchStr(1))
            End If
            If Cfg.UriSearchStr(2).Length > 0 Then
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "[Date]<=?"
                Params.Add(Cfg.UriSearchStr(2))
            End If
            If Cfg.UriSearchStr(3).Length > 0 Then
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "[SectionCode]=?"
                Params.Add(Cfg.UriSearchStr(3))
            End If
            If Cfg.UriSearchStr(4).Length > 0 Then
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "[StaffCode]=?"
                Params.Add(Cfg.UriSearchStr(4))
            End If
            ' The payment type is written as a literal rather than a parameter, so it adds nothing
            ' to Params. Value 3 matches Genkin '3' or '7'.
            If Val(Cfg.UriSearchStr(5)) = 1 Then
                '現金
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "[Genkin]='1'"
            ElseIf Val(Cfg.UriSearchStr(5)) = 2 Then
                '掛売
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "[Genkin]='2'"
            ElseIf Val(Cfg.UriSearchStr(5)) = 3 Then
                'ｸﾚ
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "([Genkin]='3' OR [Genkin]='7')"
            End If
            If Cfg.UriSearchStr(6).Length > 0 Then
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "[UriClass]=?"
                Params.Add(Cfg.UriSearchStr(6))
            End If
            If Cfg.UriSearchStr(7).Length > 0 Then
                If Where.Length > 0 Then
                    Where = Where + " AND "
                End If
                Where = Where + "[TksCode]=?"
                Params.Add(Cfg.UriSearchStr(7))
            End If

            ' With no conditions there is no WHERE clause, so the whole table is counted and read.
            If Where.Length > 0 Then Where = " WHERE " & Where
            MCmd = New OleDbCommand("SELECT COUNT(*) FROM [Uri_Main]" & Where, Db)
            For Each p As String In Params
                MCmd.Parameters.AddWithValue("?", p)
            Next
            ' ExecuteScalar returns an object; converting it through CLng and then CInt yields the
            ' count as an Integer.
            UriRecCount = CInt(CLng(MCmd.ExecuteScalar))

            If UriRecCount > 0 Then

                ' ReDim D(n) gives n + 1 slots, indices 0 to n.
                ReDim D(UriRecCount)
                Dim cnt As Integer

                cnt = 0
                PB1.Minimum = 0
                ' Maximum is the count minus 1, so the last row lands exactly on it. The cnt guard
                ' in the loop keeps Value inside the range, since ProgressBar rejects a value
                ' above Maximum.
                PB1.Maximum = UriRecCount - 1
                PB1.Value = cnt
                PB1.Visible = True
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()

                MCmd = Db.CreateCommand
                MCmd.CommandText = "SELECT * FROM [Uri_Main] " & Where & " ORDER BY [Date],[Index]"
                ' The second command gets the same Params list in the same order, so both
                ' statements apply identical conditions.
                For Each p As String In Params
                    MCmd.Parameters.AddWithValue("?", p)
                Next
                rd = MCmd.ExecuteReader

                Dim YesNo2 As Integer

                ' Each row is read into D(DSize) first. A row that fails the age or sex test
                ' leaves DSize unchanged, so the next row overwrites the same slot. For example,
                ' with three rows where only the second fails, row 1 goes to D(0), row 3
                ' overwrites the rejected row 2 in D(1), and DSize ends at 2.
                Do Until rd.Read = False
                    If cnt <= PB1.Maximum Then
                        PB1.Value = cnt
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    ' The tax rate passed to UriCalcRead is looked up from the row's own date.
                    Call UriCalcRead(rd, D(DSize), Val(GetZeiritsu(SRtrim(rd("Date")))))
                    YesNo2 = 0

                    ' Customer sex and age are fetched only when an age bound or sex 1 or 2 is
                    ' set. Ages are compared numerically through Val, and both bounds are
                    ' inclusive: with a minimum of 20 and a maximum of 29, an age of 30 fails
                    ' because 29 < 30.
                    If Cfg.UriSearchStr(8).Length > 0 Or Cfg.UriSearchStr(9).Length > 0 Or Val(Cfg.UriSearchStr(10)) = 1 Or Val(Cfg.UriSearchStr(10)) = 2 Then
                        work1 = Tks_GetSex(SRtrim(rd("TksCode")))
                        YearStr = Tks_GetYearsOld2(SRtrim(rd("TksCode")))
                        '年齢 以上
                        If Cfg.UriSearchStr(8).Length > 0 Then
                            If Val(Cfg.UriSearchStr(8)) > Val(YearStr) Then
                                YesNo2 = -1
                            End If
                        End If
                        '年齢 以下
                        If Cfg.UriSearchStr(9).Length > 0 Then
                            If Val(Cfg.UriSearchStr(9)) < Val(YearStr) Then
                                YesNo2 = -1
                            End If
                        End If
                        If Val(Cfg.UriSearchStr(10)) = 1 Then
                            '男
                            If Val(work1) <> 1 Then
                                YesNo2 = -1
                            End If
                        ElseIf Val(Cfg.UriSearchStr(10)) = 2 Then
                            '女
                            If Val(work1) <> 2 Then
                                YesNo2 = -1
                            End If
                        End If
                    End If
                    ' YesNo2 stays 0 only when every active check passed.
                    If YesNo2 = 0 Then
                        DSize += 1
                    End If

                    cnt += 1
                    ' The stop flag is checked after DSize is advanced, so the row just read is
                    ' kept if it passed.
                    If BunsekiStop <> 0 Then Exit Do
                Loop
                rd.Close()
            End If

        Catch ex As Exception
            ' On an error the reader is closed and a message is shown. Execution still falls
            ' through to DataView, which lists the rows accepted before the failure.
            If rd IsNot Nothing Then rd.Close()
            Call SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        End Try

        Call DataView()
        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1

        ' After a confirmed stop, the partial rows are listed, the user is told, and the form
        ' closes without this method setting a dialog result.
        If BunsekiStop <> 0 Then
            SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Turns D(0) to D(DSize - 1) into list rows. The first row of each slip carries the date, slip
    ''' number, payment type, class, section, staff and customer. Each further detail line gets its
    ''' own row with the first seven sub-items blank, so item name, quantity and amount stay in
    ''' their columns. Every row ends with the ID sub-item at index 11 that FunctionMenu(1) reads.
    ''' </summary>
    Private Sub DataView()
        Dim row As Short
        Dim i As Short
        Dim j As Short
        Dim work As String = ""
        Dim SS As Integer = 0
        ' The setting is read once per rebuild: value 1 shows CminKingaku in the amount column,
        ' and any other value shows CKingaku.
        Dim Zeiritsu As Integer = Val(SystemValueGet("初期値_税計算"))

        Try

            ' The list is not repainted while it is rebuilt, so it does not repaint for every added row.
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()

            ' row is the index of the item last appended. It advances for each extra detail line
            ' and after each slip, so Items(row) always addresses the row being filled.
            row = 0
            If DSize > 0 Then
                For i = 0 To DSize - 1

                    With D(i)
                        ListView1.Items.Add("", row)
                        ListView1.Items(row).SubItems.Add(.Date1)
                        ListView1.Items(row).SubItems.Add(.DenNum)
                        Select Case Val(.Genkin)
                            Case 1
                                ListView1.Items(row).SubItems.Add("現")
                            Case 2
                                ListView1.Items(row).SubItems.Add("掛")
                            Case 3
                                ListView1.Items(row).SubItems.Add("ｸﾚ")
                            Case Else
                                ListView1.Items(row).SubItems.Add("")
                        End Select
                        ListView1.Items(row).SubItems.Add(UriClass_GetName(.UriClass))
                        ListView1.Items(row).SubItems.Add(Section_GetName(.SectionCode))
                        ListView1.Items(row).SubItems.Add(Staff_GetName(.StaffCode) & "(" & .StaffCode & ")")
                        ListView1.Items(row).SubItems.Add(Tks_GetName(.TksCode) & "(" & .TksCode & ")")

                        If .DSize > 0 Then
                            For j = 0 To .DSize - 1
                                If j > 0 Then
                                    row = row + 1
                                    ListView1.Items.Add("", row)
                                    ListView1.Items(row).SubItems.Add("")
                                    ListView1.Items(row).SubItems.Add("")
                                    ListView1.Items(row).SubItems.Add("")
                                    ListView1.Items(row).SubItems.Add("")
                                    ListView1.Items(row).SubItems.Add("")
                                    ListView1.Items(row).SubItems.Add("")
                                    ListView1.Items(row).SubItems.Add("")
                                End If
                                ListView1.Items(row).SubItems.Add(.D(j).ItemName)
                                ListView1.Items(row).SubItems.Add(.D(j).Suryo)
                                Select Case Zeiritsu
                                    Case 1
                                        ListView1.Items(row).SubItems.Add(SetNumStringTxt(.D(j).CminKingaku))
                                    Case Else
                                        ListView1.Items(row).SubItems.Add(SetNumStringTxt(.D(j).CKingaku))
                                End Select
                                ' The detail index is formatted as eight digits and appended to
                                ' IndexCode; for example, j = 2 gives "00000002".
                                ListView1.Items(row).SubItems.Add(.IndexCode & j.ToString("00000000"))
                            Next
                        Else
                            ' A slip with no detail lines still gets one row, with blank item,
                            ' quantity and amount and an ID ending in eight zeros.
                            ListView1.Items(row).SubItems.Add("")
                            ListView1.Items(row).SubItems.Add("")
                            ListView1.Items(row).SubItems.Add("")
                            ListView1.Items(row).SubItems.Add(.IndexCode & "00000000")
                        End If
                    End With
                    row = row + 1
                Next
            End If
            ListView1.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
