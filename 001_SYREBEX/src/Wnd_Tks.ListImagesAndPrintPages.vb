' Customer-screen code for the list and print side of the form: it sorts the list data by a string
' key, opens a sale, reservation or mail record when a list row is double-clicked, shows up to
' three photos of the selected sale row, lays out controls on resize, and prints postcard and
' chart pages from layout files. Column 9 of each ListView row holds an index into LV1Data, which
' links a visible row to its data entry. imgRedraw writes the shared fields imgPath1 to imgPath3
' and invalidates the picture boxes, and their Paint handlers read those fields through DrawImg.
' Each PrintPage handler parses an ini file from the startup folder into a template array, fills
' text entries from the form's text boxes, hands the array to a draw routine, and always ends
' after one page.
Imports System.IO
Imports System.Data.OleDb
Imports SYREBEX.Bas_000Main
Imports System.Drawing.Printing

Partial Public Class Wnd_Tks
    Inherits System.Windows.Forms.Form

#Region "宣言"
    ''' <summary>
    ''' Flat customer record in which every field, including birth date parts, class codes, mail
    ''' opt-out flags, ranks, points and the sort key, is held as a String.
    ''' </summary>
    Public Structure OUTPUT
        Dim Code As String      '顧客コード
        Dim Name As String      '名前
        Dim Kana As String      '名前[よみ]
        Dim Keisyo As String    '敬称
        Dim PostNum As String   '郵便番号
        Dim Addr1 As String     '住所
        Dim Addr2 As String     '住所２
        Dim Tel As String       '電話
        Dim Fax As String       'FAX
        Dim HP As String
        Dim DYear As String     '誕生年
        Dim DMonth As String    '誕生月
        Dim DDay As String      '誕生日
        Dim YearsOld As String  '年齢
        Dim Sex As String       '性別
        Dim Class1 As String    '分類コード１
        Dim Class2 As String    '分類コード２
        Dim Class3 As String    '分類コード3
        Dim Staff As String     '担当者
        Dim PCMail As String    'PCメールアドレス
        Dim HPMail As String    '携帯メールアドレス
        Dim DMFlag As String    'DM不要フラグ
        Dim PCMailFlag As String    'PCメール不要フラグ
        Dim HPMailFlag As String    '携帯メール不要フラグ
        Dim Motive As String    '入店動機
        Dim MotiveStr As String '入店動機（文字列）
        Dim FamilyStr As String 'ファミリータイプ（文字列）
        Dim Str As String
        Dim Lank1 As String
        Dim Lank2 As String
        Dim Point As String
        Dim SortIndex As String
    End Structure

    ''' <summary>
    ''' Both delegate types take no arguments and return nothing, so they can wrap any parameterless
    ''' Sub.
    ''' </summary>
    Public Delegate Sub LV1ViewExe()        'リスト表示用デリゲード
    Public Delegate Sub PanelTrue()         'パネル更新用デリゲート

