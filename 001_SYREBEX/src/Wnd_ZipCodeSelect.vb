Option Explicit On
Public Class Wnd_ZipCodeSelect
    ''' <summary>
    ''' Offset of the highlighted row within the 15 visible rows, from 0 to 14, so label St + 1 is
    ''' the one drawn in the selection colours.
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' Index in _ZipCode of the entry shown in the first visible row; it is kept equal to
    ''' VScrollBar1.Value whenever the scroll bar changes.
    ''' </summary>
    Dim Pt As Integer
    Dim EditFlag As Integer
    ''' <summary>
    ''' Set to 1 while Shift was held at the last KeyDown or KeyUp; the mouse wheel handler reads it
    ''' to choose its scroll step.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim wkBackColor As Color
    Dim MaxSize As Integer
    Dim VV As Integer

    Private Sub Wnd_ZipCodeSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ''-----------------------------------------------------------------------
        ''   機能      :キーダウンイベントメイン
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------

        Select Case e.KeyCode
            ' Escape cancels the dialog in the same way as Button2.
            Case Keys.Escape        ' 各コンポーネントでESCキーがマスクされている為、ここでも有効とする
                Call FunctionMenu(2)

            Case Keys.Up
                ' Up first moves the highlight inside the visible window, and only scrolls the
                ' list by one entry once the highlight is already on the top row.
                If St > 0 Then      ' 選択出来る行が存在する場合
                    St -= 1         ' 選択行更新
                Else
                    If Pt > 0 Then  ' 移動可能行が存在する場合
                        Pt -= 1     ' 移動行更新
                        ' Setting the scroll bar value raises VScrollBar1_ValueChanged, which
                        ' copies it back into Pt and redraws before the redraw below.
                        VScrollBar1.Value = Pt
                    End If
                End If
                Call Data_View()


            Case Keys.Down
                ' 14 is the last of the 15 visible row offsets. With no scroll bar and fewer than
                ' 15 entries, the highlight can still reach blank rows, and FunctionMenu(1) then
                ' ignores Enter on them.
                If St < 14 Then                 ' 選択出来る行が存在する場合
                    St += 1                     ' 選択行更新
                Else
                    ' Scrolling down needs the scroll bar to be visible, because Data_Init only
                    ' sets Maximum when there are more than 15 entries.
                    If VScrollBar1.Visible = True AndAlso Pt < VScrollBar1.Maximum Then    ' 移動可能行が存在する場合
                        Pt += 1                         ' 移動行更新
                        VScrollBar1.Value = Pt
                    End If
                End If
                Call Data_View()


            Case Keys.Enter
                ' Enter, F7, a click on the row that is already selected, and a double click all
                ' confirm through FunctionMenu(1).
                Call FunctionMenu(1)

            Case Keys.PageUp
            Case Keys.PageDown

            Case Keys.F2        ' Viewモード判断区分としてCtrlキーを使用する為ここではNOP
            Case Keys.F7
                Call FunctionMenu(1)

            Case Keys.F9
                '-----------------------------------------------------------------------
                '   CTRL + SHIFT + F9 で強制コントロールセンターセットモード
                '-----------------------------------------------------------------------
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    ' Ctrl+Shift+F9 recentres the window; F9 without both modifiers cancels the
                    ' dialog like Escape.
                    Call WindowSetCenter(Me)    ' 画面中央寄せに制御
                Else
                    Call FunctionMenu(2)
                End If

            Case Keys.F4
                ' NOP

            Case Keys.End
                ' Key_Shift is only updated after the Select Case, so this test sees the Shift
                ' state from the previous key event, not from this one.
                If Key_Shift = 1 Then   ' SHIFTキー押下判定
                End If

        End Select

        ' Shiftキーチェック処理
        Key_Shift = 0
        ' The modifier flags are set after the key has been handled, so they describe the key just
        ' pressed for use by later events.
        If (e.KeyData And Keys.Shift) = Keys.Shift Then
            Key_Shift = 1
        End If

        ' Altキーチェック処理
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then
            Key_Alt = 1
        End If

        ' Ctrlキーチェック処理
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then
            Key_Ctrl = 1
        End If

    End Sub


    Private Sub Wnd_ZipCodeSelect_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ''-----------------------------------------------------------------------
        ''   機能      :キープレスイベントメイン
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            ' Enter and Escape are already handled in KeyDown, so their characters are marked
            ' handled here and go no further.
            e.Handled = True
        End If

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub

    Private Sub Wnd_ZipCodeSelect_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ''-----------------------------------------------------------------------
        ''   機能      :キーアップイベントメイン
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------
        Try
            '-----------------------------------------------------------------------
            '   キー押下状態の変数初期化
            '-----------------------------------------------------------------------
            ' Shiftキーチェック処理
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                ' On key release, the flags are reset from the modifiers that are still held.
                Key_Shift = 1
            End If

            ' Altキーチェック処理
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If

            ' Ctrlキーチェック処理
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Wnd_ZipCodeSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''-----------------------------------------------------------------------
        ''   機能      :フォームがロードされた時
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------
        Try
            ' The wait cursor stays until setup ends. If an exception is swallowed below, the
            ' reset to Default is skipped.
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            '// アイコンの設定
            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1                    ' 文字位置の記憶
            TxtEnd = 1
            TxtInitialize = 1

            ' These shared helpers set up tab handling, disable the close box and initialise the
            ' function buttons, so the dialog can only be left through FunctionMenu.
            Call SetWndTabs(Me)             ' TAB引継ぎの制御
            Call WindowExitDisable(Me)      ' ×ボタンを押せなくする（上付属のプロシージャ）

            Call WndButtonInitialize(Me, 1)      ' ファンクションボタンの制御

            '   クリックイベント制御
            Dim Index As Integer
            ' Both label columns of each of the 15 rows share the same click handlers, which find
            ' the row number from the label's name.
            For Index = 1 To 15
                AddHandler FLbl(Index).Click, AddressOf FLbl_Click
                AddHandler FLbl(Index).DoubleClick, AddressOf FLbl_DoubleClick
                AddHandler NLbl(Index).Click, AddressOf FLbl_Click
                AddHandler NLbl(Index).DoubleClick, AddressOf FLbl_DoubleClick
            Next



            '   データ初期化処理
            Call Data_Init()

            Cursor = System.Windows.Forms.Cursors.Default

            ' KeyPreview lets the form's key handlers see keys before TextBox1, which gets focus
            ' here, so the arrow keys and function keys still drive the list.
            Me.KeyPreview = True
            Me.ActiveControl = TextBox1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Data_Init()
        ''-----------------------------------------------------------------------
        ''   機能      :データ初期設定
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------

        '   各配列・ワークの初期化
        St = 0
        ' The list always opens at the first entry with the first row highlighted.
        Pt = 0

        '   スクロールバーの制御設定
        If _ZipCode_Size > 15 Then
            VScrollBar1.Minimum = 0
            VScrollBar1.Maximum = _ZipCode_Size - 1
            VScrollBar1.SmallChange = 1
            VScrollBar1.LargeChange = 15
            VScrollBar1.Visible = True
        Else
            VScrollBar1.Visible = False
        End If
        ' When the value is already 0, no ValueChanged event fires, so Data_View is called
        ' directly below to fill the rows.
        VScrollBar1.Value = Pt

        Call Data_View()

    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        ''-----------------------------------------------------------------------
        ''   機能      :ファンクション後キー処理（共通で使用される）
        ''   返り値    : なし
        ''   機能説明  : 各業務処理処理を実行
        ''   備考      :
        ''-----------------------------------------------------------------------

        '   ボタンクリック処理
        Select Case Index
            Case 1
                ' The guard rejects a highlighted blank row. For example, with Pt=20 and St=3 the
                ' entry is index 23, which is accepted only when _ZipCode_Size is 24 or more.
                If Pt + St < _ZipCode_Size Then
                    ' The result is read from the displayed label texts, which Data_View filled
                    ' from _ZipCode(Pt + St).
                    ZipCode_PostCode = FLbl(St + 1).Text    ' 郵便番号（***-****　ハイフン付き）
                    ZipCode_Addr1 = NLbl(St + 1).Text    ' 都道府県＋市区町村
                    ZipCode_Addr2 = ""  ' ""スペースで初期化
                    '======================================================================
                    '   フォームを閉じる前にOKがクリックされた事を通知する
                    '======================================================================
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK

                End If

            Case 2
                '======================================================================
                '   フォームを閉じる前にCANCELがクリックされた事を通知する
                '======================================================================
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                ' フォームを閉じる
                Me.Close()
        End Select

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ''-----------------------------------------------------------------------
        ''   機能      :ボタンクリック処理
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------

        FunctionMenu(1)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ''-----------------------------------------------------------------------
        ''   機能      :ボタンクリック処理
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------

        FunctionMenu(2)

    End Sub


    Private Sub Data_View()
        ''-----------------------------------------------------------------------
        ''   機能      :一覧の表示
        ''   返り値    :なし
        ''   機能説明  :Pt行目から15行を表示し、St行目を選択色にする
        ''   備考      :
        ''-----------------------------------------------------------------------
        Dim i As Integer

        For i = 1 To 15
            If Pt + i - 1 < _ZipCode_Size Then
                ' Row i shows entry Pt + i - 1. For example, with Pt=20 the labels 1..15 show
                ' entries 20..34, and any row past the end of the data is cleared.
                FLbl(i).Text = _ZipCode(Pt + i - 1).PostCode
                NLbl(i).Text = _ZipCode(Pt + i - 1).Addr1
            Else
                FLbl(i).Text = ""
                NLbl(i).Text = ""
            End If
            '   選択行の色
            If i - 1 = St Then
                FLbl(i).ForeColor = Color.Aqua
                FLbl(i).BackColor = Color.Black
                NLbl(i).ForeColor = Color.Aqua
                NLbl(i).BackColor = Color.Black
            Else
                FLbl(i).ForeColor = Color.SeaGreen
                FLbl(i).BackColor = Color.White
                NLbl(i).ForeColor = Color.SeaGreen
                NLbl(i).BackColor = Color.White
            End If
        Next

    End Sub

    Private Function FLbl(ByVal Index As Integer) As Label
        ' Looks up the label by name, so FLbl(3) returns the control named "FLbl3". It depends on
        ' the designer names FLbl1 to FLbl15 and NLbl1 to NLbl15.
        Return Controls("FLbl" & Index.ToString)

    End Function

    Private Function NLbl(ByVal Index As Integer) As Label
        Return Controls("NLbl" & Index.ToString)

    End Function


    Private Sub Wnd_ZipCodeSelect_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        '===================================================
        '   機能：マウスホイールのシュミレート
        '   返り値：なし
        '===================================================
        If VScrollBar1.Visible = True Then
            If Key_Shift = 0 Then
                ' One standard wheel notch has a Delta of 120. Without Shift, 120/150 = 0.8 is
                ' rounded when stored in the Integer, so Pt moves by 1. With Shift, 120/15 moves
                ' Pt by 8, and the clamps below keep it between 0 and Maximum.
                Pt = Pt - (e.Delta / 150)
            Else
                Pt = Pt - (e.Delta / 15)

            End If
            If Pt < 0 Then Pt = 0
            If Pt > VScrollBar1.Maximum Then Pt = VScrollBar1.Maximum
            ' Assigning Value redraws the list through VScrollBar1_ValueChanged. The wheel never
            ' changes St.
            VScrollBar1.Value = Pt
        End If
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        '===================================================
        '   機能：スクロールバーのイベント
        '   返り値：なし
        '===================================================
        Try
            ' Every change of position goes through here, from the keys, the wheel or dragging the
            ' bar, so Pt and the displayed rows stay in step with the scroll bar.
            Pt = VScrollBar1.Value
            Call Data_View()
        Catch ex As Exception

        End Try

    End Sub


    Private Sub FLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ''-----------------------------------------------------------------------
        ''   機能      :ボタンクリック処理
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------
        Dim Index As Integer
        ' "NLbl" is as long as "FLbl", so the same Substring call gives the row digits for labels
        ' in either column. For example, "NLbl12" gives 12, which is converted implicitly to an
        ' Integer.
        Index = CType(sender, Label).Name.Substring("FLbl".Length, CType(sender, Label).Name.Length - "FLbl".Length)

        Try
            '   クリック行と選択行が同じならカーソルキーのエンタ−と同じ
            If St = Index - 1 Then
                FunctionMenu(1)
            Else
                '   次行前行の選択行変更
                St = Index - 1
                Call Data_View()
            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub FLbl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ''-----------------------------------------------------------------------
        ''   機能      :ボタンクリック処理
        ''   返り値    :なし
        ''   機能説明  :
        ''   備考      :
        ''-----------------------------------------------------------------------
        Dim Index As Integer
        ' The row number is taken from the label name in the same way as in FLbl_Click.
        Index = CType(sender, Label).Name.Substring("FLbl".Length, CType(sender, Label).Name.Length - "FLbl".Length)

        Try
            '   選択行の指定
            St = Index - 1
            '   選択行のエンタ−
            Call Data_View()
            ' The double click selects and confirms in one step. The first click of the pair has
            ' already fired FLbl_Click, which set the same St.
            FunctionMenu(1)

        Catch ex As Exception

        End Try
    End Sub


End Class
