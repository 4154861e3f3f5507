''' <summary>
''' A modal keypad dialog that looks up items in the [Item] table by code and shows up to eight
''' matches as clickable code and name label pairs. The ShowDialog overload works out a size and
''' position from the caller's rectangle, Load applies them, and Load also records each control's
''' design bounds and font so that Paint can rescale them through DrawControlsForm. Enter, Down, F7
''' and Button1 run DBOpen, which counts the matches, opens a reader and buffers the first rows into
''' ItemData, and then DataView copies the buffered rows onto the labels. Clicking a row calls
''' SelFunc, which writes the item's index and code into Cfg.WinStr and closes with OK; F9 and
''' Button2 close with Cancel.
''' </summary>
Public Class Wnd_POS_ItemSearch

    '----------------------------------------------------------------------<<<<<<
    Dim DATALINEMAX As Integer = 8

    Dim TABLENAME As String = "[Item]"

    ''' <summary>
    ''' 0 while DbReader may still have rows; -1 once the reader is exhausted or the form has
    ''' closed, after which DBRead does nothing.
    ''' </summary>
    Dim DBEnabled As Integer

    ''' <summary>
    ''' Holds 0 until a text box first gets focus; Escape and F2 act on TextBox(St).
    ''' </summary>
    Dim St As Integer                              'アクティブTEXTBOX

    '基本フォーム処理のための領域

    Dim EditFlag As Integer                        'データ編集中

    ''' <summary>
    ''' Set from the modifier bits in KeyDown and KeyUp; Shift+End works because the Shift key's own
    ''' KeyDown sets this before the End key arrives.
    ''' </summary>
    Dim Key_Shift As Integer                       'Shiftキーのみ押下
    Dim Key_Alt As Integer                         'Altキーのみ押下
    Dim Key_Ctrl As Integer                        'Ctrlキーのみ押下

    Dim TxtInitialize As Integer
    ''' <summary>
    ''' TxtStart and TxtEnd bound the TextBoxN range wired up in Load; both are set to 1, so PageUp
    ''' and PageDown both focus TextBox1.
    ''' </summary>
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String                     '修正前ＴＥＸＴ

    ''' <summary>
    ''' Background color of each text box captured in Load and restored on LostFocus after the
    ''' GotFocus highlight; it holds indexes 0 to 30.
    ''' </summary>
    Dim wkBackColor(30) As Color                   'BackColor保存領域

    ''' <summary>
    ''' Design size captured in Load before resizing; DrawControlsForm divides the current size by
    ''' these values.
    ''' </summary>
    Dim CWidth As Integer
    Dim CHeight As Integer

    ''' <summary>
    ''' CObject and Cx1..CFont are parallel arrays indexed by position in Me.Controls: left, width,
    ''' top and height plus the design font. CObject is typed Object, so DrawControlsForm sets its
    ''' members through late binding.
    ''' </summary>
    Dim CObject() As Object

    Dim Cx1() As Integer
    Dim Cx2() As Integer
    Dim Cy1() As Integer
    Dim Cy2() As Integer
    Dim CFont() As Font
    Dim ObjectSize As Integer

    Dim Color_A As Color = Color.White
    Dim Color_B As Color = Color.Black

    '基本フォーム処理のための領域

    Structure ItemSearchType

        ''' <summary>
        ''' One buffered result row: Code from the Code column and ItemName from the ShortName
        ''' column, both passed through SRtrim.
        ''' </summary>
        Dim Code As String
        Dim ItemName As String

    End Structure

    Dim CodeNo As String = ""

    ''' <summary>
    ''' Result buffer with slots 0 to 300000, refilled from slot 0 on each DBOpen; DBRead writes at
    ''' ItemReadDataSize.
    ''' </summary>
    Dim ItemData(300000) As ItemSearchType

    ''' <summary>
    ''' Number of rows copied into ItemData so far, while ItemDataSize holds the COUNT(*) of
    ''' matches; DataView uses the count to choose which rows show and the read number to decide
    ''' whether to fetch more.
    ''' </summary>
    Dim ItemReadDataSize As Long
    Dim ItemDataSize As Long

    Dim DbReader As OleDb.OleDbDataReader

    Dim BarScanBuffer As String = ""
    Dim BeforeStatus As Integer

    ''' <summary>
    ''' Dialog bounds worked out by the ShowDialog overload and applied in Load; BWndPar is the
    ''' fraction of the caller's height to use.
    ''' </summary>
    Dim BTop As Integer
    Dim BLeft As Integer
    Dim BWidth As Integer
    Dim BHeight As Integer
    Dim BWndPar As Single = 0.9

    ''' <summary>
    ''' Makes the dialog 90% of the caller's height, keeps the form's design aspect ratio and
    ''' centers it. Example: _Height 800 gives BHeight 720; with a 1024x768 form BWidth is
    ''' 1024*720/768 = 960; BTop = _Top + 400 - 360 = _Top + 40.
    ''' </summary>
    Overloads Function ShowDialog(Owner As System.Windows.Forms.IWin32Window, _Top As Integer, _Left As Integer, _Height As Integer, _Width As Integer, _ColorB As System.Drawing.Color) As System.Windows.Forms.DialogResult

        BHeight = _Height * BWndPar
        BWidth = Me.Width * (BHeight / Me.Height)

        BTop = _Top + (_Height / 2) - (BHeight / 2)
        BLeft = _Left + (_Width / 2) - (BWidth / 2)

        Color_B = _ColorB

        ' The base ShowDialog raises Load, which reads BLeft, BTop, BWidth, BHeight and Color_B,
        ' so they are set first.
        Return ShowDialog(Owner)

    End Function


    ''' <summary>
    ''' Runs one search from the TextBox1 text: it counts the matches, opens a reader ordered by
    ''' CODEINDEX and reads the first DATALINEMAX rows into ItemData.
    ''' </summary>
    Private Sub DBOpen()
        Dim _cmdRD As OleDb.OleDbCommand
        Dim _CountCmd As OleDb.OleDbCommand
        Dim _i As Long
        Dim _IndexFieldName As String
        Dim _SelectSQL As String

        Try
            ' Closes the reader left from the previous search; on the first call DbReader is
            ' Nothing and the exception is swallowed.
            DbReader.Close()
        Catch ex As Exception

        End Try

        ' Resetting the counters makes the buffer refill from slot 0, so old rows are overwritten
        ' rather than appended to.
        ItemReadDataSize = 0
        ItemDataSize = 0

        ' Any database error ends the search silently, leaving the counters at whatever they
        ' reached, 0 if the count itself failed.
        Try

            'SQL文の作成
            _SelectSQL = "[Index]<>'*'"

            ' Input of 13 or more characters that starts with 2 also searches on the 8 characters
            ' after that digit as a number. Example: "2012345678901" gives "01234567", which Val
            ' turns into 1234567, so _Yz is "1234567".
            Dim _Yz As String = TextBox(1).Text
            If TextBox(1).Text.Length >= 13 Then
                If Val(TextBox(1).Text.Substring(0, 1)) = 2 Then
                    _Yz = CDbl(Val(TextBox(1).Text.Substring(1, "00000000".Length))).ToString
                End If
            End If

            ' With an empty box only the base filter applies, so every row whose Index is not '*'
            ' is counted and listed in CODEINDEX order.
            If TextBox(1).Text.Length > 0 Then

                ' The first placeholder compares Code with the typed text and the second with _Yz;
                ' for ordinary input both hold the same value.
                _SelectSQL = GetSQLand(_SelectSQL) & "([Code]=? OR [Code]=?)"

            End If

            ' The count comes first so that DataView knows how many rows exist before they are
            ' read.
            _CountCmd = New OleDb.OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & _SelectSQL, Db)
            If TextBox(1).Text.Length > 0 Then
                ' OleDb fills ? placeholders by position, not by name, so the order of these
                ' AddWithValue calls must match the SQL; each command gets its own parameters.
                _CountCmd.Parameters.AddWithValue("@Code1", TextBox(1).Text)
                _CountCmd.Parameters.AddWithValue("@Code2", _Yz)
            End If
            ItemDataSize = _CountCmd.ExecuteScalar

            'SQL文の作成
            _cmdRD = Db.CreateCommand
            _IndexFieldName = "CODEINDEX"
            _cmdRD.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & _SelectSQL & " ORDER BY [" & _IndexFieldName & "]"
            If TextBox(1).Text.Length > 0 Then
                _cmdRD.Parameters.AddWithValue("@Code1", TextBox(1).Text)
                _cmdRD.Parameters.AddWithValue("@Code2", _Yz)
            End If
            ' The reader stays open after this method returns so that DBRead can keep pulling rows
            ' later.
            DbReader = _cmdRD.ExecuteReader()

            DBEnabled = 0

            ' Preloads the visible rows; once the reader runs out, DBRead sets DBEnabled to -1 and
            ' the remaining calls do nothing.
            For _i = 0 To DATALINEMAX - 1
                Call DBRead()
            Next

            ' When the 13-digit conversion changed the value, the box is emptied so the next entry
            ' starts fresh; after "2012345678901" it is cleared, while a plain typed code stays.
            If _Yz <> TextBox(1).Text Then
                TextBox(1).Text = ""
            End If

        Catch ex As Exception

        End Try

        ' Clears the edit mark that TextBox_Change sets to -1.
        EditFlag = 0

    End Sub

    ''' <summary>
    ''' Appends the next reader row at ItemReadDataSize; when Read returns False it closes the
    ''' reader and sets DBEnabled to -1 so that later calls are no-ops. Errors are swallowed and the
    ''' counter stays unchanged.
    ''' </summary>
    Private Sub DBRead()
        If (DBEnabled = 0) Then
            Try
                If (DbReader.Read()) Then

                    With ItemData(ItemReadDataSize)

                        .Code = SRtrim(DbReader.Item("Code"))
                        .ItemName = SRtrim(DbReader.Item("ShortName"))

                    End With

                    ItemReadDataSize = ItemReadDataSize + 1
                Else
                    Call DbReader.Close()
                    DBEnabled = -1
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Function NameLbl(ByVal index As Integer) As Label
        Return DirectCast(Me.Controls("NameLbl" & index.ToString()), Label)
    End Function

    Private Function CodeLbl(ByVal index As Integer) As Label
        Return DirectCast(Me.Controls("CodeLbl" & index.ToString()), Label)
    End Function

    ''' <summary>
    ''' Row k (1-based) shows ItemData(k-1) when k-1 &lt; ItemDataSize and is blanked otherwise.
    ''' Example: with 3 matches rows 1 to 3 are filled and rows 4 to 8 are cleared.
    ''' </summary>
    Private Sub DataView()
        Dim _index As Integer
        Dim _i As Long

        Try

            If ItemDataSize > 0 Then
                For _index = 1 To DATALINEMAX Step 1

                    NameLbl(_index).Visible = True

                    If _index - 1 < ItemDataSize Then

                        ' Reads more rows when the buffer is behind the row being shown; after
                        ' DBOpen's preload this normally does not run.
                        If _index > ItemReadDataSize Then
                            For _i = ItemReadDataSize To _index
                                Call DBRead()
                            Next
                        End If

                        CodeLbl(_index).Text = ItemData(_index - 1).Code
                        NameLbl(_index).Text = ItemData(_index - 1).ItemName

                    Else
                        NameLbl(_index).Text = ""
                        CodeLbl(_index).Text = ""
                    End If
                Next
            Else

                ' No matches: every row is blanked.
                For _index = 1 To DATALINEMAX
                    NameLbl(_index).Text = ""
                    CodeLbl(_index).Text = ""
                Next

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Load sets KeyPreview, so the form sees these keys before the focused text box does.
    ''' </summary>
    Private Sub Wnd_POS_ItemSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyFlag As Integer

        KeyFlag = 0

        '最もプライオリティの高いキー処理を行う
        Select Case e.KeyCode

            Case Keys.Escape
                ' Restores the text saved when the box got focus and puts the caret at the end.
                Me.TextBox(St).Text = Me.TxtBeforeStr
                Me.TextBox(St).SelectionStart = Me.TextBox(St).Text.Length
                Me.TextBox(St).SelectionLength = 0

            Case Keys.Up

            Case Keys.Down
                ' Down, Enter, F7 and Button1 all re-run the search.
                Call FunctionMenu(90)

            Case Keys.Enter
                Call FunctionMenu(90)

            Case Keys.PageUp
                Me.TextBox(Me.TxtStart).Focus()

            Case Keys.PageDown
                Me.TextBox(Me.TxtEnd).Focus()

            Case Keys.F2
                ' F2 toggles between selecting all the text and placing the caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7
                Call FunctionMenu(90)

            Case Keys.F9
                ' Ctrl+Shift+F9 recenters the window; F9 alone cancels the dialog.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(99)
                End If

            Case Keys.F4
                Call RefarenceInput(St)
                TextBox(St).Focus()
                ' KeyFlag -1 makes the block below clear all modifier flags after F4 or Shift+End.
                KeyFlag = -1

            Case Keys.End
                ' Key_Shift reflects earlier key events, because the flags are updated only after
                ' this Select.
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    KeyFlag = -1
                End If
        End Select

        If KeyFlag = 0 Then
            'シフトキー、コントロールキー、オルトキーの押下チェック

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

    Private Sub RefarenceInput(ByVal Index As Integer)

        Try
            Select Case Index
                Case Else

            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Swallows the Enter (13) and Escape (27) characters so they do not reach the text box; their
    ''' actions already ran in KeyDown.
    ''' </summary>
    Private Sub Wnd_POS_ItemSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        'コンボボックスの割れ防止
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(13)) Then
            e.Handled = True
        End If

        If e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
            '無条件にエスケープ文字を抹殺するための追加
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the flags from the modifiers still held, so releasing Shift clears Key_Shift.
    ''' </summary>
    Private Sub Wnd_POS_ItemSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim ex As System.Exception

        Try

            'シフトキー、コントロールキー、オルトキーの押下チェック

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

        Catch ex

        End Try

    End Sub

    Private Sub Wnd_POS_ItemSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Try

            With Me
                .Text = "miniPOS for " & APPNAME & " 6.041"

                .Cursor = Cursors.WaitCursor

                .Icon = ProductMode_SetIcon()

                .BackColor = Color_B

                ' Captured before Size is set at the end of Load, so the rescale ratios are
                ' relative to the design layout.
                CWidth = .Width                                                  '主画面の大きさゲット
                CHeight = .Height


                'MY
                ObjectSize = .Controls.Count
                ' ReDim to Controls.Count gives Count+1 slots; DrawControlsForm uses indexes 0 to
                ' ObjectSize-1.
                ReDim CObject(ObjectSize)

                ReDim Cx1(ObjectSize)
                ReDim Cx2(ObjectSize)
                ReDim Cy1(ObjectSize)
                ReDim Cy2(ObjectSize)
                ReDim CFont(ObjectSize)

                '座標とフォントの保存
                Dim index As Integer = 0
                Try
                    For Each ctl As Control In Me.Controls

                        CObject(index) = ctl

                        Try
                            Cx1(index) = ctl.Left
                            Cy1(index) = ctl.Top
                            Cx2(index) = ctl.Width
                            Cy2(index) = ctl.Height
                            CFont(index) = ctl.Font
                        Catch ex As Exception
                        End Try

                        ' Labels whose names start with L, NAME or CODE turn gray when
                        ' Cfg.PosWndColorFilter is 0 and white otherwise.
                        If TypeOf ctl Is Label Then
                            If StrConv(ctl.Name.Substring(0, 1), vbUpperCase) = "L" Or _
                                StrConv(ctl.Name.Substring(0, 4), vbUpperCase) = "NAME" Or _
                                StrConv(ctl.Name.Substring(0, 4), vbUpperCase) = "CODE" Then
                                If Cfg.PosWndColorFilter = 0 Then
                                    ctl.ForeColor = Color.Gray
                                Else
                                    ctl.ForeColor = Color.White
                                End If
                            End If
                        End If

                        index = index + 1
                    Next
                Catch ex As Exception
                    ' Breaks only when a debugger is attached; otherwise the error is ignored.
                    If System.Diagnostics.Debugger.IsAttached Then Stop
                End Try
                'MY

            End With

            '再表示のちらつき消し
            Me.SetStyle(ControlStyles.ResizeRedraw, True)

            '各種キー等の表示

            Call WndButtonPOSInitialize(Me, 1)

            ' Applies the bounds from the ShowDialog overload; the size change repaints, and Paint
            ' then rescales the controls.
            Me.Location = New System.Drawing.Point(BLeft, BTop)
            Me.Size = New System.Drawing.Size(BWidth, BHeight)

            TxtStart = 1
            TxtEnd = 1

            '初期遷移先テキストボックス(No)

            TxtInitialize = 1

            Call SetWndTabs(Me)

            '---------------------------------------------------------------------------------

            '各テキストボックずのイベント指定
            For n As Integer = Me.TxtStart To Me.TxtEnd

                ' Wires the shared handlers for TextBox1 to TextBoxN, which is TextBox1 alone
                ' since both bounds are 1.
                AddHandler Me.TextBox(n).TextChanged, AddressOf TextBox_Change
                AddHandler Me.TextBox(n).GotFocus, AddressOf TextBox_GotFocus
                AddHandler Me.TextBox(n).LostFocus, AddressOf TextBox_LostFocus

                ' The color is saved before any GotFocus highlight so that LostFocus can restore
                ' it.
                Me.wkBackColor(n) = Me.TextBox(n).BackColor
                Me.TextBox(n).Text = ""

                Call TextBox_ChangeSub(n)

            Next

            ' Clears the box first, so the first DBOpen lists the unfiltered items.
            Call Data_Init()

            Call DBOpen()

            Call DataView()
            Call WindowExitDisable(Me)

            Me.Cursor = Cursors.Default

            Me.KeyPreview = True

            ' Setting ActiveControl raises GotFocus, which sets St to 1.
            Me.ActiveControl = Me.TextBox(TxtInitialize)

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub

    ''' <summary>
    ''' Empties the search box and clears the edit mark.
    ''' </summary>
    Private Sub Data_Init()

        Try
            Me.TextBox(1).Text = ""

            Me.EditFlag = 0

            '----------------------------------------------
        Catch ex As Exception

        End Try

        Me.EditFlag = 0

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(90)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(99)
    End Sub

    ''' <summary>
    ''' Button3, 4 and 5 enter 7, 8 and 9; Button8, 7 and 6 enter 4, 5 and 6; Button11, 10 and 9
    ''' enter 1, 2 and 3; Button12 enters 0.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(7)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(8)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call FunctionMenu(9)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call FunctionMenu(6)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Call FunctionMenu(0)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Call FunctionMenu(11)
    End Sub

    ''' <summary>
    ''' 0 to 9 append a digit, 11 clears the box, 90 searches and 99 closes with Cancel.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 0 To 9
                ' Appends at the end whatever the caret position: "12" becomes "123". This raises
                ' TextChanged, which sets EditFlag.
                TextBox(1).Text = TextBox(1).Text & Index.ToString
                TextBox(1).Focus()

            Case 11
                TextBox(1).Text = ""
                TextBox(1).Focus()

            Case 90
                Call DBOpen()
                Call DataView()
                TextBox(1).Focus()

            Case 99
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Finds the control named "TextBox" followed by the index in Me.Controls.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox

        Return DirectCast(Me.Controls("TextBox" & index.ToString()), TextBox)

    End Function

    'テキストボックスにフォーカスが移ったとき
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)

        Dim name As String
        Dim index As Integer

        '型を検査したキャストを行う
        name = DirectCast(sender, TextBox).Name
        ' Strips the 7-character prefix, so "TextBox1" gives "1", which is converted implicitly to
        ' Integer.
        Dim prefix As String = "TextBox"

        '名前から番号を取得する
        index = name.Substring(prefix.Length, name.Length - prefix.Length)

        Try

            ' The focused box becomes a tab stop, and LostFocus turns it off again.
            Me.TextBox(index).TabIndex = 0
            Me.TextBox(index).TabStop = True

            ' Saves the text only when focus comes from another box, so Escape returns to the text
            ' as it was on entry.
            If Me.St <> index Then
                Me.TxtBeforeStr = Me.TextBox(index).Text
            End If

            Me.TextBox(index).BackColor = ColorTranslator.FromWin32(RGB(&HF0, &HD0, &HF0))

            ' Selecting all lets the next keystroke replace the whole entry.
            Me.TextBox(index).SelectAll()

            Me.St = index

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Marks the form as edited (EditFlag -1); DBOpen and Data_Init set it back to 0.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)

        Dim name As String
        Dim index As Integer

        name = DirectCast(sender, TextBox).Name
        Dim prefix As String = "TextBox"

        '名前から番号を取得する

        index = name.Substring(prefix.Length, name.Length - prefix.Length)

        Try

            Select Case index
                Case Else

                    Call TextBox_ChangeSub(index)
            End Select

            Me.EditFlag = -1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Integer)

        Select Case Index
            Case Else

        End Select

    End Sub


    ''' <summary>
    ''' Undoes GotFocus by restoring the saved background and clearing TabStop.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim name As String
        Dim index As Integer

        name = DirectCast(sender, TextBox).Name
        Dim prefix As String = "TextBox"

        '名前から番号を取得する
        index = name.Substring(prefix.Length, name.Length - prefix.Length)

        Me.TextBox(index).BackColor = Me.wkBackColor(index)
        Me.TextBox(index).TabStop = False

    End Sub

    Private Sub Wnd_POS_ItemSearch_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' 大きさが前回と同じなら配置し直さない（配置し直すと再描画が続き、描画が止まらない）
        If Me.Size = DrawnSize Then Exit Sub
        ' Recording the size before rearranging means the repaints caused by the move are skipped.
        DrawnSize = Me.Size

        Call DrawControlsForm()

    End Sub

    Private Sub Wnd_POS_ItemSearch_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            DbReader.Close()
        Catch ex As Exception

        End Try
        DBEnabled = -1

    End Sub

    Private DrawnSize As Size                           '前回配置したときの画面の大きさ

    ''' <summary>
    ''' Scales each control's design bounds by the current size over the design size, and scales
    ''' fonts by the smaller ratio so text fits both ways. Example: design 1000x800 now at 500x600
    ''' gives w1 0.5, h1 0.75 and B 0.5; a control at left 100, width 200 with a 12pt font becomes
    ''' left 50, width 100, 6pt.
    ''' </summary>
    Private Sub DrawControlsForm()

        Dim _x As Integer
        Dim _y As Integer
        Dim _w As Integer
        Dim _h As Integer

        '変更されたら記録する
        Dim _fn As Font
        Dim _oldFn As Font
        Dim _oldRgn As Region

        Dim w1 As Single
        Dim h1 As Single
        Dim B As Single

        'MY
        w1 = Me.Width / CWidth
        B = w1

        h1 = Me.Height / CHeight

        If w1 > h1 Then
            B = h1
        End If

        For i As Integer = 0 To ObjectSize - 1

            Try
                _x = CType(Cx1(i) * w1, Integer)
                _w = CType(Cx2(i) * w1, Integer)
                _y = CType(Cy1(i) * h1, Integer)
                _h = CType(Cy2(i) * h1, Integer)

                ' Only the font name and size are carried over, so the design font's style is not
                ' kept.
                _fn = New Font(CFont(i).Name, CFont(i).Size * B)

                CObject(i).Left() = _x
                CObject(i).Top() = _y
                CObject(i).Width() = _w
                CObject(i).Height() = _h
                Try
                    ' Swaps in the new font, then disposes whichever font is no longer used.
                    _oldFn = CObject(i).Font
                    CObject(i).font() = _fn
                    If CObject(i).Font Is _fn Then
                        ' The design font in CFont is kept, because every later rescale starts
                        ' from it.
                        If _oldFn IsNot CFont(i) Then _oldFn.Dispose()
                    Else
                        _fn.Dispose()
                    End If
                Catch ex As Exception
                End Try

                ' Buttons get a rounded-rectangle clip region rebuilt from their new size.
                If TypeOf CObject(i) Is Windows.Forms.Button Then

                    ' Each corner arc is drawn in a 20x20 square, giving a 10-pixel radius, and
                    ' the path runs clockwise from the top left.
                    Dim rate As Integer = 20
                    Dim pth As New Drawing2D.GraphicsPath
                    pth.StartFigure()
                    pth.AddArc(New Rectangle(0, 0, rate, rate), 180, 90)
                    pth.AddLine(rate, 0, CObject(i).Width - rate, 0)
                    pth.AddArc(New Rectangle(CObject(i).Width - rate, 0, rate, rate), -90, 90)
                    pth.AddLine(CObject(i).Width, rate, CObject(i).Width, CObject(i).Height - rate)
                    pth.AddArc(New Rectangle(CObject(i).Width - rate, CObject(i).Height - rate, rate, rate), 0, 90)
                    pth.AddLine(CObject(i).Width - rate, CObject(i).Height, rate, CObject(i).Height)
                    pth.AddArc(New Rectangle(0, CObject(i).Height - rate, rate, rate), 90, 90)
                    pth.CloseFigure()
                    _oldRgn = CObject(i).Region
                    CObject(i).Region = New Region(pth)
                    pth.Dispose()
                    ' The replaced region is disposed only after the new one is in place.
                    If _oldRgn IsNot Nothing Then _oldRgn.Dispose()

                End If
            Catch ex As Exception
                If System.Diagnostics.Debugger.IsAttached Then Stop
            End Try

        Next
        'MY

    End Sub


    ''' <summary>
    ''' n is the 0-based row; rows not yet buffered, such as blank rows, are ignored.
    ''' </summary>
    Private Sub SelFunc(ByVal n As Integer)

        If n >= ItemReadDataSize Then Exit Sub
        ' When Item_ChkEnabled rejects the code the dialog stays open; otherwise Cfg.WinStr(1)
        ' gets the index, Cfg.WinStr(2) the code, and the dialog closes with OK.
        If Item_ChkEnabled(Me.ItemData(n).Code) Then

            'Index
            Cfg.WinStr(1) = Item_GetIndex(Me.ItemData(n).Code)
            'コード
            Cfg.WinStr(2) = Me.ItemData(n).Code

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub


    ''' <summary>
    ''' NameLblk and CodeLblk both select row k-1.
    ''' </summary>
    Private Sub NameLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl1.Click
        Call SelFunc(0)
    End Sub

    Private Sub NameLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl2.Click
        Call SelFunc(1)
    End Sub

    Private Sub NameLbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl3.Click
        Call SelFunc(2)
    End Sub

    Private Sub NameLbl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl4.Click
        Call SelFunc(3)
    End Sub

    Private Sub NameLbl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl5.Click
        Call SelFunc(4)
    End Sub

    Private Sub NameLbl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl6.Click
        Call SelFunc(5)
    End Sub

    Private Sub NameLbl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl7.Click
        Call SelFunc(6)
    End Sub

    Private Sub NameLbl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl8.Click
        Call SelFunc(7)
    End Sub

    Private Sub CodeLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl1.Click
        Call SelFunc(0)
    End Sub

    Private Sub CodeLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl2.Click
        Call SelFunc(1)
    End Sub

    Private Sub CodeLbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl3.Click
        Call SelFunc(2)
    End Sub

    Private Sub CodeLbl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl4.Click
        Call SelFunc(3)
    End Sub

    Private Sub CodeLbl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl5.Click
        Call SelFunc(4)
    End Sub

    Private Sub CodeLbl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl6.Click
        Call SelFunc(5)
    End Sub

    Private Sub CodeLbl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl7.Click
        Call SelFunc(6)
    End Sub

    Private Sub CodeLbl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl8.Click
        Call SelFunc(7)
    End Sub

End Class
