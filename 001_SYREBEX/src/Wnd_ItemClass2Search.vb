' Runs a modal search over the [ItemClass2] table in which three text fields (code, kana/name,
' ItemClass1 code) build a parameterized OLE DB query. The matching count sizes a scroll bar, and
' rows are pulled lazily from a data reader that stays open, filling a buffer as the 15-line
' window scrolls. DBOpen resets the buffer and reopens the reader, and DataView then reads ahead
' as needed and paints the lines, with DataViewColor marking the selected line and banding rows by
' ItemClass1. Keys, mouse and buttons route through FunctionMenu, which either returns the chosen
' code and its Index value in Cfg.WinStr(2) and Cfg.WinStr(1) with DialogResult OK, or returns
' Cancel. The shared state Pt (first visible row), SSt (selected line) and St (focused field) ties
' the handlers together, and assigning VScroll1.Value is the usual path to a redraw.
Imports System.Data.OleDb

Public Class Wnd_ItemClass2Search
    ''' <summary>
    ''' Number of visible result lines; the CodeLbl, NameLbl and DataLbl controls are numbered 1 to
    ''' this value, and it also sets how many rows DBOpen prefetches and the scroll bar's page size.
    ''' </summary>
    Dim DATALINEMAX As Integer = 15
    Dim TABLENAME As String = "[ItemClass2]"

    ''' <summary>
    ''' One buffered result row; ItemClass1 holds the resolved ItemClass1 name, not its code.
    ''' </summary>
    Structure ItemClass2SearchType
        Dim Code As String
        Dim ItemClass2Name As String
        Dim ItemClass1 As String
    End Structure

    ''' <summary>
    ''' Reader state read by DBRead: 0 while DbReader can still return rows, -1 once it has been
    ''' exhausted and closed.
    ''' </summary>
    Dim DBEnabled As Integer

    Dim St, SSt, Pt As Integer '開始点
    ''' <summary>
    ''' Field that last received focus; GotFocus compares against it so that refocusing the same
    ''' field keeps the saved revert text and original color.
    ''' </summary>
    Dim GotFocusSt As Integer

    ''' <summary>
    ''' EditFlag is -1 when a field changed since the last DBOpen, so Enter re-searches instead of
    ''' accepting; CEditFlag is -1 when the focused field was edited since it got focus.
    ''' </summary>
    Dim EditFlag As Integer
    Dim CEditFlag As Integer
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim wkBackColor As Color
    Dim DataViewMode As Integer
    Dim NewAddMode As Integer
    ''' <summary>
    ''' Row buffer indexed from 0 in query order; ItemClass2ReadDataSize counts filled entries and
    ''' ItemClass2DataSize is the total from the COUNT query.
    ''' </summary>
    Dim ItemClass2Data(300000) As ItemClass2SearchType
    Dim ItemClass2ReadDataSize As Long
    Dim ItemClass2DataSize As Long
    Dim DbReader As OleDbDataReader
    Dim _p3 As String
    Dim _p4 As String
    ''' <summary>
    ''' Stores the mode and initial filter texts before showing the form, because Load reads them
    ''' through Data_Init: p2 enables the new-entry button and action, p3 pre-fills the kana/name
    ''' field and p4 pre-fills the ItemClass1 code field.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, p3 As String, p4 As String) As System.Windows.Forms.DialogResult
        NewAddMode = p2
        _p3 = p3
        _p4 = p4
        Return Me.ShowDialog(Owner)
    End Function

    Private Sub DBOpen()
        ' Shows the full-form overlay panel during the query; Refresh and DoEvents let it paint
        ' before the blocking database calls.
        Panel1.Visible = True
        PB1.Visible = False
        Me.Refresh()
        Application.DoEvents()

        Dim DBcm1 As OleDbCommand
        Dim DBcm2 As OleDbCommand
        Dim ReadDataSize As Long
        Dim DBRowSort As String
        Dim WHERECODE As String
        Dim WHEREPARAMS As New List(Of String)
        ' A reader left open by an earlier search is closed first; on the first call DbReader is
        ' Nothing and the resulting exception is ignored.
        Try
            DbReader.Close()
        Catch ex As Exception
        End Try
        ItemClass2ReadDataSize = 0
        ItemClass2DataSize = 0
        Try
            ' Rows whose [Index] is '*' are always excluded; every other condition is appended
            ' onto GetSQLand's result for the clause built so far.
            WHERECODE = "[Index]<>'*'"
            If TextBox(1).Text.Length > 0 Then
                ' OLE DB parameters are positional, so values must be added to WHEREPARAMS in the
                ' same order as the ? markers appear.
                WHERECODE = GetSQLand(WHERECODE) & "([Code]=?)"
                WHEREPARAMS.Add(TextBox(1).Text)
            End If
            If TextBox(2).Text.Length > 0 Then
                ' The same %text% pattern is added twice, once for the Kana marker and once for
                ' the Name marker.
                WHERECODE = GetSQLand(WHERECODE) & "([Kana] LIKE ? OR [Name] LIKE ?)"
                WHEREPARAMS.Add("%" & TextBox(2).Text & "%")
                WHEREPARAMS.Add("%" & TextBox(2).Text & "%")
            End If
            ' The ItemClass1 filter is applied only when ItemClass1_ChkEnabled accepts the typed
            ' code; otherwise that field is ignored.
            If TextBox(3).Text.Length > 0 And ItemClass1_ChkEnabled(TextBox(3).Text) Then
                WHERECODE = GetSQLand(WHERECODE) & "([ItemClass1Code]=?)"
                WHEREPARAMS.Add(TextBox(3).Text)
            End If

            ' The count is taken with the same clause and parameters before the rows are read, so
            ' the scroll bar can span the full result while rows are still loaded lazily.
            DBcm2 = New OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & WHERECODE, Db)
            For Each WhereParam As String In WHEREPARAMS
                DBcm2.Parameters.AddWithValue("?", WhereParam)
            Next
            ItemClass2DataSize = DBcm2.ExecuteScalar
            DBcm1 = Db.CreateCommand()
            ' Sort mode follows the search-field mode: 0 (kana entry) sorts by Kana, any other
            ' value by VIEWINDEX.
            Select Case Cfg.ItemClass2SearchCodeMode
                Case 0
                    DBRowSort = "Kana"
                Case Else
                    DBRowSort = "VIEWINDEX"
            End Select
            DBcm1.CommandText = "SELECT * FROM " & TABLENAME & _
                                " WHERE " & WHERECODE & _
                                " ORDER BY [" & DBRowSort & "]"
            For Each WhereParam As String In WHEREPARAMS
                DBcm1.Parameters.AddWithValue("?", WhereParam)
            Next
            ' The reader is left open in DbReader so DBRead can continue from it later; only the
            ' first DATALINEMAX rows are read here.
            DbReader = DBcm1.ExecuteReader()
            DBEnabled = 0
            For ReadDataSize = 0 To DATALINEMAX - 1
                Call DBRead()
            Next
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

        Pt = 0
        ' The scroll bar appears only when results exceed one page. With 40 rows, Maximum is 39
        ' and LargeChange 15, so the top row the bar can reach is 39 - 15 + 1 = 25, showing rows
        ' 25 to 39.
        If ItemClass2DataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            VScroll1.Maximum = ItemClass2DataSize - 1
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If
        ' Assigning 0 raises ValueChanged only if the value was different, which is why callers
        ' follow DBOpen with an explicit DataView.
        VScroll1.Value = Pt

        SSt = 0

        ' Clearing EditFlag marks the results as current, so the next Enter accepts the selection
        ' instead of searching again.
        EditFlag = 0
        Panel1.Visible = False
    End Sub
    '*******************************************************************************
    '　機能：DB内データをBufに読込む
    '　引数：なし
    '　戻値：なし
    '*******************************************************************************
    Private Sub DBRead()
        ' Each call appends at most one row; once the reader is exhausted it is closed and
        ' DBEnabled is set to -1, so later calls do nothing. Read errors are ignored.
        If DBEnabled = 0 Then
            Try
                If DbReader.Read() = True Then
                    With ItemClass2Data(ItemClass2ReadDataSize)
                        .Code = SRtrim(DbReader.Item("Code"))
                        .ItemClass2Name = SRtrim(DbReader.Item("Name"))
                        ' The ItemClass1 code is turned into its display name here, at buffer
                        ' time.
                        .ItemClass1 = ItemClass1_GetName(SRtrim(DbReader.Item("ItemClass1Code")))
                    End With
                    ItemClass2ReadDataSize = ItemClass2ReadDataSize + 1
                Else
                    DbReader.Close()
                    DBEnabled = -1
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    '*******************************************************************************
    '　機能：画面に記録Dataを表示する
    '　引数：なし
    '　戻値：なし
    '*******************************************************************************
    Private Sub DataView()
        Dim ScrSetIndex As Integer
        Dim DataSearchIndex As Long
        Try
            If ItemClass2DataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label2.Visible = True
                Label20.Visible = True
                Label21.Visible = True
                For ScrSetIndex = 1 To DATALINEMAX
                    CodeLbl(ScrSetIndex).Visible = True
                    NameLbl(ScrSetIndex).Visible = True
                    DataLbl(ScrSetIndex).Visible = True
                    ' Result row for display line n is Pt + n - 1; lines beyond the total count
                    ' are blanked.
                    If Pt + ScrSetIndex - 1 < ItemClass2DataSize Then
                        If Pt + ScrSetIndex > ItemClass2ReadDataSize Then
                            For DataSearchIndex = ItemClass2ReadDataSize To Pt + ScrSetIndex
                                Call DBRead()
                            Next
                        End If
                        CodeLbl(ScrSetIndex).Text = ItemClass2Data(Pt + ScrSetIndex - 1).Code
                        NameLbl(ScrSetIndex).Text = ItemClass2Data(Pt + ScrSetIndex - 1).ItemClass2Name
                        DataLbl(ScrSetIndex).Text = ItemClass2Data(Pt + ScrSetIndex - 1).ItemClass1
                    Else
                        CodeLbl(ScrSetIndex).Text = ""
                        NameLbl(ScrSetIndex).Text = ""
                        DataLbl(ScrSetIndex).Text = ""
                    End If
                Next
            Else
                SelTxt1.Text = ""
                ' With no results the message reads that there is no matching data, and the header
                ' labels and all row labels are hidden.
                SelTxt2.Text = "該当するデータがありません"
                Label20.Visible = False
                Label21.Visible = False
                Label2.Visible = False
                For ScrSetIndex = 1 To DATALINEMAX
                    CodeLbl(ScrSetIndex).Visible = False
                    NameLbl(ScrSetIndex).Visible = False
                    DataLbl(ScrSetIndex).Visible = False
                Next
            End If
        Catch ex As Exception
        End Try
        ' Colors are applied after every redraw, which also refreshes SelTxt1 and SelTxt2 from the
        ' selected line.
        Call DataViewColor()
    End Sub
    Private Sub DataViewColor()
        Dim ScrSetIndex, ScrLineSideNo As Integer
        Dim Kb As String
        Kb = ""
        ScrLineSideNo = 0
        Try
            ' The selected line SSt + 1 is drawn aqua on black, and its code and name are copied
            ' to SelTxt1 and SelTxt2, which is what FunctionMenu(1) returns.
            If ItemClass2DataSize > 0 Then
                For ScrSetIndex = 1 To DATALINEMAX
                    If SSt + 1 = ScrSetIndex Then
                        CodeLbl(ScrSetIndex).ForeColor = Color.Aqua
                        CodeLbl(ScrSetIndex).BackColor = Color.Black
                        NameLbl(ScrSetIndex).ForeColor = Color.Aqua
                        NameLbl(ScrSetIndex).BackColor = Color.Black
                        DataLbl(ScrSetIndex).ForeColor = Color.Aqua
                        DataLbl(ScrSetIndex).BackColor = Color.Black
                        SelTxt1.Text = CodeLbl(ScrSetIndex).Text
                        SelTxt2.Text = NameLbl(ScrSetIndex).Text
                    Else
                        ' Banding switches color only when the ItemClass1 text differs from the
                        ' previous unselected line, so consecutive rows of one ItemClass1 share a
                        ' color. For example, with the texts A, A, B, B, the first two lines are
                        ' green on Honeydew and the last two black on white, because Kb starts
                        ' empty.
                        If Kb <> DataLbl(ScrSetIndex).Text Then
                            If ScrLineSideNo = 0 Then
                                ScrLineSideNo = 1
                            Else
                                ScrLineSideNo = 0
                            End If
                            Kb = DataLbl(ScrSetIndex).Text
                        End If
                        If ScrLineSideNo = 0 Then
                            CodeLbl(ScrSetIndex).ForeColor = Color.Black
                            CodeLbl(ScrSetIndex).BackColor = Color.White
                            NameLbl(ScrSetIndex).ForeColor = Color.Black
                            NameLbl(ScrSetIndex).BackColor = Color.White
                            DataLbl(ScrSetIndex).ForeColor = Color.Black
                            DataLbl(ScrSetIndex).BackColor = Color.White
                        Else
                            CodeLbl(ScrSetIndex).ForeColor = Color.Green
                            CodeLbl(ScrSetIndex).BackColor = Color.Honeydew
                            NameLbl(ScrSetIndex).ForeColor = Color.Green
                            NameLbl(ScrSetIndex).BackColor = Color.Honeydew
                            DataLbl(ScrSetIndex).ForeColor = Color.Green
                            DataLbl(ScrSetIndex).BackColor = Color.Honeydew
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_ItemClass2Search_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The window position is saved to Cfg so Load can restore it next time; the open
            ' reader is closed here.
            Cfg.ItemClass2SearchLeft = Me.Left
            Cfg.ItemClass2SearchTop = Me.Top
            DbReader.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handled at form level through KeyPreview. Key_Shift, Key_Alt and Key_Ctrl hold the modifiers
    ''' seen on the previous key event, so pressing Shift and then Up reaches the Up case with
    ''' Key_Shift = 1.
    ''' </summary>
    Private Sub Wnd_ItemClass2Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyActionEnd As Integer

        KeyActionEnd = 0
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape first restores the text the field had when it got focus; only when the
                ' text is already unchanged does it cancel the dialog.
                If TextBox(St).Text = TxtBeforeStr Then
                    Call FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If
            Case Keys.Up
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    If SSt > 0 Then
                        SSt = SSt - 1
                        Call DataView()
                    Else
                        ' At the top line, moving up scrolls the window by one row; assigning
                        ' VScroll1.Value raises ValueChanged, which sets Pt and redraws.
                        If VScroll1.Visible And VScroll1.Value > 0 Then
                            Pt = Pt - 1
                            VScroll1.Value = Pt
                            TextBox(St).Focus()
                        End If
                    End If
                End If

            Case Keys.Down
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(0)
                    TextBox(St).Focus()
                Else
                    If Key_Alt = 1 Then
                        Call RefarenceInput(St)
                        TextBox(St).Focus()
                        KeyActionEnd = -1
                    Else
                        If SSt < DATALINEMAX - 1 Then
                            SSt = SSt + 1
                            Call DataView()
                        Else
                            ' Scrolls down one row only while the top row is below the last full
                            ' page, that is Maximum - LargeChange + 1 (25 in the 40-row example).
                            If VScroll1.Visible And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                                Pt = Pt + 1
                                VScroll1.Value = Pt
                                TextBox(St).Focus()
                            End If
                        End If
                    End If
                End If

            Case Keys.Return
                If Key_Shift = 0 Then
                    ' Before Enter is acted on, an edited ItemClass1 field in kana mode
                    ' (ItemClass1SearchCodeMode 0) is replaced by the code ItemClass1_Search
                    ' returns.
                    If St = 3 Then
                        If CEditFlag Then
                            If Cfg.ItemClass1SearchCodeMode = 0 Then
                                TextBox(St).Text = ItemClass1_Search(Me, TextBox(St).Text)
                            End If
                        End If
                    End If
                    ' The first Enter after an edit runs the search, and the next Enter, with
                    ' EditFlag cleared by DBOpen, accepts the selected row.
                    If EditFlag = 0 Then
                        Call FunctionMenu(1)
                    Else
                        Call DBOpen()
                        Call DataView()
                    End If
                Else
                    ' Shift+Enter moves to the previous field and wraps from the first field to
                    ' the last.
                    St = St - 1
                    If St < TxtStart Then St = TxtEnd
                    TextBox(St).Focus()
                End If

            Case Keys.PageUp
                ' The page moves by one page and is clamped at 0; the redraw happens through
                ' ValueChanged only when the value actually changes.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt
                TextBox(St).Focus()

            Case Keys.PageDown
                If VScroll1.Visible Then
                    Pt = Pt + DATALINEMAX
                    ' Clamped to the scroll bar's Maximum rather than to the last full page.
                    If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()

            Case Keys.F1
                Call FunctionMenu(97)

            Case Keys.F2
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F3

            Case Keys.F4
                Call RefarenceInput(St)
                TextBox(St).Focus()
                KeyActionEnd = -1

            Case Keys.F5
                Call DBOpen()
                Call DataView()

            Case Keys.F6
                Call FunctionMenu(3)

            Case Keys.F7
                Call FunctionMenu(1)

            Case Keys.F8

            Case Keys.F9
                ' Ctrl+Shift+F9 recenters the window; F9 with any other combination cancels.
                If ((e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control) Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If

            Case Keys.End
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    KeyActionEnd = -1
                End If

        End Select

        ' Modifier flags are rebuilt from this event; after a reference dialog (KeyActionEnd = -1)
        ' they stay cleared so Alt or Shift are not treated as still held on return.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If KeyActionEnd = 0 Then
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

    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        ' When leaving an edited ItemClass1 field in kana mode, its text is first resolved to a
        ' code through ItemClass1_Search.
        If CEditFlag Then
            Select Case St
                Case 3
                    If Cfg.ItemClass1SearchCodeMode = 0 Then
                        TextBox(St).Text = ItemClass1_Search(Me, TextBox(St).Text)
                    End If
            End Select
        End If
        ' Direction 0 moves forward (Down, Tab) and 1 moves back (Up, Shift+Tab), within fields
        ' TxtStart to TxtEnd through CursorMove.
        Select Case MoveKey
            Case 0
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub
    Private Sub Wnd_ItemClass2Search_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the Enter and Escape characters so the text boxes do not receive them; KeyDown
        ' already acted on these keys.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only field 3 has a reference dialog. On OK, the chosen code is taken from Cfg.WinStr(2) and
    ''' the search is rerun; the dialog is disposed and the modifier flags cleared whatever the
    ''' outcome.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)

        Dim ItemClass1Search As New Wnd_ItemClass1Search
        Try
            Select Case Index
                Case 3
                    If ItemClass1Search.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                        Call DBOpen()
                        Call DataView()
                    End If
                    TextBox(Index).SelectAll()
            End Select
        Catch ex As Exception
        End Try
        ItemClass1Search.Dispose()
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub
    ''' <summary>
    ''' Refreshes the modifier flags from the released key's data, so letting go of Shift clears
    ''' Key_Shift before the next KeyDown.
    ''' </summary>
    Private Sub Wnd_ItemClass2Search_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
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

    Private Sub Wnd_ItemClass2Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ScrSetIndex As Integer
        Dim Index As Integer
        Try
            Cursor = Cursors.WaitCursor
            ' Restores the saved position; WindowChkCenter is then called on the form.
            Me.Location = New Point(Cfg.ItemClass2SearchLeft, Cfg.ItemClass2SearchTop)
            Call WindowChkCenter(Me, 0)
            Me.Icon = ProductMode_SetIcon()
            TxtStart = 1 : TxtEnd = 3
            TxtInitialize = 1
            Call SetWndTabs(Me)
            ' Controls are wired by name rather than as arrays; the handlers recover the number
            ' from each control's name.
            For Index = TxtStart To TxtEnd
                AddHandler TextBox(Index).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Index).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next
            ' All three label columns share the click handlers, which works because the prefixes
            ' CodeLbl, NameLbl and DataLbl are all seven characters long.
            For ScrSetIndex = 1 To DATALINEMAX
                AddHandler CodeLbl(ScrSetIndex).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(ScrSetIndex).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(ScrSetIndex).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(ScrSetIndex).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler DataLbl(ScrSetIndex).Click, AddressOf CodeLbl_Click
                AddHandler DataLbl(ScrSetIndex).DoubleClick, AddressOf CodeLbl_DblClick
            Next

            ' Panel1 is sized to cover the whole form so it can act as the busy overlay shown
            ' during DBOpen.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            Label5.Location = New Point(Panel1.Width / 2 - Label5.Width / 2, PB1.Top - Label5.Height * 2)
            Panel1.Visible = True

            ' Data_Init runs after the TextChanged handlers are attached, and it clears the edit
            ' flags after setting the texts, so the pre-filled filters do not count as pending
            ' edits.
            Call Data_Init()
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)
            Cursor = Cursors.Default
            Me.KeyPreview = True
            ' The starting field follows the search mode: code mode 1 starts in the code field and
            ' every other mode in the kana/name field.
            If Cfg.ItemClass2SearchCodeMode = 1 Then
                TxtInitialize = 1
            Else
                TxtInitialize = 2
            End If
            Call CodeModeView()
            Me.ActiveControl = TextBox(TxtInitialize)
            ' With refresh mode 0 the search runs inside Load; otherwise Timer1 starts it about 10
            ' ms later so the form appears first.
            If Cfg.SearchWndRefreshMode = 0 Then
                Call DBOpen()
                Call DataView()
            Else
                Timer1.Interval = 10
                Timer1.Enabled = True
            End If
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Sub Data_Init()
        Try
            ' The new-entry button is hidden for mode 0; FunctionMenu(3) acts only when the mode
            ' is exactly 1.
            Select Case NewAddMode
                Case 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select

            TextBox(1).Text = ""
            ' Field 2 takes the kana/name text passed as p3 and field 3 the ItemClass1 code passed
            ' as p4.
            TextBox(2).Text = _p3
            TextBox(3).Text = _p4
            EditFlag = 0
            CEditFlag = 0
            Pt = 0
            SSt = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CodeModeView()
        Try
            ' The label text switches between コード (code) with an aqua background and ﾌﾘｶﾞﾅ (kana
            ' reading) with a spring-green background, and St moves to the matching field.
            If Cfg.ItemClass2SearchCodeMode = 1 Then
                Label6.Text = "コード"
                Label6.BackColor = Color.Aqua
                St = 1
                TextBox(St).Focus()
            Else
                Label6.Text = "ﾌﾘｶﾞﾅ"
                Label6.BackColor = Color.SpringGreen
                St = 2
                TextBox(St).Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the mode label flips the mode and reruns the search, which also changes the sort
    ''' order in DBOpen between Kana and VIEWINDEX.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        If Cfg.ItemClass2SearchCodeMode = 1 Then
            Cfg.ItemClass2SearchCodeMode = 0
            TextBox(2).Focus()
        Else
            Cfg.ItemClass2SearchCodeMode = 1
            TextBox(1).Focus()
        End If
        Call CodeModeView()
        Call DBOpen()
        Call DataView()
    End Sub

    ''' <summary>
    ''' Index 1 accepts the selection, 2 cancels, 3 opens Wnd_ItemClass2 for a new entry and 97
    ''' clears every field and searches again. The editor form is created on every call and disposed
    ''' at the end.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim CodeWindow As New Wnd_ItemClass2
        Dim FunctionMenuIndex As Integer
        Select Case Index
            Case 1
                ' Accepting needs a selected code; the code goes to Cfg.WinStr(2) and its [Index]
                ' value, looked up by ToIndex, to Cfg.WinStr(1).
                If SelTxt1.Text.Length > 0 Then
                    Cfg.WinStr(2) = SelTxt1.Text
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
                    ' After the editor returns OK, whatever Cfg.WinStr(2) then holds is converted
                    ' and returned as the result; otherwise the search is rerun so the list
                    ' reflects the editor's changes.
                    If (CodeWindow.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        Call DBOpen()
                        Call DataView()
                    End If
                End If
            Case 97
                For FunctionMenuIndex = TxtStart To TxtEnd
                    TextBox(FunctionMenuIndex).Text = ""
                Next
                Call DBOpen()
                Call DataView()
                TextBox(St).Focus()
        End Select
        CodeWindow.Dispose()

    End Sub

    ''' <summary>
    ''' Looks up one row by code and returns its trimmed [Index] value, or an empty string when no
    ''' row matches, the code is Nothing or the query fails.
    ''' </summary>
    Private Function ToIndex(ByVal Code As String) As Object
        Dim DBcm2 As OleDbCommand
        Dim DbReader2 As OleDbDataReader
        Dim Kb As String

        Kb = ""
        Try
            DBcm2 = Db.CreateCommand()

            DBcm2.CommandText = "SELECT * FROM " & TABLENAME & _
                               " WHERE [Code]=?"
            DBcm2.Parameters.AddWithValue("?", If(Code, ""))
            DbReader2 = DBcm2.ExecuteReader()

            If DbReader2.Read() Then
                Kb = SRtrim(DbReader2.Item("Index"))
            End If
            DbReader2.Close()
        Catch ex As Exception
        End Try
        ToIndex = Kb
    End Function

    ''' <summary>
    ''' These four accessors resolve numbered controls by name among the form's direct controls, so
    ''' a field or line number must have a matching control such as TextBox3.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Return CType(Me.Controls("TextBox" & index.ToString), System.Windows.Forms.TextBox)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("CodeLbl" & index.ToString), System.Windows.Forms.Label)
    End Function
    Private Function NameLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("NameLbl" & index.ToString), System.Windows.Forms.Label)
    End Function
    Private Function DataLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("DataLbl" & index.ToString), System.Windows.Forms.Label)
    End Function

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        Try
            Select Case Index
                Case 3
                    ' Editing field 3 shows the resolved ItemClass1 name in RefTxt1 as the user
                    ' types.
                    RefTxt1.Text = ItemClass1_GetName(TextBox(Index).Text)
            End Select
            ' Every change marks the results stale (EditFlag) and the field as edited since focus
            ' (CEditFlag).
            EditFlag = -1
            CEditFlag = -1
        Catch ex As Exception
        End Try
    End Sub
    '********************************************************************************
    '　機能：TextBox変更処理
    '　引数：Index:コントロールインデックス
    '********************************************************************************

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        Try
            ' Only the focused box is a tab stop, because LostFocus clears the flag again; Tab
            ' itself is handled in PreviewKeyDown.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            Select Case Index
                Case 3
                    Call ItemClass1Set()
            End Select
            ' The revert text and the original back color are captured only when focus comes from
            ' a different field, so refocusing the same field does not record its highlight color
            ' as the original.
            If GotFocusSt <> Index Then
                TxtBeforeStr = TextBox(Index).Text
                wkBackColor = TextBox(Index).BackColor
            End If
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(&HF0, &HD0, &HF0))
            TextBox(Index).SelectAll()
            St = Index
            GotFocusSt = Index
            CEditFlag = 0
        Catch ex As Exception
        End Try
    End Sub
    '********************************************************************************
    '　機能：TextBoxフォーカス取得処理
    '********************************************************************************

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        ' Restores the color saved in GotFocus.
        TextBox(Index).BackColor = wkBackColor
        TextBox(Index).TabStop = False
        Try
            If CEditFlag Then
            End If
        Catch ex As Exception
        End Try
    End Sub
    '********************************************************************************
    '　機能：TextBoxフォーカス喪失処理
    '********************************************************************************

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        Try
            ' Tab is intercepted so that focus follows RefarenceCursorMove, which also resolves an
            ' edited ItemClass1 field before moving.
            Select Case e.KeyCode
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Else
                        Call RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
            End Select
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    '********************************************************************************
    '　機能：TextBoxキー入力
    '********************************************************************************

    Private Sub VScroll1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            ' Does the same as ValueChanged: takes the scroll position as the first visible row
            ' and redraws.
            Pt = VScroll1.Value
            Call DataView()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' The timer is one-shot: it is disabled before the search so it cannot fire again
            ' while the search runs.
            Timer1.Enabled = False
            Call DBOpen()
            Call DataView()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub VScroll1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            ' Central redraw path for scrolling: every change to VScroll1.Value, from the keys,
            ' the mouse wheel or the bar itself, sets Pt and redraws.
            Pt = VScroll1.Value
            Call DataView()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CodeLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.Label).Name.Substring("CodeLbl".Length, CType(sender, System.Windows.Forms.Label).Name.Length - "CodeLbl".Length))
        Try
            Application.DoEvents()
            ' A single click only moves the selection within the visible rows and recolors them,
            ' without reading any rows.
            If SSt <> Index - 1 Then
                SSt = Index - 1
                Call DataViewColor()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CodeLbl_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.Label).Name.Substring("CodeLbl".Length, CType(sender, System.Windows.Forms.Label).Name.Length - "CodeLbl".Length))

        ' A double-click selects the line, redraws it so SelTxt1 holds its code, then accepts it.
        SSt = Index - 1
        Call DataView()
        Call FunctionMenu(1)
    End Sub

    Private Sub Wnd_ItemClass2Search_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible Then
            If Key_Shift = 0 Then
                ' The division gives a fraction that is rounded when stored in Pt. A standard
                ' notch of 120 gives 0.8, moving one row (Pt 5 becomes 4); with Shift, 120 / 15
                ' moves 8 rows. The result is clamped to 0 and Maximum.
                Pt = Pt - e.Delta / 150
            Else
                Pt = Pt - e.Delta / 15
            End If
            If Pt < 0 Then Pt = 0
            If Pt > VScroll1.Maximum Then
                Pt = VScroll1.Maximum
            End If
            VScroll1.Value = Pt
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call DBOpen()
        Call DataView()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Focusing field 3 first lets GotFocus set St and the IME before the reference dialog
        ' opens.
        St = 3
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub
    Private Sub ItemClass1Set()
        ' The IME is off for code entry (mode 1) and set to half-width katakana for kana entry.
        If Cfg.ItemClass1SearchCodeMode = 1 Then
            TextBox(3).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(3).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
        End If
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Call FunctionMenu(97)
    End Sub
End Class
