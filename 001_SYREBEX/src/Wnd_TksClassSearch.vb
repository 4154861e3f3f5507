' Provides a modal lookup dialog that searches the [TksClass] table by exact code and/or by a
' substring of kana or name, shows the matches fifteen rows at a time, and returns the chosen
' code. ShowDialog stores a mode flag and the initial search text before Load runs; Load wires up
' the numbered controls and then searches at once or through a one-shot timer. DBOpen counts the
' matches and opens a reader, DBRead pulls rows from it lazily into the TksClassData cache, and
' DataView paints the page that starts at Pt, with DataViewColor highlighting row SSt. Scrolling
' sets VScroll1.Value, and its ValueChanged handler redraws the page. Confirming writes the code
' and its Index value into Cfg.WinStr and closes with OK.
Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Public Class Wnd_TksClassSearch

    ''' <summary>
    ''' Number of visible result rows. The label arrays are indexed 1 to DATALINEMAX, and DBOpen
    ''' prefetches this many rows.
    ''' </summary>
    Const DATALINEMAX As Integer = 15
    Const TABLENAME As String = "[TksClass]"

    ''' <summary>
    ''' 0 while DbReader may still hold rows; -1 once DBRead reaches the end and closes it, after
    ''' which DBRead does nothing.
    ''' </summary>
    Dim DBEnabled As Integer

    Dim St As Integer   ' Current Focus TextBox No.
    Dim SSt As Integer  ' Current Focus Lavel No.
    Dim Pt As Integer   ' View Point

    ''' <summary>
    ''' Any text change sets this to -1 and DBOpen clears it to 0. Enter uses it to choose between
    ''' re-running the search and confirming the selection.
    ''' </summary>
    Dim EditFlag As Integer

    ''' <summary>
    ''' Modifier flags kept by KeyDown and KeyUp. Key_Shift decides whether Up, Down and Tab move
    ''' between the text boxes or between rows.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    ''' <summary>
    ''' TxtStart..TxtEnd is the range of search boxes, and TxtInitialize is the box focused at load.
    ''' </summary>
    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer

    ''' <summary>
    ''' Text of the box when it gained focus, restored by Escape. TxtBeforeNo stops the snapshot
    ''' from being retaken when focus returns to the same box, and wkBackColor holds the box colour
    ''' from before the focus highlight.
    ''' </summary>
    Dim TxtBeforeStr As String
    Dim TxtBeforeNo As Integer
    Dim wkBackColor As Color

    Private DataViewMode As Integer

    ''' <summary>
    ''' Set from ShowDialog's p2. Any nonzero value shows Button4, but FunctionMenu(3) opens the add
    ''' window only when the value is exactly 1.
    ''' </summary>
    Dim NewAddMode As Integer

    ''' <summary>
    ''' Row cache filled in query order by DBRead. Only entries 0 to TksClassReadDataSize - 1 hold
    ''' rows from the current search.
    ''' </summary>
    Dim TksClassData(300000) As TksClassSearchType

    ''' <summary>
    ''' TksClassReadDataSize counts the rows cached so far. TksClassDataSize is the COUNT(*) total
    ''' for the current filter; it sizes the scroll bar and decides which screen rows are blank.
    ''' </summary>
    Dim TksClassReadDataSize As Long
    Dim TksClassDataSize As Long

    ''' <summary>
    ''' Kept open between calls so rows can be fetched while scrolling. DBOpen, DBRead and
    ''' FormClosing close it.
    ''' </summary>
    Private DbReader As OleDb.OleDbDataReader

    ''' <summary>
    ''' One result row, holding the Code, Name and Name2 columns; Name2 is shown in the third label.
    ''' </summary>
    Public Structure TksClassSearchType
        Public Code As String
        Public TksClassName As String
        Public Data As String
    End Structure
    ''' <summary>
    ''' Initial text for the name/kana box, taken from ShowDialog and copied into TextBox(2) by
    ''' Data_Init.
    ''' </summary>
    Private _p3 As String

    ''' <summary>
    ''' Stores the fields before the base ShowDialog raises Load, because Data_Init reads them
    ''' there.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As String) As System.Windows.Forms.DialogResult
        NewAddMode = p2
        _p3 = p3
        Return MyBase.ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' Rebuilds the query from the two search boxes, counts the matches, opens the reader,
    ''' prefetches the first page and resets scrolling and selection. Panel1 is shown and DoEvents
    ''' runs so the overlay paints before the blocking queries.
    ''' </summary>
    Private Sub DBOpen()

        Panel1.Visible = True
        PB1.Visible = False
        Me.Refresh()
        Application.DoEvents()

        Dim Da As OleDbCommand
        Dim DbCmd As OleDbCommand
        Dim I As Long
        Dim orderby As String
        Dim sqlstr As String
        Dim ex As Exception
        Dim Prms As New List(Of String)

        ' Closes the reader left from a previous search. On the first call DbReader is Nothing,
        ' and the exception is swallowed.
        Try
            DbReader.Close()
        Catch ex
        End Try

        ' Resetting both counters makes the cache refill from index 0.
        TksClassReadDataSize = 0
        TksClassDataSize = 0

        Try
            ' Base condition that excludes rows whose Index is "*"; each filter is appended
            ' through GetSQLand. OLE DB markers are positional, so Prms must follow marker order.
            ' For example, code "A1" and name "ab" give "A1", "%ab%", "%ab%".
            sqlstr = "[Index]<>'" & "*" & "'"                           '★
            If TextBox(1).Text.Length > 0 Then
                sqlstr = GetSQLand(sqlstr) & "([Code]=?)"
                Prms.Add(TextBox(1).Text)
            End If
            If TextBox(2).Text.Length > 0 Then
                sqlstr = GetSQLand(sqlstr) & "([Kana] LIKE ? OR [Name] LIKE ?)"
                Prms.Add("%" & TextBox(2).Text & "%")
                Prms.Add("%" & TextBox(2).Text & "%")
            End If

            ' The count uses the same WHERE clause and parameters as the row query, so the total
            ' matches what the reader can return.
            DbCmd = New OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & sqlstr, Db)
            For Each Prm As String In Prms
                DbCmd.Parameters.AddWithValue("?", Prm)
            Next
            TksClassDataSize = CLng(DbCmd.ExecuteScalar())

            Da = Db.CreateCommand()

            ' Mode 0 sorts by Kana and any other value sorts by CODEINDEX; Label6_Click toggles
            ' it.
            Select Case Cfg.TksClassSearchCodeMode
                Case 0
                    orderby = "Kana"
                Case Else
                    orderby = "CODEINDEX"
            End Select

            Da.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & sqlstr & " ORDER BY [" & orderby & "]"
            For Each Prm As String In Prms
                Da.Parameters.AddWithValue("?", Prm)
            Next

            ' DBEnabled is reset so DBRead will read again. If fewer than DATALINEMAX rows match,
            ' the extra calls close the reader instead.
            DbReader = Da.ExecuteReader()
            DBEnabled = 0
            For I = 0 To DATALINEMAX - 1
                DBRead()
            Next

        Catch ex
            ' On failure a message is shown, and the counters keep whatever they had reached.
            SX_Msgbox(ex.Message, 8, APPNAME)
            If Debugger.IsAttached Then Debugger.Break()

        End Try

        Pt = 0
        ' The scroll bar appears only when the matches exceed one page. With 40 matches, Maximum
        ' is 39 and LargeChange is 15, so the highest value reachable by dragging is 39 - 15 + 1 =
        ' 25, showing rows 25 to 39.
        If TksClassDataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            VScroll1.Maximum = TksClassDataSize - 1
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If
        ' Setting Value raises ValueChanged only if the value changes, so callers run DataView
        ' themselves afterwards.
        VScroll1.Value = Pt
        SSt = 0
        EditFlag = 0
        Panel1.Visible = False

    End Sub

    ''' <summary>
    ''' Appends one row to the cache at TksClassReadDataSize while the reader is open. At the end it
    ''' closes the reader and sets DBEnabled to -1. On an error it returns without advancing the
    ''' counter.
    ''' </summary>
    Private Sub DBRead()
        Dim Ex As Exception

        If DBEnabled = 0 Then
            Try
                Dim res As Boolean
                res = DbReader.Read
                If res Then
                    With TksClassData(TksClassReadDataSize)
                        .Code = SRtrim(DbReader.Item("Code"))
                        .TksClassName = SRtrim(DbReader.Item("Name"))
                        .Data = SRtrim(DbReader.Item("Name2"))
                    End With
                    TksClassReadDataSize = TksClassReadDataSize + 1
                Else
                    DbReader.Close()
                    DBEnabled = -1
                End If

            Catch Ex
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Paints the visible page from Pt and fetches uncached rows on demand. With no matches it
    ''' hides the grid and puts a no-data message in SelTxt2. It always finishes with DataViewColor.
    ''' </summary>
    Private Sub DataView()
        Dim I As Integer
        Dim N As Long
        Dim ex As Exception

        Try
            If TksClassDataSize > 0 Then

                SelTxt1.Text = ""
                SelTxt2.Text = ""

                Label20.Visible = True
                Label21.Visible = True

                For I = 1 To DATALINEMAX
                    CodeLbl(I).Visible = True
                    NameLbl(I).Visible = True
                    DataLbl(I).Visible = True
                    ' Screen rows past the total are blanked. With Pt = 25 and 40 matches, row 15
                    ' shows index 39.
                    If Pt + I - 1 < TksClassDataSize Then
                        ' The bounds are evaluated once, so the loop makes Pt + I -
                        ' TksClassReadDataSize + 1 calls, each adding at most one row. With 15
                        ' rows cached, Pt = 25 and I = 1, calls run for N = 15 to 26, which is 12
                        ' calls, and the cache reaches 27 rows.
                        If Pt + I > TksClassReadDataSize Then
                            For N = TksClassReadDataSize To Pt + I
                                DBRead()
                            Next
                        End If
                        CodeLbl(I).Text = TksClassData(Pt + I - 1).Code
                        NameLbl(I).Text = TksClassData(Pt + I - 1).TksClassName
                        DataLbl(I).Text = TksClassData(Pt + I - 1).Data
                    Else
                        CodeLbl(I).Text = ""
                        NameLbl(I).Text = ""
                        DataLbl(I).Text = ""
                    End If
                Next
            Else
                SelTxt1.Text = ""
                SelTxt2.Text = "該当するデータがありません"

                Label20.Visible = False
                Label21.Visible = False

                For I = 1 To DATALINEMAX
                    CodeLbl(I).Visible = False
                    NameLbl(I).Visible = False
                    DataLbl(I).Visible = False

                Next
            End If
        Catch ex
        End Try

        DataViewColor()
    End Sub

    ''' <summary>
    ''' Highlights row SSt + 1 in aqua on black and the other rows in black on white. It copies the
    ''' highlighted code and name into SelTxt1 and SelTxt2, which FunctionMenu(1) reads. With no
    ''' matches nothing changes, so SelTxt1 stays empty from DataView.
    ''' </summary>
    Private Sub DataViewColor()
        Dim I As Integer
        Dim ex As Exception

        Try

            If TksClassDataSize > 0 Then

                For I = 1 To DATALINEMAX
                    If SSt + 1 = I Then
                        CodeLbl(I).ForeColor = Color.Aqua
                        CodeLbl(I).BackColor = Color.Black
                        NameLbl(I).ForeColor = Color.Aqua
                        NameLbl(I).BackColor = Color.Black
                        DataLbl(I).ForeColor = Color.Aqua
                        DataLbl(I).BackColor = Color.Black

                        SelTxt1.Text = CodeLbl(I).Text
                        SelTxt2.Text = NameLbl(I).Text
                    Else
                        CodeLbl(I).ForeColor = Color.Black
                        CodeLbl(I).BackColor = Color.White
                        NameLbl(I).ForeColor = Color.Black
                        NameLbl(I).BackColor = Color.White
                        DataLbl(I).ForeColor = Color.Black
                        DataLbl(I).BackColor = Color.White
                    End If
                Next
            End If

        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' Saves the window position for the next Load, which centres the window only when both values
    ''' are 0, and closes the reader.
    ''' </summary>
    Private Sub Wnd_TksClassSearch_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ex As Exception

        Try
            Cfg.TksClassSearchLeft = Me.Left
            Cfg.TksClassSearchTop = Me.Top
            DbReader.Close()

        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs before the text boxes because KeyPreview is set. The modifier flags reflect earlier key
    ''' events; after the Select they are cleared and set again from this event's KeyData, unless
    ''' the action set ReEntry.
    ''' </summary>
    Private Sub Wnd_TksClassSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim ReEntry As Integer

        ReEntry = 0
        Select Case e.KeyCode
            Case Keys.Escape    'ESC
                ' The first Escape reverts the box to its text from when it gained focus. A second
                ' Escape, with the text already equal, cancels the dialog.
                If TextBox(St).Text = TxtBeforeStr Then
                    FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If

            Case Keys.Up
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' Moves the highlight up within the page. On the top row it scrolls up by one
                    ' through VScroll1.Value, and ValueChanged redraws.
                    If SSt > 0 Then
                        SSt = SSt - 1
                        DataView()
                    ElseIf VScroll1.Visible And VScroll1.Value > 0 Then
                        Pt = Pt - 1
                        VScroll1.Value = Pt
                        TextBox(St).Focus()
                    End If
                End If

            Case Keys.Down
                If Key_Shift = 1 Then
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                ElseIf Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    ReEntry = -1
                Else
                    ' Same as Up, but downward. The scroll limit uses the same Maximum -
                    ' LargeChange + 1 bound as dragging.
                    If SSt < (DATALINEMAX - 1) Then
                        SSt = SSt + 1
                        DataView()
                    ElseIf VScroll1.Visible And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                        Pt = Pt + 1
                        VScroll1.Value = Pt
                        TextBox(St).Focus()
                    End If
                End If

            Case Keys.Enter 'Return
                ' If the search text changed since the last DBOpen, Enter re-runs the search, and
                ' DBOpen clears EditFlag so the next Enter confirms. Shift+Enter moves to the
                ' previous box, wrapping from TxtStart to TxtEnd.
                If Key_Shift = 0 Then
                    If EditFlag = 0 Then
                        FunctionMenu(1)
                    Else
                        DBOpen()
                        DataView()
                    End If
                Else
                    St = St - 1
                    If St < TxtStart Then St = TxtEnd
                    TextBox(St).Focus()
                End If

            Case Keys.PageUp
                ' SSt is kept, so the highlight stays on the same screen row while the page moves.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt
                TextBox(St).Focus()

            Case Keys.PageDown
                ' Only acts when the scroll bar is shown, and clamps Pt to VScroll1.Maximum.
                If VScroll1.Visible Then
                    Pt = Pt + DATALINEMAX
                    If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()

            Case Keys.F1
                Call FunctionMenu(97)

            Case Keys.F2
                ' F2 toggles between selecting all text and a caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F3
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                ReEntry = -1
            Case Keys.F5
                DBOpen()
                DataView()
            Case Keys.F6
                Call FunctionMenu(3)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F8
            Case Keys.F9
                ' Ctrl+Shift+F9 recentres the window; any other F9 cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If

            Case Keys.End

                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    ReEntry = -1
                End If

            Case Else
        End Select
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0

        If ReEntry = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                If Key_Shift <> 1 Then ' Up & Down Key Move Selection Control
                    Key_Shift = 1
                End If
            End If

            If (e.KeyData And Keys.Alt) = Keys.Alt Then 'Alt Key
                If Key_Alt <> 1 Then
                    Key_Alt = 1
                End If
            End If

            If (e.KeyData And Keys.Control) = Keys.Control Then 'Ctrl Key
                If Key_Ctrl <> 1 Then
                    Key_Ctrl = 1
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' 0 moves to the next search box and 1 to the previous, through CursorMove within
    ''' TxtStart..TxtEnd. Only St is updated, and callers set the focus.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)

        Select Case MoveKey
            Case 0 'Down Key = 0
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1 'Up Key = 1
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub

    ''' <summary>
    ''' Marks Enter and Escape as handled so the characters don't reach the text boxes; KeyDown has
    ''' already acted on these keys.
    ''' </summary>
    Private Sub Wnd_TksClassSearch_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Return) Then
            e.Handled = True
        ElseIf e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Called with St from Alt+Down, F4 and Shift+End; each caller then refocuses TextBox(St) and
    ''' sets ReEntry.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Dim ex As Exception

        Try
            Select Case Index


            End Select
        Catch ex

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the modifier flags from KeyData, so releasing a modifier clears its flag.
    ''' </summary>
    Private Sub Wnd_TksClassSearch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim ex As Exception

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
        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: restore position, hook handlers on the numbered controls, size the overlay,
    ''' run Data_Init (which needs ShowDialog's values), focus the box for the current mode, then
    ''' search.
    ''' </summary>
    Private Sub Wnd_TksClassSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim N As Integer
        Dim ex As Exception

        Try
            Me.Cursor = Cursors.WaitCursor

            ' A saved position of 0,0 is treated as never saved.
            If Cfg.TksClassSearchLeft = 0 And Cfg.TksClassSearchTop = 0 Then
                Call WindowSetCenter(Me)
            Else
                Me.Location = New Point(Cfg.TksClassSearchLeft, Cfg.TksClassSearchTop)
            End If
            Call WindowChkCenter(Me, 0)

            Icon = ProductMode_SetIcon()

            TxtStart = 1
            TxtEnd = 2
            TxtInitialize = 1

            Call SetWndTabs(Me)

            ' Handlers are attached in code because the controls are found by name, and each
            ' handler reads its index from the Name suffix.
            For I = TxtStart To TxtEnd
                AddHandler TextBox(I).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(I).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(I).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(I).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next

            For I = 1 To DATALINEMAX
                AddHandler CodeLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(I).DoubleClick, AddressOf CodeLbl_DblClick

                ' All three labels of a row share the handlers. The handlers strip Len("CodeLbl"),
                ' which is also the length of "NameLbl" and "DataLbl", so the row number is read
                ' correctly for each.
                AddHandler NameLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(I).DoubleClick, AddressOf CodeLbl_DblClick

                AddHandler DataLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler DataLbl(I).DoubleClick, AddressOf CodeLbl_DblClick

            Next

            ' Panel1 covers the whole form as the loading overlay, and DBOpen hides PB1 on it.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)

            PB1.Location = New Point(13, Me.Height / 2 - 13)

            PB1.Width = Panel1.Width - 51

            Label5.Location = New Point(Panel1.Width / 2 - Label5.Width / 2, PB1.Top - Label5.Height * 2)

            Panel1.Visible = True

            Call Data_Init()
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)


            Me.Cursor = Cursors.Default

            Me.KeyPreview = True

            If Cfg.TksClassSearchCodeMode = 1 Then
                TxtInitialize = 1
            Else
                TxtInitialize = 2
            End If

            Call CodeModeView()
            Me.ActiveControl = TextBox(TxtInitialize)

            ' Mode 0 searches during Load. Otherwise Timer1 runs the first search 10 ms later.
            If Cfg.SearchWndRefreshMode = 0 Then
                DBOpen()
                DataView()
            Else
                Timer1.Interval = 10
                Timer1.Enabled = True

            End If

        Catch ex
            If Debugger.IsAttached Then Debugger.Break()
        End Try


    End Sub

    ''' <summary>
    ''' Shows the add button when NewAddMode is nonzero, clears the code box and seeds the name box
    ''' with _p3, so the first search is already filtered by the text passed in.
    ''' </summary>
    Private Sub Data_Init()

        Try
            Select Case NewAddMode
                Case 0
                    Me.Button4.Visible = False
                Case Else
                    Me.Button4.Visible = True
            End Select

            TextBox(1).Text = ""
            TextBox(2).Text = _p3

            Pt = 0
            SSt = 0

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Label6 shows the current mode, and St is set to the matching box.
    ''' </summary>
    Private Sub CodeModeView()

        Try
            If Cfg.TksClassSearchCodeMode = 1 Then
                Me.Label6.Text = "コード"
                Me.Label6.BackColor = Color.Aqua
                St = 1
                TextBox(St).Focus()

            Else
                Me.Label6.Text = "ﾌﾘｶﾞﾅ"
                Me.Label6.BackColor = Color.SpringGreen
                St = 2
                TextBox(St).Focus()

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the mode between 0 and 1 and stores it in Cfg. The search is re-run because ORDER BY
    ''' depends on the mode.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click

        If Cfg.TksClassSearchCodeMode = 1 Then
            Cfg.TksClassSearchCodeMode = 0
            TextBox(2).Focus()
        Else
            Cfg.TksClassSearchCodeMode = 1
            TextBox(1).Focus()
        End If
        CodeModeView()

        DBOpen()
        DataView()

    End Sub

    ''' <summary>
    ''' 1 confirms, 2 cancels, 3 opens the add window, and 97 clears the boxes and searches again.
    ''' Results go back through Cfg.WinStr: (2) holds the code and (1) its Index from ToIndex.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim NewAddWnd As Wnd_TksClass
        NewAddWnd = New Wnd_TksClass
        Dim I As Integer

        Select Case Index
            Case 1
                ' SelTxt1 is empty when there are no matches; then the focus simply returns to the
                ' box.
                If SelTxt1.Text.Length > 0 Then
                    Cfg.WinStr(2) = SelTxt1.Text
                    Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If

            Case 2
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()

            Case 3
                If NewAddMode = 1 Then
                    ' On OK, the Index is looked up from the code currently in Cfg.WinStr(2); on
                    ' any other result the list is reloaded.
                    If NewAddWnd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        DBOpen()
                        DataView()
                    End If
                End If

            Case 97
                ' With both boxes empty, only the Index <> '*' condition remains.
                For I = TxtStart To TxtEnd
                    TextBox(I).Text = ""
                Next
                DBOpen()
                DataView()

                TextBox(St).Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Returns the trimmed Index column of the first row with this Code, or an empty string when no
    ''' row matches or on error. The local DbReader shadows the field, so the search reader is
    ''' untouched.
    ''' </summary>
    Private Function ToIndex(ByVal Code As String) As Object
        Dim ex As Exception
        Dim DbCmd As OleDbCommand
        Dim DbReader As OleDbDataReader
        Dim Temp As String = ""

        Try
            DbCmd = Db.CreateCommand()
            DbCmd.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            DbCmd.Parameters.AddWithValue("?", Code)
            DbReader = DbCmd.ExecuteReader()

            If DbReader.Read Then
                Temp = SRtrim(DbReader.Item("Index"))
            End If
            DbReader.Close()

        Catch ex
        End Try

        Return Temp
    End Function

    ''' <summary>
    ''' Finds numbered controls by name, so TextBox(2) is the control "TextBox2"; only the form's
    ''' direct Controls are searched.
    ''' </summary>
    Private ReadOnly Property TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Get
            Return Controls("TextBox" & index.ToString)
        End Get
    End Property

    Private ReadOnly Property CodeLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Get
            Return Controls("CodeLbl" & index.ToString)
        End Get
    End Property

    Private ReadOnly Property NameLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Get
            Return Controls("NameLbl" & index.ToString)
        End Get
    End Property

    Private ReadOnly Property DataLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Get
            Return Controls("DataLbl" & index.ToString)
        End Get
    End Property

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring(Len("TextBox")))
        Dim ex As Exception

        Try
            Select Case Index
                Case Else
                    ' Any edit in either box marks the search as stale for Enter.
                    EditFlag = -1
            End Select
        Catch ex
        End Try

    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring(Len("TextBox")))

        Try
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' The snapshot is taken only when focus moves to a different box, so Escape reverts to
            ' the text from when that box was first entered.
            If TxtBeforeNo <> Index Then
                TxtBeforeNo = Index
                TxtBeforeStr = TextBox(Index).Text
                wkBackColor = TextBox(Index).BackColor
            End If
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(Index).SelectAll()

            St = Index
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the colour saved in GotFocus. Only the focused box keeps TabStop, and moving
    ''' between boxes is done by PreviewKeyDown.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring(Len("TextBox")))
        Dim ex As Exception

        TextBox(Index).BackColor = wkBackColor
        TextBox(Index).TabStop = False

        Try
            Select Case Index
            End Select
        Catch ex
        End Try
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring(Len("TextBox")))
        Dim ex As Exception

        Try
            Select Case e.KeyCode
                ' Tab and Shift+Tab cycle between the search boxes through RefarenceCursorMove.
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If

            End Select
        Catch ex
            If Debugger.IsAttached Then Debugger.Break()
        End Try
    End Sub

    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Dim ex As Exception

        Try
            Pt = VScroll1.Value

            DataView()

        Catch ex
            If Debugger.IsAttached Then Debugger.Break()
        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim ex As Exception

        Try

            ' Disabled first so the timer runs the search only once.
            Timer1.Enabled = False
            DBOpen()
            DataView()
        Catch ex

        End Try
    End Sub

    ''' <summary>
    ''' Handles every change of VScroll1.Value, whether from dragging or from code, which is how
    ''' keyboard and wheel scrolling get redrawn.
    ''' </summary>
    Private Sub VScroll1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Dim ex As Exception

        Try
            Pt = VScroll1.Value

            DataView()
        Catch ex
        End Try

    End Sub

    ''' <summary>
    ''' A single click only moves the highlight and does not reload rows; the redraw is skipped if
    ''' that row is already selected.
    ''' </summary>
    Private Sub CodeLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CInt(CType(sender, Label).Name.Substring(Len("CodeLbl")))
        Dim ex As Exception

        Try
            Application.DoEvents()
            If SSt <> Index - 1 Then
                SSt = Index - 1
                DataViewColor()
            End If
        Catch ex
        End Try
    End Sub

    Private Sub CodeLbl_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CInt(CType(sender, Label).Name.Substring(Len("CodeLbl")))

        ' DataView refreshes SelTxt1 from the clicked row before FunctionMenu(1) confirms it.
        SSt = Index - 1
        DataView()
        FunctionMenu(1)
    End Sub

    Private Sub Wnd_TksClassSearch_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel

        ' A standard wheel notch has Delta 120. Without Shift, 120 / 150 = 0.8, so Pt = 10 gives
        ' CInt(9.2) = 9, one row. With Shift, 120 / 15 = 8 rows. The result is clamped to
        ' 0..Maximum.
        If VScroll1.Visible = True Then
            If Key_Shift = 0 Then
                Pt = CInt(Pt - e.Delta / 150)
            Else
                Pt = CInt(Pt - e.Delta / 15)
            End If
            If Pt < 0 Then Pt = 0
            If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum

            VScroll1.Value = Pt
        End If
    End Sub

    ''' <summary>
    ''' The buttons map to OK (1), cancel (2), search (DBOpen), add (3) and clear (97).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        DBOpen()
        DataView()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        FunctionMenu(97)
    End Sub
End Class
