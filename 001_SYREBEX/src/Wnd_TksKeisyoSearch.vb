''' <summary>
''' Shows a paged, filterable list of Code and Name rows from the [Keisyo] table and hands the
''' chosen row back to the caller through Cfg.WinStr. DBOpen runs a count query and opens a data
''' reader. DBRead pulls rows one at a time into the TksKeisyoData array, and DataView reads only as
''' far as the visible page needs before filling fifteen label pairs. DataViewColor then highlights
''' slot SSt and copies that row into SelTxt1 and SelTxt2. Scrolling always goes through
''' VScroll1.Value, whose ValueChanged handler copies it into Pt and repaints, so keys and the wheel
''' only set Value. FunctionMenu is the shared exit point for accept, cancel, add and clear, whether
''' reached from keys, buttons or double-clicks.
''' </summary>
Public Class Wnd_TksKeisyoSearch

    ''' <summary>
    ''' Number of label rows on one page; CodeLbl1..15 and NameLbl1..15 are indexed against it, and
    ''' it is also the scroll bar's LargeChange and the PageUp/PageDown step.
    ''' </summary>
    Dim DATALINEMAX As Integer = 15                         '一画面表示数      
    Dim TABLENAME As String = "[Keisyo]"                    'テーブル名

    Structure TksKeisyoSearchType
        Dim Code As String                                  'コード
        Dim TksKeisyoName As String                '敬称名
    End Structure

    ''' <summary>
    ''' 0 while DbReader is open and may still yield rows, -1 once DBRead has reached the end and
    ''' closed it; DBRead does nothing unless it is 0.
    ''' </summary>
    Dim DBEnabled As Integer                                'DB有効
    ''' <summary>
    ''' Number of the focused filter text box, kept within TxtStart..TxtEnd (both 1 here); Esc,
    ''' Shift+Enter and Tab act on TextBox(St).
    ''' </summary>
    Dim St As Integer                                       '現カーソル
    ''' <summary>
    ''' Zero-based slot of the highlighted row within the visible page (0 to DATALINEMAX-1), not an
    ''' index into TksKeisyoData; the highlighted data row is Pt+SSt.
    ''' </summary>
    Dim SSt As Integer                                      '仮選択時表示の現カーソル
    ''' <summary>
    ''' Index in TksKeisyoData of the row shown in the top slot; the ValueChanged handler keeps it
    ''' equal to VScroll1.Value.
    ''' </summary>
    Dim Pt As Integer                                       'データ表示オフセットポインター
    ''' <summary>
    ''' Set to -1 by any text change in a filter box and cleared by DBOpen, so Enter re-queries
    ''' after an edit and accepts the selection otherwise.
    ''' </summary>
    Dim EditFlag As Integer                                 '編集フラグ
    ''' <summary>
    ''' Modifier flags are recorded at the end of each KeyDown and at each KeyUp. A key's handler
    ''' therefore reads the modifiers from the event before it, such as the KeyDown of Shift itself.
    ''' </summary>
    Dim Key_Shift As Integer                                'キーボード（シフト）
    Dim Key_Alt As Integer                                  'キーボード（オルト）
    Dim Key_Ctrl As Integer                                 'キーボード（コントロール）
    Dim TxtInitialize As Integer                            '最初のテキストボックスコンテナ
    Dim TxtStart As Integer                                 'テキストボックスコンテナ先頭
    Dim TxtEnd As Integer                                   'テキストボックスコンテナ終端
    ''' <summary>
    ''' Text of the focused box when focus last arrived from another box; Esc compares against it to
    ''' decide between reverting and cancelling.
    ''' </summary>
    Dim TxtBeforeStr As String                              'テキストボックスコンテナ文字列保持
    ''' <summary>
    ''' Background the focused box had before GotFocus tinted it; LostFocus puts it back.
    ''' </summary>
    Dim wkBackColor As System.Drawing.Color                 '現在のバックカラー
    Dim DataViewMode As Integer                             'データ表示種類
    ''' <summary>
    ''' Mode set by the caller through the ShowDialog overload: any nonzero value shows Button4, and
    ''' only the value 1 lets FunctionMenu(3) open the add dialog.
    ''' </summary>
    Dim NewAddMode As Integer
    ''' <summary>
    ''' Rows read so far, in query order; entries at and beyond TksKeisyoReadDataSize hold rows from
    ''' an earlier query or nothing.
    ''' </summary>
    Dim TksKeisyoData(300000) As TksKeisyoSearchType        'データ表示用配列
    ''' <summary>
    ''' Count of rows actually stored in TksKeisyoData, which grows as DBRead is called on demand.
    ''' </summary>
    Dim TksKeisyoReadDataSize As Long                       'データ表示用Read数
    ''' <summary>
    ''' Row count from the COUNT(*) query. It sizes the scroll bar and decides which slots are blank
    ''' before those rows have been read.
    ''' </summary>
    Dim TksKeisyoDataSize As Long                           '有効データ数
    ''' <summary>
    ''' The reader is left open across calls so DataView can fetch more rows on demand; DBOpen,
    ''' DBRead and FormClosing close it.
    ''' </summary>
    Dim DbReader As System.Data.OleDb.OleDbDataReader

    ''' <summary>
    ''' Stores the mode before showing, because Load runs Data_Init during ShowDialog and reads
    ''' NewAddMode there.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer) As System.Windows.Forms.DialogResult
        NewAddMode = p2
        Return ShowDialog(Owner)
    End Function


    Private Sub DBOpen()

        Dim Icount As Long
        Dim Scmd, Swhere As String
        Dim DbCmd_Select, DbCmd_Count As System.Data.OleDb.OleDbCommand
        ' Shows the busy overlay panel and pumps messages so it paints before the queries block
        ' the UI thread.
        Panel1.Visible = True
        PB1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        'Db構造体初期化
        Try
            ' Closes any reader left from an earlier query; on the first call DbReader is Nothing
            ' and the exception is ignored.
            DbReader.Close()

        Catch ex As Exception

        End Try
        ' Resetting both counts makes the new query overwrite TksKeisyoData from index 0.
        TksKeisyoReadDataSize = 0
        TksKeisyoDataSize = 0

        Try
            'sql文where条件を作成
            Swhere = "[Index]<>'*'"
            ' With an empty filter, every row whose Index is not '*' is listed; otherwise only
            ' rows whose Code equals the filter text exactly.
            If TextBox(1).Text.Length > 0 Then
                Swhere = GetSQLand(Swhere) & "([Code]=?)"
            End If

            'データ数取得用のsql文を作成
            DbCmd_Count = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & Swhere, Db)
            ' The count and select commands each need their own parameter. OleDb binds it by
            ' position to the ? in Swhere and ignores the name.
            If TextBox(1).Text.Length > 0 Then
                DbCmd_Count.Parameters.AddWithValue("@Code", TextBox(1).Text)
            End If
            'データ数を取得
            TksKeisyoDataSize = DbCmd_Count.ExecuteScalar

            'データ取得用のsql文を作成
            DbCmd_Select = Db.CreateCommand
            ' Rows are ordered by the CODEINDEX column, which fixes their order both on screen and
            ' in TksKeisyoData.
            Scmd = "CODEINDEX"
            DbCmd_Select.CommandText = "SELECT * FROM " & TABLENAME & _
            " WHERE " & Swhere & _
            " ORDER BY [" & Scmd & "]"
            If TextBox(1).Text.Length > 0 Then
                DbCmd_Select.Parameters.AddWithValue("@Code", TextBox(1).Text)
            End If
            'データReaderを設定
            DbReader = DbCmd_Select.ExecuteReader()
            ' Prefetches one page; when fewer rows exist, the reader closes early and DBEnabled is
            ' left at -1.
            DBEnabled = 0
            For Icount = 0 To DATALINEMAX - 1           'データ表示数分データを取得する
                DBRead()
            Next Icount

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try


        'データー表示オフセットポインター位置設定
        Pt = 0
        'スクロールバーが有効の場合、データー表示オフセットポインター位置設定
        If TksKeisyoDataSize > DATALINEMAX Then
            ' The scroll bar is shown only when the rows exceed one page; with 10 rows it stays
            ' hidden and the rows fill slots 1 to 10.
            VScroll1.Minimum = 0                    '最小値
            ' With LargeChange 15 a drag stops at Maximum - 14, keeping the last page full: 40
            ' rows give Maximum 39 and a drag limit of 25 (rows 26 to 40). PageDown and the wheel
            ' set Value directly and can reach 39.
            VScroll1.Maximum = TksKeisyoDataSize - 1           '最大値
            VScroll1.SmallChange = 1                '動く時の移動量
            VScroll1.LargeChange = DATALINEMAX      'ページ移動時の移動量
            VScroll1.Visible = True                 'スクロールバー表示
        Else
            VScroll1.Visible = False                'スクロールバー非表示
        End If
        'スクロールバー位置設定
        VScroll1.Value = Pt

        '現データー表示ポインターをクリア
        SSt = 0
        'データ修正フラグをクリア
        EditFlag = 0
        'パネル非表示
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Appends the next reader row at TksKeisyoReadDataSize and advances that count, or closes the
    ''' reader at the end. Once DBEnabled is -1, further calls do nothing, so callers may call it
    ''' more often than needed.
    ''' </summary>
    Private Sub DBRead()
        If DBEnabled = 0 Then
            Try
                If DbReader.Read Then                                       '検索データがあった場合
                    With TksKeisyoData(TksKeisyoReadDataSize)
                        .Code = SRtrim(DbReader("Code"))          'コード
                        .TksKeisyoName = SRtrim(DbReader("Name")) '敬称
                    End With
                    TksKeisyoReadDataSize += 1              'データ読込数を＋１する
                Else                                                        '検索終了
                    DbReader.Close()                        'Read終了
                    DBEnabled = -1                          'DB,Read状態に設定
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the fifteen slots from TksKeisyoData starting at Pt, reading further rows first when
    ''' the page reaches past what has been read. Slots past TksKeisyoDataSize are blanked, and an
    ''' empty result hides the labels and shows a message instead.
    ''' </summary>
    Private Sub DataView()
        Dim Icount As Integer, SubIndex As Long
        Try
            If TksKeisyoDataSize > 0 Then
                'データの存在している場合
                SelTxt1.Text = ""
                SelTxt2.Text = ""
                Label20.Visible = True
                Label21.Visible = True

                For Icount = 1 To DATALINEMAX
                    CodeLbl(Icount).Visible = True
                    NameLbl(Icount).Visible = True
                    If Pt + Icount - 1 < TksKeisyoDataSize Then
                        'データ読込数を超えた場合、データの読込
                        If Pt + Icount > TksKeisyoReadDataSize Then
                            For SubIndex = TksKeisyoReadDataSize To Pt + Icount
                                DBRead()
                            Next SubIndex
                        End If
                        CodeLbl(Icount).Text = TksKeisyoData(Pt + Icount - 1).Code
                        NameLbl(Icount).Text = TksKeisyoData(Pt + Icount - 1).TksKeisyoName
                    Else                                    'データがない場合
                        CodeLbl(Icount).Text = ""
                        NameLbl(Icount).Text = ""
                    End If
                Next Icount
            Else                                            'データがない場合
                SelTxt1.Text = ""
                SelTxt2.Text = "該当するデータがありません"
                Label20.Visible = False
                Label21.Visible = False
                For Icount = 1 To DATALINEMAX
                    CodeLbl(Icount).Visible = False
                    NameLbl(Icount).Visible = False
                Next Icount
            End If
        Catch ex As Exception
        End Try

        'データ色設定ルーチンへ
        DataViewColor()
    End Sub
    ''' <summary>
    ''' Paints slot SSt+1 aqua on black and the others black on white, copying the highlighted
    ''' slot's code and name into SelTxt1 and SelTxt2, which FunctionMenu(1) returns. With no data,
    ''' colours and selection text are left as they are.
    ''' </summary>
    Private Sub DataViewColor()
        Dim Icount As Integer
        Try
            'データの存在している場合
            If TksKeisyoDataSize > 0 Then
                For Icount = 1 To DATALINEMAX
                    If SSt + 1 = Icount Then            '選択されている項目の場合
                        CodeLbl(Icount).ForeColor = Drawing.Color.Aqua
                        CodeLbl(Icount).BackColor = Drawing.Color.Black
                        NameLbl(Icount).ForeColor = Drawing.Color.Aqua
                        NameLbl(Icount).BackColor = Drawing.Color.Black
                        ' A blank slot below the last row can be highlighted; SelTxt1 is then
                        ' empty, and accepting only returns focus to the filter box.
                        SelTxt1.Text = CodeLbl(Icount).Text
                        SelTxt2.Text = NameLbl(Icount).Text
                    Else                                'その他の項目の場合
                        CodeLbl(Icount).ForeColor = Drawing.Color.Black
                        CodeLbl(Icount).BackColor = Drawing.Color.White
                        NameLbl(Icount).ForeColor = Drawing.Color.Black
                        NameLbl(Icount).BackColor = Drawing.Color.White
                    End If
                Next Icount
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the window position to Cfg for the next Load and closes the reader if it is still
    ''' open; errors, such as a reader that was never opened, are ignored.
    ''' </summary>
    Private Sub Wnd_TksKeisyoSearch_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Cfg.TksKeisyoSearchLeft = Me.Left
            Cfg.TksKeisyoSearchTop = Me.Top
            DbReader.Close()
        Catch ex As Exception

        End Try
    End Sub

    'キー入力処理
    Private Sub Wnd_TksKeisyoSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Runs with KeyPreview on, so it also sees keys typed into the filter box. Key_Shift and
        ' Key_Alt tested inside come from the previous key event, and the tail then records this
        ' event's modifiers.
        Dim Ec As Integer
        'キーコードごとの処理
        Ec = 0
        Select Case e.KeyCode
            Case Keys.Escape                'ESC
                ' Esc cancels the dialog only when the box still holds the text it had on focus;
                ' otherwise the first Esc restores that text and puts the caret at its end.
                If TextBox(St).Text = TxtBeforeStr Then
                    FunctionMenu(2)
                Else
                    TextBox(St).Text = TxtBeforeStr
                    TextBox(St).SelectionStart = TextBox(St).Text.Length
                    TextBox(St).SelectionLength = 0
                End If
            Case Keys.Up                    '↑
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' Up moves the highlight within the page. At the top slot it scrolls by one
                    ' row instead, and the ValueChanged handler repaints with SSt still 0.
                    If SSt > 0 Then
                        SSt -= 1
                        DataView()
                    Else
                        If VScroll1.Visible And VScroll1.Value > 0 Then
                            Pt -= 1
                            VScroll1.Value = Pt
                            TextBox(St).Focus()
                        End If
                    End If
                End If
            Case Keys.Down                  '↓
                If Key_Shift = 1 Then
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                Else
                    If Key_Alt = 1 Then
                        RefarenceInput(St)
                        TextBox(St).Focus()
                        Ec = -1
                    Else
                        If SSt < (DATALINEMAX - 1) Then
                            SSt += 1
                            DataView()
                        Else
                            ' Down at the bottom slot scrolls one row at a time until Value
                            ' reaches Maximum - LargeChange + 1, the same last full page a drag
                            ' can reach.
                            If VScroll1.Visible And VScroll1.Value < VScroll1.Maximum - VScroll1.LargeChange + 1 Then
                                Pt += 1
                                VScroll1.Value = Pt
                                TextBox(St).Focus()
                            End If
                        End If
                    End If
                End If
            Case Keys.Enter                 'Enter
                ' Enter accepts the highlighted row when the filter is unchanged since the last
                ' query and re-runs the query after an edit. Shift+Enter instead moves focus back
                ' one box, wrapping from TxtStart to TxtEnd.
                If Key_Shift = 0 Then
                    If EditFlag = 0 Then        '無変更時
                        FunctionMenu(1)
                    Else                        '変更時
                        DBOpen()
                        DataView()
                    End If
                Else
                    St -= 1
                    If St < TxtStart Then
                        St = TxtEnd
                    End If
                    TextBox(St).Focus()
                End If
            Case Keys.Prior                 'PageUp
                ' PageUp clamps at 0. It also runs with the scroll bar hidden, where Pt is already
                ' 0 and stays so.
                Pt -= DATALINEMAX
                If Pt < 0 Then Pt = 0
                VScroll1.Value = Pt
                TextBox(St).Focus()
            Case Keys.Next                  'PageDown
                If VScroll1.Visible Then
                    Pt += DATALINEMAX
                    If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
                    VScroll1.Value = Pt
                End If
                TextBox(St).Focus()
            Case Keys.F1                    'F1
                FunctionMenu(97)
            Case Keys.F2                    'F2
                ' F2 toggles between selecting all of the box and placing the caret at its end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F3                    'F3
            Case Keys.F4                    'F4
                RefarenceInput(St)
                TextBox(St).Focus()
                Ec = -1
            Case Keys.F5                    'F5
                DBOpen()                    '再表示
                DataView()
            Case Keys.F6                    'F6
                FunctionMenu(3)
            Case Keys.F7                    'F7
                FunctionMenu(1)
            Case Keys.F8                    'F8
            Case Keys.F9                    'F9
                ' Shift+Ctrl+F9 re-centres the window; F9 without both modifiers cancels the
                ' dialog.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Ec = -1
                End If

        End Select

        ' Modifiers are cleared here and then set from this event only when Ec is 0, so after F4,
        ' Alt+Down or Shift+End the next key sees no modifiers.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If Ec = 0 Then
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
    ''' Passes the focus index to CursorMove with 0 for forward and 1 for backward within
    ''' TxtStart..TxtEnd; the caller then focuses TextBox(St).
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Select Case MoveKey
            Case 0                  '↓
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1                  '↑
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub
    'KeyPressイベント用
    Private Sub Wnd_TksKeisyoSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' With KeyPreview on, marking Enter and Esc as handled stops the text box from also
        ' receiving these characters after KeyDown has acted on them.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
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
    ''' Refreshes the modifier flags on release, so letting go of Shift clears Key_Shift before the
    ''' next key.
    ''' </summary>
    Private Sub Wnd_TksKeisyoSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            '---キーボード状態取得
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


    'ロード
    Private Sub Wnd_TksKeisyoSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restores the saved position and wires handlers on the filter box and the label rows. It
        ' then covers the form with the busy panel and either queries at once or, when
        ' Cfg.SearchWndRefreshMode is nonzero, defers the first query to Timer1 so the window can
        ' appear first.
        Dim Icount, SubIndex As Integer
        Try
            Me.Cursor = Cursors.WaitCursor              'カーソルをビジー状態にする
            ' Both saved coordinates at 0 are taken as no saved position, so the window is
            ' centred.
            If Cfg.TksKeisyoSearchLeft = 0 And Cfg.TksKeisyoSearchTop = 0 Then
                WindowSetCenter(Me)
            Else
                Me.Location = New Point(Cfg.TksKeisyoSearchLeft, Cfg.TksKeisyoSearchTop)
            End If
            Icon = ProductMode_SetIcon()
            ' There is one filter box, TextBox1, so the text box range and the starting focus are
            ' all 1.
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            SetWndTabs(Me)
            For Icount = TxtStart To TxtEnd
                AddHandler TextBox(Icount).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Icount).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Icount).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Icount).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next Icount
            'ラベルのイベントの設定
            For SubIndex = 1 To DATALINEMAX
                ' Name labels share the code label handlers. Those parse the row number after a
                ' 7-character prefix, which fits both "CodeLbl" and "NameLbl".
                AddHandler CodeLbl(SubIndex).Click, AddressOf CodeLbl_Click
                AddHandler CodeLbl(SubIndex).DoubleClick, AddressOf CodeLbl_DblClick
                AddHandler NameLbl(SubIndex).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(SubIndex).DoubleClick, AddressOf CodeLbl_DblClick
            Next SubIndex

            ' Panel1 is sized to the whole form, with the progress bar and label centred on it, so
            ' it can act as the overlay shown while DBOpen runs.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            Label5.Location = New Point(Panel1.Width / 2 - Label5.Width / 2, PB1.Top - (Label5.Height * 2))
            Panel1.Visible = True
            Data_Init()                     'データ初期化
            WindowExitDisable(Me)               '閉じるメニューを無効にする
            WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default
            ' KeyPreview routes keys from the text box to the form's KeyDown and KeyPress
            ' handlers.
            Me.KeyPreview = True
            TxtInitialize = 1
            'TextBoxをアクティブにする
            Me.ActiveControl = TextBox(TxtInitialize)
            If Cfg.SearchWndRefreshMode = 0 Then
                DBOpen()                    '再表示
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
    ''' Runs during Load before the first query: shows Button4 for any nonzero NewAddMode, then
    ''' clears the filter and both position pointers.
    ''' </summary>
    Private Sub Data_Init()
        Try
            Select Case NewAddMode
                Case 0
                    Button4.Visible = False
                Case Else
                    Button4.Visible = True
            End Select
            TextBox(1).Text = ""                            'TextBox1
            Pt = 0
            SSt = 0
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Dispatches the shared actions: 1 accepts the highlighted row, 2 cancels, 3 opens the add
    ''' dialog and 97 clears the filter and re-queries. A Wnd_TksKeisyo instance is created on every
    ''' call and disposed at the end, whether or not it was shown.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim frmObj As New Wnd_TksKeisyo
        Dim Icount As Integer
        Select Case Index
            Case 1
                ' On accept, the code goes to Cfg.WinStr(2) and its Index column value, looked up
                ' by ToIndex, to Cfg.WinStr(1). With an empty selection, focus simply returns to
                ' the filter box.
                If SelTxt1.Text.Length > 0 Then
                    Cfg.WinStr(2) = SelTxt1.Text
                    Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If
            Case 2
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3      '新規追加
                If NewAddMode = 1 Then
                    ' After OK from the add dialog, the Index is derived from Cfg.WinStr(2) as it
                    ' then stands; on any other result, the list is re-queried.
                    If frmObj.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        DBOpen()
                        DataView()
                    End If
                End If
            Case 97     'インデックスのクリア
                For Icount = TxtStart To TxtEnd
                    TextBox(Icount).Text = ""
                Next Icount
                DBOpen()
                DataView()
                TextBox(St).Focus()
        End Select
        frmObj.Dispose()
    End Sub
    ''' <summary>
    ''' Looks up the Index column of the first row whose Code equals the argument. It uses its own
    ''' reader, so the list's DbReader stays open, and returns an empty string when nothing matches
    ''' or the query fails.
    ''' </summary>
    Private Function ToIndex(ByVal Code As String)
        Dim DbCmd_Select As System.Data.OleDb.OleDbCommand
        Dim DbReader As System.Data.OleDb.OleDbDataReader
        Dim Ret As String = ""
        Try
            DbCmd_Select = Db.CreateCommand
            DbCmd_Select.CommandText = "SELECT * FROM " & _
            TABLENAME & " WHERE " & "[Code]=?"
            DbCmd_Select.Parameters.AddWithValue("@Code", Code)
            DbReader = DbCmd_Select.ExecuteReader
            If DbReader.Read Then
                Ret = SRtrim(DbReader("Index"))
            End If
            DbReader.Close()
        Catch ex As Exception

        End Try
        Return Ret
    End Function
    '---TextBoxにコントロール配列が無いため、名前から取得する
    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Controls.Item searches the form's direct controls by name and gives Nothing when no
        ' control has that name.
        Return Controls.Item("TextBox" + index.ToString)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As Label
        Return Controls.Item("CodeLbl" + index.ToString)
    End Function
    Private Function NameLbl(ByVal index As Integer) As Label
        Return Controls.Item("NameLbl" + index.ToString)
    End Function
    '   TextBoxコントロール配列シミュレーション
    Private Sub TextBox_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An edit of a filter box only marks EditFlag; the query runs again later through Enter,
        ' F5, Button3 or a clear.
        Dim index As Integer
        Dim CtlName As String = CType(sender, TextBox).Name
        Dim Prefix As String = "TextBox"
        ' The box number is the name's suffix; "TextBox1" gives 1.
        index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))
        Try
            Select Case index
                Case Else

            End Select
            EditFlag = -1
        Catch ex As Exception

        End Try

    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim CtlName As String = CType(sender, TextBox).Name
        Dim Prefix As String = "TextBox"
        index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))
        Try
            TextBox(index).TabIndex = 0 'タブインデックスを最上位にする
            TextBox(index).TabStop = True  'フォーカスを取得する
            'TextBoxにフォーカスを入れた時の処理
            If St <> index Then
                TxtBeforeStr = TextBox(index).Text    'バックアップをとる
                wkBackColor = TextBox(index).BackColor
            End If
            TextBox(index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(&HF0, &HD0, &HF0))
            TextBox(index).SelectAll()
            St = index
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim CtlName As String = CType(sender, TextBox).Name
        Dim Prefix As String = "TextBox"
        index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))
        ' Restores the background saved in GotFocus and takes the box out of the tab order.
        TextBox(index).BackColor = wkBackColor  'カラーを元に戻す
        TextBox(index).TabStop = False
        'TextBoxのフォーカスをはずした時の処理
        Try
            Select Case index

            End Select
        Catch ex As Exception

        End Try
    End Sub
    '   TextBoxコントロール配列シミュレーション
    Private Sub TextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim index As Integer
        Dim CtlName As String = CType(sender, TextBox).Name
        Dim Prefix As String = "TextBox"
        index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))
        Try
            Select Case e.KeyCode
                ' Tab is handled here so focus cycles through TxtStart..TxtEnd by CursorMove,
                ' backward when Key_Shift is set.
                Case Keys.Tab       '正常動作のため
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
    ''' <summary>
    ''' Disables itself first so the deferred initial query runs only once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        Try
            Timer1.Enabled = False
            DBOpen()                    '再表示
            DataView()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Drags, arrow keys, PageUp/PageDown, the wheel and DBOpen all reach this handler by setting
    ''' Value; it fires only when Value actually changes.
    ''' </summary>
    Private Sub VScroll1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            Pt = VScroll1.Value
            DataView()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves the highlight to the clicked slot and recolours without re-reading rows; DoEvents
    ''' first lets pending messages run.
    ''' </summary>
    Private Sub CodeLbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim CtlName As String = CType(sender, Label).Name
        Dim Prefix As String = "CodeLbl"
        index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))
        Try
            Application.DoEvents()
            If SSt <> index - 1 Then
                SSt = index - 1
                DataViewColor()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Highlights the slot, repaints so SelTxt1 and SelTxt2 are refreshed, then accepts; on a blank
    ''' slot SelTxt1 is empty and the dialog stays open.
    ''' </summary>
    Private Sub CodeLbl_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim CtlName As String = CType(sender, Label).Name
        Dim Prefix As String = "CodeLbl"
        index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))

        SSt = index - 1
        DataView()
        FunctionMenu(1)
    End Sub
    ''' <summary>
    ''' Scrolls by wheel delta. A standard 120-unit notch gives 120/150 = 0.8, which the Integer
    ''' assignment rounds, so Pt 5 becomes 4 (or 6 for a downward notch). With Shift held, 120/15
    ''' moves 8 rows. The result is clamped to 0..Maximum.
    ''' </summary>
    Private Sub Wnd_TksKeisyoSearch_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible Then
            If Key_Shift = 0 Then
                Pt -= e.Delta / 150
            Else
                Pt -= e.Delta / 15
            End If
            If Pt < 0 Then Pt = 0
            If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
            VScroll1.Value = Pt
        End If
    End Sub

    ''' <summary>
    ''' The buttons map onto FunctionMenu: Button1 accepts, Button2 cancels, Button4 adds and
    ''' Button20 clears; Button3 re-queries directly, like F5.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DBOpen()                    '再表示
        DataView()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        FunctionMenu(97)
    End Sub
End Class
