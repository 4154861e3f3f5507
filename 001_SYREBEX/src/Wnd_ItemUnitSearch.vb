' Shows a scrolling, searchable list of records from the [Unit] table, fifteen rows at a time, and
' hands the chosen code and its Index back through Cfg.WinStr. DBOpen counts the matching rows and
' opens a reader, but loads only the first page. DataView then pulls further rows through DBRead
' as the top-row position Pt moves, and DataViewColor highlights row SSt. Keys, buttons, the mouse
' wheel and the scroll bar all either change Pt or SSt or go through FunctionMenu, which confirms,
' cancels, clears or opens the add-new dialog. The reader DbReader stays open between calls and is
' closed when it runs out, when a new search starts, or when the form closes.
Option Explicit On
Public Class Wnd_ItemUnitSearch
    ''' <summary>
    ''' Number of visible rows. It is also the count of CodeLbl/NameLbl pairs wired up in Load (1 to
    ''' 15) and the page size used by PageUp and PageDown.
    ''' </summary>
    Private DATALINEMAX As Integer = 15    '１画面表示行
    Private TABLENAME As String = "[Unit]"
    ''' <summary>
    ''' 0 while DbReader may still have rows. Set to -1 once Read returns False, after which DBRead
    ''' does nothing until DBOpen resets it to 0.
    ''' </summary>
    Private DBEnabled As Integer        'DBの読込完了検出
    ''' <summary>
    ''' Index of the text box that last got focus. Esc, F2 and the many Focus calls act on
    ''' TextBox(St). With TxtStart = TxtEnd = 1 it stays 1.
    ''' </summary>
    Private St As Integer
    ''' <summary>
    ''' Zero-based highlighted row within the visible page. Label row i (1-based) is selected when
    ''' SSt + 1 = i.
    ''' </summary>
    Private SSt As Integer
    ''' <summary>
    ''' Zero-based index into ItemUnitData of the record shown on the top row. It follows
    ''' VScroll1.Value through the ValueChanged handler.
    ''' </summary>
    Private Pt As Integer
    ''' <summary>
    ''' Any text change sets -1 and DBOpen resets it to 0. Enter uses it to choose between running
    ''' the search again and confirming the selection.
    ''' </summary>
    Private EditFlag As Integer         'データの編集をした[Flag]
    ''' <summary>
    ''' These modifier flags are cleared and re-recorded at the end of each KeyDown and in KeyUp, so
    ''' they describe the previous key event. Pressing Shift and then Down is therefore what makes
    ''' Down see Key_Shift = 1.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    Private TxtInitialize As Integer
    Private TxtStart As Integer
    Private TxtEnd As Integer
    ''' <summary>
    ''' Text of the active box at the moment focus arrived from another box. Esc restores it, or
    ''' cancels the dialog if the text is already equal to it.
    ''' </summary>
    Private TxtBeforeStr As String
    ''' <summary>
    ''' Back colour saved on focus and put back on LostFocus.
    ''' </summary>
    Private wkBackColor As System.Drawing.Color
    Private DataViewMode As Integer     '表示モード
    ''' <summary>
    ''' Set from the ShowDialog overload. 0 hides Button4 and any other value shows it, but
    ''' FunctionMenu(3) acts only when the value is 1.
    ''' </summary>
    Private NewAddMode As Integer       '新規追加ボタン使用
    '
    Public Structure ItemUnitSearchType
        Dim Code As String                      'コード
        Dim ItemUnitName As String             '単位名
    End Structure
    ''' <summary>
    ''' Buffer filled in reader order by DBRead. Only entries 0 to ItemUnitReadDataSize - 1 hold
    ''' loaded data.
    ''' </summary>
    Private ItemUnitData(300000) As ItemUnitSearchType
    ''' <summary>
    ''' Number of records loaded so far, which is also the next slot DBRead writes to.
    ''' </summary>
    Private ItemUnitReadDataSize As Long
    ''' <summary>
    ''' Total matching rows from COUNT(*). It decides whether rows or the no-data message appear and
    ''' sets the scroll range.
    ''' </summary>
    Private ItemUnitDataSize As Long
    Private DbReader As OleDb.OleDbDataReader
    '
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal p2 As Integer) As DialogResult
        '新規追加モードの設定
        NewAddMode = p2
        ' NewAddMode has to be assigned before MyBase.ShowDialog, because Load runs Data_Init,
        ' which reads it, while the dialog is being shown.
        ShowDialog = MyBase.ShowDialog(Owner)
        Exit Function
    End Function
    '
    Private Sub DBOpen()
    '基本リストを開く
        Dim DbCmInit As OleDb.OleDbCommand
        Dim DbCmSize As OleDb.OleDbCommand
        Dim i As Long
        Dim SortCode As String
        Dim searchWhere As String
        Dim objErr As Exception
        '
        Panel1.Visible = True       '取得中
        PB1.Visible = False         '取得中
        '
        Refresh()
        ' Refresh and DoEvents paint the "fetching" panel before the blocking queries start.
        Application.DoEvents()
        '
        Try
            ' Closes the reader left over from the previous search. On the first call DbReader is
            ' Nothing and the resulting exception is swallowed.
            DbReader.Close()        'ファイルをClose
        Catch objErr
        End Try
        '
        ItemUnitReadDataSize = 0     'データ読込完了
        ItemUnitDataSize = 0         'データ数
        Try
            ' A base condition is always present so that the code filter can be joined on. A code
            ' entry becomes an exact-match parameter.
            searchWhere = "[Index]<>'*'"
            'コードで検索
            If Me.TextBox(1).Text.Length > 0 Then
                searchWhere = GetSQLand(searchWhere) & "([Code]=?)"  'アクセス条件指定
            End If
            ' The count and the select share the same WHERE text and bind the same value, so
            ' ItemUnitDataSize matches what the reader returns. OleDb binds "?" markers by
            ' position, so the "@Code" name has no effect.
            DbCmSize = New OleDb.OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & searchWhere, Db)
            If Me.TextBox(1).Text.Length > 0 Then
                DbCmSize.Parameters.AddWithValue("@Code", Me.TextBox(1).Text)
            End If
            ItemUnitDataSize = DbCmSize.ExecuteScalar
            '
            DbCmInit = Db.CreateCommand
            SortCode = "CODEINDEX"
            DbCmInit.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & searchWhere & " ORDER BY [" & SortCode & "]"
            If Me.TextBox(1).Text.Length > 0 Then
                DbCmInit.Parameters.AddWithValue("@Code", Me.TextBox(1).Text)
            End If
            DbReader = DbCmInit.ExecuteReader()
            ' Re-arms DBRead for the new reader.
            DBEnabled = 0           'DB読込未完了
            ' Only the first page is read now; later rows are read on demand by DataView. If fewer
            ' rows exist, the surplus calls close the reader and then do nothing.
            For i = 0 To DATALINEMAX - 1
                DBRead()                        'DBレコードの読込
            Next
        Catch objErr
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
        '
        Pt = 0
        ' The bar appears only when rows exceed one page. Example: 40 rows gives Maximum 39 and
        ' LargeChange 15, so the highest value the user can reach is 39 - 15 + 1 = 25, showing
        ' records 25 to 39.
        If ItemUnitDataSize > DATALINEMAX Then
            VScroll1.Minimum = 0
            VScroll1.Maximum = CInt(ItemUnitDataSize - 1)
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If
        ' Resets to the top. Callers follow DBOpen with DataView to repaint.
        VScroll1.Value = Pt
        SSt = 0
        EditFlag = 0
        Panel1.Visible = False       'データ取得完了
        '
    End Sub
    '
    Private Sub DBRead()
        ' Appends one record at slot ItemUnitReadDataSize. At the end of the data it closes the
        ' reader and sets DBEnabled so later calls return at once. An exception leaves the count
        ' unchanged.
        If DBEnabled = 0 Then
            Try
                If DbReader.Read() Then
                    With ItemUnitData(CInt(ItemUnitReadDataSize))
                        ' Column values Code and Name are stored after passing through SRtrim.
                        .Code = SRtrim(DbReader("Code"))                     'コード
                        .ItemUnitName = SRtrim(DbReader("Name"))             '単位の名称
                    End With
                    ItemUnitReadDataSize += 1
                    Exit Sub
                End If
                DbReader.Close()
                DBEnabled = -1
            Catch objErr As Exception
                '何もしない
            End Try
        End If
    End Sub
    '
    Private Sub DataView()
        ' Fills the label pairs with records Pt to Pt + 14, reading ahead where needed, then
        ' repaints the highlight.
        Dim i As Integer
        Dim Pm As Long
        Try
            If ItemUnitDataSize > 0 Then
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label20.Visible = True
                Label21.Visible = True
                For i = 1 To DATALINEMAX
                    CodeLbl(i).Visible = True
                    NameLbl(i).Visible = True
                    ' Row i shows record Pt + i - 1, and rows beyond the total are blanked.
                    ' Example: with 20 records and Pt = 10, rows 1 to 10 show records 10 to 19 and
                    ' rows 11 to 15 are empty.
                    If Pt + i - 1 < ItemUnitDataSize Then        '表示範囲設定
                        '表示可能データ　読み込み量
                        If Pt + i > ItemUnitReadDataSize Then
                            For Pm = ItemUnitReadDataSize To Pt + i
                                DBRead()                        'DBレコードの読込
                            Next
                        End If
                        '表示
                        CodeLbl(i).Text = ItemUnitData(Pt + i - 1).Code
                        NameLbl(i).Text = ItemUnitData(Pt + i - 1).ItemUnitName
                    Else
                        CodeLbl(i).Text = ""
                        NameLbl(i).Text = ""
                    End If
                Next i
            Else
                SelTxt1.Text = ""
                ' With no matches the headers and all rows are hidden and only the message is
                ' shown.
                SelTxt2.Text = "該当するデータがありません"
                Label20.Visible = False
                Label21.Visible = False
                For i = 1 To DATALINEMAX
                    CodeLbl(i).Visible = False
                    NameLbl(i).Visible = False
                Next i
            End If
        Catch objErr As Exception
            '何もしない
        End Try
        ' Runs even if filling failed, so the highlight and SelTxt fields stay in step with SSt.
        DataViewColor()
    End Sub
    '
    Private Sub DataViewColor()
        ' Paints row SSt + 1 aqua on black and copies its texts into SelTxt1/SelTxt2. SelTxt1 is
        ' what FunctionMenu(1) confirms, so selecting a blank row makes confirmation only refocus
        ' the box.
        Dim i As Integer
        Try
            If ItemUnitDataSize > 0 Then
                For i = 1 To DATALINEMAX
                    If SSt + 1 = i Then
                        CodeLbl(i).ForeColor = Color.Aqua
                        CodeLbl(i).BackColor = Color.Black
                        NameLbl(i).ForeColor = Color.Aqua
                        NameLbl(i).BackColor = Color.Black
                        '選択文字の表示
                        SelTxt1.Text = CodeLbl(i).Text
                        SelTxt2.Text = NameLbl(i).Text
                    Else
                        CodeLbl(i).ForeColor = Color.Black
                        CodeLbl(i).BackColor = Color.White
                        NameLbl(i).ForeColor = Color.Black
                        NameLbl(i).BackColor = Color.White
                    End If
                Next i
            End If
        Catch objErr As Exception
            '何もしない
        End Try
    End Sub
    '
    Private Sub Wnd_ItemUnitSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim objErr As Exception
        Try
            'Form の状態を保存
            Cfg.ItemUnitSearchLeft = Me.Left
            Cfg.ItemUnitSearchTop = Me.Top
            'リスト用のCloseを行なう
            DbReader.Close()
        Catch objErr
        End Try
    End Sub
    '
    Private Sub Wnd_ItemUnitSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' When EndFlag is set to -1, the modifier flags stay cleared after this key instead of
        ' being re-recorded.
        Dim EndFlag As Integer
        '
        EndFlag = 0
        '
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Escape       'Esc----------------------------------------------取消
                ' The first Esc reverts unsaved typing. A second Esc, once the text matches,
                ' cancels the dialog.
                If TextBox(St).Text = TxtBeforeStr Then
                    FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If
            Case System.Windows.Forms.Keys.Up           '↑--------------------------------------------------
                ' Without Shift, Up moves the highlight within the page. On the top row it instead
                ' lowers VScroll1.Value, and the ValueChanged handler updates Pt and redraws.
                If Key_Shift = 1 Then
                    'Shift+↑
                    RefarenceCursorMove(1)          'カーソルの前移動
                    TextBox(St).Focus()
                ElseIf SSt > 0 Then
                    '表示範囲
                    SSt = SSt - 1
                    DataView()
                ElseIf VScroll1.Visible And VScroll1.Value > 0 Then
                    '非表示分
                    Pt = Pt - 1
                    VScroll1.Value = Pt
                    TextBox(St).Focus()
                End If
            Case System.Windows.Forms.Keys.Down         '↓-------------------------------------------------- -
                If Key_Shift = 1 Then
                    'Shift+↓
                    RefarenceCursorMove(0)          'カーソルの後移動
                    TextBox(St).Focus()
                ElseIf Key_Alt = 1 Then
                    'Alt+↓
                    'マスタ参照
                    RefarenceInput(St)              'マスタ参照入力
                    TextBox(St).Focus()
                    EndFlag = -1
                ElseIf SSt < DATALINEMAX - 1 Then
                    '表示範囲
                    SSt = SSt + 1
                    DataView()
                ElseIf VScroll1.Visible And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                    '非表示分
                    Pt = Pt + 1
                    VScroll1.Value = Pt
                    TextBox(St).Focus()
                End If
            Case System.Windows.Forms.Keys.Enter        'Enter--------------------------------------------- -
                If Key_Shift = 0 Then
                    'Enter
                    If EditFlag = 0 Then
                        'データに変更ない場合は決定、変更ある場合は再検索
                        FunctionMenu(1)
                    Else
                        'データに変更ある場合は検索
                        DBOpen()
                        DataView()
                    End If
                Else
                    'Shift+Enter
                    St = St - 1
                    If St < TxtStart Then
                        St = TxtEnd
                    End If
                    TextBox(St).Focus()
                End If
            Case System.Windows.Forms.Keys.PageUp       'PageUp-------------------------------------------- -
                ' Moves up one page, clamped at 0 because ScrollBar.Value rejects values outside
                ' its range.
                Pt = Pt - DATALINEMAX
                If Pt < 0 Then
                    Pt = 0
                End If
                VScroll1.Value = Pt
                TextBox(St).Focus()
            Case System.Windows.Forms.Keys.PageDown     'PageDown------------------------------------------ -
                If VScroll1.Visible Then
                    ' Moves down one page, clamped to Maximum so the assignment stays in range.
                    Pt = Pt + DATALINEMAX
                    If Pt > VScroll1.Maximum Then
                        Pt = VScroll1.Maximum
                    End If
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()
            Case System.Windows.Forms.Keys.F1           'F1-------------------------------------------------クリア
                FunctionMenu(97)
            Case System.Windows.Forms.Keys.F2           'F2-------------------------------------------------F2
                ' F2 toggles between selecting all the text and placing the caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()     '全選択
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case System.Windows.Forms.Keys.F3           'F3-------------------------------------------------
            Case System.Windows.Forms.Keys.F4           'F4-------------------------------------------------マスタ参照
                RefarenceInput(St)          'マスタ参照入力
                TextBox(St).Focus()
                EndFlag = -1
            Case System.Windows.Forms.Keys.F5           'F5-------------------------------------------------再検索
                DBOpen()
                DataView()
            Case System.Windows.Forms.Keys.F6           'F6-------------------------------------------------新規追加
                FunctionMenu(3)
            Case System.Windows.Forms.Keys.F7           'F7-------------------------------------------------決定
                FunctionMenu(1)
            Case System.Windows.Forms.Keys.F8           'F8-------------------------------------------------
            Case System.Windows.Forms.Keys.F9           'F9-------------------------------------------------中止            
                ' Modifiers are read from this event's KeyData rather than the stored flags, so
                ' Shift+Ctrl+F9 works as a single chord.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    'ShiftKey+Ctrl+F9
                    WindowSetCenter(Me)             'ウィンドウセンター
                Else
                    'マスターリスト中止
                    FunctionMenu(2)
                End If
            Case System.Windows.Forms.Keys.Home         'Home------------------------------------------------
            Case System.Windows.Forms.Keys.End          'End-------------------------------------------------
                If Key_Shift = 1 Then
                    '行末
                    RefarenceInput(St)          'マスタ参照入力の最後
                    TextBox(St).Focus()
                    EndFlag = -1
                End If
            Case System.Windows.Forms.Keys.NumPad0      'Num0------------------------------------------------
            Case System.Windows.Forms.Keys.NumPad1      'Num1------------------------------------------------
            Case Else

        End Select
        ' Cleared first, then set from this event so they apply to the next key.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        '
        If EndFlag = 0 Then
            '
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
            '
        End If
    End Sub
    '
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        '
        'カーソルの移動　制御
        '
        Select Case MoveKey
            Case 0      'DownKey
                ' St becomes whatever CursorMove returns for direction 0 within TxtStart to
                ' TxtEnd; direction 1 is used below.
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1      'UpKey
                St = CursorMove(St, 1, TxtStart, TxtEnd)
            Case Else
                Exit Sub
        End Select
    End Sub
    '
    Private Sub Wnd_ItemUnitSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'KeyDown_Eventであつかっているキー入力は無効
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    '
    Private Sub RefarenceInput(ByVal Index As Integer)
        'マスタ参照に変更する
        '
        '
        Try
            ' Every index reaches Case Else and returns at once.
            Select Case Index
                Case Else
                    '該当なしはぬける
                    Exit Sub
            End Select
        Catch objErr As Exception
            '何もしない
        End Try
    End Sub
    '
    Private Sub Wnd_ItemUnitSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        '
        Try
            '
            Key_Shift = 0
            ' Releasing a modifier yields KeyData without it, which clears the matching flag.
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
            '
        Catch objErr As Exception
            '何もしない
        End Try
    End Sub
    '
    Private Sub Wnd_ItemUnitSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim n As Integer

        Try
            '開始
            Me.Cursor = Cursors.WaitCursor
            '
            'スタートポジション
            Me.Location = New Point(Cfg.ItemUnitSearchLeft, Cfg.ItemUnitSearchTop)        'ウィンドウ位置復元
            '
            'ウィンドウ位置チェック
            WindowChkCenter(Me, 0)     'ウィンドウセンター
            '
            Me.Icon = ProductMode_SetIcon()             'アイコン設定
            ' A single input box: TextBox1.
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            SetWndTabs(Me)          '全コントロールのTabstop=Falseの設定
            '入力項目の設定
            For i = TxtStart To TxtEnd
                ' Handlers are wired by looking up the controls by name, so each box TextBox1 to
                ' TextBoxN must exist on the form.
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next i
            For n = 1 To DATALINEMAX
                ' Both labels of a row share the same handlers. The handlers parse the row number
                ' after "CodeLbl".Length characters, which also works for NameLbl because both
                ' prefixes are seven characters long.
                AddHandler CodeLbl(n).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(n).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(n).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(n).DoubleClick, AddressOf CodeLbl_DblClick
            Next n
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)          '中央
            ' Centres the progress bar vertically on the covering panel.
            PB1.Location = New System.Drawing.Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            Label5.Location = New System.Drawing.Point(Panel1.Width / 2 - Label5.Width / 2, PB1.Top - Label5.Height * 2)
            Panel1.Visible = True       '取得中
            '
            'データインデックス初期化
            '
            Data_Init()
            '
            '終了ボタンなし
            WindowExitDisable(Me)
            'ウィンドウボタン初期設定
            WndButtonInitialize(Me, 1)
            'マウスカーソル復元
            Me.Cursor = Cursors.Default
            ' Lets the form's KeyDown see keys before the focused text box does.
            KeyPreview = True           'キーイベント発生
            '最初の項目設定
            TxtInitialize = 1
            Me.ActiveControl = TextBox(TxtInitialize)
            ' Mode 0 searches synchronously inside Load. Otherwise Timer1 runs the search 10 ms
            ' later so the window can appear first.
            If Cfg.SearchWndRefreshMode = 0 Then
                '自動検索動作
                DBOpen()
                '表示更新処理
                DataView()
            Else
                Timer1.Interval = 10
                Timer1.Enabled = True
            End If
        Catch objErr As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    '
    Private Sub Data_Init()
        'データインデックス初期処理
        '
        Try
            ' Button4 (add new) is shown only when a non-zero mode was passed in.
            Select Case NewAddMode
                Case 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select
            TextBox(1).Text = ""
            Pt = 0
            SSt = 0
        Catch objErr As Exception
            '何もしない
        End Try
    End Sub
    '
    Private Sub FunctionMenu(ByVal Index As Integer)
        ' A new Wnd_ItemUnit is built on every call, but it is shown and disposed only in case 3.
        Dim objFrm As New Wnd_ItemUnit       '
        Dim i As Integer        '
        '
        'ファンクション機能
        '
        Select Case Index
            Case 1      '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -決定
                If SelTxt1.Text.Length > 0 Then
                    ' WinStr(2) receives the selected code and WinStr(1) its Index from ToIndex,
                    ' or "" if no row has that code.
                    Cfg.WinStr(2) = SelTxt1.Text        '基本コード
                    Cfg.WinStr(1) = CStr(ToIndex(Cfg.WinStr(2)))    '終了コード
                    DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If
                Exit Sub
            Case 2      '-- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -中止
                DialogResult = DialogResult.Cancel
                Me.Close()
            Case 3      '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 新規追加
                If NewAddMode = 1 Then
                    ' On OK the dialog closes with the Index of whatever code Cfg.WinStr(2) holds
                    ' at that point. Any other result runs the search again so new rows are
                    ' listed.
                    If objFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        'マスター機能中の場合終了する
                        Cfg.WinStr(1) = CStr(ToIndex(Cfg.WinStr(2)))    '終了コード
                        DialogResult = DialogResult.OK
                        Me.Close()
                    Else
                        'マスター機能中でない場合
                        DBOpen()
                        DataView()
                    End If
                    objFrm.Dispose()
                End If
                Exit Sub
            Case 97     '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - --クリア
                ' Empties every input box and searches again, which lists all rows.
                For i = TxtStart To TxtEnd
                    TextBox(i).Text = ""
                Next i
                DBOpen()
                DataView()
                TextBox(St).Focus()
                Exit Sub
            Case Else

        End Select
    End Sub
    '
    Private Function ToIndex(ByVal Code As String) As Object
        'コードから Indexに変換
        'Indexはキー(privateKey)
        Dim DbCm As OleDb.OleDbCommand
        Dim dbRead As OleDb.OleDbDataReader
        Dim Ret As String
        Dim objErr As Exception
        '
        Ret = ""
        '
        Try
            'ファイルオープン'-----------------------------------------------------------------単位
            DbCm = Db.CreateCommand
            DbCm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            DbCm.Parameters.AddWithValue("@Code", Code & "")
            dbRead = DbCm.ExecuteReader()
            If dbRead.Read() Then
                Ret = SRtrim(dbRead("Index"))
            Else
                '目的のデータなし
            End If
            dbRead.Close()
            '
        Catch objErr
        End Try
        Return Ret
    End Function
    '
    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Controls are found by name, e.g. TextBox(1) looks up "TextBox1".
        Return DirectCast(Controls("TextBox" & index.ToString), TextBox)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As Label
        Return DirectCast(Controls("CodeLbl" & index.ToString), Label)
    End Function
    Private Function NameLbl(ByVal index As Integer) As Label
        Return DirectCast(Controls("NameLbl" & index.ToString), Label)
    End Function
    '
    Private Sub TextBox_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        ' Takes the number after the "TextBox" prefix, e.g. "TextBox1" gives 1.
        Index = CInt(CType(sender, TextBox).Name.Substring("TextBox".Length, CType(sender, TextBox).Name.Length - "TextBox".Length))
        Try
            Select Case Index
                Case Else
                    EditFlag = -1
            End Select
        Catch objErr As Exception
            '何もしない
        End Try
    End Sub
    '
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer

        Index = CInt(CType(sender, TextBox).Name.Substring("TextBox".Length, CType(sender, TextBox).Name.Length - "TextBox".Length))
        Try
            ' While focused, the box gets TabIndex 0 and TabStop. LostFocus turns TabStop off
            ' again.
            TextBox(Index).TabIndex = 0         'コントロールのタブオーダーを最初にする
            TextBox(Index).TabStop = True       'コントロールのタブオーダー設定を有効にする
            ' Handlers often refocus the same box after a key. Saving only on a real change of box
            ' keeps the original text for Esc and the original colour for LostFocus.
            If St <> Index Then
                '同じテキストボックスにフォーカスを設定された場合は対象外
                TxtBeforeStr = TextBox(Index).Text
                wkBackColor = TextBox(Index).BackColor
            End If


            ' Focus highlight colour. VB RGB yields a Win32 colour value, which FromWin32
            ' converts.
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(Index).SelectAll()
            '
            St = Index
            '
        Catch objErr As Exception
            '何もしない
        End Try
    End Sub
    '
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer

        Index = CInt(CType(sender, TextBox).Name.Substring("TextBox".Length, CType(sender, TextBox).Name.Length - "TextBox".Length))

        With TextBox(Index)
            .BackColor = wkBackColor
            .TabStop = False       'コントロールのタブオーダー設定を無効にする
        End With
        '
        Try
            Select Case Index
                Case Else

            End Select
        Catch objErr As Exception
            '何もしない
        End Try
    End Sub
    '
    Private Sub TextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, TextBox).Name.Substring("TextBox".Length, CType(sender, TextBox).Name.Length - "TextBox".Length))
        Try
            Select Case e.KeyCode
                ' Tab and Shift+Tab move between boxes through RefarenceCursorMove, choosing the
                ' direction from the stored Shift flag.
                Case System.Windows.Forms.Keys.Tab 'Tab
                    If Key_Shift = 1 Then
                        'Shift+Tab　前項目へ
                        RefarenceCursorMove(1)          'カーソルの前移動
                        TextBox(St).Focus()
                    Else
                        'Tab　次項目へ
                        RefarenceCursorMove(0)          'カーソルの次移動
                        TextBox(St).Focus()
                    End If
                Case Else
                    '特になし
            End Select
        Catch objErr As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    '
    Private Sub VScroll1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            Pt = VScroll1.Value
            DataView()
        Catch objErr As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub
    '
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Disabled first so the deferred search from Load runs only once.
            Timer1.Enabled = False

            DBOpen()
            DataView()

        Catch objErr As Exception
            '
        End Try
    End Sub
    '
    Private Sub VScroll1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            ' This is the single path from VScroll1.Value to Pt and a repaint. Keys and the wheel
            ' only set Value and rely on it.
            Pt = VScroll1.Value
            DataView()
        Catch objErr As Exception
            '
        End Try
    End Sub
    '
    Private Sub CodeLbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, Label).Name.Substring("CodeLbl".Length, CType(sender, Label).Name.Length - "CodeLbl".Length))
        Try
            Application.DoEvents()
            ' A click only moves the highlight and repaints colours; nothing is reloaded.
            If SSt <> Index - 1 Then
                SSt = Index - 1
                DataViewColor()
            End If
        Catch objErr As Exception
            '
        End Try
    End Sub
    '
    Private Sub CodeLbl_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, Label).Name.Substring("CodeLbl".Length, CType(sender, Label).Name.Length - "CodeLbl".Length))
        ' DataView runs before confirming so that SelTxt1 holds the double-clicked row.
        SSt = Index - 1
        DataView()
        '
        'データ表示
        FunctionMenu(1)         '決定
        '
    End Sub

    Private Sub Wnd_ItemUnitSearch_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        '
        'マウスホィールでスクロール
        If VScroll1.Visible = True Then
            If Key_Shift = 0 Then
                ' One wheel notch (Delta 120) moves 120 / 150 = 0.8 records, which rounds to 1.
                ' For example, Pt = 10 gives CInt(9.2) = 9. With Shift, 120 / 15 moves 8 records.
                Pt = CInt(Pt - e.Delta / 150)
            Else
                Pt = CInt(Pt - e.Delta / 15)
            End If
            If Pt < 0 Then
                Pt = 0
            End If
            ' Kept within 0 to Maximum because assigning an out-of-range Value throws.
            If Pt > VScroll1.Maximum Then
                Pt = VScroll1.Maximum
            End If
            VScroll1.Value = Pt
        End If
        '
    End Sub
    '
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'F7:決定
        FunctionMenu(1)         '決定
    End Sub
    '
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'F9:中止
        FunctionMenu(2)         '中止
    End Sub
    '
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'F5:再検索
        DBOpen()
        DataView()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'F6:新規追加
        FunctionMenu(3)         '新規追加
    End Sub
    '
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        'F1:クリア
        FunctionMenu(97)        'クリア
    End Sub

End Class
