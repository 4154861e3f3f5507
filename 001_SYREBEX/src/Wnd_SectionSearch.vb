' Lets the user look up a row of the [Section] table, browse a 15-row page, and confirm one code
' as the dialog's result. DBOpen counts the matching rows, opens one OleDb reader and caches its
' first page into SectionData. DataView then draws the page that starts at row Pt, pulling more
' rows through DBRead as the page moves down. DataViewColor highlights row SSt of that page and
' copies it into SelTxt1/SelTxt2, which FunctionMenu(1) reads to fill Cfg.WinStr. Keys, the wheel
' and the scrollbar all move Pt or SSt and redraw, and any edit to the filter box forces a new
' query on Enter.
Imports System.Data.OleDb
Public Class Wnd_SectionSearch

    ''' <summary>
    ''' One cached table row; SectionName gets "(規定値)" appended when the row's Default column is 1.
    ''' </summary>
    Public Structure SectionSearchType
        ' 部門データ
        Public Code As String           ' コード
        Public SectionName As String    ' 部門名
    End Structure


    ' コントロール配列
    ' TextBox1
    ' CodeLbl1,NameLbl1&

    Dim DATALINEMAX As Integer = 15 ' 一覧の表示行数

    ''' <summary>
    ''' Bracketed so it can be concatenated straight into SQL text.
    ''' </summary>
    Dim TABLENAME As String = "[Section]"

    ' DB用
    Dim DBEnabled As Integer
    ''' <summary>
    ''' Number of the filter text box that has focus; it selects which TextBox(n) the keyboard
    ''' commands act on.
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' In practice the 0-based offset of the highlighted row within the visible page
    ''' (0..DATALINEMAX-1), not a table position.
    ''' </summary>
    Dim SSt As Integer              ' 一覧先頭位置
    ''' <summary>
    ''' In practice the index in SectionData of the first row shown on the page; it is kept equal to
    ''' VScroll1.Value.
    ''' </summary>
    Dim Pt As Integer               ' プログレスバーの現在位置
    ''' <summary>
    ''' -1 once the filter text changes, 0 after DBOpen; Enter re-queries while it is -1 and
    ''' confirms while it is 0.
    ''' </summary>
    Dim EditFlag As Integer         ' データ編集

    ''' <summary>
    ''' Modifier state left by the previous key event, so a key such as Up can see that Shift was
    ''' pressed before it.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer

    ''' <summary>
    ''' Text of the focused box when it gained focus; Escape compares against it to choose between
    ''' restoring the text and cancelling.
    ''' </summary>
    Dim TxtBeforeStr As String
    Dim wkBackColor As System.Drawing.Color

    Dim DataViewMode As Integer

    ''' <summary>
    ''' Set by the ShowDialog overload before Load; 0 hides the add button, and only 1 lets
    ''' FunctionMenu(3) open the add form.
    ''' </summary>
    Dim NewAddMode As Integer

    ''' <summary>
    ''' Fixed cache of 300001 entries, filled in table order by DBRead; only the first
    ''' SectionReadDataSize entries are valid.
    ''' </summary>
    Dim SectionData(300000) As SectionSearchType

    ''' <summary>
    ''' SectionReadDataSize counts rows cached so far; SectionDataSize is the COUNT(*) total for the
    ''' current filter.
    ''' </summary>
    Dim SectionReadDataSize As Long
    Dim SectionDataSize As Long

    ''' <summary>
    ''' Kept open between calls so rows can be fetched lazily while scrolling; DBRead, DBOpen and
    ''' FormClosing close it.
    ''' </summary>
    Dim DbReader As OleDbDataReader

    ''' <summary>
    ''' Stores the mode before the form loads, because Load calls Data_Init, which reads NewAddMode.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal p2 As Integer) As System.Windows.Forms.DialogResult
        NewAddMode = p2
        Return (ShowDialog(Owner))
    End Function

    ''' <summary>
    ''' Re-runs the query for the current filter and resets paging. It shows Panel1 as a busy
    ''' overlay while it works, closes any earlier reader, and caches the first page. It then sizes
    ''' the scrollbar from the count and returns with Pt and SSt at 0. Callers follow it with
    ''' DataView to paint the result.
    ''' </summary>
    Private Sub DBOpen()
        Dim i As Long
        Dim CmdText As String

        Dim cm As OleDbCommand
        Dim cm2 As OleDbCommand

        Panel1.Visible = True
        PB1.Visible = False
        Refresh()
        Application.DoEvents()

        ' On the first call no reader exists yet; the empty Catch absorbs that.
        Try
            DbReader.Close()
        Catch ex As Exception

        End Try

        SectionReadDataSize = 0
        SectionDataSize = 0

        Try

            ' Rows whose Index is '*' are always excluded; a non-empty TextBox1 adds an exact
            ' match on Code.
            CmdText = "[Index]<>'*'"
            If TextBox(1).Text.Length > 0 Then
                CmdText = GetSQLand(CmdText) & "([Code]=?)"
            End If

            ' The count is taken first so the scrollbar range and the empty-list case are known
            ' without reading every row. OleDb parameters are positional, so each command adds its
            ' own '?' value.
            cm2 = New OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & CmdText, Db)
            If TextBox(1).Text.Length > 0 Then cm2.Parameters.AddWithValue("Code", TextBox(1).Text)
            SectionDataSize = cm2.ExecuteScalar()


            cm = Db.CreateCommand()
            Dim sortname As String
            sortname = "CODEINDEX"

            cm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & CmdText & " ORDER BY [" & sortname & "]"
            If TextBox(1).Text.Length > 0 Then cm.Parameters.AddWithValue("Code", TextBox(1).Text)
            DbReader = cm.ExecuteReader()
            ' DBEnabled 0 marks the reader as live; the loop caches at most one page, because
            ' DBRead stops once the reader is exhausted.
            DBEnabled = 0
            For i = 0 To DATALINEMAX - 1
                DBRead()
            Next

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

        ' The scrollbar is shown only when the rows exceed one page; otherwise the keys and the
        ' wheel that check Visible do not scroll.
        Pt = 0
        If SectionDataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            ' Maximum is the last row index. Example: 40 rows gives Maximum 39. Dragging the bar
            ' stops at 25 (39 - 15 + 1), but PageDown and the wheel set Value directly up to 39.
            VScroll1.Maximum = SectionDataSize - 1
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If
        ' Setting Value can raise ValueChanged, which redraws with Pt 0.
        VScroll1.Value = Pt
        SSt = 0


        EditFlag = 0
        Panel1.Visible = False
    End Sub
    ''' <summary>
    ''' Appends the reader's next row to SectionData. When Read returns False it closes the reader
    ''' and sets DBEnabled to -1, so later calls do nothing. Errors are swallowed, which leaves the
    ''' cache at its current size.
    ''' </summary>
    Private Sub DBRead()

        If DBEnabled = 0 Then
            Try
                If DbReader.Read() Then
                    With SectionData(SectionReadDataSize)
                        .Code = SRtrim(DbReader("Code"))
                        .SectionName = SRtrim(DbReader("Name"))

                        ' Val turns a non-numeric Default value into 0, so only a value of 1 adds
                        ' the marker.
                        If Val(SRtrim(DbReader("Default"))) = 1 Then
                            .SectionName = .SectionName & "(規定値)"
                        End If
                    End With
                    SectionReadDataSize = SectionReadDataSize + 1
                Else
                    DbReader.Close()
                    DBEnabled = -1
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Paints DATALINEMAX label rows from SectionData starting at Pt, and fetches rows that are not
    ''' cached yet. Slots past the end of the data stay visible but blank. The selection texts are
    ''' cleared first so that DataViewColor refills them from the highlighted row.
    ''' </summary>
    Private Sub DataView()
        Dim i As Integer, n As Long

        Try
            If SectionDataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""

                Label20.Visible = True
                Label21.Visible = True
                For i = 1 To DATALINEMAX
                    CodeLbl(i).Visible = True
                    NameLbl(i).Visible = True

                    If Pt + i - 1 < SectionDataSize Then
                        ' Lazy fetch. Example: with Pt 20, i 1 and 15 rows cached, n runs 15..21,
                        ' so DBRead is called 7 times and index 20 exists before it is read.
                        If Pt + i > SectionReadDataSize Then
                            For n = SectionReadDataSize To Pt + i
                                DBRead()
                            Next
                        End If

                        CodeLbl(i).Text = SectionData(Pt + (i - 1)).Code
                        NameLbl(i).Text = SectionData(Pt + (i - 1)).SectionName
                    Else
                        CodeLbl(i).Text = ""
                        NameLbl(i).Text = ""
                    End If
                Next
            Else
                ' With no matches, SelTxt1 stays empty, so confirming only returns focus to the
                ' text box.
                SelTxt1.Text = ""
                SelTxt2.Text = "該当するデータがありません"

                Label20.Visible = False
                Label21.Visible = False


                For i = 1 To DATALINEMAX
                    CodeLbl(i).Visible = False
                    NameLbl(i).Visible = False
                Next
            End If
        Catch ex As Exception
        End Try

        DataViewColor()

    End Sub
    ''' <summary>
    ''' Shows slot SSt+1 in aqua on black and the others in black on white, and copies the
    ''' highlighted slot's code and name into SelTxt1/SelTxt2. A blank slot past the data gives an
    ''' empty SelTxt1, which FunctionMenu(1) refuses to confirm.
    ''' </summary>
    Private Sub DataViewColor()
        Dim i As Integer

        Try
            If SectionDataSize > 0 Then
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
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the window position to Cfg for the next Load, then releases the reader if it is still
    ''' open.
    ''' </summary>
    Private Sub Wnd_SectionSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            With Cfg
                .SectionSearchLeft = Me.Left
                .SectionSearchTop = Me.Top
            End With

            DbReader.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Central keyboard handler; KeyPreview is set in Load, so it runs before the focused text box.
    ''' </summary>
    Private Sub Wnd_SectionSearch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim CFlag As Integer
        CFlag = 0


        Select Case e.KeyCode
            Case Keys.Escape
                ' The first Escape undoes edits made since the box got focus; an Escape on
                ' unchanged text closes the dialog with Cancel.
                If TextBox(St).Text = TxtBeforeStr Then
                    FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If
            Case Keys.Up
                ' Shift+Up, where Shift came from the preceding key event, moves between filter
                ' boxes instead of the list.
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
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
                    CFlag = -1
                Else
                    If SSt < DATALINEMAX - 1 Then
                        SSt = SSt + 1
                        DataView()
                    ElseIf VScroll1.Visible And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                        Pt = Pt + 1
                        VScroll1.Value = Pt
                        TextBox(St).Focus()
                    End If
                End If
            Case Keys.Return
                If Key_Shift = 0 Then
                    ' Enter confirms the highlighted row unless the filter text changed since the
                    ' last query, in which case it runs the new query instead.
                    If EditFlag = 0 Then
                        FunctionMenu(1)
                    Else
                        DBOpen()
                        DataView()
                    End If
                Else
                    ' Shift+Enter moves focus to the previous box and wraps to TxtEnd; with only
                    ' box 1 configured, it stays on box 1.
                    St = St - 1
                    If St < TxtStart Then St = TxtEnd
                    TextBox(St).Focus()
                End If
            Case Keys.PageUp
                ' Clamped at 0. If Pt was already 0, Value does not change and no redraw happens.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0

                VScroll1.Value = Pt
                TextBox(St).Focus()

            Case Keys.PageDown
                If VScroll1.Visible Then
                    Pt = Pt + DATALINEMAX
                    ' Clamped to Maximum, so PageDown can place Pt past the last full page and
                    ' leave trailing slots blank.
                    If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()
            Case Keys.F1
                FunctionMenu(97)
            Case Keys.F2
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
                CFlag = -1
            Case Keys.F5
                DBOpen()
                DataView()
            Case Keys.F6
                FunctionMenu(3)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F8

            Case Keys.F9
                ' Ctrl+Shift+F9 recenters the window; plain F9 cancels like Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    CFlag = -1
                End If
        End Select

        ' The modifiers are re-derived from this event's KeyData so the next key sees them. CFlag
        ' -1 skips that step, so keys after a reference input are not treated as modified.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0

        If CFlag = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        End If

    End Sub
    ''' <summary>
    ''' 0 moves to the next filter box and 1 to the previous one, within TxtStart..TxtEnd; St
    ''' receives the result.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Select Case MoveKey
            Case 0  ' 下
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1  ' 上
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub


    ''' <summary>
    ''' Marks Enter and Escape characters handled after KeyDown has acted on them, so the focused
    ''' text box does not also process them.
    ''' </summary>
    Private Sub Wnd_SectionSearch_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If


    End Sub
    Private Sub RefarenceInput(ByVal Index As Integer)

        Try
            Select Case Index
                Case 1

            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the stored modifiers on release, so a released Shift no longer affects the next
    ''' key.
    ''' </summary>
    Private Sub Wnd_SectionSearch_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0         ' シフトキーはあとにする 
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0           ' ＡＬＴキーはあとにする 
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0          ' コントロールキーはあとにする 
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Places the window, wires the handlers for the numbered controls, sizes the busy overlay,
    ''' then loads data immediately or through Timer1, depending on Cfg.SearchWndRefreshMode.
    ''' </summary>
    Private Sub Wnd_SectionSearch_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim ii As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            ' A saved position of (0,0) is treated as never saved and the window is centred.
            If Cfg.SectionSearchLeft = 0 And Cfg.SectionSearchTop = 0 Then
                WindowSetCenter(Me)
            Else
                Me.Location = New Point(Cfg.SectionSearchLeft, Cfg.SectionSearchTop)
            End If
            WindowChkCenter(Me, 0)

            Icon = ProductMode_SetIcon()
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1          ' 初期入力
            '
            ' イベント(Change,GotFoucs,LostFocus)
            '
            Call SetWndTabs(Me)
            ' The numbered controls get their handlers here rather than through Handles clauses;
            ' each handler recovers the control's number from its Name.
            For i = TxtStart To TxtEnd
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next

            ' Code and name labels share the same handlers, so a click on either part of a row
            ' selects that row.
            For ii = 1 To DATALINEMAX
                ' イベント
                AddHandler CodeLbl(ii).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(ii).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(ii).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(ii).DoubleClick, AddressOf CodeLbl_DblClick
            Next

            ' Panel1 covers the whole form; DBOpen shows it during a query and hides it
            ' afterwards.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)

            PB1.Location = New Point(13, CInt(Me.Height / 2 - 13))
            PB1.Width = Panel1.Width - 51
            Label5.Location = New Point(CInt(Panel1.Width / 2 - Label5.Width / 2), PB1.Top - Label5.Height * 2)

            Panel1.Visible = True
            Data_Init()
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            TxtInitialize = 1
            Me.ActiveControl = TextBox(TxtInitialize)

            ' Mode 0 queries inside Load. Otherwise a 10 ms timer defers the query so the form can
            ' appear first with the overlay visible.
            If Cfg.SearchWndRefreshMode = 0 Then
                DBOpen()
                DataView()
            Else
                Timer1.Interval = 10
                Timer1.Enabled = True
            End If
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try


    End Sub
    ''' <summary>
    ''' Applies NewAddMode to the add button and resets the filter text and paging before the first
    ''' query.
    ''' </summary>
    Private Sub Data_Init()

        Try
            Select Case NewAddMode
                Case 0 ' 選択
                    Button4.Visible = False ' 新規追加
                Case Else
                    Button4.Visible = True
            End Select

            TextBox(1).Text = ""
            Pt = 0
            SSt = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs one command. 1 confirms the selection, 2 cancels, 3 opens the add form when NewAddMode
    ''' is 1, and 97 clears the filter and re-queries.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim i As Integer
        ' Created on every call and disposed at the end whatever the command, even though only
        ' command 3 shows it.
        Dim tFrm As New Wnd_Section

        Select Case Index
            Case 1 ' 決定
                ' The result is passed back through Cfg: WinStr(2) receives the code, and
                ' WinStr(1) receives that code's Index value from ToIndex.
                If SelTxt1.Text.Length > 0 Then
                    Cfg.WinStr(2) = SelTxt1.Text
                    Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If

            Case 2 ' 終了
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                If NewAddMode = 1 Then
                    ' On OK, the code in Cfg.WinStr(2) is converted to its Index and the search
                    ' dialog closes with OK; otherwise the list is re-queried and redrawn.
                    If tFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        DBOpen()
                        DataView()
                    End If
                End If
            Case 97 ' クリア
                ' Clearing the text raises TextChanged and sets EditFlag to -1; the following
                ' DBOpen resets it to 0.
                For i = TxtStart To TxtEnd
                    TextBox(i).Text = ""
                Next
                DBOpen()
                DataView()

                TextBox(St).Focus()

        End Select
        tFrm.Dispose()


    End Sub
    ''' <summary>
    ''' Looks up the first row whose Code matches and returns its Index column as text. It returns
    ''' "" when no row matches or the query fails.
    ''' </summary>
    Private Function ToIndex(ByVal Code As String)
        Dim ix As String
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader

        ix = "" ' Don't Change
        Try


            cm = Db.CreateCommand()
            cm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            cm.Parameters.AddWithValue("Code", Code)


            dr = cm.ExecuteReader()
            If dr.Read() Then
                ix = SRtrim(dr("Index"))
            End If
            dr.Close()


        Catch ex As Exception
        End Try

        Return ix

    End Function
    '
    '
    '
    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Resolves the numbered controls by name, so TextBox(1) finds the control named TextBox1.
        Return Me.Controls("TextBox" & index.ToString)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As Label
        Return Me.Controls("CodeLbl" & index.ToString)
    End Function
    Private Function NameLbl(ByVal index As Integer) As Label
        Return Me.Controls("NameLbl" & index.ToString)
    End Function
    ''' <summary>
    ''' Any edit marks the filter as changed, so the next Enter re-queries instead of confirming.
    ''' </summary>
    Private Sub TextBox_Change(sender As Object, e As EventArgs)
        Dim ctlname As String
        Dim index As Integer

        ctlname = CType(sender, TextBox).Name
        index = CType(ctlname.Substring("TextBox".Length, ctlname.Length - "TextBox".Length), Integer)

        Try
            Select Case index
                Case Else
                    EditFlag = -1
            End Select

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Highlights the focused box and selects its text. It makes this box the only tab stop and
    ''' records St for the keyboard commands.
    ''' </summary>
    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs)
        ' 現在のフォーカスを保存する
        Dim ctlname As String
        Dim index As Integer
        ctlname = CType(sender, TextBox).Name
        index = CType(ctlname.Substring("TextBox".Length, ctlname.Length - "TextBox".Length), Integer)

        Try

            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True

            ' The baseline text and colour are saved only when focus comes from a different box,
            ' so a programmatic refocus of the same box does not overwrite the Escape baseline
            ' with edited text.
            If St <> index Then
                TxtBeforeStr = TextBox(index).Text
                wkBackColor = TextBox(index).BackColor
            End If
            TextBox(index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))

            TextBox(index).SelectAll()
            St = index


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Restores the colour saved in GotFocus and removes the box from the tab order again.
    ''' </summary>
    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs)
        Dim ctlname As String
        Dim index As Integer
        ctlname = CType(sender, TextBox).Name
        index = CType(ctlname.Substring("TextBox".Length, ctlname.Length - "TextBox".Length), Integer)

        TextBox(index).BackColor = wkBackColor
        TextBox(index).TabStop = False
        Try
            Select Case index
                Case Else

            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Tab and Shift+Tab are handled here as moves between filter boxes, using the Shift state from
    ''' the previous key event.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Dim ctlname As String
        Dim index As Integer
        ctlname = CType(sender, TextBox).Name
        index = CType(ctlname.Substring("TextBox".Length, ctlname.Length - "TextBox".Length), Integer)

        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If

                Case Else

            End Select
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    '
    ' スクロールバー
    '
    Private Sub VScroll1_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs)

        Try
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub
    '
    ' データ読込み用タイマー
    '
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Disabled first so the deferred load runs only once.
            Timer1.Enabled = False
            DBOpen()
            DataView()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The single point where scrolling turns into a redraw: keys, the wheel and the scrollbar all
    ''' set Value, and this handler copies it into Pt.
    ''' </summary>
    Private Sub VScroll1_ValueChanged(sender As Object, e As System.EventArgs) Handles VScroll1.ValueChanged

        Try
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CodeLbl_Click(sender As Object, e As System.EventArgs)
        Dim ctlname As String
        Dim index As Integer

        ctlname = CType(sender, Label).Name
        ' "CodeLbl" and "NameLbl" are both seven characters long, so this substring yields the row
        ' number for either label; the string converts implicitly to Integer.
        index = ctlname.Substring("CodeLbl".Length, ctlname.Length - "CodeLbl".Length)

        Try

            System.Windows.Forms.Application.DoEvents()

            ' A click only moves the highlight within the current page, so a recolour is enough
            ' and no rows are fetched.
            If SSt <> index - 1 Then
                SSt = index - 1
                DataViewColor()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A double-click selects the row, redraws so SelTxt1 holds its code, then confirms.
    ''' </summary>
    Private Sub CodeLbl_DblClick(sender As Object, e As System.EventArgs)
        Dim ctlname As String
        Dim index As Integer

        ctlname = CType(sender, Label).Name
        index = ctlname.Substring("CodeLbl".Length, ctlname.Length - "CodeLbl".Length)

        SSt = index - 1
        DataView()
        FunctionMenu(1)

    End Sub

    Private Sub Wnd_SectionSearch_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible = True Then
            If Key_Shift = 0 Then
                ' With a standard notch Delta of 120, 120/150 gives 0.8 and the Integer assignment
                ' rounds, so Pt 10 becomes 9. With Shift, 120/15 moves 8 rows.
                Pt = Pt - (e.Delta / 150)
            Else
                Pt = Pt - (e.Delta / 15)
            End If

            If Pt < 0 Then Pt = 0
            If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum

            VScroll1.Value = Pt

        End If

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        ' Re-queries with the current filter, like F5.
        DBOpen()
        DataView()

    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        FunctionMenu(97)
    End Sub
End Class
