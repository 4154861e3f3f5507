' A modal dialog that collects the conditions for a sales monitor listing in thirteen numbered
' text boxes: sales-date range, section, staff, sales type, sales class, customer, sex, two output
' types and a sort order. The ShowDialog overload stores a mode and preset values; Load attaches
' shared handlers to every box and Data_Init then fills either defaults or the presets. With
' KeyPreview on, the form-level key handlers act on the box whose number is held in St, which
' GotFocus keeps current. Confirming (F7, Enter on the last visible box, or Button1) validates the
' fields in a fixed order, copies all thirteen values into Cfg.UriMonitorStr and returns OK, while
' F9 or Button2 returns Cancel.
Option Strict Off
Option Explicit On

Public Class Wnd_UriMonitor

#Region "使用宣言 --------------------------------------------------------"
    ''' <summary>
    ''' Number of the box the cursor is in. GotFocus sets it, and the label and button click
    ''' handlers set it before focusing. The key handlers, RefarenceCursorMove and RefarenceInput
    ''' read it to decide which box to act on.
    ''' </summary>
    Dim St As Integer                           ' StartNo

    ''' <summary>
    ''' Set by TextBox_Change and reset to 0 at the end of Data_Init, so it reflects only changes
    ''' made after the initial values were filled in.
    ''' </summary>
    Private EditFlag As Integer                 ' 入力状態フラグ
    ''' <summary>
    ''' Key_Shift, Key_Alt and Key_Ctrl hold 1 or 0 as recorded at the end of the previous KeyDown
    ''' or at KeyUp. Shift+Down is therefore recognised by the flag left behind when Shift itself
    ''' was pressed, not by the Down event.
    ''' </summary>
    Private Key_Shift As Integer                ' シフトキーオン
    Private Key_Alt As Integer                  ' Altキーオン
    Private Key_Ctrl As Integer                 ' Ctrlキーオン

    ''' <summary>
    ''' TxtInitialize, TxtStart and TxtEnd are set in Load to 1, 1 and 13. They bound the cursor
    ''' scan in RefarenceCursorMove and the PageUp/PageDown jumps.
    ''' </summary>
    Private TxtInitialize As Integer            ' ロード時カーソル位置
    Private TxtStart As Integer                 ' 1項目目の位置
    Private TxtEnd As Integer                   ' 最終項目の位置
    ''' <summary>
    ''' Snapshot taken by GotFocus when the cursor arrives from a different box. Escape writes it
    ''' back; TxtBeforeIndex stops a re-focus of the same box from overwriting it.
    ''' </summary>
    Private TxtBeforeStr As String              ' カーソル移動前の文字列
    Private TxtBeforeIndex As Integer           ' TxtBeforeStrの項目

    ''' <summary>
    ''' Original back colour of each box, indexed by box number. Load records it before any
    ''' highlight, and LostFocus uses it to undo the colour set by GotFocus.
    ''' </summary>
    Dim wkBackColor(30) As Color                ' テキストボックス背景色ワーク

#End Region

#Region "オーバーロード関数 ----------------------------------------------"
    ''' <summary>
    ''' データをセットして表示
    ''' </summary>
    ''' <param name="Owner"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, _
                                         ByVal m As Integer, ByVal p() As String) As System.Windows.Forms.DialogResult

        Dim i As Integer


        ' Copies p(0) through p(30), so the caller's array needs at least 31 elements. Data_Init
        ' reads only entries 1 to 13, and only when m is non-zero.
        For i = 0 To 30
            _p(i) = p(i)
        Next

        ' A value of 0 makes Data_Init fill defaults; any other value makes it fill boxes 1–13
        ' from _p.
        _m = m

        ' The result comes from FunctionMenu: OK after a confirm that passes validation, Cancel
        ' for F9 or Button2.
        Return MyBase.ShowDialog(Owner)

    End Function
    Private _p(30) As String                  ' プロパティ用領域
    Private _m As Integer

#End Region

