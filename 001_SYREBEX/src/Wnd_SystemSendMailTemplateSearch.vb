' Presents a modal, paged list of rows from the [SendMailTemplate_Main] table, optionally filtered
' by an exact code typed into TextBox1, and returns the chosen row's code and Index through
' Cfg.WinStr. DBOpen counts the matching rows, opens a reader and loads the first page; DataView
' then pulls more rows on demand into MailTemplateData as the view scrolls, and DataViewColor
' highlights the selected row and copies it into SelTxt1 and SelTxt2. Keys, buttons and label
' clicks all lead into FunctionMenu, which confirms, cancels, clears the filter or opens the
' editor form. Pt (first record shown), SSt (selected row on the page) and St (focused text box)
' are the shared state, and DBOpen must run before DataView can show anything.
Imports System.Data.OleDb

Public Class Wnd_SystemSendMailTemplateSearch
    Dim DATALINEMAX As Integer = 15         'データ表示行数
    Dim TABLENAME As String = "[SendMailTemplate_Main]"
    Dim DBEnabled As Integer        'DB利用可能(0=利用可能,-1=Dbreader.Close=データの終わり)
    Dim St As Integer               '選択中のエリア番号
    Dim SSt As Integer              '選択中の行(0～)
    Dim Pt As Integer               'ページ番号(1～)
    Dim EditFlag As Integer         '0:データ表示中　-1:データ編集中
    Dim Key_Shift As Integer        '1:キーが押されている
    Dim Key_Alt As Integer          '1:キーが押されている
    Dim Key_Ctrl As Integer         '1:キーが押されている
    ''' <summary>
    ''' Index of the text box that receives focus when the form loads.
    ''' </summary>
    Dim TxtInitialize As Integer
    ''' <summary>
    ''' TxtStart and TxtEnd bound the numbered search text boxes. Load sets both to 1, so only
    ''' TextBox1 exists as a search field and cursor moves wrap within it.
    ''' </summary>
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    ''' <summary>
    ''' Text of the focused box when focus arrived from another box. Escape compares against it to
    ''' decide between reverting and cancelling.
    ''' </summary>
    Dim TxtBeforeStr As String
    ''' <summary>
    ''' Background colour saved on GotFocus and restored on LostFocus.
    ''' </summary>
    Dim wkBackColor As Color
    Dim DataViewMode As Integer
    ''' <summary>
    ''' Set by the ShowDialog overload before Load runs. Data_Init shows Button4 for any nonzero
    ''' value, but FunctionMenu(3) acts only when it is exactly 1.
    ''' </summary>
    Dim NewAddMode As Integer
    ''' <summary>
    ''' Cache of rows already read, filled in reader order from index 0. It has 300001 slots,
    ''' indices 0 to 300000.
    ''' </summary>
    Dim MailTemplateData(300000) As MailTemPlateDType
    ''' <summary>
    ''' MailTemplateDataSize is the COUNT(*) of matching rows and drives scrolling and blank rows.
    ''' MailTemplateReadDataSize is how many of them DBRead has copied into the cache so far.
    ''' </summary>
    Dim MailTemplateDataSize As Long
    Dim MailTemplateReadDataSize As Long
    ''' <summary>
    ''' Stays open between calls so that DataView can read further rows lazily. DBRead closes it at
    ''' end of data, and DBOpen and FormClosing close it too.
    ''' </summary>
    Private DbReader As OleDbDataReader

    Public Structure MailTemPlateDType
        Public Code As String
        Public Name1 As String
        Public DefaultFlag As Integer
    End Structure

    '--------------------------------------------------------------------------------
    '　処理概要：起動時処理            NewAddMode=0:通常検索 1=新規追加可
    '　　　備考：
    '--------------------------------------------------------------------------------
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer) As DialogResult
        ' NewAddMode must be stored before the base ShowDialog, because that call raises Load,
        ' which reads it in Data_Init.
        NewAddMode = p2
        Return ShowDialog(Owner)
    End Function

    '--------------------------------------------------------------------------------
    '　処理概要：一覧取得
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub DBOpen()
        Dim cm As OleDbCommand
        Dim cm2 As OleDbCommand
        Dim i As Long
        Dim IndexStr As String
        Dim SqlWhere As String

        ' Panel1 covers the whole form as a busy overlay. Refresh and DoEvents paint it before the
        ' queries block the UI thread.
        Panel1.Visible = True
        PB1.Visible = False                 'プログレスバー表示中でないにする
        Me.Refresh()
        Application.DoEvents()

        '----------------------------------------------------------
        'ローカルデータベースから一覧を取得する
        '----------------------------------------------------------
        Try
            ' Closes any reader left by an earlier search. On the first call DbReader is Nothing,
            ' and the empty Catch absorbs that.
            DbReader.Close()
        Catch ex As Exception
        End Try

        ' Both counts are reset before querying, so a failed query leaves the list empty rather
        ' than showing stale rows.
        MailTemplateReadDataSize = 0
        MailTemplateDataSize = 0
        Try
            'DataCount
            SqlWhere = "[Index]<>'*'"
            If TextBox(1).Text.Length > 0 Then
                SqlWhere = GetSQLand(SqlWhere) & "([Code]=?)"
            End If

            ' The count query and the row query share the same WHERE text. Each command gets its
            ' own @Code parameter because OleDb binds '?' placeholders by position per command.
            cm2 = New OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & SqlWhere, Db)
            If TextBox(1).Text.Length > 0 Then cm2.Parameters.AddWithValue("@Code", TextBox(1).Text)
            ' ExecuteScalar returns an Object, which is converted implicitly to the Long count
            ' used for scrolling and for deciding which rows are blank.
            MailTemplateDataSize = cm2.ExecuteScalar()

            cm = Db.CreateCommand()

            '並び順を決定
            IndexStr = "CODEINDEX"

            cm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & SqlWhere & " ORDER BY [" & IndexStr & "]"
            If TextBox(1).Text.Length > 0 Then cm.Parameters.AddWithValue("@Code", TextBox(1).Text)

            ' Rows are fetched in CODEINDEX order. DBEnabled = 0 marks the reader as readable
            ' until DBRead hits the end.
            DbReader = cm.ExecuteReader()

            DBEnabled = 0

            ' Only the first page of DATALINEMAX rows (15) is read now. DataView reads the rest as
            ' the user scrolls. With fewer rows, DBRead simply closes the reader early.
            For i = 0 To DATALINEMAX - 1
                DBRead()
            Next

        Catch ex As Exception
            ' Any query error is swallowed, breaking into the debugger only when one is attached.
            ' The scrollbar setup below still runs with whatever counts were reached.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

        Pt = 0


        ' Example: 40 matching rows gives Maximum 39 and LargeChange 15, so the thumb spans one
        ' page. With 15 rows or fewer the bar is hidden and Pt stays 0.
        If MailTemplateDataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            VScroll1.Maximum = MailTemplateDataSize - 1
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If
        ' Setting Value to 0 raises ValueChanged only if the value actually changes. Callers
        ' therefore still call DataView themselves after DBOpen.
        VScroll1.Value = Pt

        ' The selection goes back to the top row, and EditFlag is cleared so the next Enter
        ' confirms instead of searching again.
        SSt = 0
        EditFlag = 0

        Panel1.Visible = False
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：一覧取得した内容をグリッドに表示する
    '　　　備考：データセットはクリアされた事を前提
    '--------------------------------------------------------------------------------
    Private Sub DBRead()
        ' Appends one row to the cache at index MailTemplateReadDataSize. Once the reader reports
        ' no more rows, it is closed and DBEnabled = -1 turns every later call into a no-op until
        ' DBOpen reopens it.
        If DBEnabled = 0 Then
            Try
                If DbReader.Read() Then         'データがあったら
                    With MailTemplateData(MailTemplateReadDataSize)
                        .Code = SRtrim(DbReader("Code"))
                        .Name1 = SRtrim(DbReader("Name"))
                        ' A Default column of 1 adds a suffix to the displayed name only. Code is
                        ' stored unchanged, and that is what gets returned on confirm.
                        If Val(SRtrim(DbReader("Default"))) = 1 Then .Name1 = .Name1 & "(規定)"
                    End With
                    MailTemplateReadDataSize = MailTemplateReadDataSize + 1
                Else                            'データエンド
                    DbReader.Close()
                    DBEnabled = -1
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：データビュー作成
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub DataView()
        Dim i As Integer
        Dim j As Long

        Try
            ' Fills the 15 label rows from the cache, starting at record Pt. Rows past
            ' MailTemplateDataSize are blanked. With no matches, the labels and headers are hidden
            ' and a message is shown instead.
            If MailTemplateDataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label20.Visible = True
                Label21.Visible = True

                For i = 1 To DATALINEMAX
                    CodeLbl(i).Visible = True
                    NameLbl(i).Visible = True

                    ' Label row i shows record Pt+i-1. If that record has not been read yet,
                    ' DBRead is called until the cache catches up. Example: Pt=20 and 15 rows
                    ' read: row 1 needs record 20, 21 > 15, so j runs 15 to 21 and seven reads
                    ' load records 15 to 21.
                    If Pt + i - 1 < MailTemplateDataSize Then
                        If Pt + i > MailTemplateReadDataSize Then
                            For j = MailTemplateReadDataSize To Pt + i
                                DBRead()
                            Next
                        End If
                        CodeLbl(i).Text = MailTemplateData(Pt + i - 1).Code
                        NameLbl(i).Text = MailTemplateData(Pt + i - 1).Name1
                    Else
                        CodeLbl(i).Text = ""
                        NameLbl(i).Text = ""
                    End If
                Next
            Else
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
        ' Runs after every repaint so the highlight and SelTxt1/SelTxt2 always match SSt on the
        ' current page.
        DataViewColor()
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：選択カラー変更
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub DataViewColor()
        Dim i As Integer
        Try
            ' Row SSt+1 is drawn aqua on black and its texts are copied to SelTxt1 and SelTxt2. If
            ' SSt points at a blank row, SelTxt1 becomes empty and FunctionMenu(1) will not
            ' confirm.
            If MailTemplateDataSize > 0 Then
                For i = 1 To DATALINEMAX
                    If SSt + 1 = i Then
                        CodeLbl(i).ForeColor = Color.Aqua
                        CodeLbl(i).BackColor = Color.Black
                        NameLbl(i).ForeColor = Color.Aqua
                        NameLbl(i).BackColor = Color.Black
                        SelTxt1.Text = CodeLbl(i).Text
                        SelTxt2.Text = NameLbl(i).Text
                    Else
                        CodeLbl(i).ForeColor = Color.Black
                        CodeLbl(i).BackColor = Color.White
                        NameLbl(i).ForeColor = Color.Black
                        NameLbl(i).BackColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：画面を閉じる
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub Wnd_SystemSendMailTemplateSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Saves the window position for the next Load, which centres the form only when both
            ' saved values are 0.
            Cfg.SendMailTemplateSearchLeft = Me.Left
            Cfg.SendMailTemplateSearchTop = Me.Top
            DbReader.Close()
        Catch ex As Exception

        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：キー入力処理
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub Wnd_SystemSendMailTemplateSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Set to -1 by branches that call RefarenceInput, so the modifier flags below stay cleared
        ' after those keys.
        Dim fMoveKeyDisabled As Integer
        fMoveKeyDisabled = 0

        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape on an unchanged box cancels the dialog. Otherwise it only restores the
                ' text held when focus arrived, with the caret at the end.
                If TextBox(St).Text = TxtBeforeStr Then
                    FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length    '文字数取得
                    TextBox(St).SelectionLength = 0

                End If

            Case Keys.Up
                ' Key_Shift holds the state recorded by the previous key event, for example the
                ' Shift key's own KeyDown. That is how Shift+Up is recognised here.
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' Up moves the highlight within the page. At the top row it scrolls back one
                    ' record instead, and the redraw comes from VScroll1_ValueChanged.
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
                Else
                    If Key_Alt = 1 Then
                        RefarenceInput(St)
                        TextBox(St).Focus()
                        fMoveKeyDisabled = -1
                    Else
                        If SSt < DATALINEMAX - 1 Then
                            SSt = SSt + 1
                            DataView()
                        Else
                            ' Scrolling down stops once the last page is full. Example: 40 rows
                            ' gives Maximum 39 and LargeChange 15, so the limit is 25, and Pt=25
                            ' shows records 25 to 39.
                            If VScroll1.Visible = True And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                                Pt = Pt + 1
                                VScroll1.Value = Pt
                                TextBox(St).Focus()
                            End If
                        End If
                    End If
                End If
            Case Keys.Return
                ' Enter confirms the highlighted row unless the search text was edited (EditFlag =
                ' -1), in which case it runs the search again. Shift+Enter moves focus backwards
                ' and wraps to TxtEnd.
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
                ' PageUp and PageDown shift Pt by one page, clamped to 0 and to VScroll1.Maximum.
                ' The assignment to VScroll1.Value triggers the redraw.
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
                ' F2 toggles between selecting all the text and placing the caret at the end.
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
                fMoveKeyDisabled = -1
            Case Keys.F5
                DBOpen()
                DataView()
            Case Keys.F6
                FunctionMenu(3)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F8
            Case Keys.F9
                ' Ctrl+Shift+F9 re-centres the window. Plain F9 cancels like Escape on unchanged
                ' text.
                If ((e.KeyData And Keys.Shift) = Keys.Shift) And ((e.KeyData And Keys.Control) = Keys.Control) Then
                    Call WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    fMoveKeyDisabled = -1
                End If

        End Select

        ' The modifier flags are rebuilt from this event's KeyData, so pressing Shift alone sets
        ' Key_Shift for the next key.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If fMoveKeyDisabled = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        End If
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：カーソル移動
    '　　　備考：MoveKey 0=下 1=上
    '--------------------------------------------------------------------------------
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Select Case MoveKey
            Case 0
                ' CursorMove receives the current index, the direction (0 down, 1 up) and the
                ' range TxtStart to TxtEnd, and its result becomes the new St.
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：キープレス処理
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub Wnd_SystemSendMailTemplateSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marks Enter and Escape characters as handled so the text box does not also process them.
        ' KeyDown has already acted on those keys.
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：参照入力
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
            End Select
        Catch ex As Exception

        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：キーアップ処理
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub Wnd_SystemSendMailTemplateSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Releasing a key re-reads the modifiers still held, so Key_Shift drops back to 0 once
            ' Shift is released.
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1

        Catch ex As Exception

        End Try

    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：画面初期処理
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub Wnd_SystemSendMailTemplateSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        Try
            Me.Cursor = Cursors.WaitCursor          'マウスカーソルを砂時計にする

            '----------------------------------------------------------
            'ウィンドウの位置決め
            '----------------------------------------------------------
            If Cfg.SendMailTemplateSearchLeft = 0 And Cfg.SendMailTemplateSearchTop = 0 Then
                Call WindowSetCenter(Me)
            Else
                Me.Location = New Point(Cfg.SendMailTemplateSearchLeft, Cfg.SendMailTemplateSearchTop)
            End If

            '----------------------------------------------------------
            'ローカル変数初期設定
            '----------------------------------------------------------
            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1

            Call SetWndTabs(Me)

            'テキストボックスコマンド追加
            For i = TxtStart To TxtEnd
                ' Each numbered search box shares one set of handlers. The handlers recover the
                ' box's index from the trailing digits of its name.
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next

            ' Code and name labels of a row share the same click handlers. Both prefixes have
            ' seven characters, so the same Substring recovers the row number from either label.
            For i = 1 To DATALINEMAX
                AddHandler CodeLbl(i).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(i).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(i).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(i).DoubleClick, AddressOf CodeLbl_DblClick
            Next

            'プログレスバー
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            Label5.Location = New Point(Panel1.Width / 2 - Label5.Width / 2, PB1.Top - Label5.Height * 2)
            Panel1.Visible = True

            Data_Init()

            '----------------------------------------------------------
            'ウィンドウの制御メニュー無効化
            '----------------------------------------------------------
            WindowExitDisable(Me)

            'メニューボタン
            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default
            ' KeyPreview lets the form's KeyDown see keys before the focused text box does, which
            ' the navigation and function keys rely on.
            Me.KeyPreview = True

            TxtInitialize = 1

            Me.ActiveControl = TextBox(TxtInitialize)
            ' When Cfg.SearchWndRefreshMode is nonzero, loading is deferred to a 10 ms timer so
            ' the form appears first.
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

    '--------------------------------------------------------------------------------
    '　処理概要：へDataInit
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub Data_Init()
        Try
            ' Button4 (new entry) is visible only when the dialog was opened with a nonzero
            ' NewAddMode.
            Select Case NewAddMode
                Case Is = 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select

            TextBox(1).Text = ""
            Pt = 0
            SSt = 0

        Catch ex As Exception

        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：ファンクションメニュー
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub FunctionMenu(ByVal Index As Integer)

        ' A new editor form is created on every call and disposed at the end, whichever case ran.
        Dim Form As New Wnd_SystemSendMailTemplate
        Dim i As Integer

        Select Case Index
            Case 1                                      '確定
                ' Confirm requires a highlighted non-empty code. WinStr(2) receives the code and
                ' WinStr(1) its Index looked up by ToIndex, then the dialog closes with OK.
                If SelTxt1.Text.Length > 0 Then
                    Cfg.WinStr(2) = SelTxt1.Text
                    Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If
            Case 2                                      '中止
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3                                      '新規追加
                ' If the editor returns OK, its result is taken from whatever Cfg.WinStr(2) holds
                ' then. Otherwise the list is reloaded so any changes made in the editor appear.
                If NewAddMode = 1 Then
                    If Form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        DBOpen()
                        DataView()
                    End If
                End If

            Case 97  'クリア
                ' Clears every search box and reloads the unfiltered list.
                For i = TxtStart To TxtEnd
                    TextBox(i).Text = ""
                Next

                DBOpen()
                DataView()
                TextBox(St).Focus()

        End Select
        Form.Dispose()
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：  コードをIndexに変換
    '　　　備考：コードを渡してIndexを得る
    '--------------------------------------------------------------------------------
    Private Function ToIndex(ByVal Code As String) As Object
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim A As String


        A = ""
        Try
            cm = Db.CreateCommand()
            ' Returns the Index of the first row whose Code matches exactly, or an empty string
            ' when there is no match or the query fails. The value is always a String despite the
            ' Object return type.
            cm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            cm.Parameters.AddWithValue("@Code", Code)

            dr = cm.ExecuteReader()
            If dr.Read Then
                '該当データあり
                A = SRtrim(dr("Index"))
            Else
                '該当データなし
            End If

            dr.Close()
        Catch ex As Exception
        End Try
        Return A
    End Function

    '--------------------------------------------------------------------------------
    '　処理概要：テキストボックスコントロール用
    '　　　備考：使い方　TextBox(St).xxx
    '--------------------------------------------------------------------------------
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Resolves a numbered control by name among the form's direct children. ControlCollection
        ' returns Nothing for an unknown name, so an index outside the designed range fails on
        ' first use.
        Return DirectCast(Me.Controls("TextBox" & index.ToString()), System.Windows.Forms.TextBox)
    End Function

    '--------------------------------------------------------------------------------
    '　処理概要：ラベルコントロール用
    '　　　備考：使い方　CodeLbl(i).xxx
    '--------------------------------------------------------------------------------
    Private Function CodeLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return DirectCast(Me.Controls("CodeLbl" & index.ToString()), System.Windows.Forms.Label)
    End Function

    '--------------------------------------------------------------------------------
    '　処理概要：ラベルコントロール用
    '　　　備考：使い方　NameLbl(i).xxx
    '--------------------------------------------------------------------------------
    Private Function NameLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return DirectCast(Me.Controls("NameLbl" & index.ToString()), System.Windows.Forms.Label)
    End Function

    '--------------------------------------------------------------------------------
    '　処理概要：テキストボックス内容が変更された
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ObjectName As String
        Dim CurrentIndex As Integer

        'テキストボックスに連番が割り当てられている事が前提

        'オブジェクト名の"TextBox"の後ろにある数字を取得

        ObjectName = DirectCast(sender, System.Windows.Forms.TextBox).Name
        ' Takes the digits after "TextBox" in the sender's name, for example "TextBox1" gives 1.
        CurrentIndex = CInt(ObjectName.Substring("TextBox".Length, ObjectName.Length - "TextBox".Length))

        Try
            Select Case CurrentIndex
            End Select

            ' Any edit marks the search as stale, so Enter runs the search instead of confirming
            ' the old selection.
            EditFlag = -1
        Catch ex As Exception

        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：テキストボックスにフォーカスが来た
    '　　　備考：色を変えて
    '--------------------------------------------------------------------------------
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ObjectName As String
        Dim CurrentIndex As Integer

        'テキストボックスに連番が割り当てられている事が前提

        'オブジェクト名の"TextBox"の後ろにある数字を取得
        ObjectName = DirectCast(sender, System.Windows.Forms.TextBox).Name
        CurrentIndex = CInt(ObjectName.Substring("TextBox".Length, ObjectName.Length - "TextBox".Length))

        Try

            TextBox(CurrentIndex).TabIndex = 0
            TextBox(CurrentIndex).TabStop = True
            ' The baseline text and colour are captured only when focus comes from a different
            ' box. Re-focusing the same box, which many handlers do, keeps the original baseline
            ' for Escape. St starts at 0, so the first focus always captures.
            If St <> CurrentIndex Then
                TxtBeforeStr = TextBox(CurrentIndex).Text
                wkBackColor = TextBox(CurrentIndex).BackColor
            End If
            ' RGB builds a Win32 colour value, which FromWin32 turns into the highlight colour.
            TextBox(CurrentIndex).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))

            TextBox(CurrentIndex).SelectAll()
            St = CurrentIndex

        Catch ex As Exception

        End Try

    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：テキストボックスのフォーカスが外れた
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ObjectName As String
        Dim CurrentIndex As Integer

        'テキストボックスに連番が割り当てられている事が前提
        'オブジェクト名の"TextBox"の後ろにある数字を取得
        ObjectName = DirectCast(sender, System.Windows.Forms.TextBox).Name
        CurrentIndex = CInt(ObjectName.Substring("TextBox".Length, ObjectName.Length - "TextBox".Length))
        ' Restores the colour saved on GotFocus. TabStop is set here and in GotFocus so that only
        ' the focused box is a tab stop.
        TextBox(CurrentIndex).BackColor = wkBackColor
        TextBox(CurrentIndex).TabStop = False

        Try
            Select Case CurrentIndex
            End Select

        Catch ex As Exception

        End Try

    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：テキストボックスがアクティブでキーが押された時の処理
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim ObjectName As String
        Dim CurrentIndex As Integer

        'テキストボックスに連番が割り当てられている事が前提

        'オブジェクト名の"TextBox"の後ろにある数字を取得
        ObjectName = DirectCast(sender, System.Windows.Forms.TextBox).Name
        CurrentIndex = CInt(ObjectName.Substring("TextBox".Length, ObjectName.Length - "TextBox".Length))

        Try
            Select Case e.KeyCode
                ' Tab is handled here rather than by the form, moving St forwards (or backwards
                ' with Shift) through CursorMove and then focusing the new box.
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

    '--------------------------------------------------------------------------------
    '　処理概要：スクロールバー操作
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub VScroll1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Disabled first so the deferred load runs only once.
            Timer1.Enabled = False
            DBOpen()
            DataView()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub VScroll1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            ' Every scroll path (arrow keys, PageUp/PageDown, wheel, DBOpen) sets VScroll1.Value,
            ' and this handler makes Pt follow it and redraws the page.
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception
        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '　処理概要：選択カラー変更
    '　　　備考：
    '--------------------------------------------------------------------------------
    Private Sub CodeLbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ObjectName As String
        Dim CurrentIndex As Integer

        'オブジェクト名の"CodeLbl"の後ろにある数字を取得
        ObjectName = DirectCast(sender, System.Windows.Forms.Label).Name
        CurrentIndex = CInt(ObjectName.Substring("CodeLbl".Length, ObjectName.Length - "CodeLbl".Length))

        Try
            Application.DoEvents()

            ' Row index is 1-based in label names and 0-based in SSt. Only the colours are
            ' refreshed, because the page contents do not change.
            If SSt <> CurrentIndex - 1 Then
                SSt = CurrentIndex - 1

                '選択カラー変更
                DataViewColor()
            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub CodeLbl_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ObjectName As String
        Dim CurrentIndex As Integer

        'オブジェクト名の"CodeLbl"の後ろにある数字を取得
        ObjectName = DirectCast(sender, System.Windows.Forms.Label).Name
        CurrentIndex = CInt(ObjectName.Substring("CodeLbl".Length, ObjectName.Length - "CodeLbl".Length))

        ' A double-click selects that row, redraws so SelTxt1 holds its code, then confirms it.
        SSt = CurrentIndex - 1

        DataView()
        FunctionMenu(1)
    End Sub

    Private Sub Wnd_SystemSendMailTemplateSearch_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible = True Then
            ' Delta is converted to whole rows by dividing and then assigning the Double to the
            ' Integer Pt, which rounds. Example: Pt=10 and Delta=120: 10-0.8=9.2 becomes 9; with
            ' Shift, 120/15 moves 8 rows.
            If Key_Shift = 0 Then
                '１クリック150毎にSWORD
                Pt = Pt - e.Delta / 150
            Else
                '１クリック150毎にSWORD
                Pt = Pt - e.Delta / 15
            End If

            ' Pt is clamped to the scrollbar range before being assigned, since Value outside
            ' Minimum to Maximum would throw.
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
        ' Runs the search again with the current filter text.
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
