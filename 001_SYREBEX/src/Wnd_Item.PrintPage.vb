Partial Public Class Wnd_Item
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prefix of the list title, printed followed by "リスト" at the top of each page.
    ''' </summary>
    Private WNDNAME As String

    ''' <summary>
    ''' One printed row. All fields are held as text and printed as they stand. Flag decides between
    ''' an item row and the discount or point-use terms.
    ''' </summary>
    Public Structure OUTPUT
        Dim Code As String
        Dim ItemClass1Code As String
        Dim ItemClass2Code As String
        Dim Name As String
        Dim Kana As String
        ''' <summary>
        ''' Exactly "割引" or "Ｐ利用" makes the row print discount or point-use terms. Any other value
        ''' prints the row as an item with prices.
        ''' </summary>
        Dim Flag As String
        Dim TaxMode As String
        Dim Tanka1 As String
        Dim Tanka2 As String
        Dim Tanka3 As String
        Dim Tanka4 As String
        Dim Tanka5 As String
        Dim Unit As String
        Dim WMode As String
        Dim PointMode As String
        ''' <summary>
        ''' Read with Val when printing, so text that does not start with a number counts as zero
        ''' and prints no point count.
        ''' </summary>
        Dim Point As String
        ''' <summary>
        ''' NebikiMode and Nebiki1 feed the discount text; Nebiki2 and Nebiki3 feed the point-use
        ''' text.
        ''' </summary>
        Dim NebikiMode As String
        Dim Nebiki1 As String
        Dim Nebiki2 As String
        Dim Nebiki3 As String
        Dim SortIndex As String
    End Structure 'OUTPUT

    Public Delegate Sub PanelTrue()

#Region " イベント関数 "

    ''' <summary>
    ''' Each call prints one page of D, starting at the shared row index PrnLine and advancing it.
    ''' HasMorePages makes PrintDocument call again for the next page. PrnLine, PrnMax and
    ''' PrnPageCount must be set before printing starts, and they carry over between the calls for
    ''' one print.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) _
    Handles PrintDocument1.PrintPage

        'A4タテのポイントサイズ：595 x 842
        'A4タテのミリ：210 x 297
        '1ミリあたり、2.8346ポイント

        Dim G As Graphics
        Dim PEN1 As Pen
        Dim FONT1 As Font
        Dim FONT2 As Font
        Dim BRUSH1 As Brush
        Dim BRUSH2 As Brush
        Dim i As Integer
        Dim i2 As Integer

        G = e.Graphics
        ' Pen width is measured in page units when it draws. After PageUnit is set to millimetres
        ' below, this is a 0.2 mm line.
        PEN1 = New Pen(Color.Black, 0.2)
        ' Font sizes are in points, so setting PageUnit to millimetres below does not change them.
        FONT1 = New Font( _
                        Cfg.PrnGothicFontName, _
                        PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12) _
                            )
        FONT2 = New Font( _
                        Cfg.PrnMincyoFontName, _
                        PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12) _
                            )

        ' These come from Brushes and are shared, so they are not disposed with the pen and fonts
        ' at the end.
        BRUSH1 = Brushes.Black
        BRUSH2 = Brushes.Gainsboro
        ' i2 marks whether the header has been drawn on this page. It is reset on every call, so
        ' each page draws its header once, on its first row.
        i2 = 0

        'こうしないとＡ４の範囲を超えてしまう
        G.PageUnit = GraphicsUnit.Millimeter

        '////////////////////////////////////////////////////////////////////////////////
        'ループ
        '////////////////////////////////////////////////////////////////////////////////
        e.HasMorePages = False
        ' HasMorePages starts false, so when PrnLine is already at or past PrnMax the loop ends at
        ' once. That page gets no header, and the counters are reset at the end.
        i = 0
        ' i counts lines on this page. Rows 0 and 1 hold the title, time and page number, and row
        ' 2 holds the column header, so data starts at row 3. With a limit of 38, a page holds 35
        ' items.
        Do While i < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 38)

            '////////////////////////////////////////////////////////////////////////////////
            'ページの終わりか？
            '////////////////////////////////////////////////////////////////////////////////
            If PrnLine < PrnMax Then
                ' The check runs before each row. Leaving true here only matters for the value
                ' seen during the loop, because it is recomputed after the loop.
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                ' Stops as soon as every row of D up to PrnMax has been printed, even if the page
                ' has room left.
                Exit Do
            End If
            '////////////////////////////////////////////////////////////////////////////////
            'ヘッダ部分
            '////////////////////////////////////////////////////////////////////////////////
            If i2 = 0 Then
                '-----------------------------------------------------------------------------------------
                PrnPageCount = PrnPageCount + 1
                Prn2g(2, 0, WNDNAME & "リスト", e, G, FONT1, BRUSH1)
                ' Now is read on each page, so the stamp can differ between pages of one print.
                Prn2g(112, 0, Now.ToString("yyyy/MM/dd HH:mm:ss"), e, G, FONT1, BRUSH1)
                ' Page number on row 1, below the time stamp on row 0.
                Prn2g(120, 1, "Page = " & PrnPageCount, e, G, FONT1, BRUSH1)
                '-----------------------------------------------------------------------------------------
                i = 2
                ' The point column is shown only when PointEnabled is nonzero and PointP1 is not
                ' 3. Otherwise the table ends at 124 instead of 134. The rows below use the same
                ' test and must stay in step with it.
                If PointEnabled = 0 Or PointP1 = 3 Then
                    '-----------------------------------------------------------------------------------------
                    PrnL3gBox(1, i, 124, i + 1, e, G, FONT1, BRUSH2)
                    Prn2g(2, i, "コード", e, G, FONT1, BRUSH1)
                    Prn2g(9, i, "技術(商品)名", e, G, FONT1, BRUSH1)
                    Prn2g(36, i, "フリガナ", e, G, FONT1, BRUSH1)
                    Prn2g(51, i, "技術分類", e, G, FONT1, BRUSH1)
                    Prn2g(62, i, "技術小分類", e, G, FONT1, BRUSH1)
                    Prn2g(73, i, "税区分", e, G, FONT1, BRUSH1)
                    Prn2g(80, i, "単価A", e, G, FONT1, BRUSH1)
                    Prn2g(87, i, "単価B", e, G, FONT1, BRUSH1)
                    Prn2g(94, i, "単価C", e, G, FONT1, BRUSH1)
                    Prn2g(101, i, "単価D", e, G, FONT1, BRUSH1)
                    Prn2g(108, i, "単価E", e, G, FONT1, BRUSH1)
                    Prn2g(115, i, "単位", e, G, FONT1, BRUSH1)
                    Prn2g(120, i, "割引", e, G, FONT1, BRUSH1)
                    PrnL3g(1, i, 1, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(8, i, 8, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(35, i, 35, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(50, i, 50, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(61, i, 61, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(72, i, 72, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(79, i, 79, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(86, i, 86, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(93, i, 93, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(100, i, 100, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(107, i, 107, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(114, i, 114, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(119, i, 119, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(124, i, 124, i + 1, e, G, FONT1, PEN1)
                    ' Top and bottom borders of the header row span the full table width, 1 to 124
                    ' here.
                    PrnL3g(1, i, 124, i, e, G, FONT1, PEN1)
                    PrnL3g(1, i + 1, 124, i + 1, e, G, FONT1, PEN1)
                    '-----------------------------------------------------------------------------------------
                Else
                    '-----------------------------------------------------------------------------------------
                    PrnL3gBox(1, i, 134, i + 1, e, G, FONT1, BRUSH2)
                    Prn2g(2, i, "コード", e, G, FONT1, BRUSH1)
                    Prn2g(9, i, "技術(商品)名", e, G, FONT1, BRUSH1)
                    Prn2g(36, i, "フリガナ", e, G, FONT1, BRUSH1)
                    Prn2g(51, i, "技術分類", e, G, FONT1, BRUSH1)
                    Prn2g(62, i, "技術小分類", e, G, FONT1, BRUSH1)
                    Prn2g(73, i, "税区分", e, G, FONT1, BRUSH1)
                    Prn2g(80, i, "単価A", e, G, FONT1, BRUSH1)
                    Prn2g(87, i, "単価B", e, G, FONT1, BRUSH1)
                    Prn2g(94, i, "単価C", e, G, FONT1, BRUSH1)
                    Prn2g(101, i, "単価D", e, G, FONT1, BRUSH1)
                    Prn2g(108, i, "単価E", e, G, FONT1, BRUSH1)
                    Prn2g(115, i, "単位", e, G, FONT1, BRUSH1)
                    Prn2g(120, i, "割引", e, G, FONT1, BRUSH1)
                    Prn2g(125, i, "ポイント", e, G, FONT1, BRUSH1)
                    PrnL3g(1, i, 1, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(8, i, 8, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(35, i, 35, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(50, i, 50, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(61, i, 61, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(72, i, 72, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(79, i, 79, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(86, i, 86, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(93, i, 93, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(100, i, 100, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(107, i, 107, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(114, i, 114, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(119, i, 119, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(124, i, 124, i + 1, e, G, FONT1, PEN1)
                    ' An extra separator at 134 closes the point column.
                    PrnL3g(134, i, 134, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(1, i, 134, i, e, G, FONT1, PEN1)
                    PrnL3g(1, i + 1, 134, i + 1, e, G, FONT1, PEN1)
                    '-----------------------------------------------------------------------------------------
                End If
                ' i becomes 3, the first data row, so the first item on every page prints right
                ' under the header.
                i = i + 1
                ' Later rows on the same page skip the header block.
                i2 = 1
            End If
            '////////////////////////////////////////////////////////////////////////////////
            With D(PrnLine)
                '////////////////////////////////////////////////////////////////////////////////
                If PointEnabled = 0 Or PointP1 = 3 Then
                    '-----------------------------------------------------------------------------------------
                    Prn2g(2, i, PrnRightStr(.Code, 6), e, G, FONT1, BRUSH1)
                    ' StrConv Narrow turns full-width letters and digits into half-width ones
                    ' before the width limit is applied. Kana is passed on unchanged.
                    Prn2g(9, i, _
                        PrnLeftStr( _
                                StrConv(.Name, VbStrConv.Narrow), 26 _
                                    ), e, G, FONT1, BRUSH1)
                    Prn2g(36, i, _
                        PrnLeftStr( _
                                .Kana, 13 _
                                    ), e, G, FONT1, BRUSH1)
                    ' Class names are looked up from their codes on every row and every page
                    ' through Bas_200MDB, not stored in OUTPUT.
                    Prn2g(51, i, _
                        PrnLeftStr( _
                                StrConv(Bas_200MDB.ItemClass1_GetName(.ItemClass1Code), _
                                            VbStrConv.Narrow _
                                            ), 10 _
                                    ), e, G, FONT1, BRUSH1)
                    Prn2g(62, i, _
                        PrnLeftStr( _
                                StrConv(Bas_200MDB.ItemClass2_GetName(.ItemClass2Code), _
                                            VbStrConv.Narrow _
                                            ), 10 _
                                    ), e, G, FONT1, BRUSH1)
                    ' Flag is compared as exact text, including the full-width Ｐ. Discount and
                    ' point-use rows print their terms at 73 and skip the separators from 79 to
                    ' 119, so the text runs across the price columns.
                    Select Case .Flag
                        Case "割引"
                            ' For example, Nebiki1 "10" prints as "…で 10% OFF", with NebikiMode
                            ' placed right after "税".
                            Prn2g(73, i, "税" & .NebikiMode & "で " & .Nebiki1 & "% OFF", e, G, FONT1, BRUSH1)
                        Case "Ｐ利用"
                            ' For example, Nebiki2 "100" and Nebiki3 "50" print as "100P で
                            ' 50円を値引き".
                            Prn2g(73, i, .Nebiki2 & "P で " & .Nebiki3 & "円を値引き", e, G, FONT1, BRUSH1)
                        Case Else
                            ' Ordinary item rows print the tax mode and the five prices A to E,
                            ' each at its header's position.
                            Prn2g(73, i, .TaxMode, e, G, FONT1, BRUSH1)
                            Prn2g(80, i, PrnRightStr(.Tanka1, 6), e, G, FONT1, BRUSH1)
                            Prn2g(87, i, PrnRightStr(.Tanka2, 6), e, G, FONT1, BRUSH1)
                            Prn2g(94, i, PrnRightStr(.Tanka3, 6), e, G, FONT1, BRUSH1)
                            Prn2g(101, i, PrnRightStr(.Tanka4, 6), e, G, FONT1, BRUSH1)
                            Prn2g(108, i, PrnRightStr(.Tanka5, 6), e, G, FONT1, BRUSH1)
                            Prn2g(115, i, PrnLeftStr(.Unit, 4), e, G, FONT1, BRUSH1)
                            ' WMode prints at 121, one step right of the "割引" header at 120.
                            Prn2g(121, i, .WMode, e, G, FONT1, BRUSH1)
                            ' Only item rows draw the separators between the price columns.
                            PrnL3g(79, i, 79, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(86, i, 86, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(93, i, 93, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(100, i, 100, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(107, i, 107, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(114, i, 114, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(119, i, 119, i + 1, e, G, FONT1, PEN1)
                    End Select
                    ' These separators are drawn for every row type, so the code, name, kana,
                    ' class and tax columns stay boxed even across terms rows.
                    PrnL3g(1, i, 1, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(8, i, 8, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(35, i, 35, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(50, i, 50, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(61, i, 61, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(72, i, 72, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(124, i, 124, i + 1, e, G, FONT1, PEN1)
                    ' Each row draws its own top and bottom lines. The bottom of one row and the
                    ' top of the next fall on the same position.
                    PrnL3g(1, i, 124, i, e, G, FONT1, PEN1)
                    PrnL3g(1, i + 1, 124, i + 1, e, G, FONT1, PEN1)
                    '-----------------------------------------------------------------------------------------
                Else
                    '-----------------------------------------------------------------------------------------
                    Prn2g(2, i, PrnRightStr(.Code, 6), e, G, FONT1, BRUSH1)
                    Prn2g(9, i, _
                        PrnLeftStr( _
                                StrConv(.Name, VbStrConv.Narrow), 26 _
                                    ), e, G, FONT1, BRUSH1)
                    Prn2g(36, i, _
                        PrnLeftStr( _
                                .Kana, 13 _
                                    ), e, G, FONT1, BRUSH1)
                    Prn2g(51, i, _
                        PrnLeftStr( _
                                StrConv(Bas_200MDB.ItemClass1_GetName(.ItemClass1Code), _
                                            VbStrConv.Narrow _
                                            ), 10 _
                                    ), e, G, FONT1, BRUSH1)
                    Prn2g(62, i, _
                        PrnLeftStr( _
                                StrConv(Bas_200MDB.ItemClass2_GetName(.ItemClass2Code), _
                                            VbStrConv.Narrow _
                                            ), 10 _
                                    ), e, G, FONT1, BRUSH1)
                    ' This matches the layout without points, except that discount and point-use
                    ' rows also skip the separator at 124. Their terms can therefore run into the
                    ' point column.
                    Select Case .Flag
                        Case "割引"
                            Prn2g(73, i, "税" & .NebikiMode & "で " & .Nebiki1 & "% OFF", e, G, FONT1, BRUSH1)
                        Case "Ｐ利用"
                            Prn2g(73, i, .Nebiki2 & "P で " & .Nebiki3 & "円を値引き", e, G, FONT1, BRUSH1)
                        Case Else
                            Prn2g(73, i, .TaxMode, e, G, FONT1, BRUSH1)
                            Prn2g(80, i, PrnRightStr(.Tanka1, 6), e, G, FONT1, BRUSH1)
                            Prn2g(87, i, PrnRightStr(.Tanka2, 6), e, G, FONT1, BRUSH1)
                            Prn2g(94, i, PrnRightStr(.Tanka3, 6), e, G, FONT1, BRUSH1)
                            Prn2g(101, i, PrnRightStr(.Tanka4, 6), e, G, FONT1, BRUSH1)
                            Prn2g(108, i, PrnRightStr(.Tanka5, 6), e, G, FONT1, BRUSH1)
                            Prn2g(115, i, PrnLeftStr(.Unit, 4), e, G, FONT1, BRUSH1)
                            Prn2g(121, i, .WMode, e, G, FONT1, BRUSH1)
                            ' PointMode prints at 125 under the "ポイント" header. The count follows
                            ' at 127 on the same row.
                            Prn2g(125, i, .PointMode, e, G, FONT1, BRUSH1)
                            ' Val returns 0 for text that does not start with a number, so such a
                            ' value prints no point count, the same as zero. For example, "5" is
                            ' passed as "(5P)" to PrnRightStr with width 7.
                            If Val(.Point) <> 0 Then
                                ' For example, Point "5" becomes "(5P)".
                                Prn2g(127, i, PrnRightStr(("(" & .Point & "P)"), 7), e, G, FONT1, BRUSH1)
                            End If
                            PrnL3g(79, i, 79, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(86, i, 86, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(93, i, 93, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(100, i, 100, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(107, i, 107, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(114, i, 114, i + 1, e, G, FONT1, PEN1)
                            PrnL3g(119, i, 119, i + 1, e, G, FONT1, PEN1)
                            ' In this layout the 124 separator belongs to item rows only.
                            PrnL3g(124, i, 124, i + 1, e, G, FONT1, PEN1)
                    End Select
                    PrnL3g(1, i, 1, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(8, i, 8, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(35, i, 35, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(50, i, 50, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(61, i, 61, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(72, i, 72, i + 1, e, G, FONT1, PEN1)
                    ' Right edge of the table, drawn for every row type when the point column is
                    ' shown.
                    PrnL3g(134, i, 134, i + 1, e, G, FONT1, PEN1)
                    PrnL3g(1, i, 134, i, e, G, FONT1, PEN1)
                    PrnL3g(1, i + 1, 134, i + 1, e, G, FONT1, PEN1)
                    '-----------------------------------------------------------------------------------------
                End If
            End With
            '////////////////////////////////////////////////////////////////////////////////
            i = i + 1
            '////////////////////////////////////////////////////////////////////////////////
            PrnLine = PrnLine + 1
            '////////////////////////////////////////////////////////////////////////////////
        Loop '//ループ
        ' Recomputed after the loop, so a page that fills up with rows still left in D asks for
        ' another page. For example, with PrnMax 40 and a limit of 38: page 1 prints rows 0 to 34
        ' and leaves PrnLine at 35, so HasMorePages is true. Page 2 prints rows 35 to 39 and
        ' leaves PrnLine at 40, so it is false.
        e.HasMorePages = (PrnLine < PrnMax)
        '////////////////////////////////////////////////////////////////////////////////
        'ローカル変数に割り当てたリソースの解放
        '////////////////////////////////////////////////////////////////////////////////
        PEN1.Dispose()
        ' The pen and fonts are created on every call, so they are released on every call.
        FONT1.Dispose()
        FONT2.Dispose()
        '////////////////////////////////////////////////////////////////////////////////
        If PrnLine >= PrnMax Then
            ' Counters are reset only once the last row has printed, so the next print begins at
            ' row 0 and page 1. Until then they carry over to the next PrintPage call.
            PrnLine = 0
            PrnPageCount = 0
        End If
        '////////////////////////////////////////////////////////////////////////////////
    End Sub 'PrintDocument1_PrintPage
#End Region

End Class 'Wnd_Item
