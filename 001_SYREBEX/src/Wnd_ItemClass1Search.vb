' Runs a modal search over the ItemClass1 table, listing codes and names fifteen rows at a time so
' the user can return one code to the caller. DBOpen counts the rows that match the two filter
' boxes and opens a reader that stays open. DBRead pulls rows from that reader into a buffer only
' as DataView needs them. DataViewColor highlights the selected row and copies it into
' SelTxt1/SelTxt2. Pt (first row shown) and SSt (selected line on the page) are shared by the key,
' wheel, scroll and click handlers, and each handler that changes them calls DataView or sets
' VScroll1.Value. FunctionMenu(1) writes the chosen code and its Index to Cfg.WinStr(2) and
' Cfg.WinStr(1) and closes with OK.
Imports System.Data.OleDb

Public Class Wnd_ItemClass1Search

    ''' <summary>
    ''' Rows per page, which must match the CodeLbl1..CodeLbl15 and NameLbl1..NameLbl15 controls
    ''' looked up by name.
    ''' </summary>
    Private DATALINEMAX As Integer = 15

    Private TABLENAME As String = "[ItemClass1]"

    ''' <summary>
    ''' 0 while DbReader has rows left, -1 once DBRead has reached the end and closed it.
    ''' </summary>
    Private DBEnabled As Integer
    Private St As Integer
    Private GotFocusSt As Integer
    Private SSt As Integer
    Private Pt As Integer

    ''' <summary>
    ''' -1 after either filter box is edited and 0 after DBOpen, so Enter re-runs the search after
    ''' an edit and otherwise picks the highlighted row.
    ''' </summary>
    Private EditFlag As Integer

    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    Private TxtInitialize As Integer
    Private TxtStart As Integer
    Private TxtEnd As Integer
    ''' <summary>
    ''' Text of the focused box when it gained focus; Esc restores it, or cancels the dialog if
    ''' nothing changed.
    ''' </summary>
    Private TxtBeforeStr As String

    Private wkBackColor As System.Drawing.Color

    '呼びだし元のモード切替用、Form.ShowDialogを代行し、NewAddModeパラメータを設定後呼び出す
    Private DataViewMode As Integer

    ''' <summary>
    ''' Set through the ShowDialog overload. 0 hides Button4, and only 1 lets FunctionMenu(3) open
    ''' the add window.
    ''' </summary>
    Private NewAddMode As Integer
    ''' <summary>
    ''' Stores the mode and initial name filter before showing the form, because Data_Init reads
    ''' both during Load. Calling the inherited ShowDialog directly leaves NewAddMode at 0.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As String) As System.Windows.Forms.DialogResult
        NewAddMode = p2
        _p3 = p3
        Return Me.ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' Buffer for rows read so far, indexed 0..300000. ItemClass1ReadDataSize counts the filled
    ''' slots and ItemClass1DataSize is the COUNT(*) total.
    ''' </summary>
    Private ItemClass1Data(300000) As ItemClass1SearchType
    Private ItemClass1ReadDataSize As Long
    Private ItemClass1DataSize As Long

    Structure ItemClass1SearchType
        Dim Code As String
        Dim ItemClass1Name As String
    End Structure

    Private DbReader As OleDbDataReader

    Private Sub DBOpen()
        ' Panel1 covers the form while loading. Refresh and DoEvents paint it before the blocking
        ' query runs.
        Panel1.Visible = True
        PB1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Try
            ' Closes the reader from any earlier search; on the first call there is none, and the
            ' empty Catch absorbs that.
            DbReader.Close()
        Catch ex As Exception
        End Try

        ItemClass1ReadDataSize = 0
        ItemClass1DataSize = 0

        Try
            Dim I As Long
            Dim AddndSql As String
            Dim sqlParams As New List(Of String)

            ' The base condition drops rows whose Index is '*'; each non-empty box then adds one
            ' clause through GetSQLand.
            AddndSql = "[Index]<>'*'"
            If TextBox(1).Text.Length > 0 Then
                AddndSql = GetSQLand(AddndSql) & "([Code]=?)"
                ' OleDb binds "?" by position, so sqlParams must be filled in the same order as
                ' the placeholders. Example: Code "A1" and name "ab" give the parameters A1, %ab%,
                ' %ab%.
                sqlParams.Add(TextBox(1).Text)
            End If
            If TextBox(2).Text.Length > 0 Then
                AddndSql = GetSQLand(AddndSql) & "([Kana] LIKE ? OR [Name] LIKE ?)"
                sqlParams.Add("%" & TextBox(2).Text & "%")
                sqlParams.Add("%" & TextBox(2).Text & "%")
            End If

            Dim dbComm As OleDbCommand
            ' COUNT runs first so the scrollbar range and blank-row checks know the total before
            ' most rows are read.
            dbComm = New OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & AddndSql, Db)
            For Each sqlParam As String In sqlParams
                ' Each command gets its own copy of the parameter list, since a parameter object
                ' belongs to one command.
                dbComm.Parameters.AddWithValue("?", sqlParam)
            Next
            ItemClass1DataSize = CLng(dbComm.ExecuteScalar())

            Dim dbComm2 As OleDbCommand
            Dim sortstr As String
            Dim itempt As Integer
            dbComm2 = Db.CreateCommand()
            itempt = Cfg.ItemClass1SearchCodeMode
            ' Mode 0 (name search) sorts by Kana; any other mode sorts by CODEINDEX.
            Select Case itempt
                Case 0
                    sortstr = "Kana"
                Case Else
                    sortstr = "CODEINDEX"
            End Select
            dbComm2.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & AddndSql & " ORDER BY [" & sortstr & "]"
            For Each sqlParam As String In sqlParams
                dbComm2.Parameters.AddWithValue("?", sqlParam)
            Next
            ' The reader is left open after this method returns, so later DBRead calls can
            ' continue reading from it.
            DbReader = dbComm2.ExecuteReader()
            DBEnabled = 0

            ' Fills only the first page now; DataView reads further rows when scrolling reaches
            ' them.
            For I = 0 To DATALINEMAX - 1
                DBRead()
            Next

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

        ' A new search always starts at the top with the first line selected.
        Pt = 0
        If ItemClass1DataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            ' Maximum is the last row index. Dragging the bar stops at Maximum-LargeChange+1, so
            ' the last page stays full. PageDown and the wheel set Value up to Maximum, which leaves
            ' trailing rows blank. Example: with 40 rows, dragging reaches 25 and PageDown reaches
            ' 39.
            VScroll1.Maximum = ItemClass1DataSize - 1
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If
        ' When Value actually changes, ValueChanged calls DataView; callers still call DataView
        ' themselves for the case where it stays 0.
        VScroll1.Value = Pt

        SSt = 0


        EditFlag = 0

        Panel1.Visible = False
    End Sub
    ''' <summary>
    ''' Appends the next row at slot ItemClass1ReadDataSize. Once the reader is exhausted it does
    ''' nothing, so extra calls are harmless.
    ''' </summary>
    Private Sub DBRead()
        If DBEnabled = 0 Then
            Try
                If DbReader.Read Then
                    With ItemClass1Data(ItemClass1ReadDataSize)
                        .Code = SRtrim(DbReader("Code"))
                        .ItemClass1Name = SRtrim(DbReader("Name"))
                    End With
                    ItemClass1ReadDataSize = ItemClass1ReadDataSize + 1
                Else
                    DbReader.Close()
                    DBEnabled = -1
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub DataView()
        Dim I As Integer
        Dim J As Long

        Try
            If ItemClass1DataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label20.Visible = True
                Label21.Visible = True
                For I = 1 To DATALINEMAX
                    CodeLbl(I).Visible = True
                    NameLbl(I).Visible = True
                    If Pt + I - 1 < ItemClass1DataSize Then
                        If Pt + I > ItemClass1ReadDataSize Then
                            For J = ItemClass1ReadDataSize To Pt + I
                                DBRead()
                            Next
                        End If
                        CodeLbl(I).Text = ItemClass1Data(Pt + I - 1).Code
                        NameLbl(I).Text = ItemClass1Data(Pt + I - 1).ItemClass1Name
                    Else
                        CodeLbl(I).Text = ""
                        NameLbl(I).Text = ""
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
                Next
            End If
        Catch ex As Exception
        End Try

        DataViewColor()
    End Sub
    ''' <summary>
    ''' Colours line SSt+1 and copies its text into SelTxt1/SelTxt2. If that line is blank, SelTxt1
    ''' is empty and FunctionMenu(1) only refocuses.
    ''' </summary>
    Private Sub DataViewColor()
        Dim I As Integer

        Try
            If ItemClass1DataSize > 0 Then
                For I = 1 To DATALINEMAX
                    If SSt + 1 = I Then
                        CodeLbl(I).ForeColor = System.Drawing.Color.Aqua
                        CodeLbl(I).BackColor = System.Drawing.Color.Black
                        NameLbl(I).ForeColor = System.Drawing.Color.Aqua
                        NameLbl(I).BackColor = System.Drawing.Color.Black
                        SelTxt1.Text = CodeLbl(I).Text
                        SelTxt2.Text = NameLbl(I).Text
                    Else
                        CodeLbl(I).ForeColor = System.Drawing.Color.Black
                        CodeLbl(I).BackColor = System.Drawing.Color.White
                        NameLbl(I).ForeColor = System.Drawing.Color.Black
                        NameLbl(I).BackColor = System.Drawing.Color.White
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Wnd_ItemClass1Search_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Saves the position that Load restores. The Try also covers the case where no reader
            ' was ever opened.
            Cfg.ItemClass1SearchLeft = Me.Left
            Cfg.ItemClass1SearchTop = Me.Top
            DbReader.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_ItemClass1Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim NotKeyShiftFlag As Integer

        NotKeyShiftFlag = 0

        Select Case e.KeyCode
            Case Windows.Forms.Keys.Escape
                ' Esc first undoes the edit to the focused box; a second Esc, with the text now
                ' equal to TxtBeforeStr, cancels the dialog.
                If TextBox(St).Text = TxtBeforeStr Then
                    FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If
            Case Windows.Forms.Keys.Up
