' Collects the criteria for a customer direct-mail extraction in the form's boxes TextBox1 to
' TextBox31 and saves them for the caller when confirmed. Every box is reached by number through
' TextBox(), and St holds the number of the current box, which all handlers share. Key and click
' handlers either move between boxes through RefarenceCursorMove or open a lookup dialog through
' RefarenceInput, and TextChanged keeps the side labels in step through TextBox_ChangeSub. The
' caller must use the ShowDialog overload so that AddMode is set before Load chooses between
' defaults and the previous criteria. Confirming with FunctionMenu(1) copies boxes 1 to 31 into
' Cfg.TksDMListStr and closes with OK, and Data_Set reads those same slots back on a later
' opening.
Imports VB = Microsoft.VisualBasic

Public Class Wnd_TksDMList
    '---------------------------------------------------------------------
    '   処理名：  顧客ＤＭ抽出リスト
    '---------------------------------------------------------------------

    '---------------------------------------------------------------------
    '   定数／変数宣言
    '---------------------------------------------------------------------
    Dim St As Integer                       'Index of the current text box
    ''' <summary>
    ''' TextBox_Change sets this to -1 on every text change, and Data_Init and Data_Set reset it to
    ''' 0 after filling the boxes, because their own assignments raise TextChanged and would
    ''' otherwise leave it at -1.
    ''' </summary>
    Dim EditFlag As Integer                 'フォームでのデータ編集を検知
    ''' <summary>
    ''' Each flag is 1 when that modifier was held at the last recorded key event and 0 otherwise.
    ''' They are written in KeyUp and at the end of KeyDown, so a key press reads the state recorded
    ''' by the event before it, not by its own KeyData.
    ''' </summary>
    Dim Key_Shift, Key_Alt, Key_Ctrl As Integer         'Declaration of form-level variables to hold state of the key modifiers 

    ''' <summary>
    ''' Number of the box that gets focus when the form opens; Load sets it to 1.
    ''' </summary>
    Dim TxtInitialize As Integer         'フォーム初期値設定場所
    ''' <summary>
    ''' TxtStart is 1 and TxtEnd is 30, and these bound the step-by-step navigation. Box 31 lies
    ''' beyond TxtEnd, so it is only reached through the fixed hops between 23, 31 and 24.
    ''' </summary>
    Dim TxtStart As Integer         'フォームの開始場所
    Dim TxtEnd As Integer         'フォームの最終入力場所
    ''' <summary>
    ''' Set to 31 in Load. It is the upper bound for wiring handlers and for saving, so box 31 is
    ''' saved even though navigation by steps stops at TxtEnd.
    ''' </summary>
    Dim TxtLast As Integer         'フォームの最終場所
    ''' <summary>
    ''' Text the current box held when it became current. Escape writes it back.
    ''' </summary>
    Dim TxtBeforeStr As String      'テキストの変更前の値

    'テキストボックス用背景色
    Dim wkBackColor(40) As System.Drawing.Color '来店のみ=40
    ''' <summary>
    ''' 1 reloads the saved criteria. 0, 2 and 3 start from defaults and differ only in the prompt
    ''' shown in Label47.
    ''' </summary>
    Dim AddMode As Integer

    ''' <summary>
    ''' AddMode has to be stored before the base ShowDialog call, because Load runs inside that call
    ''' and reads it there.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal _AddMode As Integer) As System.Windows.Forms.DialogResult
        '処理：呼出し元サブ呼び出し

        AddMode = _AddMode
        ShowDialog = MyBase.ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' KeyPreview is set in Load, so this handler sees keys typed in any box before the box does.
    ''' Tab is not handled here but in TextBox_PreviewKeyDown.
    ''' </summary>
    Private Sub Wnd_TksDMList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '---------------------------------------------------------------------
        '   機能：   キー押下処理
        '　 引数：　 e             - キーイベント情報
        '   戻値：  なし
        '   備考：
        '---------------------------------------------------------------------
        Dim Key2_Shift As Integer       'Declaration of “second level” variable to hold state of the Shift key modifier
        Dim KeyCode As Keys
        Dim Shift As Integer
        Dim CmButton As System.Windows.Forms.Button

        'Move textBox Property Declaration
        Dim Index As Integer
        Dim MoveKey As Integer

        KeyCode = e.KeyCode

        ' Branches that open a lookup dialog set this to -1, and the block at the end then clears
        ' all modifier flags instead of recording them.
        Key2_Shift = 0
        MoveKey = -1

        Select Case (KeyCode)

            Case Keys.Escape
                'Input Cancel
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length        'Returns/sets the starting position of text selected in a text box
                TextBox(St).SelectionLength = 0                             'Returns/sets the number of characters selected in a text box

            Case Keys.Up
                ' Passing 1 moves backward. RefarenceCursorMove updates St, so Focus lands on the
                ' new box, or stays on the same box if no move was possible.
                RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down
                ' Key_Shift and Key_Alt come from the previous event. For example, holding Shift
                ' records Key_Shift = 1 at the end of Shift's own KeyDown, so the following Down
                ' opens the lookup instead of moving.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Key2_Shift = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            Case Keys.Enter
                ' Shift+Enter moves backward like Up, using the Shift state recorded by the
                ' previous event.
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)      'Move Shift + Enter
                    TextBox(St).Focus()

                Else
                    ' On box TxtEnd, the last in the order, Enter asks to run the extraction
                    ' instead of moving on. Box 31 comes between 23 and 24.
                    If St = TxtEnd Then
                        FunctionMenu(1)
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If

            Case Keys.PageUp
                ' PageUp and PageDown only set focus; TextBox_GotFocus then updates St and
                ' TxtBeforeStr for the target box.
                TextBox(TxtStart).Focus()

            Case Keys.PageDown
                TextBox(TxtEnd).Focus()

            Case Keys.F1
                FunctionMenu(3)

            Case Keys.F2

                'BAS_02CopyNyuryokuバージョン　Ｆ２からＰｄｕｐへ
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = VB.Len(TextBox(St).Text)
                End If

            Case Keys.F7
                ' F7, F9 and F1 run the same actions as Button1, Button2 and Button14: confirm,
                ' cancel and reset.
                FunctionMenu(1)

            Case Keys.F9
                ' Unlike the recorded flags, this test reads the modifiers of the current event,
                ' so only Shift+Ctrl+F9 recentres the window and any other F9 cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If

            Case Keys.F4
                ' Opens the lookup for the current box whatever modifiers are held. Boxes with no
                ' case in RefarenceInput do nothing.
                RefarenceInput(St)
                TextBox(St).Focus()
                Key2_Shift = -1

            Case Keys.End
                ' Shift+End opens the lookup like F4. A plain End is left to the text box.
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Key2_Shift = -1
                End If

        End Select

        ' Records this event's modifiers for the next key. After a lookup dialog the flags are
        ' cleared instead, so a Shift held when the dialog opened cannot make the next Down or
        ' Enter act as shifted.
        If Key2_Shift = 0 Then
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
    ''' MoveKey 0 moves forward and 1 moves backward. First, a code box that is being left has its
    ''' text replaced with the result of the matching search function, but only when that field's
    ''' search code mode in Cfg is 0. Then the next visible box is chosen and made current in St,
    ''' and the caller sets focus.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        '------------------------------------------------------------
        '   機能：   次項目または、参照処理実行
        '   戻り値： なし
        '------------------------------------------------------------
        Dim Index As Integer
        Dim Ctl As Control

        'Check input value  
        Select Case (St)
            Case 14
                If Cfg.TksClassSearchCodeMode = 0 Then
                    TextBox(St).Text = TksClass_Search(Me, TextBox(St).Text)
                End If
            Case 15
                If Cfg.StaffSearchCodeMode = 0 Then
                    TextBox(St).Text = Staff_Search(Me, TextBox(St).Text)
                End If
            Case 23
                If Cfg.ItemClass1SearchCodeMode = 0 Then
                    TextBox(St).Text = ItemClass1_Search(Me, TextBox(St).Text)
                End If
            Case 31
                If Cfg.ItemClass2SearchCodeMode = 0 Then
                    ' Box 31 is searched within the value in box 23, which is why the two are kept
                    ' next to each other in the navigation order.
                    TextBox(St).Text = ItemClass2_Search(Me, TextBox(St).Text, TextBox(23).Text)
                End If
            Case 24
                If Cfg.ItemSearchCodeMode = 0 Then
                    TextBox(St).Text = Item_Search(Me, TextBox(St).Text, 0)
                End If
            Case 26
                If Cfg.TksMotiveSearchCodeMode = 0 Then
                    TextBox(St).Text = TksMotive_Search(Me, TextBox(St).Text)
                End If
        End Select

        'Check Disable and Enable textbox
        Index = St
        ' Going forward, 23 goes to 31 and 31 goes to 24; any other box steps through CursorMove
        ' until it reaches a visible box or reaches TxtEnd. At TxtEnd, say 30, the loop exits
        ' before any step, so Index stays 30.
        Select Case (MoveKey)
            Case 0
                If Index = 23 Then
                    Index = 31
                ElseIf Index = 31 Then
                    Index = 24
                Else
                    Do
                        If Index >= TxtEnd Then Exit Do
                        Index = CursorMove(Index, 0, TxtStart, TxtEnd)
                    Loop While TextBox(Index).Visible = False
                End If
                ' If the loop stopped on a hidden box, this check leaves St unchanged, so the
                ' cursor stays where it was.
                If TextBox(Index).Visible = True Then
                    ' TxtBeforeStr is captured here because St already equals the new box when
                    ' Focus raises GotFocus, and GotFocus only captures when St differs.
                    If Index <> St Then TxtBeforeStr = TextBox(Index).Text
                    St = Index
                End If
            Case 1
                ' Going backward reverses the hops, 31 to 23 and 24 to 31, and the loop stops at
                ' TxtStart, so moving back from box 1 keeps box 1.
                If Index = 31 Then
                    Index = 23
                ElseIf Index = 24 Then
                    Index = 31
                Else
                    Do
                        If Index <= TxtStart Then Exit Do
                        Index = CursorMove(Index, 1, TxtStart, TxtEnd)
                    Loop While TextBox(Index).Visible = False
                End If
                If TextBox(Index).Visible = True Then
                    If Index <> St Then TxtBeforeStr = TextBox(Index).Text
                    St = Index
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Opens the lookup or calendar dialog that belongs to box Index, with positions offset from
    ''' the form's top-left corner. On acceptance the box takes its text from Cfg.WinStr(2), and in
    ''' every handled case the box text is then selected. Numbers with no case do nothing, and any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        '------------------------------------------------------------
        '   機能：   参照押下処理
        '   戻り値： なし
        '------------------------------------------------------------
        Try
            Select Case (Index)

                Case 12
                    Dim Wnd As New Wnd_TksLankRaitenSearch
                    ' Boxes 12 and 13 pass their current text to the dialog; the class, staff,
                    ' section and item lookups pass a 1 and an empty string instead.
                    If Wnd.ShowDialog(Me, (Me.Left + 120), (Me.Top + 160), TextBox(Index).Text) = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 13
                    Dim Wnd As New Wnd_TksLankKingakuSearch
                    If Wnd.ShowDialog(Me, (Me.Left + 120), (Me.Top + 150), TextBox(Index).Text) = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 14
                    Dim Wnd As New Wnd_TksClassSearch
                    If Wnd.ShowDialog(Me, 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 15
                    Dim Wnd As New Wnd_StaffSearch
                    If Wnd.ShowDialog(Me, 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 16
                    Dim Wnd As New Wnd_SectionSearch
                    If Wnd.ShowDialog(Me, 1) = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 18, 19
                    Dim Wnd As New Wnd_Calender
                    ' Calendar results are accepted for any result other than None, while the
                    ' other lookups require OK.
                    If Wnd.ShowDialog(Me, (Me.Left + 130), (Me.Top + 63)) <> System.Windows.Forms.DialogResult.None Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 23
                    Dim Wnd As New Wnd_ItemClass1Search
                    If Wnd.ShowDialog(Me, 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 31
                    Dim Wnd As New Wnd_ItemClass2Search
                    ' The second-level item class lookup receives box 23's text, matching the
                    ' search done in RefarenceCursorMove for box 31.
                    If Wnd.ShowDialog(Me, 1, "", TextBox(23).Text) = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 24
                    Dim Wnd As New Wnd_ItemSearch
                    If Wnd.ShowDialog(Me, 1, "", 0) = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 26
                    Dim Wnd As New Wnd_TksMOtiveSearch
                    If Wnd.ShowDialog(Me, 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

                Case 28
                    Dim Wnd As New Wnd_Calender
                    If Wnd.ShowDialog(Me, (Me.Left + 130), (Me.Top + 63)) <> System.Windows.Forms.DialogResult.None Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    TextBox(Index).SelectAll()

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter and Esc are marked handled so the text box does not beep; their actions are in the
    ''' KeyDown handler.
    ''' </summary>
    Private Sub Wnd_TksDMList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        '---------------------------------------------------------------------
        '   機能：   キープレス押下処理
        '　 引数：　 e               - リターンまたは、ESCボタン
        '   戻値：  なし
        '   備考：
        '---------------------------------------------------------------------

        If e.KeyChar = ChrW(Keys.Enter) Then   '押されたキーがEnterキーならば・・・
            e.Handled = True             'ビープ音を鳴らさない
        End If

        If e.KeyChar = ChrW(27) Then   '押されたキーがESCキーならば・・・
            e.Handled = True             'ビープ音を鳴らさない
        End If
    End Sub
    Private Sub Wnd_TksDMList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        '---------------------------------------------------------------------
        '   機能：   キー解放処理
        '　 引数：　 e             - キーイベント情報
        '   戻値：  なし
        '   備考：
        '---------------------------------------------------------------------

        Try
            ' Re-reads the modifiers from the release event, so letting go of Shift, Alt or Ctrl
            ' clears the matching flag.
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets the box range first, because the wiring loop uses it. It then attaches the shared
    ''' handlers to boxes 1 to 31, fills the boxes according to AddMode, and puts focus on the first
    ''' box.
    ''' </summary>
    Private Sub Wnd_TksDMList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '------------------------------------------------------------
        '   機能：   初期処理
        '   戻り値： なし
        '------------------------------------------------------------
        Try
            Me.Cursor = Cursors.WaitCursor              'カーソルをビジー状態にする

            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1                'Input start point
            TxtEnd = 30                  'Input Final point－（確認終え）
            TxtLast = 31                'Form Length

            TxtInitialize = 1           'フォーム初期値設定場所

            SetWndTabs(Me)
            Dim i As Integer

            For i = TxtStart To TxtLast
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                ' The colour is saved before the box can gain focus, so the highlight colour from
                ' GotFocus is never stored here.
                wkBackColor(i) = TextBox(i).BackColor

                ' Setting an empty box to "" raises no TextChanged, so the labels are refreshed by
                ' the explicit call that follows, even for boxes that start empty.
                TextBox(i).Text = ""
                TextBox_ChangeSub(i)
            Next

            ' Handlers are already attached, so the values filled here raise TextChanged and
            ' update the labels. An AddMode outside 0 to 3 leaves every box empty and the prompt
            ' unchanged.
            Select Case AddMode
                Case 0
                    Data_Init()
                    Label47.Text = "抽出条件を設定してください"
                Case 1
                    Data_Set()
                    Label47.Text = "抽出条件を設定してください"
                Case 2
                    Data_Init()
                    Label47.Text = "さらに追加する抽出条件を設定してください"
                Case 3
                    Data_Init()
                    Label47.Text = "絞り込む条件を設定してください"
            End Select

            'ボタンの使用禁止
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default                 'Return the cursor to the normal state

            ' Makes the form's KeyDown, KeyPress and KeyUp handlers run before the focused box
            ' handles the key.
            Me.KeyPreview = True        'Set KeyPreview property to True allowed the form to handle keypresses before they proceed to the optional field

            ' Assigning ActiveControl raises GotFocus on box 1, which sets St and TxtBeforeStr for
            ' the first time.
            Me.ActiveControl = TextBox(TxtInitialize)     'フォーム初期値設定場所にフォーカスセット

        Catch ex As Exception
            Call System.Diagnostics.Debugger.Break()
        End Try
    End Sub
    ''' <summary>
    ''' Box 17 defaults to "2", boxes 20, 25 and 27 to "3", box 28 to today's date as yyyy/MM/dd,
    ''' and every other box to empty. FunctionMenu(3) reuses this to reset the form.
    ''' </summary>
    Private Sub Data_Init()
        '------------------------------------------------------------
        '   機能：   初期処理
        '   戻り値： なし
        '------------------------------------------------------------
        Try
            TextBox(1).Text = ""     'フリガナ
            TextBox(2).Text = ""     'フリガナ
            TextBox(3).Text = ""     '年齢
            TextBox(4).Text = ""     '年齢
            TextBox(5).Text = ""     '誕生月
            TextBox(6).Text = ""     '誕生月
            TextBox(7).Text = ""    '性別
            TextBox(8).Text = ""    'コード
            TextBox(9).Text = ""    'コード
            TextBox(10).Text = ""    'カルテNo
            TextBox(11).Text = ""    'カルテNo
            TextBox(12).Text = ""    '来店ランク
            TextBox(13).Text = ""    '金額ランク
            TextBox(14).Text = ""    '分類
            TextBox(15).Text = ""    '主担当
            TextBox(16).Text = ""    '部門
            TextBox(17).Text = "2"    'DM区分
            TextBox(18).Text = ""    '期間
            TextBox(19).Text = ""    '期間
            TextBox(20).Text = "3"    '期間中の来店
            TextBox(21).Text = ""    '来店回数
            TextBox(22).Text = ""    '来店回数
            TextBox(23).Text = ""    '技術分類
            TextBox(24).Text = ""    '技術
            TextBox(25).Text = "3"    '新規顧客
            TextBox(26).Text = ""    '来店動機
            TextBox(27).Text = "3"    '来店予想
            TextBox(28).Text = Date.Now.ToString("yyyy/MM/dd")    '失客基準日
            TextBox(29).Text = ""    '失客日数
            TextBox(30).Text = ""    '備考
            TextBox(31).Text = ""    '技術小分類

        Catch ex As Exception

        End Try
        EditFlag = 0
    End Sub
    ''' <summary>
    ''' Reloads boxes 1 to 31 from Cfg.TksDMListStr, the same slots FunctionMenu(1) writes on
    ''' confirmation, and any exception leaves the remaining boxes as they were.
    ''' </summary>
    Private Sub Data_Set()
        '------------------------------------------------------------
        '   機能：   前回の抽出条件を設定
        '   戻り値： なし
        '------------------------------------------------------------

        Try
            For I = 1 To 31
                TextBox(I).Text = Cfg.TksDMListStr(I)
            Next
        Catch ex As Exception

        End Try
        EditFlag = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Each lookup button makes its box current, focuses it, and opens the same dialog F4 would
        ' open there.
        St = 12
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        St = 13
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        St = 14
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        St = 15
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        St = 16
        TextBox(St).Focus()
        RefarenceInput(St)

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        St = 18
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        St = 19
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        St = 23
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        St = 24
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        St = 26
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        St = 28
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        St = 31
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' 1 asks for confirmation and saves, 2 cancels, 3 resets to the defaults. The DialogResult is
    ''' set before Close so the caller's ShowDialog returns that value.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        '------------------------------------------------------------
        '   機能：   ButtonClick実行
        '   戻り値： なし
        '------------------------------------------------------------
        Dim i As Integer
        Dim Ret As Integer
        Dim Ctl As Control

        Select Case Index
            Case 1
                Ret = SX_Msgbox("この条件で抽出します", 5, APPNAME)

                ' Only a return value of 64 saves and closes; any other value puts focus back on
                ' the current box and keeps the form open.
                If Ret = 64 Then
                    ' Saves TxtStart to TxtLast, which includes box 31, so Data_Set can restore
                    ' every box.
                    For i = TxtStart To TxtLast
                        Cfg.TksDMListStr(i) = TextBox(i).Text

                    Next
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If

            Case 2
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()

            Case 3
                Call Data_Init()
                TextBox(St).Focus()

        End Select
    End Sub
    ''' <summary>
    ''' Looks up the control named "TextBox" plus the number in the form's own Controls collection;
    ''' for example, 7 finds "TextBox7". Only direct children of the form are searched by this
    ''' string indexer.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        '------------------------------------------------------------
        '   機能：   テキストボックスオブジェクトを返す
        '   戻り値： テキストボックス
        '------------------------------------------------------------
        TextBox = DirectCast(Controls("TextBox" + index.ToString), System.Windows.Forms.TextBox)
    End Function
    ''' <summary>
    ''' Makes the box current: sets its tab settings and input mode, captures its text for Escape
    ''' when focus comes from another box, highlights it and selects all of its text.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '------------------------------------------------------------
        '   機能：   GotFocus
        '   戻り値： なし
        '------------------------------------------------------------
        'Get the part of the textbox name after the "textbox" portion to only keep the number index
        Dim Index As Integer
        ' The number comes from the control name: "TextBox14" minus the seven characters of
        ' "TextBox" leaves "14", which becomes 14.
        Dim Tmp As String = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Dim key As String = "TextBox"

        Index = CInt(Tmp.Substring(key.Length, Tmp.Length - key.Length))

        Try
            'Move Enable
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True

            'Key Mode Reference Search
            Select Case Index
                ' For the code boxes, search code mode 1 turns the input method off for direct
                ' code entry. Any other mode uses half-width katakana, and with mode 0
                ' RefarenceCursorMove replaces that text with the search result when the box is
                ' left.
                Case 14
                    If Cfg.TksClassSearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                    End If
                Case 15
                    If Cfg.StaffSearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                    End If
                Case 23
                    If Cfg.ItemClass1SearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                    End If
                Case 24
                    If Cfg.ItemSearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                    End If
                Case 26
                    If Cfg.TksMotiveSearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                    End If
                Case 31
                    If Cfg.ItemClass2SearchCodeMode = 1 Then
                        TextBox(Index).ImeMode = ImeMode.Off
                    Else
                        TextBox(Index).ImeMode = ImeMode.KatakanaHalf
                    End If
            End Select

            ' Text is captured only when focus comes from another box, so returning to the same
            ' box, for example after a lookup dialog, keeps the text Escape restores.
            If St = Index Then
            Else
                TxtBeforeStr = TextBox(Index).Text
            End If

            ' The highlight stays until TextBox_LostFocus restores the colour saved in
            ' wkBackColor.
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(Index).SelectAll()
            St = Index
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Parses the box number from the name as TextBox_GotFocus does, refreshes that box's labels,
    ''' and marks the form as edited.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        '------------------------------------------------------------
        '   機能：   テキストボックス変更処理
        '   戻り値： なし
        '------------------------------------------------------------
        Dim Index As Integer
        Dim Tmp As String = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Dim key As String = "TextBox"

        Index = CInt(Tmp.Substring(key.Length, Tmp.Length - key.Length))

        Try
            Dim i As Integer = Index

            TextBox_ChangeSub(Index)

            '変更されたフラグ
            EditFlag = -1

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The choice labels write their value into the box and let TextChanged update the highlight.
    ''' SexLbl1 and SexLbl2 set box 7, Label20 and Label21 set box 17, and Label25 to Label27 set
    ''' box 20.
    ''' </summary>
    Private Sub SexLbl1_Click(sender As System.Object, e As System.EventArgs) Handles SexLbl1.Click
        St = 7
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    Private Sub SexLbl2_Click(sender As System.Object, e As System.EventArgs) Handles SexLbl2.Click
        St = 7
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    Private Sub Label20_Click(sender As System.Object, e As System.EventArgs) Handles Label20.Click
        St = 17
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    Private Sub Label21_Click(sender As System.Object, e As System.EventArgs) Handles Label21.Click
        St = 17
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    Private Sub Label25_Click(sender As System.Object, e As System.EventArgs) Handles Label25.Click
        St = 20
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    Private Sub Label26_Click(sender As System.Object, e As System.EventArgs) Handles Label26.Click
        St = 20
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    Private Sub Label27_Click(sender As System.Object, e As System.EventArgs) Handles Label27.Click
        St = 20
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' Label40 to Label42 set box 25 to 1, 2 and 3. For box 27 the order is Label44 for 1, Label43
    ''' for 2 and Label33 for 3.
    ''' </summary>
    Private Sub Label40_Click(sender As System.Object, e As System.EventArgs) Handles Label40.Click
        St = 25
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    Private Sub Label41_Click(sender As System.Object, e As System.EventArgs) Handles Label41.Click
        St = 25
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    Private Sub Label42_Click(sender As System.Object, e As System.EventArgs) Handles Label42.Click
        St = 25
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub
    Private Sub Label44_Click(sender As System.Object, e As System.EventArgs) Handles Label44.Click
        St = 27
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub
    Private Sub Label43_Click(sender As System.Object, e As System.EventArgs) Handles Label43.Click
        St = 27
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
    Private Sub Label33_Click(sender As System.Object, e As System.EventArgs) Handles Label33.Click
        St = 27
        TextBox(St).Text = "3"
        TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' Updates the labels beside box Index. Choice boxes first reset every option label to the form
    ''' colour, then highlight the one matching VB.Val of the text. Code boxes show the matching
    ''' name in a RefTxt label.
    ''' </summary>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        Dim Val As Double

        Select Case Index
            Case 7
                '性別の選択状態を表示する
                SexLbl1.BackColor = Me.BackColor
                SexLbl1.BorderStyle = BorderStyle.None
                SexLbl2.BackColor = Me.BackColor
                SexLbl2.BorderStyle = BorderStyle.None

                ' VB.Val returns 0 for empty or non-numeric text, so no option is highlighted.
                ' Leading digits count, so "2x" highlights the second option.
                Val = VB.Val(TextBox(Index).Text)
                If Val = 1 Then
                    SexLbl1.BackColor = Color.LightSkyBlue
                    SexLbl1.BorderStyle = BorderStyle.FixedSingle
                ElseIf Val = 2 Then
                    SexLbl2.BackColor = Color.Pink
                    SexLbl2.BorderStyle = BorderStyle.FixedSingle
                End If
            Case 12
                ' Box 12 shows in RefTxt1 and box 13 in RefTxt2; boxes 14, 15 and 16 fill RefTxt3
                ' to RefTxt5, box 23 fills RefTxt6, box 24 fills RefTxt7, box 26 fills RefTxt8,
                ' and box 31 fills RefTxt9.
                RefTxt1.Text = Tks_GetLankStr_Raiten(TextBox(Index).Text)

            Case 13
                RefTxt2.Text = Tks_GetLankStr_Kingaku(TextBox(Index).Text)

            Case 14
                RefTxt3.Text = TksClass_GetName(TextBox(Index).Text)

            Case 15
                RefTxt4.Text = Staff_GetName(TextBox(Index).Text)

            Case 16
                RefTxt5.Text = Section_GetName(TextBox(Index).Text)

            Case 17
                'DM区分の選択状態を表示する
                Label20.BackColor = Me.BackColor
                Label20.BorderStyle = BorderStyle.None
                Label21.BackColor = Me.BackColor
                Label21.BorderStyle = BorderStyle.None

                Val = VB.Val(TextBox(Index).Text)
                If Val = 1 Then
                    Label20.BackColor = Color.PaleGreen
                    Label20.BorderStyle = BorderStyle.FixedSingle
                ElseIf Val = 2 Then
                    Label21.BackColor = Color.Gainsboro
                    Label21.BorderStyle = BorderStyle.FixedSingle
                End If

            Case 20
                '期間中の来店の選択状態を表示する
                Label25.BackColor = Me.BackColor
                Label25.BorderStyle = BorderStyle.None
                Label26.BackColor = Me.BackColor
                Label26.BorderStyle = BorderStyle.None
                Label27.BackColor = Me.BackColor
                Label27.BorderStyle = BorderStyle.None

                Val = VB.Val(TextBox(Index).Text)
                If Val = 1 Then
                    Label25.BackColor = Color.PaleGreen
                    Label25.BorderStyle = BorderStyle.FixedSingle
                ElseIf Val = 2 Then
                    Label26.BackColor = Color.PowderBlue
                    Label26.BorderStyle = BorderStyle.FixedSingle
                ElseIf Val = 3 Then
                    Label27.BackColor = Color.Gainsboro
                    Label27.BorderStyle = BorderStyle.FixedSingle
                End If
            Case 23
                RefTxt6.Text = ItemClass1_GetName(TextBox(Index).Text)
            Case 31
                RefTxt9.Text = ItemClass2_GetName(TextBox(Index).Text)

            Case 24
                ' StrConv with vbNarrow turns full-width characters in the item name into
                ' half-width ones before display.
                RefTxt7.Text = StrConv(Item_GetName(TextBox(Index).Text), vbNarrow)

            Case 25
                '新規顧客の選択状態を表示する
                Label40.BackColor = Me.BackColor
                Label40.BorderStyle = BorderStyle.None
                Label41.BackColor = Me.BackColor
                Label41.BorderStyle = BorderStyle.None
                Label42.BackColor = Me.BackColor
                Label42.BorderStyle = BorderStyle.None

                Val = VB.Val(TextBox(Index).Text)
                If Val = 1 Then
                    Label40.BackColor = Color.PaleGreen
                    Label40.BorderStyle = BorderStyle.FixedSingle
                ElseIf Val = 2 Then
                    Label41.BackColor = Color.PowderBlue
                    Label41.BorderStyle = BorderStyle.FixedSingle
                ElseIf Val = 3 Then
                    Label42.BackColor = Color.Gainsboro
                    Label42.BorderStyle = BorderStyle.FixedSingle
                End If
            Case 26
                RefTxt8.Text = TksMotive_GetName(TextBox(Index).Text)
            Case 27
                '来店予想の選択状態を表示する
                Label44.BackColor = Me.BackColor
                Label44.BorderStyle = BorderStyle.None
                Label43.BackColor = Me.BackColor
                Label43.BorderStyle = BorderStyle.None
                Label33.BackColor = Me.BackColor
                Label33.BorderStyle = BorderStyle.None

                Val = VB.Val(TextBox(Index).Text)
                If Val = 1 Then
                    Label44.BackColor = Color.PaleGreen
                    Label44.BorderStyle = BorderStyle.FixedSingle
                ElseIf Val = 2 Then
                    Label43.BackColor = Color.PowderBlue
                    Label43.BorderStyle = BorderStyle.FixedSingle
                ElseIf Val = 3 Then
                    Label33.BackColor = Color.Gainsboro
                    Label33.BorderStyle = BorderStyle.FixedSingle
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Removes the highlight and the tab stop set in GotFocus. The three date boxes 18, 19 and 28
    ''' have their text passed through GetYYMMDD with 0 when they are left.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '------------------------------------------------------------
        '   機能：   LostFocus
        '   戻り値： なし
        '------------------------------------------------------------

        Dim Index As Integer
        Dim Tmp As String = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Dim key As String = "TextBox"

        Index = CInt(Tmp.Substring(key.Length, Tmp.Length - key.Length))

        TextBox(Index).BackColor = wkBackColor(Index)
        TextBox(Index).TabStop = False

        If Index = 18 Or Index = 19 Or Index = 28 Then
            TextBox(Index).Text = GetYYMMDD(TextBox(Index).Text, 0)
        End If

    End Sub
    ''' <summary>
    ''' Tab is caught here, ahead of KeyDown. It moves forward like Down, or backward when the
    ''' recorded Key_Shift is 1, and then focuses whichever box RefarenceCursorMove made current.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        '------------------------------------------------------------
        '   機能：  PreviewKeyDown txt to bypass Tab key press event
        '   戻り値： なし
        '------------------------------------------------------------

        Dim Index As Integer
        Dim Tmp As String = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Dim key As String = "TextBox"

        Index = CInt(Tmp.Substring(key.Length, Tmp.Length - key.Length))

        Try
            Dim KeyCode As Keys = e.KeyCode

            Select Case (KeyCode)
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
