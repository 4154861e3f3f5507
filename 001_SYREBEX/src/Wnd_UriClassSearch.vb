' Shows a search dialog over the UriClass table, filtered by an exact code or a partial kana/name
' match, and lets the user pick one row; on OK the chosen code goes to Cfg.WinStr(2) and its Index
' column to Cfg.WinStr(1). Load wires handlers and shows the form, then Timer1 runs DBOpen and
' DataView once. DBOpen counts the matches, opens a reader that stays open and prefetches one
' page. DataView draws 15 rows starting at Pt and calls DBRead to fetch more rows as scrolling
' reaches them. Pt (top offset), SSt (highlighted row) and St (active input box) are shared by the
' key, mouse and scroll handlers.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Devices
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class Wnd_UriClassSearch

    ''' <summary>
    ''' Number of visible rows, matching labels CodeLbl1..15 and NameLbl1..15; also the
    ''' PageUp/PageDown step and the scrollbar LargeChange.
    ''' </summary>
    Private DATALINEMAX As Integer = 15
    ''' <summary>
    ''' Already bracketed, so it is concatenated straight into the SQL in DBOpen and ToIndex.
    ''' </summary>
    Private TABLENAME As String = "[UriClass]"

    ''' <summary>
    ''' 0 while DbReader may still yield rows; DBRead sets -1 at end of data, after which further
    ''' DBRead calls do nothing until DBOpen resets it.
    ''' </summary>
    Private DBEnabled As Integer
    ' 入力Box系
    Private St, SSt, Pt As Integer
    ''' <summary>
    ''' Set to -1 by any text change; Enter then reruns the search instead of accepting, and DBOpen
    ''' clears it back to 0.
    ''' </summary>
    Private EditFlag As Integer

    ' KeyDown
    Private Key_Shift, Key_Alt, Key_Ctrl As Integer

    ' TextBox(index)入力系
    Private TxtInitialize As Integer
    ''' <summary>
    ''' TxtStart..TxtEnd bound the input boxes for focus cycling, handler wiring and clearing.
    ''' </summary>
    Private TxtStart As Integer
    Private TxtEnd As Integer
    ''' <summary>
    ''' Text the box held when it gained focus; Escape restores it, and a second Escape with no
    ''' change cancels.
    ''' </summary>
    Private TxtBeforeStr As String
    ''' <summary>
    ''' Last focused box; TxtBeforeStr and wkBackColor are only re-captured when focus moves to a
    ''' different box.
    ''' </summary>
    Private GotFocusIndex As Integer
    ''' <summary>
    ''' Original back colour of the focused box, restored on LostFocus after the highlight colour.
    ''' </summary>
    Private wkBackColor As System.Drawing.Color

    ' Wnd_UriClassSearchデータ系

    Public Structure UriClassSearchType
        Dim Code As String
        ''' <summary>
        ''' Name column, with "(規定値)" appended when the Default column is 1.
        ''' </summary>
        Dim UriClassName As String
    End Structure

    Private DataViewMode As Integer
    ''' <summary>
    ''' 0 hides Button4 and makes FunctionMenu(3) do nothing; 1 allows opening the new-record
    ''' dialog.
    ''' </summary>
    Private NewAddMode As Integer
    ''' <summary>
    ''' Fixed buffer filled in result order by DBRead; slot n holds the nth matching row.
    ''' </summary>
    Dim UriClassData(300000) As UriClassSearchType
    ''' <summary>
    ''' Rows actually read into the buffer so far; always at most UriClassDataSize.
    ''' </summary>
    Dim UriClassReadDataSize As Long
    ''' <summary>
    ''' Total matches from the COUNT query; sizes the scrollbar and decides between showing rows or
    ''' the no-data message.
    ''' </summary>
    Dim UriClassDataSize As Long

    ''' <summary>
    ''' Held open across calls so rows can be read lazily while scrolling; closed at end of data,
    ''' before each re-query and when the form closes.
    ''' </summary>
    Private DbReader As OleDbDataReader

    '###########################################################################

    Public Overloads Function ShowDialog(Owner As System.Windows.Forms.IWin32Window, p2 As Integer, ByVal p3 As String) As System.Windows.Forms.DialogResult
        '◆新規登録モード(0/1)
        NewAddMode = p2

        ' Stored before showing because Data_Init, run from Load, places it in TextBox2 as the
        ' initial kana/name filter.
        _p3 = p3

        ' Blocks until the form closes; the result is the DialogResult set by FunctionMenu.
        ShowDialog = Me.ShowDialog(Owner)
    End Function
    ''' <summary>
    ''' Initial filter text passed to the ShowDialog overload.
    ''' </summary>
    Private _p3 As String

    ''' <summary>
    ''' Rebuilds the query from the two input boxes, counts the matches, reopens the shared reader,
    ''' prefetches the first page, then resets the scrollbar and selection to the top.
    ''' </summary>
    Private Sub DBOpen()
        Dim i, j, k As Long
        Dim DbCommand, DbCommandCount As OleDbCommand
        Dim DbSort, Sql As String
        Dim SqlParams As New List(Of String)
        Dim tmpHM5BaseException As Exception

        ' Panel1 covers the form as a busy overlay; Refresh and DoEvents let it paint before the
        ' queries block the UI thread.
        Panel1.Visible = True
        PB1.Visible = False
        Me.Refresh()
        Application.DoEvents()

        ' Errors are swallowed so the first call, when no reader has been opened yet, still
        ' proceeds.
        Try
            DbReader.Close()
        Catch tmpHM5BaseException
        End Try

        UriClassReadDataSize = 0
        UriClassDataSize = 0
        Try
            ' An always-true condition gives the filters something to append to, so the WHERE
            ' clause is never empty.
            Sql = "[Index]<>'*'" ' ベースに使うダミーSQL

            ' SQL追加
            If TextBox(1).Text.Length > 0 Then
                ' Each filter is appended to whatever GetSQLand returns for the clause so far;
                ' placeholders are positional, so SqlParams must be added in the same order as the
                ' "?" marks.
                Sql = GetSQLand(Sql) & "([Code]=?)"
                SqlParams.Add(TextBox(1).Text)
            End If

            If TextBox(2).Text.Length > 0 Then
                ' Kana and Name each need their own placeholder, so the pattern is bound twice;
                ' typing "ab" binds "%ab%" to both.
                Sql = GetSQLand(Sql) & "([Kana] LIKE ? OR [Name] LIKE ?)"
                SqlParams.Add("%" & TextBox(2).Text & "%")
                SqlParams.Add("%" & TextBox(2).Text & "%")
            End If

            ' The count uses the same WHERE text and parameters as the row query so both agree on
            ' the match count.
            DbCommandCount = New OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & Sql, Db)
            For Each tmpParam As String In SqlParams
                DbCommandCount.Parameters.AddWithValue("?", tmpParam)
            Next
            ' ExecuteScalar returns an Object that is implicitly converted to Long.
            UriClassDataSize = DbCommandCount.ExecuteScalar()

            DbCommand = Db.CreateCommand()

            ' Mode 0 sorts by Kana, any other mode by CODEINDEX; Label6_Click toggles the mode.
            Select Case Cfg.UriClassSearchCodeMode
                Case 0 : DbSort = "Kana"
                Case Else : DbSort = "CODEINDEX"
            End Select

            DbCommand.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & Sql & " ORDER BY [" & DbSort & "]"
            For Each tmpParam As String In SqlParams
                DbCommand.Parameters.AddWithValue("?", tmpParam)
            Next
            ' Left open after this sub returns; DataView reads further rows from it on demand.
            DbReader = DbCommand.ExecuteReader

            ' Prefetch one page; if fewer rows exist, DBRead closes the reader and the remaining
            ' calls do nothing.
            DBEnabled = 0
            For i = 0 To DATALINEMAX - 1
                DBRead()
            Next

        Catch tmpHM5BaseException
            ' On failure the counters keep whatever was reached; Stop only breaks when a debugger
            ' is attached.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

        ' Every new search starts at the first result.
        Pt = 0

        ' With 40 matches, Maximum is 39 and LargeChange 15, so dragging can reach Value 25,
        ' showing results 25 to 39.
        If UriClassDataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            VScroll1.Maximum = UriClassDataSize - 1
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If

        ' When this changes the value, ValueChanged sets Pt and calls DataView.
        VScroll1.Value = Pt

        ' Highlight the first row and clear EditFlag so the next Enter accepts instead of
        ' searching again.
        SSt = 0
        EditFlag = 0
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Reads at most one row into slot UriClassReadDataSize and advances the count only on success.
    ''' </summary>
    Private Sub DBRead()
        Dim tmpHM5BaseException As Exception

        If DBEnabled = 0 Then
            Try
                ' The slot is chosen before Read, but it is only written and counted when Read
                ' returns a row.
                With UriClassData(UriClassReadDataSize)
                    If DbReader.Read() Then
                        .Code = SRtrim(DbReader("Code"))
                        .UriClassName = SRtrim(DbReader("Name"))

                        ' 汎用デフォルトValue
                        If Val(SRtrim(DbReader("Default"))) = 1 Then
                            .UriClassName = .UriClassName & "(規定値)"
                        End If

                        UriClassReadDataSize = UriClassReadDataSize + 1
                    Else
                        ' End of results: the reader is closed and DBEnabled blocks further reads.
                        DbReader.Close()
                        DBEnabled = -1
                    End If
                End With
            Catch tmpHM5BaseException
            End Try
        End If
    End Sub

    ' Display Data
    Private Sub DataView()
        ' Fills the 15 label rows from the buffer starting at Pt, reading forward through DBRead
        ' when a needed row is not yet buffered.
        Dim i As Integer
        Dim j As Long

        Try
            If UriClassDataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label20.Visible = True
                Label21.Visible = True
                For i = 1 To DATALINEMAX
                    CodeLbl(i).Visible = True
                    NameLbl(i).Visible = True
                    If Pt + i - 1 < UriClassDataSize Then
                        ' With Pt 20 and 15 rows buffered, row 1 runs j from 15 to 21, so DBRead
                        ' is called 7 times and fills slots up to 21.
                        If Pt + i > UriClassReadDataSize Then
                            For j = UriClassReadDataSize To Pt + i
                                DBRead()
                            Next
                        End If
                        CodeLbl(i).Text = UriClassData(Pt + i - 1).Code
                        NameLbl(i).Text = UriClassData(Pt + i - 1).UriClassName
                    Else
                        CodeLbl(i).Text = ""
                        NameLbl(i).Text = ""
                    End If
                Next
            Else
                ' No matches: clear the selection text, show the message and hide the headers and
                ' all row labels.
                SelTxt1.Text = ""
                SelTxt2.Text = "該当するデータがありません"
                Label20.Visible = False
                Label21.Visible = False
                For i = 1 To DATALINEMAX
                    CodeLbl(i).Visible = False
                    NameLbl(i).Visible = False
                Next
            End If
        Catch tmpHM5BaseException As Exception
        End Try

        ' Always recolour so the highlight and SelTxt1/SelTxt2 follow SSt after any redraw.
        DataViewColor()
    End Sub

    ' Display Data
    Private Sub DataViewColor()
        ' Paints row SSt+1 aqua on black and copies its code and name into SelTxt1/SelTxt2, which
        ' FunctionMenu(1) reads; the other rows are black on white. With no matches nothing
        ' changes, so SelTxt1 stays empty.
        Dim i As Integer

        Try
            If UriClassDataSize > 0 Then
                For i = 1 To DATALINEMAX
                    If SSt + 1 = i Then
                        CodeLbl(i).ForeColor = System.Drawing.Color.Aqua
                        CodeLbl(i).BackColor = System.Drawing.Color.Black
                        NameLbl(i).ForeColor = System.Drawing.Color.Aqua
                        NameLbl(i).BackColor = System.Drawing.Color.Black
                        SelTxt1.Text = CodeLbl(i).Text
                        SelTxt2.Text = NameLbl(i).Text
                    Else
                        CodeLbl(i).ForeColor = System.Drawing.Color.Black
                        CodeLbl(i).BackColor = System.Drawing.Color.White
                        NameLbl(i).ForeColor = System.Drawing.Color.Black
                        NameLbl(i).BackColor = System.Drawing.Color.White
                    End If
                Next
            End If
        Catch tmpHM5BaseException As Exception
        End Try
    End Sub

    ' Wnd_UriClassSearchを閉じる
    Private Sub Wnd_UriClassSearch_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim tmpException As Exception
        Try
            ' Position is stored in Cfg and restored by Load unless both values are 0.
            Cfg.UriClassSearchLeft = Me.Left
            Cfg.UriClassSearchTop = Me.Top

            ' Errors are ignored, so closing works whether or not the reader is still open.
            DbReader.Close()

        Catch tmpException
        End Try
    End Sub

    ''' <summary>
    ''' Receives keys for the whole form because Load sets KeyPreview; the modifier state read here
    ''' comes from the previous KeyDown or KeyUp.
    ''' </summary>
    Private Sub Wnd_UriClassSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim tmpComp As Integer
        tmpComp = 0

        Select Case e.KeyCode
            Case Keys.Escape
                ' First Escape reverts the edit and puts the caret at the end; Escape on unchanged
                ' text cancels the dialog.
                If TextBox(St).Text = TxtBeforeStr Then
                    FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If
            Case Keys.Up
                ' Shift+Up moves focus to the previous box; plain Up moves the highlight, and on
                ' the top row scrolls one row by setting VScroll1.Value, whose ValueChanged
                ' redraws.
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    If SSt > 0 Then
                        SSt = SSt - 1
                        DataView()
                    Else
                        If VScroll1.Visible And VScroll1.Value > 0 Then
                            Pt = Pt - 1
                            VScroll1.Value = Pt : TextBox(St).Focus()
                        End If
                    End If
                End If
            Case Keys.Down
                If Key_Shift = 1 Then
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                Else
                    ' Alt+Down calls RefarenceInput; tmpComp = -1 stops the modifier flags being
                    ' latched from this key.
                    If Key_Alt = 1 Then
                        RefarenceInput(St)
                        TextBox(St).Focus()
                        tmpComp = -1
                    Else
                        ' On the bottom row Down scrolls only while the top offset is below the
                        ' drag limit; with 40 matches that is 39 - 15 + 1 = 25.
                        If SSt < DATALINEMAX - 1 Then
                            SSt = SSt + 1
                            DataView()
                        Else
                            If VScroll1.Visible And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                                Pt = Pt + 1
                                VScroll1.Value = Pt : TextBox(St).Focus()
                            End If
                        End If
                    End If
                End If
            Case Keys.Enter
                ' Enter accepts the highlighted row unless the text changed since the last search,
                ' in which case it searches again; Shift+Enter moves to the previous box, wrapping
                ' from TxtStart to TxtEnd.
                If Key_Shift = 0 Then
                    If EditFlag = 0 Then
                        FunctionMenu(1)
                    Else
                        DBOpen() : DataView()
                    End If
                Else
                    St = St - 1
                    If St < TxtStart Then St = TxtEnd
                    TextBox(St).Focus()
                End If
            Case Keys.PageUp
                ' PageUp moves up one page and clamps at 0.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt : TextBox(St).Focus()
            Case Keys.PageDown
                If VScroll1.Visible Then
                    ' With 40 matches, Pt 20 becomes 35, within Maximum 39; DataView shows results
                    ' 35 to 39 and blanks the other rows.
                    Pt = Pt + DATALINEMAX
                    If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
                    VScroll1.Value = Pt : TextBox(St).Focus()
                End If
            Case Keys.F1
                ' クリア
                FunctionMenu(97)
            Case Keys.F2
                ' マル選択
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0 : TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F3
            Case Keys.F4
                ' F4 calls RefarenceInput for the active box, as do Alt+Down and Shift+End.
                RefarenceInput(St)
                TextBox(St).Focus()
                tmpComp = -1
            Case Keys.F5
                DBOpen() : DataView()
            Case Keys.F6
                FunctionMenu(3)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F8
            Case Keys.F9
                ' Ctrl+Shift+F9 recentres the window; F9 without both modifiers cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If

            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    tmpComp = -1
                End If
        End Select

        ' Flags are cleared, then re-latched from this key's modifiers unless a handler set
        ' tmpComp to -1.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If tmpComp = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' 0 moves forward and 1 moves backward; the direction and the TxtStart..TxtEnd bounds go to
    ''' CursorMove, whose result becomes St.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Select Case MoveKey
            Case 0 : St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1 : St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub

    Private Sub Wnd_UriClassSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Marks Enter and Escape as handled in KeyPress, since KeyDown has already acted on them.
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    ' 参照系
    Private Sub RefarenceInput(ByVal Index As Integer)
        Dim tmpHM5BaseException As Exception

        Try
            Select Case Index
            End Select
        Catch tmpHM5BaseException
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the flags from the modifiers still reported, so releasing Shift clears Key_Shift.
    ''' </summary>
    Private Sub Wnd_UriClassSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Dim tmpException As Exception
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
        Catch tmpException
        End Try
    End Sub

    ' Wnd_UriClassSearchロード
    Private Sub Wnd_UriClassSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpIndex As Integer
        Dim tmpHM5BaseException As Exception

        Try

            Me.Cursor = Cursors.WaitCursor

            ' 画面の表示位置(X,Y)復元
            If Cfg.UriClassSearchLeft = 0 And Cfg.UriClassSearchTop = 0 Then
                WindowSetCenter(Me)
            Else
                Me.Location = New Point(Cfg.UriClassSearchLeft, Cfg.UriClassSearchTop)
            End If

            Me.Icon = ProductMode_SetIcon()

            ' 入力用(TextBox(n))からタブ移動有り（通常なら１、２からスタートできる入力画面ならここの値を変更only）
            TxtStart = 1
            ' 入力用(TextBox(n))の(n)の最大値
            TxtEnd = 2

            ' 入力用(TextBox(n))初期値
            TxtInitialize = 1

            SetWndTabs(Me)

            ' Input boxes are found by name, so TextBox1 and TextBox2 must be direct children of
            ' the form.
            For tmpIndex = TxtStart To TxtEnd
                AddHandler TextBox(tmpIndex).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(tmpIndex).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(tmpIndex).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(tmpIndex).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next

            ' Both labels of a row share handlers; "NameLbl" has the same length as "CodeLbl", so
            ' parsing "NameLbl12" from character 7 still gives 12.
            For tmpIndex = 1 To DATALINEMAX
                AddHandler CodeLbl(tmpIndex).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(tmpIndex).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(tmpIndex).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(tmpIndex).DoubleClick, AddressOf CodeLbl_DblClick
            Next

            ' Progress Bar
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            Label5.Location = New Point((Panel1.Width / 2) - (Label5.Width / 2), PB1.Top - (Label5.Height * 2))
            Panel1.Visible = True

            ' データ初期化
            Data_Init()

            ' 通常入力画面の場合……
            WindowExitDisable(Me)

            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            Me.KeyPreview = True

            ' The initial box follows the sort mode: TextBox1 for code mode 1, otherwise TextBox2.
            If Cfg.UriClassSearchCodeMode = 1 Then
                TxtInitialize = 1
            Else
                TxtInitialize = 2
            End If

            ' 入力チェック
            CodeModeView()

            Me.ActiveControl = TextBox(TxtInitialize)

            ' The first query is deferred to the timer so the form can show first; Tick disables
            ' the timer so it runs once.
            Timer1.Interval = 10
            Timer1.Enabled = True

        Catch tmpHM5BaseException
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ' データ初期化
    Private Sub Data_Init()
        Dim tmpHM5BaseException As Exception

        Try
            ' New & Change mode
            Select Case NewAddMode
                Case 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select

            ' TextBox Init
            TextBox(1).Text = "" : TextBox(2).Text = _p3

            ' TextBox1 is cleared and TextBox2 gets the text passed to ShowDialog; the list starts
            ' at the top row.
            Pt = 0
            SSt = 0
        Catch tmpHM5BaseException
            ' 例外が発生した時の処理
        End Try
    End Sub

    ''' <summary>
    ''' Sets Label6's caption and colour for the current mode and moves focus, and St, to the
    ''' matching box.
    ''' </summary>
    Private Sub CodeModeView()
        Try
            If Cfg.UriClassSearchCodeMode = 1 Then
                Label6.Text = "コード" : Label6.BackColor = System.Drawing.Color.Aqua
                St = 1 : TextBox(St).Focus()
            Else
                Label6.Text = "ﾌﾘｶﾞﾅ" : Label6.BackColor = System.Drawing.Color.SpringGreen
                St = 2 : TextBox(St).Focus()
            End If
        Catch ex As Exception
            ' 例外が発生した時の処理
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the mode stored in Cfg and re-queries, since the sort column depends on it.
    ''' </summary>
    Private Sub Label6_Click(sender As System.Object, e As System.EventArgs) Handles Label6.Click
        ' -------------------------------------
        ' クリック（コード　フリガナ）
        ' -------------------------------------
        If Cfg.UriClassSearchCodeMode = 1 Then
            Cfg.UriClassSearchCodeMode = 0 : TextBox(2).Focus()
        Else
            Cfg.UriClassSearchCodeMode = 1 : TextBox(1).Focus()
        End If
        CodeModeView() : DBOpen() : DataView()
    End Sub

    ''' <summary>
    ''' 1 accepts the highlighted row, 2 cancels, 3 opens the new-record dialog, 97 clears the
    ''' filters and searches again.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim WND As Wnd_UriClass
        Dim i As Integer

        Select Case Index
            Case 1
                ' Accepts only when a row is highlighted (SelTxt1 non-empty); the Index comes from
                ' a fresh lookup of the code.
                If SelTxt1.Text.Length > 0 Then
                    Cfg.WinStr(2) = SelTxt1.Text : Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If
                '-------------------------------------------------
            Case 2
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                ' 新規作成
                If NewAddMode = 1 Then
                    WND = New Wnd_UriClass
                    If WND.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        DBOpen() : DataView()
                    End If
                    WND.Dispose()
                End If
                '-------------------------------------------------

            Case 97
                ' Clears every input box, so the search matches all rows.
                For i = TxtStart To TxtEnd : TextBox(i).Text = "" : Next
                DBOpen()
                DataView()
                TextBox(St).Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Returns the trimmed Index column of the row whose Code equals the argument, or "" when none
    ''' matches or the query fails.
    ''' </summary>
    Private Function ToIndex(ByVal Code As String)
        Dim DbCommand As OleDbCommand
        ' A local reader, so the shared lazy reader used by DataView is not disturbed.
        Dim DbReader As OleDbDataReader
        Dim tmpHM5BaseException As Exception

        ToIndex = ""
        Try
            DbCommand = Db.CreateCommand
            DbCommand.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            ' Appending "" turns Nothing into an empty string before binding.
            DbCommand.Parameters.AddWithValue("?", Code & "")
            DbReader = DbCommand.ExecuteReader
            If DbReader.Read Then
                ToIndex = SRtrim(DbReader("Index"))
            End If
            DbReader.Close()
        Catch tmpHM5BaseException
        End Try
    End Function

    ' プロパティ重複の為記載
