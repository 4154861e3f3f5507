' Draws each page of the PrintDocument1 print job from the rows of ListView1, in one of two
' layouts chosen by PrintMode. Layout 1 prints a fixed set of columns. Layout 2 prints the date
' column plus as many other columns as fit, and pages sideways through all the columns before
' moving on to the next rows. The form fields PrnLine (next item), PrnYokoLine (first column of
' the current block) and PrnPageCount carry the position from one page to the next. They are reset
' whenever no further page follows, so the next job starts from the first row and column.
Imports System.Drawing.Printing

Partial Public Class Wnd_UriMonitor_List
    Inherits System.Windows.Forms.Form

    '印刷用。縦・横

    '印刷用

    '印刷を実行するのは PrintDocument1_PrintPage プロシージャです。
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

        'Graphics オブジェクト。図形の属性を表します。
        Dim p As System.Drawing.Graphics = e.Graphics

        'Pen オブジェクト。直線を描画するオブジェクトを定義します。
        Dim pen1 As New System.Drawing.Pen(Color.Black, 0.2) '0.2mm

        'フォント。
        Dim PrnFont1 As New Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim PrnFont2 As New Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))

        'ブラシ (黒 Black)
        Dim brsBlack As Brush = Brushes.Black

        ' Light grey fill used behind the header row of both layouts.
        Dim brsBack2 As Brush = Brushes.Gainsboro


        Dim X, Y, Y2, intCol As Integer
        Dim PrnMode As Integer

        ' PrnMode 0 means the header has not yet been drawn on this page; it is set to 1 right
        ' after the header is drawn, so the header appears once per page.
        PrnMode = 0


        '単位を「mm」に設定
        p.PageUnit = GraphicsUnit.Millimeter

        ' Starts as the last page, so any PrintMode other than 1 or 2 ends the job after this
        ' page.
        e.HasMorePages = False

        Select Case PrintMode

            Case 1
                GoTo PrintModeA
            Case 2
                GoTo PrintModeB
            Case Else
                GoTo PrintEND
        End Select

