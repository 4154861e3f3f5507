''' <summary>
''' Searches the Staff table by code or by kana/name text and lets the user pick one row, which is
''' passed back through Cfg.WinStr with DialogResult.OK. DBOpen runs a COUNT(*) and a matching
''' SELECT with the same WHERE clause and keeps the reader open. DBRead then pulls rows into the
''' StaffData cache on demand, so only rows that have been scrolled into view are fetched. DataView
''' paints DATALINEMAX label rows starting at data index Pt, and DataViewColor highlights row SSt
''' and copies it into SelTxt1/SelTxt2, which FunctionMenu(1) reads to finish the dialog. Keys, the
''' wheel, the scroll bar and clicks only move Pt and SSt; setting VScroll1.Value routes redraws
''' through VScroll1_ValueChanged, and editing a search box sets EditFlag so Enter re-runs the
''' search instead of selecting.
''' </summary>
Public Class Wnd_StaffSearch
    ''' <summary>
    ''' Number of visible list rows. The CodeLbl/NameLbl/DataLbl controls are addressed 1-based up
    ''' to this value, and DBOpen pre-reads this many rows.
    ''' </summary>
    Private DATALINEMAX As Integer = 15
    Private TABLENAME As String = "[Staff]"


    ''' <summary>
    ''' 0 while DbReader still has rows to give, -1 once DBRead reaches the end and closes it;
    ''' DBRead does nothing while it is -1.
    ''' </summary>
    Private DBEnabled As Integer

    ''' <summary>
    ''' Also set by TextBox_GotFocus, CodeModeView and the Tab/Shift+Enter handling; it stays within
    ''' TxtStart..TxtEnd.
    ''' </summary>
    Private St As Integer                           'テキストボックスのカレント位置（添字）
    ''' <summary>
    ''' Index of the text box that last received focus, so that TextBox_GotFocus keeps TxtBeforeStr
    ''' when the same box regains focus.
    ''' </summary>
    Private GotFocusSt As Integer
    ''' <summary>
    ''' Zero-based, so label row SSt+1 is highlighted and the selected data index is Pt+SSt.
    ''' </summary>
    Private SSt As Integer                          'リストビューのカレント位置（添字）
    ''' <summary>
    ''' Data index shown in the first list row, kept equal to VScroll1.Value.
    ''' </summary>
    Private Pt As Integer                           'リストビューのキャレット位置（添字）
    ''' <summary>
    ''' Set to -1 by TextBox_Change and reset to 0 by DBOpen.
    ''' </summary>
    Private EditFlag As Integer                     '編集されているか？（0:されていないとき、0以外:されているとき）

    ''' <summary>
    ''' Modifier flags are recorded at the end of KeyDown and in KeyUp and read by the next key
    ''' event, so Shift+Up sees Key_Shift=1 from the Shift key's own KeyDown.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    ''' <summary>
    ''' Either 1 or 2, chosen from Cfg.StaffSearchCodeMode in Load and used as the index of the
    ''' initially active text box.
    ''' </summary>
    Private TxtInitialize As Integer                'テキストボックス初期化
    Private TxtStart As Integer                     'テキストボックス開始インデックス
    Private TxtEnd As Integer                       'テキストボックス終了インデックス
    Private TxtBeforeStr As String                  '変更前テキストボックスの文字列
    Private wkBackColor As System.Drawing.Color     'イベント内一時格納用
    Private DataViewMode As Integer

    ''' <summary>
    ''' Copied from ShowDialog's p2. A value of 0 hides Button4, and FunctionMenu(3) opens the staff
    ''' dialog only when the value is 1.
    ''' </summary>
    Private NewAddMode As Integer

    ''' <summary>
    ''' Row cache filled in reader order by DBRead; index i holds the i-th row of the current search
    ''' and is valid only for i &lt; StaffReadDataSize.
    ''' </summary>
    Private StaffData(300000) As StaffSearchType
    ''' <summary>
    ''' Count of rows already read into StaffData; the next DBRead writes at this index.
    ''' </summary>
    Private StaffReadDataSize As Long
    ''' <summary>
    ''' Total number of matching rows from COUNT(*); it drives the scroll bar range and decides
    ''' which list rows are drawn blank.
    ''' </summary>
    Private StaffDataSize As Long
    ''' <summary>
    ''' Left open between calls so that DataView can keep reading as the user scrolls. It is closed
    ''' by DBRead at end of data, by the next DBOpen or in FormClosing.
    ''' </summary>
    Private DbReader As System.Data.OleDb.OleDbDataReader
    ''' <summary>
    ''' Initial text for TextBox(2), applied by Data_Init.
    ''' </summary>
    Private _p3 As String


    ''' <summary>
    ''' One cached list row: the three strings shown in CodeLbl, NameLbl and DataLbl.
    ''' </summary>
    Public Structure StaffSearchType
        Dim Code As String                  'コード
        Dim StaffName As String             'スタッフ名
        Dim Section As String
    End Structure

    ''' <summary>
    ''' Stores the mode and the initial filter text before the base ShowDialog raises Load, where
    ''' Data_Init applies them. After OK, the caller reads the chosen code from Cfg.WinStr.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As String) As DialogResult
        NewAddMode = p2
        _p3 = p3
        Return Me.ShowDialog(Owner)
    End Function


    Private Sub DBOpen()
        Dim Which As Long
        Dim cmnd As System.Data.OleDb.OleDbCommand
        Dim cmnd2 As System.Data.OleDb.OleDbCommand
        Dim SortCode As String
        Dim WhereSTR As String
        Dim SearchParams As New List(Of String)

        With Me
            ' Panel1 covers the whole form as a busy overlay; Refresh and DoEvents paint it before
            ' the query blocks the UI thread.
            .Panel1.Visible = True
            .PB1.Visible = False
            .Refresh()
            System.Windows.Forms.Application.DoEvents()

            Try
                ' Closes the reader of the previous search. On the first call DbReader is Nothing,
                ' and the resulting exception is swallowed.
                DbReader.Close()
            Catch ex As Exception

            End Try
            ' Both counters restart at zero so the cache is refilled from index 0.
            StaffReadDataSize = 0
            StaffDataSize = 0

            Try
                ' Base condition that every search keeps, so later conditions can always be
                ' appended through GetSQLand.
                WhereSTR = "[Index]<>'*'"

                ' OleDb parameters are positional '?' markers, so SearchParams must be filled in
                ' the order the markers appear in WhereSTR: code first, then kana, then name.
                If TextBox(1).Text.Length > 0 Then
                    WhereSTR = Bas_900VB6ConvenienceModule.GetSQLand(WhereSTR) & "([Code]=?)"
                    SearchParams.Add(TextBox(1).Text)
                End If

                If TextBox(2).Text.Length > 0 Then
                    WhereSTR = Bas_900VB6ConvenienceModule.GetSQLand(WhereSTR) & "([Kana] LIKE ? OR [Name] LIKE ?)"
                    ' The same %text% pattern is bound twice, once for each LIKE marker; for
                    ' example, text ab matches any row whose Kana or Name contains ab.
                    SearchParams.Add("%" & TextBox(2).Text & "%")
                    SearchParams.Add("%" & TextBox(2).Text & "%")
                End If

                ' Rows with Resign '2' are left out unless CheckBox1 is checked.
                If CheckBox1.Checked = False Then
                    WhereSTR = Bas_900VB6ConvenienceModule.GetSQLand(WhereSTR) & "[Resign]<>'2'"
                End If


                ' The COUNT(*) uses the identical WHERE clause and parameter list, so
                ' StaffDataSize matches the number of rows the SELECT returns.
                cmnd2 = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & WhereSTR, Db)
                For Each SearchParam As String In SearchParams
                    cmnd2.Parameters.AddWithValue("?", SearchParam)
                Next
                StaffDataSize = cmnd2.ExecuteScalar

                cmnd = Db.CreateCommand()
                ' The sort column follows the search mode: 0 orders by Kana, any other value by
                ' CODEINDEX.
                Select Case Cfg.StaffSearchCodeMode
                    Case 0
                        SortCode = "Kana"       'BasicRegist.vb と同じ
                    Case Else
                        SortCode = "CODEINDEX"   'BasicRegist.vb と同じ
                End Select
                cmnd.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & WhereSTR & " ORDER BY [" & SortCode & "]"
                For Each SearchParam As String In SearchParams
                    cmnd.Parameters.AddWithValue("?", SearchParam)
                Next

                DbReader = cmnd.ExecuteReader()
                ' DBEnabled is cleared only after the new reader exists, which re-enables DBRead.
                DBEnabled = 0

                ' Prefetches one page so the first DataView needs no further reads. If the result
                ' is shorter, DBRead closes the reader early and the remaining calls do nothing.
                For Which = 0 To DATALINEMAX - 1
                    Call DBRead()
                Next
            Catch ex As Exception
                If System.Diagnostics.Debugger.IsAttached Then Stop
            End Try

            ' The view restarts at the top of the new result.
            Pt = 0               '★重要
            ' The bar is shown only when the rows exceed one page. With 15 or fewer rows Pt stays
            ' 0, and Up/Down only move SSt.
            If StaffDataSize > DATALINEMAX Then
                .VScroll1.Minimum = 0
                ' User scrolling stops Value at Maximum - LargeChange + 1. For example, 40 rows
                ' gives Maximum 39 and a last top row of 25, showing rows 25..39. The PageDown key
                ' sets Value directly and can go up to Maximum.
                .VScroll1.Maximum = StaffDataSize - 1
                .VScroll1.SmallChange = 1
                .VScroll1.LargeChange = DATALINEMAX
                .VScroll1.Visible = True
            Else
                .VScroll1.Visible = False
            End If
            ' Assigning Value fires VScroll1_ValueChanged only when the value changes, so callers
            ' still call DataView after DBOpen.
            .VScroll1.Value = Pt
            SSt = 0            '★重要
            ' Resetting EditFlag makes the next Enter select the highlighted row instead of
            ' searching again.
            EditFlag = 0
            .Panel1.Visible = False

        End With
    End Sub

    ''' <summary>
    ''' Reads at most one row into StaffData(StaffReadDataSize) and advances the count. At end of
    ''' data it closes the reader and sets DBEnabled to -1, so later calls return at once; errors
    ''' are swallowed and leave the count unchanged.
    ''' </summary>
    Private Sub DBRead()
        If DBEnabled = 0 Then
            Try
                If DbReader.Read() Then
                    With StaffData(StaffReadDataSize)
                        .Code = SRtrim(DbReader.Item("Code"))
                        .StaffName = SRtrim(DbReader.Item("Name"))
                        ' When the Default column evaluates to 1, the name gets the (規定値) suffix,
                        ' which then also shows in SelTxt2.
                        If Val(SRtrim(DbReader.Item("Default"))) = 1 Then
                            .StaffName = .StaffName & "(規定値)"
                        End If
                        ' The Section text is whatever Section_GetName returns for the row's
                        ' SectionCode.
                        .Section = Section_GetName(SRtrim(DbReader.Item("SectionCode")))
                    End With
                    StaffReadDataSize = StaffReadDataSize + 1
                Else
                    DbReader.Close()
                    DBEnabled = -1
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills label rows 1..DATALINEMAX from data indexes Pt..Pt+DATALINEMAX-1, reading further rows
    ''' only when an index is not yet cached.
    ''' </summary>
    Private Sub DataView()
        Dim CmpData As Long
        Dim Which As Integer
        Try
            With Me
                If StaffDataSize > 0 Then
                    ' SelTxt1/SelTxt2 are cleared here and refilled by DataViewColor from the
                    ' highlighted row.
                    .SelTxt1.Text = ""
                    .SelTxt2.Text = ""
                    .Label20.Visible = True
                    .Label21.Visible = True
                    For Which = 1 To DATALINEMAX
                        .CodeLbl(Which).Visible = True
                        .NameLbl(Which).Visible = True
                        .DataLbl(Which).Visible = True

                        ' Rows past the end of the result are shown blank; for example, 20 rows
                        ' with Pt 10 fill label rows 1..10 and blank rows 11..15.
                        If Pt + Which - 1 < StaffDataSize Then
                            ' Reads up to index Pt+Which. For example, with 15 rows cached, Pt 1
                            ' and Which 15 need index 15, so the loop runs for 15 and 16 and
                            ' caches two rows.
                            If Pt + Which > StaffReadDataSize Then
                                For CmpData = StaffReadDataSize To Pt + Which
                                    Call DBRead()
                                Next
                            End If

                            .CodeLbl(Which).Text = StaffData(Pt + Which - 1).Code
                            .NameLbl(Which).Text = StaffData(Pt + Which - 1).StaffName
                            .DataLbl(Which).Text = StaffData(Pt + Which - 1).Section


                        Else
                            .CodeLbl(Which).Text = ""
                            .NameLbl(Which).Text = ""
                            .DataLbl(Which).Text = ""
                        End If
                    Next

                Else

                    ' No match: the message is shown and all list rows and headers are hidden.
                    .SelTxt1.Text = ""
                    .SelTxt2.Text = "該当するデータがありません"
                    .Label20.Visible = False
                    .Label21.Visible = False
                    For Which = 1 To DATALINEMAX
                        .CodeLbl(Which).Visible = False
                        .NameLbl(Which).Visible = False

                        .DataLbl(Which).Visible = False
                    Next
                End If
            End With
        Catch ex As Exception
        End Try
        ' Recoloring runs after every redraw so the highlight and the SelTxt values follow the new
        ' rows.
        Call DataViewColor()
    End Sub

    ''' <summary>
    ''' Highlights label row SSt+1 and copies its code and name into SelTxt1/SelTxt2; all other rows
    ''' get the default colors.
    ''' </summary>
    Private Sub DataViewColor()
        Dim Which As Integer
        Try

            If StaffDataSize > 0 Then
                For Which = 1 To DATALINEMAX
                    If SSt + 1 = Which Then
                        CodeLbl(Which).ForeColor = Color.Aqua
                        CodeLbl(Which).BackColor = Color.Black
                        NameLbl(Which).ForeColor = Color.Aqua
                        NameLbl(Which).BackColor = Color.Black

                        DataLbl(Which).ForeColor = Color.Aqua
                        DataLbl(Which).BackColor = Color.Black

                        ' If the highlighted row is blank because it lies past the end, SelTxt1
                        ' becomes empty and FunctionMenu(1) only refocuses the text box.
                        SelTxt1.Text = CodeLbl(Which).Text
                        SelTxt2.Text = NameLbl(Which).Text

                    Else
                        CodeLbl(Which).ForeColor = Color.Black
                        CodeLbl(Which).BackColor = Color.White
                        NameLbl(Which).ForeColor = Color.Black
                        NameLbl(Which).BackColor = Color.White
                        DataLbl(Which).ForeColor = Color.Black
                        DataLbl(Which).BackColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the window position for the next Load and closes the reader if it is still open; with
    ''' DbReader Nothing the error is swallowed.
    ''' </summary>
    Private Sub Wnd_StaffSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Cfg.StaffSearchLeft = Me.Left
            Cfg.StaffSearchTop = Me.Top
            DbReader.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Receives keys before the controls do because KeyPreview is set in Load.
    ''' </summary>
    Private Sub Wnd_StaffSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim RefarenceMoveChk As Integer
        RefarenceMoveChk = 0

        Select Case e.KeyCode
            Case Keys.Escape                            'ESC
                ' TxtBeforeStr holds the text the box had when it first gained focus, so the first
                ' Esc undoes edits and a second Esc cancels the dialog.
                If TextBox(St).Text = TxtBeforeStr Then
                    Call FunctionMenu(2)                '前回との比較で元に戻っているときは終了
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If

            Case Keys.Up                                'カーソル移動
                ' Key_Shift was set by the previous KeyDown, that of the Shift key itself, so
                ' Shift+Up moves to the other text box.
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' At the top row the list scrolls by one row; setting VScroll1.Value redraws
                    ' through VScroll1_ValueChanged.
                    If SSt > 0 Then
                        SSt = SSt - 1                   'リストビュー上でのカーソル移動
                        Call DataView()
                    Else
                        If VScroll1.Visible = True And VScroll1.Value > 0 Then
                            Pt = Pt - 1
                            VScroll1.Value = Pt
                            TextBox(St).Focus()
                        End If
                    End If
                End If
            Case Keys.Down                              'カーソル移動
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(0)
                    TextBox(St).Focus()
                ElseIf Key_Alt = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    RefarenceMoveChk = -1
                Else
                    ' At the bottom row the list scrolls by one row, stopping at the same last top
                    ' row the scroll bar allows, so the last page stays full.
                    If SSt < DATALINEMAX - 1 Then
                        SSt = SSt + 1                   'リストビュー上でのカーソル移動
                        Call DataView()
                    Else
                        If VScroll1.Visible = True And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                            Pt = Pt + 1
                            VScroll1.Value = Pt
                            TextBox(St).Focus()
                        End If
                    End If
                End If
            Case Keys.Enter                             'ENTER
                ' Plain Enter selects when the boxes are unchanged since the last search and
                ' searches again otherwise. Shift+Enter steps back one text box, wrapping from 1
                ' to 2.
                If Key_Shift = 0 Then
                    If EditFlag = 0 Then                'Changeしていない状態
                        Call FunctionMenu(1)            '選択したデータを設定、前画面に戻る
                    Else                                'Changeしている状態
                        Call DBOpen()
                        Call DataView()
                    End If
                Else
                    St = St - 1
                    If St < TxtStart Then St = TxtEnd
                    TextBox(St).Focus()
                End If

            Case Keys.PageUp                            '1つ前のページ

                ' Pt is clamped at 0. With the bar hidden, Pt is already 0 and Value stays
                ' unchanged.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt
                TextBox(St).Focus()

            Case Keys.PageDown                          '1つ次のページ

                ' PageDown may go up to Maximum, beyond the last full page; the trailing rows then
                ' show blank.
                If VScroll1.Visible = True Then
                    Pt = Pt + DATALINEMAX
                    If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()

            Case Keys.F1                                'F1キー
                Call FunctionMenu(97)


            Case Keys.F2                                '全選択・toggle()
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
                RefarenceMoveChk = -1

            Case Keys.F5
                Call DBOpen()
                Call DataView()

            Case Keys.F6
                Call FunctionMenu(3)

            Case Keys.F7
                Call FunctionMenu(1)

            Case Keys.F8


            Case Keys.F9
                ' Ctrl+Shift+F9 recenters the window; F9 alone cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else

                    Call FunctionMenu(2)
                End If


            Case Keys.End
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    RefarenceMoveChk = -1
                End If
        End Select
        ' Modifier flags are rebuilt from this key for the next event; after F4, Alt+Down or
        ' Shift+End they stay cleared.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If RefarenceMoveChk = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        End If
    End Sub

    ''' <summary>
    ''' Replaces St with CursorMove's result for direction 0 (forward) or 1 (backward) within
    ''' TxtStart..TxtEnd; any other value leaves St unchanged.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Select Case MoveKey
            Case 0
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub

    ''' <summary>
    ''' Digits typed in a row, collected to recognize a barcode scan. Any non-digit, a focus change
    ''' or a FunctionMenu call empties it.
    ''' </summary>
    Private BarScanBuffer As String = ""

    Private Sub Wnd_StaffSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim tmp As String

        ' Enter and Esc are marked handled so the text box does not also act on them.
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True

        Try
            'バーコードスキャナからの入力かをチェック
            If StrConv(e.KeyChar, vbNarrow) >= "0" And StrConv(e.KeyChar, vbNarrow) <= "9" Then '0-9のみ
                ' StrConv with vbNarrow turns full-width digits into ASCII ones before the range
                ' test and the buffering.
                BarScanBuffer = BarScanBuffer & StrConv(e.KeyChar, vbNarrow)
                ' After 13 digits the scan is complete. The digits typed into the box are undone
                ' by restoring TxtBeforeStr, and if the first digit is 3, digits 2 to 9 become the
                ' code.
                If BarScanBuffer.Length >= 13 Then
                    e.Handled = True
                    System.Windows.Forms.Application.DoEvents()
                    TextBox(St).Text = TxtBeforeStr
                    ' Val drops leading zeros; for example, buffer 3000001234567 gives
                    ' Substring(1, 8) = 00000123 and tmp = 123.
                    tmp = Val(BarScanBuffer.Substring(1, "00000000".Length)).ToString
                    ' Prefixes other than 3 are ignored, but the buffer is still cleared.
                    Select Case Val(BarScanBuffer.Substring(0, 1))
                        Case 3
                            If True Then
                                SelTxt1.Text = tmp
                                Call FunctionMenu(1)
                            End If
                    End Select
                    BarScanBuffer = ""
                End If
            Else
                BarScanBuffer = ""
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index

            End Select
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the modifier flags in step when a key is released, so releasing Shift clears
    ''' Key_Shift.
    ''' </summary>
    Private Sub Wnd_StaffSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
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

    Private Sub Wnd_StaffSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Which As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            ' A saved position of 0,0 is treated as none, so the window is centered instead.
            If Cfg.StaffSearchLeft = 0 And Cfg.StaffSearchTop = 0 Then
                Call WindowSetCenter(Me)
            Else
                Me.Location = New Point(Cfg.StaffSearchLeft, Cfg.StaffSearchTop)
            End If
            Call WindowChkCenter(Me, 0)
            Me.Icon = ProductMode_SetIcon()

            ' Only TextBox1 (code) and TextBox2 (kana/name) take part in focus cycling.
            TxtStart = 1
            TxtEnd = 2
            TxtInitialize = 1

            Call SetWndTabs(Me)                         'すべてのテキストボックスにメソッドを設定

            ' Handlers are attached here, before Data_Init sets TextBox(2). If that assignment
            ' changes the text, EditFlag becomes -1 until DBOpen resets it.
            For Which = TxtStart To TxtEnd
                AddHandler TextBox(Which).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Which).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Which).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Which).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

            Next
            ' All three labels of a row share the click handlers. Their names all have
            ' seven-letter prefixes, so the handler parses the row number the same way for each.
            For Which = 1 To DATALINEMAX

                AddHandler CodeLbl(Which).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(Which).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(Which).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(Which).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler DataLbl(Which).Click, AddressOf CodeLbl_Click
                AddHandler DataLbl(Which).DoubleClick, AddressOf CodeLbl_DblClick
            Next

            ' Panel1 is sized to cover the form as the busy overlay that DBOpen shows and hides.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            Label5.Location = New Point(Panel1.Width / 2 - Label5.Width / 2, PB1.Top - Label5.Height * 2)
            Panel1.Visible = True


            'ファンクションボタン初期化
            Call Data_Init()
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)      'ファンクションボタンの設定

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True


            ' Mode 1 starts in the code box; any other mode starts in the kana box.
            If Cfg.StaffSearchCodeMode = 1 Then
                TxtInitialize = 1
            Else
                TxtInitialize = 2
            End If
            CodeModeView()

            ' Setting Checked raises CheckedChanged when the value changes, which runs a search
            ' during Load.
            If Cfg.StaffSearchCodeMode2 = 0 Then
                CheckBox1.Checked = False
            Else
                CheckBox1.Checked = True
            End If

            'Form_Load処理の終了後に指定オブジェクトにフォーカス（Textbox(0).SetFocus）を移す
            Me.ActiveControl = TextBox(TxtInitialize)


            ' Mode 0 searches during Load. Otherwise a 10 ms timer runs the first search once,
            ' after the form has appeared.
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

    ''' <summary>
    ''' Applies the ShowDialog arguments and resets the view position and the barcode buffer; any
    ''' NewAddMode other than 0 shows Button4.
    ''' </summary>
    Private Sub Data_Init()
        Try
            Select Case NewAddMode
                Case 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select
            TextBox(1).Text = ""
            TextBox(2).Text = _p3
            Pt = 0
            SSt = 0                    'リストビューのカレント位置（添字）
            BarScanBuffer = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the current search mode on Label6 and moves St and the focus to the matching box.
    ''' </summary>
    Private Sub CodeModeView()
        Try
            If Cfg.StaffSearchCodeMode = 1 Then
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
    ''' Toggles the mode between code (1) and kana (0). This also switches the sort column in
    ''' DBOpen, so the list is reloaded.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label6.Click
        If Cfg.StaffSearchCodeMode = 1 Then
            Cfg.StaffSearchCodeMode = 0
            TextBox(2).Focus()
        Else
            Cfg.StaffSearchCodeMode = 1
            TextBox(1).Focus()
        End If
        CodeModeView()
        Call DBOpen()
        Call DataView()
    End Sub

    ''' <summary>
    ''' Stores the checkbox state in Cfg.StaffSearchCodeMode2 and reloads, so rows with Resign '2'
    ''' appear or disappear.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Select Case CheckBox1.Checked
            Case False
                Cfg.StaffSearchCodeMode2 = 0
            Case True
                Cfg.StaffSearchCodeMode2 = 1
        End Select
        CodeModeView()
        Call DBOpen()
        Call DataView()
    End Sub

    ''' <summary>
    ''' Index 1 returns the selected code, 2 cancels, 3 opens Wnd_Staff, and 97 clears both search
    ''' boxes and reloads. A Wnd_Staff instance is created on every call and disposed at the end.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim tokui As New Wnd_Staff
        Dim Which As Integer
        BarScanBuffer = ""
        Select Case Index
            Case 1      '登録
                If SelTxt1.Text.Length > 0 Then
                    ' The caller gets the code in Cfg.WinStr(2) and the row's Index column in
                    ' Cfg.WinStr(1).
                    Cfg.WinStr(2) = SelTxt1.Text
                    Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()

                End If
            Case 2      '中止して戻る
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
            Case 3
                ' Only NewAddMode 1 opens Wnd_Staff. After OK, WinStr(1) is looked up from
                ' whatever code Cfg.WinStr(2) then holds; otherwise the list is reloaded.
                If NewAddMode = 1 Then
                    If tokui.ShowDialog(Me) = DialogResult.OK Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    Else
                        Call DBOpen()
                        Call DataView()
                    End If
                End If
            Case 97     '全クリア
                For Which = TxtStart To TxtEnd
                    TextBox(Which).Text = ""
                Next
                Call DBOpen()
                Call DataView()
                TextBox(St).Focus()
        End Select
        tokui.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the Index column of the first Staff row with that code, or an empty string when none
    ''' matches or the query fails.
    ''' </summary>
    Private Function ToIndex(ByVal Code As String)
        Dim RtnCode As String = ""
        Dim cmnd As System.Data.OleDb.OleDbCommand
        Dim OP1 As System.Data.OleDb.OleDbDataReader
        Try
            cmnd = Db.CreateCommand()
            cmnd.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            cmnd.Parameters.AddWithValue("?", Code)
            OP1 = cmnd.ExecuteReader()

            If OP1.Read() Then
                RtnCode = SRtrim(OP1.Item("Index"))
            End If
            OP1.Close()
        Catch ex As Exception
        End Try

        ToIndex = RtnCode
    End Function

    ''' <summary>
    ''' Looks up a form control by name; for example, index 2 gives TextBox2.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Return CType(Me.Controls("TextBox" & index.ToString()), System.Windows.Forms.TextBox)
    End Function

    Private Function CodeLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("CodeLbl" & index.ToString()), System.Windows.Forms.Label)
    End Function

    Private Function NameLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("NameLbl" & index.ToString()), System.Windows.Forms.Label)
    End Function

    Private Function DataLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("DataLbl" & index.ToString()), System.Windows.Forms.Label)
    End Function

    ''' <summary>
    ''' Any edit in either box marks the current search as stale.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        ' Index is the number after the TextBox prefix; for example, TextBox2 gives 2.
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))

        Try
            Select Case Index
                Case Else
                    EditFlag = -1
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the undo text and the original color, highlights the box, selects its text and makes
    ''' it the current St.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        BarScanBuffer = ""
        Try
            'すべての処理の前に最初に行うべき処理
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True

            '前回と同じインデックスのテキストボックスに移っているときは変更前の値を更新しない
            If GotFocusSt <> Index Then
                TxtBeforeStr = TextBox(Index).Text
                wkBackColor = TextBox(Index).BackColor
            End If
            ' The focus color is undone in TextBox_LostFocus from wkBackColor.
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(Index).SelectAll()
            St = Index
            GotFocusSt = Index
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores the color saved on focus and removes the box from the tab order, which
    ''' TextBox_GotFocus adds back.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))

        TextBox(Index).BackColor = wkBackColor
        TextBox(Index).TabStop = False


        Try
            Select Case Index

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tab and Shift+Tab move between the boxes through RefarenceCursorMove instead of the normal
    ''' tab order.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))
        Try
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

    ''' <summary>
    ''' Copies the bar position into Pt and redraws.
    ''' </summary>
    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            Pt = VScroll1.Value
            Call DataView()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Disabling the timer first makes the search run only once.
            Timer1.Enabled = False
            DBOpen()
            DataView()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every assignment to VScroll1.Value, whether from keys, the wheel or DBOpen, ends here,
    ''' keeping Pt and the drawn rows in step.
    ''' </summary>
    Private Sub VScroll1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            Pt = VScroll1.Value
            Call DataView()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A single click moves only the highlight within the current page; no rows are read.
    ''' </summary>
    Private Sub CodeLbl_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, Label).Name.Substring("CodeLbl".Length, CType(sender, Label).Name.Length - "CodeLbl".Length))
        Try
            System.Windows.Forms.Application.DoEvents()
            If SSt <> Index - 1 Then
                SSt = Index - 1
                Call DataViewColor()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' A double click highlights the row, redraws and returns its code, as Enter does.
    ''' </summary>
    Private Sub CodeLbl_DblClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, Label).Name.Substring("CodeLbl".Length, CType(sender, Label).Name.Length - "CodeLbl".Length))

        SSt = Index - 1
        Call DataView()
        Call FunctionMenu(1)

    End Sub

    ''' <summary>
    ''' A 120-unit notch moves Pt by 0.8 rows, which CInt rounds to one row, and with Shift held it
    ''' moves 8 rows; for example, Pt 10 scrolled down gives 10.8, rounded to 11.
    ''' </summary>
    Private Sub Wnd_StaffSearch_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible = True Then
            If Key_Shift = 0 Then
                Pt = CInt(Pt - (e.Delta / 150))
            Else
                Pt = CInt(Pt - (e.Delta / 15))
            End If
            If Pt < 0 Then Pt = 0
            If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
            VScroll1.Value = Pt
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Re-runs the search with the current contents of the boxes.
        Call DBOpen()
        Call DataView()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' Clears both boxes and reloads the full list.
        Call FunctionMenu(97)
    End Sub
End Class