#End Region
    '▼▼▼
    Private Sub LV1DataSort(ByVal L As Integer, ByVal R As Integer)
        ' Hoare-style quicksort of LV1Data between indexes L and R inclusive, ordered by SortIndex
        ' as strings, so "10" sorts before "9" unless the keys have equal width; any exception
        ' ends the sort silently and leaves the range partly ordered.
        Try
            Dim X As String
            Dim Y As Long
            Dim Z As Long
            Dim D As LV1TKSDATATYPE

            ' The pivot value is copied from the middle entry before any swap, so later swaps
            ' can't change it; for L=0 and R=4 it is taken from index 2.
            X = LV1Data(CInt(L + R) \ 2).SortIndex
            Y = L
            Z = R
            Do
                ' Both scans stop on an entry equal to the pivot, and the pivot lies inside the
                ' range, so neither scan runs past L or R on the first pass.
                While LV1Data(CInt(Y)).SortIndex < X
                    Y = Y + 1
                End While
                While LV1Data(CInt(Z)).SortIndex > X
                    Z = Z - 1
                End While
                ' Once the two cursors meet or cross, entries left of Y are at most the pivot and
                ' entries right of Z are at least it.
                If Y >= Z Then Exit Do
                D = LV1Data(CInt(Y))
                LV1Data(CInt(Y)) = LV1Data(CInt(Z))
                LV1Data(CInt(Z)) = D
                ' Stepping both cursors past the swapped pair guarantees progress even when both
                ' entries equal the pivot.
                Y = Y + 1
                Z = Z - 1
            Loop
            ' Each side is recursed into only when it holds at least two entries, which ends the
            ' recursion.
            If L < Y - 1 Then
                LV1DataSort(L, CInt(Y - 1))
            End If
            If R > Z + 1 Then
                LV1DataSort(CInt(Z + 1), R)
            End If
        Catch ex As Exception

        End Try
    End Sub
    '▲▲▲
    ''' <summary>
    ''' インプットメソッドイベント用
    ''' </summary>
    Private Sub clsFurigana_Converted(ByVal sender As Object, ByVal e As SYREBEX.IMEComp.ConvertedEventArgs) Handles clsTextBox1Furi.Converted
        'ふりがなテキストに転記
        If FuriganaIsNarrow(e.FuriganaString) = True Then
            ' The converted reading is appended to TextBox(5), so successive conversions build up
            ' the full reading; a reading that FuriganaIsNarrow rejects is dropped.
            TextBox(5).Text &= e.FuriganaString
        End If
    End Sub
    '[担当部門]コード検索モード
    Private Sub TksClassSet(ByVal Index As Integer)
        '▼▼▼段階的に入力する用にため
        If Cfg.TksClassSearchCodeMode = 1 Then
            ' Config mode 1 switches the IME off so a code can be typed directly; any other value
            ' sets half-width katakana so a reading can be typed instead.
            TextBox(Index).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(Index).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
            '▲▲▲段階的に入力する用にため
        End If
    End Sub

    '[担当者]コード検索モード
    Private Sub StaffSet()
        '▼▼▼段階的に入力する用にため
        If Cfg.StaffSearchCodeMode = 1 Then
            ' Same switch as TksClassSet, applied to the staff box TextBox(19) and driven by
            ' Cfg.StaffSearchCodeMode.
            TextBox(19).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(19).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
            '▲▲▲段階的に入力する用にため
        End If
    End Sub

    '[入店動機]コード検索モード
    Private Sub TksMotiveSet()
        '▼▼▼段階的に入力する用にため
        If Cfg.TksMotiveSearchCodeMode = 1 Then
            ' Same switch as TksClassSet, applied to TextBox(25) and driven by
            ' Cfg.TksMotiveSearchCodeMode.
            TextBox(25).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(25).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
            '▲▲▲段階的に入力する用にため
        End If
    End Sub

    'ランクとポイントの表示
    Private Sub DataViewLank()
        ' Both labels are derived from the codes in TksDefData, so this must run after that record
        ' is loaded; Lank1Code goes through the Raiten lookup and Lank2Code through the Kingaku
        ' lookup.
        LankTxt1.Text = Tks_GetLankStr_Raiten(TksDefData.Lank1Code)
        LankTxt2.Text = Tks_GetLankStr_Kingaku(TksDefData.Lank2Code)
    End Sub

    'マウスホイール対応
    Private Sub Wnd_Tks_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim X As Integer
        Dim T5 As New ListViewItem
        Try
            ' The top row moves by Delta/150, rounded when assigned back to an Integer: with top
            ' row 10, Delta 120 gives 9.2 and so row 9 (one row per notch), Delta -120 gives 10.8
            ' and so row 11, and Delta 240 gives 8.4 and so row 8.
            X = ListView1.TopItem.Index
            X -= e.Delta / 150
            ' A target before the first row cancels the scroll; an empty list has no TopItem, and
            ' the resulting exception is swallowed by the Catch.
            If X < 0 Then Exit Sub
            If X > ListView1.Items.Count Then Exit Sub
            T5 = ListView1.Items(X)
            ListView1.TopItem = T5
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_Tks_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim TP1 As Single
        Dim TP2 As Integer
        Dim W1 As Integer
        Dim W2 As Integer
        Dim W3 As Integer
        Dim W4 As Integer
        Try
            ' A minimized form reports tiny sizes that would give the list a negative height, so
            ' layout is skipped until the form is restored.
            If Me.WindowState = FormWindowState.Minimized Then Return
            W1 = 3
            ' All buttons sit on one row 70 px above the form's bottom edge, in four groups: 1 to
            ' 4 from the left edge, 10 to 13 from 37% of the width, 5 to 8 from 52.5%, and Button9
            ' 102 px from the right edge; at width 1200 the groups start at 3, 444, 630 and 1098.
            Button1.Top = Me.Height - 70
            Button1.Left = W1
            Button2.Top = Button1.Top
            Button2.Left = W1 + 80
            Button3.Top = Button1.Top
            Button3.Left = W1 + 160
            Button4.Top = Button1.Top
            Button4.Left = W1 + 240

            W2 = CInt(Me.Width * 0.37)
            Button10.Top = Button1.Top
            Button10.Left = W2
            Button11.Top = Button1.Top
            Button11.Left = W2 + 30
            Button12.Top = Button1.Top
            Button12.Left = W2 + 68
            Button13.Top = Button1.Top
            Button13.Left = W2 + 105

            W3 = CInt(Me.Width * 0.525)
            Button5.Top = Button1.Top
            Button5.Left = W3
            Button6.Top = Button1.Top
            Button6.Left = W3 + 80
            Button7.Top = Button1.Top
            Button7.Left = W3 + 160
            Button8.Top = Button1.Top
            Button8.Left = W3 + 240

            W4 = Me.Width - 102
            Button9.Top = Button1.Top
            Button9.Left = W4

            ' The list starts at 385 and its height is the form height minus 460, so its bottom
            ' lands 75 px above the form's bottom edge, 5 px above the button row.
            ListView1.Top = 385
            ListView1.Left = 3
            ListView1.Width = Me.Width - 25
            ListView1.Height = Me.Height - 460
            StatusLbl.Top = 7
            ' The status label keeps a fixed distance of 751 px from the form's right edge.
            StatusLbl.Left = Me.Width - 751
            Bikou2.Top = 32
            Bikou2.Left = 868
            ' Photo boxes appear only when ImgMode is 1 and the form is wider than 900 px;
            ' otherwise the memo box takes their space.
            If Me.Width > 900 And ImgMode = 1 Then
                Lb1.Visible = False
                Lb2.Visible = False
                Lb3.Visible = False
                ' Three square boxes share the width right of x=868: at width 1200, (1200-872)/3-7
                ' = 102.33, truncated to 102, so the tops are at 280, the lefts at 868, 972 and
                ' 1076, and Bikou2 becomes 310 wide and 245 high.
                TP1 = (Me.Width - 872) / 3 - 7
                TP2 = Fix(TP1)
                Lb1.Size = New System.Drawing.Size(TP2, TP2)
                Lb2.Size = New System.Drawing.Size(TP2, TP2)
                Lb3.Size = New System.Drawing.Size(TP2, TP2)
                Lb1.Top = 382 - TP2
                Lb2.Top = Lb1.Top
                Lb3.Top = Lb1.Top

                Lb1.Left = 868
                Lb2.Left = Lb1.Left + TP2 + 2
                Lb3.Left = Lb2.Left + TP2 + 2
                Bikou2.Width = Lb3.Left + Lb3.Width - Lb1.Left
                Bikou2.Height = Lb1.Top - Bikou2.Top - 3
                Lb1.Invalidate()
                Lb2.Invalidate()
                Lb3.Invalidate()
                Lb1.Visible = True
                Lb2.Visible = True
                Lb3.Visible = True
            Else
                Lb1.Visible = False
                Lb2.Visible = False
                Lb3.Visible = False
                ' Without photos Bikou2 runs to 890 px from the right edge and down to 3 px above
                ' the list, giving a height of 385-32-3 = 350.
                Bikou2.Width = Me.Width - 890
                Bikou2.Height = ListView1.Top - Bikou2.Top - 3
            End If

        Catch ex As Exception

        End Try

    End Sub
    '■■■リストビューをダブルクリック
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim Cmd As OleDbCommand
        Dim Rd As OleDbDataReader
        Dim Idx As String
        Dim L0 As String
        Dim L11 As String
        Dim L14 As String
        Dim D As New Wnd_TksSendMailView
        ' Focus goes back to the control named by BFocus (0 for TextBox(St), 1 for Bikou1, 2 for
        ' Bikou2) before the row is handled.
        Select Case BFocus
            Case 0
                TextBox(St).Focus()
            Case 1
                Bikou1.Focus()
            Case 2
                Bikou2.Focus()
        End Select
        Try
            ' Column 0 chooses the record kind (a single space for a sale, "予約" for a reservation,
            ' "MAIL" for a mail), and column 9 gives the LV1Data index whose IndexCode keys the
            ' database row.
            L14 = ListView1.SelectedItems(0).Text
            L11 = ListView1.SelectedItems(0).SubItems(9).Text
            ' A row with an empty column 9, or one whose numeric part is negative, is ignored.
            If L11.Length > 0 Then
                If Val(GetNumStr(L11)) >= 0 Then
                    Select Case L14
                        Case " "
                            ' The sale window opens only when Uri_Main still holds a row with this
                            ' Index; If(Idx, "") passes an empty string when IndexCode is Nothing.
                            Idx = LV1Data(CInt(Val(L11))).IndexCode
                            Try
                                Cmd = Db.CreateCommand
                                Cmd.CommandText = "SELECT * FROM [Uri_Main] WHERE [Index]=?"
                                Cmd.Parameters.AddWithValue("@Index", If(Idx, ""))
                                Rd = Cmd.ExecuteReader()
                                If Rd.Read = True Then
                                    ProductMode_Wnd_Uri_Show(1, Idx, "")
                                End If
                                Rd.Close()
                            Catch ex As Exception
                            End Try
                        Case "予約"
                            Idx = LV1Data(CInt(Val(L11))).IndexCode
                            Try
                                Cmd = Db.CreateCommand
                                Cmd.CommandText = "SELECT * FROM [Reserve] WHERE [Index]=?"
                                Cmd.Parameters.AddWithValue("@Index", If(Idx, ""))
                                Rd = Cmd.ExecuteReader()
                                If Rd.Read = True Then
                                    L0 = ""
                                    If LenDir(Cfg.DataPath & "Reserve\" & Idx & ".txt") Then
                                        L0 = File.ReadAllText(Cfg.DataPath & "Reserve\" & Idx & ".txt")
                                    End If
                                    ' EditWndOpen allows only one reservation editor at a time; it
                                    ' is set to 1 right after the editor is shown.
                                    If EditWndOpen = 0 Then
                                        Wnd_Reserve_Edit.Show(Me, 1, Idx, SRtrim(Rd("Date")), SRtrim(Rd("Time")), SRtrim(Rd("WorkTime")), SRtrim(Rd("TksCode")), SRtrim(Rd("TksName")), SRtrim(Rd("StaffCode")), "", L0)
                                        ' 窓マネージャのない Mono では閉じても Activated が来ないので、閉じたときにも結果を取る
                                        AddHandler Wnd_Reserve_Edit.FormClosed, AddressOf Wnd_Tks_Activated
                                        EditWndOpen = 1
                                    End If
                                    ' RunWorkerAsync throws when the worker is still busy, so the
                                    ' running pass is cancelled and messages are pumped until it
                                    ' stops, then it restarts with InvokeCounter2 reset.
                                    Try
                                        BackgroundWorker2.CancelAsync()
                                        While BackgroundWorker2.IsBusy = True
                                            Application.DoEvents()
                                        End While
                                    Catch ex As Exception
                                    End Try
                                    InvokeCounter2 = 0
                                    BackgroundWorker2.RunWorkerAsync()
                                End If
                                Rd.Close()
                            Catch ex As Exception
                            End Try

                        Case "MAIL"
                            Idx = LV1Data(CInt(Val(L11))).IndexCode
                            ' When the mail view returns No, the SendMail row is deleted inside a
                            ' transaction.
                            If D.ShowDialog(Me, Idx) = Windows.Forms.DialogResult.No Then

                                Try
                                    Dim O As OleDb.OleDbTransaction
                                    Cmd = Db.CreateCommand
                                    O = Db.BeginTransaction()
                                    Cmd.Transaction = O
                                    Cmd.CommandText = "DELETE FROM [SendMail] WHERE [Index]=?"
                                    Cmd.Parameters.AddWithValue("@Index", If(Idx, ""))
                                    Cmd.ExecuteNonQuery()
                                    O.Commit()
                                Catch ex As Exception
                                End Try

                                ' The row is blanked and column 0 becomes "****", which matches no
                                ' Case, so later double-clicks on that row do nothing.
                                With ListView1.SelectedItems(0)
                                    .Text = "****"
                                    .SubItems(1).Text = " "
                                    .SubItems(2).Text = " "
                                    .SubItems(3).Text = " "
                                    .SubItems(4).Text = " "
                                    .SubItems(5).Text = " "
                                    .SubItems(6).Text = " "
                                    .SubItems(7).Text = " "
                                    .SubItems(8).Text = " "
                                    .SubItems(9).Text = " "
                                End With
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' Each selection change refreshes the three photo boxes for the newly selected row.
        imgRedraw()
    End Sub


    Private Sub imgRedraw()
        ' The paths are cleared first, so a non-sale row, or no selection (SelectedItems(0) then
        ' throws and the Catch runs), leaves all three boxes blank.
        imgPath1 = ""
        imgPath2 = ""
        imgPath3 = ""
        If ImgMode = 1 Then
            Dim L0 As String
            Dim L14 As String
            Try
                L14 = ListView1.SelectedItems(0).Text
                L0 = ListView1.SelectedItems(0).SubItems(9).Text
                If L0.Length > 0 Then
                    If Val(GetNumStr(L0)) >= 0 Then
                        ' Only sale rows (column 0 is " ") carry photo paths.
                        If L14 = " " Then
                            ' Img1 to Img3 of the row's LV1Data entry become the paths that the
                            ' Lb1 to Lb3 Paint handlers draw.
                            imgPath1 = LV1Data(CInt(Val(L0))).Img1
                            imgPath2 = LV1Data(CInt(Val(L0))).Img2
                            imgPath3 = LV1Data(CInt(Val(L0))).Img3
                            Try
                                Lb1.Invalidate()
                                Lb2.Invalidate()
                                Lb3.Invalidate()
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
        ' This final invalidate runs on every path, so boxes that were just cleared are repainted
        ' blank as well.
        Lb1.Invalidate()
        Lb2.Invalidate()
        Lb3.Invalidate()

    End Sub

    '描画対象
    Private Sub Lb1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lb1.DoubleClick
        ' The editor opens only when LenDir reports that the file exists; the first argument tells
        ' the editor which of the three slots (1 to 3) is being edited.
        If LenDir(imgPath1) = True Then ImageEdit(1, imgPath1)
    End Sub
    Private Sub Lb1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Lb1.Paint
        ' Each Paint handler draws the path that imgRedraw stored for its box, so each repaint
        ' loads the file from disk again.
        DrawImg(imgPath1, sender, e)
    End Sub
    Private Sub Lb3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lb3.DoubleClick
        If LenDir(imgPath3) = True Then ImageEdit(3, imgPath3)
    End Sub
    Private Sub Lb3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Lb3.Paint
        DrawImg(imgPath3, sender, e)
    End Sub
    Private Sub Lb2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lb2.DoubleClick
        If LenDir(imgPath2) = True Then ImageEdit(2, imgPath2)
    End Sub
    Private Sub Lb2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Lb2.Paint
        DrawImg(imgPath2, sender, e)
    End Sub
    'IDから画像ファイルパスを返す
    Private Function GetImgPath(ByVal ID As String) As String
        ' The path is DataPath\SCanData\U followed by the first four characters of the ID, then \
        ' and the ID: "ABCD0001.jpg" maps to SCanData\UABCD\ABCD0001.jpg; an ID shorter than four
        ' characters makes Substring throw.
        GetImgPath = Cfg.DataPath & "SCanData\U" & ID.Substring(0, 4) & "\" & ID
    End Function

    ''' <summary>
    ''' Scales the image to fit the box while keeping its aspect ratio and draws it at the top-left
    ''' corner; a Nothing path draws nothing, and an empty or missing path fills the box with
    ''' WhiteSmoke.
    ''' </summary>
    Private Sub DrawImg(ByVal Path As String, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim BMP As Bitmap       '画像ファイル読込用
        Dim ZM As Single        '拡大率
        If IsNothing(Path) = True Then Exit Sub
        If Path.Length > 0 Then
            If LenDir(Path) = True Then
                ' Mono の GDI+ は \ 区切りのパスを一つのファイル名として扱うので、ファイルはストリームで読む
                BMP = New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(Path)))
                ' For a 300x600 image in a 102x80 box, the height scale 80/600 = 0.133 gives a
                ' width of 40, which fits; for a 400x300 image in a 102x102 box, the width scale
                ' 0.255 gives a height of 76.5, which fits. The second test shrinks the scale only
                ' when the first choice would overflow the other side.
                If BMP.Height > BMP.Width Then
                    '高さ優先
                    ZM = CSng(CType(sender, PictureBox).Height / BMP.Height)
                    If ZM * BMP.Width > CType(sender, PictureBox).Width Then
                        ZM = CSng(CType(sender, PictureBox).Width / BMP.Width)
                    End If
                Else
                    '幅優先
                    ZM = CSng(CType(sender, PictureBox).Width / BMP.Width)
                    If ZM * BMP.Height > CType(sender, PictureBox).Height Then
                        ZM = CSng(CType(sender, PictureBox).Height / BMP.Height)
                    End If
                End If
                e.Graphics.DrawImage(BMP, 0, 0, ZM * BMP.Width, ZM * BMP.Height)
                ' The bitmap is released right after drawing, so no image stays in memory between
                ' paints.
                BMP.Dispose()
            Else
                '該当イメージなーし
                e.Graphics.FillRectangle(Brushes.WhiteSmoke, 0, 0, Me.Width, Me.Height)
            End If
        Else

            e.Graphics.FillRectangle(Brushes.WhiteSmoke, 0, 0, Me.Width, Me.Height)
        End If

    End Sub

    Private Sub ImageEdit(ByVal P As Integer, ByVal Path As String)
        Dim D As New Wnd_UriImageEdit
        '描画
        If D.ShowDialog(Me, P, Path) = Windows.Forms.DialogResult.OK Then
            '再描画
            Lb1.Invalidate()
            ' All three boxes are repainted after OK; since DrawImg reads the files again, the
            ' edited image shows at once.
            Lb2.Invalidate()
            Lb3.Invalidate()
        End If
    End Sub


    Private Sub ListView1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.GotFocus
        ' The list never keeps keyboard focus; focus is sent back to the input named by BFocus, as
        ' in the double-click handler.
        Select Case BFocus
            Case 0
                TextBox(St).Focus()
            Case 1
                Bikou1.Focus()
            Case 2
                Bikou2.Focus()
        End Select
    End Sub

