' Implements the display, keyboard and mouse logic of a search window that pages records from
' DbReader into a fixed grid of DATALINEMAX label rows. DBRead pulls one row at a time into
' TksData, and DataView calls it lazily, so rows are read only as far as the visible page needs;
' DataViewColor then highlights the selected row. Shared state ties the methods together: Pt is
' the index of the first visible record, SSt the 0-based highlighted row, St the focused input box
' between TxtStart and TxtEnd, and Key_Shift, Key_Alt and Key_Ctrl carry modifier state between
' key events. Load wires handlers and state before the first search, and every change of search or
' column mode reruns DBOpen followed by DataView.
Imports System.Data.OleDb

Partial Public Class Wnd_TksSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends at most one record per call to TksData at index TksReadDataSize and advances that
    ''' count. When the reader is exhausted it is closed and DBEnabled becomes -1, so later calls do
    ''' nothing. Any read error is swallowed, leaving the count unchanged.
    ''' </summary>
    Private Sub DBRead()
        If DBEnabled = 0 Then
            Try
                If DbReader.Read Then
                    With TksData(TksReadDataSize)
                        .Code = SRtrim(DbReader("Code"))
                        ' A Resign value other than 1, including an empty or non-numeric field
                        ' that Val turns into 0, shows the "[失客]" marker in place of the
                        ' KarteCode.
                        If Val(SRtrim(DbReader("Resign"))) <> 1 Then
                            .KarteNo = "[失客]"
                        Else
                            .KarteNo = SRtrim(DbReader("KarteCode"))
                        End If
                        .TksName = SRtrim(DbReader("Name"))
                        .Class1 = TksClass_GetShortName(SRtrim(DbReader("Class1Code")))
                        .Class2 = TksClass_GetShortName(SRtrim(DbReader("Class2Code")))
                        .Class3 = TksClass_GetShortName(SRtrim(DbReader("Class3Code")))
                        ' Phone numbers are converted to half-width characters with vbNarrow, so
                        ' full-width digits display the same as typed ones.
                        .TelStr = StrConv(SRtrim(DbReader("Tel")), vbNarrow)
                        .HPStr = StrConv(SRtrim(DbReader("HandyPhone")), vbNarrow)
                        ' Both address parts are joined with no separator.
                        .AddrStr = SRtrim(DbReader("Addr1")) & SRtrim(DbReader("Addr2"))
                        '不具合対象:0041
                        .PCMailStr = SRtrim(DbReader("Mail1"))
                        .HPMailStr = SRtrim(DbReader("Mail2"))
                    End With
                    TksReadDataSize += 1
                Else
                    DbReader.Close()
                    DBEnabled = -1
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub


    'データを一覧表示
    Private Sub DataView()
        ' Fills the DATALINEMAX screen rows with records Pt to Pt+DATALINEMAX-1, reading more rows
        ' from the database only when the page reaches past what has been loaded. DataViewColor
        ' always runs afterwards, even if filling failed.
        Dim CurRec As Long

        Try
            '該当データ有り
            If TksDataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label2.Visible = True
                Label9.Visible = True
                Label10.Visible = True
                Label11.Visible = True
                Label20.Visible = True
                Label21.Visible = True
                Label27.Visible = True
                Label28.Visible = True
                Label29.Visible = True
                ' Screen rows are 1-based while TksData is 0-based, so row i shows record Pt+i-1.
                For i = 1 To DATALINEMAX
                    '画面上の行へコードを転送
                    CodeLbl(i).Visible = True
                    NameLbl(i).Visible = True
                    DataLbl(i).Visible = True
                    DatbLbl(i).Visible = True
                    If (Pt + i - 1) < TksDataSize Then
                        ' Lazy load: for TksReadDataSize=10, Pt=5, i=6, Pt+i=11 exceeds 10, so the
                        ' loop runs for 10 and 11, calls DBRead twice and makes record 10, the one
                        ' this row needs, available.
                        If Pt + i > TksReadDataSize Then
                            For CurRec = TksReadDataSize To Pt + i
                                DBRead()
                            Next
                        End If
                        CodeLbl(i).Text = TksData(Pt + i - 1).Code
                        Cod2Lbl(i).Text = TksData(Pt + i - 1).KarteNo

                        DataLbl(i).Text = TksData(Pt + i - 1).Class1
                        DatbLbl(i).Text = TksData(Pt + i - 1).Class2
                        DatcLbl(i).Text = TksData(Pt + i - 1).Class3
                        NameLbl(i).Text = TksData(Pt + i - 1).TksName
                        ' TelStr and HPStr are both held per record; the column shows the one
                        ' picked by TksSearchCodeMode3 (0 telephone, 1 handy phone), and any other
                        ' value leaves the label unchanged.
                        Select Case Cfg.TksSearchCodeMode3
                            Case 0
                                TelpLbl(i).Text = TksData(Pt + i - 1).TelStr
                            Case 1
                                TelpLbl(i).Text = TksData(Pt + i - 1).HPStr
                        End Select

                        ' Address column source by TksSearchCodeMode4: 0 the joined address, 1
                        ' Mail1, 2 Mail2.
                        Select Case Cfg.TksSearchCodeMode4
                            Case 0
                                AddrLbl(i).Text = TksData(Pt + i - 1).AddrStr
                            Case 1
                                AddrLbl(i).Text = TksData(Pt + i - 1).PCMailStr
                            Case 2
                                AddrLbl(i).Text = TksData(Pt + i - 1).HPMailStr
                        End Select

                    Else
                        ' Rows past the last record are blanked so text left from a previous page
                        ' does not stay on screen.
                        CodeLbl(i).Text = ""
                        Cod2Lbl(i).Text = ""
                        NameLbl(i).Text = ""
                        DataLbl(i).Text = ""
                        DatbLbl(i).Text = ""
                        DatcLbl(i).Text = ""
                        NameLbl(i).Text = ""
                        TelpLbl(i).Text = ""
                        AddrLbl(i).Text = ""
                    End If
                Next
            Else
                SelTxt1.Text = ""
                ' With no hits the summary line carries the no-data message and every column
                ' header and row is hidden or cleared.
                SelTxt2.Text = "該当するデータがありません"
                Label2.Visible = False
                Label9.Visible = False
                Label10.Visible = False
                Label11.Visible = False
                Label20.Visible = False
                Label21.Visible = False
                Label27.Visible = False
                Label28.Visible = False
                Label29.Visible = False

                For i = 1 To DATALINEMAX
                    '画面上の行をクリア
                    CodeLbl(i).Text = ""
                    Cod2Lbl(i).Text = ""
                    NameLbl(i).Text = ""
                    DataLbl(i).Text = ""
                    DatbLbl(i).Text = ""
                    DatcLbl(i).Text = ""
                    NameLbl(i).Text = ""
                    TelpLbl(i).Text = ""
                    AddrLbl(i).Text = ""
                Next
            End If
        Catch ex As Exception

        End Try
        DataViewColor()
    End Sub

    ''' <summary>
    ''' Paints row SSt+1 (SSt is the 0-based offset of the highlight within the page) aqua on black
    ''' and copies its data into the summary boxes; every other row gets the normal colours. Nothing
    ''' is repainted when there are no records.
    ''' </summary>
    Private Sub DataViewColor()
        Dim i As Integer
        Try
            If TksDataSize > 0 Then
                '選択色反映
                For i = 1 To DATALINEMAX
                    If (SSt + 1) = i Then
                        CodeLbl(i).ForeColor = Color.Aqua
                        CodeLbl(i).BackColor = Color.Black
                        Cod2Lbl(i).ForeColor = Color.Aqua
                        Cod2Lbl(i).BackColor = Color.Black
                        DataLbl(i).ForeColor = Color.Aqua
                        DataLbl(i).BackColor = Color.Black
                        DatbLbl(i).ForeColor = Color.Aqua
                        DatbLbl(i).BackColor = Color.Black
                        DatcLbl(i).ForeColor = Color.Aqua
                        DatcLbl(i).BackColor = Color.Black
                        NameLbl(i).ForeColor = Color.Aqua
                        NameLbl(i).BackColor = Color.Black
                        TelpLbl(i).ForeColor = Color.Aqua
                        TelpLbl(i).BackColor = Color.Black
                        AddrLbl(i).ForeColor = Color.Aqua
                        AddrLbl(i).BackColor = Color.Black
                        SelTxt1.Text = CodeLbl(i).Text
                        ' Summary text is name followed by the first two classes, e.g. name "A",
                        ' Class1 "X", Class2 "Y" gives "A(X-Y)".
                        SelTxt2.Text = NameLbl(i).Text & "(" & DataLbl(i).Text & "-" & DatbLbl(i).Text & ")"
                    Else
                        CodeLbl(i).ForeColor = Color.Black
                        CodeLbl(i).BackColor = Color.White
                        ' The second code column is greyed out when it repeats the code, and
                        ' stands out in blue when it differs.
                        If CodeLbl(i).Text = Cod2Lbl(i).Text Then
                            Cod2Lbl(i).ForeColor = Color.Silver
                        Else
                            Cod2Lbl(i).ForeColor = Color.DodgerBlue
                        End If
                        Cod2Lbl(i).BackColor = Color.White
                        DataLbl(i).ForeColor = Color.DodgerBlue
                        DataLbl(i).BackColor = Color.White
                        DatbLbl(i).ForeColor = Color.DodgerBlue
                        DatbLbl(i).BackColor = Color.White
                        DatcLbl(i).ForeColor = Color.DodgerBlue
                        DatcLbl(i).BackColor = Color.White
                        NameLbl(i).ForeColor = Color.Black
                        NameLbl(i).BackColor = Color.White
                        TelpLbl(i).ForeColor = Color.Black
                        TelpLbl(i).BackColor = Color.White
                        AddrLbl(i).ForeColor = Color.Black
                        AddrLbl(i).BackColor = Color.White
                    End If
                Next i
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The window position is stored in Cfg before the reader is closed, so an exception from Close
    ''' cannot stop the position from being saved; Load reads it back on the next opening.
    ''' </summary>
    Private Sub Wnd_TksSearch_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Cfg.TksSearchLeft = Me.Left
            Cfg.TksSearchTop = Me.Top

            DbReader.Close()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Handles keys for the whole form (KeyPreview is set in Load). Modifier flags are read from
    ''' the state left by the previous key event, then refreshed from this event at the end; a held
    ''' Shift therefore sets Key_Shift on its own KeyDown, before the arrow key arrives.
    ''' </summary>
    Private Sub Wnd_TksSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Key_Fix = -1 marks that a reference lookup ran, so the modifier flags stay cleared after
        ' this key instead of being set again from KeyData.
        Dim Key_Fix As Integer
        Key_Fix = 0

        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape undoes the edit in the focused box by restoring TxtBeforeStr and putting
                ' the caret at its end.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
                Exit Select
            Case Keys.Up
                ' Up moves to the previous input box with Shift held, otherwise moves the
                ' highlight up, and at the top row scrolls the list back by one record.
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                ElseIf SSt > 0 Then
                    SSt = SSt - 1
                    DataView()
                ElseIf VScroll1.Visible Then
                    If VScroll1.Value > 0 Then
                        Pt = Pt - 1
                        VScroll1.Value = Pt
                        TextBox(St).Focus()
                    End If
                End If
                Exit Select
            Case Keys.Down
                If Key_Shift = 1 Then
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                ElseIf Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Key_Fix = -1
                ElseIf SSt < (DATALINEMAX - 1) Then
                    SSt = SSt + 1
                    DataView()
                ElseIf VScroll1.Visible Then
                    ' Maximum - LargeChange + 1 is the highest value a user can scroll to; with
                    ' Maximum 109 and LargeChange 10 the list scrolls one record at a time up to
                    ' value 99.
                    If VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                        Pt = Pt + 1
                        VScroll1.Value = Pt
                        TextBox(St).Focus()
                    End If
                End If
                Exit Select
            Case Keys.Enter
                If Key_Shift = 0 Then
                    ' Before Enter leaves box 5 after an edit, its text is replaced with the match
                    ' from TksClass_Search when class search mode is 0.
                    If St = 5 Then
                        If CEditFlag <> 0 Then
                            If Cfg.TksClassSearchCodeMode = 0 Then
                                TextBox(St).Text = TksClass_Search(Me, TextBox(St).Text)
                            End If
                        End If
                    End If
                    ' With no pending edit (EditFlag 0) Enter triggers FunctionMenu(1); after an
                    ' edit it reruns the search instead.
                    If EditFlag = 0 Then
                        Call FunctionMenu(1)
                    Else
                        DBOpen()
                        DataView()

                    End If
                Else
                    ' Shift+Enter steps back one box and wraps: with St=1 and TxtStart=1, St
                    ' becomes 0 and is reset to TxtEnd, 5.
                    St = St - 1
                    If St < TxtStart Then
                        St = TxtEnd
                    End If
                    TextBox(St).Focus()
                End If
                Exit Select
            Case Keys.PageUp
                ' PageUp moves one screen back and clamps at 0, so the first page cannot be
                ' passed.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt
                TextBox(St).Focus()
                Exit Select
            Case Keys.PageDown
                If VScroll1.Visible Then
                    Pt = Pt + DATALINEMAX
                    ' PageDown is clamped to the scroll bar Maximum and only acts while the scroll
                    ' bar is visible.
                    If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()
                Exit Select
            Case Keys.F1
                Call FunctionMenu(97)
                Exit Select
            Case Keys.F2
                '全選択/取消
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)

                End If
                Exit Select
            Case Keys.F3

                Exit Select
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                Key_Fix = -1
                Exit Select
            Case Keys.F5
                '検索処理
                DBOpen()
                DataView()
                Exit Select
            Case Keys.F6

                Call FunctionMenu(3)
                Exit Select
            Case Keys.F7
                Call FunctionMenu(1)
                Exit Select
            Case Keys.F8


                Exit Select
            Case Keys.F9
                ' Ctrl+Shift+F9 re-centres the window; plain F9 goes to FunctionMenu(2).
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
                Exit Select

            Case Keys.End
                If Key_Shift = 1 Then
                    '選択区間の確定
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Key_Fix = -1
                End If

                Exit Select
        End Select
        ' All flags are cleared first so a modifier released without a KeyUp reaching the form
        ' does not stay set.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If Key_Fix = 0 Then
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
    ''' Moves focus to the next (MoveKey 0) or previous (MoveKey 1) input box through CursorMove
    ''' within TxtStart..TxtEnd. Box 5 is resolved with TksClass_Search before leaving it, just as
    ''' Enter does.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        If CEditFlag <> 0 Then
            Select Case St
                Case 5
                    If Cfg.TksClassSearchCodeMode = 0 Then
                        TextBox(St).Text = TksClass_Search(Me, TextBox(St).Text)
                    End If
            End Select
        End If

        Select Case MoveKey
            Case 0  '下へ
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1  '上へ
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub

    ''' <summary>
    ''' Suppresses the default handling of Enter and Escape characters, and watches the digit stream
    ''' for a 13-digit barcode scan.
    ''' </summary>
    Private Sub Wnd_TksSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(13) Then e.Handled = True
        If e.KeyChar = ChrW(27) Then e.Handled = True

        Try
            ' Full-width digits are narrowed before the test, so both forms count; any non-digit
            ' key empties the buffer, so only 13 digits in a row, typed or scanned, count as a
            ' scan.
            If StrConv(e.KeyChar, vbNarrow) >= "0" And StrConv(e.KeyChar, vbNarrow) <= "9" Then
                BarScanBuffer = BarScanBuffer + StrConv(e.KeyChar, vbNarrow)
                If BarScanBuffer.Length >= 13 Then
                    '判定
                    e.Handled = True
                    Application.DoEvents()

                    ' The digits the scan already typed into the focused box are undone by
                    ' restoring TxtBeforeStr.
                    TextBox(St).Text = TxtBeforeStr
                    Dim Ret As String
                    ' Characters 1 to 8 give the number and the first digit the kind; Val drops
                    ' leading zeros, so "1000012345678" yields kind 1 and "00001234", shown as
                    ' "1234".
                    Ret = Val(BarScanBuffer.Substring(1, "00000000".Length)).ToString
                    Select Case Val(BarScanBuffer.Substring(0, 1))
                        Case 1
                            SelTxt1.Text = Ret
                            Call FunctionMenu(1)
                    End Select
                    ' The buffer is emptied after every 13-digit run, including runs whose first
                    ' digit is not 1, which are ignored.
                    BarScanBuffer = ""
                End If
            Else
                BarScanBuffer = ""
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the reference lookup for input box Index; only box 5 has one, a modal class search
    ''' dialog whose chosen value is read back from Cfg.WinStr(2) on OK. Other indexes do nothing.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)

        Try
            Select Case Index
                Case 5
                    Dim Wnd As New Wnd_TksClassSearch
                    If Wnd.ShowDialog(Me, 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    Wnd.Dispose()
                    ' The box text is selected whether or not the dialog returned OK, so the next
                    ' typing replaces it.
                    TextBox(Index).SelectAll()

                Case 3, 6, 7


                Case Else

            End Select
        Catch ex As Exception

        End Try
        ' Modifier flags are cleared so the Alt or Shift used to open the lookup does not act on
        ' the next key.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub

    ''' <summary>
    ''' Recomputes the modifier flags from the key being released, so they reflect only the
    ''' modifiers still held.
    ''' </summary>
    Private Sub Wnd_TksSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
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

    Private Sub Wnd_TksSearch_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    ''' <summary>
    ''' Restores or centres the window, wires the shared handlers, resets the data and search modes,
    ''' then runs the first search. KeyPreview must be on so the form's key handlers see keys typed
    ''' into the text boxes.
    ''' </summary>
    Private Sub Wnd_TksSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor

            ' A saved position of (0,0) is treated as no saved position, and the window is
            ' centred.
            If Cfg.TksSearchLeft = 0.0# And Cfg.TksSearchTop = 0.0# Then
                WindowSetCenter(Me)
            Else
                Me.Location = New Point(Cfg.TksSearchLeft, Cfg.TksSearchTop)
            End If

            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1
            TxtEnd = 5

            TxtInitialize = 1

            SetWndTabs(Me)

            ' Every input box shares the same four handlers.
            For CNT = TxtStart To TxtEnd
                AddHandler TextBox(CNT).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(CNT).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(CNT).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(CNT).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next CNT

            ' All eight cells of a row route click and double-click to CodeLbl_Click and
            ' CodeLbl_DblClick, so a click anywhere on the row acts the same.
            For CNT = 1 To DATALINEMAX
                AddHandler CodeLbl(CNT).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(CNT).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler Cod2Lbl(CNT).Click, AddressOf CodeLbl_Click
                AddHandler Cod2Lbl(CNT).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(CNT).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(CNT).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler DataLbl(CNT).Click, AddressOf CodeLbl_Click
                AddHandler DataLbl(CNT).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler DatbLbl(CNT).Click, AddressOf CodeLbl_Click
                AddHandler DatbLbl(CNT).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler DatcLbl(CNT).Click, AddressOf CodeLbl_Click
                AddHandler DatcLbl(CNT).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler TelpLbl(CNT).Click, AddressOf CodeLbl_Click
                AddHandler TelpLbl(CNT).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler AddrLbl(CNT).Click, AddressOf CodeLbl_Click
                AddHandler AddrLbl(CNT).DoubleClick, AddressOf CodeLbl_DblClick
            Next CNT

            ' Panel1 is stretched over the whole form, with PB1 near mid-height and Label5 centred
            ' just above it.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)


            PB1.Location = New Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51

            Label5.Location = New Point(Panel1.Width / 2 - Label5.Width / 2, PB1.Top - (Label5.Height * 2))

            Panel1.Visible = True

            SetFuriKanaButtonText()

            'データ初期化
            Data_Init()

            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)
            Cursor = Cursors.Default

            '表示処理
            Me.KeyPreview = True

            ' The first focused box follows the saved mode: box 1 when code mode is 1, otherwise
            ' box 2.
            If Cfg.TksSearchCodeMode = 1 Then
                TxtInitialize = 1
            Else
                TxtInitialize = 2
            End If

            Call CodeModeView()

            If Cfg.TksSearchCodeMode2 = 0 Then
                CheckBox1.Checked = False
            Else
                CheckBox1.Checked = True
            End If
            Call TelPModeView()
            Call AddrModeView()

            Me.ActiveControl = TextBox(TxtInitialize)
            ' Mode 0 searches at once; otherwise Timer1 is started with a 10 ms interval instead
            ' of searching here.
            If Cfg.SearchWndRefreshMode = 0 Then '検索ヒットがない時検索画面のリフレッシュ
                DBOpen()
                DataView()
            Else
                Timer1.Interval = 10
                Timer1.Enabled = True
            End If

        Catch ex As Exception
            ' Load errors break into the debugger only when one is attached; otherwise they are
            ' ignored.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form for a new search: Button4 is shown only when NewAddMode is nonzero, boxes 1
    ''' and 2 take _p4 and _p3, and paging, highlight, edit flags and barcode buffer start from
    ''' zero.
    ''' </summary>
    Private Sub Data_Init()

        Try
            Select Case NewAddMode
                Case 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select

            ' 項目値
            TextBox(1).Text = _p4
            TextBox(2).Text = _p3
            TextBox(3).Text = ""
            TextBox(4).Text = ""
            TextBox(5).Text = ""

            ' With both edit flags at 0, Enter goes straight to FunctionMenu(1) and box 5 skips
            ' the class lookup until edited.
            EditFlag = 0
            CEditFlag = 0

            Pt = 0
            SSt = 0
            BarScanBuffer = ""

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows which key the search uses (code when TksSearchCodeMode is 1, otherwise furigana)
    ''' through Label6's text and colour, and moves St and focus to box 1 or box 2 to match.
    ''' </summary>
    Private Sub CodeModeView()

        Try
            '選択ﾓｰﾄﾞ
            If Cfg.TksSearchCodeMode = 1 Then
                Label6.Text = "コード"
                Label6.BackColor = Color.Aqua
                St = 1      'コード
                TextBox(St).Focus()
            Else
                Label6.Text = "ﾌﾘｶﾞﾅ"
                Label6.BackColor = Color.SpringGreen
                St = 2      'フリガナ
                TextBox(St).Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clicking Label6 flips between code and furigana mode, updates the label and focus, and
    ''' reruns the search.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.Click

        If Cfg.TksSearchCodeMode = 1 Then
            Cfg.TksSearchCodeMode = 0
            'フリガナにフォーカス

            TextBox(2).Focus()
        Else
            Cfg.TksSearchCodeMode = 1
            'コードにフォーカス

            TextBox(1).Focus()
        End If
        CodeModeView()
        DBOpen()
        DataView()

    End Sub

    ''' <summary>
    ''' Resets both phone headers to the form colour, then marks the active one in green; a mode
    ''' other than 0 or 1 leaves neither marked.
    ''' </summary>
    Private Sub TelPModeView()
        Label28.BackColor = Me.BackColor
        Label28.BorderStyle = Windows.Forms.BorderStyle.None
        Label29.BackColor = Me.BackColor
        Label29.BorderStyle = Windows.Forms.BorderStyle.None
        Select Case Cfg.TksSearchCodeMode3
            Case 0
                Label28.BackColor = Color.SpringGreen
                Label28.BorderStyle = Windows.Forms.BorderStyle.None
            Case 1
                Label29.BackColor = Color.SpringGreen
                Label29.BorderStyle = Windows.Forms.BorderStyle.None
        End Select
    End Sub

    ''' <summary>
    ''' Chooses the telephone column, refocuses the current box and rebuilds the list with DBOpen
    ''' then DataView.
    ''' </summary>
    Private Sub Label28_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label28.Click
        Cfg.TksSearchCodeMode3 = 0
        TextBox(St).Focus()
        TelPModeView()
        DBOpen()
        DataView()
    End Sub

    ''' <summary>
    ''' Chooses the handy phone column and rebuilds the list the same way.
    ''' </summary>
    Private Sub Label29_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label29.Click
        Cfg.TksSearchCodeMode3 = 1
        TextBox(St).Focus()
        TelPModeView()
        DBOpen()
        DataView()
    End Sub

    ''' <summary>
    ''' Marks the active address-column header (address, Mail1 or Mail2) in aqua after clearing all
    ''' three.
    ''' </summary>
    Private Sub AddrModeView()
        Label9.BackColor = Me.BackColor
        Label9.BorderStyle = Windows.Forms.BorderStyle.None
        Label10.BackColor = Me.BackColor
        Label10.BorderStyle = Windows.Forms.BorderStyle.None
        Label11.BackColor = Me.BackColor
        Label11.BorderStyle = Windows.Forms.BorderStyle.None

        Select Case Cfg.TksSearchCodeMode4
            Case 0
                Label9.BackColor = Color.Aqua
                Label9.BorderStyle = Windows.Forms.BorderStyle.None
            Case 1
                Label10.BackColor = Color.Aqua
                Label10.BorderStyle = Windows.Forms.BorderStyle.None

            Case 2
                Label11.BackColor = Color.Aqua
                Label11.BorderStyle = Windows.Forms.BorderStyle.None
        End Select

    End Sub

    ''' <summary>
    ''' Each of these three clicks sets TksSearchCodeMode4 to its column, refreshes the headers and
    ''' rebuilds the list.
    ''' </summary>
    Private Sub Label9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label9.Click
        Cfg.TksSearchCodeMode4 = 0
        TextBox(St).Focus()
        AddrModeView()
        DBOpen()
        DataView()

    End Sub

    Private Sub Label10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label10.Click
        Cfg.TksSearchCodeMode4 = 1
        TextBox(St).Focus()
        AddrModeView()
        DBOpen()
        DataView()
    End Sub

    Private Sub Label11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label11.Click
        Cfg.TksSearchCodeMode4 = 2
        TextBox(St).Focus()
        AddrModeView()
        DBOpen()
        DataView()
    End Sub

    ''' <summary>
    ''' Same action as F1.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Call FunctionMenu(97)

    End Sub

End Class