PrintModeA:

        '描画文字列。タイトル
        With p
            Y = 0
            X = 0

            ' Each pass of the loop uses one grid row Y. The row limit comes from
            ' PrnGetValueLineMax, given the configured line count and 60.
            Do While Y < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)

                ' This is checked before the header is drawn, so a page reached with no items left
                ' gets no header.
                If PrnLine < PrnMax Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                    Exit Do
                End If

                If PrnMode = 0 Then
                    PrnPageCount += 1
                    '-----
                    Prn2g(2, 0, Me.Label2.Text, e, p, PrnFont1, brsBlack)
                    Prn2g(72, 0, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, p, PrnFont1, brsBlack)
                    ' PrnPageCount keeps counting across pages and is cleared only when the job
                    ' ends.
                    Prn2g(80, 1, "Page = " & PrnPageCount, e, p, PrnFont1, brsBlack)
                    '-----
                    Y = 2
                    PrnL3gBox(1, Y, 89, Y + 1, e, p, PrnFont1, brsBack2)
                    Prn2g(2, Y, "日付", e, p, PrnFont1, brsBlack)
                    Prn2g(11, Y, "伝票No", e, p, PrnFont1, brsBlack)
                    Prn2g(18, Y, "区", e, p, PrnFont1, brsBlack)
                    Prn2g(21, Y, "部", e, p, PrnFont1, brsBlack)
                    Prn2g(24, Y, "ｽﾀｯﾌ", e, p, PrnFont1, brsBlack)
                    Prn2g(31, Y, "顧客名", e, p, PrnFont1, brsBlack)
                    Prn2g(44, Y, "技術・商品", e, p, PrnFont1, brsBlack)
                    Prn2g(71, Y, "数", e, p, PrnFont1, brsBlack)
                    ' ZeiMode 1 labels the amount column as excluding tax; any other value labels
                    ' it as including tax.
                    Select Case ZeiMode
                        Case 1
                            Prn2g(74, Y, "売上金額(税別)", e, p, PrnFont1, brsBlack)
                        Case Else
                            Prn2g(74, Y, "売上金額(税込)", e, p, PrnFont1, brsBlack)
                    End Select
                    ' Each vertical rule sits one unit left of the x position of its column text,
                    ' e.g. the rule at 10 and the text at 11.
                    PrnL3g(1, Y, 1, Y + 1, e, p, PrnFont1, pen1) 'tategaki
                    PrnL3g(10, Y, 10, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(17, Y, 17, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(20, Y, 20, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(23, Y, 23, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(30, Y, 30, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(43, Y, 43, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(70, Y, 70, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(73, Y, 73, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(89, Y, 89, Y + 1, e, p, PrnFont1, pen1)

                    PrnL3g(1, Y, 89, Y, e, p, PrnFont1, pen1) 'yokogaki
                    PrnL3g(1, Y + 1, 89, Y + 1, e, p, PrnFont1, pen1) 'yokogaki

                    ' Data rows start at Y = 3, under the title rows 0–1 and the header row 2.
                    Y = Y + 1
                    PrnMode = 1
                End If

                If PrnLine < PrnMax Then
                    Dim lvw As ListViewItem = ListView1.Items(PrnLine)
                    ' A failure while reading or drawing a cell is ignored, so the row's rules are
                    ' still drawn and PrnLine still advances.
                    Try
                        Prn2g(2, Y, PrnRightStr(lvw.SubItems(1).Text, 8), e, p, PrnFont1, brsBlack)
                        Prn2g(11, Y, PrnRightStr(lvw.SubItems(2).Text, 6), e, p, PrnFont1, brsBlack) '伝票番号
                        Prn2g(18, Y, PrnLeftStr(lvw.SubItems(3).Text, 2), e, p, PrnFont1, brsBlack) 'ｶﾃｺﾞﾘｰ
                        Prn2g(21, Y, PrnLeftStr(lvw.SubItems(5).Text, 2), e, p, PrnFont1, brsBlack)
                        Prn2g(24, Y, PrnLeftStr(lvw.SubItems(6).Text, 6), e, p, PrnFont1, brsBlack)
                        ' Removes half-width and full-width spaces from the customer name before
                        ' it is cut to 12.
                        Prn2g(31, Y, PrnLeftStr(lvw.SubItems(9).Text.Replace(" ", "").Replace("　", ""), 12), e, p, PrnFont1, brsBlack) '顧客名
                        ' Converts the item name to narrow (half-width) characters before it is
                        ' cut to 25.
                        Prn2g(44, Y, PrnLeftStr(StrConv(lvw.SubItems(10).Text, VbStrConv.Narrow), 25), e, p, PrnFont1, brsBlack) '品名
                        Prn2g(71, Y, PrnRightStr(lvw.SubItems(11).Text, 2), e, p, PrnFont1, brsBlack) '数量
                        Prn2g(74, Y, PrnRightStr(lvw.SubItems(13).Text, 13), e, p, PrnFont1, brsBlack) '売上金額
                    Catch ex As Exception
                    End Try

                    PrnL3g(1, Y, 1, Y + 1, e, p, PrnFont1, pen1) 'tategaki
                    PrnL3g(10, Y, 10, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(17, Y, 17, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(20, Y, 20, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(23, Y, 23, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(30, Y, 30, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(43, Y, 43, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(70, Y, 70, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(73, Y, 73, Y + 1, e, p, PrnFont1, pen1)
                    PrnL3g(89, Y, 89, Y + 1, e, p, PrnFont1, pen1)

                    PrnL3g(1, Y + 1, 89, Y + 1, e, p, PrnFont1, pen1)

                    lvw = Nothing
                    ' Moves to the next ListView item; it carries over to the next page through
                    ' the shared field.
                    PrnLine += 1

                End If

                Y += 1
            Loop

            ' The loop can stop at the row limit while items remain, so another page is requested
            ' in that case.
            e.HasMorePages = (PrnLine < PrnMax)

        End With

        GoTo PrintEND


PrintModeB:
        'item
        With p
            Dim intLine As Integer

            Dim intY As Integer
            Dim lvw As ListViewItem

            ' Remembers the first row of this page, so the same rows can be printed again with the
            ' next block of columns.
            intLine = PrnLine 'ページ替え時レコード位置を保存する
            intY = 0
            Y = 0
            X = 0

            Do While Y < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)
                '---------------------------------------------
                If PrnMode = 0 Then
                    '-----------
                    PrnPageCount += 1
                    Prn2g(2, 0, Me.Label2.Text, e, p, PrnFont1, brsBlack)
                    Prn2g(72, 0, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, p, PrnFont1, brsBlack)
                    Prn2g(80, 1, "Page = " & PrnPageCount, e, p, PrnFont1, brsBlack)
                    '-----
                    Y = 2
                    ' Columns are 15 units wide and start at x 11. A column is taken while its
                    ' start is at most 73, so at most five fit: the starts are 11, 26, 41, 56 and
                    ' 71. X ends at 86, and intY is the last column taken.
                    X = 11
                    For intCol = PrnYokoLine To PrnYokoLineMax - 1
                        If X <= 73 Then
                            intY = intCol
                            X += 15
                        End If
                    Next
                    ' The grey band runs to X − 1, which is 85 when five columns fit.
                    PrnL3gBox(1, Y, X - 1, Y + 1, e, p, PrnFont1, brsBack2) '背景グレー
                    Prn2g(2, Y, "日付", e, p, PrnFont1, brsBlack)
                    '-----
                    For intCol = PrnYokoLine To intY
                        ' Header text comes from the ListView column headers of the current block.
                        Prn2g(11 + (intCol - PrnYokoLine) * 15, Y, ListView1.Columns(intCol).Text, e, p, PrnFont1, brsBlack) 'x1
                    Next
                    '-----
                    PrnL3g(1, Y, 1, Y + 1, e, p, PrnFont1, pen1) 'tategaki
                    PrnL3g(10, Y, 10, Y + 1, e, p, PrnFont1, pen1)
                    '-----
                    For intCol = PrnYokoLine To intY
                        ' Each column's right rule is 14 units past its start (25, 40, 55, 70,
                        ' 85).
                        PrnL3g(11 + (intCol - PrnYokoLine) * 15 + 14, Y, 11 + (intCol - PrnYokoLine) * 15 + 14, Y + 1, e, p, PrnFont1, pen1)
                    Next
                    '-----
                    PrnL3g(1, Y, X - 1, Y, e, p, PrnFont1, pen1) 'yokogaki
                    PrnL3g(1, Y + 1, X - 1, Y + 1, e, p, PrnFont1, pen1) 'yokogaki
                    '-----------
                    Y = Y + 1
                    PrnMode = 1
                End If
                '---------------------------------------------
                If PrnLine < PrnMax Then
                    ' Unlike layout 1, the loop does not stop when the items run out; the
                    ' remaining rows on the page are left blank.
                    lvw = ListView1.Items(PrnLine)
                    Try
                        Prn2g(2, Y, PrnRightStr(lvw.SubItems(1).Text, 8), e, p, PrnFont1, brsBlack)
                        For intCol = PrnYokoLine To intY
                            ' Each cell is passed to PrnRightStr with 14, one less than the column
                            ' width.
                            Prn2g(11 + (intCol - PrnYokoLine) * 15, Y, PrnRightStr(lvw.SubItems(intCol).Text, 14), e, p, PrnFont1, brsBlack)
                        Next
                    Catch ex As Exception
                        'OK
                    End Try
                    '-----
                    PrnL3g(1, Y, 1, Y + 1, e, p, PrnFont1, pen1) 'tategaki
                    PrnL3g(10, Y, 10, Y + 1, e, p, PrnFont1, pen1)
                    For intCol = PrnYokoLine To intY
                        PrnL3g(11 + (intCol - PrnYokoLine) * 15 + 14, Y, 11 + (intCol - PrnYokoLine) * 15 + 14, Y + 1, e, p, PrnFont1, pen1)
                    Next
                    ' Bottom rule of the row, spanning only the columns in this block.
                    PrnL3g(1, Y + 1, X - 1, Y + 1, e, p, PrnFont1, pen1) 'yokogaki
                    '-----------
                    lvw = Nothing
                    PrnLine += 1
                End If
                '---------------------------------------------
                Y += 1
            Loop

            ' If columns remain past intY, the next page reprints the same rows from intLine,
            ' starting at column intY + 1. If PrnYokoLine is already at or past PrnYokoLineMax,
            ' intY stays 0 and the else branch runs.
            If intY < PrnYokoLineMax - 1 And intY > 0 Then
                PrnLine = intLine
                PrnYokoLine = intY + 1
                e.HasMorePages = True
            Else
                ' Goes back to the first column block (index 2) for the next set of rows.
                PrnYokoLine = 2
                If PrnLine < PrnMax Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                End If
            End If

        End With


PrintEND:

        ' The pen and the fonts are created on every page, so they are released here on every
        ' page.
        pen1.Dispose()
        PrnFont1.Dispose()
        PrnFont2.Dispose()

        ' When the job ends, clears the shared position so the next print starts from item 0, page
        ' 1 and column 2.
        If e.HasMorePages = False Then
            PrnLine = 0
            PrnPageCount = 0
            PrnYokoLine = 2
        End If

    End Sub


End Class
