' Implements a modal staff lookup dialog for the POS screens. The caller opens it through the
' ShowDialog overload, which sizes and centres it inside a given rectangle; Load then records
' every control's design geometry, wires the single entry box and runs the first query. DBOpen
' counts the matching [Staff] rows and opens a reader, DBRead pulls rows one at a time into
' StaffData, and DataView copies the first DATALINEMAX rows into the CodeLbl/NameLbl pairs. Keys
' and buttons all route through FunctionMenu, and clicking a row label calls SelFunc, which
' returns the chosen staff through Cfg.WinStr and closes with OK.
Option Explicit On
Imports System.Drawing.Drawing2D.GraphicsPath

Public Class Wnd_POS_StaffSearch
    ''' <summary>
    ''' マスター一覧のためのレコード構造
    ''' </summary>
    Public Structure StaffSearchType
        ''' <summary>
        ''' One loaded row: the code and name, each passed through SRtrim when read.
        ''' </summary>
        Public Code As String                       ' マスタコード
        Public StaffName As String                     ' マスタ名称
    End Structure

    '
    '入力用
    Dim DATALINEMAX As Integer = 8
    ''' <summary>
    ''' Bracketed so it can be spliced directly into both the COUNT and the SELECT statements built
    ''' by DBOpen.
    ''' </summary>
    Dim TABLENAME As String = "[Staff]"
    ''' <summary>
    ''' DBOpen sets 0 after opening the reader, and DBRead sets -1 when Read returns False, so every
    ''' later DBRead call does nothing until the next DBOpen.
    ''' </summary>
    Dim DBEnabled As Integer        ' 0:Enabled EOF/-1:NoEnabled EOF
    ''' <summary>
    ''' Number of the text box that last got focus, taken from its name by TextBox_GotFocus; KeyDown
    ''' uses it to decide which box Escape and F2 act on.
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' -1 after any text change handled by TextBox_Change, reset to 0 by DBOpen and Data_Init so
    ''' that the text they set or clear themselves does not count as an edit.
    ''' </summary>
    Private EditFlag As Integer
    ''' <summary>
    ''' Modifier state recorded by the previous KeyDown or KeyUp, so Shift+End is recognised because
    ''' pressing Shift first raises its own KeyDown, which sets this to 1.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    Private TxtInitialize As Integer        '起動時のフォーカス制御
    Private TxtStart As Integer             '起動時のフォーカス制御
    Private TxtEnd As Integer               '起動時のフォーカス制御
    Private TxtBeforeStr As String          '置き換えが発生する時、置き換え前の内容を記録する
    ''' <summary>
    ''' Original back colour of each entry box, indexed by its number, saved in Load so LostFocus
    ''' can undo the highlight that GotFocus applies.
    ''' </summary>
    Private wkBackColor(30) As System.Drawing.Color
    '
    Private CWidth As Integer               'Form 横
    Private CHeight As Integer              'Form 縦
    Private CObject As Object()             'Control type
    Private Cx1 As Integer()                'Control X
    Private Cx2 As Integer()                'Control X
    Private Cy1 As Integer()                'Control Y
    Private Cy2 As Integer()                'Control Y
    Private CFont As Font()                 ' Font
    Private ObjectSize As Integer

    Private Color_A As Color = Color.White      ' 新入力色
    Private Color_B As Color = Color.Black      ' 背景色

    ''' <summary>
    ''' 入力されたコード
    ''' </summary>
    Private CodeNo As String = ""                  ' Code

    ''' <summary>
    ''' Row buffer filled by DBRead; DBOpen resets only the counters, so slots at or past
    ''' StaffReadDataSize may still hold rows from an earlier query.
    ''' </summary>
    Private StaffData(300000) As StaffSearchType
    ''' <summary>
    ''' Rows actually fetched into StaffData so far, which is also the next slot DBRead writes to;
    ''' StaffDataSize is the total from COUNT(*), so this value is at most that total.
    ''' </summary>
    Private StaffReadDataSize As Long               ' 読込み済みポインター
    Private StaffDataSize As Long                   ' データー件数
    ''' <summary>
    ''' The reader stays open between DBOpen and later DBRead calls until it is exhausted,
    ''' reopened or the form closes.
    ''' </summary>
    Private DbReader As System.Data.OleDb.OleDbDataReader   'Read=True,ReadNext=False
    ''' <summary>
    ''' バーコードスキャン情報を(CR)まで蓄える
    ''' </summary>
    Private BarScanBuffer As String = ""

    ''' <summary>
    '''　ウインドウ遷移前に入力状態だったのかを保持
    ''' </summary>
    Private BeforeStatus As Integer
    ''' <summary>
    ''' ウインドウ遷移の際にして指定
    ''' </summary>
    Private BTop As Integer
    Private BLeft As Integer
    Private BWidth As Integer
    Private BHeight As Integer
    Private BWndPar As Single = 0.9         ' 画面サイズ

    ''' <summary>
    ''' Height is 90% of the given rectangle and width keeps the form's design width-to-height
    ''' ratio, centred in the rectangle; e.g. _Height 800 gives BHeight 720, a 640x480 design gives
    ''' BWidth 960, and BTop = _Top + 400 - 360 = _Top + 40. Load applies these values, so they must
    ''' be set before MyBase.ShowDialog.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
                                         ByVal _Top As Integer, ByVal _Left As Integer, _
                                         ByVal _Height As Integer, ByVal _Width As Integer, _
                                         ByVal _ColorB As Color) As System.Windows.Forms.DialogResult
        ' 大きさは指定された座標の90%で縮小して起動する
        BHeight = CInt(_Height * BWndPar)
        '幅は、ウインドウの縦横比(4:3)で保持して割り出す
        BWidth = CInt(Me.Width * (CDbl(BHeight) / Me.Height))
        '位置は、指定された座標の中央にウインドウが来るように位置を保持
        BTop = CInt(_Top + (_Height / 2) - (BHeight / 2))
        BLeft = CInt(_Left + (_Width / 2) - (BWidth / 2))
        Color_B = _ColorB
        Return MyBase.ShowDialog(Owner)
    End Function

#Region "Database"
    ''' <summary>
    ''' Reruns the search from the entry box: closes any previous reader, counts the matches, opens
    ''' a reader ordered by CODEINDEX and preloads one screen of rows. Any failure is swallowed,
    ''' leaving the counters at whatever was reached.
    ''' </summary>
    Private Sub DBOpen()
        Dim com As System.Data.OleDb.OleDbCommand
        Dim com2 As System.Data.OleDb.OleDbCommand
        Dim cnt As Long
        Dim KeyIndex As String
        Dim wkWHERE As String
        Dim ReadCode As String
        Try
            ' The reader is Nothing on the first call and already closed after it is exhausted, so
            ' the Catch absorbs both cases.
            DbReader.Close()
        Catch ex As Exception
        End Try
        StaffReadDataSize = 0       '項目数ゼロクリア
        StaffDataSize = 0           '項目数ゼロクリア
        Try

            '入力された内容から該当データーを絞込む
            wkWHERE = "[Index]<>'*'"
            ReadCode = TextBox(1).Text      '手入力バーコード対応
            ' For a scanned 13+ digit code starting with 3, characters 1 to 8 are read as a
            ' number, dropping leading zeros; e.g. "3000012345678" gives "00001234" and so
            ' ReadCode "1234". Shorter input keeps ReadCode equal to the typed text, so both
            ' parameters match the same value.
            If TextBox(1).Text.Length >= 13 Then
                If Val(TextBox(1).Text.Substring(0, 1)) = 3 Then
                    ReadCode = Val(TextBox(1).Text.Substring(1, "00000000".Length)).ToString
                End If
            End If
            If TextBox(1).Text.Length > 0 Then
                wkWHERE = Bas_900VB6ConvenienceModule.GetSQLand(wkWHERE) & "([Code]=? OR [Code]=?)"
            End If
            '該当データーが何件あるか数える
            com2 = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & wkWHERE, Bas_000Main.Db)
            ' OleDb binds ? placeholders by position, not by name, so the two values must be added
            ' in this order, and the same values are added again to the second command.
            If TextBox(1).Text.Length > 0 Then
                com2.Parameters.AddWithValue("@Code1", TextBox(1).Text)
                com2.Parameters.AddWithValue("@Code2", ReadCode)
            End If
            StaffDataSize = CType(com2.ExecuteScalar(), Long)
            'データーベース読み取り準備
            com = Bas_000Main.Db.CreateCommand()
            'キー設定
            KeyIndex = "CODEINDEX"
            '該当データーの読み取り準備
            com.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & wkWHERE & " ORDER BY [" & KeyIndex & "]"
            If TextBox(1).Text.Length > 0 Then
                com.Parameters.AddWithValue("@Code1", TextBox(1).Text)
                com.Parameters.AddWithValue("@Code2", ReadCode)
            End If
            '読み取り実行
            DbReader = com.ExecuteReader
            DBEnabled = 0
            ' Preloads one screen of rows so DataView can normally fill every label without extra
            ' reads.
            For cnt = 0 To DATALINEMAX - 1
                DBRead()
            Next
            ' A scanned code was rewritten into ReadCode, so the box is cleared for the next scan,
            ' while typed codes stay visible.
            If ReadCode <> TextBox(1).Text Then     '手入力バーコード対応
                TextBox(1).Text = ""                    'バーコードスキャナー入力ならば、クリアする
            End If
        Catch Fex As Exception      ' 初期設定エラー
        End Try
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Fetches at most one row into the next free StaffData slot and advances StaffReadDataSize; at
    ''' end of data it closes the reader and marks it spent through DBEnabled.
    ''' </summary>
    Private Sub DBRead()
        If DBEnabled = 0 Then
            Try
                If DbReader.Read Then   ' レコード有り
                    With Me.StaffData(CInt(StaffReadDataSize))
                        .Code = Bas_900VB6ConvenienceModule.SRtrim(DbReader("Code"))
                        .StaffName = Bas_900VB6ConvenienceModule.SRtrim(DbReader("Name"))
                        StaffReadDataSize = StaffReadDataSize + 1       '呼込済みポインターをインクリメント
                    End With
                Else
                    DbReader.Close()        ' 読み取り終了
                    DBEnabled = -1
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region
#Region "Grid_Menu"
    ''' <summary>
    ''' Resolve the display labels by name, e.g. index 3 gives the controls "NameLbl3" and
    ''' "CodeLbl3"; the numbering 1 to 8 matches the DATALINEMAX rows.
    ''' </summary>
    Private Function NameLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("NameLbl" & index.ToString), System.Windows.Forms.Label)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As System.Windows.Forms.Label
        Return CType(Me.Controls("CodeLbl" & index.ToString), System.Windows.Forms.Label)
    End Function

    ''' <summary>
    ''' Fills the eight label rows from StaffData, blanking rows past StaffDataSize; rows not yet
    ''' fetched are read on demand first.
    ''' </summary>
    Private Sub DataView()
        Dim Idx As Integer
        Dim LoopIdx As Long
        Try
            'ラベル表示
            If StaffDataSize > 0 Then               ' 該当データー有り
                For Idx = 1 To DATALINEMAX
                    NameLbl(Idx).Visible = True
                    ' Idx is 1-based while StaffData is 0-based, so label Idx shows StaffData(Idx
                    ' - 1).
                    If Idx - 1 < StaffDataSize Then
                        If Idx > StaffReadDataSize Then     ' はじめてのレコードなら
                            ' Calls DBRead enough times to bring the buffer up to row Idx; extra
                            ' calls after end of data do nothing because DBEnabled is then -1.
                            For LoopIdx = StaffReadDataSize To Idx
                                DBRead()
                            Next
                        End If
                        CodeLbl(Idx).Text = StaffData(Idx - 1).Code
                        NameLbl(Idx).Text = StaffData(Idx - 1).StaffName
                    Else
                        NameLbl(Idx).Text = ""
                        CodeLbl(Idx).Text = ""
                    End If
                Next
            Else
                For Idx = 1 To DATALINEMAX
                    NameLbl(Idx).Text = ""
                    CodeLbl(Idx).Text = ""
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "ユーティリティー"
    'キー入力
    Private Sub Wnd_POS_StaffSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Set to -1 by the F4 and Shift+End branches so that all modifier flags are cleared after
        ' them instead of recorded.
        Dim KeyProcFlag As Integer
        KeyProcFlag = 0
        Select Case e.KeyCode
            Case Keys.Escape
                ' Restores the text saved by TextBox_GotFocus when the box was entered, with the
                ' caret placed at the end.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            Case Keys.Up
            Case Keys.Down
                ' Down, Enter and F7 all rerun the search through FunctionMenu(90).
                FunctionMenu(90)
            Case Keys.Enter
                FunctionMenu(90)
            Case Keys.PageUp
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            Case Keys.F2
                ' Toggles between selecting the whole entry and collapsing the selection to the
                ' end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(90)
            Case Keys.F9
                ' Ctrl+Shift+F9 only re-centres the window; plain F9 closes the dialog with
                ' Cancel.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    ' シフト+ウインドウキー操作(ウインドウを中央に移動)
                    Bas_900VB6ConvenienceModule.WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                KeyProcFlag = -1
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    KeyProcFlag = -1
                End If
            Case Else
        End Select
        If KeyProcFlag = 0 Then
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
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If
    End Sub
    'カーソル入力
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
    'カーサー移動
    Private Sub Wnd_POS_StaffSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'KeyPressで(enter(CR)、またはescキーの入力を無効にする
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True
    End Sub
    'シフトキーフラグをオフにする
    Private Sub Wnd_POS_StaffSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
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
    'フォームイベント
    Private Sub Wnd_POS_StaffSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim obj As Control
        Dim index As Integer
        Dim TxtIdx As Integer

        ' Wnd_POS_StaffSearch_KeyDownで(enter(CR)、またはescキーを検出できるようにする
        Try
            ' Title, icon and back colour are set before the layout snapshot below.
            Me.Text = "miniPOS for " & APPNAME & " 6.041"
            'Form Variable Initialize 
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.Icon = Bas_010OEM.ProductMode_SetIcon()
            '
            Me.BackColor = Color_B

            '初期化サイズの設定(フォームの拡大縮小用）	
            CWidth = Me.Width           'Form 横
            CHeight = Me.Height         'Form 縦
            ObjectSize = Me.Controls.Count
            ' ReDim gives ObjectSize + 1 slots, one more than the number of controls stored.
            ReDim CObject(ObjectSize)
            ReDim Cx1(ObjectSize)
            ReDim Cx2(ObjectSize)
            ReDim Cy1(ObjectSize)
            ReDim Cy2(ObjectSize)
            ReDim CFont(ObjectSize)

            index = 0
            Try
                'コントロール名称の設定 
                For Each obj In Me.Controls
                    'Get X,Y,W,H
                    CObject(index) = obj
                    Try
                        Cx1(index) = obj.Left
                        Cy1(index) = obj.Top
                        Cx2(index) = obj.Width
                        Cy2(index) = obj.Height
                        CFont(index) = obj.Font
                    Catch
                    End Try
                    ' Color FIlter
                    If TypeOf obj Is Label Then
                        ' Labels whose names start with L, NAME or CODE are recoloured according
                        ' to Cfg.PosWndColorFilter: gray when it is 0, white otherwise.
                        If StrConv(obj.Name.Substring(0, 1), vbUpperCase) = "L" Or _
                            StrConv(obj.Name.Substring(0, 4), vbUpperCase) = "NAME" Or _
                            StrConv(obj.Name.Substring(0, 4), vbUpperCase) = "CODE" Then
                            If Cfg.PosWndColorFilter = 0 Then
                                obj.ForeColor = Color.Gray
                            Else
                                obj.ForeColor = Color.White
                            End If
                        End If
                    End If

                    index = index + 1
                Next
            Catch ex As Exception
                If System.Diagnostics.Debugger.IsAttached Then Stop
            End Try
            'ボーダー無しでリサイズ可能 
            Me.SetStyle(ControlStyles.ResizeRedraw, True)

            '
            Bas_000Main.WndButtonPOSInitialize(Me, 1)
            '
            Me.Location = New Point(BLeft, BTop)                            '中央配置
            Me.Size = New Size(BWidth, BHeight)                             ' 縮小して起動
            '表示下位を設定
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            Bas_900VB6ConvenienceModule.SetWndTabs(Me)
            ' Handlers are attached before Data_Init and DBOpen, so the text changes those make
            ' run TextBox_Change and are then reset through EditFlag.
            For TxtIdx = TxtStart To TxtEnd
                AddHandler TextBox(TxtIdx).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(TxtIdx).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(TxtIdx).LostFocus, AddressOf TextBox_LostFocus
                wkBackColor(TxtIdx) = TextBox(TxtIdx).BackColor
                TextBox(TxtIdx).Text = ""
                TextBox_ChangeSub(TxtIdx)
            Next

            Data_Init()
            ' DBOpen must run before DataView, which relies on StaffDataSize and the rows already
            ' buffered.
            DBOpen()                                'データーベース読み込み
            DataView()                              'データーベース読み込み
            WindowExitDisable(Me)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' KeyPreview is set so the form's KeyDown sees keys before the focused text box;
            ' setting ActiveControl last fires GotFocus, which highlights the box and saves its
            ' text for Escape.
            Me.KeyPreview = True
            Me.ActiveControl = TextBox(TxtInitialize)
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub
#End Region
#Region "初期化"
    'カーサー移動
    Private Sub Data_Init()
        ' Clearing the box raises TextBox_Change, which sets EditFlag to -1, so EditFlag is set
        ' back to 0 afterwards.
        Try
            TextBox(1).Text = ""
            EditFlag = 0
        Catch ex As Exception
        End Try
        EditFlag = 0
    End Sub
