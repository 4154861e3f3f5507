''' <summary>
''' Collects and checks a set of report filters in a modal dialog: a sales-date range, section,
''' staff, sales-class and customer codes, a gender choice and an output type, held in text boxes
''' numbered 1 to 12 and reached through TextBox(index) by control name. ShowDialog stores caller
''' values before the form shows, and Load then attaches shared focus, change and Tab handlers and
''' fills the boxes through Data_Init. St follows the box that last got focus, and the key, button
''' and label handlers all act on it. Arrow, Enter and Tab keys move St through RefarenceCursorMove,
''' while F4, Shift+End and Shift/Alt+Down open lookup popups through RefarenceInput.
''' FunctionMenu(1) checks every field and copies the values into Cfg.UriMonitorStr before closing
''' with OK, and FunctionMenu(2) closes with Cancel.
''' </summary>
Public Class Wnd_UriMonitorFlag
    ''' <summary>
    ''' Index of the box that keyboard handling acts on; TextBox_GotFocus sets it, and the button
    ''' and label handlers set it before calling Focus.
    ''' </summary>
    Dim St As Integer                           'カーソル位置
    ''' <summary>
    ''' Data_Init sets this to 0 after loading values, and TextBox_Change sets it to -1 on every
    ''' text change that follows.
    ''' </summary>
    Dim EditFlag As Integer                     '新規モードフラグ

    ''' <summary>
    ''' Each flag is 1 while its modifier was last seen held and 0 otherwise. KeyUp and the end of
    ''' KeyDown set them, so KeyDown reads the state left by earlier key events, such as the Shift
    ''' press before Enter.
    ''' </summary>
    Dim Key_Shift As Integer                    'シフトキー押下フラグ
    Dim Key_Alt As Integer                      'Altキー押下フラグ
    Dim Key_Ctrl As Integer                     'Ctrlキー押下フラグ
    ''' <summary>
    ''' Box that receives focus when the form loads.
    ''' </summary>
    Dim TxtInitialize As Integer                'テキスト初期値インデックス
    ''' <summary>
    ''' TxtStart and TxtEnd are set to 1 and 12 in Load and bound cursor movement, PageUp/PageDown
    ''' and the Enter-submits test.
    ''' </summary>
    Dim TxtStart As Integer                     'テキスト開始インデックス
    Dim TxtEnd As Integer                           'テキスト終了インデックス
    ''' <summary>
    ''' Text and index of the box when it was last newly entered; Escape restores this text.
    ''' </summary>
    Dim TxtBeforeStr As String                      '変更前テキスト値
    Dim TxtBeforeIndex As Integer                   '変更前テキスト値のインデックス
    ''' <summary>
    ''' Back colour of each box as designed, indexed by box number and saved in Load so LostFocus
    ''' can undo the focus highlight.
    ''' </summary>
    Dim wkBackColor(30) As Color                    'ユーザー定義背景色

    ''' <summary>
    ''' Caller-supplied values indexed by box number; Data_Init copies entries 1 to 12 into the
    ''' boxes when _m is not 0.
    ''' </summary>
    Dim _p(30) As String                        '初期値
    Dim _m As Integer                           '初期値個数
    ''' <summary>
    ''' 初期値ありでモーダル表示
    ''' </summary>
    ''' <param name="Owner"></param>
    ''' <param name="m">初期値個数</param>
    ''' <param name="p">初期値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal m As Integer, ByVal p() As String) As DialogResult
        ' Reads p(0) to p(30), so the caller's array needs at least 31 elements. The values are
        ' stored before MyBase.ShowDialog because the Load event raised during showing runs
        ' Data_Init, which reads _p and _m.
        Dim i As Integer
        For i = 0 To 30
            _p(i) = p(i)
        Next
        _m = m
        ShowDialog = MyBase.ShowDialog(Owner)
    End Function
    ''' <summary>
    ''' フォームのKEY DOWNイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Wnd_UriMonitorFlag_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is set in Load, so this runs before the focused box handles the key. wkFlag
        ' becomes -1 when a popup was opened, so all modifier flags are cleared. A modifier
        ' released while the popup had focus then does not stay recorded as held.
        Dim wkKeyCd As Keys
        Dim wkFlag As Integer

        wkFlag = 0
        wkKeyCd = e.KeyCode
        Select Case wkKeyCd
            Case Keys.Escape
                ' Brings back the text from when the box was first entered and puts the caret at
                ' the end with nothing selected.
                TextBox(St).Text = TxtBeforeStr                         'Change前の値を表示
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            Case Keys.Up
                ' Up moves backward; RefarenceCursorMove only changes St, so focus must be moved
                ' here.
                RefarenceCursorMove(1)
                TextBox(St).Focus()
            Case Keys.Down
                ' Down opens the lookup popup if Shift or Alt was recorded as held by an earlier
                ' key event; otherwise it moves forward.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    wkFlag = -1
                Else
                    Call RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            Case Keys.Enter
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' Enter on the last box (St 12 when TxtEnd is 12) submits like F7 and Button1;
                    ' Shift+Enter moves backward instead.
                    If St >= TxtEnd Then
                        FunctionMenu(1)
                    Else
                        Call RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If

            Case Keys.PageUp
                ' PageUp and PageDown jump to the first or last box; the box's GotFocus then
                ' updates St.
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            Case Keys.F1
            Case Keys.F2
                ' F2 toggles between selecting all text and placing the caret at the end with no
                ' selection.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart() = Microsoft.VisualBasic.Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9
                'システムモード表示（開発管理者用）
                If ((e.KeyData And Keys.Shift) = Keys.Shift) And ((e.KeyData And Keys.Control) = Keys.Control) Then
                    '開発管理者用  動作モードメニュー表示（アプリケーション的には使用不可　動作確認用）
                    '              ウィンドウを画面中央に表示と言う意味で使用
                    Call WindowSetCenter(Me)
                Else
                    ' Plain F9 closes with Cancel; only Ctrl+Shift+F9 centres the window instead.
                    FunctionMenu(2)
                End If
            Case Keys.F4
                Call RefarenceInput(St)
                TextBox(St).Focus()
                wkFlag = -1
            Case Keys.End
                ' Shift+End opens the lookup popup for the current box; plain End is left to the
                ' text box.
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    wkFlag = -1
                End If
        End Select
        ' With no popup, the flags are read again from this key's KeyData. For example, after
        ' Shift+Enter, Key_Shift stays 1 until the next KeyUp.
        If wkFlag = 0 Then
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If

    End Sub
    ''' <summary>
    ''' 前後現在行の参照テーブルの更新と順送り、正送り
    ''' </summary>
    ''' <param name="MoveKey">0:順送り　1:逆送り</param>
    ''' <remarks></remarks>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        ' Before moving, boxes 4, 6 and 7 have their text replaced by a search result: staff,
        ' sales class or customer search when the matching Cfg mode is 0, and for box 7
        ' Tks_KarteToCodeSearch when it is not. Then St moves forward (0) or backward (1) to a
        ' visible box.
        Dim Wst As Integer
        Select Case St
            Case 4
                If Cfg.StaffSearchCodeMode = 0 Then
                    TextBox(St).Text = Staff_Search(Me, TextBox(St).Text)
                End If
            Case 6
                If Cfg.UriClassSearchCodeMode = 0 Then
                    TextBox(St).Text = UriClass_Search(Me, TextBox(St).Text)
                End If
            Case 7
                If Cfg.TksSearchCodeMode = 0 Then
                    TextBox(St).Text = Tks_Search(Me, TextBox(St).Text)
                Else
                    TextBox(St).Text = Tks_KarteToCodeSearch(Me, TextBox(St).Text)
                End If
            Case Else
        End Select

        Wst = St

        Select Case MoveKey
            Case 0
                ' Forward moves skip the boxes that take no input: 4 goes to 6 and 10 goes to 12.
                ' Other moves step through CursorMove until a visible box is found or TxtEnd is
                ' reached.
                If Wst = 4 Then
                    Wst = 6
                ElseIf Wst = 10 Then
                    Wst = 12
                Else
                    Do While Wst < TxtEnd
                        Wst = CursorMove(Wst, 0, TxtStart, TxtEnd)

                        If TextBox(Wst).Visible = True Then
                            Exit Do
                        End If
                    Loop
                End If
                ' St changes only when the target box is visible, so if the walk ends on a hidden
                ' box the cursor stays where it was.
                If TextBox(Wst).Visible = True Then
                    St = Wst
                End If
            Case 1
                ' Backward moves mirror the forward skips: 6 goes to 4 and 12 goes to 10. Other
                ' moves walk down toward TxtStart.
                If Wst = 6 Then
                    Wst = 4
                ElseIf Wst = 12 Then
                    Wst = 10
                Else
                    Do While Wst > TxtStart
                        Wst = CursorMove(Wst, 1, TxtStart, TxtEnd)
                        If TextBox(Wst).Visible = True Then
                            Exit Do
                        End If
                    Loop
                End If
                If TextBox(Wst).Visible = True Then
                    St = Wst
                End If
        End Select

    End Sub
    ''' <summary>
    ''' 参照フォーム表示
    ''' </summary>
    ''' <param name="Index">テキストボックスのインデックス番号</param>
    ''' <remarks></remarks>
    Private Sub RefarenceInput(ByVal Index As Integer)
        ' Opens the popup for the box index: calendar for 1 and 2, and section, staff, sales-class
        ' or customer search for 3, 4, 6 and 7. When a popup is accepted, its result is read from
        ' Cfg.WinStr(2) into the box. Other indexes do nothing, and exceptions are caught without
        ' a message.
        Try
            Select Case Index
                Case 1, 2
                    Dim FmVw As Wnd_Calender
                    FmVw = New SYREBEX.Wnd_Calender
                    ' The calendar's ShowDialog takes a screen position offset from this form, and
                    ' its return value is used directly as the condition instead of being compared
                    ' with DialogResult.OK.
                    If FmVw.ShowDialog(Me, Me.Left + 130, Me.Top + 63) Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    ' Each popup is disposed after its value is read. The text is then selected so
                    ' the next typing replaces it.
                    FmVw.Dispose()
                    TextBox(Index).SelectAll()
                Case 3
                    Dim FmVw As Wnd_SectionSearch
                    FmVw = New Wnd_SectionSearch
                    If FmVw.ShowDialog(Me, 1) = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    FmVw.Dispose()
                    TextBox(Index).SelectAll()
                Case 4
                    Dim FmVw As Wnd_StaffSearch
                    FmVw = New Wnd_StaffSearch
                    If FmVw.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    FmVw.Dispose()
                    TextBox(Index).SelectAll()
                Case 6
                    Dim FmVw As Wnd_UriClassSearch
                    FmVw = New Wnd_UriClassSearch
                    If FmVw.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    FmVw.Dispose()
                    TextBox(Index).SelectAll()
                Case 7
                    Dim FmVw As Wnd_TksSearch
                    FmVw = New Wnd_TksSearch
                    If FmVw.ShowDialog(Me, 1, "", "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    FmVw.Dispose()
                    TextBox(Index).SelectAll()
            End Select
        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enter and Escape are marked handled so the boxes do not process those characters; their
    ''' actions run in the KeyDown handler.
    ''' </summary>
    Private Sub Wnd_UriMonitorFlag_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Releasing a modifier gives KeyData without that modifier. For example, releasing Shift sets
    ''' Key_Shift back to 0.
    ''' </summary>
    Private Sub Wnd_UriMonitorFlag_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' The order matters here. Colours are saved before any focus highlight, and handlers are
    ''' attached before Data_Init so its text assignments refresh the name labels. Setting
    ''' ActiveControl last raises GotFocus on box 1, which sets St.
    ''' </summary>
    Private Sub Wnd_UriMonitorFlag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor                          '表示カーソルをビジー状態にする

            '-- Windowカスタマイズ Icon表示他
            '----------------------------------------------------------------------------------
            Me.Icon = ProductMode_SetIcon()                         ' WINDOWUに共通の○×マーク画像をセット

            ' 入力エリアの開始
            TxtStart = 1
            ' Twelve numbered boxes form the input range, and movement never leaves 1 to 12.
            TxtEnd = 12
            ' 初期カーソル位置の設定
            TxtInitialize = 1

            ' フォームコントロールを設定（順送り、逆順送りリスト）

            Call SetWndTabs(Me)                                     '/*ユーザー定義関数*/

            'イベントプロシージャをアタッチ
            Dim i As Integer
            For i = TxtStart To TxtEnd
                'テキストボックスの配列要素的ならモジュールレベル変数（配列）に追加
                If i = 11 Or i = 5 Then '値更新なしは除く
                Else
                    AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                    AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus      'フォーカスを受け取ったとき
                    AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                    AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                    ' Saved before focus can recolour the box, so LostFocus restores the designed
                    ' colour.
                    wkBackColor(i) = TextBox(i).BackColor               'ユーザー定義色取得
                    TextBox(i).Text = ""                                    '値表示クリア
                    ' Called directly so the name fields and choice labels match the empty text,
                    ' even where setting "" raised no TextChanged.
                    TextBox_ChangeSub(i)
                End If

            Next
            '初期データの設定
            Call Data_Init()
            '各コントロールの初期化
            ' コントロール設定（[閉じる]のみ設定可）--------------------------------------------------------------------
            Call WindowExitDisable(Me)                              '/*ユーザー定義関数*/
            'ファンクション初期化
            Call WndButtonInitialize(Me, 1)                              '/*ユーザー定義関数*/

            Me.Cursor = Cursors.Default                             '表示カーソルを元に戻す
            ' Lets the form KeyDown handler see keys pressed in any box.
            Me.KeyPreview = True

            Me.ActiveControl = TextBox(TxtInitialize)               'フォーカス

        Catch ex As System.Exception
            ' Pauses only when a debugger is attached; otherwise the rest of the setup is skipped
            ' without a message.
            If System.Diagnostics.Debugger.IsAttached Then Stop
            Exit Sub
        End Try


    End Sub
    ''' <summary>
    ''' 初期データの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Data_Init()
        ' When _m is 0, defaults are set: the date range from GetMonth, empty code boxes, gender
        ' "3" and the output type from the system value. Any other _m copies _p(1) to _p(12) into
        ' the boxes, skipping 5 and 11.
        Dim Sdate As String = ""
        Dim Edate As String = ""

        Select Case _m
            Case 0
                Try

                Dim DtNow As String
                DtNow = Date.Now.ToString("yyyy/MM/dd")

                ' GetMonth fills Sdate and Edate by reference from today's date and
                ' Cfg.ShopShimebi; Val turns a non-numeric ShopShimebi into 0.
                Call GetMonth(DtNow, Val(SYREBEX.Cfg.ShopShimebi), Sdate, Edate)
                TextBox(1).Text = Sdate
                TextBox(2).Text = Edate
                TextBox(3).Text = ""
                TextBox(4).Text = ""

                TextBox(6).Text = ""
                TextBox(7).Text = ""
                TextBox(8).Text = ""
                TextBox(9).Text = ""
                TextBox(10).Text = "3"

                ' Only a system value of 1 gives "1"; any other value, including an empty one,
                ' gives "2".
                If Val(SystemValueGet("初期値_税計算")) = 1 Then
                    TextBox(12).Text = "1"
                Else
                    TextBox(12).Text = "2"
                End If

                Catch ex As System.Exception

            End Try
            Case Else
                Dim i As Integer
                For i = 1 To 12
                    If i = 11 Or i = 5 Then '値更新なしは除く
                    Else
                        TextBox(i).Text = _p(i)
                    End If
                Next
        End Select
        ' Reset after loading, because each text assignment above raised TextChanged, which set
        ' EditFlag to -1.
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' 表示ボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Runs the same checks and submit as F7 and Enter on the last box.
        FunctionMenu(1)
    End Sub
    ''' <summary>
    ''' 閉じるボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes with Cancel, the same as plain F9.
        FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' 売上日　▼（参照）ボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' St is set before Focus. GotFocus saves TxtBeforeStr only when this box is newly
        ' entered.
        St = 1
        ' Focus runs first so the box is highlighted and St is current while the popup is open;
        ' the accepted value then lands in that box.
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub
    ''' <summary>
    ''' 売上日　▼（参照）ボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Same sequence as Button3, for the end-date box 2.
        St = 2
        TextBox(St).Focus()
        Call RefarenceInput(St)

    End Sub
    ''' <summary>
    ''' 部門検索ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Opens the section search for box 3.
        St = 3
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub
    ''' <summary>
    ''' スタッフ検索ボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Opens the staff search for box 4.
        St = 4
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        ' Opens the sales-class search for box 6.
        St = 6
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Opens the customer search for box 7.
        St = 7
        TextBox(St).Focus()
        Call RefarenceInput(St)
    End Sub
    ''' <summary>
    ''' ファンクションメニュー
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Private Sub FunctionMenu(ByVal Index As Integer)
        ' Case 1 checks the fields in a fixed order and stops at the first failure, with a message
        ' and focus on that box; values are saved only when every check passes. Case 2 cancels.
        Select Case Index

            Case 1          '表示
                Dim i As Integer

                '日付を"〇月〇日"から"/"区切りに変換
                TextBox(1).Text = GetYYMMDD(TextBox(1).Text, 0)
                ' Dates are converted first so the IsDate checks and the saved values both use the
                ' slash-separated text.
                TextBox(2).Text = GetYYMMDD(TextBox(2).Text, 0)
                '売上日
                If TextBox(1).Text.Length > 0 And (IsDate(TextBox(1).Text) = False) Then
                    SX_Msgbox("売上日が無効です", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                ElseIf TextBox(2).Text.Length > 0 And (IsDate(TextBox(2).Text) = False) Then
                    SX_Msgbox("売上日が無効です", 8, APPNAME)
                    TextBox(2).Focus()
                    Exit Sub
                ElseIf TextBox(1).Text.Length = 0 And TextBox(2).Text.Length = 0 Then
                    SX_Msgbox("売上日を指定してください", 8, APPNAME)
                    TextBox(1).Focus()
                    Exit Sub
                ElseIf TextBox(3).Text.Length > 0 And Section_ChkEnabled(TextBox(3).Text) = False Then
                    SX_Msgbox("無効な部門コードです", 8, APPNAME)
                    TextBox(3).Focus()
                    Exit Sub
                ElseIf TextBox(4).Text.Length > 0 And Staff_ChkEnabled(TextBox(4).Text) = False Then
                    SX_Msgbox("無効なスタッフコードです", 8, APPNAME)
                    TextBox(4).Focus()
                    Exit Sub
                ElseIf TextBox(6).Text.Length > 0 And UriClass_ChkEnabled(TextBox(6).Text) = False Then
                    SX_Msgbox("無効な売上分類コードです", 8, APPNAME)
                    TextBox(6).Focus()
                    Exit Sub
                ElseIf TextBox(7).Text.Length > 0 And Tks_ChkEnabled(TextBox(7).Text) = False Then
                    SX_Msgbox("無効な顧客コードです", 8, APPNAME)
                    TextBox(7).Focus()
                    Exit Sub
                ElseIf Val(TextBox(10).Text) < 1 Or Val(TextBox(10).Text) > 3 Then
                    SX_Msgbox("性別は 1 から 3 で指定して下さい", 8, APPNAME)
                    TextBox(10).Focus()
                    Exit Sub
                ElseIf Val(TextBox(12).Text) < 1 Or Val(TextBox(12).Text) > 2 Then
                    SX_Msgbox("出力区分は 1 から 2 で指定して下さい", 8, APPNAME)
                    TextBox(12).Focus()
                    Exit Sub
                Else
                    ' Writes indexes 1 to 12 of Cfg.UriMonitorStr. Boxes 5 and 11 take no input,
                    ' so indexes 5 and 11 always get "4" and "5".
                    For i = 1 To 12
                        If i = 5 Then
                            Cfg.UriMonitorStr(i) = "4"
                        ElseIf i = 11 Then
                            Cfg.UriMonitorStr(i) = "5"
                        Else
                            Cfg.UriMonitorStr(i) = TextBox(i).Text
                        End If
                    Next
                    ' Setting DialogResult makes the caller's ShowDialog return OK.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Case 2          '閉じる
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' コントロール配列代替関数
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Finds the box named "TextBox" plus the index among the form's direct child controls. For
        ' example, 7 gives TextBox7. An unknown name gives Nothing, and callers then fail when
        ' they use the result.
        Return CType(Controls("TextBox" + index.ToString()), TextBox)             'コントロール名方式の場合
    End Function
    ''' <summary>
    ''' テキストボックスに入った時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        '//「TextBox(index).GotFocus」の代わり
        Dim Name As String = CType(sender, TextBox).Name
        Dim NameHead As String = "TextBox"      '固定
        Dim index As Integer
        ' The index is the part of the name after "TextBox". For example, "TextBox12" gives 12,
        ' and a non-numeric suffix makes CInt throw.
        index = CInt(Name.Substring(NameHead.Length, Name.Length - NameHead.Length))
        'カーソル制御
        Try
            ' The focused box becomes a tab stop while LostFocus removes it; Tab movement itself
            ' runs in TextBox_PreviewKeyDown.
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True
            ' TxtBeforeStr keeps the value from when the box was first entered. Focus can come
            ' back to the same box after a popup, and Escape still restores the original text.
            Select Case index
                Case TxtBeforeIndex
                Case Else
                    ' For example, entering box 3, opening a popup and coming back keeps box 3's
                    ' first text. Moving to box 4 and then back to 3 saves box 3 again.
                    TxtBeforeStr = TextBox(index).Text
                    TxtBeforeIndex = index
            End Select
            ' Focus highlight colour; LostFocus puts back the colour saved in wkBackColor.
            TextBox(index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(index).SelectAll()

            ' St is updated last.
            St = index

        Catch ex As System.Exception

        End Try
    End Sub
    ''' <summary>
    ''' テキスト変更時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        '//「TextBox(index).Change」の代わり
        Dim Name As String = CType(sender, TextBox).Name
        Dim NameHead As String = "TextBox"      '固定
        Dim index As Integer
        ' Index is taken from the sender's name in the same way as TextBox_GotFocus.
        index = CInt(Name.Substring(NameHead.Length, Name.Length - NameHead.Length))


        Dim str As String = ""
        Dim Mstr As String = ""

        '編集中
        Try
            'Changeイベントは、Textの変更前（Change）にも発生する
            Select Case index
                ' For the staff, sales-class and customer boxes, search mode 1 turns the input
                ' method off. Any other mode sets half-width katakana, the mode in which
                ' RefarenceCursorMove runs a name search on the text.
                Case 4
                    If Cfg.StaffSearchCodeMode = 1 Then
                        TextBox(index).ImeMode = Windows.Forms.ImeMode.Off
                    Else
                        TextBox(index).ImeMode = Windows.Forms.ImeMode.KatakanaHalf                                 'カタカナ
                    End If
                Case 6
                    If Cfg.UriClassSearchCodeMode = 1 Then
                        TextBox(index).ImeMode = Windows.Forms.ImeMode.Off
                    Else
                        TextBox(index).ImeMode = Windows.Forms.ImeMode.KatakanaHalf                                 'カタカナ
                    End If
                Case 7
                    If Cfg.TksSearchCodeMode = 1 Then
                        TextBox(index).ImeMode = Windows.Forms.ImeMode.Off
                    Else
                        TextBox(index).ImeMode = Windows.Forms.ImeMode.KatakanaHalf                                 'カタカナ
                    End If
            End Select

            ' Refreshes the dependent name fields and labels, then marks the form as edited.
            TextBox_ChangeSub(index)
            EditFlag = -1

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' 性別（男性）ラベルのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click
        ' The three labels act as choice buttons for box 10. Setting the text raises TextChanged,
        ' which repaints the labels through TextBox_ChangeSub.
        St = 10
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' 性別（女性）ラベルのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        St = 10
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' 性別（どちらも）ラベルのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Label4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        St = 10
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' 税法（税別）のクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click
        ' Labels 20 and 5 act as choice buttons for box 12, setting "1" and "2".
        St = 12
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' 税法（税込）のクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        St = 12
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' テキスト変更時のサブルーチン（値に応じた処理）
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        ' Code boxes show the name looked up from their code; box 7 also fills KanaLbl. Boxes 10
        ' and 12 clear every choice label and then highlight the one that matches the value.
        Select Case Index
            Case 3
                RefTxt1.Text = Section_GetName(TextBox(Index).Text)
            Case 4
                RefTxt2.Text = Staff_GetName(TextBox(Index).Text)
            Case 6
                RefTxt3.Text = UriClass_GetName(TextBox(Index).Text)
            Case 7
                RefTxt4.Text = Tks_GetName(TextBox(Index).Text)
                KanaLbl.Text = Tks_GetKana(TextBox(Index).Text)
            Case 10
                Label19.BackColor = Me.BackColor
                Label19.BorderStyle = Windows.Forms.BorderStyle.None
                Label17.BackColor = Me.BackColor
                Label17.BorderStyle = Windows.Forms.BorderStyle.None
                Label4.BackColor = Me.BackColor
                Label4.BorderStyle = Windows.Forms.BorderStyle.None
                Select Case Val(TextBox(Index).Text) '倒れたボタン
                    Case 1
                        Label19.BackColor = Color.LightSkyBlue
                        Label19.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    Case 2
                        Label17.BackColor = Color.Pink
                        Label17.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    ' Any value of box 10 other than 1 or 2, including "" and "7", highlights the
                    ' third label.
                    Case Else
                        Label4.BackColor = Color.Silver
                        Label4.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                End Select

            Case 12
                Label20.BackColor = Me.BackColor
                Label20.BorderStyle = Windows.Forms.BorderStyle.None
                Label5.BackColor = Me.BackColor
                Label5.BorderStyle = Windows.Forms.BorderStyle.None
                ' For box 12, values other than 1 and 2 leave both labels cleared.
                Select Case Val(TextBox(Index).Text) '倒れたボタン
                    Case 1
                        Label20.BackColor = Color.Lime
                        Label20.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    Case 2
                        Label5.BackColor = Color.Cyan
                        Label5.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' フォーカスが外れた時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '//「TextBox(index).LostFocus」の代わり
        Dim Name As String = CType(sender, TextBox).Name
        Dim NameHead As String = "TextBox"      '固定
        Dim index As Integer
        index = CInt(Name.Substring(NameHead.Length, Name.Length - NameHead.Length))

        Dim Str As String = ""
        Dim MStr As String = ""

        TextBox(index).BackColor = wkBackColor(index)

        TextBox(index).TabStop = False
        Select Case index
            Case 1
                TextBox(index).Text = GetYYMMDD(TextBox(index).Text, 0)
            Case 2
                TextBox(index).Text = GetYYMMDD(TextBox(index).Text, 0)

            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' プレビューキーイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        '//「TextBox(index).PreviewKeyDown」の代わり
        Dim Name As String = CType(sender, TextBox).Name
        Dim NameHead As String = "TextBox"      '固定
        Dim index As Integer
        index = CInt(Name.Substring(NameHead.Length, Name.Length - NameHead.Length))

        Try
            Select Case e.KeyCode

                Case Keys.Tab
                    'Tab キー(PreviewKeyDownの段階で フォーカスを移動するなら)
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)
                    Else
                        Call RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
            End Select

        Catch ex As Exception

        End Try
    End Sub

End Class
