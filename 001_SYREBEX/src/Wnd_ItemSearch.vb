''' <summary>
''' Modal item picker that filters the [Item] table by code, kana or name text and two class codes,
''' shows the matches 15 rows at a time, and returns the chosen code to the caller. ShowDialog
''' stores the caller's options, Load wires the handlers and runs the first query, DBOpen counts the
''' matches and opens a reader, and DataView pulls rows from that reader into ItemData only as
''' scrolling reaches them before DataViewColor paints the selection. Pt (first visible record), SSt
''' (selected row within the page), St (focused filter box) and the EditFlag pair are shared by
''' every key, mouse and button handler. The result leaves through Cfg.WinStr(2) and Cfg.WinStr(1)
''' together with DialogResult OK.
''' </summary>
Public Class Wnd_ItemSearch
    '-------------------------------------------------------------------------------
    '   データ入力中インターフェース
    '-------------------------------------------------------------------------------
    '   フィールド定数
    Dim DATALINEMAX As Integer = 15
    Dim TABLENAME As String = "[Item]"
    '   データベース処理
    Dim DBEnabled As Integer
    '   データ処理
    Dim St As Integer
    ''' <summary>
    ''' Index of the box that last received focus. TextBox_GotFocus compares against it so that
    ''' refocusing the same box does not overwrite TxtBeforeStr or wkBackColor.
    ''' </summary>
    Dim GotFocusSt As Integer
    ''' <summary>
    ''' Selected row within the visible page, 0 to DATALINEMAX-1; the absolute record is Pt + SSt.
    ''' </summary>
    Dim SSt As Integer
    ''' <summary>
    ''' Index in ItemData of the first visible row, kept equal to VScroll1.Value, whose ValueChanged
    ''' handler redraws.
    ''' </summary>
    Dim Pt As Integer
    ''' <summary>
    ''' Set to -1 after any filter text changes and reset to 0 by DBOpen. Enter requeries while it
    ''' is nonzero and confirms the selection once it is 0.
    ''' </summary>
    Dim EditFlag As Integer
    ''' <summary>
    ''' Set to -1 by an edit made since the current box gained focus, which GotFocus resets. It
    ''' decides whether leaving a class box runs the class search first.
    ''' </summary>
    Dim CEditFlag As Integer
    '   キー処理
    Dim Key_Shift As Integer
    ''' <summary>
    ''' Modifier flags from the previous key event. KeyDown and KeyUp record them from e.KeyData, so
    ''' a Shift pressed on its own sets Key_Shift before the arrow, Tab or Enter that follows reads
    ''' it.
    ''' </summary>
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    '   テキストボックス処理
    Dim TxtInitialize As Integer
    ''' <summary>
    ''' Range of filter boxes used for cursor wrap, handler wiring and clearing; Load sets it to 1
    ''' through 4.
    ''' </summary>
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    ''' <summary>
    ''' Text of the focused box as it was on entry, restored by Escape and by a completed barcode
    ''' scan.
    ''' </summary>
    Dim TxtBeforeStr As String
    ''' <summary>
    ''' Background of the focused box before the highlight, put back in LostFocus.
    ''' </summary>
    Dim wkBackColor As System.Drawing.Color
    'テキストボックス処理：変数
    Dim DataViewMode As Integer
    ''' <summary>
    ''' Caller's option from ShowDialog: any nonzero value shows Button4, but only 1 lets
    ''' FunctionMenu(3) open the new-item form.
    ''' </summary>
    Dim NewAddMode As Integer
    'データ格納構造体
    Structure ItemSearchType
        ''' <summary>
        ''' One list row as displayed. Class names are stored in narrow width and the price is
        ''' already formatted, so DataView only copies strings.
        ''' </summary>
        Dim Code As String
        Dim ItemName As String
        Dim ItemClass1 As String
        Dim ItemClass2 As String
        Dim Tanka As String
    End Structure
    ''' <summary>
    ''' Cache of the rows read so far, filled front to back by DBRead. It has 300,001 slots, and a
    ''' write past them throws inside DBRead's Catch, so later rows stay unread.
    ''' </summary>
    Dim ItemData(300000) As ItemSearchType
    ''' <summary>
    ''' Count of rows actually stored in ItemData. It grows only through DBRead and is reset by
    ''' DBOpen.
    ''' </summary>
    Dim ItemReadDataSize As Long
    ''' <summary>
    ''' Total matches from the COUNT query. It sizes the scrollbar and decides which row labels get
    ''' text.
    ''' </summary>
    Dim ItemDataSize As Long
    ''' <summary>
    ''' Open reader over the current query, shared by DBOpen and DBRead so that rows are fetched
    ''' lazily; DBOpen and FormClosing close it.
    ''' </summary>
    Dim DbReader As OleDb.OleDbDataReader
    ''' <summary>
    ''' Digits typed in a row with no other character between them (see KeyPress). It is cleared on
    ''' focus changes and in FunctionMenu so ordinary typing and scans do not merge.
    ''' </summary>
    Dim BarScanBuffer As String = ""
    ''' <summary>
    ''' データ入力中フォーム（モーダルで表示）
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
                             ByVal p2 As Integer, _
                             ByVal p3 As String, t4 As Integer) As System.Windows.Forms.DialogResult
        ' The options are stored before MyBase.ShowDialog because Load, which reads them, runs
        ' inside that call. p3 becomes the initial kana/name filter and t4 chooses which Tanka
        ' column is shown.
        NewAddMode = p2
        _p3 = p3
        _TankaMode = t4
        Return MyBase.ShowDialog(Owner)
    End Function
    Private _p3 As String
    Private _TankaMode As Integer

    '   現在のデータベースの条件に該当するレコードを取得し、一覧表示する
    '   ・データを取得する
    '--------------------------------------------------------------
    Private Sub DBOpen()
        ' Rebuilds the query from the four filter boxes, counts the matches, opens a reader
        ' ordered by Kana (code mode 0) or VIEWINDEX, pre-reads one page and resets paging to the
        ' top. Every caller here follows it with DataView to show the result.
        Dim N As Long
        Dim OrderKey As String
        Dim wkSQLstr As String
        Dim wkParams As New List(Of String)
        ' Panel1 covers the form as a busy overlay; Refresh and DoEvents paint it before the
        ' queries block the UI thread.
        Panel1.Visible = True
        PB1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ' Closes the previous query's reader. On the first call DbReader is Nothing and the empty
        ' Catch absorbs the error.
        Try
            DbReader.Close()
        Catch ex As Exception

        End Try
        Dim dbCommandCount As System.Data.OleDb.OleDbCommand
        Dim dbCommand As System.Data.OleDb.OleDbCommand
        ItemReadDataSize = 0
        ItemDataSize = 0
        Try
            ' Base condition that excludes rows whose Index is '*'; each filter is appended after
            ' it through GetSQLand.
            wkSQLstr = "[Index]<>'*'"
            ' OleDb parameters are positional, so wkParams must be filled in the same order as the
            ' ? marks appear. The same list is bound to both the COUNT and the SELECT.
            If TextBox(1).Text.Length > 0 Then
                wkSQLstr = GetSQLand(wkSQLstr) & "([Code]=?)"
                wkParams.Add(TextBox(1).Text)
            End If
            If TextBox(2).Text.Length > 0 Then
                ' The text is matched as a substring of either column, so the value is added
                ' twice, once per ?. Example: typing ABC binds %ABC% to both [Kana] and [Name].
                wkSQLstr = GetSQLand(wkSQLstr) & "([Kana] LIKE ? OR [Name] LIKE ?)"
                wkParams.Add("%" & TextBox(2).Text & "%")
                wkParams.Add("%" & TextBox(2).Text & "%")
            End If
            ' And (not AndAlso) calls ItemClass1_ChkEnabled even for an empty box. The class
            ' filter is applied only when that check accepts the code; otherwise the box is
            ' ignored rather than matching no rows.
            If TextBox(3).Text.Length > 0 And ItemClass1_ChkEnabled(TextBox(3).Text) Then
                wkSQLstr = GetSQLand(wkSQLstr) & "([ItemClass1Code]=?)"
                wkParams.Add(TextBox(3).Text)
            End If
            If TextBox(4).Text.Length > 0 And ItemClass2_ChkEnabled(TextBox(4).Text) Then
                wkSQLstr = GetSQLand(wkSQLstr) & "([ItemClass2Code]=?)"
                wkParams.Add(TextBox(4).Text)
            End If
            dbCommandCount = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & wkSQLstr, Db)
            For Each wkParam As String In wkParams
                dbCommandCount.Parameters.AddWithValue("?", wkParam)
            Next
            ' The separate COUNT lets the scrollbar be sized before any row is read.
            ItemDataSize = dbCommandCount.ExecuteScalar()
            dbCommand = Db.CreateCommand()
            ' Code mode 0 sorts by kana; any other mode sorts by the VIEWINDEX column.
            Select Case Cfg.ItemSearchCodeMode
                Case 0 : OrderKey = "Kana"
                Case Else : OrderKey = "VIEWINDEX"
            End Select
            dbCommand.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & wkSQLstr & " ORDER BY [" & OrderKey & "]"
            For Each wkParam As String In wkParams
                dbCommand.Parameters.AddWithValue("?", wkParam)
            Next
            DbReader = dbCommand.ExecuteReader()

            ' Marks the new reader as live and reads the first page. If fewer rows match, DBRead
            ' closes the reader and the remaining calls return at once.
            DBEnabled = 0
            For N = 0 To DATALINEMAX - 1
                DBRead()
            Next
        Catch ex As Exception
            ' On failure only an attached debugger stops. Otherwise execution continues with the
            ' counts as far as they got, so the list may come out empty.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
        Pt = 0
        ' The scrollbar is shown only when the matches exceed one page; with 15 or fewer
        ' everything fits.
        If ItemDataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            ' With LargeChange = DATALINEMAX, dragging the bar stops at Maximum - 14, so the last
            ' page is full. For example, 40 matches give Maximum 39 and a last drag position of 25
            ' (rows 25 to 39). PageDown and the wheel set Value directly and can go up to Maximum.
            VScroll1.Maximum = ItemDataSize - 1
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If
        VScroll1.Value = Pt
        ' Selection returns to the top row and the pending-query flag clears, so the next Enter
        ' confirms rather than requeries.
        SSt = 0
        EditFlag = 0

        Panel1.Visible = False

    End Sub
    Private Sub DBRead()
        ' Appends the next reader row to ItemData at ItemReadDataSize, converting class codes to
        ' narrow-width names and formatting the price column chosen by _TankaMode (2 to 5 pick
        ' Tanka2 to Tanka5, anything else picks Tanka1). At the end of data it closes the reader
        ' and sets DBEnabled to -1. Errors are swallowed; since Read has already advanced, a row
        ' that fails to convert is skipped and not counted.
        If DBEnabled = 0 Then
            Try
                If DbReader.Read = True Then
                    With ItemData(ItemReadDataSize)
                        .Code = SRtrim(DbReader.Item("Code"))
                        .ItemName = SRtrim(DbReader.Item("Name"))
                        .ItemClass1 = StrConv(ItemClass1_GetName(SRtrim(DbReader.Item("ItemClass1Code"))), VbStrConv.Narrow)
                        .ItemClass2 = StrConv(ItemClass2_GetName(SRtrim(DbReader.Item("ItemClass2Code"))), VbStrConv.Narrow)
                        Select Case _TankaMode
                            ' Val(GetNumStr(...)) turns the stored text into a number before
                            ' SetNumStringTxt formats it.
                            Case 2 : .Tanka = SetNumStringTxt(Val(GetNumStr(SRtrim(DbReader.Item("Tanka2")))).ToString)
                            Case 3 : .Tanka = SetNumStringTxt(Val(GetNumStr(SRtrim(DbReader.Item("Tanka3")))).ToString)
                            Case 4 : .Tanka = SetNumStringTxt(Val(GetNumStr(SRtrim(DbReader.Item("Tanka4")))).ToString)
                            Case 5 : .Tanka = SetNumStringTxt(Val(GetNumStr(SRtrim(DbReader.Item("Tanka5")))).ToString)
                            Case Else : .Tanka = SetNumStringTxt(Val(GetNumStr(SRtrim(DbReader.Item("Tanka1")))).ToString)
                        End Select
                    End With
                    ItemReadDataSize = ItemReadDataSize + 1
                Else
                    DbReader.Close()
                    DBEnabled = -1
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    '   データをデータベースから取得して表示する
    '   ポインターは手を加える必要なし
    '   入力ボックスへの表示は手を加える必要なし
    '--------------------------------------------------------------
    Private Sub DataView()
        ' Fills the 15 row label sets from ItemData starting at record Pt, reading more rows on
        ' demand. When the query matched nothing it shows a no-data message and hides the grid
        ' instead. SelTxt1 and SelTxt2 are cleared here and refilled by DataViewColor for the
        ' selected row.
        Dim N As Integer
        Dim Ny As Long
        Try
            If ItemDataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label2.Visible = True
                Label20.Visible = True
                Label21.Visible = True
                Label25.Visible = True
                Label26.Visible = True
                For N = 1 To DATALINEMAX
                    CodeLbl(N).Visible = True
                    NameLbl(N).Visible = True
                    DataLbl(N).Visible = True
                    DatbLbl(N).Visible = True
                    TankLbl(N).Visible = True
                    ' Row N shows record Pt+N-1. Rows past the last match are blanked, which
                    ' happens on the last page and after PageDown or the wheel push Pt beyond
                    ' Maximum-14.
                    If Pt + N - 1 < ItemDataSize Then
                        ' A record not yet cached triggers reads from ItemReadDataSize up to Pt+N;
                        ' the For bounds are fixed on entry. Example: after DBOpen 15 rows are
                        ' cached. With Pt=1, row 15 needs record 15, so Ny runs from 15 to 16, two
                        ' rows are read and 17 are cached.
                        If Pt + N > ItemReadDataSize Then
                            For Ny = ItemReadDataSize To Pt + N
                                DBRead()
                            Next
                        End If
                        CodeLbl(N).Text = ItemData(Pt + N - 1).Code
                        NameLbl(N).Text = ItemData(Pt + N - 1).ItemName
                        DataLbl(N).Text = ItemData(Pt + N - 1).ItemClass1
                        DatbLbl(N).Text = ItemData(Pt + N - 1).ItemClass2
                        TankLbl(N).Text = ItemData(Pt + N - 1).Tanka
                    Else
                        CodeLbl(N).Text = ""
                        NameLbl(N).Text = ""
                        DataLbl(N).Text = ""
                        DatbLbl(N).Text = ""
                        TankLbl(N).Text = ""
                    End If
                Next
            Else
                ' For an empty result the message goes to SelTxt2 while SelTxt1 stays empty, which
                ' makes FunctionMenu(1) refuse to close.
                SelTxt1.Text = ""
                SelTxt2.Text = "該当するデータがありません"
                Label20.Visible = False : Label21.Visible = False
                Label2.Visible = False : Label25.Visible = False
                Label26.Visible = False
                For N = 1 To DATALINEMAX
                    CodeLbl(N).Visible = False
                    NameLbl(N).Visible = False
                    DataLbl(N).Visible = False
                    DatbLbl(N).Visible = False
                    TankLbl(N).Visible = False
                Next
            End If
        Catch ex As Exception

        End Try
        ' Colors are reapplied after every redraw because the highlight and the banding depend on
        ' the new contents.
        DataViewColor()
    End Sub

    '   データ一覧の色を設定
    Private Sub DataViewColor()
        ' Paints the selected row (SSt+1) aqua on black and copies its code, and its name with
        ' classes, into SelTxt1 and SelTxt2. Other rows are banded by class pair: wkChk flips each
        ' time a row's class1-class2 pair differs from the previous unselected row's. Example:
        ' pairs A-B, A-B, C-D, C-D give green, green, white, white, because wkStr starts empty and
        ' the first row always flips to green.
        Dim N As Integer
        Dim wkStr As String
        Dim wkChk As Integer
        wkStr = ""
        wkChk = 0
        Try
            If ItemDataSize > 0 Then
                For N = 1 To DATALINEMAX
                    ' The selected row does not update wkStr, so the banding continues across it
                    ' as if it were absent.
                    If SSt + 1 = N Then
                        CodeLbl(N).ForeColor = System.Drawing.Color.Aqua
                        CodeLbl(N).BackColor = System.Drawing.Color.Black
                        NameLbl(N).ForeColor = System.Drawing.Color.Aqua
                        NameLbl(N).BackColor = System.Drawing.Color.Black
                        DataLbl(N).ForeColor = System.Drawing.Color.Aqua
                        DataLbl(N).BackColor = System.Drawing.Color.Black
                        DatbLbl(N).ForeColor = System.Drawing.Color.Aqua
                        DatbLbl(N).BackColor = System.Drawing.Color.Black
                        TankLbl(N).ForeColor = System.Drawing.Color.Aqua
                        TankLbl(N).BackColor = System.Drawing.Color.Black
                        ' SelTxt1 holds the code that FunctionMenu(1) returns; selecting a blank
                        ' row leaves it empty.
                        SelTxt1.Text = CodeLbl(N).Text
                        SelTxt2.Text = NameLbl(N).Text & "(" & DataLbl(N).Text & "-" & DatbLbl(N).Text & ")"
                    Else
                        ' Blank rows on the last page compare as "-" and form their own band.
                        If wkStr <> DataLbl(N).Text & "-" & DatbLbl(N).Text Then
                            If wkChk = 0 Then
                                wkChk = 1
                            Else
                                wkChk = 0
                            End If
                            wkStr = DataLbl(N).Text & "-" & DatbLbl(N).Text
                        End If
                        If wkChk = 0 Then
                            CodeLbl(N).ForeColor = System.Drawing.Color.Black
                            CodeLbl(N).BackColor = System.Drawing.Color.White
                            NameLbl(N).ForeColor = System.Drawing.Color.Black
                            NameLbl(N).BackColor = System.Drawing.Color.White
                            DataLbl(N).ForeColor = System.Drawing.Color.Black
                            DataLbl(N).BackColor = System.Drawing.Color.White
                            DatbLbl(N).ForeColor = System.Drawing.Color.Black
                            DatbLbl(N).BackColor = System.Drawing.Color.White
                            TankLbl(N).ForeColor = System.Drawing.Color.Black
                            TankLbl(N).BackColor = System.Drawing.Color.White
                        Else
                            CodeLbl(N).ForeColor = System.Drawing.Color.Green
                            CodeLbl(N).BackColor = System.Drawing.Color.Honeydew
                            NameLbl(N).ForeColor = System.Drawing.Color.Green
                            NameLbl(N).BackColor = System.Drawing.Color.Honeydew
                            DataLbl(N).ForeColor = System.Drawing.Color.Green
                            DataLbl(N).BackColor = System.Drawing.Color.Honeydew
                            DatbLbl(N).ForeColor = System.Drawing.Color.Green
                            DatbLbl(N).BackColor = System.Drawing.Color.Honeydew
                            TankLbl(N).ForeColor = System.Drawing.Color.Green
                            TankLbl(N).BackColor = System.Drawing.Color.Honeydew
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Wnd_ItemSearch_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Saves the window position for Load to restore next time. If the reader is Nothing,
            ' Close throws into the empty Catch after the position is already saved.
            Cfg.ItemSearchLeft = Me.Left
            Cfg.ItemSearchTop = Me.Top
            DbReader.Close()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Wnd_ItemSearch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Form-level key handling, which works because KeyPreview is on. Arrows move the selection
        ' or scroll, Enter searches or confirms, function keys map to FunctionMenu codes, and
        ' several keys open the class reference dialogs. Modifiers are read from the previous
        ' event's flags and refreshed at the end.
        Dim FlagReturn As Integer
        FlagReturn = 0
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape discards edits in the current box by restoring the text it had when focus
                ' arrived.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            Case Keys.Up
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' Up moves the selection within the page. At the top row it scrolls back one
                    ' record instead, keeping SSt at 0 so that the revealed row becomes the
                    ' selected one.
                    If SSt > 0 Then
                        SSt = SSt - 1
                        DataView()
                    Else
                        If VScroll1.Visible = True And VScroll1.Value > 0 Then
                            Pt = Pt - 1
                            VScroll1.Value = Pt
                            TextBox(St).Focus()
                        End If
                    End If
                End If
            Case Keys.Down
                If Key_Shift = 1 Then
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                ElseIf Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    FlagReturn = -1
                Else
                    If SSt < DATALINEMAX - 1 Then
                        SSt = SSt + 1
                        DataView()
                    Else
                        ' Down scrolls only while Value is below Maximum-LargeChange+1, the last
                        ' full-page position. With 20 matches, Maximum is 19 and the limit is 5,
                        ' so Pt stops at 5 and shows records 5 to 19.
                        If VScroll1.Visible = True And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                            Pt = Pt + 1
                            VScroll1.Value = Pt
                            TextBox(St).Focus()
                        End If
                    End If
                End If
            Case Keys.Enter
                If Key_Shift = 0 Then
                    ' Before acting, an edited class box with search mode 0 is resolved through
                    ' the class search. This can change the text and so set EditFlag again.
                    If St = 3 AndAlso CEditFlag <> 0 Then
                        If Cfg.ItemClass1SearchCodeMode = 0 Then
                            TextBox(St).Text = ItemClass1_Search(Me, TextBox(St).Text)
                        End If
                    End If
                    If St = 4 AndAlso CEditFlag <> 0 Then
                        If Cfg.ItemClass2SearchCodeMode = 0 Then
                            TextBox(St).Text = ItemClass2_Search(Me, TextBox(St).Text, TextBox(St - 1).Text)
                        End If
                    End If
                    ' While the filters have changed since the last query, Enter requeries; once
                    ' the list is current it confirms the selected row. Typing and then pressing
                    ' Enter twice therefore searches and then picks.
                    If EditFlag = 0 Then
                        FunctionMenu(1)
                    Else
                        DBOpen()
                        DataView()
                    End If
                Else
                    ' Shift+Enter steps back through the filter boxes, wrapping from TxtStart to
                    ' TxtEnd.
                    St = St - 1
                    If St < TxtStart Then St = TxtEnd
                    TextBox(St).Focus()
                End If
            Case Keys.PageUp
                ' PageUp moves a page back and clamps at 0. When the bar is hidden Pt is already
                ' 0, so setting Value changes nothing.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt
                TextBox(St).Focus()
            Case Keys.PageDown
                If VScroll1.Visible = True Then
                    Pt = Pt + DATALINEMAX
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
                FlagReturn = -1
            Case Keys.F5
                DBOpen()
                DataView()
            Case Keys.F6
                FunctionMenu(3)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F8
            Case Keys.F9
                ' Ctrl+Shift+F9 recenters the window; plain F9 cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift _
                    And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    FlagReturn = -1
                End If
        End Select
        'シフトキー、Ａｌｔキー、コントロールキーの値取得
        Key_Shift = 0 : Key_Alt = 0 : Key_Ctrl = 0
        ' After a reference dialog (FlagReturn -1) the modifiers stay cleared, so Alt or Shift
        ' held while opening it does not carry over into the next keystroke.
        If FlagReturn = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        End If
    End Sub
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        ' Runs before Tab, Shift+Tab and the Shift+arrow keys leave a box. An edited class box (St
        ' 3 or 4) with search mode 0 is resolved through the class search, with class 1 text
        ' passed as context for class 2, and the list is requeried. St then moves with CursorMove:
        ' direction 0 comes from Tab and Shift+Down, direction 1 from Shift+Tab and Shift+Up.
        ' Callers focus TextBox(St) afterwards.
        If CEditFlag <> 0 Then
            Select Case St
                Case 3
                    If Cfg.ItemClass1SearchCodeMode = 0 Then
                        TextBox(St).Text = ItemClass1_Search(Me, TextBox(St).Text)
                        DBOpen()
                        DataView()
                    End If
                Case 4
                    If Cfg.ItemClass2SearchCodeMode = 0 Then
                        TextBox(St).Text = ItemClass2_Search(Me, TextBox(St).Text, TextBox(St - 1).Text)
                        DBOpen()
                        DataView()
                    End If
            End Select
        End If
        Select Case MoveKey
            Case 0 : St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1 : St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub
    Private Sub Wnd_ItemSearch_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim wkCode As String
        ' Enter and Escape are consumed so the text boxes do not act on them; KeyDown has already
        ' handled both.
        If e.KeyChar = vbCr Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True
        Try
            ' Collects consecutive digits into BarScanBuffer, converting full-width ones to
            ' narrow; any other character resets it. The form sees keys first, but only the 13th
            ' digit is marked handled, so the first 12 also reach the text box; that is why the
            ' box text is restored from TxtBeforeStr.
            If StrConv(e.KeyChar, vbNarrow) >= "0" And StrConv(e.KeyChar, vbNarrow) <= "9" Then
                'OK
                BarScanBuffer = BarScanBuffer & StrConv(e.KeyChar, vbNarrow)
                If BarScanBuffer.Length >= 13 Then
                    e.Handled = True
                    System.Windows.Forms.Application.DoEvents()
                    TextBox(St).Text = TxtBeforeStr
                    ' Takes the 8 characters after the first digit and drops leading zeros through
                    ' Val. Example: 2000012345678 gives 00001234, then 1234. A first digit of 2
                    ' selects that code and confirms even if it is not listed, in which case
                    ' ToIndex yields an empty index; any other first digit is discarded.
                    wkCode = Val(BarScanBuffer.Substring(1, "00000000".Length)).ToString
                    Select Case Val(BarScanBuffer.Substring(0, 1))
                        Case 2
                            SelTxt1.Text = wkCode
                            FunctionMenu(1)
                    End Select
                    BarScanBuffer = ""
                    Exit Sub
                End If
            Else
                'NG
                BarScanBuffer = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
    '   編集中の行にて、参照を呼び出す（ボタンクリックからも）
    '--------------------------------------------------------------
    Private Sub RefarenceInput(ByVal Index As Integer)
        ' Opens the class 1 or class 2 picker for box 3 or 4; the class 2 picker is filtered by
        ' the class 1 code in TextBox(3). On OK the picker's result is read from Cfg.WinStr(2),
        ' written into the box, and the list is requeried; the box text is selected either way.
        ' Both forms are created on every call and disposed at the end, and the modifier flags are
        ' cleared.
        Dim FrmC1 As New Wnd_ItemClass1Search
        Dim FrmC2 As New Wnd_ItemClass2Search
        Try
            Select Case Index
                Case 3
                    If FrmC1.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        ' Assigning the text raises TextChanged, which sets EditFlag; the DBOpen
                        ' that follows resets it.
                        TextBox(Index).Text = Cfg.WinStr(2)
                        DBOpen()
                        DataView()
                    End If
                    TextBox(Index).SelectAll()
                Case 4
                    If FrmC2.ShowDialog(Me, 1, "", TextBox(3).Text) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                        DBOpen()
                        DataView()
                    End If
                    TextBox(Index).SelectAll()
            End Select
        Catch ex As Exception

        End Try
        FrmC1.Dispose() : FrmC2.Dispose()
        Key_Shift = 0 : Key_Alt = 0 : Key_Ctrl = 0
    End Sub
    '   キーアップイベントでシフトキー等の判定（他プログラムと共通）
    '--------------------------------------------------------------
    Private Sub Wnd_ItemSearch_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        'シフトキー、Ａｌｔキー、コントロールキーの値取得
        Try
            ' Refreshes the modifier flags from the key-up event so they follow the keyboard
            ' between KeyDown events.
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception

        End Try
    End Sub
    '   起動時
    '--------------------------------------------------------------
    Private Sub Wnd_ItemSearch_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim N As Integer, N1 As Integer
        Try
            Cursor = Cursors.WaitCursor
            ' Restores the saved position, then passes the window to WindowChkCenter.
            Me.Location = New Drawing.Point(Cfg.ItemSearchLeft, Cfg.ItemSearchTop)
            WindowChkCenter(Me, 0)
            Me.Icon = ProductMode_SetIcon()
            TxtStart = 1
            TxtEnd = 4
            TxtInitialize = 1 '初期設定
            SetWndTabs(Me)
            ' Handlers are attached in code because boxes and labels are reached by name, so each
            ' index from TxtStart to TxtEnd and from 1 to DATALINEMAX needs a matching control.
            For N = TxtStart To TxtEnd
                AddHandler TextBox(N).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(N).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(N).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(N).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next
            ' All five labels of a row share the CodeLbl handlers. Every column name has a
            ' 7-character prefix (CodeLbl, NameLbl, DataLbl, DatbLbl, TankLbl), so stripping 7
            ' characters yields the row number for any of them.
            For N1 = 1 To DATALINEMAX
                AddHandler CodeLbl(N1).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(N1).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(N1).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(N1).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler DataLbl(N1).Click, AddressOf CodeLbl_Click
                AddHandler DataLbl(N1).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler DatbLbl(N1).Click, AddressOf CodeLbl_Click
                AddHandler DatbLbl(N1).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler TankLbl(N1).Click, AddressOf CodeLbl_Click
                AddHandler TankLbl(N1).DoubleClick, AddressOf CodeLbl_DblClick
            Next
            ' Panel1 is sized to the whole form so it can act as the loading overlay that DBOpen
            ' shows and hides.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New Point(13, CInt(Me.Height / 2 - 13))
            PB1.Width = Panel1.Width - (13 * 2 + 25)
            Label5.Location = New Point(CInt(Panel1.Width / 2 - Label5.Width / 2), PB1.Top - (Label5.Height * 2))
            Panel1.Visible = True
            ' The header follows the same _TankaMode choice that DBRead uses. Mode 1 and unknown
            ' modes both read Tanka1; only the header text differs.
            Select Case _TankaMode
                Case 1 : Label26.Text = "売単価A"
                Case 2 : Label26.Text = "売単価B"
                Case 3 : Label26.Text = "売単価C"
                Case 4 : Label26.Text = "売単価D"
                Case 5 : Label26.Text = "売単価E"
                Case Else : Label26.Text = "売単価"
            End Select
            ' Data_Init runs after the handlers are attached, so setting TextBox(2) fires
            ' TextChanged; Data_Init then resets EditFlag and CEditFlag to 0.
            Data_Init()
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)
            Cursor = Cursors.Default
            Me.KeyPreview = True
            ' Code mode 1 starts in the code box, otherwise focus starts in the kana box;
            ' CodeModeView sets St the same way.
            If Cfg.ItemSearchCodeMode = 1 Then
                TxtInitialize = 1
            Else
                TxtInitialize = 2
            End If
            CodeModeView()
            Me.ActiveControl = TextBox(TxtInitialize)
            ' Refresh mode 0 queries immediately, before the form is shown. Otherwise Timer1 fires
            ' once after 10 ms so the window appears before the query runs.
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
    '   変数初期化
    '--------------------------------------------------------------
    Private Sub Data_Init()
        Try
            ' Resets filters and paging for a fresh dialog. The kana/name box receives the
            ' caller's p3, so the first query is already narrowed.
            Select Case NewAddMode
                Case 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select
            TextBox(1).Text = ""
            TextBox(2).Text = _p3
            TextBox(3).Text = ""
            TextBox(4).Text = ""
            EditFlag = 0
            CEditFlag = 0
            Pt = 0
            SSt = 0
            BarScanBuffer = ""
        Catch ex As Exception

        End Try
    End Sub
    '   コード／ふりがな検索キーの名称、フォーカスセットを行う
    '--------------------------------------------------------------
    Private Sub CodeModeView()
        Try
            ' Labels the switchable key box and sets St and focus to box 1 in code mode, otherwise
            ' box 2.
            If Cfg.ItemSearchCodeMode = 1 Then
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
    Private Sub Label6_Click(sender As System.Object, e As System.EventArgs) Handles Label6.Click
        ' Toggles the shared search mode in Cfg. This also flips DBOpen's ORDER BY between Kana
        ' and VIEWINDEX, so the list is requeried.
        If Cfg.ItemSearchCodeMode = 1 Then
            Cfg.ItemSearchCodeMode = 0
            TextBox(2).Focus()
        Else
            Cfg.ItemSearchCodeMode = 1
            TextBox(1).Focus()
        End If
        CodeModeView()
        DBOpen()
        DataView()
    End Sub
    '   ファンクション
    '-------------------------------------------------------------------------------
    '   F7　この処理（ファンクション処理）
    '   F8  未処理
    '   F9  前処理
    '-------------------------------------------------------------------------------
    Private Sub FunctionMenu(ByVal Index As Integer)
        ' Central action dispatcher: 1 confirms, 2 cancels, 3 adds a new item and 97 clears the
        ' filters; other codes do nothing. A Wnd_Item is created on every call, even when unused,
        ' and disposed at the end.
        Dim WndItem As New Wnd_Item
        Dim N As Integer
        BarScanBuffer = ""
        Select Case Index
            Case 1
                ' Confirm works only with a nonempty SelTxt1. The code goes to Cfg.WinStr(2) and
                ' its Index column to Cfg.WinStr(1) for the caller.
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
                    ' After OK from Wnd_Item, the code then in Cfg.WinStr(2) is looked up and
                    ' returned like a confirmation; otherwise the list is requeried to show any
                    ' change.
                    If WndItem.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        DBOpen()
                        DataView()
                    End If
                End If
            Case 97
                For N = TxtStart To TxtEnd
                    TextBox(N).Text = ""
                Next
                DBOpen()
                DataView()
                TextBox(St).Focus()
        End Select
        WndItem.Dispose()
    End Sub
    Private Function ToIndex(ByVal Code As String)
        ' Returns the Index column of the item with the given code, or an empty string when no row
        ' matches or the query fails. Its local DbReader shadows the field, so closing it leaves
        ' the list's reader variable alone.
        Dim dbCommand As System.Data.OleDb.OleDbCommand
        Dim DbReader As System.Data.OleDb.OleDbDataReader
        ToIndex = ""
        Try
            dbCommand = Db.CreateCommand()
            dbCommand.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            dbCommand.Parameters.AddWithValue("?", Code)
            DbReader = dbCommand.ExecuteReader()
            If DbReader.Read = True Then
                ToIndex = SRtrim(DbReader.Item("Index"))
            End If
            DbReader.Close()
        Catch ex As Exception

        End Try
    End Function
    '   本体コントロールの探索
    '--------------------------------------------------------------
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Finds a direct child of the form by name. Me.Controls(name) returns Nothing when there
        ' is no such child, and controls nested inside a container are not searched.
        Dim strName As String = "TextBox" & index.ToString
        Return CType(Me.Controls(strName), System.Windows.Forms.TextBox)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As System.Windows.Forms.Label
        ' Same name-based lookup for the row label columns, with index 1 to DATALINEMAX.
        Dim strName As String = "CodeLbl" & index.ToString
        Return CType(Me.Controls(strName), System.Windows.Forms.Label)
    End Function
    Private Function NameLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Dim strName As String = "NameLbl" & index.ToString
        Return CType(Me.Controls(strName), System.Windows.Forms.Label)
    End Function
    Private Function DataLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Dim strName As String = "DataLbl" & index.ToString
        Return CType(Me.Controls(strName), System.Windows.Forms.Label)
    End Function
    Private Function DatbLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Dim strName As String = "DatbLbl" & index.ToString
        Return CType(Me.Controls(strName), System.Windows.Forms.Label)
    End Function
    Private Function TankLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Dim strName As String = "TankLbl" & index.ToString
        Return CType(Me.Controls(strName), System.Windows.Forms.Label)
    End Function
    '   テキスト変更確認
    '--------------------------------------------------------------
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)
        ' Shows the class names beside boxes 3 and 4 as their codes are typed. It also marks both
        ' a pending requery (EditFlag) and an edit since focus (CEditFlag).
        Dim Index As Integer
        Const PREFIX = "TextBox"
        ' The box number is the part of the name after the TextBox prefix; TextBox3, for example,
        ' gives 3.
        Index = CInt(CType(CType(sender, System.Windows.Forms.TextBox).Name.Substring(PREFIX.Length, _
            CType(sender, System.Windows.Forms.TextBox).Name.Length - PREFIX.Length), String))
        Try
            Select Case Index
                Case 3 : RefTxt1.Text = ItemClass1_GetName(TextBox(Index).Text)
                Case 4 : RefTxt2.Text = ItemClass2_GetName(TextBox(Index).Text)
            End Select
            EditFlag = -1
            CEditFlag = -1
        Catch ex As Exception

        End Try
    End Sub
    '   コントロール選択時／離脱時処理
    '--------------------------------------------------------------
    'テキストが選択されたとき
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Const PREFIX = "TextBox"
        Index = CInt(CType(CType(sender, System.Windows.Forms.TextBox).Name.Substring(PREFIX.Length, _
            CType(sender, System.Windows.Forms.TextBox).Name.Length - PREFIX.Length), String))
        BarScanBuffer = ""
        Try
            ' Only the focused box is a tab stop; LostFocus turns it off again, and Tab itself is
            ' handled in PreviewKeyDown.
            TextBox(Index).TabIndex = 0 : TextBox(Index).TabStop = True
            Select Case Index
                Case 3, 4 : ItemClass1Set()
            End Select
            ' Entering a different box captures its text and background. Re-entering the same box,
            ' as after a reference dialog, keeps the earlier values, so Escape still restores the
            ' original text and the highlight is never saved as the normal color.
            If GotFocusSt <> Index Then TxtBeforeStr = TextBox(Index).Text
            If GotFocusSt <> Index Then wkBackColor = TextBox(Index).BackColor
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(&HF0, &HD0, &HF0))
            TextBox(Index).SelectAll()
            St = Index
            GotFocusSt = Index
            ' CEditFlag restarts at 0, so only edits made during this visit trigger the class
            ' search on leaving.
            CEditFlag = 0
        Catch ex As Exception

        End Try
    End Sub
    '   テキストコントロールから離れるとき
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Const PREFIX = "TextBox"
        Index = CInt(CType(CType(sender, System.Windows.Forms.TextBox).Name.Substring(PREFIX.Length, _
            CType(sender, System.Windows.Forms.TextBox).Name.Length - PREFIX.Length), String))
        ' Restores the background saved in GotFocus and drops the box from the tab order.
        TextBox(Index).BackColor = wkBackColor : TextBox(Index).TabStop = False
        Try
            If CEditFlag <> 0 Then

            End If
        Catch ex As Exception

        End Try

    End Sub
    '   キーボードイベント
    '--------------------------------------------------------------
    Private Sub TextBox_PreviewKeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        Dim Index As Integer
        Const PREFIX = "TextBox"
        ' Tab and Shift+Tab move focus through RefarenceCursorMove; Key_Shift comes from the
        ' preceding Shift key-down.
        Index = CInt(CType(CType(sender, System.Windows.Forms.TextBox).Name.Substring(PREFIX.Length, _
            CType(sender, System.Windows.Forms.TextBox).Name.Length - PREFIX.Length), String))
        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        ' Shift+Tab の場合の処理
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Else
                        ' Tab の場合の処理
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
            End Select

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub
    'バーがスクロールしたときに一覧を更新する
    Private Sub VScroll1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Disabled first so the deferred initial query runs only once.
            Timer1.Enabled = False
            DBOpen()
            DataView()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub VScroll1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            ' Every change of VScroll1.Value, whether by dragging or by code in the key and wheel
            ' handlers, lands here, so setting Value is how the rest of the form scrolls.
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub CodeLbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Const PREFIX = "CodeLbl"
        Index = CInt(CType(CType(sender, System.Windows.Forms.Label).Name.Substring(PREFIX.Length, _
            CType(sender, System.Windows.Forms.Label).Name.Length - PREFIX.Length), String))
        Try
            ' A click only moves the highlight: DataViewColor repaints without rereading. Clicking
            ' a blank row selects it and leaves SelTxt1 empty.
            Windows.Forms.Application.DoEvents()
            If SSt <> Index - 1 Then
                SSt = Index - 1
                DataViewColor()
            End If
        Catch ex As Exception

        End Try
    End Sub
    '   一覧表でダブルクリック
    '--------------------------------------------------------------
    Private Sub CodeLbl_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Const PREFIX = "CodeLbl"
        Index = CInt(CType(CType(sender, System.Windows.Forms.Label).Name.Substring(PREFIX.Length, _
            CType(sender, System.Windows.Forms.Label).Name.Length - PREFIX.Length), String))
        ' Selects the row and confirms. A double click on a blank row ends in FunctionMenu(1)
        ' refocusing the box instead of closing.
        SSt = Index - 1
        DataView()
        FunctionMenu(1)
    End Sub
    Private Sub Wnd_ItemSearch_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' One wheel notch (Delta 120) moves Pt by 120/150 = 0.8, which rounds to 1 when assigned
        ' to the Integer; with Shift, 120/15 moves 8 rows. Pt is clamped to 0..Maximum and applied
        ' through VScroll1.Value.
        If VScroll1.Visible Then
            If Key_Shift = 0 Then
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
        ' Requeries with the current filters, the same as F5.
        DBOpen()
        DataView()
    End Sub
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        FunctionMenu(3)
    End Sub
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' St is set before Focus so that RefarenceInput and later keys act on the class box.
        St = 3
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        St = 4
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub
    Private Sub ItemClass1Set()
        ' Code mode 1 means codes are typed, so the IME is off; otherwise the box takes half-width
        ' katakana for a name search.
        If Cfg.ItemClass1SearchCodeMode = 1 Then
            TextBox(3).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(3).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
        End If
        If Cfg.ItemClass2SearchCodeMode = 1 Then
            TextBox(4).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(4).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
        End If
    End Sub
    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        ' Clears all filters and requeries, the same as F1.
        FunctionMenu(97)
    End Sub
End Class
