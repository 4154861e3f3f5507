''' <summary>
''' A modal help window that shows a mail subject and body and a fixed list of placeholder tags, and
''' closes on one button or a few keys. The caller uses the ShowDialog overload to pass the subject,
''' body and code into private fields. The Load handler then reads those fields and fills the three
''' text boxes, passing the subject and body through MailSaShikomi with the code. Key handlers and
''' the button all route through FunctionMenu, which closes the form. Focus is always pushed back to
''' Button1.
''' </summary>
Public Class Wnd_TksSendMailHelp
    Private St As Integer  '状態 0:検索モード
    Private EditFlag As Integer   '非同期用押下中ボタン保持
    Private Key_Shift As Integer    'SHIFTキー状態保持
    Private Key_Alt As Integer  'ALTキー状態保持
    Private Key_Ctrl As Integer    'CTRLキー状態保持
    Private TxtInitialize As Integer
    Private TxtStart As Integer  'テキスト選択開始位置
    Private TxtEnd As Integer  'テキスト選択終了位置
    Private TxtBeforeStr As String   '変更前の文字列
    Private wkBackColor As Color
    Private StrSubject As String
    Private StrBody As String
    Private TksCode As String

    ''' <summary>
    ''' The values must be stored before the base ShowDialog runs, because the Load event fires
    ''' inside that call and reads StrSubject, StrBody and TksCode.
    ''' </summary>
    Public Overloads Function ShowDialog( _
        ByVal Owner As System.Windows.Forms.IWin32Window, _
        ByVal _s As String, _
        ByVal _b As String, _
        ByVal _t As String _
        )

        StrSubject = _s
        StrBody = _b
        TksCode = _t

        Return ShowDialog(Owner)

    End Function


    ''' <summary>
    ''' This sees keys before the focused control, because Load sets KeyPreview. Escape, Enter and
    ''' F7 close the window. PageUp, PageDown, F2, F4 and End are matched but do nothing.
    ''' </summary>
    Private Sub Wnd_TksSendMailHelp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(1)
            Case Keys.Enter
                FunctionMenu(1)
            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F2
            Case Keys.F7
                FunctionMenu(1)

            Case Keys.F9
                ' Both Shift and Control must be held with F9 to re-center the window. Example:
                ' Ctrl+F9 alone fails the test and closes the window instead.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me) 'ウィンドウ位置設定
                Else
                    FunctionMenu(1)
                End If

            Case Keys.F4
            Case Keys.End

            Case Else

        End Select
        '-------------------------------------------------------------------------------
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        '-------------------------------------------------------------------------------
    End Sub

    Private Sub Wnd_TksSendMailHelp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Marking Enter and Escape as handled stops their characters from reaching the focused
        ' control. Closing is left to KeyDown.
        If e.KeyChar() = vbCr Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(&H1B) Then 'ESC
            e.Handled = True
        End If
        '-------------------------------------------------------------------------------


    End Sub

    Private Sub Wnd_TksSendMailHelp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1  'SHIFTキー
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1  'alt キー
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1  'ctrl キー

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Wnd_TksSendMailHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The wait cursor is restored on the line after the text boxes are filled.
            Me.Cursor = Cursors.WaitCursor

            '製品コード別にアイコンをセットする
            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1 'テキストボックスの状態(開始)
            TxtEnd = 1 'テキストボックスの状態(終了) 
            TxtInitialize = 1

            'フォームアクティブ時のそのフォームのタブオーダーと、非アクティフ時の全画面のタブオーダーを取得
            SetWndTabs(Me)


            'コントロールボックスの真ん中のボタンのEnabled属性とMaxBox属性をFalseにする（DoubleClickで最大化できないようにする）
            WindowExitDisable(Me)

            ''Fキーバーメニューの初期化
            WndButtonInitialize(Me, 0)

            ' The subject and body shown are the results of MailSaShikomi applied to the passed
            ' strings with the same code, not the raw inputs.
            TextBox1.Text = MailSaShikomi(StrSubject, TksCode)
            TextBox2.Text = MailSaShikomi(StrBody, TksCode)
            ' A static legend of tag names and Japanese labels, one per line. It does not depend
            ' on any input.
            TextBox3.Text =
                "<%code%>           顧客コード" & vbNewLine &
                "<%karte%>          カルテ番号" & vbNewLine &
                "<%name%>　　　     顧客名" & vbNewLine &
                "<%keisyo%>　　     敬称" & vbNewLine &
                "<%kana%> 　　      フリカナ" & vbNewLine &
                "<%zipcode%>        郵便番号" & vbNewLine &
                "<%address1%>　     住所１" & vbNewLine &
                "<%address2%>　     住所２" & vbNewLine &
                "<%tel%>　　　      電話番号" & vbNewLine &
                "<%fax%>            FAX番号" & vbNewLine &
                "<%handyphone%>     携帯電話番号" & vbNewLine &
                "<%birthday%>       お誕生日" & vbNewLine &
                "<%yearsold%>　　　 年齢" & vbNewLine &
                "<%sex%>            性別（男性/女性)" & vbNewLine &
                "<%class1%>　　　　 分類1" & vbNewLine &
                "<%class2%>　　　　 分類2" & vbNewLine &
                "<%class3%>　　　　 分類3" & vbNewLine &
                "<%pcmail%>         ＰＣメールアドレス" & vbNewLine &
                "<%handymail%>　　　携帯メールアドレス" & vbNewLine &
                "<%motivate%>　　　 来店動機" & vbNewLine &
                "<%motivatememo%>   来店動機メモ" & vbNewLine &
                "<%point%>　　　　　保有ポイント" & vbNewLine &
                "<%lank1%>          来店ランク(A～E)" & vbNewLine &
                "<%lank2%>　　　　　金額ランク(A～J)" & vbNewLine &
                "<%firstdate%>　　　初来店日" & vbNewLine &
                "<%lastdate%>       最終来店日" & vbNewLine &
                "<%nextdate%>       次回来店予想日"

            Me.Cursor = Cursors.Default

            ' This makes the form-level KeyDown, KeyPress and KeyUp handlers receive keys before
            ' Button1 or the text boxes.
            Me.KeyPreview = True
            Me.ActiveControl = Button1

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Index is ignored. Every caller, whatever it passes, just closes the form.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub


    ''' <summary>
    ''' Each text box hands focus straight back to Button1, so the boxes cannot keep focus. Enter
    ''' and Escape then still reach the form's key handlers.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        Me.ActiveControl = Button1

    End Sub
    Private Sub TextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        Me.ActiveControl = Button1

    End Sub
    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        Me.ActiveControl = Button1

    End Sub

End Class
