''' <summary>
''' A modal date-entry dialog that pairs a single text box with a month calendar and hands its
''' result back through Cfg. The caller uses the ShowDialog overload to pass screen coordinates.
''' Load positions the window, wires Button1–2 and TextBox1 to shared index-based handlers, and
''' calls Data_Init to load Cfg.WinStr(3) into both controls. Calendar picks are copied into
''' TextBox1, and Enter, Button1 or the set menu item commit through FunctionMenu(1), writing
''' Cfg.WinStr(2) with YesNo 0. Button2 or the close menu item go through FunctionMenu(2), which
''' returns the original value with YesNo -1. The handlers share St, the saved text and the modifier
''' flags to coordinate focus, Escape and Shift/Alt combinations.
''' </summary>
Public Class Wnd_Calender
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the text box that last took focus, read by every key handler; Data_Init leaves it
    ''' at 0 so the first GotFocus saves the loaded text.
    ''' </summary>
    Dim St As Integer                       'テキスト　SelectAll Flug
    ''' <summary>
    ''' Set to -1 by any TextChanged and reset to 0 at the end of Data_Init.
    ''' </summary>
    Dim EditFlag As Integer                 '編集変更フラグ
    ''' <summary>
    ''' The modifier flags hold 1 or 0 and are captured from the previous key event, so a later
    ''' KeyDown can test a modifier that was pressed on its own just before.
    ''' </summary>
    Dim Key_Shift As Integer                'シフトキー状態
    Dim Key_Alt As Integer                  'オルトキー状態
    Dim Key_Ctrl As Integer                 'コントロールキー状態

    '------------------------------------------------------------
    'インスタンス変数
    '------------------------------------------------------------
    Private TxtInitialize, TxtStart, TxtEnd As Integer
    ''' <summary>
    ''' Text a box held when it gained focus from another box; Escape puts it back.
    ''' </summary>
    Private TxtBeforeStr As String
    ''' <summary>
    ''' Back colour saved on GotFocus before highlighting and restored on LostFocus.
    ''' </summary>
    Private wkBackColor As Color

    '------------------------------------------------------------
    'データモード
    '------------------------------------------------------------
    Private FMode As Integer
    ''' <summary>
    ''' The values given to ShowDialog, applied in Load as the window's X and Y location.
    ''' </summary>
    Private _p2 As Integer
    Private _p3 As String

    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
                             ByVal p2 As Integer, _
                             ByVal p3 As Integer) _
                             As System.Windows.Forms.DialogResult
        ' These must be stored before MyBase.ShowDialog, because Load runs inside that call and
        ' reads them.
        _p2 = p2
        _p3 = p3
        Return MyBase.ShowDialog(Owner)
    End Function

#Region "イベント(オリジナル)"