#Region "印刷"
    ''' <summary>
    ''' 一覧ー ハガキ
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        'タイトル印刷
        'Printの時のイベントハンドラ
        'ラインの実体描画
        Dim Tmp As String
        ' Builds the postcard page from hagaki.ini: each line of the file becomes one
        ' HAGAKITMPLATETYPE entry in Map, and the whole array is drawn by DrawMapHagaki.
        Dim TmpCode As String
        Dim P As Single
        Dim I As Integer
        Dim O As Integer
        Dim PeekPath As String
        Dim Dt As String
        Dim DtM As String
        Dim DtC As Integer

        Dim KarteMax As Integer     'mapの最大数
        'マージン設定M
        Dim MgL As Integer
        Dim MgT As Integer
        Dim PW As Integer       '印刷する用紙の大きさ
        Dim PH As Integer       '印刷する高さ
        ' The margin is half the gap between the paper and the printable area; it is passed
        ' negated so template coordinates count from the paper edge. A paper width of 394 with a
        ' 378-wide printable area gives 8, passed as -8.
        PW = e.PageBounds.Width
        PH = e.PageBounds.Height
        '印刷する用紙の大きさを直接取得
        MgL = CInt(CType((PW - e.Graphics.VisibleClipBounds.Width) / 2, System.Single)) 'e .Graphics .VisibleClipBounds.Width の取得もOK
        MgT = CInt(CType((PH - e.Graphics.VisibleClipBounds.Height) / 2, System.Single)) 'Yの位置

        ' The file may hold at most 10001 lines and each line at most 101 fields; beyond that an
        ' array index throws.
        Dim Map(10000) As HAGAKITMPLATETYPE
        Dim BufDT As String
        Dim FileName1 As String

        BufDT = ""
        FileName1 = "hagaki.ini"
        Dim dtbufdata(100) As String
        ' A missing or unreadable file leaves BufDT empty, so KarteMax stays 0 and the draw
        ' routine gets no entries.
        Dim FP As String = Application.StartupPath & "\" & FileName1
        If LenDir(FP) = True Then
            Try
                BufDT = File.ReadAllText(FP)
            Catch ex As Exception
            End Try
        End If

        KarteMax = 0           'maxKarteを初期化
        If BufDT.Length > 0 Then
            Dt = ""

            ' The file is scanned one character at a time: CR is ignored and LF closes a line, so
            ' a final line without a trailing LF never becomes an entry.
            For O = 0 To BufDT.Length - 1

                Tmp = BufDT.Substring(O, 1)

                Select Case Tmp
                    Case vbCr
                    Case vbLf
                        ' PeekPath is a String that holds "0" or "1" through implicit conversion,
                        ' and 1 means the scan is inside double quotes.
                        PeekPath = 0
                        TmpCode = ""
                        DtC = 0
                        For I = 0 To 100
                            dtbufdata(I) = ""
                        Next I
                        For I = 0 To Dt.Length - 1
                            DtM = Dt.Substring(I, 1)
                            Select Case DtM
                                ' Quote characters themselves are dropped; inside quotes, tabs and
                                ' commas are kept as text, so a line like
                                ' 4,10,20,0,0,Font1,12,"Tel, Fax" puts "Tel, Fax" into field 7.
                                Case Chr(&H22)  '「"」
                                    If PeekPath = 0 Then
                                        PeekPath = 1
                                    Else
                                        PeekPath = 0
                                    End If
                                Case vbTab
                                    If PeekPath = 0 Then
                                        dtbufdata(DtC) = TmpCode
                                        DtC += 1
                                        TmpCode = ""
                                    Else
                                        TmpCode &= DtM
                                    End If
                                Case ","
                                    If PeekPath = 0 Then
                                        dtbufdata(DtC) = TmpCode
                                        DtC += 1
                                        TmpCode = ""
                                    Else
                                        TmpCode &= DtM
                                    End If
                                Case Else
                                    TmpCode &= DtM
                            End Select
                        Next I

                        ' The last field is stored only when it is non-empty; otherwise the slot
                        ' keeps the empty string it got when the array was cleared.
                        If TmpCode.Length > 0 Then
                            dtbufdata(DtC) = TmpCode
                            DtC += 1
                            TmpCode = ""
                        End If
                        'マップにデータをセット

                        With Map(KarteMax)
                            .Sel = 0                            '選択されているかどうか（０＝されてない。１＝されてる）
                            .Del = 0                            '削除されているかどうか（０＝されてない。１＝されている）

                            ' Val turns blank or non-numeric fields into 0, so missing coordinates
                            ' default to 0.
                            .K = CInt(Val(dtbufdata(0)))            'カテゴリ（ラインや文字列）
                            .x1 = CInt(Val(dtbufdata(1)))           'X座標 始点
                            .y1 = CInt(Val(dtbufdata(2)))           'y座標 始点
                            .x2 = CInt(Val(dtbufdata(3)))           'X座標 終点
                            .y2 = CInt(Val(dtbufdata(4)))           'y座標 終点
                            .fontname = dtbufdata(5)
                            .fontsize = CSng(Val(dtbufdata(6)))
                            '印字カテゴリーをセット
                            Select Case .K
                                Case 1
                                    .Str1 = TextBox(6).Text     '文字列１
                                Case 2
                                    .Str1 = TextBox(7).Text     '文字列１
                                    If TextBox(8).Text.Length > 0 Then
                                        .Str1 &= vbCrLf & TextBox(8).Text      '文字列１
                                    End If
                                Case 3
                                    '氏名１
                                    '▼▼▼氏と名の間にスペースを空ける
                                    .Str1 = (TextBox(3).Text & " " & TextBox(4).Text).Replace("　", " ")
                                    '▲▲▲氏と名の間にスペースを空ける
                                Case Else
                                    .Str1 = dtbufdata(7) '文字列１
                                    .Str2 = dtbufdata(8) '文字列２
                            End Select
                        End With

                        KarteMax += 1  'カルテトータル
                        Dt = ""

                    Case Else
                        Dt &= Tmp
                End Select

            Next O
        End If
        ' Cfg.PrnHagakiPort and Cfg.PrnHagakiMojiPort come from settings and go to DrawMapHagaki
        ' along with the negated margins, the page size and the filled entry count.
        P = DrawMapHagaki(sender, e.Graphics, MgL * -1, MgT * -1, PW, PH, Cfg.PrnHagakiPort, -1, Cfg.PrnHagakiMojiPort, 0, 0, 0, Map, KarteMax)

        e.HasMorePages = False 'これがないと無限ループ

    End Sub

    ''' <summary>
    ''' 一覧ー カルテ
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        'タイトル印刷
        'Printの時のイベントハンドラ
        'ラインの実体描画
        Dim Tmp As String
        Dim TmpCode As String
        Dim P As Single
        Dim I As Integer
        Dim O As Integer
        Dim PeekPath As String
        Dim Dt As String
        Dim DtM As String
        Dim DtC As Integer

        Dim KarteMax As Integer     'mapの最大数
        'マージン設定M
        Dim MgL As Integer
        Dim MgT As Integer
        Dim PW As Integer       '印刷する用紙の大きさ
        Dim PH As Integer       '印刷する高さ
        PW = e.PageBounds.Width
        PH = e.PageBounds.Height
        '印刷する用紙の大きさを直接取得
        MgL = CInt(CType((PW - e.Graphics.VisibleClipBounds.Width) / 2, System.Single)) 'e .Graphics .VisibleClipBounds.Width の取得もOK
        MgT = CInt(CType((PH - e.Graphics.VisibleClipBounds.Height) / 2, System.Single)) 'Yの位置

        Dim Map(10000) As KARTETMPLATETYPE
        Dim BufDT As String
        Dim FileName1 As String

        BufDT = ""
        ' Same parser and rules as the postcard page, but reading karteHead.ini into
        ' KARTETMPLATETYPE entries.
        FileName1 = "karteHead.ini"
        Dim dtbufdata(100) As String
        Dim FP As String = Application.StartupPath & "\" & FileName1
        If LenDir(FP) = True Then
            Try
                BufDT = File.ReadAllText(FP)
            Catch ex As Exception
            End Try
        End If

        KarteMax = 0           'maxKarteを初期化
        If BufDT.Length > 0 Then
            Dt = ""

            For O = 0 To BufDT.Length - 1

                Tmp = BufDT.Substring(O, 1)

                Select Case Tmp
                    Case vbCr
                    Case vbLf
                        PeekPath = 0
                        TmpCode = ""
                        DtC = 0
                        For I = 0 To 100
                            dtbufdata(I) = ""
                        Next I
                        For I = 0 To Dt.Length - 1
                            DtM = Dt.Substring(I, 1)
                            Select Case DtM
                                Case Chr(&H22)  '「"」
                                    If PeekPath = 0 Then
                                        PeekPath = 1
                                    Else
                                        PeekPath = 0
                                    End If
                                Case vbTab
                                    If PeekPath = 0 Then
                                        dtbufdata(DtC) = TmpCode
                                        DtC += 1
                                        TmpCode = ""
                                    Else
                                        TmpCode &= DtM
                                    End If
                                Case ","
                                    If PeekPath = 0 Then
                                        dtbufdata(DtC) = TmpCode
                                        DtC += 1
                                        TmpCode = ""
                                    Else
                                        TmpCode &= DtM
                                    End If
                                Case Else
                                    TmpCode &= DtM
                            End Select
                        Next I

                        If TmpCode.Length > 0 Then
                            dtbufdata(DtC) = TmpCode
                            DtC += 1
                            TmpCode = ""
                        End If
                        'マップにデータをセット

                        With Map(KarteMax)
                            .Sel = 0                            '選択されているかどうか（０＝されてない。１＝されてる）
                            .Del = 0                            '削除されているかどうか（０＝されてない。１＝されている）

                            .K = CInt(Val(dtbufdata(0)))            'カテゴリ（ラインや文字列）
                            .x1 = CInt(Val(dtbufdata(1)))           'X座標 始点
                            .y1 = CInt(Val(dtbufdata(2)))           'y座標 始点
                            .x2 = CInt(Val(dtbufdata(3)))           'X座標 終点
                            .y2 = CInt(Val(dtbufdata(4)))           'y座標 終点
                            .fontname = dtbufdata(5)
                            .fontsize = CSng(Val(dtbufdata(6)))
                            '印字カテゴリーをセット
                            Select Case .K
                                Case 1
                                    .Str1 = TextBox(1).Text     '文字列１
                                Case 2
                                    .Str1 = TextBox(2).Text     '文字列１
                                Case 3
                                    .Str1 = TextBox(3).Text     '文字列１
                                Case 4
                                    .Str1 = TextBox(5).Text     '文字列１
                                Case 5
                                    .Str1 = TextBox(6).Text     '文字列１
                                Case 6
                                    .Str1 = TextBox(7).Text     '文字列１
                                    If TextBox(8).Text.Length > 0 Then
                                        .Str1 &= vbCrLf & TextBox(8).Text      '文字列１
                                    End If
                                Case 7
                                    '氏名１
                                    .Str1 = TextBox(4).Text     '文字列１
                                Case Else
                                    .Str1 = dtbufdata(7) '文字列１
                            End Select
                        End With

                        KarteMax += 1  'カルテトータル
                        Dt = ""

                    Case Else
                        Dt &= Tmp
                End Select

            Next O
        End If
        ' Draws through DrawMapKarte with the chart settings Cfg.PrnKartePort and
        ' Cfg.PrnKarteMojiPort, using the same margin and page values as the postcard page.
        P = DrawMapKarte(sender, e.Graphics, MgL * -1, MgT * -1, PW, PH, Cfg.PrnKartePort, -1, Cfg.PrnKarteMojiPort, 0, 0, 0, Map, KarteMax)

        e.HasMorePages = False 'これがないと無限ループ

    End Sub


#End Region

End Class