#End Region
#Region "ボタン制御"

#Region "ボタンイベントハンドラー"

    '==================================================================================================
    '   ボタン
    '==================================================================================================

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Button numbers do not follow the codes they send; the routing from buttons to
        ' FunctionMenu codes is fixed by these handlers.
        FunctionMenu(90)         '検索
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(99)         '戻る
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
        FunctionMenu(11)        'クリア
    End Sub
    ''' <summary>
    ''' Central action dispatcher: 0 to 9 append a digit to the entry, 11 clears it, 90 reruns the
    ''' search and refreshes the labels, and 99 closes the dialog with Cancel. Other codes do
    ''' nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 0 To 9
                TextBox(1).Text = TextBox(1).Text & Index.ToString
                TextBox(1).Focus()
            Case 11                         'CLEAR
                TextBox(1).Text = ""
                TextBox(1).Focus()
            Case 90                         'F7:検索
                DBOpen()
                DataView()                              'データーベース読み込み
                TextBox(1).Focus()
            Case 99                         'F9:戻る
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

        End Select

    End Sub

    ''' <summary>
    ''' Resolves an entry box by name, e.g. 1 gives "TextBox1"; the handlers below rely on this
    ''' naming to parse the index back.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Return CType(Me.Controls("TextBox" & index.ToString), System.Windows.Forms.TextBox)
    End Function

#End Region

#End Region

#Region "テキストボックス制御"

#Region "テキストボックスイベントハンドラー"

    ''' <summary>
    ''' Parses the number from the sender's name, e.g. "TextBox1" gives 1. The text is saved for
    ''' Escape only when focus comes from a different box, so the Focus calls in FunctionMenu do not
    ''' overwrite the saved text.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim indexStr As String
        Dim index As Integer

        indexStr = CType(sender, TextBox).Name
        indexStr = indexStr.Substring("TextBox".Length, indexStr.Length - "TextBox".Length)
        index = CInt(indexStr)


        Try
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True
            If St <> index Then
                TxtBeforeStr = TextBox(index).Text
            End If
            TextBox(index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(index).SelectAll()
            St = index
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Records that the user changed the text; the Select has no cases and TextBox_ChangeSub has an
    ''' empty body, so setting EditFlag to -1 is the only effect.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim indexStr As String
        Dim index As Integer

        indexStr = CType(sender, TextBox).Name
        indexStr = indexStr.Substring("TextBox".Length, indexStr.Length - "TextBox".Length)
        index = CInt(indexStr)

        Try
            Select Case index
                Case Else
            End Select
            TextBox_ChangeSub(index)                '
            EditFlag = -1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 入力ＷＲＫ変換２
    ''' </summary>
    ''' <param name="Index">項目番号</param>
    ''' <remarks></remarks>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
    End Sub
    ''' <summary>
    ''' Undoes the highlight using the colour saved in Load and removes the box from the tab order
    ''' again.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim indexStr As String
        Dim index As Integer

        indexStr = CType(sender, TextBox).Name
        indexStr = indexStr.Substring("TextBox".Length, indexStr.Length - "TextBox".Length)
        index = CInt(indexStr)

        TextBox(index).BackColor = wkBackColor(index)
        TextBox(index).TabStop = False
    End Sub
    'フォームイベント
    Private Sub Wnd_POS_StaffSearch_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' 大きさが前回と同じなら配置し直さない（配置し直すと再描画が続き、描画が止まらない）
        If Me.Size = DrawnSize Then Exit Sub
        DrawnSize = Me.Size
        DrawControlsForm()
    End Sub

    Private DrawnSize As Size                           '前回配置したときの画面の大きさ
    ''' <summary>
    ''' Scales every control from the design snapshot: positions and sizes stretch separately by
    ''' width and height, while fonts use the smaller ratio so text still fits. E.g. an 800x600
    ''' design shown at 960x540 gives R1 1.2, R2 0.9 and R 0.9, so a control at x 100 with width 200
    ''' moves to 120 with width 240, and a 12pt font becomes 10.8pt.
    ''' </summary>
    Private Sub DrawControlsForm()
        Dim R1 As Single
        Dim R2 As Single
        Dim R As Single
        Dim Idx As Integer
        Dim G1 As Integer
        Dim G2 As Integer
        Dim G3 As Integer
        Dim G4 As Integer
        Dim wkFont As Font
        Dim Radius As Integer
        Dim Gpath As System.Drawing.Drawing2D.GraphicsPath
        R1 = Me.Width / CWidth
        R2 = Me.Height / CHeight

        If R1 > R2 Then R = R2 Else R = R1
        For Idx = 0 To ObjectSize - 1
            Try
                '  '=== Control positioning and resize
                G1 = CInt(Cx1(Idx) * R1)
                G2 = CInt(Cx2(Idx) * R1)
                G3 = CInt(Cy1(Idx) * R2)
                G4 = CInt(Cy2(Idx) * R2)
                wkFont = New Font(CFont(Idx).Name, CFont(Idx).Size * R)

                CObject(Idx).Left = G1
                CObject(Idx).Top = G3
                CObject(Idx).Width = G2
                CObject(Idx).Height = G4
                Try
                    Dim OldFont As Font = CObject(Idx).Font
                    CObject(Idx).font = wkFont
                    ' The font from the snapshot is kept because every later resize builds new
                    ' fonts from it; only the fonts created on earlier resizes are disposed.
                    If OldFont IsNot CFont(Idx) Then OldFont.Dispose()
                Catch
                End Try
                If TypeOf CObject(Idx) Is Button Then
                    '2015/11/20
                    'ボタンの形状を丸くする
                    Radius = 20 ' 丸みの半径
                    Gpath = New System.Drawing.Drawing2D.GraphicsPath()
                    Gpath.StartFigure()
                    '上の線
                    Gpath.AddArc(New Rectangle(0, 0, Radius, Radius), 180, 90)
                    Gpath.AddLine(Radius, 0, CObject(Idx).Width - Radius, 0)
                    '右上の角
                    Gpath.AddArc(New Rectangle(CObject(Idx).Width - Radius, 0, Radius, Radius), -90, 90)
                    '右の辺、右下の角、下の辺
                    Gpath.AddLine(CObject(Idx).Width, Radius, CObject(Idx).Width, CObject(Idx).Height - Radius)
                    Gpath.AddArc(New Rectangle(CObject(Idx).Width - Radius, CObject(Idx).Height - Radius, Radius, Radius), 0, 90)
                    Gpath.AddLine(CObject(Idx).Width - Radius, CObject(Idx).Height, Radius, CObject(Idx).Height)
                    '左下の角
                    Gpath.AddArc(New Rectangle(0, CObject(Idx).Height - Radius, Radius, Radius), 90, 90)
                    Gpath.CloseFigure()
                    ' The new region is assigned before the path and the old region are disposed.
                    Dim OldRegion As Region = CObject(Idx).Region
                    CObject(Idx).Region = New Region(Gpath)
                    Gpath.Dispose()
                    If OldRegion IsNot Nothing Then OldRegion.Dispose()
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region

#Region "ユーティリティー"

#End Region

#End Region
    ''' <summary>
    ''' n is the zero-based row under the clicked label. Rows not yet fetched are ignored, because
    ''' their StaffData slots may hold a previous query's data. A staff member that fails
    ''' Staff_ChkEnabled leaves the dialog open; otherwise the index and code go back through
    ''' Cfg.WinStr(1) and (2) with an OK result.
    ''' </summary>
    Private Sub SelFunc(ByVal n As Integer)
        If n >= StaffReadDataSize Then Exit Sub
        If Bas_200MDB.Staff_ChkEnabled(StaffData(n).Code) Then
            Cfg.WinStr(1) = Bas_200MDB.Staff_GetIndex(StaffData(n).Code)
            Cfg.WinStr(2) = StaffData(n).Code
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each NameLbl and CodeLbl click handler passes its label number minus one, matching
    ''' DataView's Idx - 1 mapping.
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
    ''' Releases a reader that is still open if the dialog closes before all rows were read; the
    ''' Catch covers a reader that is Nothing or already closed.
    ''' </summary>
    Private Sub Wnd_POS_StaffSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            DbReader.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