13:
                ' Key_Shift holds the modifiers of the previous key event. Pressing Shift alone
                ' sets it, so Shift+Up moves between boxes instead of rows.
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                ElseIf SSt > 0 Then
                    SSt = SSt - 1
                    DataView()
                ElseIf VScroll1.Visible And VScroll1.Value > 0 Then
                    Pt = Pt - 1
                    VScroll1.Value = Pt
                    TextBox(St).Focus()
                End If
            Case Windows.Forms.Keys.Down
14:
                If Key_Shift = 1 Then
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                ElseIf Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    NotKeyShiftFlag = -1
                ElseIf SSt < DATALINEMAX - 1 Then
                    SSt = SSt + 1
                    DataView()
                ElseIf VScroll1.Visible And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                    Pt = Pt + 1
                    VScroll1.Value = Pt
                    TextBox(St).Focus()
                End If
            Case Windows.Forms.Keys.Return
15:
                ' Enter picks the highlighted row unless a box was edited since the last search,
                ' in which case it searches again.
                If Key_Shift = 0 Then
                    If EditFlag = 0 Then
                        FunctionMenu(1)
                    Else
                        DBOpen()
                        DataView()
                    End If
                Else
                    ' Shift+Enter steps backwards through the boxes and wraps: with boxes 1..2,
                    ' St=1 becomes 0, which is below TxtStart, so it becomes 2.
                    St = St - 1
                    If St < TxtStart Then
                        St = TxtEnd
                    End If
                    TextBox(St).Focus()
                End If
            Case Windows.Forms.Keys.PageUp
