''' <summary>
''' Dialog that collects the filter and output settings for a daily sales monitor in text boxes
''' numbered 1 to 13, then on execute writes them into Cfg.UriMonitorStr and Cfg.UriMonitorSortMode.
''' Boxes 2 and 11 are skipped by Load, Data_Init and FunctionMenu. The caller uses the ShowDialog
''' overload to pass a mode and a value array. Load wires the box handlers, then Data_Init fills in
''' either defaults (mode 0) or the passed values. The field St holds the current box number and is
''' shared by the key handlers, RefarenceCursorMove, RefarenceInput and the label and button clicks,
''' which all act on TextBox(St). Edits fire TextBox_Change, which refreshes name lookups and
''' option-label highlights through TextBox_ChangeSub; FunctionMenu(1) checks the fields in order
''' and closes with OK only when all of them pass, while FunctionMenu(2) closes with Cancel.
''' </summary>
Public Class Wnd_UriMonitorDay

    ''' <summary>
    ''' Number of the box being edited. TextBox_GotFocus sets it, as do the label and button
    ''' handlers before they focus a box, and every keyboard command reads it.
    ''' </summary>
    Dim St As Integer           'スタート
    ''' <summary>
    ''' Set to -1 (True stored in an Integer) by TextBox_Change and reset to 0 at the end of
    ''' Data_Init, so loading the initial values is not counted as an edit.
    ''' </summary>
    Private EditFlag As Integer     'データを更新したときTrueをセット

    ''' <summary>
    ''' Each flag is 1 when that modifier was held in the latest KeyDown or KeyUp. KeyDown tests
    ''' them before refreshing them, so Shift+Down works because pressing Shift alone has already
    ''' set Key_Shift to 1.
    ''' </summary>
    Private Key_Shift As Integer   '
    Private Key_Alt As Integer     '
    Private Key_Ctrl As Integer    '

    '------------------------------
    'テキスト入力項目
    '------------------------------
    Private TxtInitialize As Integer        'イニシャルインデックス
    ''' <summary>
    ''' First and last navigable box numbers (1 and 13), set in Load; Enter on TxtEnd runs the
    ''' execute command.
    ''' </summary>
    Private TxtStart As Integer             'ＴextBoxインデックスの始まり
    Private TxtEnd As Integer               'ＴextBoxインデックスの終わり
    ''' <summary>
    ''' Text of box TxtBeforeIndex as it was when that box gained focus; Esc writes it back.
    ''' </summary>
    Private TxtBeforeStr As String
    Private TxtBeforeIndex As Integer

    ''' <summary>
    ''' Original BackColor of each box, indexed by box number and saved in Load, so LostFocus can
    ''' undo the focus highlight.
    ''' </summary>
    Private wkBackColor(30) As Drawing.Color       'BackColor待避用
    ''' <summary>
    ''' Values and mode supplied by the caller through ShowDialog; Data_Init copies _p(1..13)
    ''' whenever _m is not 0.
    ''' </summary>
    Private _p(30) As String
    Private _m As Integer

    ''' <summary>
    ''' Shadows the base ShowDialog so that the mode and values are stored before Load runs. It
    ''' copies p(0) to p(30), so p needs at least 31 elements or the loop throws before the form
    ''' opens.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal [Owner] As System.Windows.Forms.IWin32Window, ByVal m As Integer, ByVal p() As String) As System.Windows.Forms.DialogResult
        For i = 0 To 30
            _p(i) = p(i)
        Next
        _m = m
        Return MyBase.ShowDialog([Owner])
    End Function

    '------------------------------
    'キーが押されたとき
    '------------------------------
    Private Sub Wnd_UriMonitorDay_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Set to -1 when a lookup dialog was opened, so the modifier flags are cleared afterwards
        ' instead of being re-read.
        Dim NoReread As Integer

        NoReread = 0
        Select Case e.KeyCode
            Case Keys.Escape      'Esc
                ' Esc puts back the text saved on focus entry and moves the caret to the end;
                ' KeyPress also swallows the Esc character.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            Case Keys.Up        '↑
                RefarenceCursorMove(1)
                TextBox(St).Focus()
                '↓（テンキー以外）・enterキー
            Case Keys.Down
                ' The flags hold the state from earlier key events, not this one. Pressing Shift
                ' or Alt first sets them, so Shift+Down or Alt+Down opens the lookup for the
                ' current box instead of moving.
                If Key_Shift = 1 Or Key_Alt = 1 Then       'shift ↓,alt ↓ = 検索処理
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    NoReread = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            ' Enter moves to the next box, except on the last box (St >= 13), where it runs
            ' FunctionMenu(1) just like F7; Shift+Enter moves back.
            Case Keys.Enter     'Enterキー（テンキー以外）
                If Key_Shift = 1 Then       'shift ↓
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    If St >= TxtEnd Then    '最終⇒実行
                        FunctionMenu(1)

                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If
            Case Keys.PageUp   'Pageup
                TextBox(TxtStart).Focus()
            Case Keys.PageDown   'Pagedown
                TextBox(TxtEnd).Focus()
            Case Keys.F1        'F1
            Case Keys.F2        'F2・クリア(txt)
                ' F2 toggles: with no selection it selects all, otherwise it clears the selection
                ' and puts the caret at the end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(1)     '実行
            Case Keys.F9     '中止
                ' Ctrl+Shift+F9 recenters the window; F9 without both modifiers cancels the
                ' dialog.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call Bas_900VB6ConvenienceModule.WindowSetCenter(Me)
                Else
                    FunctionMenu(2)     '中止
                End If
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                NoReread = -1
            Case Keys.End
                If Key_Shift = 1 Then       'shift End
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    NoReread = -1
                End If
        End Select

        ' After an ordinary key the flags mirror the modifiers of this KeyDown. After a lookup
        ' they are cleared, because modifier releases made while the modal lookup had focus may
        ' never reach this form's KeyUp.
        If NoReread = 0 Then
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

    ''' <summary>
    ''' Commits the current box, then moves St to the next (MoveKey 0) or previous (MoveKey 1)
    ''' visible box; callers focus TextBox(St) afterwards.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)

        '検索コード形式の場合はフォーカス発生で入力チェックを実行しなかったため、フォーカスが外れたときに検索処理を行う
        Select Case St
            Case 4
                If (Bas_000Main.Cfg.StaffSearchCodeMode = 0) Then
                    ' The search result overwrites the typed text, which fires TextBox_Change and
                    ' refreshes the name shown beside the box.
                    TextBox(St).Text = Bas_200MDB.Staff_Search(Me, TextBox(St).Text)
                End If
            Case 6
                If (Bas_000Main.Cfg.UriClassSearchCodeMode = 0) Then
                    TextBox(St).Text = Bas_200MDB.UriClass_Search(Me, TextBox(St).Text)
                End If
            Case 7
                ' Box 7 is rewritten whatever its mode, falling back to Tks_KarteToCodeSearch when
                ' the mode is not 0.
                If (Bas_000Main.Cfg.TksSearchCodeMode = 0) Then
                    TextBox(St).Text = Bas_200MDB.Tks_Search(Me, TextBox(St).Text)
                Else
                    TextBox(St).Text = Bas_200MDB.Tks_KarteToCodeSearch(Me, TextBox(St).Text)
                End If
        End Select

        Dim wC As Integer
        wC = St
        Select Case MoveKey
            Case 0  'Down
                ' Boxes 2 and 11 are stepped over explicitly: Down from 1 goes to 3, and Down from
                ' 10 goes to 12.
                If wC = 1 Then          '先頭
                    wC = 3
                ElseIf wC = 10 Then
                    wC = 12
                Else
                    ' Otherwise CursorMove is called repeatedly until a visible box is found or
                    ' TxtEnd is reached; on box 13 the loop does not run and St stays at 13.
                    Do While wC < TxtEnd  '最後ではない
                        wC = Bas_900VB6ConvenienceModule.CursorMove(wC, 0, TxtStart, TxtEnd)
                        If TextBox(wC).Visible = True Then
                            Exit Do
                        End If
                    Loop
                End If
                ' St changes only when the target box is visible, so if the walk ends on a hidden
                ' box the cursor stays where it was.
                If TextBox(wC).Visible = True Then
                    St = wC
                End If
            Case 1  'Up
                ' Mirror of the Down case: Up from 3 goes to 1, Up from 12 goes to 10, and
                ' otherwise it steps back toward TxtStart.
                If wC = 3 Then           '先頭
                    wC = 1
                ElseIf wC = 12 Then     '
                    wC = 10
                Else
                    Do While wC > TxtStart   '先頭ではない
                        wC = Bas_900VB6ConvenienceModule.CursorMove(wC, 1, TxtStart, TxtEnd)
                        If TextBox(wC).Visible = True Then
                            Exit Do
                        End If
                    Loop
                End If
                If TextBox(wC).Visible = True Then
                    St = wC
                End If
        End Select

    End Sub


    '------------------------------
    '参照検索
    '------------------------------
    Private Sub RefarenceInput(ByVal Index As Integer)
        ' The calendar's ShowDialog returns an Integer flag, whereas the other lookups return a
        ' DialogResult.
        Dim ResultFlag As Integer
        Try
            ' Each lookup dialog leaves its chosen value in Cfg.WinStr(2), which is copied into
            ' the box only on success. Boxes 5 and 8 to 13 have no lookup and nothing happens for
            ' them; any exception is swallowed.
            Select Case Index
                Case 1
                    '売上日計
                    Dim Form As New Wnd_Calender
                    ' The calendar opens at an offset of 130, 63 from this form's top-left corner.
                    ResultFlag = Form.ShowDialog(Me, Me.Left + 130, Me.Top + 63)
                    If ResultFlag <> 0 Then
                        TextBox(Index).Text = Bas_000Main.Cfg.WinStr(2) '取得値セット＠ＤＢ
                    End If
                    Form.Dispose()
                    ' The text is selected whether or not a value was chosen, so the next
                    ' keystroke replaces it.
                    TextBox(Index).SelectAll()

                Case 3
                    Dim Form As New Wnd_SectionSearch
                    If Form.ShowDialog(Me, 1) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Bas_000Main.Cfg.WinStr(2) '取得値セット＠ＤＢ
                    End If
                    Form.Dispose()
                    TextBox(Index).SelectAll()

                Case 4

                    Dim Form As New Wnd_StaffSearch
                    If Form.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Bas_000Main.Cfg.WinStr(2) '取得値セット＠ＤＢ
                    End If
                    Form.Dispose()
                    TextBox(Index).SelectAll()

                Case 6
                    Dim Form As New Wnd_UriClassSearch
                    If Form.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Bas_000Main.Cfg.WinStr(2) '取得値セット＠ＤＢ
                    End If
                    Form.Dispose()
                    TextBox(Index).SelectAll()

                Case 7
                    Dim Form As New Wnd_TksSearch
                    If Form.ShowDialog(Me, 1, "", "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Bas_000Main.Cfg.WinStr(2) '取得値セット＠ＤＢ
                    End If
                    Form.Dispose()
                    TextBox(Index).SelectAll()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '------------------------------
    'キーを押しているとき
    '------------------------------
    Private Sub Wnd_UriMonitorDay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Esc are already handled in KeyDown; marking them handled here stops the text
        ' box from beeping.
        If e.KeyChar = Chr(13) Then '半角 & 全角 ENTERキーは無視（ビープ対策）
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then '半角 & 全角 ESCキーは無視
            e.Handled = True
        End If
    End Sub

    '------------------------------
    'キーが離された
    '------------------------------
    Private Sub Wnd_UriMonitorDay_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Modifiers are re-read on release so Key_Shift drops back to 0 when Shift is let go; Tab
        ' and the arrow keys depend on this.
        Try
            '-Alt・Ctrl・Shiftキーのチェック-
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
            '------------------------------

        Catch ex As Exception
        End Try
    End Sub

    '------------------------------
    'フォームロード
    '------------------------------
    Private Sub Wnd_UriMonitorDay_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = Bas_010OEM.ProductMode_SetIcon

            ' Boxes 1 to 13 are navigable; 2 and 11 get no handlers, no saved colour and no reset.
            TxtStart = 1
            TxtEnd = 13

            TxtInitialize = 1

            '------------------------------
            'テキストボックス設定
            '------------------------------
            Bas_900VB6ConvenienceModule.SetWndTabs(Me)

            For lngC As Integer = TxtStart To TxtEnd
                If lngC = 2 Or lngC = 11 Then
                Else

                    ' Handlers are attached before Data_Init, so its text assignments fire
                    ' TextBox_Change and fill the name labels and option highlights.
                    AddHandler TextBox(lngC).TextChanged, AddressOf TextBox_Change
                    AddHandler TextBox(lngC).GotFocus, AddressOf TextBox_GotFocus

                    AddHandler TextBox(lngC).LostFocus, AddressOf TextBox_LostFocus
                    AddHandler TextBox(lngC).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                    wkBackColor(lngC) = TextBox(lngC).BackColor

                    ' Assigning "" to a box that is already empty raises no TextChanged, so the
                    ' explicit ChangeSub call below makes sure the labels are reset anyway.
                    TextBox(lngC).Text = ""

                    'テキストコントロールに初期値として表示
                    TextBox_ChangeSub(lngC)
                End If
            Next lngC
            '------------------------------

            Data_Init()     '初期データ

            '閉じるボタン使用不能
            Call Bas_900VB6ConvenienceModule.WindowExitDisable(Me)
            '------------------------------

            Call Bas_000Main.WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            ' KeyPreview lets the form's KeyDown, KeyPress and KeyUp see keys before the focused
            ' box does.
            Me.KeyPreview = True    'キーを受け取る

            ' Initial focus goes to box 1; its GotFocus sets St and the text that Esc restores.
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' An error during load only breaks into an attached debugger; otherwise it is
            ' swallowed and the form still shows.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    '------------------------------
    '内部処理
    '------------------------------
    Private Sub Data_Init()
        Dim SysVal As Double
        ' Mode 0 fills in defaults; any other mode copies the caller's values from _p.
        Select Case _m
            Case 0
                Try

                    ' Defaults are today's date, sales category 4 (all) and gender 3 (both).
                    TextBox(1).Text = DateTime.Now.ToString("yyyy/MM/dd")
                    TextBox(3).Text = ""
                    TextBox(4).Text = ""
                    TextBox(5).Text = "4"   '全て
                    TextBox(6).Text = ""
                    TextBox(7).Text = ""
                    TextBox(8).Text = ""
                    TextBox(9).Text = ""
                    TextBox(10).Text = "3"  '両方
                    ' Only a system value of exactly 1 gives "1"; anything else, including empty
                    ' text (Val gives 0), gives "2".
                    SysVal = Val(Bas_200MDB.SystemValueGet("初期値_税計算"))
                    If SysVal = 1 Then
                        TextBox(12).Text = "1"  '税別
                    Else
                        TextBox(12).Text = "2"  '税込み
                    End If
                    ' The sort order reuses the last saved Cfg.UriMonitorSortMode when it is 1 or
                    ' 2, and otherwise uses 1.
                    Select Case Cfg.UriMonitorSortMode
                        Case 1, 2
                            TextBox(13).Text = Cfg.UriMonitorSortMode.ToString()
                        Case Else
                            TextBox(13).Text = "1"
                    End Select
                Catch ex As Exception
                End Try
            Case Else
                ' Boxes 2 and 11 are skipped, and p(0) and p(14..30) are not used here.
                For lngC As Integer = 1 To 13
                    If lngC = 2 Or lngC = 11 Then
                    Else
                        TextBox(lngC).Text = _p(lngC)
                    End If
                Next
        End Select
        ' Reset here because every assignment above triggered TextBox_Change.
        EditFlag = 0
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)     '実行
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)     '終了
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' St is set before Focus, so the lookup targets this field.
        St = 1
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' The lookup buttons for boxes 3, 4, 6 and 7 follow the same order as Button3.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        St = 3
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        St = 4
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        St = 6
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        St = 7
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    '------------------------------
    'メインメニュー
    '------------------------------
    Private Sub FunctionMenu(ByVal Index As Integer)

        ' Fields are checked in screen order. The first failure shows a message, focuses that box
        ' and returns, leaving the dialog open.
        Select Case Index
            Case 1
                ''　売上日
                TextBox(1).Text = GetYYMMDD(TextBox(1).Text, 0)
                If TextBox(1).Text.Length > 0 And IsDate(TextBox(1).Text) = False Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("売上日が無効です", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                ElseIf TextBox(1).Text.Length = 0 Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("売上日を指定してください", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                End If

                ''　部門
                If TextBox(3).Text.Length > 0 And Bas_200MDB.Section_ChkEnabled(TextBox(3).Text) = False Then
                    Call Bas_801SX_MsgboXBas.SX_Msgbox("無効な部門コードです", 8, APPNAME)
                    TextBox(3).Focus()
                    Exit Sub
                End If

                ''　スタッフ
                If TextBox(4).Text.Length > 0 And Bas_200MDB.Staff_ChkEnabled(TextBox(4).Text) = False Then
                    Call Bas_801SX_MsgboXBas.SX_Msgbox("無効なスタッフコードです", 8, APPNAME)
                    TextBox(4).Focus()
                    Exit Sub
                End If

                ''　売上区分
                If Val(TextBox(5).Text) < 1 Or Val(TextBox(5).Text) > 4 Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("売上区分は 1 から 4 で指定して下さい", 8, APPNAME)
                    TextBox(5).Focus()
                    Exit Sub
                End If

                ''　売上分類
                If TextBox(6).Text.Length > 0 And Bas_200MDB.UriClass_ChkEnabled(TextBox(6).Text) = False Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("無効な売上分類コードです", 8, APPNAME)
                    TextBox(6).Focus()
                    Exit Sub
                End If

                ''　顧客
                If TextBox(7).Text.Length > 0 And Bas_200MDB.Tks_ChkEnabled(TextBox(7).Text) = False Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("無効な顧客コードです", 8, APPNAME)
                    TextBox(7).Focus()
                    Exit Sub
                End If

                ''　性別
                If Val(TextBox(10).Text) < 1 Or Val(TextBox(10).Text) > 3 Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("性別は 1 から 3 で指定して下さい", 8, APPNAME)
                    TextBox(10).Focus()
                    Exit Sub
                End If

                ''　出力区分
                If Val(TextBox(12).Text) < 1 Or Val(TextBox(12).Text) > 2 Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("出力区分は 1 または 2 で指定して下さい", 8, APPNAME)
                    TextBox(12).Focus()
                    Exit Sub
                End If

                ''　並順
                If Val(TextBox(13).Text) < 1 Or Val(TextBox(13).Text) > 2 Then
                    Bas_801SX_MsgboXBas.SX_Msgbox("並順は 1 または 2 で指定して下さい", 8, APPNAME)
                    TextBox(13).Focus()
                    Exit Sub
                End If

                ' Slot 2 receives a copy of the date and slot 11 the constant "3"; boxes 8 and 9
                ' are saved without any check.
                For lngC As Integer = 1 To 13
                    '' 売上日専用の処理
                    If lngC = 2 Then
                        Cfg.UriMonitorStr(lngC) = TextBox(1).Text
                    ElseIf lngC = 11 Then
                        Cfg.UriMonitorStr(lngC) = "3"
                    Else
                        Cfg.UriMonitorStr(lngC) = TextBox(lngC).Text
                    End If
                Next lngC
                ' The sort order is also saved on its own, so the next mode-0 open defaults to it
                ' in Data_Init.
                Cfg.UriMonitorSortMode = CInt(Val(TextBox(13).Text))

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            ' Cancel leaves Cfg untouched.
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' The lookup is by the name "TextBox" plus the number, among the form's direct child
        ' controls only. The string indexer returns Nothing when no such control exists, so a box
        ' placed inside a container would not be found.
        Return DirectCast(Me.Controls("TextBox" & index.ToString), TextBox)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, e As System.EventArgs)
        Dim ctlName As String = DirectCast(sender, TextBox).Name
        Dim pre As String = "TextBox"
        ' The box number comes from the name suffix, converted implicitly; for example "TextBox12"
        ' gives "12" and then 12.
        Dim Index As Integer = ctlName.Substring(pre.Length, ctlName.Length - pre.Length)
        Try

            ' Only the focused box has TabStop set; LostFocus clears it again.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True

            Select Case Index
                ' When the box gaining focus is the one TxtBeforeStr was saved for, it is kept. Esc
                ' then still restores the text from before the user first entered the box, even
                ' after a lookup or label click refocuses it.
                Case TxtBeforeIndex
                Case Else
                    TxtBeforeStr = TextBox(Index).Text
                    TxtBeforeIndex = Index
            End Select
            ' Focus highlight colour; LostFocus restores the colour saved in wkBackColor.
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(Index).SelectAll()

            ' St follows focus, so keyboard commands act on this box.
            St = Index
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, e As System.EventArgs)
        Dim ctlName As String = DirectCast(sender, TextBox).Name
        Dim pre As String = "TextBox"
        Dim Index As Integer = ctlName.Substring(pre.Length, ctlName.Length - pre.Length)
        Try
            '検索コード形式の場合はテキストのImeModeを切り替え
            Select Case Index
                Case 4
                    If Cfg.StaffSearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = Windows.Forms.ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
                    End If
                Case 6
                    If Cfg.UriClassSearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = Windows.Forms.ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
                    End If
                Case 7
                    If Cfg.TksSearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = Windows.Forms.ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
                    End If
            End Select

            '関連のテキストボックス処理
            TextBox_ChangeSub(Index)

            ' True is stored in this Integer field as -1.
            EditFlag = True     'データ変更フラグ
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Label16_Click(sender As System.Object, e As System.EventArgs) Handles Label16.Click
        ' Setting the text fires TextBox_Change, which updates the highlight.
        St = 5
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' Option labels for box 5 are Label16 for 1, Label11 for 2, Label9 for 3 and Label1 for 4.
    ''' </summary>
    Private Sub Label11_Click(sender As System.Object, e As System.EventArgs) Handles Label11.Click
        St = 5
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label9_Click(sender As System.Object, e As System.EventArgs) Handles Label9.Click
        St = 5
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub

    Private Sub Label1_Click_1(sender As System.Object, e As System.EventArgs) Handles Label1.Click
        St = 5
        TextBox(St).Text = "4"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' Option labels for box 10 are Label19 for 1, Label17 for 2 and Label4 for 3.
    ''' </summary>
    Private Sub Label19_Click(sender As System.Object, e As System.EventArgs) Handles Label19.Click
        St = 10
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label17_Click(sender As System.Object, e As System.EventArgs) Handles Label17.Click
        St = 10
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label4_Click_1(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        St = 10
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' Box 12 uses Label20 for 1 and Label5 for 2; box 13 uses Label6 for 1 and Label22 for 2.
    ''' </summary>
    Private Sub Label20_Click(sender As System.Object, e As System.EventArgs) Handles Label20.Click
        St = 12
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label5_Click(sender As System.Object, e As System.EventArgs) Handles Label5.Click
        St = 12
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label6_Click(sender As System.Object, e As System.EventArgs) Handles Label6.Click
        St = 13
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label22_Click(sender As System.Object, e As System.EventArgs) Handles Label22.Click
        St = 13
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' Refreshes the display tied to box Index: name and kana labels for the code boxes, and the
    ''' option-label highlight for the choice boxes.
    ''' </summary>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)

        Select Case Index
            Case 3
                ' The name looked up by Bas_200MDB for the entered code is shown beside the box,
                ' and the same applies to boxes 4, 6 and 7.
                RefTxt1.Text = Bas_200MDB.Section_GetName(TextBox(Index).Text)
            Case 4
                RefTxt2.Text = Bas_200MDB.Staff_GetName(TextBox(Index).Text)
            Case 5
                ' All four labels are reset first so that only one stays highlighted.
                Label16.BackColor = Me.BackColor
                Label16.BorderStyle = BorderStyle.None
                Label11.BackColor = Me.BackColor
                Label11.BorderStyle = BorderStyle.None
                Label9.BackColor = Me.BackColor
                Label9.BorderStyle = BorderStyle.None
                Label1.BackColor = Me.BackColor
                Label1.BorderStyle = BorderStyle.None
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label16.BackColor = Color.Cyan
                        Label16.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label11.BackColor = Color.Lime
                        Label11.BorderStyle = BorderStyle.FixedSingle
                    Case 3
                        Label9.BackColor = Color.Thistle
                        Label9.BorderStyle = BorderStyle.FixedSingle
                    ' Any value other than 1 to 3, including empty text (Val gives 0), highlights
                    ' Label1 (value 4), even though FunctionMenu still rejects values outside 1 to
                    ' 4.
                    Case Else
                        Label1.BackColor = Color.Silver
                        Label1.BorderStyle = BorderStyle.FixedSingle
                End Select
            Case 6
                RefTxt3.Text = Bas_200MDB.UriClass_GetName(TextBox(Index).Text)
            Case 7
                RefTxt4.Text = Bas_200MDB.Tks_GetName(TextBox(Index).Text)
                KanaLbl.Text = Bas_200MDB.Tks_GetKana(TextBox(Index).Text)
            Case 10
                Label19.BackColor = Me.BackColor
                Label19.BorderStyle = BorderStyle.None
                Label17.BackColor = Me.BackColor
                Label17.BorderStyle = BorderStyle.None
                Label4.BackColor = Me.BackColor
                Label4.BorderStyle = BorderStyle.None
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label19.BackColor = Color.LightSkyBlue
                        Label19.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label17.BackColor = Color.Pink
                        Label17.BorderStyle = BorderStyle.FixedSingle
                    ' The same fallback applies here; for example "7" highlights Label4.
                    Case Else
                        Label4.BackColor = Color.Silver
                        Label4.BorderStyle = BorderStyle.FixedSingle
                End Select
            Case 12
                Label20.BackColor = Me.BackColor
                Label20.BorderStyle = BorderStyle.None
                Label5.BackColor = Me.BackColor
                Label5.BorderStyle = BorderStyle.None
                ' Boxes 12 and 13 have no Else branch, so an out-of-range value leaves no label
                ' highlighted.
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label20.BackColor = Color.Lime
                        Label20.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label5.BackColor = Color.Cyan
                        Label5.BorderStyle = BorderStyle.FixedSingle
                End Select
            Case 13
                Label6.BackColor = Me.BackColor
                Label6.BorderStyle = BorderStyle.None
                Label22.BackColor = Me.BackColor
                Label22.BorderStyle = BorderStyle.None
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label6.BackColor = Color.Lime
                        Label6.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label22.BackColor = Color.Pink
                        Label22.BorderStyle = BorderStyle.FixedSingle
                End Select
        End Select
    End Sub


    Private Sub TextBox_LostFocus(ByVal sender As Object, e As System.EventArgs)
        Dim ctlName As String = DirectCast(sender, TextBox).Name
        Dim pre As String = "TextBox"
        Dim Index As Integer = ctlName.Substring(pre.Length, ctlName.Length - pre.Length)

        ' Undoes the focus highlight using the colour saved in Load.
        TextBox(Index).BackColor = wkBackColor(Index)

        TextBox(Index).TabStop = False
        Select Case Index
            Case 1
                ''売上日
                TextBox(Index).Text = GetYYMMDD(TextBox(Index).Text, 0)

        End Select
    End Sub


    ''TextBox個別キーの動作
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim ctlName As String = DirectCast(sender, TextBox).Name
        Dim pre As String = "TextBox"
        Dim Index As Integer = ctlName.Substring(pre.Length, ctlName.Length - pre.Length)
        Try
            Select Case e.KeyCode
                ' Tab uses the same visible-box navigation as the arrow keys. Shift+Tab is
                ' recognized through Key_Shift, which Shift's own KeyDown has already set, and
                ' focus then moves to TextBox(St).
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                    Else
                        RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