#Region " Selectプロパティ重複の為記載 "

    ''' <summary>
    ''' Looks up controls by name among the form's direct controls; the collection returns Nothing
    ''' for a name it does not hold.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Return Me.Controls("TextBox" & index.ToString())
    End Function

    Private Function CodeLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return Me.Controls("CodeLbl" & index.ToString())
    End Function

    Private Function NameLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return Me.Controls("NameLbl" & index.ToString())
    End Function

#End Region

#Region " プロパティイベント "

    '名前とイベントバインド
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The index is the name suffix, e.g. "TextBox2" gives "2", converted to Integer.
        Dim index As Integer = CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, (CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        Dim tmpException As Exception

        Try
            Select Case index
            End Select

            ' Any change marks the search as stale, so Enter searches instead of accepting.
            EditFlag = -1
        Catch tmpException

        End Try

    End Sub

    '名前とイベントバインド
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, (CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        Dim tmpException As Exception

        Try
            ' Only the focused box is a tab stop; LostFocus clears TabStop and Tab is handled in
            ' PreviewKeyDown.
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True

            ' Color
            If GotFocusIndex <> index Then
                TxtBeforeStr = TextBox(index).Text
                wkBackColor = TextBox(index).BackColor
            End If
            GotFocusIndex = index
            ' RGB builds a Win32 colour value that FromWin32 turns into the highlight back colour.
            TextBox(index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))

            TextBox(index).SelectAll()

            ' St always follows the focused box, so key handlers act on it.
            St = index

        Catch tmpException
        End Try

    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, (CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        Dim tmpException As Exception
        ' Restores the colour saved when this box gained focus.
        TextBox(index).BackColor = wkBackColor
        TextBox(index).TabStop = False

        Try
            Select Case index
            End Select

        Catch tmpException
        End Try

    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim index As Integer = CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, (CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        Dim tmpHM5BaseException As Exception

        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    ' Shift+Tab moves backward and Tab forward, both through RefarenceCursorMove.
                    If Key_Shift = 1 Then
                        ' 上へ
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Else
                        ' 下へ
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
            End Select
        Catch tmpHM5BaseException
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub

    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Dim tmpHM5BaseException As Exception

        Try
            Pt = VScroll1.Value
            DataView()

        Catch tmpHM5BaseException
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim tmpHM5BaseException As Exception

        Try
            ' Disabled first so the initial query runs only once.
            Timer1.Enabled = False
            DBOpen()
            DataView()
        Catch tmpHM5BaseException
            ' 何もしない
        End Try

    End Sub

    Private Sub VScroll1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles VScroll1.ValueChanged
        Dim tmpHM5BaseException As Exception

        Try
            ' Every scroll path sets VScroll1.Value and relies on this to update Pt and redraw.
            Pt = VScroll1.Value
            DataView()

        Catch tmpHM5BaseException
            '何もしない
        End Try
    End Sub

    '名前とイベントバインド
    Private Sub CodeLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = CType(sender, System.Windows.Forms.Label).Name.Substring("CodeLbl".Length, (CType(sender, System.Windows.Forms.Label).Name.Length - "CodeLbl".Length))
        Dim tmpException As Exception

        Try
            Application.DoEvents()

            ' A single click only moves the highlight and recolours; the labels are not reloaded.
            If SSt <> index - 1 Then
                SSt = index - 1
                DataViewColor()
            End If

        Catch tmpException
        End Try

    End Sub

    '名前とイベントバインド
    Private Sub CodeLbl_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = CType(sender, System.Windows.Forms.Label).Name.Substring("CodeLbl".Length, (CType(sender, System.Windows.Forms.Label).Name.Length - "CodeLbl".Length))

        ' Double-click highlights the row, then accepts it through FunctionMenu(1).
        SSt = index - 1
        DataView()
        FunctionMenu(1)
    End Sub

    Private Sub Wnd_UriClassSearch_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible Then
            If Key_Shift = 0 Then
                ' One wheel notch (Delta 120) moves 0.8 rows, rounded on assignment: Pt 5 becomes
                ' 4. With Shift it moves 8 rows: Pt 5 becomes -3, then is clamped to 0.
                Pt = Pt - (e.Delta / 150)
            Else
                Pt = Pt - (e.Delta / 15)
            End If
            If Pt < 0 Then
                Pt = 0
            End If
            If Pt > VScroll1.Maximum Then
                Pt = VScroll1.Maximum
            End If
            VScroll1.Value = Pt
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Reruns the search with the current filters, the same as F5.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        DBOpen() : DataView()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(3)
    End Sub

    ''' <summary>
    ''' Clears the filters and searches again, the same as F1.
    ''' </summary>
    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        FunctionMenu(97)
    End Sub

#End Region

End Class
