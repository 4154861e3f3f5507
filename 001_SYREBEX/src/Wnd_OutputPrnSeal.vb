''' <summary>
''' 宛名シール（タックシール）の印刷。顧客の Index（8桁）を続けた文字列で受け取り、Cfg.PrnSeal* の用紙・割付け・文字の向き・枚数で郵便番号・住所・氏名と敬称を印刷する。
''' </summary>
Public Class Wnd_OutputPrnSeal

    ''' <summary>
    ''' Must stay declared before MSGBOXAPPNAME, whose initializer reads it; field initializers run
    ''' in declaration order.
    ''' </summary>
    Dim WNDNAME As String = "タックシールの印刷"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    Dim SealCode As String                              '顧客の Index（8桁）を続けたもの
    ''' <summary>
    ''' The four lists are filled side by side in Data_Get, so entry k of each belongs to the same
    ''' seal; PrintPage uses PrnName.Count as the total.
    ''' </summary>
    Dim PrnZip As New List(Of String)                   '印刷する郵便番号
    Dim PrnAddr1 As New List(Of String)                 '印刷する住所１
    Dim PrnAddr2 As New List(Of String)                 '印刷する住所２
    Dim PrnName As New List(Of String)                  '印刷する氏名＋敬称
    ''' <summary>
    ''' Reset to 0 by SealPrint before printing and advanced by PrintPage, so it carries the
    ''' position from one page to the next.
    ''' </summary>
    Dim PrnPos As Integer                               '次に印刷するシール

    ''' <summary>
    ''' p2 は顧客の Index（8桁）を続けた文字列
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As String) As DialogResult
        ' Concatenating with an empty string turns Nothing into "", giving SealIndex no entries
        ' and a count of 0.
        SealCode = p2 & ""
        Return Me.ShowDialog(Owner)
    End Function

    '-------------------------------------------------------------------------------
    '　キーボードの入力制御
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSeal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Key events reach this form-level handler before its controls because Load sets
        ' KeyPreview.
        Select Case e.KeyCode
            Case Keys.Up
                Me.SelectNextControl(Me.ActiveControl, False, True, False, False)
            Case Keys.Down, Keys.Return
                Me.SelectNextControl(Me.ActiveControl, True, True, False, False)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9, Keys.Escape
                ' With both Shift and Control held, F9 or Esc recentres the window instead of
                ' closing it.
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
    Private Sub Wnd_OutputPrnSeal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　フォーム起動
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSeal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ProductMode_SetIcon()
        Call Data_Init()                                                    '入力項目の初期化
        Call WindowExitDisable(Me)                                          'ウィンドウ右上の終了ボタン削除
        Call WndButtonInitialize(Me, 1)                                     'フォーム上の全ボタンをMeButtonColorに初期化する
        Me.KeyPreview = True
    End Sub

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    '　画面項目初期化
    '-------------------------------------------------------------------------------
    Private Sub Data_Init()
        ' This counts customer indexes, not seals; the printed total multiplies each found
        ' customer by Cfg.PrnSealCount and drops indexes with no record.
        CountLbl.Text = SealIndex.Count.ToString & "件"
    End Sub

    ''' <summary>
    ''' 受け取った文字列を 8桁ずつの Index に分ける
    ''' </summary>
    Private Function SealIndex() As List(Of String)
        ' A 20-character string gives pieces of 8, 8 and 4 characters; Math.Min keeps Substring
        ' inside the string for a short last piece.
        Dim Ret As New List(Of String)
        Dim I As Integer

        For I = 0 To SealCode.Length - 1 Step 8
            Ret.Add(SealCode.Substring(I, Math.Min(8, SealCode.Length - I)))
        Next
        Return Ret
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' 1:印刷  2:閉じる
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' 設定がまだなら設定画面を開き、設定されなければ印刷しない
                If Cfg.PrnSealSetting = 0 Then
                    Call SX_Msgbox("タックシール印刷の設定を行って下さい", 4, MSGBOXAPPNAME)
                    Dim Wnd As New Wnd_OutputPrnSetting_Seal
                    Wnd.ShowDialog()
                End If
                ' Checked again because the settings window may be closed without saving, which
                ' leaves the setting at 0.
                If Cfg.PrnSealSetting = 0 Then
                    Exit Sub
                End If
                Call Data_Get()
                If PrnName.Count = 0 Then
                    Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, MSGBOXAPPNAME)
                    Exit Sub
                End If
                ' The count shown is the seal total, customers times Cfg.PrnSealCount, because
                ' Data_Get repeats each customer.
                If SX_Msgbox("タックシールを " & PrnName.Count.ToString & "枚 印刷します。" & vbCr & "プリンタにシール用紙をセットしてください", 5, MSGBOXAPPNAME) <> 64 Then
                    Exit Sub
                End If
                Call SealPrint()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' 顧客ごとに郵便番号・住所・氏名と敬称を読み、１件の枚数ずつ並べる
    ''' </summary>
    Private Sub Data_Get()
        ' The lists are cleared first so a second print attempt does not add to the first. Each
        ' customer's record is repeated PrnSealCount times in a row, so a count of 2 for customers
        ' A and B gives A, A, B, B; an index with no record adds nothing.
        Dim Cmd As System.Data.OleDb.OleDbCommand
        Dim Rd As System.Data.OleDb.OleDbDataReader
        Dim I As Integer

        PrnZip.Clear()
        PrnAddr1.Clear()
        PrnAddr2.Clear()
        PrnName.Clear()
        Try
            For Each Idx As String In SealIndex()
                Cmd = Db.CreateCommand()
                Cmd.CommandText = "SELECT * FROM [Tks] WHERE [Index]=?"
                Cmd.Parameters.AddWithValue("@Index", Idx)
                Rd = Cmd.ExecuteReader()
                If Rd.Read() Then
                    For I = 1 To Cfg.PrnSealCount
                        PrnZip.Add(SRtrim(Rd("Post")))
                        PrnAddr1.Add(SRtrim(Rd("Addr1")))
                        PrnAddr2.Add(SRtrim(Rd("Addr2")))
                        ' Trim drops the trailing space when the honorific is blank.
                        PrnName.Add((SRtrim(Rd("Name")) & " " & SRtrim(Rd("Keisyo"))).Trim)
                    Next
                End If
                Rd.Close()
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 用紙はプリンタの用紙から幅・高さ（mm）が合うものを、なければその大きさの用紙を作って使う
    ''' </summary>
    Private Sub SealPrint()
        ' PaperSize works in hundredths of an inch, so millimetres are scaled by 100/25.4; 210 mm
        ' gives 826.77, rounded by CInt to 827.
        Dim W As Integer = CInt(Cfg.PrnSealPaperSizeW * 100 / 25.4)
        Dim H As Integer = CInt(Cfg.PrnSealPaperSizeH * 100 / 25.4)
        Dim PSZ As Printing.PaperSize = Nothing

        ' 横向きは用紙を縦に置いて回す
        If Cfg.PrnSealPort = 2 Then
            W = CInt(Cfg.PrnSealPaperSizeH * 100 / 25.4)
            H = CInt(Cfg.PrnSealPaperSizeW * 100 / 25.4)
        End If
        Try
            With PrintDocument1
                .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnSeal)
                For Each pSize As Printing.PaperSize In .PrinterSettings.PaperSizes
                    ' A tolerance of 4 hundredths of an inch, about 1 mm, absorbs rounding; the
                    ' first size within it is taken.
                    If Math.Abs(pSize.Width - W) <= 4 And Math.Abs(pSize.Height - H) <= 4 Then
                        PSZ = pSize
                        Exit For
                    End If
                Next
                If PSZ Is Nothing Then PSZ = New Printing.PaperSize("SEAL", W, H)
                .DefaultPageSettings.PaperSize = PSZ
                .DefaultPageSettings.Landscape = (Cfg.PrnSealPort = 2)
                .PrinterSettings.Copies = 1
                ' Must be reset here because PrintPage continues from PrnPos and does not reset
                ' it.
                PrnPos = 0
                .Print()
            End With
        Catch ex As Exception
            Call SX_Msgbox(ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Sub

    ''' <summary>
    ''' １頁に 横の枚数×縦の枚数 のシール。シールの大きさは用紙から左右・上下の余白を除いて割ったもの。
    ''' 横書き（文字の向き 2）は上から郵便番号・住所１・住所２・氏名、縦書き（1）は郵便番号を上に、
    ''' 住所を右から、氏名を中央に縦に並べる。位置は用紙の左上からの mm（印字の調整を足す）をポイントにして描く
    ''' （Mono の印刷は文字の位置を単位によらずポイントとして扱う）。
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' PT is about 2.835 points per millimetre. Cols and Rows are at least 1, so the divisions
        ' and N Mod Cols below never divide by zero. The side and top margins are taken off twice,
        ' once for each edge: a 210 mm sheet with 5 mm margins and 2 columns gives (210 − 10) / 2
        ' = 100 mm per seal.
        Dim g As Graphics = e.Graphics
        Dim PT As Single = 72.0F / 25.4F                    '1mm のポイント数
        Dim Cols As Integer = CInt(Math.Max(Cfg.PrnSealWidth, 1))
        Dim Rows As Integer = CInt(Math.Max(Cfg.PrnSealHeight, 1))
        Dim LW As Single = (Cfg.PrnSealPaperSizeW - Cfg.PrnSealPaperSizeYM * 2) / Cols
        Dim LH As Single = (Cfg.PrnSealPaperSizeH - Cfg.PrnSealPaperSizeTM * 2) / Rows
        Dim X As Single
        Dim Y As Single
        Dim CW As Single
        Dim CH As Single
        Dim N As Integer

        ' All positions below are computed in points, so the page unit has to match.
        g.PageUnit = GraphicsUnit.Point

        Using F1 As New Font(Cfg.PrnMincyoFontName, 9), F2 As New Font(Cfg.PrnMincyoFontName, 12)
            ' Line heights are 1.25 times the font size: 11.25 points for the 9-point font and 15
            ' for the 12-point font.
            Dim H1 As Single = F1.SizeInPoints * 1.25F         '行の高さ（ポイント）
            Dim H2 As Single = F2.SizeInPoints * 1.25F
            ' Seals fill left to right, then top to bottom: with 2 columns, N = 3 is column 1 of
            ' row 1. The loop stops early when the data runs out, leaving the rest of the page
            ' blank.
            For N = 0 To Cols * Rows - 1
                If PrnPos >= PrnName.Count Then Exit For
                ' シールの内側 3mm を空ける
                X = (Cfg.PrnSealPaperSizeYM + Cfg.PrnSealLeftM + (N Mod Cols) * LW + 3) * PT
                Y = (Cfg.PrnSealPaperSizeTM + Cfg.PrnSealTopM + (N \ Cols) * LH + 3) * PT
                ' The 3 mm inner margin is taken from both sides, so 6 mm is subtracted from each
                ' dimension.
                CW = (LW - 6) * PT
                CH = (LH - 6) * PT
                If PrnZip(PrnPos).Length > 0 Then
                    g.DrawString("〒" & PrnZip(PrnPos), F1, Brushes.Black, X, Y)
                End If
                If Cfg.PrnSealMojiPort = 1 Then
                    ' 住所２は住所１の最後の列の左に１文字下げて置く
                    Dim AX As Single = DrawTate(g, PrnAddr1(PrnPos), F1, H1, X + CW - H1, Y + H1, Y + CH)
                    Call DrawTate(g, PrnAddr2(PrnPos), F1, H1, AX - H1, Y + H1 * 2, Y + CH)
                    ' The name uses its own column width H2 and is centred across the seal,
                    ' starting one small line below the top.
                    Call DrawTate(g, PrnName(PrnPos), F2, H2, X + (CW - H2) / 2, Y + H1, Y + CH)
                Else
                    g.DrawString(PrnAddr1(PrnPos), F1, Brushes.Black, X, Y + H1)
                    g.DrawString(PrnAddr2(PrnPos), F1, Brushes.Black, X, Y + H1 * 2)
                    ' The name goes half a large line below the second address line to set it
                    ' apart.
                    g.DrawString(PrnName(PrnPos), F2, Brushes.Black, X, Y + H1 * 3 + H2 / 2)
                End If
                PrnPos += 1
            Next
        End Using

        ' While seals remain, another page is requested, and the next PrintPage call continues
        ' from PrnPos.
        e.HasMorePages = (PrnPos < PrnName.Count)
    End Sub

    ''' <summary>
    ''' 縦書き。X の列に Y から下へ１文字（高さ H）ずつ並べ、Bottom を超えたら左の列へ送る。
    ''' 戻り値は最後の列の X。
    ''' </summary>
    Private Function DrawTate(ByVal g As Graphics, ByVal Str As String, ByVal F As Font, ByVal H As Single,
                              ByVal X As Single, ByVal Y As Single, ByVal Bottom As Single) As Single
        ' Each character's fit is tested before it is drawn: with H 11.25, Y 0 and Bottom 40,
        ' characters go at 0, 11.25 and 22.5, and the fourth moves one column left. If Bottom − Y
        ' is less than H, every character gets its own column. An empty string returns X
        ' unchanged.
        Dim Y1 As Single = Y

        For Each C As Char In Str
            If Y1 + H > Bottom Then
                X -= H
                Y1 = Y
            End If
            g.DrawString(C.ToString, F, Brushes.Black, X, Y1)
            Y1 += H
        Next
        Return X
    End Function

End Class
