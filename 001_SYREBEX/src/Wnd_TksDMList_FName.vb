Public Class Wnd_TksDMList_FName

    '***************************************************
    '*  ﾌｧｲﾙ名入力
    '***************************************************
    '-----------------------------------------------------------------------------------------
    '******** VB2005対応バージョンなのだ ********
    '-----------------------------------------------------------------------------------------

    Dim St As Integer
    Dim EditFlag As Integer
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim wkBackColor(30) As System.Drawing.Color

    Dim Mode As Integer
    Dim FName As String


    ''' <summary>
    ''' Mode and FName must be set before the base ShowDialog runs, because Load reads them through
    ''' Data_Init. Mode 0 gives the Excel title and ".xls", and 1 gives CSV and ".csv". Any other
    ''' value keeps the designer's title and ".xls".
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, p2 As Integer,
                                         p3 As String) As System.Windows.Forms.DialogResult
        Mode = p2
        FName = p3

        Return Me.ShowDialog(Owner)
    End Function

    Private Sub Wnd_TksDMList_FName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim EndFlag As Integer
        EndFlag = 0

        Select Case e.KeyCode
            '************************************** Esc          *****************************************
            Case Keys.Escape
                TextBox(St).Text = TxtBeforeStr                                 ' 前のデータへ戻す
                TextBox(St).SelectionStart = TextBox(St).Text.Length         ' 後にカーソル
                TextBox(St).SelectionLength = 0                                            ' 選択解除
            '************************************** ↑           *****************************************
            Case Keys.Up
                RefarenceCursorMove(1)
                TextBox(St).Focus()
            '************************************** ↓           *****************************************
            Case Keys.Down
                If Key_Shift = 1 Or Key_Alt = 1 Then                    ' 前ｍ行へ複写
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    EndFlag = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            '************************************** ENTER        *****************************************
            Case Keys.Enter
                If Key_Shift = 1 Then                                               ' 前ｍ行へ
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                ElseIf St >= TxtEnd Then                                       ' 実行
                    FunctionMenu(1)
                Else                                                                       ' 次の行へ
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            '************************************** PageUp       *****************************************
            Case Keys.PageUp
                TextBox(TxtStart).Focus()
            '************************************** PageDown     *****************************************
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            '************************************** F2           *****************************************
            Case Keys.F2
                ' F2 toggles between selecting all the text and placing the caret at the end with
                ' nothing selected.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            '************************************** F7           *****************************************
            Case Keys.F7
                FunctionMenu(1)
            '************************************** F9           *****************************************
            Case Keys.F9
                ' Here the modifiers are read from this event's KeyData, not from the stored
                ' flags.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    ' Shift + Ctrl + F9 [ウインドウを中央に戻す]
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            '************************************** F4           *****************************************
            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                EndFlag = -1
            '************************************** Ctrl+End     *****************************************
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    EndFlag = -1
                End If
        End Select

        ' Key_Shift and Key_Alt hold the modifiers of the previous key event, so Shift+Down is
        ' seen through the flag left by the Shift key's own KeyDown. After a copy action (EndFlag
        ' -1) the flags are cleared, so a held Shift does not make the next key count as shifted.
        If EndFlag = 0 Then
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

    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim i As Integer

        i = St
        Select Case MoveKey
            Case 0                                                            ' 下方向･ENTER
                ' Hidden boxes are skipped. The move stops at TxtEnd (TxtStart going up), and St
                ' changes only if the box reached is visible.
                Do
                    If i >= TxtEnd Then Exit Do
                    i = CursorMove(i, 0, TxtStart, TxtEnd)
                Loop While TextBox(i).Visible = False
                If TextBox(i).Visible = True Then St = i

            Case 1                                                            ' 上方向
                Do
                    If i <= TxtStart Then Exit Do
                    i = CursorMove(i, 1, TxtStart, TxtEnd)
                Loop While TextBox(i).Visible = False
                If TextBox(i).Visible = True Then St = i

        End Select
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_TksDMList_FName_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Esc were already handled in KeyDown. Swallowing their characters here keeps
        ' them from reaching the text box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            'プロパティで KeyPreview を True にすること
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            'プロパティで KeyPreview を True にすること
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_TksDMList_FName_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_TksDMList_FName_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            ' These bounds drive the Load loop and all cursor moves, and they cover only TextBox1.
            TxtStart = 1                                                               'TextBoxの範囲
            TxtEnd = 1
            TxtInitialize = 1                                               ' 初期カーソル位置

            ' Ｆキーと数字キーによるTAB移動値を設定　Format(ボタンのTabIndex,"00") & Format(TextBoxのIndex,"00")
            Call SetWndTabs(Me)

            ' TextBoxのレイアウト設定
            For indexWK = TxtStart To TxtEnd
                AddHandler TextBox(indexWK).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(indexWK).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(indexWK).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(indexWK).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                ' The box's own colour is kept before GotFocus tints it, so LostFocus can put it
                ' back. The array covers indexes 0 to 30.
                wkBackColor(indexWK) = TextBox(indexWK).BackColor
                ' The box is cleared after the handlers are attached. Data_Init then fills it with
                ' FName.
                TextBox(indexWK).Text = ""
                TextBox_ChangeSub(indexWK)                                                 ' TextBox再設定

            Next

            Call Data_Init()                                                 ' 初期設定
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)                                 ' Windowsボタンコントロール
            Me.Cursor = Cursors.Default
            ' This is set last in Load, so the form's key handlers only see keys once setup is
            ' done.
            Me.KeyPreview = True
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception

            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub

    Private Sub Data_Init()
        Try

            TextBox(1).Text = FName
            Select Case Mode
                Case 0
                    Me.Text = "顧客リストのEXCEL出力"
                    Me.Label1.Text = ".xls"
                Case 1
                    Me.Text = "顧客リストのCSV出力"
                    Me.Label1.Text = ".csv"
            End Select

            ' The header label always shows the window title chosen by Mode.
            Label2.Text = Me.Text

        Catch ex As Exception

        End Try
        ' This is reset after the Load-time fill, because Data_Init setting the text raises
        ' TextChanged, which sets the flag to -1. Only later typing counts as an edit.
        EditFlag = 0                                                        ' 編集フラグ初期化

    End Sub


    '****************************************************************
    '   関数名  :   Button1_Click 'F7
    '   機能概要:   F7にて実行
    '   備考    :   
    '****************************************************************
    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    '****************************************************************
    '   関数名  :   Button2_Click
    '   機能概要:   F9　中止
    '   備考    :   
    '****************************************************************
    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index

            '*************************************************************************************
            '   印字
            '*************************************************************************************
            Case 1
                ' ファイル名のチェック
                If TextBox(1).Text.Length > 0 Then
                    ' Only an empty name is refused, since just the length is checked. The name
                    ' goes to Cfg.WinStr(2) only on OK.
                    Cfg.WinStr(2) = TextBox(1).Text

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Call Me.Close()

                Else
                    SX_Msgbox("ﾌｧｲﾙ名を入力して下さい", 8, APPNAME)
                    TextBox(1).Focus()                                                        ' カーソル位置設定
                End If

            '*************************************************************************************
            '   中止
            '*************************************************************************************
            Case 2
                ' On cancel Cfg.WinStr(2) is left as it was.
                DialogResult = Windows.Forms.DialogResult.Cancel
                Call Me.Close()

        End Select

    End Sub

    ''' <summary>
    ''' Finds a box by its name, "TextBox" plus the index. Only TextBox1 exists, so every index used
    ''' here stays within TxtStart..TxtEnd.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Return Me.Controls("TextBox" & index.ToString)
    End Function

    Private Sub TextBox_GotFocus(sender As System.Object, e As System.EventArgs)
        Dim i As Integer

        Dim tname As String = DirectCast(sender, System.Windows.Forms.TextBox).Name        ' コントロールのインデックスを取得
        Dim tpre As String = "TextBox"
        ' The index comes from the name suffix, so "TextBox1" gives 1. A box whose name isn't
        ' "TextBox" followed by digits fails here, outside the Try.
        i = CInt(tname.Substring(tpre.Length, tname.Length - tpre.Length))

        Try
            With TextBox(i)
                ' TabStop is on only while the box has focus, because LostFocus turns it off
                ' again.
                .TabIndex = 0
                .TabStop = True
                ' If focus comes back to the box that already had it, for example after the
                ' empty-name message, the saved text is kept. Esc then still restores what the box
                ' held when it was first entered.
                If St <> i Then                                          ' 再度実行された場合は元に戻さない
                    TxtBeforeStr = TextBox(i).Text                         ' 戻し処理用に保管
                End If


                ' RGB packs the colour as &H00BBGGRR and FromWin32 reads that same order, giving
                ' R240 G208 B240.
                .BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
                .SelectAll()

                St = i

            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox_Change(sender As Object, e As System.EventArgs)

        Dim i As Integer

        Dim tname As String = DirectCast(sender, System.Windows.Forms.TextBox).Name        ' コントロールのインデックスを取得
        Dim tpre As String = "TextBox"
        i = CInt(tname.Substring(tpre.Length, tname.Length - tpre.Length))

        Try
            TextBox_ChangeSub(i)
            EditFlag = -1                                                        ' 編集フラグ・ON


        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************
    '   関数名  :   TextBox_ChangeSub
    '   機能概要:   各テキストボックス・Changeイベント処理
    '   備考    :   
    '****************************************************************
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)
        Dim i As Integer

        i = Index
    End Sub

    Private Sub TextBox_LostFocus(sender As Object, e As System.EventArgs)
        Dim i As Integer

        Dim tname As String = DirectCast(sender, System.Windows.Forms.TextBox).Name        ' コントロールのインデックスを取得
        Dim tpre As String = "TextBox"
        i = CInt(tname.Substring(tpre.Length, tname.Length - tpre.Length))

        TextBox(i).BackColor = wkBackColor(i)
        TextBox(i).TabStop = False
    End Sub

    Private Sub TextBox_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim i As Integer

        Dim tname As String = DirectCast(sender, System.Windows.Forms.TextBox).Name        ' コントロールのインデックスを取得
        Dim tpre As String = "TextBox"
        i = CInt(tname.Substring(tpre.Length, tname.Length - tpre.Length))

        Try
            Select Case e.KeyCode
                ' Tab uses the same moves as Up and Down, so focus stays within TxtStart..TxtEnd.
                Case Keys.Tab
                    If Key_Shift = 1 Then                                               ' 前ｍ行へ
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
