' Runs a modal lookup dialog over the [Motive] table. Two text boxes filter the rows: one by exact
' Code, the other by a substring of Kana or Name. Matching rows are listed fifteen at a time in
' numbered label pairs beside a scrollbar. DBOpen counts the matches and opens a sorted reader,
' DBRead copies rows from that reader into the TksMotiveData buffer one at a time, and DataView
' fills the labels for the page starting at Pt, reading more rows only when that page reaches past
' the buffer. DataViewColor highlights line SSt and mirrors it into SelTxt1/SelTxt2, and
' FunctionMenu(1) returns the highlighted code in Cfg.WinStr(2) and its Index in Cfg.WinStr(1)
' with DialogResult OK. Key, wheel and button handlers only change Pt, SSt or the filter text and
' then call these same routines; scroll moves go through VScroll1.Value and its ValueChanged
' handler.
Imports System.Data.OleDb

Public Class Wnd_TksMOtiveSearch

    '===========================================================
    'データの表示行数を設定します。
    '===========================================================
    Dim DATALINEMAX As Integer = 15
    ''' <summary>
    ''' DATALINEMAX above is the number of rows per page. Load, DataView and DataViewColor address
    ''' CodeLbl1..N and NameLbl1..N by name for N up to that value, so changing it needs matching
    ''' controls on the form.
    ''' </summary>
    Dim TABLENAME As String = "[Motive]"                        '対象DBを設定
    ''' <summary>
    ''' Upper bound of TksMotiveData; a VB array declared with this bound has DATAMAX + 1 slots, 0
    ''' through 300000.
    ''' </summary>
    Const DATAMAX As Integer = 300000                           'データの最大数

    '===========================================================
    '   定数宣言
    '===========================================================
    Public Structure TksMotiveSearchType                        '得意先検索タイプ       
        ''' <summary>
        ''' One buffered result row, holding the Code and Name columns as DBRead copies them through
        ''' SRtrim.
        ''' </summary>
        Dim Code As String
        Dim TksMotiveName As String
    End Structure
    ''' <summary>
    ''' Rows already read, in query order: slot i holds the i-th match, and TksMotiveReadDataSize
    ''' marks the first unfilled slot.
    ''' </summary>
    Dim TksMotiveData(DATAMAX) As TksMotiveSearchType             '得意先検索データ

    ''' <summary>
    ''' Grows by one per successful DBRead and is reset to 0 by DBOpen.
    ''' </summary>
    Dim TksMotiveReadDataSize As Long                           '読み込んだ得意先検索データ数
    ''' <summary>
    ''' Total matches from the COUNT query, known before any row is read. DataView and the scrollbar
    ''' use it even while fewer rows are buffered, and it is 0 after any failure in DBOpen.
    ''' </summary>
    Dim TksMotiveDataSize As Long                               'データ数
    ''' <summary>
    ''' 0 while DbReader may still yield rows, -1 once Read returned False; DBRead does nothing in
    ''' the -1 state.
    ''' </summary>
    Dim DBEnabled As Integer
    ''' <summary>
    ''' Stays open between calls so DataView can read more rows later. It is closed when exhausted,
    ''' when DBOpen starts a new query, and on FormClosing.
    ''' </summary>
    Dim DbReader As OleDbDataReader 'データセット型の宣言

    '===========================================================
    '   変数宣言
    '===========================================================
    Dim St As Integer
    ''' <summary>
    ''' St is the number of the current filter box, and Escape, Enter and the F keys act on
    ''' TextBox(St). SSt is the highlighted line within the page, 0-based, so its label is SSt + 1
    ''' and its absolute row is Pt + SSt.
    ''' </summary>
    Dim SSt As Integer
    ''' <summary>
    ''' Absolute index of the row on the first line, kept in step with VScroll1.Value.
    ''' </summary>
    Dim Pt As Integer
    ''' <summary>
    ''' Set to -1 by any text change in a filter box and reset to 0 by DBOpen; it decides whether
    ''' Enter searches again or selects.
    ''' </summary>
    Dim EditFlag As Integer
    ''' <summary>
    ''' Modifier flags recorded at the end of KeyDown and in KeyUp and read by the next key event; 1
    ''' means held.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Dim TxtInitialize As Integer
    ''' <summary>
    ''' TxtStart and TxtEnd bound the filter box numbers; Load sets them to 1 and 2.
    ''' </summary>
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    ''' <summary>
    ''' Text the box held when it gained focus from a different box; Escape restores it.
    ''' </summary>
    Dim TxtBeforeStr As String
    ''' <summary>
    ''' Back color of the focused box before it was tinted, put back on LostFocus.
    ''' </summary>
    Dim wkBackColor As Drawing.Color
    Dim DataViewMode As Integer
    '===========================================================
    '   変数宣言
    '===========================================================
    Dim NewAddMode As Integer
    Dim _p3 As String
    ''' <summary>
    ''' Last box that got focus, so refocusing the same box keeps TxtBeforeStr and wkBackColor
    ''' unchanged.
    ''' </summary>
    Dim GotFocusIndex As Integer

    ''' <summary>
    ''' Stores p2 as the add mode and p3 as the initial Kana/Name filter before the base ShowDialog
    ''' raises Load, where Data_Init reads both. Button4 shows for any nonzero p2, but F6 adds only
    ''' when it is 1.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal p2 As Integer, ByVal p3 As String) As DialogResult
        NewAddMode = p2 '追加モードにする(1)
        _p3 = p3
        Return ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' Rebuilds the result set from the current filter boxes: it closes any previous reader, counts
    ''' matches, opens an ordered reader and buffers the first page. It does not draw the labels, so
    ''' every caller follows it with DataView.
    ''' </summary>
    Private Sub DBOpen()
        ' Panel1 covers the form as a busy overlay; Refresh and DoEvents paint it before the
        ' blocking queries run.
        Panel1.Visible = True
        PB1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Dim cmdData As OleDbCommand 'Dimステートメントは任意の場所に記述します
        Dim CountDb As OleDbCommand 'Dimステートメントは任意の場所に記述します
        Dim CallNo As Long

        Dim OrderStr As String
        Try
            ' On the first call DbReader is still Nothing, and the resulting exception is ignored.
            DbReader.Close()
        Catch ex As Exception

        End Try
        '作成済のデータリストのクリア
        TksMotiveReadDataSize = 0
        TksMotiveDataSize = 0
        Try
            Dim wWhere As String
            Dim wParams As New List(Of String)
            ' Each filter clause is joined onto this base condition through GetSQLand, so rows
            ' whose Index is '*' never appear.
            wWhere = "[Index]<>'*'"

            If TextBox(1).Text.Length > 0 Then
                ' Filter values go in as OleDb parameters, whose ? markers are positional, so
                ' wParams must stay in the same order as the markers in wWhere.
                wWhere = GetSQLand(wWhere) + "([Code]=?)"
                wParams.Add(TextBox(1).Text)
            End If
            If TextBox(2).Text.Length > 0 Then
                wWhere = GetSQLand(wWhere) + "([Kana] LIKE ? OR [Name] LIKE ?)"
                ' The Kana and Name LIKE markers each need their own value, so the same pattern is
                ' added twice; typing abc adds %abc% for both.
                wParams.Add("%" + TextBox(2).Text + "%")
                wParams.Add("%" + TextBox(2).Text + "%")
            End If

            ' Counts with the same WHERE and parameters as the data query, so TksMotiveDataSize
            ' matches what the reader will deliver.
            CountDb = New OleDbCommand("SELECT COUNT(*) FROM " + TABLENAME + " WHERE " + wWhere, Db)
            For Each wParam As String In wParams
                CountDb.Parameters.AddWithValue("?", wParam)
            Next
            TksMotiveDataSize = CountDb.ExecuteScalar()

            cmdData = Db.CreateCommand()

            ' Mode 0 (Kana search, toggled by Label6) sorts by Kana and any other mode by
            ' CODEINDEX; the order decides which rows fill the buffer first.
            Select Case Cfg.TksMotiveSearchCodeMode
                Case 0  'フリガナ検索
                    OrderStr = "Kana"
                Case Else
                    OrderStr = "CODEINDEX"
            End Select

            cmdData.CommandText = "SELECT * FROM " + TABLENAME + " WHERE " + wWhere + " ORDER BY [" + OrderStr + "]"
            For Each wParam As String In wParams
                cmdData.Parameters.AddWithValue("?", wParam)
            Next

            ' Only the first DATALINEMAX rows are read here; the rest wait in the open reader
            ' until DataView asks for them.
            DbReader = cmdData.ExecuteReader()
            DBEnabled = 0
            For CallNo = 0 To DATALINEMAX - 1
                DBRead()
            Next CallNo

        Catch ex As Exception
            ' Any failure in counting or querying leaves the list empty, so DataView shows the
            ' no-data message.
            TksMotiveDataSize = 0
        End Try
        Pt = 0
        ' The scrollbar appears only when the matches exceed one page; with 15 or fewer it stays
        ' hidden and Pt remains 0.
        If TksMotiveDataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            ' Maximum is the count minus one and LargeChange is a page, so dragging stops at count
            ' − 15. Example: 40 rows → Maximum 39, the thumb reaches 25, showing rows 25..39.
            ' PageDown and the wheel clamp only to Maximum.
            VScroll1.Maximum = TksMotiveDataSize - 1

            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If

        ' Setting Value to 0 raises ValueChanged only if it was not already 0, which is why
        ' callers still invoke DataView themselves.
        VScroll1.Value = Pt
        SSt = 0
        ' Clearing EditFlag makes the next plain Enter select rather than search again.
        EditFlag = 0

        Panel1.Visible = False

        '===========================================================
    End Sub

    ''' <summary>
    ''' Appends the next reader row at TksMotiveReadDataSize. At the end of the reader it closes the
    ''' reader and sets DBEnabled to -1, after which calls do nothing. Errors are swallowed and
    ''' leave the count unchanged.
    ''' </summary>
    Private Sub DBRead()
        '===========================================================
        If DBEnabled = 0 Then
            Try
                If DbReader.Read() Then
                    With TksMotiveData(TksMotiveReadDataSize)
                        .Code = SRtrim(DbReader("Code"))
                        .TksMotiveName = SRtrim(DbReader("Name"))
                    End With
                    TksMotiveReadDataSize = TksMotiveReadDataSize + 1
                Else
                    DbReader.Close() '閉じないとまずいと思われ
                    DBEnabled = -1
                End If
            Catch ex As Exception
            End Try
        End If
        '===========================================================
    End Sub

    Private Sub DataView()
        '===========================================================
        Dim CallNo As Integer
        Dim CallNo2 As Long

        Try
            If TksMotiveDataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label20.Visible = True
                Label21.Visible = True
                For CallNo = 1 To DATALINEMAX
                    CodeLbl(CallNo).Visible = True
                    NameLbl(CallNo).Visible = True
                    ' Line CallNo shows row Pt + CallNo - 1; lines beyond the total count are
                    ' blanked.
                    If (Pt + CallNo - 1) < TksMotiveDataSize Then
                        If Pt + CallNo > TksMotiveReadDataSize Then
                            For CallNo2 = TksMotiveReadDataSize To Pt + CallNo
                                DBRead()
                            Next CallNo2
                        End If
                        CodeLbl(CallNo).Text = TksMotiveData(Pt + CallNo - 1).Code
                        NameLbl(CallNo).Text = TksMotiveData(Pt + CallNo - 1).TksMotiveName
                    Else
                        CodeLbl(CallNo).Text = ""
                        NameLbl(CallNo).Text = ""
                    End If
                Next CallNo
            Else
                SelTxt1.Text = ""
                ' With no matches, the headers and all row labels are hidden and SelTxt1 is empty,
                ' so FunctionMenu(1) has nothing to return.
                SelTxt2.Text = "該当するデータがありません"
                Label20.Visible = False
                Label21.Visible = False
                For CallNo = 1 To DATALINEMAX
                    CodeLbl(CallNo).Visible = False
                    NameLbl(CallNo).Visible = False
                Next CallNo
            End If

        Catch ex As Exception
        End Try
        '=========================================================================
        DataViewColor()
        '===========================================================
    End Sub

    ''' <summary>
    ''' Paints line SSt + 1 aqua on black and the others black on white, and copies the highlighted
    ''' line into SelTxt1/SelTxt2. If SSt points at a blank line past the matches, SelTxt1 becomes
    ''' empty. Nothing is recolored when there are no matches.
    ''' </summary>
    Private Sub DataViewColor()
        '===========================================================
        Dim CallNo As Integer

        Try
            If TksMotiveDataSize > 0 Then
                '-------------
                For CallNo = 1 To DATALINEMAX
                    If SSt + 1 = CallNo Then
                        CodeLbl(CallNo).ForeColor = Drawing.Color.Aqua
                        CodeLbl(CallNo).BackColor = Drawing.Color.Black
                        NameLbl(CallNo).ForeColor = Drawing.Color.Aqua
                        NameLbl(CallNo).BackColor = Drawing.Color.Black
                        SelTxt1.Text = CodeLbl(CallNo).Text
                        SelTxt2.Text = NameLbl(CallNo).Text
                    Else
                        CodeLbl(CallNo).ForeColor = Drawing.Color.Black
                        CodeLbl(CallNo).BackColor = Drawing.Color.White
                        NameLbl(CallNo).ForeColor = Drawing.Color.Black
                        NameLbl(CallNo).BackColor = Drawing.Color.White
                    End If
                Next CallNo
            End If
        Catch ex As Exception
        End Try
        '===========================================================
    End Sub

    ''' <summary>
    ''' Saves the window position for the next Load, which reads a position of (0,0) as unset and
    ''' centers the window instead.
    ''' </summary>
    Private Sub Wnd_TksMOtiveSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '===========================================================
        Try
            Cfg.TksMotiveSearchLeft = Left
            Cfg.TksMotiveSearchTop = Top
            DbReader.Close() '閉じないとまずいと思われ
        Catch ex As Exception

        End Try
        '===========================================================
    End Sub

    ''' <summary>
    ''' Form-level key handling, active because Load sets KeyPreview. Arrow keys move the highlight
    ''' within the page and scroll by one row at its edges; Shift+arrows and Shift+Enter move
    ''' between filter boxes. At the end the modifier flags are rebuilt from this event unless BCC
    ''' was set to -1.
    ''' </summary>
    Private Sub Wnd_TksMOtiveSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '===========================================================
        Dim BCC As Integer
        BCC = 0
        Select Case e.KeyCode
            ' Escape first undoes edits in the current box; only when the text already matches
            ' what it held on focus does it cancel the dialog.
            Case Windows.Forms.Keys.Escape   '   Key.KeyCode
                '-----------
                If TextBox(St).Text = TxtBeforeStr Then
                    FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If
            Case Windows.Forms.Keys.Up   '   Key.KeyCode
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
            Case Windows.Forms.Keys.Down   '   Key.KeyCode
                If Key_Shift = 1 Then
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                ElseIf Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    BCC = -1
                ElseIf SSt < DATALINEMAX - 1 Then
                    SSt = SSt + 1
                    DataView()
                ElseIf VScroll1.Visible And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                    Pt = Pt + 1
                    VScroll1.Value = Pt
                    TextBox(St).Focus()
                End If
            Case Windows.Forms.Keys.Enter   '   Key.KeyCode
                ' Plain Enter selects when the filter is unchanged since the last query and
                ' searches again otherwise, so typing and then Enter searches, and a second Enter
                ' picks the highlighted row.
                If Key_Shift = 0 Then
                    If EditFlag = 0 Then
                        FunctionMenu(1)
                    Else
                        DBOpen() 'データベースの読み直し
                        DataView()
                    End If
                Else
                    ' Shift+Enter steps back one box, wrapping from TxtStart to TxtEnd.
                    St = St - 1
                    If St < TxtStart Then
                        St = TxtEnd
                    End If
                    TextBox(St).Focus()
                End If
            Case Windows.Forms.Keys.PageUp   '   Key.KeyCode
                ' PageUp clamps at 0 and does not check whether the scrollbar is visible.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then
                    Pt = 0
                End If
                VScroll1.Value = Pt
                TextBox(St).Focus()
            Case Windows.Forms.Keys.PageDown   '   Key.KeyCode
                If VScroll1.Visible Then
                    Pt = Pt + DATALINEMAX
                    If Pt > VScroll1.Maximum Then
                        Pt = VScroll1.Maximum
                    End If
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()
            Case Windows.Forms.Keys.F1   '   Key.KeyCode
                FunctionMenu(97)
            Case Windows.Forms.Keys.F2   '   Key.KeyCode
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                    '※参照動作
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                    '※入力動作
                End If
            Case Windows.Forms.Keys.F3   '   Key.KeyCode
            Case Windows.Forms.Keys.F4   '   Key.KeyCode
                RefarenceInput(St)
                TextBox(St).Focus()
                BCC = -1
            Case Windows.Forms.Keys.F5   '   Key.KeyCode
                DBOpen() 'データベースの読み直し
                DataView()
            Case Windows.Forms.Keys.F6   '   Key.KeyCode
                FunctionMenu(3)
            Case Windows.Forms.Keys.F7   '   Key.KeyCode
                FunctionMenu(1)
            Case Windows.Forms.Keys.F8   '   Key.KeyCode

            ' Ctrl+Shift+F9 recenters the window; F9 alone cancels like Button2.
            Case Windows.Forms.Keys.F9   '   Key.KeyCode
                'CTRL SHIFT F9の判別
                If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift And (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                    'SHIFT判定
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Windows.Forms.Keys.End   '   Key.KeyCode
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    BCC = -1
                End If
        End Select

        ' The flags are cleared before being reset from e.KeyData, so they describe only the key
        ' just handled. When BCC is -1 they stay 0, and the next key is treated as unmodified.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If BCC = 0 Then
            If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift Then
                'SHIFT
                Key_Shift = 1
            End If
            If (e.KeyData And Windows.Forms.Keys.Alt) = Windows.Forms.Keys.Alt Then
                'Alt
                Key_Alt = 1
            End If
            If (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                'CTRL
                Key_Ctrl = 1
            End If
        End If

        '===========================================================
    End Sub

    ''' <summary>
    ''' Moves St to the next (0) or previous (1) filter box through CursorMove within
    ''' TxtStart..TxtEnd; callers then focus TextBox(St).
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)   'MoveKey=0(右)   MoveKey=1(左)
        Select Case MoveKey
            Case 0  '　右
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1  '　左
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub

    ''' <summary>
    ''' Marks Enter and Escape characters handled, so the text boxes do not process them again after
    ''' KeyDown has acted.
    ''' </summary>
    Private Sub Wnd_TksMOtiveSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        '===========================================================
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(27) Then
            'Escを無効にする
            e.Handled = True
        End If
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                Case TxtStart To TxtEnd
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the modifier flags from the released key's KeyData, replacing what KeyDown
    ''' recorded.
    ''' </summary>
    Private Sub Wnd_TksMOtiveSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        '===========================================================
        Try
            Key_Shift = 0
            If (e.KeyData And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift Then
                'SHIFT
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Windows.Forms.Keys.Alt) = Windows.Forms.Keys.Alt Then
                'Alt
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If (e.KeyData And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                'CTRL
                Key_Ctrl = 1
            End If
        Catch ex As Exception
        End Try
        '===========================================================
    End Sub

    ''' <summary>
    ''' Restores the position, wires shared handlers onto the numbered boxes and labels, and sizes
    ''' the busy overlay. It then applies Data_Init and the search mode and runs the first query,
    ''' either at once or from Timer1 after Load returns, depending on Cfg.SearchWndRefreshMode.
    ''' </summary>
    Private Sub Wnd_TksMOtiveSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '===========================================================
        Dim CallNo As Integer
        Dim CallNo2 As Integer

        Try
            Cursor = Cursors.WaitCursor
            Icon = ProductMode_SetIcon()
            ' (0,0) is treated as no saved position.
            If Cfg.TksMotiveSearchLeft = 0 And Cfg.TksMotiveSearchTop = 0 Then
                WindowSetCenter(Me)
            Else
                Location = New System.Drawing.Point(Cfg.TksMotiveSearchLeft, Cfg.TksMotiveSearchTop)
            End If

            'フォーカス開始LBEL名
            TxtStart = 1
            'フォーカス終端LBEL名
            TxtEnd = 2
            '入力データの初期設定
            TxtInitialize = 1

            'テキストボックスの設定
            SetWndTabs(Me)
            For CallNo = TxtStart To TxtEnd
                ' One handler per event serves every box; each handler recovers the box number
                ' from the control's name suffix.
                AddHandler TextBox(CallNo).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(CallNo).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(CallNo).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(CallNo).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next

            For CallNo2 = 1 To DATALINEMAX
                '表示ラベルラベルテキストボックスイベント追加
                AddHandler CodeLbl(CallNo2).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(CallNo2).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(CallNo2).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(CallNo2).DoubleClick, AddressOf CodeLbl_DblClick
            Next CallNo2

            'プログレスバーの表示・非表示
            Panel1.Size = Me.Size
            ' Panel1, sized above to the whole form, hides the lists while DBOpen works.
            Panel1.Location = New System.Drawing.Point(0, 0)
            PB1.Location = New System.Drawing.Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            Label5.Location = New System.Drawing.Point(Panel1.Width / 2 - Label5.Width / 2, PB1.Top - (Label5.Height * 2))
            Panel1.Visible = True

            Data_Init() 'データを初期化する
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default
            KeyPreview = True
            '初期値指定
            If Cfg.TksMotiveSearchCodeMode = 1 Then
                ' The earlier TxtInitialize value is overwritten here: mode 1 starts in the Code
                ' box, any other mode in the Kana/Name box.
                TxtInitialize = 1
            Else
                TxtInitialize = 2
            End If
            CodeModeView()
            Me.ActiveControl = TextBox(TxtInitialize)
            If Cfg.SearchWndRefreshMode = 0 Then
                DBOpen() 'データベースの読み直し
                DataView()
            Else
                ' Deferred path: the 10 ms tick fires after Load has returned, and Timer1_Tick
                ' disables the timer so the query runs once.
                Timer1.Interval = 10
                Timer1.Enabled = True
            End If

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
        '===========================================================
    End Sub

    ''' <summary>
    ''' Applies the ShowDialog arguments: it hides Button4 in mode 0, prefills the Kana/Name box
    ''' with p3 and resets to the first line. It runs before the first DBOpen, so the prefill acts
    ''' as the initial filter.
    ''' </summary>
    Private Sub Data_Init()
        '===========================================================
        Try
            '初期の選択行を１番目の行に設定
            '初期の頭の行(Pt=0)）を設定
            Select Case NewAddMode
                Case 0 '検索だけ
                    Button4.Visible = False
                    '検索だけの場合は、レコードを選択すると終了するためF6:新規追加はありえないから隠す
                Case Else  '検索/追加モード
                    Button4.Visible = True
            End Select

            TextBox(1).Text = ""
            TextBox(2).Text = _p3

            Pt = 0
            SSt = 0
        Catch ex As Exception
        End Try
        '===========================================================
    End Sub

    ''' <summary>
    ''' Labels Label6 with the current search mode and moves St and focus to the matching box: Code
    ''' for mode 1, Kana/Name otherwise.
    ''' </summary>
    Private Sub CodeModeView()
        '===========================================================
        Try
            If Cfg.TksMotiveSearchCodeMode = 1 Then
                Label6.Text = "コード"
                Label6.BackColor = System.Drawing.Color.Aqua
                St = 1
                TextBox(St).Focus()
            Else
                Label6.Text = "ﾌﾘｶﾞﾅ"
                Label6.BackColor = Drawing.Color.SpringGreen
                St = 2
                TextBox(St).Focus()
            End If
        Catch ex As Exception
        End Try
        '===========================================================
    End Sub

    ''' <summary>
    ''' Toggles between modes 1 and 0, then queries again because the mode also sets the ORDER BY
    ''' column in DBOpen.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        '===========================================================
        If Cfg.TksMotiveSearchCodeMode = 1 Then
            Cfg.TksMotiveSearchCodeMode = 0
            TextBox(2).Focus()
        Else
            Cfg.TksMotiveSearchCodeMode = 1
            TextBox(1).Focus()
        End If
        CodeModeView()
        DBOpen() 'データベースの読み直し
        DataView()
        '===========================================================
    End Sub

    ''' <summary>
    ''' Action dispatcher: 1 returns the highlighted row, 2 cancels, 3 opens Wnd_TksMotive to add a
    ''' record, and 97 clears both filters and queries again.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim CallNo As Integer
        Dim WND As Wnd_TksMotive
        Select Case Index
            Case 1
                '=============================================================================
                '決定
                If Me.SelTxt1.Text.Length > 0 Then
                    ' The chosen code goes into Cfg.WinStr(2), and its Index, looked up again by
                    ' code, into Cfg.WinStr(1).
                    Cfg.WinStr(2) = Me.SelTxt1.Text
                    Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If
            Case 2
                '=============================================================================
                '中止
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                '=============================================================================
                '新規追加
                If NewAddMode = 1 Then
                    ' On OK the code is taken from Cfg.WinStr(2) as it stands after that dialog
                    ' returns, and this dialog also closes with OK; otherwise the list is
                    ' reloaded.
                    WND = New Wnd_TksMotive
                    If WND.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2)) 'Index取得
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        DBOpen() 'データベースの読み直し
                        DataView()
                    End If
                    ' Runs on both branches, after Close when OK was returned.
                    WND.Dispose()
                End If

            Case 97
                '=============================================================================
                'クリア
                For CallNo = TxtStart To TxtEnd
                    TextBox(CallNo).Text = ""
                Next CallNo
                DBOpen() 'データベースの読み直し
                DataView()
                TextBox(St).Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Returns the Index column of the first row with this Code, or an empty string when no row
    ''' matches or the query fails.
    ''' </summary>
    Private Function ToIndex(ByVal Code As String)
        Dim wstr As String
        Dim cmdData As OleDbCommand 'Dimステートメントは任意の場所に記述します
        Dim reader As OleDbDataReader 'データセット型の宣言
        wstr = ""
        Try
            cmdData = Db.CreateCommand()
            cmdData.CommandText = "SELECT * FROM " + TABLENAME + " WHERE [Code]=?"
            cmdData.Parameters.AddWithValue("?", Code)

            reader = cmdData.ExecuteReader()
            If reader.Read() Then
                wstr = SRtrim(reader("Index"))
            End If
            reader.Close()
        Catch ex As Exception
        End Try
        Return wstr
    End Function

    ''' <summary>
    ''' Controls(name) searches only the form's direct children and yields Nothing when none has
    ''' that name, so the numbered controls must sit directly on the form.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        TextBox = CType(Me.Controls("TextBox" + index.ToString), System.Windows.Forms.TextBox)
    End Function

    Private Function CodeLbl(ByVal index As Integer) As Label
        CodeLbl = CType(Me.Controls("CodeLbl" + index.ToString), Label)
    End Function

    Private Function NameLbl(ByVal index As Integer) As Label
        NameLbl = CType(Me.Controls("NameLbl" + index.ToString), Label)
    End Function

    ''' <summary>
    ''' Any edit in any filter box marks the filter as changed.
    ''' </summary>
    Private Sub TextBox_Change(sender As Object, e As EventArgs)
        '===========================================================
        Dim index As Integer = CInt(DirectCast(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))

        Try
            Select Case index
                Case Else
                    EditFlag = -1
            End Select
        Catch ex As Exception
        End Try
        '===========================================================
    End Sub

    ''' <summary>
    ''' Tints the focused box and selects its text. The previous text and color are captured only
    ''' when focus comes from a different box, so Escape reverts to the text from the first visit.
    ''' </summary>
    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs)
        Dim index As Integer = CInt(DirectCast(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))

        Try
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True
            If GotFocusIndex <> index Then
                TxtBeforeStr = TextBox(index).Text
                wkBackColor = TextBox(index).BackColor
            End If
            GotFocusIndex = index
            TextBox(index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(index).SelectAll()
            St = index
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the saved color and drops TabStop, so only the focused box stays a tab stop;
    ''' PreviewKeyDown drives the Tab moves.
    ''' </summary>
    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs)
        Dim index As Integer = CInt(DirectCast(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))

        TextBox(index).BackColor = wkBackColor
        TextBox(index).TabStop = False
        Try
            Select Case index
                Case TxtStart To TxtEnd
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Tab and Shift+Tab move through the filter boxes with RefarenceCursorMove, using Key_Shift as
    ''' the form's key handlers recorded it rather than the event's own modifiers.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Dim index As Integer = CInt(DirectCast(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))

        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Tab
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

    'Vスクロール表示の処理
    Private Sub VScroll1_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs)
        Try
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Runs the deferred first query set up in Load.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Try
            Timer1.Enabled = False
            DBOpen() 'データベースの読み直し
            DataView()
        Catch ex As Exception

        End Try

    End Sub

    'Vスクロール表示の処理 
    Private Sub VScroll1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles VScroll1.ValueChanged
        ' Every key and wheel scroll sets VScroll1.Value, and this handler copies it to Pt and
        ' redraws.
        Try
            'ページ移動のキーが押された時にスクロールバーの値を変更
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
            '例外が発生した時の処理
        End Try

    End Sub

    ''' <summary>
    ''' The CodeLbl and NameLbl names both have a seven-character prefix, so the same Substring
    ''' yields the line number for either label. A single click only moves the highlight and
    ''' recolors, without reloading rows.
    ''' </summary>
    Private Sub CodeLbl_Click(sender As Object, e As EventArgs)
        Dim CallNo As Integer

        CallNo = CInt(DirectCast(sender, Label).Name.Substring("CodeLbl".Length))

        Try
            System.Windows.Forms.Application.DoEvents()
            If SSt <> CallNo - 1 Then
                SSt = CallNo - 1
                DataViewColor()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the double-clicked line and returns it at once, as Enter would.
    ''' </summary>
    Private Sub CodeLbl_DblClick(sender As Object, e As EventArgs)
        Dim CallNo As Integer
        CallNo = CInt(DirectCast(sender, Label).Name.Substring("CodeLbl".Length))
        SSt = CallNo - 1
        DataView()
        FunctionMenu(1)
    End Sub

    Private Sub Wnd_TksMOtiveSearch_LocationChanged(sender As Object, e As System.EventArgs) Handles Me.LocationChanged


    End Sub

    ''' <summary>
    ''' A 120-unit notch moves 0.8 row, rounded when stored in the Integer Pt: scrolling up from Pt
    ''' 10 gives 9.2, stored as 9. With Shift held, a notch moves 8 rows (120 / 15).
    ''' </summary>
    Private Sub Wnd_TksMOtiveSearch_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible Then
            If Key_Shift = 0 Then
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

    ''' <summary>
    ''' Button1 selects, Button2 cancels and Button3 searches again, matching Enter, F9 and F5.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        DBOpen() 'データベースの読み直し
        DataView()
    End Sub

    ''' <summary>
    ''' Button4 adds and is visible only when a nonzero add mode was passed; Button20 clears the
    ''' filters like F1.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        FunctionMenu(97)
    End Sub

End Class