#Region "キーダウンイベント(テキストボックス全般)"
    '関数名　：Wnd_Calender_KeyDown()
    '機能　　：キーイベント処理（全体）
    '引数　　：
    '戻り値　：
    Private Sub Wnd_Calender_KeyDown(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.KeyEventArgs) _
                                     Handles Me.KeyDown
        Dim KeyCd As Integer

        ' Stays 0 for keys whose modifier state should be kept; -1 marks a key that consumed the
        ' combination, so the flags are cleared below.
        KeyCd = 0

        Select Case e.KeyCode
            Case Keys.Escape '戻し
                ' Works with KeyPress, which swallows the Escape character, so the box shows only
                ' the restored text with the caret at its end.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up
                ' The returned index becomes the new St; with TxtStart and TxtEnd both 1 the range
                ' holds one box.
                St = CursorMove(St, 1, TxtStart, TxtEnd)
                TextBox(St).Focus()

            Case Keys.Down
                ' Example: pressing Shift alone raises KeyDown with Shift in KeyData, so Key_Shift
                ' becomes 1; the following Down then takes this branch instead of moving the
                ' cursor.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    '前回入力値参照
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    KeyCd = -1
                Else
                    St = CursorMove(St, 0, TxtStart, TxtEnd)
                    TextBox(St).Focus()
                End If

            Case Keys.Enter
                ' Enter commits the date exactly as Button1 does.
                FunctionMenu(1)

            Case Keys.PageUp
                ' PageUp and PageDown jump to the first and last wired boxes.
                TextBox(TxtStart).Focus()

            Case Keys.PageDown
                TextBox(TxtEnd).Focus()

            Case Keys.F2
                'F2キー押下時

                'テキストをすべて選択時、次の処理を行う。
                '
                '   既存の処理       "SOKMT05 - ｶﾚﾝﾀﾞｰ(日付の入力)"より
                '
                '    文字範囲の変更（指定時）→F2押下時、文字選択された状況の時選択を解除、解除された状態でF2押下されると全選択の状況にする

                If TextBox(St).SelectionLength = 0 Then
                    'テキストを全て選択
                    TextBox(St).SelectAll()
                Else
                    'テキストの選択を解除
                    TextBox(St).SelectionLength = 0
                    'キャレットをテキストの末に移動
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7 '決定

            Case Keys.F9 '中止ボタン
                ' Only the Shift+Ctrl+F9 combination re-centres the window; plain F9 does nothing
                ' here.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                End If

            Case Keys.F4
                '前回入力値参照（ISamLib02より）
                RefarenceInput(St)
                TextBox(St).Focus()
                KeyCd = -1

            Case Keys.End
                '前回入力項目
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    KeyCd = -1
                End If
        End Select

        'キーがクリアされるキー以外の場合、キーデータ保留
        If KeyCd = 0 Then
            'キー情報内容を取得します
            Key_Shift = 0
            ' Flags come from this key's KeyData, so they describe what was held at this press for
            ' the next KeyDown to read.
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
            '状態をクリアする
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If

    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try

            '---------------------------------------------
            '参照ダイアログのみ表示
            '---------------------------------------------
            Select Case Index
                Case 1 To 2

            End Select

        Catch ex As Exception

        End Try
    End Sub
