' Shows a list of backup copies of the SYREBEX.MDB database and restores the one whose number the
' user types. ShowDialog copies the caller's three parallel arrays, sorts them by the
' folder-number key in descending order, and fills the ListView before the form opens. Load then
' wires TextBox1 to the shared focus and change handlers and seeds it with "1". F7 or Button1
' sends that number through FunctionMenu to ExecuteRestore, which sets DialogResult to OK only
' when the restore succeeds. Esc, F9 or Button2 cancel.
Imports VB = Microsoft.VisualBasic
Public Class Wnd_BackUp3
#Region "メンバー変数"
    Private St As Integer
    Private EditFlag As Integer
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    Private TxtInitialize As Integer
    Private TxtStart As Integer
    Private TxtEnd As Integer
    Private TxtBeforeStr As String
    Private wkBackColor As Color
    ''' <summary>
    ''' _NStr, _NFStr and _NtStr are kept in step by index: the backup folder path, the sort key
    ''' shown as the folder number, and the backup date text. Each holds indices 0 to 100.
    ''' </summary>
    Private _NStr(100) As String
    Private _NFStr(100) As String
    Private _NtStr(100) As String
    Private _NStrSize As Integer
#End Region
    ''' <summary>
    ''' The arrays are copied before sorting, so the caller's arrays keep their order. The function
    ''' returns the base ShowDialog result: OK after a successful restore, Cancel when the form is
    ''' closed.
    ''' </summary>
    Public Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal NStr() As String, ByVal NFStr() As String, ByVal NtStr() As String, ByVal NStrSize As Integer)
        Dim W As Short

        For W = 0 To NStrSize - 1
            _NStr(W) = NStr(W)
            _NFStr(W) = NFStr(W)
            _NtStr(W) = NtStr(W)
        Next
        _NStrSize = NStrSize

        ' A single entry is already in order, and SortData also needs L < R to make sense.
        If _NStrSize > 1 Then '２件以上なら降順にＳｏｒｔする。
            SortData(0, _NStrSize - 1) '並べ替えのメインモジュールを呼び出し。
        End If

        ListView1.Columns.Clear()
        ListView1.FullRowSelect = True
        ListView1.GridLines = True
        ListView1.Sorting = SortOrder.None
        ListView1.View = View.Details
        ListView1.Font = New Font(Cfg.PrnGothicFontName, 12)
        ListView1.Columns.Add("", 30, HorizontalAlignment.Left)
        ListView1.Columns.Add("番号", 50, HorizontalAlignment.Right)
        ListView1.Columns.Add("バックアップ日時", 450, HorizontalAlignment.Left)
        ListView1.Columns.Add("(ﾌｫﾙﾀﾞNo)", 100, HorizontalAlignment.Right)
        ListView1.Items.Clear()

        ' The number column shows W+1, which is the 1-based number the user types into TextBox1.
        ' FunctionMenu and TextBox_Change subtract 1 to get back to the array index.
        For W = 0 To _NStrSize - 1
            ListView1.Items.Add("")
            ListView1.Items(W).SubItems.Add((W + 1).ToString)
            ListView1.Items(W).SubItems.Add(_NtStr(W))
            ListView1.Items(W).SubItems.Add(_NFStr(W))
        Next
        Return MyBase.ShowDialog(Owner)
    End Function
    ''' <summary>
    ''' Quicksort on _NFStr, compared as strings, so "10" sorts below "9". The same swaps are
    ''' applied to all three arrays to keep them aligned. For keys 3,1,2 the pivot is "1": one swap
    ''' gives 3,2,1, and the left part (0,1) then recurses with no further change.
    ''' </summary>
    Private Sub SortData(ByVal L As Long, ByVal R As Long)
        '　概要：データを並べ替える
        '　戻値：なし
        '　備考：
        '　　テーブルを降順にソートする。
        '　　ソートアルゴリズムは簡易にクイックソートを採用。
        '　　引数の L:開始位置, R:終了位置 である。また、_NFStr にはSortKey が入っている。
        Try
            Dim I As Long, J As Long
            Dim V1 As String
            Dim TZ As String

            V1 = _NFStr((L + R) \ 2)
            I = L : J = R

            Do
                ' Using > and < against the pivot, rather than >= and <=, makes the scans stop on
                ' keys equal to it, so neither index runs past the pivot's slot.
                Do While _NFStr(I) > V1 : I = I + 1 : Loop
                Do While _NFStr(J) < V1 : J = J - 1 : Loop

                If I >= J Then Exit Do
                TZ = _NStr(I) : _NStr(I) = _NStr(J) : _NStr(J) = TZ
                TZ = _NtStr(I) : _NtStr(I) = _NtStr(J) : _NtStr(J) = TZ
                TZ = _NFStr(I) : _NFStr(I) = _NFStr(J) : _NFStr(J) = TZ
                I = I + 1
                J = J - 1
            Loop

            If L < I - 1 Then SortData(L, I - 1)
            If R > J + 1 Then SortData(J + 1, R)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_BackUp3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Call FunctionMenu(2) '閉じるを実行する
            Case Keys.Up
                St = Bas_900VB6ConvenienceModule.CursorMove(St, 1, TxtStart, TxtEnd) 'カーソル上へ
                TextBox(St).Focus()
            Case Keys.Down
                St = Bas_900VB6ConvenienceModule.CursorMove(St, 0, TxtStart, TxtEnd) 'カーソル下へ
                TextBox(St).Focus()
            Case Keys.Enter
                ' Key_Shift still holds the state from the previous key event, because it is only
                ' refreshed at the end of this handler. When Shift is held, its own KeyDown sets
                ' Key_Shift to 1, so Shift+Enter moves up like the Up key.
                St = Bas_900VB6ConvenienceModule.CursorMove(St, Key_Shift, TxtStart, TxtEnd) 'Enterキーは下と同じ
                TextBox(St).Focus()
            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F2
                ' F2 toggles between selecting the whole text and placing the caret after the last
                ' character.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = VB.Len(TextBox(St).Text)
                End If
            Case Keys.F7
                Call FunctionMenu(1) '実行
            Case Keys.F9
                ' Only Ctrl+Shift+F9 recenters the window. F9 on its own closes the form.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Bas_900VB6ConvenienceModule.WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2) '閉じるを実行する
                End If
            Case Keys.F4
            Case Keys.End
                If Key_Shift = 1 Then
                    Call FunctionMenu(3) 'バックアップ設定画面を実行
                    TextBox(St).Focus()
                End If
        End Select
        ' The modifier flags are refreshed after the key is handled, so Enter and End read the
        ' modifier state from the previous key event.
        Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
        Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
    End Sub

    Private Sub Wnd_BackUp3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'ビープ音を消す
        If e.KeyChar = vbCr Then e.Handled = True
        'beep音を消す。（Escキーを押すとbeep音が出る）
        If e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub Wnd_BackUp3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
            '申し訳ありませんが、処理を継続できません。終了します。
        End Try
    End Sub

    Private Sub Wnd_BackUp3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()
            ' TxtStart and TxtEnd are both 1, so TextBox1 is the only box that gets the generic
            ' handlers and that the cursor keys move between.
            TxtStart = 1 '開始インデックスを設定
            TxtEnd = 1 '終了インデックスを設定
            TxtInitialize = 1 '初期インデックスを設定

            SetWndTabs(Me)

            '   --------------- Generic Process ---------------
            For W = TxtStart To TxtEnd
                ' TextBox(W) finds the control by its name, "TextBox" plus the index.
                AddHandler TextBox(W).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(W).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(W).TextChanged, AddressOf TextBox_Change
            Next
            WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)

            ' Data_Init runs after the TextChanged handler is attached. Setting "1" there fires
            ' TextBox_Change, so Label3 shows the first backup's date as soon as the form opens.
            Call Data_Init()

            Me.Cursor = Cursors.Default
            ' KeyPreview makes the form's key handlers receive keys before the focused text box
            ' does.
            KeyPreview = True
            ' フォーカスの設定
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            'エラー
        End Try
    End Sub
    Private Sub Data_Init()
        TextBox(1).Text = "1" 'DB保存ドライブNo
        TextBox1.ReadOnly = False '復元するフォルダ指定
        Panel1.Visible = False '処理中パネル
    End Sub
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1 '復元起動
                ' Val reads the leading number in the text and gives 0 for text that is not
                ' numeric. "2" therefore gives index 1, while an empty box gives -1 and falls to
                ' the "enter a valid number" message.
                Dim tNo As Integer = CInt(Val(TextBox(1).Text) - 1) '取り出し番号

                If tNo >= 0 And tNo < _NStrSize Then
                    ' The restore goes ahead only when the message box returns 64. Any other
                    ' return leaves the form open and changes nothing.
                    If Bas_801SX_MsgboXBas.SX_Msgbox(_NStr(tNo) & "バックアップから復元を試みます", 4, APPNAME) = 64 Then
                        If ExecuteRestore(tNo) = 0 Then '復元実行
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        Else
                            Bas_801SX_MsgboXBas.SX_Msgbox("復元に失敗しました。他の番号で試みてください", 8, APPNAME)
                            TextBox(1).Focus()
                        End If
                    End If
                Else
                    Bas_801SX_MsgboXBas.SX_Msgbox("有効な番号を入力して下さい", 8, APPNAME)
                    TextBox(1).Focus()
                End If
            Case 2 '画面クローズ
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' DirectCast yields Nothing when no control has that name.
        Return DirectCast(Controls("TextBox" & index.ToString), TextBox)
    End Function
    ' --- TEXTBOXフォーカスイベント関連処理 ---
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' The index comes from the control's name suffix: "TextBox1" gives 1. St keeps this index
        ' so KeyDown knows which box to act on.
        Dim Index As Integer = CInt(DirectCast(sender, TextBox).Name.Substring("TextBox".Length))
        Try
            TxtBeforeStr = TextBox(Index).Text '変更前の値
            TextBox(Index).TabIndex = 0 'タブは使えるようにする
            TextBox(Index).TabStop = True 'タブは使えるようにする
            TextBox(Index).SelectAll()
            St = Index '選択されたTEXTBOXのインデックスを保持しておく
        Catch ex As Exception
        End Try
    End Sub
    ' --- TEXTBOXロストフォーカスイベント関連処理 ---
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer = CInt(DirectCast(sender, TextBox).Name.Substring("TextBox".Length))
        TextBox(Index).TabStop = False 'タブは止める*******1/08
    End Sub
    '   --------------- Generic Process ---------------
    ' --- TEXTBOXのテキスト変更イベント関連処理 ---
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer = CInt(DirectCast(sender, TextBox).Name.Substring("TextBox".Length))
        Try
            Select Case Index
                Case 1
                    Dim tNo As Integer = CInt(Val(TextBox(Index).Text) - 1) '取り出し番号
                    ' Any number outside 1 to _NStrSize clears the label instead of showing a
                    ' date.
                    If tNo >= 0 And tNo < _NStrSize Then
                        Label3.Text = "( " & _NtStr(tNo) & " に自動バックアップしたデータベース)"
                    Else
                        Label3.Text = ""
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    Private Function ExecuteRestore(ByVal N As Integer) As Integer
        Dim WkStr As String
        Dim Jet As JRO.JetEngine, Rtn As Integer
        Jet = New JRO.JetEngine

        Dim vCn = New System.Data.OleDb.OleDbConnection

        ' Refresh and DoEvents let the "processing" panel paint before the blocking file work
        ' starts.
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        '-1:失敗 0:成功
        ExecuteRestore = -1

        ' Each _NStr entry is a folder, and the backup file inside it is expected to have the same
        ' name as the live database.
        WkStr = _NStr(N) & "\SYREBEX.MDB"

        If LenDir(WkStr) Then
            Rtn = 0
            Try
                ' The connection is opened and closed only as a test that the backup file can be
                ' read. If the test fails, Rtn stays -1 and the live database files are not
                ' touched.
                vCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source =""" & WkStr & """;"
                vCn.Open()
                vCn.Close()
                vCn.Dispose()
            Catch ex As Exception
                Rtn = -1
            End Try

            If Rtn = 0 Then
                '既存のバックアップを削除する
                Bas_900VB6ConvenienceModule.Kill(Cfg.DataPath & "SYREBEX.MDBBAK")
                '既存のファイルをバックアップする
                Bas_900VB6ConvenienceModule.FileCopy(Cfg.DataPath & "SYREBEX.MDB", Cfg.DataPath & "SYREBEX.MDBBAK")
                ' CompactDatabase will not write over an existing file, so the live database is
                ' removed first. From here until compaction succeeds, SYREBEX.MDBBAK holds the only
                ' copy of the current data, and a failed compaction copies it back to SYREBEX.MDB with
                ' the result still -1.
                Bas_900VB6ConvenienceModule.Kill(Cfg.DataPath & "SYREBEX.MDB")
                '復元＝バックアップフォルダのファイルを現在のDBフォルダにコピー
                Try
                    ' Compacting from the backup path to the live path both copies the backup and
                    ' writes a compacted database in its place. The result becomes 0 only if this
                    ' call succeeds.
                    Jet.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0; Data Source =" & WkStr, "Provider=Microsoft.Jet.OLEDB.4.0; Data Source =" & Cfg.DataPath & "SYREBEX.MDB")
                    ExecuteRestore = 0
                Catch ex As Exception
                    '失敗時は退避したファイルを戻す
                    Bas_900VB6ConvenienceModule.Kill(Cfg.DataPath & "SYREBEX.MDB")
                    Bas_900VB6ConvenienceModule.FileCopy(Cfg.DataPath & "SYREBEX.MDBBAK", Cfg.DataPath & "SYREBEX.MDB")
                End Try
            End If
        End If
        ' The function has no early return, so the panel is hidden on every path, whether the
        ' restore succeeded or failed.
        Panel1.Visible = False
    End Function
End Class
