' Provides a customer search dialog that lists up to eight matching rows from the [Tks] table and
' reports the clicked customer back through Cfg.WinStr. The caller opens it through the ShowDialog
' overload, which computes the size and position that Load later applies. Load records every
' control's geometry and wires the TextBox1 handlers, then runs Data_Init, DBOpen and DataView in
' that order. DBOpen counts the matches and opens a sorted reader; DBRead pulls rows one at a time
' into TksData, and DataView reads further rows only when a visible line needs them. Keys and
' buttons all funnel into FunctionMenu, and a click on a row label goes to SelFunc, which sets
' DialogResult OK and closes.
Imports System.Data.OleDb
Public Class Wnd_POS_TksSearch
    ''' <summary>
    ''' One result row as loaded by DBRead; KarteNo holds either the karte code or the 失客 marker,
    ''' depending on the Resign column.
    ''' </summary>
    Structure TksSearchType
        Dim Code As String                      'コード
        Dim KarteNo As String                   'カルテ番号
        Dim TksName As String                   '名称
    End Structure

    ''' <summary>
    ''' Number of visible result lines; it must match the NameLbl1..8 and CodeLbl1..8 labels that
    ''' DataView looks up by name.
    ''' </summary>
    Dim DATALINEMAX As Integer = 8              'データライン数
    Dim TABLENAME As String = "[Tks]"           'テーブル名

    ''' <summary>
    ''' DBRead reads only while this is 0; it becomes -1 once the reader reports no more rows, and
    ''' DBOpen resets it to 0 for each new query.
    ''' </summary>
    Dim DBEnabled As Integer                    'テーブルに対するゲタ(0=Start) (-1)=Endを示す
    ''' <summary>
    ''' Number of the TextBox that last got focus, set in TextBox_GotFocus and used by the key
    ''' handlers; it starts at 0 until a box has been focused.
    ''' </summary>
    Dim St As Integer                           'スタートポジション
    ''' <summary>
    ''' Set to 0 after a query or initialisation and to True (-1) by any text change in
    ''' TextBox_Change.
    ''' </summary>
    Dim EditFlag As Integer                     'データ編集中フラグ
    Dim Key_Shift As Integer                    'Shift key 押込み状態
    Dim Key_Alt As Integer                      'ALT key 押込み状態
    Dim Key_Ctrl As Integer                     'CTRL key 押込み状態
    ''' <summary>
    ''' Index of the TextBox that Load makes the active control.
    ''' </summary>
    Dim TxtInitialize As Integer                'TxtStartポジション最小値
    ''' <summary>
    ''' TxtStart and TxtEnd bound the TextBox numbers that get handlers in Load; PageUp and PageDown
    ''' focus these two, and both are 1 here.
    ''' </summary>
    Dim TxtStart As Integer                     '編集コントロール配列(TextBox,DBG,FLX等)の最小番号を保持
    Dim TxtEnd As Integer                       '編集コントロール配列(TextBox,DBG,FLX等)の最大番号を保持
    ''' <summary>
    ''' Text the focused box held when focus arrived from a different box; Esc writes it back.
    ''' </summary>
    Dim TxtBeforeStr As String                  'テキストボックスの入力前文字列を保持

    ''' <summary>
    ''' Indexed by TextBox number, so only element 1 is filled in Load; LostFocus restores this
    ''' colour.
    ''' </summary>
    Dim wkBackColor(30) As Color                'コントロールの元の背景色を記憶
    Dim CWidth As Integer                       'フォームの元のWidth
    Dim CHeight As Integer                      'フォームの元のHeight
    ''' <summary>
    ''' Parallel arrays filled in Load, one slot per control in Me.Controls order, which
    ''' DrawControlsForm scales from on every resize.
    ''' </summary>
    Dim CObject() As Object                     'コントロールオブジェクトを記憶
    Dim Cx1() As Integer                        'コントロールの元の位置
    Dim Cx2() As Integer                        'コントロールの元の幅
    Dim Cy1() As Integer                        'コントロールの元の位置
    Dim Cy2() As Integer                        'コントロールの元の幅
    Dim CFont() As Font                         'コントロールの元のフォント（フォントは幅の縮小に従う
    ''' <summary>
    ''' Control count taken in Load; the arrays get one extra unused slot because ReDim gives an
    ''' upper bound, not a length.
    ''' </summary>
    Dim ObjectSize As Integer                   'オブジェクトの全要素数
    Dim Color_A As Color = Color.White          'テーマカラーA
    Dim Color_B As Color = Color.Black          'テーマカラーB
    Dim CodeNo As String = ""

    ''' <summary>
    ''' Holds 300001 rows (indices 0 to 300000), filled from index 0 in read order after each
    ''' DBOpen.
    ''' </summary>
    Dim TksData(300000) As TksSearchType        '顧客データ一覧
    ''' <summary>
    ''' Rows already copied from DbReader into TksData; DataView and SelFunc compare against it.
    ''' </summary>
    Dim TksReadDataSize As Long                 '読込済データ件数
    ''' <summary>
    ''' Total matching rows from the COUNT(*) query, which can exceed TksReadDataSize while the
    ''' reader is still open.
    ''' </summary>
    Dim TksDataSize As Long                     '全データ件数

    ''' <summary>
    ''' Kept open between calls so DataView can read further rows later; it is closed when
    ''' exhausted, before each new query and when the form closes.
    ''' </summary>
    Dim DbReader As OleDbDataReader             'DBリファレンス
    Dim BarScanBuffer As String = ""            'バーコードスキャン一時保管バッファ
    Dim BeforeStatus As Integer                 'ユーザー操作前伝票状態

    Dim BTop As Integer                         '移動後のフォームTOP位置
    Dim BLeft As Integer                        '移動後のフォームLEFT位置
    Dim BWidth As Integer                       '移動後のフォームWIDTH
    Dim BHeight As Integer                      '移動後のフォームHEIGHT
    Dim BWndPar As Single = 0.9                 'ウインドウの大きさ(Buttonから決まる）

    ''' <summary>
    ''' Works out a size and position before showing. Height is 0.9 of the given area, width keeps
    ''' the form's design aspect ratio, and the form is centred in that area. Example: design size
    ''' 600x400, area top 0, height 800 gives BHeight 720, BWidth 600*720/400 = 1080, and BTop
    ''' 0+400-360 = 40. These B fields take effect only when Load applies them, so this overload
    ''' must be the one used to open the form.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal _Top As Integer, ByVal _Left As Integer, ByVal _Height As Integer, ByVal _Width As Integer, ByVal _ColorB As Color) As System.Windows.Forms.DialogResult
        BHeight = _Height * BWndPar                             '移動後のフォームHEIGHT
        BWidth = Me.Width * (BHeight / Me.Height)               '移動後のフォームWIDTH
        BTop = (_Top + ((_Height / 2) - (BHeight / 2)))         '_Heightからセンターポジションにする
        BLeft = _Left + ((_Width / 2) - (BWidth / 2))           '_Widthからセンターポジションにする
        Color_B = _ColorB                                       'カスタムカラー

        ' Calls the base ShowDialog(Owner) overload, since the argument count differs from this
        ' one.
        Return ShowDialog(Owner)                                '表示
    End Function

    ''' <summary>
    ''' Runs the search for the text in TextBox1 and leaves DbReader positioned after the first
    ''' DATALINEMAX rows. With an empty box every row whose [Index] is not '*' matches. Every error
    ''' is swallowed, so a failed query leaves the counts at 0 and DataView shows blank lines.
    ''' </summary>
    Private Sub DBOpen()
        'KEY InもKEY OutもSQL一本でOK
        'OleDb関連のクラスについて
        'OleDbConnection : まずコレでデータベースに接続
        '                  [Access/Excel/Oracle/MySQL/SQL Server/…]
        'OleDbCommand    : 次にSELECT,INSERT,UPDATE,DELETE といったSQL文を発行 
        '                  (例：「データを検索して」「レコードを更新して」といったようなもの)
        'OleDbDataReader : 上記SQLによってデータベースから取得した値を取り出す際に利用
        Dim Comm As OleDbCommand
        Dim wkComm As OleDbCommand
        Dim Cnt As Long
        Dim SortKey As String
        Dim StrWkQuery As String
        Dim wkStr As String
        Dim SqlParams As New List(Of String)                    'SQLパラメータ

        ' Closes any reader left over from an earlier search; when none was ever opened, the call
        ' on Nothing throws and is ignored.
        Try
            DbReader.Close()
        Catch ex As Exception
        End Try
        ' Both counts are reset before the query, so a failed query cannot leave rows from the
        ' previous search showing.
        TksReadDataSize = 0
        TksDataSize = 0

        Try
            'DB内容読込
            StrWkQuery = "[Index]<>'*'"
            ' wkStr is the value used for the fifth placeholder; it differs from the typed text
            ' only in the barcode case below.
            wkStr = TextBox(1).Text
            ' Text of 13 or more characters whose first character is 1 is reduced to the number in
            ' its next 8 characters. Example: "1000012345678" gives Substring(1,8) = "00001234",
            ' Val gives 1234, and wkStr becomes "1234".
            If TextBox(1).Text.Length >= 13 Then
                If Val(TextBox(1).Text.Substring(0, 1)) = 1 Then
                    wkStr = Val(TextBox(1).Text.Substring(1, "00000000".Length)).ToString
                End If
            End If
            If TextBox(1).Text.Length > 0 Then
                ' OleDb placeholders are positional, so the five SqlParams values below must be
                ' added in exactly this placeholder order. The two phone columns use LIKE with the
                ' value wrapped in %, which matches it anywhere in the column.
                StrWkQuery = GetSQLand(StrWkQuery) & "([Code]=? OR [KarteCode]=? OR [Tel_NumOnly] LIKE ? OR [HandyPhone_NumOnly] LIKE ? OR [Code]=?)"
                SqlParams.Add(TextBox(1).Text)
                SqlParams.Add(TextBox(1).Text)
                SqlParams.Add("%" & Tks_GetTelNum(TextBox(1).Text) & "%")
                SqlParams.Add("%" & Tks_GetTelNum(TextBox(1).Text) & "%")
                SqlParams.Add(wkStr)
            End If

            ' The same condition and parameter list feed both the COUNT and the SELECT, so
            ' TksDataSize equals the number of rows the reader will return.
            wkComm = New OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & StrWkQuery, Db)           '全件カウント一
            For Each SqlParam As String In SqlParams
                wkComm.Parameters.AddWithValue("?", SqlParam)
            Next
            TksDataSize = wkComm.ExecuteScalar
            Comm = Db.CreateCommand()

            SortKey = "Kana"
            ' Rows are read in Kana order, so TksData index 0 is the first row in that order.
            Comm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & StrWkQuery & " ORDER BY [" & SortKey & "]"
            For Each SqlParam As String In SqlParams
                Comm.Parameters.AddWithValue("?", SqlParam)
            Next
            DbReader = Comm.ExecuteReader

            ' Pre-reads enough rows to fill every visible line; when fewer rows exist, DBRead
            ' closes the reader and sets DBEnabled to -1 partway through.
            DBEnabled = 0                                       '初期化 DBREAD用（１）
            For Cnt = 0 To DATALINEMAX - 1                      '明細行をクリア
                Call DBRead()
            Next
            ' When the barcode conversion changed the search value, the box is cleared after the
            ' search so the next scan starts from empty; typed codes or phone numbers stay in the
            ' box.
            If wkStr <> TextBox(1).Text Then
                TextBox(1).Text = ""
            End If


        Catch ex As Exception
        End Try
        ' Set outside the Try so the edit state resets even when the query throws.
        EditFlag = 0
    End Sub

    ''' <summary>
    ''' Appends the next reader row to TksData at TksReadDataSize and advances the count; at end of
    ''' data it closes the reader and sets DBEnabled to -1, so later calls return at once.
    ''' </summary>
    Private Sub DBRead()
        If DBEnabled <> 0 Then Exit Sub
        Try
            If DbReader.Read Then                           'DBのRead
                With TksData(TksReadDataSize)
                    .Code = SRtrim(DbReader.Item("Code"))       'ユーザーコード
                    ' A Resign value other than 1, including empty or non-numeric text, which Val
                    ' turns into 0, stores 失客 instead of the karte code.
                    If Val(SRtrim(DbReader.Item("Resign"))) <> 1 Then
                        .KarteNo = "失客"
                    Else
                        .KarteNo = SRtrim(DbReader.Item("KarteCode"))   'カルテコード
                    End If
                    .TksName = SRtrim(DbReader.Item("Name"))    '名称
                End With
                TksReadDataSize = TksReadDataSize + 1           'データの名称スッタク数
            Else
                DbReader.Close()                                'なくなったら終了
                DBEnabled = -1                                  'ファイルがなくなった事を示す
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks the label up by name in Me.Controls, so it returns Nothing when no control has that
    ''' name.
    ''' </summary>
    Private Function NameLbl(ByVal index As Integer) As Label
        Return CType(Me.Controls("NameLbl" & index.ToString), Label)
    End Function

    Private Function CodeLbl(ByVal index As Integer) As Label
        Return CType(Me.Controls("CodeLbl" & index.ToString), Label)
    End Function

    ''' <summary>
    ''' Fills the eight lines from TksData; line Cnt shows row Cnt-1, and lines past the total count
    ''' are blanked. Rows not yet read are fetched from the open reader first. Errors stop the fill
    ''' silently.
    ''' </summary>
    Private Sub DataView()
        'データ画面表示
        Dim Cnt As Integer
        Dim Cnt2 As Long
        Try
            If TksDataSize > 0 Then                                 'データが１件以上あるときのみデータを表示
                For Cnt = 1 To DATALINEMAX
                    NameLbl(Cnt).Visible = True                     '画面表示
                    If Cnt - 1 < TksDataSize Then                   'データの表示
                        ' When line Cnt needs a row that has not been read yet, DBRead is called
                        ' repeatedly; DBEnabled makes any calls past end of data do nothing.
                        If Cnt > TksReadDataSize Then
                            For Cnt2 = TksReadDataSize To Cnt
                                Call DBRead()
                            Next
                        End If
                        ' The code label shows the code alone when it equals KarteNo, otherwise
                        ' "code(karte)". Example: Code 120, KarteNo A5 gives "120(A5)", and a row
                        ' with the 失客 marker gives "120(失客)".
                        If TksData(Cnt - 1).Code = TksData(Cnt - 1).KarteNo Then
                            CodeLbl(Cnt).Text = TksData(Cnt - 1).Code
                        Else
                            CodeLbl(Cnt).Text = TksData(Cnt - 1).Code & "(" & TksData(Cnt - 1).KarteNo & ")"
                        End If
                        NameLbl(Cnt).Text = TksData(Cnt - 1).TksName
                    Else
                        '顧客データがない場合の空白行 
                        NameLbl(Cnt).Text = ""
                        CodeLbl(Cnt).Text = ""
                    End If
                Next
            Else
                ' With no matches every line is blanked, and Visible is left as it was.
                For Cnt = 1 To DATALINEMAX
                    NameLbl(Cnt).Text = ""
                    CodeLbl(Cnt).Text = ""
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles keys at form level, which works because Load sets KeyPreview. Enter, Down and F7 run
    ''' the search, F9 closes unless Shift and Ctrl are held, and F4 or Shift+End call
    ''' RefarenceInput. The modifier flags are refreshed after the Select, so any flag tested inside
    ''' it holds the state from the previous key event.
    ''' </summary>
    Private Sub Wnd_POS_TksSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim AfterAction As Integer = 0

        Select Case e.KeyCode
            Case Keys.Escape                         'ESC

                ' Esc restores the text the focused box held when it was entered and puts the
                ' caret at the end.
                TextBox(St).Text = TxtBeforeStr      '元に戻す
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up                             'CursorUp
                ''Key_Shift状態は未定義

            Case Keys.Down                           'CursorDown
                ''Key_Shift状態は未定義
                FunctionMenu(90)                     '検索

            Case Keys.Enter                          'RETURN
                FunctionMenu(90)                     '検索

            Case Keys.Prior                          'PageUp
                TextBox(TxtStart).Focus()            '先頭欄目

            Case Keys.Next                           'PageDn
                TextBox(TxtEnd).Focus()              '最終欄へ

            Case Keys.F2                             'F2
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7                             'F7
                FunctionMenu(90)                     '確定

            Case Keys.F9                             'F9
                ' Shift+Ctrl+F9 recentres the window instead of closing it.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)                 '終了
                End If

            Case Keys.F4                             'F4 'データー参照
                RefarenceInput(St)                   '各フォームのFF(4)コード
                TextBox(St).Focus()
                AfterAction = -1

            Case Keys.End                            'End
                ''Key_Shift状態は未定義
                If Key_Shift = 1 Then                 'SHIFTKEY ON
                    RefarenceInput(St)                '各フォームの＋の時Keyコード
                    TextBox(St).Focus()
                    AfterAction = -1
                End If
        End Select

        ' After an F4 or Shift+End action all modifier flags are cleared; otherwise they are
        ' rebuilt from this event's KeyData.
        If AfterAction = 0 Then
            Key_Shift = 0                           'キーのアップエラー時対応
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1                       'SHIFTKEY ON
            End If
            Key_Alt = 0                             'キーのアップエラー時対応
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1                         'ALT ON    
            End If
            Key_Ctrl = 0                            'キーのアップエラー時対応
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1                        'CTRLKEY ON
            End If
        Else
            Key_Shift = 0                           'キーのアップエラー時対応
            Key_Alt = 0                             'キーのアップエラー時対応
            Key_Ctrl = 0                            'キーのアップエラー時対応
        End If

    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)

        Try

            '検索インプット
            Select Case Index
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks Enter and Esc as handled so the focused TextBox does not also receive these
    ''' characters; KeyDown has already acted on them.
    ''' </summary>
    Private Sub Wnd_POS_TksSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then                    'CR BREAK キーウオッチ時
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then                    'ESC BREAK キーウオッチ時
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the three modifier flags from the released key's KeyData, so releasing Shift clears
    ''' Key_Shift.
    ''' </summary>
    Private Sub Wnd_POS_TksSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try

            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1               'SHIFTKEY ON
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1                     'ALT ON
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1            'CTRLKEY ON
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs once before the dialog appears. Each control's design geometry and font are saved for
    ''' later scaling, then the size and place set by the ShowDialog overload are applied. TextBox1
    ''' is wired up and the first search is shown. Any error breaks into a debugger if one is
    ''' attached and is otherwise ignored.
    ''' </summary>
    Private Sub Wnd_POS_TksSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Obj As Control
        Dim Cnt As Integer
        Dim Cnt2 As Integer
        Try
            Text = "miniPOS for " & APPNAME & " 6.041"          'FORMのテキストにVERSION名を加える
            Cursor = Cursors.WaitCursor                         'カーソルを砂時計にする
            Icon = ProductMode_SetIcon()                        'Iconロゴ設定
            BackColor = Color_B                                 'TMCOLORB

            ' The design width and height captured here are the base that DrawControlsForm divides
            ' the current size by.
            CWidth = Me.Width                                   'フォームの元のWidth
            CHeight = Me.Height                                 'フォームの元のHeight
            ObjectSize = Me.Controls.Count                      'オブジェクト数
            ReDim CObject(ObjectSize)                           'オブジェクトサイズ
            ReDim Cx1(ObjectSize)
            ReDim Cx2(ObjectSize)
            ReDim Cy1(ObjectSize)
            ReDim Cy2(ObjectSize)
            ReDim CFont(ObjectSize)
            Cnt = 0
            Try
                ' Slot Cnt follows the Me.Controls enumeration order; DrawControlsForm relies on
                ' the arrays staying in this same order.
                For Each Obj In Me.Controls                         'オブジェクトテーブル作成
                    CObject(Cnt) = Obj                              'オブジェクトアドレスを記録
                    Try
                        Cx1(Cnt) = Obj.Left                         '位置、サイズ等を記録
                        Cy1(Cnt) = Obj.Top
                        Cx2(Cnt) = Obj.Width
                        Cy2(Cnt) = Obj.Height
                        CFont(Cnt) = Obj.Font
                    Catch ex As Exception

                    End Try
                    ' Labels whose names start with L, NAME or CODE are recoloured gray or white
                    ' depending on Cfg.PosWndColorFilter.
                    If TypeOf Obj Is Label AndAlso (StrConv(Obj.Name.Substring(0, 1), VbStrConv.Uppercase) = "L" Or StrConv(Obj.Name.Substring(0, 4), VbStrConv.Uppercase) = "NAME" Or StrConv(Obj.Name.Substring(0, 4), VbStrConv.Uppercase) = "CODE") Then   'ラベル色変更
                        If Cfg.PosWndColorFilter = 0 Then
                            Obj.ForeColor = Color.Gray
                        Else
                            Obj.ForeColor = Color.White
                        End If
                    End If
                    Cnt = Cnt + 1                               'オブジェクトポインター更新
                Next Obj
            Catch ex As Exception
                If System.Diagnostics.Debugger.IsAttached Then Stop
            End Try

            SetStyle(ControlStyles.ResizeRedraw, True)          '描画指定

            WndButtonPOSInitialize(Me, 1)                       'すべての印字ストラクチャについてキーポジションをパラメータファイルから取得
            ' Uses the B fields computed in the ShowDialog overload.
            Location = New Point(BLeft, BTop)                   '指定されたポジションに移動
            Size = New Size(BWidth, BHeight)                    '    〃      サイズに変更
            TxtStart = 1                                        'TEXT1からスタート
            TxtEnd = 1                                          'TEXT1まで
            TxtInitialize = 1                                   'Txtbox Ctr Enabled
            SetWndTabs(Me)                                      'SETTABS
            ' Registers the focus and change handlers for each TextBox from TxtStart to TxtEnd,
            ' and saves each box's starting background colour for LostFocus to restore.
            For Cnt2 = TxtStart To TxtEnd
                AddHandler TextBox(Cnt2).TextChanged, New System.EventHandler(AddressOf TextBox_Change)
                AddHandler TextBox(Cnt2).GotFocus, New System.EventHandler(AddressOf TextBox_GotFocus)
                AddHandler TextBox(Cnt2).LostFocus, New System.EventHandler(AddressOf TextBox_LostFocus)
                wkBackColor(Cnt2) = TextBox(Cnt2).BackColor     'DEFAULT BACKCOLOR
                TextBox(Cnt2).Text = ""
                TextBox_ChangeSub(Cnt2)
            Next

            ' Data_Init must run before DBOpen, because DBOpen reads TextBox1 to build its query.
            Call Data_Init()                                    '変数固有イニシャライズ
            Call DBOpen()                                       'DBオープン
            Call DataView()                                     'データ画面表示
            WindowExitDisable(Me)                               '閉じるボタン不許可
            Cursor = Cursors.Default                            'カーソルを元のポジションに
            KeyPreview = True                                   'キーイベント使用宣言
            ' Giving TextBox1 focus runs TextBox_GotFocus, which highlights it and sets St.
            ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub


    ''' <summary>
    ''' Clearing the text can raise TextChanged, which sets EditFlag, so EditFlag is reset after the
    ''' clear.
    ''' </summary>
    Private Sub Data_Init()                                 'フォーム変数のイニシャライズ
        Try
            TextBox(1).Text = ""
            EditFlag = 0
        Catch ex As Exception
        End Try
        EditFlag = 0                                        '編集中ではない状態にする
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(90)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(99)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(7)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(8)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        FunctionMenu(9)
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        FunctionMenu(4)
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(5)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        FunctionMenu(0)

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        FunctionMenu(11)

    End Sub
    ''' <summary>
    ''' Central action dispatcher for buttons and keys: 0 to 9 append that digit to TextBox1, 11
    ''' clears it, 90 searches and redisplays, and 99 closes with Cancel. Any other index does
    ''' nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 0 To 9                     'テンキー
                TextBox(1).Text &= Index.ToString
                TextBox(1).Focus()
            Case 11                         'クリア
                TextBox(1).Text = ""
                TextBox(1).Focus()
            ' A search replaces TksData from index 0 and redraws all eight lines.
            Case 90                         '検索
                Call DBOpen()
                Call DataView()
                TextBox(1).Focus()
            Case 99                         '終了
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Looks the box up by name, so the number must match a control called TextBox followed by that
    ''' number.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return CType(Me.Controls("TextBox" & index.ToString), TextBox)
    End Function

    ''' <summary>
    ''' Focus handling: the box number is taken from the control name, for example TextBox1 gives
    ''' "1", which converts to 1. The box gets tab-stop status and a highlight colour, and all its
    ''' text is selected.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim text1 As String
        Dim text2 As String

        '*FIRSTFOCUSがコントールの順に入らないためカーソルポジションがおかしくなる現象あり

        text1 = CType(sender, TextBox).Name
        text2 = "TextBox"
        Index = text1.Substring(text2.Length, text1.Length - text2.Length)
        Try
            TextBox(Index).TabIndex = 0                                     'TabKey Enabled Reset 
            TextBox(Index).TabStop = True                                   'TabKey Enabled ON
            ' The original text is saved only when focus arrives from a different box, so
            ' refocusing the same box keeps the value Esc restores.
            If St <> Index Then
                TxtBeforeStr = TextBox(Index).Text                          '元に戻す必要が発生した時に元に戻せるよう値を記憶
            End If
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(&HF0, &HD0, &HF0))
            TextBox(Index).SelectAll()                                      'FOCUS時全文字列選択
            St = Index                                                      'スタートポジション記憶
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim text1 As String
        Dim text2 As String
        text1 = CType(sender, TextBox).Name                                 '呼び出し元コントロールオブジェクトの名称取得
        text2 = "TextBox"                                                   'base name取得
        Index = text1.Substring(text2.Length, text1.Length - text2.Length)  '配列NO取得
        Try
            Select Case Index
                Case Else
                    TextBox_ChangeSub(Index)
                    EditFlag = True                                         '編集中
            End Select
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Called from Load and TextBox_Change with the box number; it does nothing.
    ''' </summary>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        'カナ文字そのものは非入力で後で加工するため変化はない
    End Sub
    ''' <summary>
    ''' Restores the colour saved in Load and removes the box from tab order again until it next
    ''' gets focus.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim text1 As String
        Dim text2 As String
        text1 = CType(sender, TextBox).Name
        text2 = "TextBox"
        Index = text1.Substring(text2.Length, text1.Length - text2.Length)
        TextBox(Index).BackColor = wkBackColor(Index)           '保存してあった色を再現（抜けのコードのため通常は作用しない）
        TextBox(Index).TabStop = False                          'TabKey Disabled

    End Sub

    ''' <summary>
    ''' Redoes the layout only when the size differs from the last one laid out; DrawControlsForm
    ''' moves controls and so causes more Paint events.
    ''' </summary>
    Private Sub Wnd_POS_TksSearch_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' 大きさが前回と同じなら配置し直さない（配置し直すと再描画が続き、描画が止まらない）
        If Me.Size = DrawnSize Then Exit Sub
        DrawnSize = Me.Size
        Call DrawControlsForm()                                         'コントロールの描画
    End Sub

    Private DrawnSize As Size                           '前回配置したときの画面の大きさ

    ''' <summary>
    ''' Scales every saved control from its design geometry: x and width by the width ratio, y and
    ''' height by the height ratio, and font size by the smaller of the two. Example: design 600x400
    ''' shown at 1200x400 gives ratios 2 and 1, so controls double in width and keep their font
    ''' size. Errors skip that control.
    ''' </summary>
    Private Sub DrawControlsForm()
        Dim ResultW As Single                       '計算後横倍率
        Dim ResultH As Single                       '計算後縦倍率
        Dim ResultXW As Single                      '計算後横座標
        Dim Cnt As Integer
        Dim WkFont As Font
        Dim Newx1 As Integer
        Dim Newx2 As Integer
        Dim Newy1 As Integer
        Dim Newy2 As Integer

        ResultW = Me.Width / CWidth                                     '横倍率
        ResultH = Me.Height / CHeight                                   '縦倍率
        ResultXW = ResultW                                              '座標計算用横倍率(ポジション計算は倍率は必ず同一
        If ResultW > ResultH Then                                       '座標計算用最小倍率を作成(フォント用)
            ResultXW = ResultH
        End If
        For Cnt = 0 To ObjectSize - 1
            Try
                Newx1 = Cx1(Cnt) * ResultW
                Newx2 = Cx2(Cnt) * ResultW
                Newy1 = Cy1(Cnt) * ResultH
                Newy2 = Cy2(Cnt) * ResultH
                ' A new Font is built for every control on every resize; the replaced font is
                ' disposed unless it is the saved design font, which must stay usable for later
                ' scaling.
                WkFont = New Font(CFont(Cnt).Name, CFont(Cnt).Size * ResultXW)

                CObject(Cnt).Left = Newx1
                CObject(Cnt).Top = Newy1
                CObject(Cnt).Width = Newx2
                CObject(Cnt).Height = Newy2
                Try
                    Dim OldFont As Font = CObject(Cnt).Font
                    CObject(Cnt).font = WkFont
                    If OldFont IsNot Nothing AndAlso OldFont IsNot CFont(Cnt) Then OldFont.Dispose()
                Catch ex As Exception

                End Try
                ' Buttons get a rounded-rectangle region with 20-pixel corner arcs, built from the
                ' button's new width and height. The previous region is disposed only after the
                ' new one is assigned.
                If TypeOf CObject(Cnt) Is Button Then
                    ' 角丸にする楕円のサイズ
                    Dim circle As Integer = 20

                    ' GraphicsPathオブジェクトを作成する
                    Dim pathGrph As New System.Drawing.Drawing2D.GraphicsPath()

                    '開始図形
                    pathGrph.StartFigure()

                    ' 角丸の枠線を追加する
                    pathGrph.AddArc(New Rectangle(0, 0, circle, circle), 180, 90)
                    pathGrph.AddLine(circle, 0, CObject(Cnt).Width - circle, 0)

                    pathGrph.AddArc(New Rectangle(CObject(Cnt).Width - circle, 0, circle, circle), -90, 90)
                    pathGrph.AddLine(CObject(Cnt).Width, circle, CObject(Cnt).Width, CObject(Cnt).Height - circle)

                    pathGrph.AddArc(New Rectangle(CObject(Cnt).Width - circle, CObject(Cnt).Height - circle, circle, circle), 0, 90)
                    pathGrph.AddLine(CObject(Cnt).Width - circle, CObject(Cnt).Height, circle, CObject(Cnt).Height)

                    pathGrph.AddArc(New Rectangle(0, CObject(Cnt).Height - circle, circle, circle), 90, 90)

                    ' 図形を完成させる
                    pathGrph.CloseFigure()

                    ' フォームにPathGraphicsで角丸にした部分の領域をコントロールの領域とする
                    Dim OldRegion As Region = CObject(Cnt).Region
                    CObject(Cnt).Region = New Region(pathGrph)
                    pathGrph.Dispose()
                    If OldRegion IsNot Nothing Then OldRegion.Dispose()

                End If
            Catch ex As Exception
            End Try

        Next
    End Sub

    ''' <summary>
    ''' n is the 0-based line index. Clicks on lines whose row was never read are ignored. When
    ''' Tks_ChkEnabled accepts the code, Cfg.WinStr(1) gets the Tks_GetIndex result and
    ''' Cfg.WinStr(2) the code, and the dialog closes with OK; otherwise it stays open.
    ''' </summary>
    Private Sub SelFunc(ByVal n As Integer)
        If n >= TksReadDataSize Then Exit Sub                   '表示データのない行は選択しない
        If Tks_ChkEnabled(TksData(n).Code) = True Then
            Cfg.WinStr(1) = Tks_GetIndex(TksData(n).Code)
            Cfg.WinStr(2) = TksData(n).Code
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Both the name label and the code label of each line select the same row; line k passes k-1.
    ''' </summary>
    Private Sub NameLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl1.Click
        SelFunc(0)
    End Sub

    Private Sub NameLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl2.Click
        SelFunc(1)
    End Sub

    Private Sub NameLbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl3.Click
        SelFunc(2)
    End Sub

    Private Sub NameLbl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl4.Click
        SelFunc(3)
    End Sub

    Private Sub NameLbl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl5.Click
        SelFunc(4)
    End Sub

    Private Sub NameLbl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl6.Click
        SelFunc(5)
    End Sub

    Private Sub NameLbl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl7.Click
        SelFunc(6)
    End Sub

    Private Sub NameLbl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl8.Click
        SelFunc(7)
    End Sub

    Private Sub CodeLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl1.Click
        SelFunc(0)
    End Sub

    Private Sub CodeLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl2.Click
        SelFunc(1)
    End Sub

    Private Sub CodeLbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl3.Click
        SelFunc(2)
    End Sub

    Private Sub CodeLbl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl4.Click
        SelFunc(3)
    End Sub

    Private Sub CodeLbl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl5.Click
        SelFunc(4)
    End Sub

    Private Sub CodeLbl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl6.Click
        SelFunc(5)
    End Sub

    Private Sub CodeLbl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl7.Click
        SelFunc(6)
    End Sub

    Private Sub CodeLbl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl8.Click
        SelFunc(7)
    End Sub

    ''' <summary>
    ''' Closes any open reader; if none was opened or it is already closed, the call's exception is
    ''' swallowed.
    ''' </summary>
    Private Sub Wnd_POS_TksSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            DbReader.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
