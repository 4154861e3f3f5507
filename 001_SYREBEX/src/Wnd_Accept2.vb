''' <summary>
''' Shows a software license agreement and returns the user's choice to the caller through the
''' form's DialogResult. Load builds the whole agreement text into TextBox1, varying it by
''' Cfg.ClientProductMode and Cfg.ClientEditon, then puts focus on Button1. Accepting (Button1,
''' Enter or F7) and declining (Button2, Escape or F9) both go through FunctionMenu, which sets the
''' result and closes the form. The form-level key handlers depend on KeyPreview being turned on at
''' the end of Load, and the modifier fields are refreshed on every key down and key up.
''' </summary>
Public Class Wnd_Accept2
    Dim St As Integer
    Dim EditFlag As Integer         'コントロールのデータ更新フラグ

    ''' <summary>
    ''' Key_Shift, Key_Alt and Key_Ctrl hold 1 when that modifier was in the KeyData of the last
    ''' KeyDown or KeyUp, otherwise 0.
    ''' </summary>
    Dim Key_Shift As Integer        'シフトキー押下状態
    Dim Key_Alt As Integer          'オルトキー押下状態
    Dim Key_Ctrl As Integer         'コントロールキー押下状態

    Dim TxtInitialize As Integer    'テキストボックスの初期設定がすんでいるか
    Dim TxtStart As Integer         '選択開始位置
    Dim TxtEnd As Integer           '選択終了位置
    Dim TxtBeforeStr As String      '事前文字列

    Dim wkBackColor As System.Drawing.Color  'コントロール色更新用

    Private Sub Wnd_Accept2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter and F7 accept, Escape declines, and F9 declines unless Shift and Ctrl are both
        ' held. PageUp, PageDown, F2, F4 and End match empty cases, so they trigger nothing here.
        ' e.Handled is not set, so the focused control still receives these keys.
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Escape
                '■キャンセル処理
                FunctionMenu(2)            '閉じる処理
            Case System.Windows.Forms.Keys.Enter
                FunctionMenu(1)            '同意する処理
            Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.F2
            Case System.Windows.Forms.Keys.F7
                FunctionMenu(1)            '同意する処理
            Case System.Windows.Forms.Keys.F9
                '■ウィンドウ設定前動作回避
                If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift And (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)            '閉じる処理
                End If
            Case System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.End
        End Select
        '■シフトキー押下状態取得
        Key_Shift = 0
        ' Each flag is reset to 0 first and set to 1 only if its bit is in KeyData, so a released
        ' modifier does not linger from an earlier keystroke.
        If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
            Key_Shift = 1
        End If
        '■ALTキー押下状態取得
        Key_Alt = 0
        If (e.KeyData And System.Windows.Forms.Keys.Alt) = System.Windows.Forms.Keys.Alt Then
            Key_Alt = 1
        End If
        '■コントロールキー押下状態取得
        Key_Ctrl = 0
        If (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
            Key_Ctrl = 1
        End If
    End Sub

    Private Sub Wnd_Accept2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Characters 13 (Enter) and 27 (Escape) have already been acted on in KeyDown. Marking
        ' them handled stops the same keystroke from reaching the focused control as a character.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(27) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_Accept2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            '■シフトキー押下状態取得
            Key_Shift = 0
            ' Same refresh as in KeyDown, so after a key is released the flags match the modifiers
            ' reported with that key.
            If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
                Key_Shift = 1
            End If
            '■ALTキー押下状態取得
            Key_Alt = 0
            If (e.KeyData And System.Windows.Forms.Keys.Alt) = System.Windows.Forms.Keys.Alt Then
                Key_Alt = 1
            End If
            '■コントロールキー押下状態取得
            Key_Ctrl = 0
            If (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
                Key_Ctrl = 1
            End If

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub Wnd_Accept2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cfg.ClientEditon indexes this four-entry array to name the edition in the title line, so
        ' that value must be 0 to 3.
        Dim ProductName() As String = {"FREE", "LIGHT", "STANDARD", "PROFESSIONAL"}

        Try
            '■Mouse Cursor CHANGE
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Icon = ProductMode_SetIcon()

            ' The selection start, selection end and initialized flag all start at 1 before any
            ' text is loaded.
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1

            '■WindowTabSort
            SetWndTabs(Me)
            '■
            WindowExitDisable(Me)

            'ボタン初期設定
            WndButtonInitialize(Me, 0)


            ' Temp01 to Temp03 stay empty unless ClientProductMode is 3. In other modes the
            ' concatenation below adds nothing at their positions.
            Dim Temp01 As String = ""
            Dim Temp02 As String = ""
            Dim Temp03 As String = ""
            If Cfg.ClientProductMode = 3 Then
                '工業会区分の場合にのみ表示する内容　（版権についての記載）
                Temp01 = "　頒  　布 　 権　　本ソフトウエアの頒布権は、サンプル販売合同会社保有しています。" & vbCrLf & vbCrLf
                Temp02 = "およびサンプル販売合同会社"
                Temp03 = "　　　　　　　　　　販売者(頒布権者)　〒000-0000　某県某市某町1-1" & vbCrLf & _
                         "　　　　　　　　　　　　　　　　　　　サンプル販売合同会社" & vbCrLf & _
                         "　　　　　　　　　　　　　　　　　　　TEL(000)000-0000" & vbCrLf
            End If
            '
            TextBox1.Text = "　ソフトウェア使用許諾契約書（ライセンス認証同意事項書）" & vbCrLf & _
                            vbCrLf & _
                            "　件　　　　　名　　" & "「" & APPNAME & " Ver 6.041 " & ProductName(Cfg.ClientEditon) & "版」" & vbCrLf & _
                            vbCrLf & _
                            "　著  　作 　 権　　本ソフトウエアの著作権は、サンプルソフト合同会社が保有しています。" & vbCrLf & vbCrLf & Temp01 & _
                            "　使用法及び制限　　本使用許諾契約により､お客様は1台のコンピューターに1つの本ソフトウエアをインストー" & vbCrLf & _
                            "　　　　　　　　　　ルし､ご利用になることができます｡いかなる場合でも複製を､禁止します｡" & vbCrLf & _
                            "　　　　　　　　　　また、法律上または本使用許諾契約により許可される場合を除き､お客様は本ソフトウェア" & vbCrLf & _
                            "　　　　　　　　　　を､逆コンパイルし､リバースエンジニアし､逆アッセンブルし､修正し､レンタルし､リース" & vbCrLf & _
                            "　　　　　　　　　　し､頒布し又は貸与し､複製し、また､本ソフトウェアに基づき二次的著作物を創作しては" & vbCrLf & _
                            "　　　　　　　　　　なりません｡お客様が本使用許諾契約の定めの一条項にでも違反した場合､本使用許諾契約" & vbCrLf & _
                            "　　　　　　　　　　は､サンプルソフト合同会社" & Temp02 & "からの事前の通知なく、自動的に解除される" & vbCrLf & _
                            "　　　　　　　　　　ものとします｡" & vbCrLf & _
                            "　　　　　　　　　　また､この契約解除による､リース解約､契約解約などは一切､応じられません｡" & vbCrLf & vbCrLf & _
                            "　保　証　範　囲　　お客様は、本ソフトウェアの定める仕様の範囲において、保証をうけることができます｡" & vbCrLf & _
                            "　　　　　　　　　　仕様の範囲とは､納品事前に書面にて交わしたもの､あるいは､本ソフトウェアについて" & vbCrLf & _
                            "　　　　　　　　　　事前に公表､公開されている仕様､機能の範囲とする｡口頭による仕様の範囲､追加機能" & vbCrLf & _
                            "　　　　　　　　　　などについては､別途契約を要するものとし､これが交わされないものは仕様の範囲には" & vbCrLf & _
                            "　　　　　　　　　　該当せず､保証をうけることはできないものとします｡" & vbCrLf & vbCrLf & _
                            "　　　　　　　　　　また、サンプルソフト合同会社" & Temp02 & "は、過失を含むいかなる場合であっても" & vbCrLf & _
                            "　　　　　　　　　　本使用許諾契約に起因する若しくは関連する一切の損害（付随的、特別及び間接損害" & vbCrLf & _
                            "　　　　　　　　　　並びに逸失利益を含むがこれらに限定されるものではない）について､その責務を負い" & vbCrLf & _
                            "　　　　　　　　　　ません｡" & vbCrLf & vbCrLf & _
                            "　　　　　　　　　　本使用許諾契約は､日本国の法令に準拠し､これに基づいて解釈されるものとします｡" & vbCrLf & _
                            "　　　　　　　　　　本使用許諾契約に関連して当事者間に生じる訴訟又はその他の紛争の解決は､金沢地方" & vbCrLf & _
                            "　　　　　　　　　　裁判所を管轄裁判所として行われるものとします｡何らかの理由により､管轄権を有する" & vbCrLf & _
                            "　　　　　　　　　　裁判所が本使用許諾契約のいずれかの条項又はその一部について効力を失わせた場合で" & vbCrLf & _
                            "　　　　　　　　　　あっても､当該条項は､本使用許諾契約の当事者の意思を実現するよう､認められ得る最大の" & vbCrLf & _
                            "　　　　　　　　　　限度まで実施されるものとし､本使用許諾契約の他の条項は依然として完全な効力を有する" & vbCrLf & _
                            "　　　　　　　　　　ものとします｡" & vbCrLf & vbCrLf & _
                            "　完　全な合　意　　本使用許諾契約は、本ソフトウェアの使用について、お客様とサンプルソフト合同会社" & Temp02 & vbCrLf & _
                            "　　　　　　　　　　の取り決めのすべてを記載するものであり､本件に関する､従前の契約（口頭、文書の両方" & vbCrLf & _
                            "　　　　　　　　　　を含みます）に優先して適用されるものです。" & vbCrLf & vbCrLf & _
                            "　　　　　　　　　　以上､相違ないことを確認し､同意します｡" & vbCrLf & vbCrLf & _
                            "　　　　　　　　　　お客様名 " & Cfg.ClientUserName & vbCrLf & vbCrLf & _
                            "　　　　　　　　　　開発元(著作権者)　〒000-0000 某市某町１－１" & vbCrLf & _
                            "　　　　　　　　　　　　　　　　　　　サンプルソフト合同会社" & vbCrLf & _
                            "　　　　　　　　　　　　　　　　　　　TEL(000)000-0001 FAX(000)000-0002" & vbCrLf & _
                            Temp03 & vbCrLf
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' Lets the form's KeyDown, KeyPress and KeyUp handlers see keys before the focused
            ' control does. Without it, Enter, Escape and the function keys would reach only the
            ' control.
            KeyPreview = True
            '================================================================================
            'フォームを表示した時点でフォーカスを設定する
            ActiveControl = Button1
            '=====================================================================================
            '   共通エラー処理
            '=====================================================================================
        Catch Ex As Exception
            Exit Sub
        End Try
    End Sub
    '================================================================
    '　処理メニュー
    '================================================================
    Private Sub FunctionMenu(ByVal Index As Integer)
        ' Index 1 accepts and 2 declines. Any other value does nothing and leaves the form open.
        Select Case Index
            Case 1
                ' DialogResult is set before Close so that the caller of ShowDialog reads OK.
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                ' Only the decline path shows a message. The result is Cancel whether the user
                ' declined by button, Escape or F9.
                SX_Msgbox("申し訳ございませんが" & vbCr & "同意いただけない場合はライセンス認証できかねます。", vbQuestion, APPNAME)
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub
    '================================================================
    '　処理ボタンイベント用
    '================================================================
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Button1 accepts, matching the Enter and F7 paths in KeyDown.
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Button2 declines, matching the Escape and F9 paths in KeyDown.
        FunctionMenu(2)
    End Sub

End Class
