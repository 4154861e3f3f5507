''' <summary>
''' Runs a modal dialog that collects sales-monitor criteria in the text boxes TextBox1 to TextBox12
''' and, on a valid OK, copies them into Cfg.UriMonitorStr. The ShowDialog overload stores a mode
''' and a 31-entry value array before the form loads. Load then wires focus, change and key handlers
''' to every box from 1 to 12 except 6 and 11, and Data_Init fills in either computed defaults (mode
''' 0) or the passed values. Keys, buttons and labels all act on the box index held in St, which
''' TextBox_GotFocus sets and RefarenceCursorMove advances, jumping over 6 and 11. Lookup dialogs
''' write their pick into a box from Cfg.WinStr(2), and TextBox_ChangeSub keeps name displays and
''' option-label highlights in step with the box values.
''' </summary>
Public Class Wnd_UriMonitorClass
    ''' <summary>
    ''' Index of the current text box. TextBox_GotFocus sets it, RefarenceCursorMove moves it, and
    ''' the key handlers read it.
    ''' </summary>
    Private St As Integer
    ''' <summary>
    ''' Set to -1 by every text change and reset to 0 at the end of Data_Init, so values loaded at
    ''' startup do not count as edits.
    ''' </summary>
    Private EditFlag As Integer
    ''' <summary>
    ''' Each flag is 1 while its modifier was held at the last KeyDown or KeyUp and 0 otherwise.
    ''' Down, Enter, End and Tab read Key_Shift and Key_Alt.
    ''' </summary>
    Private Key_Shift As Integer, Key_Alt As Integer, Key_Ctrl As Integer
    ''' <summary>
    ''' Load sets TxtStart and TxtEnd to 1 and 12, the bounds for cursor movement and
    ''' PageUp/PageDown. TxtInitialize is the box that gets focus first.
    ''' </summary>
    Private TxtInitialize As Integer, TxtStart As Integer, TxtEnd As Integer
    ''' <summary>
    ''' Text of the box as it was when focus arrived, written back by Escape.
    ''' </summary>
    Private TxtBeforeStr As String
    ''' <summary>
    ''' Index of the box that last lost focus, compared in TextBox_GotFocus.
    ''' </summary>
    Private TxtLastIndex As Integer
    ''' <summary>
    ''' Each box's back color saved at load, indexed by box number, so LostFocus can undo the focus
    ''' highlight.
    ''' </summary>
    Private wkBackColor(30) As Color
    ''' <summary>
    ''' Values and mode handed to ShowDialog. Data_Init reads them when the form loads.
    ''' </summary>
    Dim _p(30) As String, _m As Integer

    ''' <summary>
    ''' Stores the caller's values before the base ShowDialog raises Load, because Data_Init needs
    ''' them during Load.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal m As Integer, ByVal p() As String) As DialogResult
        Dim i As Integer
        ' Copies indexes 0 to 30, so p must hold at least 31 elements or the loop throws before
        ' the dialog opens.
        For i = 0 To 30
            _p(i) = p(i)
        Next
        _m = m
        Return Me.ShowDialog(Owner)
    End Function

    '''<summary>
    '''Escapeキーを押した場合のリスト再表示 2006.09.09
    '''</summary>
    '''<remarks></remarks>
    Private Sub Wnd_UriMonitorClass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim F As Integer

        ' F becomes -1 when a lookup dialog was opened, which clears the modifier flags at the end
        ' instead of reading them from this key.
        F = 0

        ' With KeyPreview on, the form sees these keys before the focused box. All cases act on
        ' the box index St.
        Select Case e.KeyCode
            Case Keys.Escape
                'Buffer To Data
                TextBox(St).Text = TxtBeforeStr
                ' Puts the caret at the end of the restored text instead of leaving the text
                ' selected.
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up
                RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down
                ' Key_Shift is still the value from the previous key event here. For Shift+Down,
                ' the KeyDown for Shift itself set Key_Shift to 1, so the Down opens the lookup.
                If (Key_Shift = 1) Or (Key_Alt = 1) Then
                    '間接リファレンスを表示
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    F = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            ' Shift+Enter moves up. Plain Enter on the last box (St reaching TxtEnd, 12) submits
            ' as OK. Plain Enter on any other box moves down.
            Case Keys.Enter, Keys.Return
                If (Key_Shift = 1) Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                ElseIf (St >= TxtEnd) Then
                    FunctionMenu(1)
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            Case Keys.Prior 'PageUp
                TextBox(TxtStart).Focus()

            Case Keys.Next  'PageDown
                TextBox(TxtEnd).Focus()

            Case Keys.F1

            Case Keys.F2
                ' F2 toggles between selecting the whole text and a plain caret at its end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7    '登録
                FunctionMenu(1)

            Case Keys.F9    '終了
                ' Both modifiers are checked in KeyData itself, not in the stored flags, so
                ' Ctrl+Shift+F9 centers the window and any other F9 cancels the dialog.
                If CBool(e.KeyData And Keys.Shift) = True And CBool(e.KeyData And Keys.Control) = True Then
                    'Ctrl+Shift+F9 ウィンドウセンタリング
                    Call WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If

            Case Keys.F4    '参照ファイル選択
                '間接リファレンスを表示
                RefarenceInput(St)
                TextBox(St).Focus()
                F = -1

            Case Keys.End
                ' Shift+End opens the lookup. A plain End keeps the text box's own behavior.
                If Key_Shift = 1 Then
                    '間接リファレンスを表示
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    F = -1
                End If

        End Select
        ' The flags are updated only after the Select, so a modifier pressed together with this
        ' key takes effect from the next key.
        If F = 0 Then
            Key_Shift = 0
            If CBool(e.KeyData And Keys.Shift) = True Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If CBool(e.KeyData And Keys.Alt) = True Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If CBool(e.KeyData And Keys.Control) = True Then
                Key_Ctrl = 1
            End If
        Else
            ' After a lookup dialog, every flag is reset so that a Shift held before the dialog
            ' does not carry over to the next Down or Enter.
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If
    End Sub

    '''<summary>
    '''コード参照でカーソルを移動 2006.09.09
    '''</summary>
    '''<remarks></remarks>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        ' Before moving, the code in box 4 or 7 may be replaced by the result of a search call,
        ' chosen by the configured mode. So leaving these boxes by keyboard can rewrite their
        ' text.
        Select Case St
            Case 4  'スタッフコード
                If Cfg.StaffSearchCodeMode = 0 Then
                    'コード検索
                    TextBox(St).Text = Staff_Search(Me, TextBox(St).Text)
                End If

            Case 7  '顧客コード
                If Cfg.TksSearchCodeMode = 0 Then
                    TextBox(St).Text = Tks_Search(Me, TextBox(St).Text)
                Else
                    TextBox(St).Text = Tks_KarteToCodeSearch(Me, TextBox(St).Text)
                End If
        End Select

        ' Index starts at the current box and is committed to St only if the box it lands on is
        ' visible.
        Dim Index As Integer

        Index = St

        Select Case MoveKey
            Case 0  'Down
                ' Box 6 is never wired up, so Down from 5 goes straight to 7 and Down from 10 goes
                ' straight to 12.
                If Index = 5 Then
                    Index = 7
                ElseIf Index = 10 Then
                    Index = 12
                Else
                    Do
                        ' The bound is checked before each step. For example, Down on box 12 exits
                        ' at once and St stays 12, while Down on a box below 12 steps through
                        ' CursorMove until it reaches a visible box or box 12.
                        If Index >= TxtEnd Then
                            Exit Do
                        End If
                        Index = CursorMove(Index, 0, TxtStart, TxtEnd)
                    Loop Until TextBox(Index).Visible = True
                End If
                ' If the loop stopped on an invisible box at the bound, St is left unchanged.
                If TextBox(Index).Visible = True Then
                    St = Index
                End If

            Case 1  'Up
                ' This mirrors the Down jumps: Up from 7 goes to 5 and Up from 12 goes to 10,
                ' skipping boxes 6 and 11. Up on box 1 stays put.
                If Index = 7 Then
                    Index = 5
                ElseIf Index = 12 Then
                    Index = 10
                Else
                    Do
                        If Index <= TxtStart Then
                            Exit Do
                        End If
                        Index = CursorMove(Index, 1, TxtStart, TxtEnd)
                    Loop Until TextBox(Index).Visible = True
                End If
                If TextBox(Index).Visible = True Then
                    St = Index
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog that belongs to box index. When the dialog reports success, the box
    ''' takes Cfg.WinStr(2). Each dialog is disposed after use and the box's text is then selected.
    ''' </summary>
    Private Sub RefarenceInput(ByVal index As Integer)
        Try

            Dim w_CalenderWnd As Wnd_Calender
            Dim w_SectionSearchWnd As Wnd_SectionSearch
            Dim w_StaffSearchWnd As Wnd_StaffSearch
            Dim w_TksSearchWnd As Wnd_TksSearch

            Select Case index
                ' The calendar opens at a fixed offset from the form's top-left corner and accepts
                ' any nonzero result.
                Case 1, 2   '日付
                    w_CalenderWnd = New Wnd_Calender
                    If CInt(w_CalenderWnd.ShowDialog(Me, Me.Left + 130, Me.Top + 63)) <> 0 Then
                        TextBox(index).Text = Cfg.WinStr(2)
                    End If
                    w_CalenderWnd.Dispose()
                    TextBox(index).SelectAll()

                Case 3  '部門
                    w_SectionSearchWnd = New Wnd_SectionSearch
                    If w_SectionSearchWnd.ShowDialog(Me, 1) = DialogResult.OK Then
                        TextBox(index).Text = Cfg.WinStr(2)
                    End If
                    w_SectionSearchWnd.Dispose()
                    TextBox(index).SelectAll()

                Case 4  'スタッフ
                    w_StaffSearchWnd = New Wnd_StaffSearch
                    If w_StaffSearchWnd.ShowDialog(Me, 1, "") = DialogResult.OK Then
                        TextBox(index).Text = Cfg.WinStr(2)
                    End If
                    w_StaffSearchWnd.Dispose()
                    TextBox(index).SelectAll()

                ' Indexes 5, 6, 8 and 9 have no lookup, and indexes not listed, such as 10 and 12,
                ' also do nothing.
                Case 5, 6   'なし

                Case 7  '実顧客
                    w_TksSearchWnd = New Wnd_TksSearch
                    If w_TksSearchWnd.ShowDialog(Me, 1, "", "") = DialogResult.OK Then
                        TextBox(index).Text = Cfg.WinStr(2)
                    End If
                    w_TksSearchWnd.Dispose()
                    TextBox(index).SelectAll()

                Case 8, 9   'なし

            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' KeyPreview routes Enter (13) and Escape (27) here before the focused box sees them, and
    ''' marking them handled stops them there.
    ''' </summary>
    Private Sub Wnd_UriMonitorClass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'このformのfontはMSGOTHICが設定してあります
        If e.KeyChar = Chr(13) Then e.Handled = True    'Binary sound Disabling.
        If e.KeyChar = Chr(27) Then e.Handled = True    'Binary sound Disabling.
    End Sub

    ''' <summary>
    ''' The flags follow the modifiers still held when a key is released, so letting go of Shift
    ''' clears Key_Shift before the next Down or Enter.
    ''' </summary>
    Private Sub Wnd_UriMonitorClass_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            Key_Shift = 0
            If CBool(e.KeyData And Keys.Shift) = True Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If CBool(e.KeyData And Keys.Alt) = True Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If CBool(e.KeyData And Keys.Control) = True Then
                Key_Ctrl = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_UriMonitorClass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            'Icon.
            Icon = ProductMode_SetIcon()

            ' Cursor movement, PageUp/PageDown and the Enter-submit check all rely on this range
            ' of 1 to 12.
            TxtStart = 1
            TxtEnd = 12

            TxtInitialize = 1

            SetWndTabs(Me)

            '項目数ループ
            Dim i As Integer
            For i = TxtStart To TxtEnd

                ' Boxes 6 and 11 get no handlers, saved color or reset. FunctionMenu later submits
                ' fixed values for them.
                If i = 11 Or i = 6 Then
                Else
                    AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                    AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                    AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                    AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                    ' The color is saved before any focus highlight so that LostFocus can restore
                    ' the original.
                    wkBackColor(i) = TextBox(i).BackColor
                    TextBox(i).Text = ""
                    ' Called directly because TextChanged does not fire when the text was already
                    ' empty, and the labels still need their first refresh.
                    TextBox_ChangeSub(i)
                End If

            Next


            '##################################################################################
            Call Data_Init()
            '##################################################################################

            WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            'Imps.KeyPreview property is true. Don't forget that.
            KeyPreview = True

            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' Even after a failure, the cursor, key preview and first focus are restored so the
            ' dialog stays usable.
            If Diagnostics.Debugger.IsAttached Then Diagnostics.Debugger.Break()
            Me.Cursor = Cursors.Default
            KeyPreview = True
            Me.ActiveControl = TextBox(TxtInitialize)
        End Try
    End Sub

    Private Sub Data_Init()
        Dim K As Integer
        Dim ST_YMD As String, ED_YMD As String
        Dim MS As String

        ST_YMD = ""
        ED_YMD = ""

        ' Mode 0 builds defaults from today's date. Any other mode copies the caller's values.
        Select Case _m
            Case 0
                Try
                    MS = System.DateTime.Now.ToString("yyyy/MM/dd")

                    ' GetMonth fills ST_YMD and ED_YMD from the date string and the value of
                    ' Cfg.ShopShimebi. They start empty in case it leaves them unset.
                    Call GetMonth(MS, Val(Cfg.ShopShimebi), ST_YMD, ED_YMD)

                    'デフォルト値を転送
                    TextBox(1).Text = ST_YMD
                    TextBox(2).Text = ED_YMD
                    TextBox(3).Text = ""
                    TextBox(4).Text = ""
                    ' Defaults "4" for box 5 and "3" for box 10 fall into each group's Case Else
                    ' highlight in TextBox_ChangeSub.
                    TextBox(5).Text = "4"
                    TextBox(7).Text = ""
                    TextBox(8).Text = ""
                    TextBox(9).Text = ""
                    TextBox(10).Text = "3"
                    ' Box 12 defaults to "1" only when the stored setting is 1. Any other or
                    ' missing value gives "2".
                    If Val(SystemValueGet("初期値_税計算")) = 1 Then
                        TextBox(12).Text = "1"
                    Else
                        TextBox(12).Text = "2"
                    End If
                Catch ex As Exception
                End Try

            Case Else
                For K = 1 To 12
                    If K = 11 Or K = 6 Then
                    Else
                        ' Uses _p(1) to _p(12) without 6 and 11. The other array entries are not
                        ' read here.
                        TextBox(K).Text = _p(K)
                    End If
                Next K
        End Select

        ' Must stay after the assignments, because each one set EditFlag to -1 through
        ' TextBox_Change.
        EditFlag = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' St is set before Focus, so RefarenceInput opens the lookup for this box.
        St = 1
        TextBox(St).Focus()
        ' RefarenceInput writes its result into the box directly, so the TextChanged handler
        ' refreshes the name display.
        RefarenceInput(St)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Same as Button3, for box 2.
        St = 2
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Same as Button3, for the box 3 lookup.
        St = 3
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Same as Button3, for the box 4 lookup.
        St = 4
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Same as Button3, for the box 7 lookup.
        St = 7
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1  'OK

                ' Both date boxes are passed through GetYYMMDD before any check, so the checks
                ' below test the rewritten text.
                TextBox(1).Text = GetYYMMDD(TextBox(1).Text, 0)
                TextBox(2).Text = GetYYMMDD(TextBox(2).Text, 0)

                ' The checks run in order and only the first failure is reported. Its box gets
                ' focus and the dialog stays open.
                If TextBox(1).Text.Length > 0 And IsDate(TextBox(1).Text) = False Then
                    SX_Msgbox("売上日が無効です", 8, APPNAME)
                    TextBox(1).Focus()
                ElseIf TextBox(2).Text.Length > 0 And IsDate(TextBox(2).Text) = False Then
                    SX_Msgbox("売上日が無効です", 8, APPNAME)
                    TextBox(2).Focus()
                ElseIf TextBox(1).Text.Length = 0 And TextBox(2).Text.Length = 0 Then
                    SX_Msgbox("売上日を指定してください", 8, APPNAME)
                    TextBox(1).Focus()
                ElseIf TextBox(3).Text.Length > 0 And Section_ChkEnabled(TextBox(3).Text) = False Then
                    SX_Msgbox("無効な部門コードです", 8, APPNAME)
                    TextBox(3).Focus()
                ElseIf TextBox(4).Text.Length > 0 And Staff_ChkEnabled(TextBox(4).Text) = False Then
                    SX_Msgbox("無効なスタッフコードです", 8, APPNAME)
                    TextBox(4).Focus()
                ElseIf (Val(TextBox(5).Text)) < 1 Or (Val(TextBox(5).Text)) > 4 Then
                    SX_Msgbox("売上区分は 1 から 4 で指定して下さい", 8, APPNAME)
                    TextBox(5).Focus()
                ElseIf TextBox(7).Text.Length > 0 And Tks_ChkEnabled(TextBox(7).Text) = False Then
                    SX_Msgbox("無効な顧客コードです", 8, APPNAME)
                    TextBox(7).Focus()
                ElseIf (Val(TextBox(10).Text)) < 1 Or (Val(TextBox(10).Text)) > 3 Then
                    SX_Msgbox("性別は 1 から 3 で指定して下さい", 8, APPNAME)
                    TextBox(10).Focus()
                ElseIf (Val(TextBox(12).Text)) < 1 Or (Val(TextBox(12).Text)) > 2 Then
                    SX_Msgbox("出力区分は 1 から 2 で指定して下さい", 8, APPNAME)
                    TextBox(12).Focus()
                Else
                    'データ送信
                    Dim i As Integer
                    For i = 1 To 12
                        ' Boxes 6 and 11 have no input, so they are sent as "" and "6". All other
                        ' indexes copy their box text.
                        If i = 6 Then
                            Cfg.UriMonitorStr(i) = ""
                        ElseIf i = 11 Then
                            Cfg.UriMonitorStr(i) = "6"
                        Else
                            Cfg.UriMonitorStr(i) = TextBox(i).Text
                        End If
                    Next

                    ' Setting DialogResult before Close makes the caller's ShowDialog return OK.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Case 2  '中止
                ' Cancel discards the entries without writing anything to Cfg.UriMonitorStr.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Looks up the control named "TextBox" plus the number in the form's own Controls collection,
    ''' so each box must sit directly on the form under that name.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return CType(Me.Controls.Item("TextBox" & index.ToString), TextBox)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim CtlName As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim Prefix As String = "TextBox"

        ' Takes the digits after the "TextBox" prefix as the index. For example, "TextBox10" gives
        ' 10.
        Index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))
        Try
            ' A box joins the tab order with TabIndex 0 when it gains focus and leaves it again in
            ' LostFocus.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True

            Select Case Index
                ' TxtBeforeStr is refreshed only when focus arrives at a box other than the one
                ' that last lost focus. Focus returning from a lookup button or dialog keeps the
                ' text saved earlier for Escape.
                Case TxtLastIndex
                Case Else
                    TxtBeforeStr = TextBox(Index).Text
            End Select

            ' A fixed highlight color marks the focused box until LostFocus puts back the color
            ' saved in wkBackColor.
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))

            TextBox(Index).SelectAll()
            ' St follows focus, so any path that focuses a box also retargets the key handlers.
            St = Index

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every text change in a wired box, including changes made by code, such as defaults,
    ''' lookups and label clicks.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s As String, s2 As String
        Dim TxtIndex As Integer
        Dim CtlName As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim Prefix As String = "TextBox"

        TxtIndex = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))

        s = ""
        s2 = ""

        Try
            Select Case TxtIndex
                Case 4  'スタッフコード入力時
                    ' Mode 1 turns the IME off for direct code entry. Any other mode switches it
                    ' to half-width katakana for the search text.
                    If Cfg.StaffSearchCodeMode = 1 Then
                        '手入力
                        TextBox(TxtIndex).ImeMode = Windows.Forms.ImeMode.Off
                    Else
                        'コード検索
                        TextBox(TxtIndex).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
                    End If
                Case 7  '顧客コード入力時
                    If Cfg.TksSearchCodeMode = 1 Then
                        '手入力
                        TextBox(TxtIndex).ImeMode = Windows.Forms.ImeMode.Off
                    Else
                        'コード検索
                        TextBox(TxtIndex).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
                    End If
            End Select


            ' Refreshes the name display or option highlight that belongs to this box.
            TextBox_ChangeSub(TxtIndex)


            EditFlag = -1

        Catch ex As Exception
        End Try
    End Sub

    '--------------------------------------------------
    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        ' Clicking an option label stores its value in box 5. The TextChanged handler then moves
        ' the highlight, and focus makes box 5 current.
        St = 5
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        ' Label11 stands for value 2 of box 5.
        St = 5
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        ' Label9 stands for value 3 of box 5.
        St = 5
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub

    Private Sub Label1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        ' Label1 stands for value 4 of box 5.
        St = 5
        TextBox(St).Text = "4"
        TextBox(St).Focus()
    End Sub

    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click
        ' Label19 to Label4 set box 10 to 1, 2 or 3 in the same way.
        St = 10
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        St = 10
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        St = 10
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub

    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click
        ' Label20 and Label5 set box 12 to 1 or 2.
        St = 12
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        St = 12
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' Updates the display tied to a box. Code boxes 3, 4 and 7 show a looked-up name, and option
    ''' boxes 5, 10 and 12 highlight the label matching their value.
    ''' </summary>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        Select Case Index
            Case 3
                RefTxt1.Text = Section_GetName(TextBox(Index).Text)
            Case 4
                RefTxt2.Text = Staff_GetName(TextBox(Index).Text)

            Case 5
                ' Every label in the group is reset first, so at most one stays highlighted.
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
                    ' Any value other than 1 to 3, including empty text, highlights Label1, which
                    ' stands for value 4.
                    Case Else
                        Label1.BackColor = Color.Silver
                        Label1.BorderStyle = BorderStyle.FixedSingle
                End Select
            Case 7
                RefTxt4.Text = Tks_GetName(TextBox(Index).Text)
                KanaLbl.Text = Tks_GetKana(TextBox(Index).Text)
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
                    ' Any value other than 1 or 2 highlights Label4, which stands for value 3.
                    Case Else
                        Label4.BackColor = Color.Silver
                        Label4.BorderStyle = BorderStyle.FixedSingle
                End Select
            Case 12
                Label20.BackColor = Me.BackColor
                Label20.BorderStyle = BorderStyle.None
                Label5.BackColor = Me.BackColor
                Label5.BorderStyle = BorderStyle.None
                ' Here there is no fallback, so values other than 1 or 2 leave both labels
                ' unhighlighted.
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label20.BackColor = Color.Lime
                        Label20.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label5.BackColor = Color.Cyan
                        Label5.BorderStyle = BorderStyle.FixedSingle
                End Select

        End Select
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s As String, s2 As String
        Dim Index As Integer
        Dim CtlName As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim Prefix As String = "TextBox"


        Index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))
        s = ""
        s2 = ""
        TextBox(Index).BackColor = wkBackColor(Index)
        TextBox(Index).TabStop = False
        ' Recorded so that focus coming back to this same box keeps the Escape text saved earlier.
        TxtLastIndex = Index


        Select Case Index
            Case 1
                ' Setting the rewritten date fires TextChanged, so leaving a date box also sets
                ' EditFlag.
                TextBox(Index).Text = GetYYMMDD(TextBox(Index).Text, 0)
            Case 2
                TextBox(Index).Text = GetYYMMDD(TextBox(Index).Text, 0)
        End Select

    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Dim CtlName As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim Prefix As String = "TextBox"

        Index = CInt(CtlName.Substring(Prefix.Length, CtlName.Length - Prefix.Length))
        Try

            ' Tab takes the same route as Up and Down, so the 6 and 11 skips and the code searches
            ' for boxes 4 and 7 apply, with Shift reversing the direction.
            Select Case e.KeyCode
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