#Region "キーイベント ----------------------------------------------------"

    ''' <summary>
    ''' キーイベント: マニュアル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Wnd_UriMonitor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Becomes -1 when a lookup dialog was opened. In that case all three modifier flags are
        ' cleared at the end, so the modifier state from before the modal dialog does not carry
        ' over to the next key.
        Dim MoveFlag As Integer

        MoveFlag = 0

        Select Case e.KeyCode
            Case Keys.Escape
                ' Restores the text the box had when the cursor entered it and places the caret
                ' after the last character.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up
                ' RefarenceCursorMove first resolves a typed code in boxes 4, 6 or 7, then moves
                ' St to the previous visible box. Focus is called afterwards because
                ' RefarenceCursorMove only changes St.
                RefarenceCursorMove(1)
                TextBox(St).Focus()

            Case Keys.Down
                ' Down with Shift or Alt recorded opens the lookup for the current box instead of
                ' moving.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    MoveFlag = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If

            Case Keys.Enter
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' Enter starts the totalling only from the last visible box. From any earlier box
                    ' it advances the cursor instead.
                    If St >= TxtEnd OrElse (St = TxtEnd - 1 AndAlso TextBox(TxtEnd).Visible = False) Then
                        FunctionMenu(1)
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If

            Case Keys.PageUp
                ' PageUp and PageDown jump straight to the first and last box without the code
                ' resolution that arrow movement performs.
                TextBox(TxtStart).Focus()

            Case Keys.PageDown
                TextBox(TxtEnd).Focus()

            Case Keys.F1
            Case Keys.F2
                ' F2 toggles between selecting the whole text and collapsing the selection to the
                ' end.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If

            Case Keys.F7
                FunctionMenu(1)

            Case Keys.F9
                ' Reads e.KeyData directly rather than the stored flags, because both Ctrl and
                ' Shift must be held on this very press.
                If (e.KeyData And Keys.Shift) = Keys.Shift _
                    And (e.KeyData And Keys.Control) = Keys.Control Then

                    'Ctrl + Shift + F9 / [ウインドウを既定の位置に戻す]
                    WindowSetCenter(Me)

                Else
                    FunctionMenu(2)

                End If

            Case Keys.F4
                ' F4, Shift+End and Shift/Alt+Down all lead to the same lookup for box St.
                RefarenceInput(St)
                TextBox(St).Focus()
                MoveFlag = -1

            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    MoveFlag = -1
                End If

        End Select

        ' Records the modifiers carried by this key so that the next KeyDown can use them as
        ' described for Key_Shift.
        If MoveFlag = 0 Then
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
    ''' カーソル移動 関数（参照ボタンがある場合につかう）
    ''' </summary>
    ''' <param name="MoveKey"></param>
    ''' <remarks></remarks>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        ' 参照ボタンが有る項目での処理
        Select Case St
            ' Boxes 4, 6 and 7 have their text replaced by the value returned from their search
            ' function before the cursor leaves. This happens only when the matching Cfg
            ' search-code mode is 0, except for the customer box, which uses Tks_KarteToCodeSearch
            ' in the other mode.
            Case 4
                ' スタッフ
                If Cfg.StaffSearchCodeMode = 0 Then
                    TextBox(St).Text = Staff_Search(Me, TextBox(St).Text)
                End If
            Case 6
                ' 売上分類
                If Cfg.UriClassSearchCodeMode = 0 Then
                    TextBox(St).Text = UriClass_Search(Me, TextBox(St).Text)
                End If
            Case 7
                ' 顧客
                If Cfg.TksSearchCodeMode = 0 Then
                    TextBox(St).Text = Tks_Search(Me, TextBox(St).Text)
                Else
                    TextBox(St).Text = Tks_KarteToCodeSearch(Me, TextBox(St).Text)
                End If
        End Select

        ' カーソル移動
        Dim CrsPos As Integer

        ' Scans from the current box with CursorMove and skips hidden boxes. The scan stops at a
        ' visible box or at TxtEnd going forward, and at TxtStart going backward.
        CrsPos = St

        Select Case MoveKey
            Case 0
                Do
                    ' これ以上進まない
                    If CrsPos >= TxtEnd Then Exit Do

                    ' 移動
                    CrsPos = CursorMove(CrsPos, 0, TxtStart, TxtEnd)

                Loop Until TextBox(CrsPos).Visible = True

                ' If the scan stopped at the end on a hidden box, St is left unchanged, so the
                ' cursor stays where it was instead of landing on an invisible box.
                If TextBox(CrsPos).Visible = True Then St = CrsPos

            Case 1
                Do
                    ' これ以上進まない
                    If CrsPos <= TxtStart Then Exit Do

                    ' 移動
                    CrsPos = CursorMove(CrsPos, 1, TxtStart, TxtEnd)

                Loop Until TextBox(CrsPos).Visible = True

                ' Same rule going backward: St changes only when the scan ends on a visible box.
                If TextBox(CrsPos).Visible = True Then St = CrsPos

        End Select

    End Sub

    ''' <summary>
    ''' 参照ボタンの機能実行
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Private Sub RefarenceInput(ByVal Index As Integer)
        ' Index selects which lookup dialog to open. On a positive result the chosen value is read
        ' back from Cfg.WinStr(2) into the box. The box text is selected afterwards whether or not
        ' a value was chosen, and each dialog is disposed after use.
        Try
            ' 参照ボタンが無い項目の処理
            Select Case Index
                Case 1, 2
                    ' 売上日
                    Dim f = New Wnd_Calender
                    If f.ShowDialog(CType(Me, System.Windows.Forms.IWin32Window), _
                                    Me.Left + 130, Me.Top + 63) Then

                        TextBox(Index).Text = Cfg.WinStr(2)

                    End If
                    f.Dispose()
                    TextBox(Index).SelectAll()

                Case 3
                    ' 部門
                    Dim f = New Wnd_SectionSearch
                    If f.ShowDialog(CType(Me, System.Windows.Forms.IWin32Window), 1) = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    f.Dispose()
                    TextBox(Index).SelectAll()

                Case 4
                    ' スタッフ
                    Dim f = New Wnd_StaffSearch
                    If f.ShowDialog(CType(Me, System.Windows.Forms.IWin32Window), 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    f.Dispose()
                    TextBox(Index).SelectAll()

                Case 6
                    ' 売上分類
                    Dim f = New Wnd_UriClassSearch
                    If f.ShowDialog( _
                                    CType(Me, System.Windows.Forms.IWin32Window), 1, "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    f.Dispose()
                    TextBox(Index).SelectAll()

                Case 7
                    ' 顧客
                    Dim f = New Wnd_TksSearch
                    If f.ShowDialog(CType(Me, System.Windows.Forms.IWin32Window), 1, "", "") = System.Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                    f.Dispose()
                    TextBox(Index).SelectAll()
                ' Box 5 and boxes 8–13 have no lookup, so nothing happens for them.
                Case 5
            End Select

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' キープレス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Wnd_UriMonitor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' ビープ音を消す
        If e.KeyChar = ChrW(13) Then e.Handled = True   ' ENTER
        ' Marking Enter and Escape handled here keeps them from reaching the focused box after
        ' KeyDown has already acted on them.
        If e.KeyChar = ChrW(27) Then e.Handled = True   ' ESC
    End Sub

    ''' <summary>
    ''' キーアップ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Wnd_UriMonitor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Recomputes the three flags from the modifiers reported with the released key, so a flag
        ' set by an earlier press is replaced on release.
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                ' シフトキーオン
                Key_Shift = 1
            End If

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                ' 代替オン
                Key_Alt = 1
            End If

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                ' Ctrlオン
                Key_Ctrl = 1
            End If

        Catch ex As Exception

        Finally

        End Try

    End Sub

#End Region

#Region "初期処理 --------------------------------------------------------"
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Wnd_UriMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '-- 初期処理
        Try
            Me.Cursor = Cursors.WaitCursor

            ' 製品モードに応じたアイコンを設定する
            Me.Icon = ProductMode_SetIcon()

            ' 初期設定処理
            TxtStart = 1                'TextBox1の番号
            ' Must equal the highest TextBoxN on the form. Data_Init and FunctionMenu also loop to
            ' 13 on their own.
            TxtEnd = 13                 ' TextBoxの数
            TxtInitialize = 1               'ループ開始ナンバー

            ' TextBoxのインデックス順にタブをセットする
            SetWndTabs(Me)

            ' テキストボックス・イベント設定
            For i = TxtStart To TxtEnd
                ' One handler per event serves all thirteen boxes; each handler recovers the box
                ' number from the control name.
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change            ' 値変更
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus      ' カーソル移動
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus       ' カーソル離脱
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown    ' キープレスダウン(KeyDownのみの場合の代替メソッド)

                ' Saved before the first GotFocus can apply the highlight colour.
                wkBackColor(i) = TextBox(i).BackColor

                ' Assigning "" to an empty box raises no TextChanged event, so TextBox_ChangeSub
                ' is called explicitly to set the labels. For example, an empty box 5 gives Val 0
                ' and highlights Label1.
                TextBox(i).Text = ""

                ' テキストチェンジサブ
                TextBox_ChangeSub(i)
            Next

            ' データの初期表示
            Data_Init()

            ' ウインドウモニタリング 使用不可設定
            Call WindowExitDisable(Me)

            ' 通常ボタン
            WndButtonInitialize(Me, 1)

            ' カーソルを元に戻す
            Me.Cursor = Cursors.Default

            ' キープレビュートル
            Me.KeyPreview = True

            ' 初期カーソル位置へ移動
            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            '-- ユーザ定義エラー補足
            If System.Diagnostics.Debugger.IsAttached Then Stop

        End Try

    End Sub
    ''' <summary>
    ''' 初期表示データ表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Data_Init()
        Dim i As Integer

        ' With mode 0, box 11 is set to "1", which makes box 13 visible through TextBox_ChangeSub.
        ' Box 12 is "1" only when the system value "初期値_税計算" evaluates to 1 and "2" otherwise. Box
        ' 13 takes the saved sort mode if it is 1 or 2 and falls back to "1" for any other value.
        Select Case _m

            Case 0
                Try
                    TextBox(1).Text = ""
                    TextBox(2).Text = ""
                    TextBox(3).Text = ""
                    TextBox(4).Text = ""
                    TextBox(5).Text = "4"
                    TextBox(6).Text = ""
                    TextBox(7).Text = ""
                    TextBox(8).Text = ""
                    TextBox(9).Text = ""
                    TextBox(10).Text = "3"
                    TextBox(11).Text = "1"


                    Dim sData = SystemValueGet("初期値_税計算") ' 税計算
                    If Val(sData) = 1 Then
                        TextBox(12).Text = "1"
                    Else
                        TextBox(12).Text = "2"
                    End If

                    Select Case Cfg.UriMonitorSortMode
                        Case 1, 2
                            TextBox(13).Text = Cfg.UriMonitorSortMode.ToString
                        Case Else
                            TextBox(13).Text = "1"

                    End Select

                Catch ex As Exception
                End Try

            Case Else
                ' Boxes are filled in index order, so box 11 is set before box 13 and decides
                ' whether box 13 is shown.
                For i = 1 To 13
                    TextBox(i).Text = _p(i)
                Next

        End Select

        ' Cleared last because every assignment above passed through TextBox_Change and set the
        ' flag.
        EditFlag = 0                    ' フラグ解除

    End Sub

#End Region

#Region "ボタンイベント --------------------------------------------------"
    Private Sub Button1_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles Button1.Click
        ' 処理実行
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles Button2.Click
        ' 処理中止
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' St is set before Focus, so the lookup writes into this box.
        St = 1 : TextBox(St).Focus() : RefarenceInput(St)
    End Sub

    ''' <summary>
    ''' Each reference button maps to one box: Button3→1, Button4→2, Button6→3, Button17→4,
    ''' Button19→6, Button16→7.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        St = 2 : TextBox(St).Focus() : RefarenceInput(St)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        St = 3 : TextBox(St).Focus() : RefarenceInput(St)

    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        St = 4 : TextBox(St).Focus() : RefarenceInput(St)

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        St = 6 : TextBox(St).Focus() : RefarenceInput(St)

    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        St = 7 : TextBox(St).Focus() : RefarenceInput(St)

    End Sub

#End Region

#Region "各種ファンクション   --------------------------------------------"

    ''' <summary>
    ''' ファンクションボタンイベント
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim i As Integer

        Select Case Index
            ' Both dates are normalised with GetYYMMDD before checking. The checks then run in box
            ' order, and the first failure shows its message and moves focus to that box, so only
            ' one error is reported per attempt.
            Case 1
                ' [F7] → [Enter]

                ' 各項目の入力チェック
                TextBox(1).Text = GetYYMMDD(TextBox(1).Text, 0)
                TextBox(2).Text = GetYYMMDD(TextBox(2).Text, 0)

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

                ElseIf Val(TextBox(5).Text) < 1 Or Val(TextBox(5).Text) > 4 Then
                    SX_Msgbox("売上区分は 1 から 4 で指定して下さい", 8, APPNAME)
                    TextBox(5).Focus()

                ElseIf TextBox(6).Text.Length > 0 And UriClass_ChkEnabled(TextBox(6).Text) = False Then
                    SX_Msgbox("無効な売上分類コードです", 8, APPNAME)
                    TextBox(6).Focus()

                ElseIf TextBox(7).Text.Length > 0 And Tks_ChkEnabled(TextBox(7).Text) = False Then
                    SX_Msgbox("無効な顧客コードです", 8, APPNAME)
                    TextBox(7).Focus()

                ElseIf Val(TextBox(10).Text) < 1 Or Val(TextBox(10).Text) > 3 Then
                    SX_Msgbox("性別は 1 から 3 で指定して下さい", 8, APPNAME)
                    TextBox(10).Focus()

                ElseIf Val(TextBox(11).Text) < 1 Or Val(TextBox(11).Text) > 2 Then
                    SX_Msgbox("出力区分1は 1 から 2 で指定して下さい", 8, APPNAME)
                    TextBox(11).Focus()


                ElseIf Val(TextBox(12).Text) < 1 Or Val(TextBox(12).Text) > 2 Then
                    SX_Msgbox("出力区分2は 1 から 2 で指定して下さい", 8, APPNAME)
                    TextBox(12).Focus()

                ElseIf Val(TextBox(11).Text) = 1 And (Val(TextBox(13).Text) < 1 Or Val(TextBox(13).Text) > 2) Then
                    SX_Msgbox("並順は 1 または 2 で指定して下さい", 8, APPNAME)
                    TextBox(13).Focus()


                Else

                    ' 入力値にエラーが無ければ終了処理へ
                    For i = 1 To 13
                        ' All thirteen boxes are stored, including box 13 while it is hidden.
                        Cfg.UriMonitorStr(i) = TextBox(i).Text
                    Next

                    '並びモード 1:日付順、2：スタッフ順
                    Cfg.UriMonitorSortMode = CInt(Val(TextBox(13).Text))

                    ' DialogResult is set before Close so that the ShowDialog overload returns OK.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()

                End If

            Case 2
                ' 処理中止
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

        End Select

    End Sub

    ''' <summary>
    ''' インデックスに対応するテキストボックスを取得する
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Looks the name up only in the form's own Controls collection. A name that is not found
        ' there gives Nothing.
        Return CType(Me.Controls("TextBox" & index.ToString()), System.Windows.Forms.TextBox)
    End Function

#End Region

#Region "入力項目数値設定関数 --------------------------------------------"
    ''' <summary>
    ''' テキストチェンジサブ
    ''' </summary>
    ''' <param name="Index">インデックス</param>
    ''' <remarks></remarks>
    Private Sub TextBox_ChangeSub(ByVal Index As Integer)

        ' Code boxes (3, 4, 6, 7) refresh their name displays. Choice boxes (5, 10, 11, 12, 13)
        ' first clear every option label and then highlight the one that matches the value.
        Select Case Index
            Case 3
                ' 部門
                RefTxt1.Text = Section_GetName(TextBox(Index).Text)

            Case 4
                ' スタッフ
                RefTxt2.Text = Staff_GetName(TextBox(Index).Text)

            Case 5
                ' 売上区分
                Label16.BackColor = BackColor
                Label16.BorderStyle = BorderStyle.None
                Label11.BackColor = BackColor
                Label11.BorderStyle = BorderStyle.None
                Label9.BackColor = BackColor
                Label9.BorderStyle = BorderStyle.None
                Label1.BackColor = BackColor
                Label1.BorderStyle = BorderStyle.None

                ' Any value other than 1 to 3, including empty, highlights Label1, the label whose
                ' click writes "4".
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label16.BackColor = System.Drawing.Color.Cyan
                        Label16.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label11.BackColor = System.Drawing.Color.Lime
                        Label11.BorderStyle = BorderStyle.FixedSingle
                    Case 3
                        Label9.BackColor = System.Drawing.Color.Thistle
                        Label9.BorderStyle = BorderStyle.FixedSingle
                    Case Else
                        Label1.BackColor = System.Drawing.Color.Silver
                        Label1.BorderStyle = BorderStyle.FixedSingle
                End Select

            Case 6
                ' 売上分類
                RefTxt3.Text = UriClass_GetName(TextBox(Index).Text)

            Case 7
                ' 得意先
                RefTxt4.Text = Tks_GetName(TextBox(Index).Text) ' 名称
                KanaLbl.Text = Tks_GetKana(TextBox(Index).Text) ' フリガナ

            Case 10
                '性別
                Label19.BackColor = BackColor
                Label19.BorderStyle = BorderStyle.None
                Label17.BackColor = BackColor
                Label17.BorderStyle = BorderStyle.None
                Label4.BackColor = BackColor
                Label4.BorderStyle = BorderStyle.None


                ' Any value other than 1 or 2 highlights Label4, the label whose click writes "3".
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label19.BackColor = System.Drawing.Color.LightSkyBlue
                        Label19.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label17.BackColor = System.Drawing.Color.Pink
                        Label17.BorderStyle = BorderStyle.FixedSingle
                    Case Else
                        Label4.BackColor = System.Drawing.Color.Silver
                        Label4.BorderStyle = BorderStyle.FixedSingle
                End Select

            Case 11
                '出力区分1 
                SexLbl1.BackColor = BackColor
                SexLbl1.BorderStyle = BorderStyle.None
                SexLbl2.BackColor = BackColor
                SexLbl2.BorderStyle = BorderStyle.None


                ' Value 1 shows box 13 and its labels; any other value hides them. This is what
                ' makes cursor movement skip box 13 and lets Enter in box 12 confirm.
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        SexLbl1.BackColor = System.Drawing.Color.Cyan
                        SexLbl1.BorderStyle = BorderStyle.FixedSingle

                        Label24.Visible = True
                        TextBox(13).Visible = True
                        Label23.Visible = True
                        Label22.Visible = True


                    Case Else
                        SexLbl2.BackColor = System.Drawing.Color.Lime
                        SexLbl2.BorderStyle = BorderStyle.FixedSingle
                        Label24.Visible = False
                        TextBox(13).Visible = False
                        Label23.Visible = False
                        Label22.Visible = False
                End Select

            Case 12
                '出力区分2 
                Label20.BackColor = BackColor
                Label20.BorderStyle = BorderStyle.None
                Label5.BackColor = BackColor
                Label5.BorderStyle = BorderStyle.None


                ' There is no fallback case here or for box 13, so a value outside 1 to 2 leaves
                ' both labels unhighlighted.
                Select Case Val(TextBox(Index).Text)
                    Case 1
                        Label20.BackColor = System.Drawing.Color.Lime
                        Label20.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        Label5.BackColor = System.Drawing.Color.Cyan
                        Label5.BorderStyle = BorderStyle.FixedSingle
                End Select

            Case 13
                Label23.BackColor = BackColor
                Label23.BorderStyle = BorderStyle.None
                Label22.BackColor = BackColor
                Label22.BorderStyle = BorderStyle.None

                Select Case Val(TextBox(Index).Text)
                    Case 1
                        ' 日付順
                        Label23.BackColor = System.Drawing.Color.Lime
                        Label23.BorderStyle = BorderStyle.FixedSingle
                    Case 2
                        ' スタッフ順
                        Label22.BackColor = System.Drawing.Color.Pink
                        Label22.BorderStyle = BorderStyle.FixedSingle

                End Select
        End Select

    End Sub

#End Region

#Region "テキストボックス関数 --------------------------------------------"
    ''' <summary>
    ''' テキストボックスのフォーカス取得イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer

        ' The box number is the part of the control name after the "TextBox" prefix, for example
        ' "TextBox12" gives 12.
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))

        Try

            ' Only the focused box is a tab stop, because LostFocus clears TabStop again.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' When the Cfg search-code mode is 1, the IME is turned off; in any other mode it is
            ' set to half-width katakana for boxes 4, 6 and 7.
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

            ' Escape restores the text captured when the cursor arrived from another box.
            ' Re-focusing the same box keeps the earlier capture.
            If TxtBeforeIndex <> Index Then
                TxtBeforeStr = TextBox(Index).Text
                TxtBeforeIndex = Index
            End If
            ' 背景色を変える
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))

            ' 選択
            TextBox(Index).SelectAll()
            ' St is set last, after the snapshot, highlight and selection are done.
            St = Index                          ' 現在位置を保存する

        Catch ex As Exception

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' テキストボックスのTextChangedイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer

        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))

        Try
            ' Runs for every change, including those made by Data_Init and the label clicks, so
            ' the highlights always follow the text.
            TextBox_ChangeSub(Index)
            EditFlag = True

        Catch ex As Exception

        Finally

        End Try

    End Sub


    Private Sub SexLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SexLbl1.Click
        ' Setting Text before Focus updates the highlight through TextBox_Change.
        St = 11 : TextBox(St).Text = "1" : TextBox(St).Focus()
    End Sub

    Private Sub SexLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SexLbl2.Click
        St = 11 : TextBox(St).Text = "2" : TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' Label16, Label11, Label9 and Label1 write 1 to 4 into box 5, matching the labels
    ''' TextBox_ChangeSub highlights for those values.
    ''' </summary>
    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        St = 5 : TextBox(St).Text = "1" : TextBox(St).Focus()
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        St = 5 : TextBox(St).Text = "2" : TextBox(St).Focus()
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        St = 5 : TextBox(St).Text = "3" : TextBox(St).Focus()
    End Sub

    Private Sub Label1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        St = 5 : TextBox(St).Text = "4" : TextBox(St).Focus()

    End Sub

    ''' <summary>
    ''' Label19, Label17 and Label4 write 1 to 3 into box 10 in the same way.
    ''' </summary>
    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click
        St = 10 : TextBox(St).Text = "1" : TextBox(St).Focus()
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        St = 10 : TextBox(St).Text = "2" : TextBox(St).Focus()

    End Sub
    Private Sub Label4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        St = 10 : TextBox(St).Text = "3" : TextBox(St).Focus()

    End Sub


    ''' <summary>
    ''' Label20 and Label5 write 1 and 2 into box 12, and Label23 and Label22 do the same for box
    ''' 13.
    ''' </summary>
    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click
        St = 12 : TextBox(St).Text = "1" : TextBox(St).Focus()

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        St = 12 : TextBox(St).Text = "2" : TextBox(St).Focus()

    End Sub

    Private Sub Label23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.Click
        St = 13 : TextBox(St).Text = "1" : TextBox(St).Focus()

    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label22.Click
        St = 13 : TextBox(St).Text = "2" : TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' カーソルを失った場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer

        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))

        ' 背景を元の色に戻す
        TextBox(Index).BackColor = wkBackColor(Index)

        ' TabStopプロパティー無効にする
        TextBox(Index).TabStop = False

        Select Case Index

            ' Dates are normalised on leaving the box with the same GetYYMMDD call that
            ' FunctionMenu repeats before validation.
            Case 1, 2
                TextBox(Index).Text = GetYYMMDD(TextBox(Index).Text, 0)
        End Select

    End Sub

    ''' <summary>
    ''' テキストボックスのキーダウン前イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer

        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length, CType(sender, System.Windows.Forms.TextBox).Name.Length - "TextBox".Length))

        ' Tab is handled in PreviewKeyDown, so it gets the same code resolution and hidden-box
        ' skipping as the arrow keys. Shift+Tab relies on the Key_Shift flag recorded by the
        ' previous key event.
        Try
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

#End Region

    
End Class