#End Region


    '関数名　：Wnd_Calender_KeyPress()
    '機能　　：Enter・ESCキー無効
    '引数　　：
    '戻り値　：
    Private Sub Wnd_Calender_KeyPress(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                       Handles Me.KeyPress
        ' With KeyPreview on, marking Enter and Escape handled here keeps the text box from
        ' processing those characters after KeyDown has acted on them.
        If e.KeyChar = ChrW(Keys.Return) Then
            '処理は中止  
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            '処理は中止  
            e.Handled = True
        End If
    End Sub

    '関数名　：Wnd_Calender_KeyUp()
    '機能　　：キーイベント処理（全体）
    '引数　　：
    '戻り値　：
    Private Sub Wnd_Calender_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyUp
        Try
            '------------------------------------------------------------------
            'キー情報バック変数クリア
            '------------------------------------------------------------------

            'キー情報内容を取得します
            Key_Shift = 0
            ' Each key release recomputes the flags from the modifiers reported with the released
            ' key, so a flag stays 1 only while that modifier is still reported.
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

#End Region

#Region "イベント(定型)"
    '関数名　：Wnd_Calender_Load()
    '機能　　：ロード時にイベントを実行する、テキストボックスのテキスト選択/表示、キーイベント捕獲を行う
    '引数　　：
    '戻り値　：
    Private Sub Wnd_Calender_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        Dim num As Integer
        Dim cnt As Integer
        Try

            'カーソル変更
            Me.Cursor = Cursors.WaitCursor

            'アイコンセット
            Icon = ProductMode_SetIcon()

            'ウィンドウ位置の制御
            Location = New Point(_p2, _p3)

            ' A one-box range; widening it requires controls named TextBox2 and up, since the
            ' loops look boxes up by name.
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1

            'TABキー順序設定
            SetWndTabs(Me)

            'ボタンClick
            For num = 1 To 2
                ' One shared handler serves both buttons; it derives the FunctionMenu index from
                ' the button's name.
                AddHandler Button(num).Click, AddressOf Button_Click
            Next num

            'テキスト変更/文字列選択/キーイベント捕獲　設定
            For cnt = TxtStart To TxtEnd
                AddHandler TextBox(cnt).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(cnt).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(cnt).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(cnt).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next cnt

            'データ初期化処理
            Data_Init()

            'ウィンドウ制御（閉じるボタン無効化）
            WindowExitDisable(Me)

            'カーソル元に戻す
            Me.Cursor = Cursors.Default()

            'キーイベント　有効化
            KeyPreview = True

            'フォーカス：当画面開始時にフォーカスされるコントロール
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' Breaks only under a debugger; otherwise the exception is swallowed and the form
            ' still opens.
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

#End Region

#Region "アクティブ制御"

    '関数名　：Data_Init()
    '機能　　：入力項目初期設定
    '引数　　：
    '戻り値　：
    Private Sub Data_Init()
        Try
            ' The normalised value is written back into WinStr(3), so a later cancel returns this
            ' form rather than the raw input.
            Cfg.WinStr(3) = GetYYMMDD(Cfg.WinStr(3), 0)
            ' An empty or unparsable value falls back to today's date, formatted yyyy/MM/dd.
            If IsDate(Cfg.WinStr(3)) Then
                'テキストボックスにセット
                TextBox(1).Text = Cfg.WinStr(3)
                'カレンダー＿日付を設定する
                MonthCalendar1.SelectionStart = DateTime.Parse(Cfg.WinStr(3))
            Else
                TextBox(1).Text = DateTime.Now.ToString("yyyy/MM/dd")
                'カレンダー＿日付を設定する
                MonthCalendar1.SelectionStart = DateTime.Now
            End If
            ' Keeps a single-day selection, so DateChanged can read SelectionEnd as the chosen
            ' day.
            MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        End Try
        EditFlag = 0
        ' Setting the calendar above raised DateChanged, which preset St; clear it so the first
        ' GotFocus saves the loaded text.
        St = 0
    End Sub

    '関数名　：FunctionMenu()
    '機能　　：ファンクションメニュー内のボタンClick時の処理を行う
    '引数　　： Index      ：押されたボタン名のインデックス
    '戻り値　：
    Private Sub FunctionMenu(ByVal Index As Integer)

        ' Index 1 means commit and 2 means cancel; any other index does nothing and leaves the
        ' dialog open.
        Select Case Index
            Case 1
                'Enterキーでカレンダー画面終了時　前回入力値yyyy/MM/ddを正しく表示するため、YYYY/MM/DD形式に内部的に戻し
                '前回入力値配列に格納後、画面を閉じる
                Try
                    ' If GetYYMMDD throws, WinStr(2) keeps its previous value and the dialog still
                    ' closes with OK.
                    Cfg.WinStr(2) = GetYYMMDD(TextBox(1).Text, 0)
                Catch ex As Exception

                End Try
                Cfg.YesNo = 0
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

            Case 2
                '【中止】処理
                Cfg.WinStr(2) = Cfg.WinStr(3)
                Cfg.YesNo = -1
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select


    End Sub

    ' ファンクションメニュー
    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        '処理対象Indexの取得 -----------------------------------
        Index = CInt(CType(sender, Button).Name.Substring("Button".Length, CType(sender, Button).Name.Length - "Button".Length))
        'ボタンのClick処理 リスト内容参照----------------------
        Application.DoEvents()
        FunctionMenu(Index)
    End Sub


    '関数名　：Button()
    '機能　　：インデックス番号にあったボタンを返す
    '引数　　： index  ：ボタンのインデックス
    '戻り値　：Control(index) オブジェクト
    Private Function Button(ByVal index As Integer) As Button
        '　引数にセットされたインデックス番号にあったボタンを返す
        Return CType(Controls("Button" & index.ToString), Button)
    End Function


    '関数名　：TextBox()
    '機能　　：インデックス番号にあったテキストボックスを返す
    '引数　　： index  ：テキストボックスのインデックス
    '戻り値　：Control(index) オブジェクト
    Private Function TextBox(ByVal index As Integer) As TextBox
        '　引数にセットされたインデックス番号にあったテキストボックスを返す
        Return CType(Controls("TextBox" & index.ToString), TextBox)
    End Function

    '関数名　：TextBox_GotFocus()
    '機能　　：テキストボックスがフォーカス時イベント発生　テキスト選択
    '引数　　：sender EventArgs
    '戻り値　：
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        ' Same name parsing as Button_Click, e.g. "TextBox1" yields 1.
        Index = CInt(CType(sender, TextBox).Name.Substring("TextBox".Length, CType(sender, TextBox).Name.Length - "TextBox".Length))
        Try
            'テキストボックスのタブ関連設定
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True

            '項目値格納
            If St <> Index Then
                TxtBeforeStr = TextBox(Index).Text
                wkBackColor = TextBox(Index).BackColor
            End If

            'テキストボックスのフィールドに色を付ける
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))

            '項目選択
            TextBox(Index).SelectAll()

            'ビットをセット
            St = Index

        Catch ex As Exception
        End Try
    End Sub

    '関数名　：TextBox_Change()
    '機能　　：テキストボックス値変更時に変更フラグON
    '引数　　： sender Object
    '戻り値　：
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, TextBox).Name.Substring("TextBox".Length, CType(sender, TextBox).Name.Length - "TextBox".Length))
        Try
            Select Case Index
                Case Else
                    ' Any change in any wired box marks the form as edited.
                    EditFlag = -1
            End Select
        Catch ex As Exception

        End Try
    End Sub

    '関数名　：TextBox_LostFocus()
    '機能　　：テキストボックスロストフォーカス時に色を消す
    '引数　　：
    '戻り値　：
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, TextBox).Name.Substring("TextBox".Length, CType(sender, TextBox).Name.Length - "TextBox".Length))

        'テキストボックスのフィールドに色をもどす
        TextBox(Index).BackColor = wkBackColor
        'テキストボックスのタブシーケンス関連設定を戻す
        TextBox(Index).TabStop = False
    End Sub

    '関数名　：TextBox_PreviewKeyDown()
    '機能　　：リストから値を選択時、値の再セット、項目値再表示
    '引数　　：sender Object  ：PreviewKeyDownイベント発信元
    '　　　　　e      PreviewKeyDownEventArgs：イベント状態保持
    '戻り値　：
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, TextBox).Name.Substring("TextBox".Length, CType(sender, TextBox).Name.Length - "TextBox".Length))
        Try
            Select Case e.KeyCode
                Case Keys.Tab
                    'タブ処理は整合する
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub 設定するToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定するToolStripMenuItem.Click
        ' The menu items map to the same commit and cancel paths as the buttons.
        FunctionMenu(1)
    End Sub

    Private Sub 閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 閉じるToolStripMenuItem.Click
        FunctionMenu(2)
    End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        'カレンダーより選択した日付をテキストボクスへ表示する

        Dim DtStr As String
        Try
            DtStr = ""
            DtStr = MonthCalendar1.SelectionEnd.ToString("yyyy/MM/dd")
            ' Set before Focus so GotFocus treats this as the same box and keeps TxtBeforeStr.
            St = 1
            TextBox(1).Focus()
            ' Text is assigned after focusing, so the GotFocus SelectAll would cover the old text;
            ' the explicit SelectAll below selects the new date.
            TextBox(1).Text = DtStr

            TextBox(1).SelectAll()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub MonthCalendar1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonthCalendar1.GotFocus
        Try
            ' Focus on the calendar is redirected to TextBox1 so keyboard handling stays on the
            ' text box, and St is preset so the saved text survives.
            St = 1
            TextBox(1).Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub
#End Region
End Class
