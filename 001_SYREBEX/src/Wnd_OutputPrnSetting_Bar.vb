''' <summary>
''' バーコードの印刷（顧客・技術・スタッフ：Wnd_OutputPrnSetting_Bar1/2/3 が種類とテーブルと表示を SetKind で決める。
''' 顧客リストからの Wnd_OutputPrnSetting_Bar5 は表題を SetTitle で決め、範囲の欄を除いてリストの顧客を Data_Get で読む）。
''' コードの範囲の行を JAN（種類＋コード8桁＋000＋ﾁｪｯｸﾃﾞｼﾞｯﾄ）のラベルにして、A4 の 44 面（4列×11段）ラベル用紙に印刷する。プリンタ・調整・枚数・名前の印字は Cfg.PrnBar* に登録する。
''' </summary>
Public Class Wnd_OutputPrnSetting_Bar

    ''' <summary>
    ''' Default title for the plain form. SetTitle replaces it and rebuilds MSGBOXAPPNAME, because
    ''' that field's initializer ran only once, using this first value.
    ''' </summary>
    Dim WNDNAME As String = "顧客バーコードの印刷"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    ' バーコードの１桁目（1:顧客 2:技術 3:スタッフ）と読むテーブル
    Dim BARKIND As String = "1"
    ''' <summary>
    ''' These defaults apply only when the base form is opened directly. Each subclass constructor
    ''' calls SetKind, which overwrites both fields before Load.
    ''' </summary>
    Dim TABLENAME As String = "[Tks]"

    ' ラベル用紙（A4 44面）の割付け（mm）
    Const LBLCOLS As Integer = 4
    ''' <summary>
    ''' 4 × 11 = 44 labels per page. The grid reaches 8.4 + 4 × 48.3 = 201.6 mm across and 8.8 + 11
    ''' × 25.4 = 288.2 mm down, inside the 210 × 297 mm A4 sheet, before the user's adjustment is
    ''' added.
    ''' </summary>
    Const LBLROWS As Integer = 11
    Const LBLWIDTH As Single = 48.3
    Const LBLHEIGHT As Single = 25.4
    Const LBLLEFT As Single = 8.4
    Const LBLTOP As Single = 8.8

    ''' <summary>
    ''' The two-argument ShowDialog sets this before Load, and Data_Init then copies it into both
    ''' range boxes. With the plain ShowDialog it stays Nothing, so the boxes start empty.
    ''' </summary>
    Dim DefaultCode As String
    ''' <summary>
    ''' PrnCode and PrnName run in parallel: index i of each describes one label. A code therefore
    ''' appears PrnBarCount times in a row.
    ''' </summary>
    Dim PrnCode As New List(Of String)                  '印刷するバーコード（13桁）
    Dim PrnName As New List(Of String)                  '印刷する名前
    ''' <summary>
    ''' BarPrint resets this to 0 and PrintPage advances it, so it carries the position from one
    ''' page event to the next.
    ''' </summary>
    Dim PrnPos As Integer                               '次に印刷するラベル

    ''' <summary>
    ''' 種類（バーコードの１桁目）、読むテーブル、表示名（"顧客" など）を決める
    ''' </summary>
    Protected Sub SetKind(ByVal Kind As String, ByVal Table As String, ByVal KindName As String)
        ' The implicit base constructor has already run by the time a subclass calls this, so
        ' Label1 to Label3 exist here.
        BARKIND = Kind
        TABLENAME = Table
        Call SetTitle(KindName & "バーコードの印刷")
        Me.Name = "Wnd_OutputPrnSetting_Bar" & Kind
        Label2.Text = KindName & "コード(から)"
        Label3.Text = KindName & "コード(まで)"
    End Sub

    ''' <summary>
    ''' 画面の表題（メッセージボックスの表示名にも使う）
    ''' </summary>
    Protected Sub SetTitle(ByVal Title As String)
        WNDNAME = Title
        MSGBOXAPPNAME = APPNAME & "(" & WNDNAME & ")"
        Me.Text = WNDNAME
        Label1.Text = WNDNAME
    End Sub

    ''' <summary>
    ''' p2 はコードの範囲（から・まで）の初期値
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As String) As DialogResult
        ' This must be stored before showing, because Load runs during ShowDialog and reads the
        ' value in Data_Init.
        DefaultCode = p2
        Return Me.ShowDialog(Owner)
    End Function

    '-------------------------------------------------------------------------------
    '　キーボードの入力制御
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Bar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' These keys reach the form while a text box has focus only because Load sets KeyPreview.
        ' Shift+Ctrl with F9 or Esc re-centres the window instead of closing it.
        Select Case e.KeyCode
            Case Keys.Up
                Me.SelectNextControl(Me.ActiveControl, False, True, False, False)
            Case Keys.Down, Keys.Return
                Me.SelectNextControl(Me.ActiveControl, True, True, False, False)
            Case Keys.F4
                Call FunctionMenu(3)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9, Keys.Escape
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select
    End Sub

    '-------------------------------------------------------------------------------
    '　入力キーチェック（Enter・ESCキーでの警告音を抑止）
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Bar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　フォーム起動
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Bar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ProductMode_SetIcon()
        Call Data_Init()                                                    '入力項目の初期化
        Call WindowExitDisable(Me)                                          'ウィンドウ右上の終了ボタン削除
        Call WndButtonInitialize(Me, 1)                                     'フォーム上の全ボタンをMeButtonColorに初期化する
        Me.KeyPreview = True
        Me.ActiveControl = TextBox1
    End Sub

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    '　画面項目初期化
    '-------------------------------------------------------------------------------
    Private Sub Data_Init()
        TextBox1.Text = DefaultCode
        TextBox2.Text = DefaultCode
        PrnLbl.Text = PrnGetEnabledPrinter(Cfg.PrnBar)
        TextBox3.Text = Cfg.PrnBarTopM.ToString
        TextBox4.Text = Cfg.PrnBarLeftM.ToString
        TextBox5.Text = Cfg.PrnBarCount.ToString
        TextBox6.Text = Cfg.PrnBarNamePrnMode.ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub

    ''' <summary>
    ''' 1:印刷（設定を登録して印刷）  2:閉じる  3:プリンタの選択
    ''' </summary>
    Protected Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' Val returns 0 for blank or non-numeric text, so such entries fail both checks. A
                ' count below 1 would let AddLabel add nothing.
                If Val(TextBox5.Text) < 1 Then
                    Call SX_Msgbox("１件の枚数は 1以上で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox5.Focus()
                    Exit Sub
                End If
                If Val(TextBox6.Text) < 1 Or Val(TextBox6.Text) > 2 Then
                    Call SX_Msgbox("名前の印字は 1または2 で設定してください。", 8, MSGBOXAPPNAME)
                    TextBox6.Focus()
                    Exit Sub
                End If
                ' Cfg is written before any data is read, because AddLabel and PrintPage take the
                ' count, margins and name mode from Cfg, not from the boxes. The values stay saved
                ' even if the print is then declined or finds no data.
                Cfg.PrnBar = PrnLbl.Text
                Cfg.PrnBarTopM = CSng(Val(TextBox3.Text))
                Cfg.PrnBarLeftM = CSng(Val(TextBox4.Text))
                Cfg.PrnBarCount = CInt(Val(TextBox5.Text))
                Cfg.PrnBarNamePrnMode = CInt(Val(TextBox6.Text))

                ' The lists are cleared each time, so a second print from the same open dialog
                ' does not add to the earlier labels.
                PrnCode.Clear()
                PrnName.Clear()
                Call Data_Get()
                If PrnCode.Count = 0 Then
                    Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, MSGBOXAPPNAME)
                    TextBox1.Focus()
                    Exit Sub
                End If
                ' Printing goes ahead only when SX_Msgbox returns 64. The count shown is labels,
                ' already multiplied by the per-record count.
                If SX_Msgbox("バーコードを " & PrnCode.Count.ToString & "枚 印刷します。" & vbCr & "プリンタにラベル用紙をセットしてください", 5, MSGBOXAPPNAME) <> 64 Then
                    Exit Sub
                End If
                Call BarPrint()
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3
                Dim Wnd As New Wnd_OutputPrnSelect
                If Wnd.ShowDialog(Me, PrnLbl.Text) = Windows.Forms.DialogResult.OK Then
                    ' The chosen printer comes from Cfg.WinStr(2). It reaches Cfg.PrnBar only on
                    ' the next print.
                    PrnLbl.Text = Cfg.WinStr(2)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' テーブルの行を AddLabel でバーコードにする
    ''' </summary>
    Protected Overridable Sub Data_Get()
        Dim Cmd As System.Data.OleDb.OleDbCommand
        Dim Rd As System.Data.OleDb.OleDbDataReader

        ' Any database error ends the read silently and keeps the labels added so far. An empty
        ' list then leads to the no-data message.
        Try
            Cmd = Db.CreateCommand()
            Cmd.CommandText = "SELECT [Code],[Name] FROM " & TABLENAME & " ORDER BY [Code]"
            Rd = Cmd.ExecuteReader()
            Do While Rd.Read()
                Call AddLabel(SRtrim(Rd("Code")), SRtrim(Rd("Name")))
            Loop
            Rd.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コードが範囲（空欄は制限なし）に入れば、１件の枚数ずつバーコードにする。
    ''' バーコードは数字８桁までのコードだけ（スキャンしたときに１桁目の後の８桁をコードとして読む）。
    ''' </summary>
    Protected Sub AddLabel(ByVal Code As String, ByVal Name As String)
        Dim Bar As String
        Dim I As Integer

        ' Codes that are empty, longer than 8 characters or rejected by IsNumeric are dropped, so
        ' at most 8 digits reach the code field.
        If Code.Length = 0 Or Code.Length > 8 Or IsNumeric(Code) = False Then Exit Sub
        ' IsNumeric also accepts signs, decimal points, separators and spaces, such as "-5" or
        ' "1.2", so those codes are excluded here.
        If Code.IndexOfAny(".,-+ ".ToCharArray) >= 0 Then Exit Sub
        ' The bounds compare numerically through Val, so "0012" equals "12", and a blank box means
        ' no bound. With From "100" and To blank, "99" is skipped and "100" is kept.
        If TextBox1.Text.Length > 0 And Val(Code) < Val(TextBox1.Text) Then Exit Sub
        If TextBox2.Text.Length > 0 And Val(Code) > Val(TextBox2.Text) Then Exit Sub
        ' Example: kind "1" and code "123" give "1" & "00000123" & "000" = "100000123000", which
        ' is twelve digits. JAN_ChkDigit then appends the thirteenth.
        Bar = BARKIND & Val(Code).ToString("00000000") & "000"
        Bar = Bar & JAN_ChkDigit(Bar)
        For I = 1 To Cfg.PrnBarCount
            PrnCode.Add(Bar)
            PrnName.Add(Name)
        Next
    End Sub

    ''' <summary>
    ''' A4 縦で印刷する
    ''' </summary>
    Private Sub BarPrint()
        Try
            With PrintDocument1
                .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnBar)
                ' The last A4 entry in the printer's list wins. If the printer lists none, the
                ' page size is left unchanged.
                For Each pSize As Printing.PaperSize In .PrinterSettings.PaperSizes
                    If pSize.Kind = System.Drawing.Printing.PaperKind.A4 Then
                        .DefaultPageSettings.PaperSize = pSize
                    End If
                Next
                .DefaultPageSettings.Landscape = False
                .PrinterSettings.Copies = 1
                ' Resetting here makes each job start from the first label. Print then raises
                ' PrintPage once per page.
                PrnPos = 0
                .Print()
            End With
        Catch ex As Exception
            Call SX_Msgbox(ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Sub

    ''' <summary>
    ''' １頁に 4列×11段のラベル。各ラベルは上に名前（名前の印字 1 のとき）、中にバーコード、下に数字。
    ''' 位置は用紙の左上からの mm に「印字の調整」（mm）を足したもの。バーはピクセル単位で、文字はポイント単位で描く
    ''' （Mono の印刷は文字の位置を単位によらずポイントとして扱う）。
    ''' </summary>
    Protected Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        ' There are 72 / 25.4 ≈ 2.835 points per millimetre. Positions stay in mm and are scaled
        ' by this only for text.
        Dim PT As Single = 72.0F / 25.4F                    '1mm のポイント数
        Dim X As Single
        Dim Y As Single
        Dim N As Integer

        Using F As New Font(Cfg.PrnGothicFontName, 8)
            For N = 0 To LBLCOLS * LBLROWS - 1
                ' The loop stops mid-page when the labels run out, leaving the remaining cells
                ' blank.
                If PrnPos >= PrnCode.Count Then Exit For
                ' Example: N = 6 gives column 6 Mod 4 = 2 and row 6 \ 4 = 1, so X = 8.4 + 96.6 =
                ' 105 mm and Y = 8.8 + 25.4 = 34.2 mm, each plus the adjustment.
                X = LBLLEFT + Cfg.PrnBarLeftM + (N Mod LBLCOLS) * LBLWIDTH
                Y = LBLTOP + Cfg.PrnBarTopM + (N \ LBLCOLS) * LBLHEIGHT
                ' JAN_Prn takes pixels, so millimetres are converted with the device resolution.
                ' At 600 dpi the 40 mm width is CInt(40 × 600 / 25.4) = 945 pixels. The unit must
                ' return to Point before DrawString.
                g.PageUnit = GraphicsUnit.Pixel
                ' The bar box starts 4 mm in and 7 mm down and measures 40 × 11 mm. It ends at 18
                ' mm, just above the digits drawn at 19 mm.
                Call JAN_Prn(sender, g, PrnCode(PrnPos), CInt((X + 4) * g.DpiX / 25.4F), CInt((Y + 7) * g.DpiY / 25.4F),
                             CInt(40 * g.DpiX / 25.4F), CInt(11 * g.DpiY / 25.4F))
                g.PageUnit = GraphicsUnit.Point
                If Cfg.PrnBarNamePrnMode = 1 Then
                    g.DrawString(PrnName(PrnPos), F, Brushes.Black, (X + 4) * PT, (Y + 2) * PT)
                End If
                g.DrawString(PrnCode(PrnPos), F, Brushes.Black, (X + 4) * PT, (Y + 19) * PT)
                PrnPos += 1
            Next
        End Using

        ' Example: with 50 labels, page 1 prints 44 and PrnPos 44 < 50 asks for another page,
        ' which prints the last 6.
        e.HasMorePages = (PrnPos < PrnCode.Count)
    End Sub

End Class
