' Edits four barcode-scan settings, each limited to 1 or 2, loaded from Cfg into TextBox1 to
' TextBox4 and written back only when every box passes the checks. Focus changes are tracked
' through St: GotFocus sets it, and the form-level KeyDown, Tab in PreviewKeyDown and the
' option-label clicks move it, with RefarenceCursorMove skipping hidden boxes. KeyDown and KeyUp
' share the Shift, Alt and Ctrl flags, so one key's handler sees the modifiers left by the
' previous key event. KeyPress also acts as a scan tester: thirteen unbroken digits are decoded,
' shown on labels, and the typed text is rolled back. Load must attach the box handlers before
' Data_Init so that loading values paints the option labels.
Imports System

Public Class Wnd_OutputPrnSetting_Bar4

    '-------------------------------------------------------------------------------
    '　入力項目の設計（テスト）
    '-------------------------------------------------------------------------------
    Private St As Integer                          'カーソル位置
    Private EditFlag As Integer                    'データ書き込み済フラグ（0:未処理,-1:データ書込済、追加モード）
    ''' <summary>
    ''' Key_Shift, Key_Alt and Key_Ctrl are refreshed at the end of KeyDown and in KeyUp. A check in
    ''' KeyDown therefore reads the state left by the previous key event, not the current key.
    ''' </summary>
    Private Key_Shift As Integer                   'SHIFTキーの状態（1:押されている）
    Private Key_Alt As Integer                     'Altキーの状態（1:押されている）
    Private Key_Ctrl As Integer                    'Ctrlキーの状態（1:押されている）
    Private TxtInitialize As Integer               '初期入力項目
    Private TxtStart As Integer                    '開始入力項目
    Private TxtEnd As Integer                      '最終入力項目

    Private TxtBeforeStr As String                 'フォーカス取得時の文字列
    ''' <summary>
    ''' Indexed by box number. Load fills slots 1 to 4 and LostFocus reads them back, so the other
    ''' slots stay unused.
    ''' </summary>
    Private wkBackColor(30) As Color               'フォーカス取得時にBackColorを保存
    ''' <summary>
    ''' Collects consecutive digits typed while scanning. A non-digit key, a focus change or any
    ''' FunctionMenu call empties it, and KeyPress empties it again after each 13-digit read.
    ''' </summary>
    Private BarScanBuffer As String = ""
    ''' <summary>
    ''' Starts at 0, which matches no box, so the first GotFocus always takes a snapshot into
    ''' TxtBeforeStr.
    ''' </summary>
    Private TxtBeforeIndex As Integer = 0          'TxtBeforeStrを取得した入力項目


    '-------------------------------------------------------------------------------
    '　キーボードの入力制御
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Bar4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim SkipKey_Flag As Integer                 'KeyEventHandlerをスキップさせるためのフラグ
        Dim kcode As Keys
        Dim command_str As String

        SkipKey_Flag = 0


        kcode = e.KeyCode


        ' Shift+Return works as a sequence. Pressing Shift raises its own KeyDown whose KeyData
        ' carries the Shift modifier, which sets Key_Shift to 1. The following Return sees that 1
        ' and moves up.
        Select Case kcode
            Case Keys.Escape
                ' Puts back the text captured when focus first entered this box and leaves the
                ' caret at its end.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            Case Keys.Up
                Call RefarenceCursorMove(1)
                TextBox(St).Focus()
            Case Keys.Down
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    SkipKey_Flag = -1
                Else
                    Call RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            ' Return moves down except on the last box (St = TxtEnd = 4), where it stays put. With
            ' Shift held it moves up instead.
            Case Keys.Return
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)
                    TextBox(St).Focus()
                ElseIf St < TxtEnd Then
                    Call RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            Case Keys.PageUp
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            ' Toggles between selecting the whole text and dropping the selection with the caret
            ' after the last character.
            Case Keys.F2
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9
                ' Ctrl+Shift is tested on this key's own KeyData rather than on the stored flags.
                ' Plain F9 goes through the close path.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Keys.F4
                Call RefarenceInput(St)
                TextBox(St).Focus()
                SkipKey_Flag = -1
            Case Keys.End
                If Key_Shift = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    SkipKey_Flag = -1
                End If
        End Select

        ' After F4, Shift+End or a shifted Down, all three flags are cleared so the held modifier
        ' is not applied to the next key. Otherwise they are reloaded from this key's KeyData.
        If SkipKey_Flag = 0 Then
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

    '-------------------------------------------------------------------------------
    '　上下左右の移動キー
    '-------------------------------------------------------------------------------
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)

        Dim Index As Integer

        ' Steps from St with CursorMove inside TxtStart..TxtEnd until it reaches a visible box or
        ' the edge of the range. St changes only when the box reached is visible, so a run of
        ' hidden boxes up to the edge leaves the cursor in place. Example: with St = 4, Down exits
        ' at once and St stays 4.
        Index = St
        Select Case MoveKey
            Case 0                                              'Downキー
                Do
                    If Index >= TxtEnd Then Exit Do
                    Index = CursorMove(Index, 0, TxtStart, TxtEnd)
                Loop Until (TextBox(Index).Visible = True)
                If TextBox(Index).Visible = True Then St = Index
            Case 1                                              'Upキー
                Do
                    If Index <= TxtStart Then Exit Do
                    Index = CursorMove(Index, 1, TxtStart, TxtEnd)
                Loop Until (TextBox(Index).Visible = True)
                If TextBox(Index).Visible = True Then St = Index
        End Select

    End Sub


    '-------------------------------------------------------------------------------
    '　参照入力処理
    '-------------------------------------------------------------------------------
    Private Sub RefarenceInput(ByVal Index As Integer)

        Try

        Catch ex As Exception

        End Try

    End Sub


    '-------------------------------------------------------------------------------
    '　入力キーチェック
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Bar4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim wkYear As String
        Dim wk As String


        'Enterキーでの警告音を抑止
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
        'ESCキーでの警告音を抑止
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If

        Try
            ' StrConv with vbNarrow turns full-width digits into ASCII ones, so both widths count
            ' toward a scan. Any other character resets the buffer, so a scan must arrive as 13
            ' unbroken digits.
            If StrConv(e.KeyChar, vbNarrow) >= "0" And StrConv(e.KeyChar, vbNarrow) <= "9" Then

                BarScanBuffer &= StrConv(e.KeyChar, vbNarrow)

                ' The first twelve digits were already passed to the text box. On the thirteenth,
                ' the key is swallowed and the box text is rolled back to the focus-time snapshot;
                ' that rollback raises TextChanged, which sets EditFlag.
                If BarScanBuffer.Length >= 13 Then
                    e.Handled = True
                    Label10.Text = BarScanBuffer
                    TextBox(St).Text = TxtBeforeStr

                    ' Characters 2 to 9 form an 8-digit number, and Val then ToString strips its
                    ' leading zeros. Example: "2000012345678" gives first digit 2 and "00001234",
                    ' so Item_GetName receives "1234" and CLbl2 is shown.
                    wkYear = Val(BarScanBuffer.Substring(1, "00000000".Length)).ToString
                    Select Case Val(BarScanBuffer.Substring(0, 1))
                        Case 1
                            wk = Tks_GetName(wkYear)
                            CLbl1.Visible = True
                            CLbl2.Visible = False
                            CLbl3.Visible = False
                            CLbl4.Visible = False
                            Label6.Text = wk
                        Case 2
                            wk = Item_GetName(wkYear)
                            CLbl1.Visible = False
                            CLbl2.Visible = True
                            CLbl3.Visible = False
                            CLbl4.Visible = False
                            Label6.Text = wk
                        Case 3
                            wk = Staff_GetName(wkYear)
                            CLbl1.Visible = False
                            CLbl2.Visible = False
                            CLbl3.Visible = True
                            CLbl4.Visible = False
                            Label6.Text = wk
                        ' A leading digit of 0 or 4 to 9 skips the name lookup and shows CLbl4
                        ' with a fixed caption.
                        Case Else
                            CLbl1.Visible = False
                            CLbl2.Visible = False
                            CLbl3.Visible = False
                            CLbl4.Visible = True
                            Label6.Text = "JANｺｰﾄﾞ保有品"
                    End Select
                    Label6.Visible = True
                    Label10.Visible = True
                    Label13.Visible = True
                    Label14.Visible = True

                    ' Clearing here lets the next 13 digits be read as a new scan.
                    BarScanBuffer = ""
                End If
            Else
                BarScanBuffer = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　キーを離したときのキーフラグの初期化
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Bar4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' Reloads the flags from the released key's KeyData, so a modifier counts only while
            ' the key events still report it.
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

    '-------------------------------------------------------------------------------
    '　フォーム起動
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Bar4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Index As Integer

        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()

            ' Boxes 1 to 4 form the navigable range, and TxtInitialize picks box 1 to receive
            ' focus when the form opens.
            TxtStart = 1
            TxtEnd = 4
            TxtInitialize = 1

            Call SetWndTabs(Me)

            For Index = TxtStart To TxtEnd
                ' Handlers are attached before Data_Init so that loading the Cfg values raises
                ' TextChanged and paints the matching option labels.
                AddHandler TextBox(Index).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Index).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Index).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                ' The original color is saved before any focus so that LostFocus can undo the pink
                ' highlight.
                wkBackColor(Index) = TextBox(Index).BackColor

                TextBox(Index).Text = ""
                ' Clearing the text and then repainting resets each label pair to the unselected
                ' look.
                Call TextBox_ChangeSub(Index) 'パレットから複写時の初期表示処理
            Next

            Call Data_Init()                                                    '入力項目の初期化
            Call WindowExitDisable(Me)                                          'ウィンドウ右上の終了ボタン削除
            Call WndButtonInitialize(Me, 1)                                     'フォーム上の全ボタンをMeButtonColorに初期化する
            Me.Cursor = Cursors.Default
            ' KeyPreview lets the form's KeyDown and KeyPress see keys before the focused box,
            ' which the navigation and scan handling rely on.
            Me.KeyPreview = True

            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            ' Errors during start-up are swallowed; if a debugger is attached, it stops here.
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub


    '-------------------------------------------------------------------------------
    '　画面項目初期化
    '--------------------------------------------------------------------------------
    Private Sub Data_Init()
        Dim Index As Integer
        Dim i As Integer
        Dim wk As String

        Try
            ' The boxes map to settings in this order: 1 BarScan, 2 BarScan_Uri, 3 BarScan_Pos, 4
            ' BarScan_Start. FunctionMenu writes them back in the same order.
            TextBox(1).Text = Cfg.BarScan.ToString
            TextBox(2).Text = Cfg.BarScan_Uri.ToString
            TextBox(3).Text = Cfg.BarScan_Pos.ToString
            TextBox(4).Text = Cfg.BarScan_Start.ToString

            ' The scan-result labels start hidden and blank. KeyPress shows them after the first
            ' 13-digit read.
            CLbl1.Visible = False
            CLbl2.Visible = False
            CLbl3.Visible = False
            CLbl4.Visible = False
            Label6.Text = ""
            Label10.Text = ""
            Label6.Visible = False
            Label10.Visible = False
            Label13.Visible = False
            Label14.Visible = False

        Catch ex As Exception
        End Try

        ' Reset after the assignments above, whose TextChanged events set EditFlag to -1, so a
        ' freshly loaded form counts as unedited.
        EditFlag = 0

    End Sub


    '-------------------------------------------------------------------------------
    '　閉じるボタン
    '-------------------------------------------------------------------------------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub
    Private Sub FunctionMenu(ByVal Index As Integer)

        ' Any menu action discards a partly collected scan.
        BarScanBuffer = ""
        Select Case Index
            Case 1
                ' Val reads leading numerals only, so "2x" passes as 2, while an empty box gives 0
                ' and fails. The checks run in box order; the first failure shows a message,
                ' refocuses that box and returns without saving.
                If Val(TextBox(1).Text) < 1 Or Val(TextBox(1).Text) > 2 Then
                    Call SX_Msgbox("使用区分は 1または2 で設定してください。", 8, APPNAME)
                    St = 1
                    TextBox(St).Focus()
                    Exit Sub
                End If

                If Val(TextBox(2).Text) < 1 Or Val(TextBox(2).Text) > 2 Then
                    Call SX_Msgbox("売上伝票での使用区分は 1または2 で設定してください。", 8, APPNAME)
                    St = 2
                    TextBox(St).Focus()
                    Exit Sub
                End If
                If Val(TextBox(3).Text) < 1 Or Val(TextBox(3).Text) > 2 Then
                    Call SX_Msgbox("miniPOSでの使用区分は 1または2 で設定してください。", 8, APPNAME)
                    St = 3
                    TextBox(St).Focus()
                    Exit Sub
                End If
                If Val(TextBox(4).Text) < 1 Or Val(TextBox(4).Text) > 2 Then
                    Call SX_Msgbox("起動時の動作は 1または2 で設定してください。", 8, APPNAME)
                    St = 4
                    TextBox(St).Focus()
                    Exit Sub
                End If

                ' Reached only when all four boxes hold a value from 1 to 2, so Cfg is updated
                ' either in full or not at all.
                Cfg.BarScan = CInt(Val(TextBox(1).Text))
                Cfg.BarScan_Uri = CInt(Val(TextBox(2).Text))
                Cfg.BarScan_Pos = CInt(Val(TextBox(3).Text))
                Cfg.BarScan_Start = CInt(Val(TextBox(4).Text))

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                ' Closing runs the same checks and save as F7 first. A passing check closes the
                ' window with OK there, and a failing one keeps it open.
                Call FunctionMenu(1)

        End Select

    End Sub


    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Looks the box up by name among the form's own controls, so the index must match the
        ' number in the control name; for example, 3 finds "TextBox3".
        TextBox = Controls("TextBox" & index.ToString)
    End Function
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer

        Dim TxtBoxName As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim BaseName As String = "TextBox"
        ' The index is the name suffix after "TextBox", so "TextBox4" maps to 4. This parsing must
        ' stay in step with the TextBox lookup function.
        Index = CType(TxtBoxName.Substring(BaseName.Length, TxtBoxName.Length - BaseName.Length), Integer)
        BarScanBuffer = ""

        Try
            ' The focused box takes TabIndex 0 and TabStop True. LostFocus clears TabStop again.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True

            ' The snapshot is skipped when focus returns to the same box, for example after a
            ' failed check or a scan rollback. Escape therefore still restores the text from when
            ' the user first entered the box.
            If TxtBeforeIndex <> Index Then
                TxtBeforeStr = TextBox(Index).Text
                TxtBeforeIndex = Index
            End If

            ' Pink marks the focused box until LostFocus puts back the color saved at Load.
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240)) 'MePinColor

            TextBox(Index).SelectAll()
            ' St follows focus, so mouse clicks as well as keys update the current field that the
            ' key handlers use.
            St = Index
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer

        Dim TxtBoxName As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim BaseName As String = "TextBox"
        Index = CType(TxtBoxName.Substring(BaseName.Length, TxtBoxName.Length - BaseName.Length), Integer)

        Try
            ' Every change, typed or set in code, repaints that box's label pair and marks the
            ' form as edited.
            Select Case Index
                Case Else
                    Call TextBox_ChangeSub(Index)
                    EditFlag = -1
            End Select
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Label11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label11.Click
        ' Each pair of option labels writes 1 or 2 into one box: Label11/Label12 for box 1,
        ' Label25/Label27 for box 2, Label4/Label1 for box 3 and Label30/Label31 for box 4. The
        ' text assignment raises TextChanged, which repaints the pair.
        St = 1
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label12.Click
        St = 1
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub
 
    Private Sub Label25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label25.Click
        St = 2
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label27.Click
        St = 2
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click
        St = 3
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click
        St = 3
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub

    Private Sub Label30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label30.Click
        St = 4
        TextBox(St).Text = "1"
        TextBox(St).Focus()
    End Sub

    Private Sub Label31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label31.Click
        St = 4
        TextBox(St).Text = "2"
        TextBox(St).Focus()
    End Sub


    Private Sub TextBox_ChangeSub(ByVal Index As Integer)

        ' For each box, the pair is first reset to the form color with no border. Value 1 then
        ' marks the first label in cyan and value 2 marks the second in silver; any other value,
        ' such as 0 from an empty box, leaves both unmarked.
        Select Case Index
            Case 1
                Label11.BackColor = Me.BackColor
                Label11.BorderStyle = BorderStyle.None
                Label12.BackColor = Me.BackColor
                Label12.BorderStyle = BorderStyle.None
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label11.BackColor = Color.Cyan
                        Label11.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label12.BackColor = Color.Silver
                        Label12.BorderStyle = BorderStyle.FixedSingle
                End Select

            Case 2
                Label25.BackColor = Me.BackColor
                Label25.BorderStyle = BorderStyle.None
                Label27.BackColor = Me.BackColor
                Label27.BorderStyle = BorderStyle.None
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label25.BackColor = Color.Cyan
                        Label25.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label27.BackColor = Color.Silver
                        Label27.BorderStyle = BorderStyle.FixedSingle
                End Select

            Case 3
                Label4.BackColor = Me.BackColor
                Label4.BorderStyle = BorderStyle.None
                Label1.BackColor = Me.BackColor
                Label1.BorderStyle = BorderStyle.None
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label4.BackColor = Color.Cyan
                        Label4.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label1.BackColor = Color.Silver
                        Label1.BorderStyle = BorderStyle.FixedSingle
                End Select

            Case 4
                Label30.BackColor = Me.BackColor
                Label30.BorderStyle = BorderStyle.None
                Label31.BackColor = Me.BackColor
                Label31.BorderStyle = BorderStyle.None
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label30.BackColor = Color.Cyan
                        Label30.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label31.BackColor = Color.Silver
                        Label31.BorderStyle = BorderStyle.FixedSingle
                End Select
        End Select

    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Index As Integer
        Dim TxtBoxName As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim BaseName As String = "TextBox"
        Index = CType(TxtBoxName.Substring(BaseName.Length, TxtBoxName.Length - BaseName.Length), Integer)

        ' Restores the background saved for this box at Load.
        TextBox(Index).BackColor = wkBackColor(Index)
        TextBox(Index).TabStop = False          '最後のfocus位置->先頭の入力ﾎﾞｯｸｽに戻らない -> TabStop=Falseで解決

    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Dim TxtBoxName As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim BaseName As String = "TextBox"
        Index = CType(TxtBoxName.Substring(BaseName.Length, TxtBoxName.Length - BaseName.Length), Integer)

        Try
            ' Tab is caught here, before the normal focus navigation. Key_Shift, set by the Shift
            ' key's own KeyDown, picks the direction, and like the arrow keys it skips hidden
            ' boxes.
            Select Case e.KeyCode
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)
                    Else
                        Call RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
                    Exit Sub
            End Select
        Catch ex As Exception
        End Try

    End Sub
End Class