16:
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt
                TextBox(St).Focus()
            Case Windows.Forms.Keys.PageDown
17:
                If VScroll1.Visible Then
                    Pt = Pt + DATALINEMAX
                    If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()
            Case Windows.Forms.Keys.F1
18:
                FunctionMenu(97)
            Case Windows.Forms.Keys.F2
                ' F2 toggles between selecting all the text and putting the caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Windows.Forms.Keys.F3
19:
            Case Windows.Forms.Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                NotKeyShiftFlag = -1
            Case Windows.Forms.Keys.F5
20:
                DBOpen()
                DataView()
            Case Windows.Forms.Keys.F6
21:
                FunctionMenu(3)
            Case Windows.Forms.Keys.F7
22:
                FunctionMenu(1)
            Case Windows.Forms.Keys.F8
23:
            Case Windows.Forms.Keys.F9
24:
                ' Ctrl+Shift+F9 recentres the window; plain F9 cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Windows.Forms.Keys.End
25:
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    NotKeyShiftFlag = -1
                End If
        End Select

        ' Recomputes the modifier flags after acting on the key. Handlers that set NotKeyShiftFlag
        ' leave all flags cleared, so a held modifier does not apply to the next key.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0

        If NotKeyShiftFlag = 0 Then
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
    ''' 0 and 1 select the two CursorMove directions; Tab and Down use 0, and Shift+Tab and Shift+Up
    ''' use 1. St is kept within TxtStart..TxtEnd.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Select Case MoveKey
            Case 0
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub
    Private Sub Wnd_ItemClass1Search_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the character events for Enter and Esc, which KeyDown has already handled
        ' through KeyPreview.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(27) Then
            e.Handled = True
        End If
    End Sub
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Releasing a key resets the flags to the modifiers still in e.KeyData, so Key_Shift clears
    ''' when Shift is released.
    ''' </summary>
    Private Sub Wnd_ItemClass1Search_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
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

    Private Sub Wnd_ItemClass1Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Restores the saved position, then passes the form to WindowChkCenter.
            Me.Location = New Point(Cfg.ItemClass1SearchLeft, Cfg.ItemClass1SearchTop)
            WindowChkCenter(Me, 0)
            Me.Icon = ProductMode_SetIcon()

            ' The two filter boxes are TextBox1 (code) and TextBox2 (name/kana); St and the cursor
            ' moves stay inside this range.
            TxtStart = 1
            TxtEnd = 2
            TxtInitialize = 1

            SetWndTabs(Me)
            For I = TxtStart To TxtEnd
                AddHandler TextBox(I).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(I).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(I).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(I).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next

            For I = 1 To DATALINEMAX
                AddHandler CodeLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(I).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(I).DoubleClick, AddressOf CodeLbl_DblClick
            Next

            ' Makes Panel1 cover the whole form and places PB1 at mid-height with Label5 centred
            ' above it.
            Panel1.Size = Me.Size
            Panel1.Location = New System.Drawing.Point(0, 0)
            PB1.Location = New System.Drawing.Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            Label5.Location = New System.Drawing.Point((Panel1.Width / 2) - (Label5.Width / 2), PB1.Top - Label5.Height * 2)
            Panel1.Visible = True

            Data_Init()

            WindowExitDisable(Me)

            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            ' Lets the form's KeyDown see keys typed into the text boxes before the boxes handle
            ' them.
            Me.KeyPreview = True

17:
            ' Code mode starts in the code box; otherwise the name box is focused.
            If Cfg.ItemClass1SearchCodeMode = 1 Then
                TxtInitialize = 1
            Else
                TxtInitialize = 2
            End If
            CodeModeView()
            Me.ActiveControl = TextBox(TxtInitialize)
            ' With a non-zero refresh mode, the first search waits for Timer1, so the form can
            ' appear before the query runs.
            If Cfg.SearchWndRefreshMode = 0 Then
                DBOpen()
                DataView()
            Else
                Me.Timer1.Interval = 10
                Me.Timer1.Enabled = True
            End If

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    Private Sub Data_Init()
        Try
            Select Case NewAddMode
                Case 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select

            TextBox(1).Text = ""
            ' Putting _p3 into the name box raises TextChanged and sets EditFlag, but the DBOpen
            ' that follows Load resets it.
            TextBox(2).Text = _p3

            Pt = 0
            SSt = 0

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows which mode is active on Label6 and focuses the matching box, which also sets St
    ''' through TextBox_GotFocus.
    ''' </summary>
    Private Sub CodeModeView()
        Try
            If Cfg.ItemClass1SearchCodeMode = 1 Then
                Label6.Text = "コード"
                Label6.BackColor = System.Drawing.Color.Aqua
                St = 1
                TextBox(St).Focus()
            Else
                Label6.Text = "ﾌﾘｶﾞﾅ"
                Label6.BackColor = System.Drawing.Color.SpringGreen
                St = 2
                TextBox(St).Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles between code and name mode and searches again, because the sort column in DBOpen
    ''' depends on the mode.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        If Cfg.ItemClass1SearchCodeMode = 1 Then
            Cfg.ItemClass1SearchCodeMode = 0
            TextBox(2).Focus()
        Else
            Cfg.ItemClass1SearchCodeMode = 1
            TextBox(1).Focus()
        End If
        CodeModeView()
        DBOpen()
        DataView()
    End Sub
    ''' <summary>
    ''' 1 returns the highlighted code, 2 cancels, 3 opens the add window and 97 clears both
    ''' filters. A Wnd_ItemClass1 is created on every call and disposed at the end.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim wnd As New Wnd_ItemClass1
        Dim I As Integer

        Select Case Index
            Case 1
                If SelTxt1.Text.Length > 0 Then
                    Cfg.WinStr(2) = SelTxt1.Text
                    ' The caller gets the code in WinStr(2) and its Index column, looked up again
                    ' by code, in WinStr(1).
                    Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                If NewAddMode = 1 Then
                    If wnd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' After the add window returns OK, the Index is looked up for whatever
                        ' code Cfg.WinStr(2) then holds.
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        ' On cancel the list is reloaded so it shows any rows added or changed in
                        ' the add window.
                        DBOpen()
                        DataView()
                    End If
                End If
            Case 97
                For I = TxtStart To TxtEnd
                    TextBox(I).Text = ""
                Next
                DBOpen()
                DataView()
                TextBox(St).Focus()
        End Select
        wnd.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the Index column of the first row with this code, or "" when no row matches or the
    ''' query fails. A Nothing code is searched as "".
    ''' </summary>
    Private Function ToIndex(ByVal Code As String)
        Dim ret As String

        Try
            ret = ""

            Dim dbComm As OleDbCommand
            Dim dbReader As OleDbDataReader

            dbComm = Db.CreateCommand()
            dbComm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            dbComm.Parameters.AddWithValue("?", If(Code, ""))
            dbReader = dbComm.ExecuteReader()
            If dbReader.Read Then
                ret = SRtrim(dbReader("Index"))
            End If
            dbReader.Close()

        Catch ex As Exception
        End Try

        ToIndex = ret
    End Function

    ''' <summary>
    ''' Looks up controls by name, so TextBox1, TextBox2 and the label arrays must be direct
    ''' children of the form.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        TextBox = Me.Controls("TextBox" + index.ToString)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As Label
        CodeLbl = Me.Controls("CodeLbl" + index.ToString)
    End Function
    Private Function NameLbl(ByVal index As Integer) As Label
        NameLbl = Me.Controls("NameLbl" + index.ToString)
    End Function
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, TextBox).Name
        ' Turns a name such as "TextBox2" into 2 by dropping the 7-character prefix and converting
        ' the rest implicitly.
        Dim index As Integer = wkstr.Substring("TextBox".Length, wkstr.Length - "TextBox".Length)
        Try
            Select Case index
                Case Else
                    EditFlag = -1
            End Select
        Catch ex As Exception
        End Try

    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, TextBox).Name
        Dim index As Integer = wkstr.Substring("TextBox".Length, wkstr.Length - "TextBox".Length)
        Try
            ' Only the focused box keeps a tab stop; LostFocus removes it, and Tab itself is
            ' handled in PreviewKeyDown.
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True
            ' Saves text and colour only when focus comes from another box, as GotFocusSt still
            ' names the previous one. Refocusing the same box, as the key handlers do, keeps the
            ' text Esc reverts to.
            If GotFocusSt <> index Then
                TxtBeforeStr = TextBox(index).Text
                wkBackColor = TextBox(index).BackColor
            End If
            ' The focus colour is built with RGB, which packs a Win32 colour value, and FromWin32
            ' turns that back into a Color.
            TextBox(index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(index).SelectAll()
            St = index
            GotFocusSt = index
        Catch ex As Exception
        End Try

    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, TextBox).Name
        Dim index As Integer = wkstr.Substring("TextBox".Length, wkstr.Length - "TextBox".Length)
        ' Restores the colour saved in GotFocus.
        TextBox(index).BackColor = wkBackColor
        TextBox(index).TabStop = False
        Try
            Select Case index
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim wkstr As String = CType(sender, TextBox).Name
        Dim index As Integer = wkstr.Substring("TextBox".Length, wkstr.Length - "TextBox".Length)
        Try
            Select Case e.KeyCode
                ' Tab and Shift+Tab go through RefarenceCursorMove, so focus cycles only between
                ' the filter boxes.
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
            End Select
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Disabled first so the deferred search from Load runs once.
            Me.Timer1.Enabled = False
            DBOpen()
            DataView()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Every change to VScroll1.Value, whether from dragging, keys or the wheel, ends up here and
    ''' redraws from the new Pt.
    ''' </summary>
    Private Sub VScroll1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CodeLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, Label).Name
        ' Also handles NameLbl clicks. "NameLbl" is 7 characters like "CodeLbl", so "NameLbl3"
        ' also gives 3.
        Dim index As Integer = wkstr.Substring("CodeLbl".Length, wkstr.Length - "CodeLbl".Length)

        Try
            Application.DoEvents()
            ' Only the highlight moves within the page, so DataViewColor is enough and the rows
            ' are not reloaded.
            If SSt <> index - 1 Then
                SSt = index - 1
                DataViewColor()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CodeLbl_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkstr As String = CType(sender, Label).Name
        Dim index As Integer = wkstr.Substring("CodeLbl".Length, wkstr.Length - "CodeLbl".Length)

        ' Double-click selects the line and returns it immediately.
        SSt = index - 1
        DataView()
        FunctionMenu(1)
    End Sub
    Private Sub Wnd_ItemClass1Search_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible Then
            If Key_Shift = 0 Then
                ' Wheel steps are converted to rows. Example: a delta of 120 moves Pt by 0.8,
                ' which CInt rounds to 1 row; with Shift it moves 8 rows. Pt is then clamped to
                ' 0..Maximum.
                Pt = CInt(Pt - e.Delta / 150)
            Else
                Pt = CInt(Pt - e.Delta / 15)
            End If

            If Pt < 0 Then Pt = 0
            If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
            VScroll1.Value = Pt
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Re-runs the search with the current filters and returns to the top of the list.
        DBOpen()
        DataView()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(3)
    End Sub
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        FunctionMenu(97)
    End Sub
    ''' <summary>
    ''' Initial name filter passed through the ShowDialog overload and put into TextBox2 by
    ''' Data_Init.
    ''' </summary>
    Private _p3 As String
End Class
