Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Text


''' <summary>
''' 印刷の共通処理。ミリ単位のページに升目で文字と罫線を置く一覧印刷、プリンタと用紙の確認、
''' はがき・カルテのテンプレート描画、レシートプリンタへの出力を持つ。
''' </summary>
Module Bas_500Print

    ''**********************************************************
    ''Function   升目印刷
    ''Public     Prn2g      文字
    ''           PrnL3g     罫線
    ''           PrnL3gBox  塗りつぶし
    ''Parameters X,Y        升目の位置（横は半角１文字、縦は１行）
    ''           e          PrintPageEventArgs（余白の左上が原点）
    ''           g          グラフィックス（PageUnit = Millimeter）
    ''           F          升目の大きさを決めるフォント
    ''**********************************************************

    ''' <summary>
    ''' 升目の横幅（mm）。全角を２と数えて詰めた文字列が揃うよう、フォントの半角（1/2 em）とする。
    ''' </summary>
    Private Function PrnGridW(ByVal F As Font) As Single
        ' One column is half an em, converted from points to mm at 25.4 mm per 72 points. A 10.5
        ' pt font gives 10.5 × 25.4 / 72 ≈ 3.704 mm per row and ≈ 1.852 mm per column.
        Return F.SizeInPoints * 25.4F / 72.0F / 2.0F
    End Function

    ''' <summary>
    ''' 升目の高さ（mm）。１行はフォントの１ em とする。
    ''' </summary>
    Private Function PrnGridH(ByVal F As Font) As Single
        ' Rows use the full em, so a row is twice as tall as a column is wide.
        Return F.SizeInPoints * 25.4F / 72.0F
    End Function

    ''' <summary>
    ''' 余白の左上（mm）。MarginBounds は 1/100 インチ。
    ''' </summary>
    Private Function PrnOrgX(ByVal e As PrintPageEventArgs) As Single
        ' 1/100 inch is 0.254 mm, so a left margin of 100 (one inch) becomes 25.4 mm.
        Return e.MarginBounds.Left * 0.254F
    End Function

    Private Function PrnOrgY(ByVal e As PrintPageEventArgs) As Single
        Return e.MarginBounds.Top * 0.254F
    End Function

    ''' <summary>
    ''' 升目 (X, Y) の左上から文字列を書く。
    ''' </summary>
    Public Sub Prn2g(ByVal X As Integer, ByVal Y As Integer, ByVal Str As String, ByVal e As PrintPageEventArgs,
                     ByVal g As Graphics, ByVal F As Font, ByVal B As Brush)

        If Str Is Nothing Then Exit Sub

        ' 文字の位置と大きさは出力先の単位で渡す（Mono の GDI+ は文字にページ単位を掛けない）
        Dim U As GraphicsUnit = g.PageUnit
        ' PrnTextUnit changes g.PageUnit as a side effect. That is why the caller's unit is kept
        ' in U and put back after drawing.
        Dim D As Single = PrnTextUnit(g)
        ' The point size is turned into output units; 10.5 pt at 600 dpi gives 10.5 × 600 / 72 =
        ' 87.5 pixels. The mm position is multiplied by D / 25.4. The cell size still comes from
        ' F, so text and lines share one grid.
        Using PF As New Font(F.FontFamily, F.SizeInPoints * D / 72.0F, F.Style, GraphicsUnit.Pixel)
            g.DrawString(Str, PF, B, (PrnOrgX(e) + X * PrnGridW(F)) * D / 25.4F, (PrnOrgY(e) + Y * PrnGridH(F)) * D / 25.4F)
        End Using
        ' PrnL3g and PrnL3gBox pass mm values straight to g, so the page unit must be back to the
        ' caller's setting before they are used.
        g.PageUnit = U

    End Sub

    ''' <summary>
    ''' 文字を書くページ単位（出力先の単位）にして、その１インチあたりの数を返す。ふつうはピクセル（DpiX）。
    ''' Mono の印刷のグラフィックス（PostScript、見える範囲を持たない）は文字の位置と大きさをポイントで扱うのでポイント（72）。
    ''' 文字のフォントはこの単位の大きさ（GraphicsUnit.Pixel）で作る。
    ''' </summary>
    Private Function PrnTextUnit(ByVal g As Graphics) As Single
        ' An empty visible area is taken as the sign of the print graphics described above.
        If g.VisibleClipBounds.IsEmpty Then
            g.PageUnit = GraphicsUnit.Point
            Return 72.0F
        End If
        g.PageUnit = GraphicsUnit.Pixel
        Return g.DpiX
    End Function

    ''' <summary>
    ''' 升目の線 (X1, Y1)-(X2, Y2) を引く。縦線・横線とも升目の境目を通る。
    ''' </summary>
    Public Sub PrnL3g(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer,
                      ByVal e As PrintPageEventArgs, ByVal g As Graphics, ByVal F As Font, ByVal P As Pen)

        Dim W As Single = PrnGridW(F)
        Dim H As Single = PrnGridH(F)

        ' No unit conversion is done here: the coordinates are mm and rely on g.PageUnit being
        ' millimetres. At 10.5 pt, a line from column 0 to column 80 is 80 × 1.852 ≈ 148.2 mm
        ' long.
        g.DrawLine(P, PrnOrgX(e) + X1 * W, PrnOrgY(e) + Y1 * H, PrnOrgX(e) + X2 * W, PrnOrgY(e) + Y2 * H)

    End Sub

    ''' <summary>
    ''' 升目 (X1, Y1)-(X2, Y2) の範囲を塗りつぶす（見出しの網掛け）。
    ''' </summary>
    Public Sub PrnL3gBox(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer,
                         ByVal e As PrintPageEventArgs, ByVal g As Graphics, ByVal F As Font, ByVal B As Brush)

        Dim W As Single = PrnGridW(F)
        Dim H As Single = PrnGridH(F)

        ' Min and Abs let the two corners be given in either order. Equal X or equal Y values give
        ' a zero-size box.
        g.FillRectangle(B, PrnOrgX(e) + Math.Min(X1, X2) * W, PrnOrgY(e) + Math.Min(Y1, Y2) * H,
                        Math.Abs(X2 - X1) * W, Math.Abs(Y2 - Y1) * H)

    End Sub

    ''' <summary>
    ''' 印刷設定のフォントサイズ。0 以下（未設定）のときは Def を返す。
    ''' </summary>
    Public Function PrnGetValueFontStr(ByVal Value As Single, ByVal Def As Single) As Single

        If Value <= 0 Then
            Return Def
        End If
        Return Value

    End Function

    ''' <summary>
    ''' 印刷設定の１ページ行数。0 以下（既定値 "0"）のときは Def を返す。
    ''' </summary>
    Public Function PrnGetValueLineMax(ByVal Value As Single, ByVal Def As Integer) As Integer

        If Value <= 0 Then
            Return Def
        End If
        ' CInt rounds a tie to the nearest even integer, so 40.5 becomes 40.
        Return CInt(Value)

    End Function

    ''' <summary>
    ''' Str が組み込まれているプリンタならその名前を、そうでなければ通常使うプリンタの名前を返す。
    ''' </summary>
    Public Function PrnGetEnabledPrinter(ByVal Str As String) As String

        If PrnGetEnabledPrinterCheck(Str) = True Then
            Return Str
        End If

        ' A new PrinterSettings starts with the default printer's name. If reading it throws, ""
        ' is returned.
        Try
            Dim PS As New PrinterSettings
            Return PS.PrinterName
        Catch ex As Exception
        End Try
        Return ""

    End Function

    ''' <summary>
    ''' Str が組み込まれているプリンタなら True。"" は False。
    ''' </summary>
    Public Function PrnGetEnabledPrinterCheck(ByVal Str As String) As Boolean

        If Str Is Nothing OrElse Str.Length = 0 Then
            Return False
        End If

        Try
            ' Each installed printer name is compared with Str by exact text. Any exception while
            ' listing printers gives False.
            For Each WkStr As String In PrinterSettings.InstalledPrinters
                If WkStr = Str Then
                    Return True
                End If
            Next
        Catch ex As Exception
        End Try
        Return False

    End Function

    ''' <summary>
    ''' はがき用紙名。プリンタが Size の用紙を持てばそれを、なければ（"" も）そのプリンタのはがきの用紙を返す。
    ''' </summary>
    Public Function PrnGetEnabledHagakiSize(ByVal Prn As String, ByVal Size As String) As String

        Return PrnGetEnabledSize(Prn, Size, New PaperKind() {PaperKind.JapanesePostcard, PaperKind.JapanesePostcardRotated},
                                 New String() {"はがき", "ハガキ", "Postcard"})

    End Function

    ''' <summary>
    ''' カルテ用紙名。プリンタが Size の用紙を持てばそれを、なければ（"" も）そのプリンタのカード（A6・B6）の用紙を返す。
    ''' </summary>
    Public Function PrnGetEnabledKarteSize(ByVal Prn As String, ByVal Size As String) As String

        Return PrnGetEnabledSize(Prn, Size, New PaperKind() {PaperKind.A6, PaperKind.B6Jis, PaperKind.A6Rotated, PaperKind.B6JisRotated},
                                 New String() {"A6", "B6"})

    End Function

    ''' <summary>
    ''' Size がプリンタの用紙にあればそれを返す。なければ Kinds の順、次に名前に Names を含む用紙、
    ''' それもなければプリンタの既定の用紙を返す。プリンタがなければ Size のまま。
    ''' </summary>
    Private Function PrnGetEnabledSize(ByVal Prn As String, ByVal Size As String, ByVal Kinds() As PaperKind, ByVal Names() As String) As String

        Dim PS As New PrinterSettings
        Dim Sizes As New List(Of PaperSize)

        Try
            ' A name that is not installed falls back to the default printer, so the sizes below
            ' may belong to a different printer than Prn.
            PS.PrinterName = PrnGetEnabledPrinter(Prn)
            For Each PSZ As PaperSize In PS.PaperSizes
                Sizes.Add(PSZ)
            Next
        Catch ex As Exception
        End Try

        ' When no sizes could be read, Size is returned unchanged, even when it is "".
        If Sizes.Count = 0 Then
            Return Size
        End If

        For Each PSZ As PaperSize In Sizes
            If PSZ.PaperName = Size Then
                Return Size
            End If
        Next
        ' Kinds are tried in the caller's order. For karte paper, A6 wins over B6Jis whichever one
        ' the printer lists first.
        For Each K As PaperKind In Kinds
            For Each PSZ As PaperSize In Sizes
                If PSZ.Kind = K Then
                    Return PSZ.PaperName
                End If
            Next
        Next
        For Each N As String In Names
            For Each PSZ As PaperSize In Sizes
                ' The name fallback is a case-insensitive substring search, so "postcard" inside a
                ' longer paper name still matches.
                If PSZ.PaperName.IndexOf(N, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Return PSZ.PaperName
                End If
            Next
        Next

        Try
            Return PS.DefaultPageSettings.PaperSize.PaperName
        Catch ex As Exception
        End Try
        ' Sizes is non-empty here because of the count check above, so the first listed size is
        ' the last resort.
        Return Sizes(0).PaperName

    End Function

    ''**********************************************************
    ''Function   テンプレート描画（hagaki.ini / karteHead.ini）
    ''**********************************************************

    ''' <summary>
    ''' hagaki.ini の１行 K,x1,y1,x2,y2,フォント,サイズ,文字列１[,文字列２]。座標は用紙の左上からの mm。
    ''' </summary>
    Public Structure HAGAKITMPLATETYPE
        Dim Sel As Integer          '選択されているかどうか（０＝されてない。１＝されてる）
        Dim Del As Integer          '削除されているかどうか（０＝されてない。１＝されている）
        Dim K As Integer            'カテゴリ　1:郵便番号 2:住所 3:氏名＋敬称 他:文字列
        ''' <summary>
        ''' Box corners are in mm; DrawMapItems accepts them in either order.
        ''' </summary>
        Dim x1 As Integer
        Dim y1 As Integer
        Dim x2 As Integer
        Dim y2 As Integer
        Dim fontname As String
        Dim fontsize As Single
        Dim Str1 As String
        Dim Str2 As String
    End Structure

    ''' <summary>
    ''' karteHead.ini の１行 K,x1,y1,x2,y2,フォント,サイズ,文字列１。座標は用紙の左上からの mm。
    ''' </summary>
    Public Structure KARTETMPLATETYPE
        Dim Sel As Integer
        Dim Del As Integer
        Dim K As Integer            '1:コード 2:カルテNo 3:氏名 4:フリガナ 5:郵便番号 6:住所 7:敬称 他:文字列
        Dim x1 As Integer
        Dim y1 As Integer
        Dim x2 As Integer
        Dim y2 As Integer
        Dim fontname As String
        Dim fontsize As Single
        Dim Str1 As String
        Dim Str2 As String
    End Structure

    ''' <summary>
    ''' はがきの描画。戻り値は描いた枠の右端（mm）。
    ''' </summary>
    Public Function DrawMapHagaki(ByVal sender As Object, ByVal g As Graphics, ByVal OffX As Integer, ByVal OffY As Integer,
                                  ByVal PW As Integer, ByVal PH As Integer, ByVal Port As Integer, ByVal SelNo As Integer,
                                  ByVal MojiPort As Integer, ByVal P1 As Integer, ByVal P2 As Integer, ByVal P3 As Integer,
                                  ByVal Map() As HAGAKITMPLATETYPE, ByVal MapMax As Integer) As Single

        ' Hagaki rows are copied field by field into the karte structure, which has the same
        ' fields, so one drawing routine serves both templates.
        Dim Items As New List(Of KARTETMPLATETYPE)

        If Map IsNot Nothing Then
            ' At most MapMax rows are drawn, and never more than the array holds. MapMax 10 with
            ' five rows draws five, and MapMax 0 draws none.
            For i As Integer = 0 To Math.Min(MapMax, Map.Length) - 1
                Dim T As KARTETMPLATETYPE
                T.Sel = Map(i).Sel
                T.Del = Map(i).Del
                T.K = Map(i).K
                T.x1 = Map(i).x1
                T.y1 = Map(i).y1
                T.x2 = Map(i).x2
                T.y2 = Map(i).y2
                T.fontname = Map(i).fontname
                T.fontsize = Map(i).fontsize
                T.Str1 = Map(i).Str1
                T.Str2 = Map(i).Str2
                Items.Add(T)
            Next
        End If
        ' Category 1 is the postal code in hagaki templates, so it gets the evenly spaced digit
        ' cells.
        Return DrawMapItems(sender, g, OffX, OffY, PW, PH, Port, SelNo, MojiPort, Items, 1, Cfg.PrnHagakifont)

    End Function

    ''' <summary>
    ''' カルテ見出しの描画。戻り値は描いた枠の右端（mm）。
    ''' </summary>
    Public Function DrawMapKarte(ByVal sender As Object, ByVal g As Graphics, ByVal OffX As Integer, ByVal OffY As Integer,
                                 ByVal PW As Integer, ByVal PH As Integer, ByVal Port As Integer, ByVal SelNo As Integer,
                                 ByVal MojiPort As Integer, ByVal P1 As Integer, ByVal P2 As Integer, ByVal P3 As Integer,
                                 ByVal Map() As KARTETMPLATETYPE, ByVal MapMax As Integer) As Single

        Dim Items As New List(Of KARTETMPLATETYPE)

        If Map IsNot Nothing Then
            For i As Integer = 0 To Math.Min(MapMax, Map.Length) - 1
                Items.Add(Map(i))
            Next
        End If
        ' In karte templates the postal code is category 5.
        Return DrawMapItems(sender, g, OffX, OffY, PW, PH, Port, SelNo, MojiPort, Items, 5, Cfg.PrnMincyoFontName)

    End Function

    ''' <summary>
    ''' テンプレートの各項目を枠 (x1,y1)-(x2,y2) の中に書く。座標は用紙の左上からの mm で、
    ''' OffX/OffY（1/100 インチ、印刷可能域の左上から見た用紙の左上）で合わせる。
    ''' Port（1:縦 2:横）と用紙の向き（PW, PH）が違うときは 90 度回して描く。
    ''' MojiPort 1 は縦書き（１行目を右に置き左へ）、それ以外は横書き。Del=1 の項目は描かない。
    ''' フォント名が空の項目は DefFont で書く。郵便番号（K = ZipK）はいつも横書きで、数字を枠の幅に等しく割り付ける（郵便番号枠）。
    ''' </summary>
    Private Function DrawMapItems(ByVal sender As Object, ByVal g As Graphics, ByVal OffX As Integer, ByVal OffY As Integer,
                                  ByVal PW As Integer, ByVal PH As Integer, ByVal Port As Integer, ByVal SelNo As Integer,
                                  ByVal MojiPort As Integer, ByVal Items As List(Of KARTETMPLATETYPE), ByVal ZipK As Integer, ByVal DefFont As String) As Single

        Dim RightX As Single = 0
        ' The saved state is restored at the end, so the transforms and page-unit change made
        ' below do not reach the caller.
        Dim State As Drawing2D.GraphicsState = g.Save()

        ' 見える範囲を持たないグラフィックス（Mono の印刷）は用紙の左上が原点で、横向きの用紙は横長。
        ' 見える範囲から求めた OffX/OffY と、横向きでも縦長のままの PageBounds（PW, PH）は使わない
        If g.VisibleClipBounds.IsEmpty Then
            OffX = 0
            OffY = 0
            ' PW and PH are swapped when they disagree with the document's Landscape flag. For
            ' example, a landscape page passed as 583 × 827 becomes 827 × 583.
            If TypeOf sender Is PrintDocument AndAlso CType(sender, PrintDocument).DefaultPageSettings.Landscape = (PW < PH) Then
                Dim WkPW As Integer = PW
                PW = PH
                PH = WkPW
            End If
        End If
        ' 出力先の単位で描く（ミリ単位の文字位置は Mono の GDI+ でずれるため）
        Dim D As Single = PrnTextUnit(g)
        ' Output units per mm, for example 600 / 25.4 ≈ 23.62 at 600 dpi.
        Dim KX As Single = D / 25.4F             '1mm の数
        Dim KY As Single = D / 25.4F
        ' OffX and OffY are in 1/100 inch, so an offset of 25 at 600 dpi shifts the drawing by 150
        ' units.
        g.TranslateTransform(OffX * D / 100, OffY * D / 100)
        '用紙の向きがテンプレートと違うときは回す
        If (Port = 1 And PW > PH) Or (Port = 2 And PW < PH) Then
            ' With the default prepend order, the rotation below is applied first and this shift
            ' second. A template point (x, y) therefore lands at (PW − y, x): the template's
            ' top-left goes to the page's top-right, and template x runs down the page.
            g.TranslateTransform(PW * D / 100, 0)
            g.RotateTransform(90)
        End If

        For i As Integer = 0 To Items.Count - 1
            Dim T As KARTETMPLATETYPE = Items(i)
            ' Appending "" turns a Nothing Str1 into an empty string.
            Dim Str As String = T.Str1 & ""

            If T.Del = 1 Then Continue For
            If T.Str2 IsNot Nothing AndAlso T.Str2.Length > 0 Then
                Str = Str & vbCrLf & T.Str2
            End If
            ' Items with no text are skipped and do not count toward the returned right edge.
            If Str.Length = 0 Then Continue For

            Dim FName As String = T.fontname
            If FName Is Nothing OrElse FName.Length = 0 Then FName = DefFont
            Dim FSize As Single = T.fontsize
            ' A font size of 0 or less is drawn at 12 pt.
            If FSize <= 0 Then FSize = 12

            ' The box is in output units. For example, x1 = 10 and x2 = 60 at 600 dpi give X1 ≈
            ' 236.2 and W ≈ 1181.1.
            Dim X1 As Single = Math.Min(T.x1, T.x2) * KX
            Dim Y1 As Single = Math.Min(T.y1, T.y2) * KY
            Dim W As Single = Math.Abs(T.x2 - T.x1) * KX
            Dim H As Single = Math.Abs(T.y2 - T.y1) * KY

            ' The font size is in output units; 12 pt at 600 dpi is 12 × 600 / 72 = 100 pixels.
            ' F.Size below is therefore in the same units as X1 and W.
            Using F As New Font(FName, FSize * D / 72.0F, GraphicsUnit.Pixel)
                ' The postal-code test comes before the MojiPort test, so postal codes stay
                ' horizontal on vertical templates. A zero-width postal box falls through to the
                ' other branches.
                If T.K = ZipK And W > 0 Then
                    ' Half-width and full-width hyphens are removed, so "123-4567" gives seven
                    ' cells of W / 7 with each digit centred. The cell height is at least 1.5 em
                    ' so that a flat box still shows the digits.
                    Dim Zip As String = Str.Replace("-", "").Replace("－", "")
                    Dim SF As New StringFormat
                    SF.Alignment = StringAlignment.Center
                    For j As Integer = 0 To Zip.Length - 1
                        g.DrawString(Zip.Substring(j, 1), F, Brushes.Black,
                                     New RectangleF(X1 + j * W / Zip.Length, Y1, W / Zip.Length, Math.Max(H, F.Size * 1.5F)), SF)
                    Next
                ElseIf MojiPort = 1 Then
                    DrawMapTate(g, Str, F, X1, Y1, W, H)
                ElseIf W > 0 And H > 0 Then
                    ' A box with area wraps the text inside it. Otherwise the text is drawn
                    ' unbounded from the box's top-left corner.
                    g.DrawString(Str, F, Brushes.Black, New RectangleF(X1, Y1, W, H))
                Else
                    g.DrawString(Str, F, Brushes.Black, X1, Y1)
                End If
            End Using

            ' The right edge is the box edge converted back to mm, not the measured text, and it
            ' is taken in template coordinates.
            If (X1 + W) / KX > RightX Then RightX = (X1 + W) / KX
        Next

        g.Restore(State)
        Return RightX

    End Function

    ''' <summary>
    ''' 縦書き（出力先の単位、F はその単位の大きさ）。１行目を枠の右端に置き、行ごとに左へ１文字分ずらす。文字は上から下へ並べ、
    ''' 枠の高さを超えたら左の列へ送る。
    ''' </summary>
    Private Sub DrawMapTate(ByVal g As Graphics, ByVal Str As String, ByVal F As Font,
                            ByVal X1 As Single, ByVal Y1 As Single, ByVal W As Single, ByVal H As Single)

        ' Em is the font size in output units. It is used both as the column width and as the step
        ' between characters.
        Dim Em As Single = F.Size
        ' The first column starts one em inside the right edge. A box narrower than one em starts
        ' at X1.
        Dim X As Single = X1 + Math.Max(W, Em) - Em
        Dim Y As Single

        ' CRLF is first folded to LF so that each source line becomes one column.
        For Each L As String In Str.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            Y = Y1
            For Each C As Char In L
                ' With a box height of 3 em, the fourth character moves to the top of the next
                ' column to the left. A height of 0 or less never wraps.
                If H > 0 And Y + Em > Y1 + H Then
                    X -= Em
                    Y = Y1
                End If
                g.DrawString(C.ToString(), F, Brushes.Black, X, Y)
                Y += Em
            Next
            ' Each new line starts a fresh column to the left of the last one used, including
            ' columns opened by wrapping.
            X -= Em
        Next

    End Sub

    ''**********************************************************
    ''Function   レシートプリンタ
    ''**********************************************************

    ''' <summary>
    ''' RSP_GetNo は機種をこの一覧の順に 1 から数える。既定の機種名は一覧の中に置く。
    ''' </summary>
    Public RSP_List() As String = {"SANEI BL2-58", "ESC/POS汎用", "その他"}
    Public RSP_DeFaultMachineName As String = "SANEI BL2-58"

    ''' <summary>
    ''' 一覧での位置（1 から）。"その他" と一覧にない名前は 99。
    ''' </summary>
    Public Function RSP_GetNo(ByVal Str As String) As Integer

        ' For example, "ESC/POS汎用" gives 2, and "その他" gives 99 although it is third in the list.
        Dim RetStr As Integer = 99
        Dim K1 As Integer = 1

        If Str <> "その他" Then
            For Each WkStr As String In RSP_List
                If WkStr = Str Then
                    RetStr = K1
                    Exit For
                End If
                K1 += 1
            Next
        End If
        Return RetStr

    End Function

    ''' <summary>
    ''' レシートの１行。Mode は Cfg.ResheetPrn_Text?Mode と同じく
    ''' 1:標準・左寄せ 2:標準・中央 3:倍角・中央 4:倍角・左寄せ。
    ''' </summary>
    Private Structure RSPLINETYPE
        Dim Str As String
        Dim Mode As Integer
    End Structure

    ''' <summary>
    ''' 試し印刷。お店の文字（Text0～TextA）と日時を、明細の代わりに「テスト印刷」と出す。
    ''' W が 0 より大きいときは g（PrintPage のグラフィックス、ピクセル単位）に描き、
    ''' 0 のときは Cfg.ResheetPrn_Connect（2:ファイル 3:シリアル 4:IP）へ送る。
    ''' </summary>
    Public Function RSP_TestPrn(ByVal Doc As Object, ByVal Sp As Object, ByVal g As Graphics, ByVal W As Single) As Integer

        Dim L As New List(Of RSPLINETYPE)

        Call RSP_AddHead(L)
        Call RSP_Add(L, " ", 1)
        Call RSP_Add(L, Now.ToString("yyyy/MM/dd HH:mm"), 1)
        Call RSP_Add(L, "テスト印刷", 3)
        Call RSP_Add(L, Cfg.ResheetPrn_Machine, 1)
        Call RSP_AddFoot(L)

        Return RSP_Output(Doc, Sp, g, W, L)

    End Function

    ''' <summary>
    ''' レシート印刷。伝票（Uri_Main の [Index] = ID）の明細と、売上金額・預かり金・釣銭、
    ''' ポイント（前回・今回使用・今回加算・現在）を Cfg.ResheetPrn_* の設定どおりに出す。
    ''' W と送り先は RSP_TestPrn と同じ。
    ''' </summary>
    Public Function RSP_MainPrn(ByVal Doc As Object, ByVal Sp As Object, ByVal g As Graphics, ByVal W As Single,
                                ByVal ID As String, ByVal Mode As Integer,
                                ByVal UriKingaku As String, ByVal Azukari As String, ByVal Tsurisen As String,
                                ByVal Point1 As String, ByVal Point2 As String, ByVal Point3 As String, ByVal Point4 As String) As Integer

        Dim L As New List(Of RSPLINETYPE)
        ' The line width in half-width columns, used for separators and for placing values on the
        ' right.
        Dim M As Integer = Cfg.ResheetPrn_MaxH
        Dim DenNum As String = ""
        Dim TksCode As String = ""
        Dim StaffCode As String = ""
        Dim Cmd As OleDb.OleDbCommand
        Dim Dr As OleDb.OleDbDataReader

        Call RSP_AddHead(L)
        Call RSP_Add(L, " ", 1)

        '伝票の見出し
        Try
            Cmd = Db.CreateCommand()
            Cmd.CommandText = "SELECT * FROM [Uri_Main] WHERE [Index]=?"
            ' The key is the number formatted to eight digits, so "123" becomes "00000123" and a
            ' non-numeric ID becomes "00000000".
            Cmd.Parameters.AddWithValue("?", Val(ID).ToString("00000000"))
            Dr = Cmd.ExecuteReader()
            ' Only the first matching row is used. When there is none, the three fields stay ""
            ' and their lines are skipped below.
            If Dr.Read() Then
                DenNum = Dr("Code").ToString
                TksCode = Dr("TksCode").ToString
                StaffCode = Dr("StaffCode").ToString
            End If
            Dr.Close()
        Catch ex As Exception
        End Try

        If Cfg.ResheetPrn_DateTime = 1 Then
            Call RSP_Add(L, Now.ToString("yyyy/MM/dd HH:mm"), 1)
        End If
        If DenNum.Length > 0 Then
            Call RSP_Add(L, "No." & DenNum, 1)
        End If
        If Cfg.ResheetPrn_Tks = 1 And TksCode.Length > 0 Then
            Call RSP_Add(L, Tks_GetName(TksCode) & " 様", 1)
        End If
        If Cfg.ResheetPrn_Staff = 1 And StaffCode.Length > 0 Then
            Call RSP_Add(L, "担当：" & Staff_GetName(StaffCode), 1)
        End If
        Call RSP_Add(L, New String("-"c, M), 1)

        '明細
        If Cfg.ResheetPrn_UriMeisaiPrnMode = 1 Then
            Try
                Cmd = Db.CreateCommand()
                Cmd.CommandText = "SELECT * FROM [Uri_Sub] WHERE [RefIndex]=? ORDER BY [Index]"
                Cmd.Parameters.AddWithValue("?", Val(ID).ToString("00000000"))
                Dr = Cmd.ExecuteReader()
                Do While Dr.Read()
                    Call RSP_Add(L, RSP_Row(Dr("ItemName").ToString, RSP_Yen(Dr("Kingaku").ToString), M), 1)
                    ' A unit-price line is added only when the quantity is not 1; quantity 3 adds
                    ' an "@price x 3" line under the item.
                    If Val(Dr("Suryo").ToString) <> 1 Then
                        Call RSP_Add(L, "  @" & RSP_Yen(Dr("Tanka").ToString) & " x " & Dr("Suryo").ToString, 1)
                    End If
                Loop
                Dr.Close()
            Catch ex As Exception
            End Try
            Call RSP_Add(L, New String("-"c, M), 1)
        End If

        '合計
        Call RSP_Add(L, RSP_Row("合計", RSP_Yen(UriKingaku), M \ 2), 4)
        ' The total line above uses mode 4, where each character takes two columns, so it is laid
        ' out in M \ 2 columns (16 of 32).
        Call RSP_Add(L, RSP_Row("お預り", RSP_Yen(Azukari), M), 1)
        Call RSP_Add(L, RSP_Row("お釣り", RSP_Yen(Tsurisen), M), 1)

        'ポイント
        If Cfg.ResheetPrn_Point = 1 And (Point1 & Point2 & Point3 & Point4).Length > 0 Then
            ' The point lines need the setting on and at least one of the four values non-empty,
            ' and they start with this blank line.
            Call RSP_Add(L, " ", 1)
            Call RSP_Add(L, RSP_Row("前回ポイント", Point1, M), 1)
            ' The used-points line appears only when that value is non-zero.
            If Val(Point2) <> 0 Then
                Call RSP_Add(L, RSP_Row("ご利用ポイント", Point2, M), 1)
            End If
            Call RSP_Add(L, RSP_Row("今回ポイント", Point3, M), 1)
            Call RSP_Add(L, RSP_Row("現在ポイント", Point4, M), 1)
        End If

        Call RSP_AddFoot(L)

        Return RSP_Output(Doc, Sp, g, W, L)

    End Function

    ''' <summary>
    ''' 上の文字（タイトル Text0 は TitlePrnMode = 1 のときだけ、Text1～Text4）。空の文字は出さない。
    ''' </summary>
    Private Sub RSP_AddHead(ByVal L As List(Of RSPLINETYPE))

        With Cfg
            If .ResheetPrn_TitlePrnMode = 1 Then Call RSP_Add(L, .ResheetPrn_Text0, .ResheetPrn_Text0Mode)
            Call RSP_Add(L, .ResheetPrn_Text1, .ResheetPrn_Text1Mode)
            Call RSP_Add(L, .ResheetPrn_Text2, .ResheetPrn_Text2Mode)
            Call RSP_Add(L, .ResheetPrn_Text3, .ResheetPrn_Text3Mode)
            Call RSP_Add(L, .ResheetPrn_Text4, .ResheetPrn_Text4Mode)
        End With

    End Sub

    ''' <summary>
    ''' 下の文字（Text5～TextA）。
    ''' </summary>
    Private Sub RSP_AddFoot(ByVal L As List(Of RSPLINETYPE))

        With Cfg
            ' The footer always starts with a blank line.
            Call RSP_Add(L, " ", 1)
            Call RSP_Add(L, .ResheetPrn_Text5, .ResheetPrn_Text5Mode)
            Call RSP_Add(L, .ResheetPrn_Text6, .ResheetPrn_Text6Mode)
            Call RSP_Add(L, .ResheetPrn_Text7, .ResheetPrn_Text7Mode)
            Call RSP_Add(L, .ResheetPrn_Text8, .ResheetPrn_Text8Mode)
            Call RSP_Add(L, .ResheetPrn_Text9, .ResheetPrn_Text9Mode)
            Call RSP_Add(L, .ResheetPrn_TextA, .ResheetPrn_TextAMode)
        End With

    End Sub

    ''' <summary>
    ''' 行を足す。空の文字（Text7～TextA の既定）は出さない。空行は " " で足す。
    ''' </summary>
    Private Sub RSP_Add(ByVal L As List(Of RSPLINETYPE), ByVal Str As String, ByVal Mode As Integer)

        Dim T As RSPLINETYPE

        ' Because empty strings are dropped, blank lines must be passed as " ".
        If Str Is Nothing OrElse Str.Length = 0 Then Exit Sub
        T.Str = Str
        T.Mode = Mode
        L.Add(T)

    End Sub

    ''' <summary>
    ''' 左に項目名、右に値を置いた M 桁（全角は２桁）の行。
    ''' </summary>
    Private Function RSP_Row(ByVal Name As String, ByVal Value As String, ByVal M As Integer) As String

        ' P is the width left for Name before the space and Value, and it is never below 1. For
        ' example, M = 32 and a Value 7 columns wide leave 24.
        Dim P As Integer = CInt(Math.Max(M - LenB(Value) - 1, 1))

        Return PrnLeftStr_X(Name, P) & " " & Value

    End Function

    ''' <summary>
    ''' 金額の表示（3,280円）。
    ''' </summary>
    Private Function RSP_Yen(ByVal Str As String) As String

        Dim S As String = SetNumStringTxt(Str & "")

        ' If the formatted amount is empty, it prints as "0円".
        If S.Length = 0 Then S = "0"
        Return S & "円"

    End Function

    ''' <summary>
    ''' 半角カナを全角にする（Cfg.ResheetPrn_HANToZEN = 1 のとき）。
    ''' </summary>
    Private Function RSP_HanToZen(ByVal Str As String) As String

        Dim Ret As New StringBuilder
        Dim Kana As New StringBuilder

        If Cfg.ResheetPrn_HANToZEN <> 1 Then Return Str

        For Each C As Char In Str
            ' U+FF61 to U+FF9F is the half-width katakana block. Such characters are collected
            ' into runs.
            If C >= ChrW(&HFF61) And C <= ChrW(&HFF9F) Then
                Kana.Append(C)
            Else
                If Kana.Length > 0 Then
                    ' Runs are normalised together so that a voiced-sound mark combines with the
                    ' kana before it; ｶﾞ becomes ガ rather than two characters.
                    Ret.Append(Kana.ToString.Normalize(NormalizationForm.FormKC))
                    Kana.Length = 0
                End If
                Ret.Append(C)
            End If
        Next
        If Kana.Length > 0 Then
            Ret.Append(Kana.ToString.Normalize(NormalizationForm.FormKC))
        End If
        Return Ret.ToString

    End Function

    ''' <summary>
    ''' W > 0 なら g に描く。W = 0 なら ESC/POS のバイト列にして接続方法ごとに送る。
    ''' 失敗したときはメッセージを出して -1 を返す。
    ''' </summary>
    Private Function RSP_Output(ByVal Doc As Object, ByVal Sp As Object, ByVal g As Graphics, ByVal W As Single,
                                ByVal L As List(Of RSPLINETYPE)) As Integer

        ' 見える範囲を持たない印刷のグラフィックス（Mono）は W が 0 で来るが、PrintPage からなので描く
        If W > 0 Or (g IsNot Nothing AndAlso g.VisibleClipBounds.IsEmpty) Then
            Call RSP_Draw(Doc, g, W, L)
            Return 0
        End If

        ' The bytes are built only for the device paths below.
        Dim Data() As Byte = RSP_MakeBytes(L)

        Try
            ' A Connect value other than 2, 3 or 4 sends nothing and still returns 0.
            Select Case Cfg.ResheetPrn_Connect
                Case 2  'ファイル（プリンタのポート・共有名・デバイス）
                    ' Append mode writes after any existing content instead of truncating the
                    ' target.
                    Using FS As New FileStream(Cfg.ResheetPrn_Printer, FileMode.Append, FileAccess.Write)
                        FS.Write(Data, 0, Data.Length)
                    End Using

                Case 3  'シリアル
                    With Sp
                        .PortName = "COM" & Cfg.ResheetPrn_Com.ToString
                        .BaudRate = Val(Cfg.ResheetPrn_Baudrate)
                        ' A parity, stop-bit or handshake text that matches no case leaves that
                        ' port setting as it was.
                        Select Case Cfg.ResheetPrn_ParityBit
                            Case "偶数"
                                .Parity = Parity.Even
                            Case "マーク"
                                .Parity = Parity.Mark
                            Case "なし"
                                .Parity = Parity.None
                            Case "奇数"
                                .Parity = Parity.Odd
                            Case "スペース"
                                .Parity = Parity.Space
                        End Select
                        .DataBits = Val(Cfg.ResheetPrn_DataBit)
                        Select Case Cfg.ResheetPrn_StopBit
                            Case "1"
                                .StopBits = StopBits.One
                            Case "1.5"
                                .StopBits = StopBits.OnePointFive
                            Case "2"
                                .StopBits = StopBits.Two
                        End Select
                        Select Case Cfg.ResheetPrn_HandShake
                            Case "XOn/Xoff"
                                .HandShake = Handshake.XOnXOff
                            Case "RTS/CTS"
                                .HandShake = Handshake.RequestToSend
                            Case "RTS/CTS-Xon/XOff"
                                .HandShake = Handshake.RequestToSendXOnXOff
                            Case "なし"
                                .HandShake = Handshake.None
                        End Select
                        .Open()
                        ' Finally closes the port even when Write throws. The exception then
                        ' reaches the outer handler.
                        Try
                            .Write(Data, 0, Data.Length)
                        Finally
                            .Close()
                        End Try
                    End With

                Case 4  'IP（ポート未設定は 9100）
                    Dim Port As Integer = Cfg.ResheetPrn_IPPort
                    If Port = 0 Then Port = 9100
                    Using TC As New TcpClient(Cfg.ResheetPrn_IPAddr, Port)
                        TC.GetStream.Write(Data, 0, Data.Length)
                    End Using

            End Select
        Catch ex As Exception
            ' Any failure in opening or writing shows the exception message and returns -1 to the
            ' caller.
            SX_Msgbox(ex.Message, 8, "RESHEET")
            Return -1
        End Try
        Return 0

    End Function

    ''' <summary>
    ''' ESC/POS（Shift_JIS の漢字モード）。倍角は GS ! / FS !、中央寄せは ESC a 1。
    ''' 最後に RefLine 行送り、CutMode = 1 なら紙を切る。
    ''' </summary>
    Private Function RSP_MakeBytes(ByVal L As List(Of RSPLINETYPE)) As Byte()

        Dim Enc As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim B As New List(Of Byte)

        B.AddRange(New Byte() {&H1B, &H40, &H1C, &H43, 1, &H1C, &H26})      '初期化・Shift_JIS・漢字モード
        For Each T As RSPLINETYPE In L
            Dim Big As Boolean = (T.Mode = 3 Or T.Mode = 4)
            Dim Center As Boolean = (T.Mode = 2 Or T.Mode = 3)
            ' The alignment and size commands are written before every line, so each line's mode
            ' does not depend on the previous line.
            B.AddRange(New Byte() {&H1B, &H61, CByte(IIf(Center, 1, 0))})
            B.AddRange(New Byte() {&H1D, &H21, CByte(IIf(Big, &H11, 0))})
            B.AddRange(New Byte() {&H1C, &H21, CByte(IIf(Big, &HC, 0))})
            B.AddRange(Enc.GetBytes(RSP_HanToZen(T.Str)))
            B.Add(&HA)
        Next
        ' Alignment and size are reset after the last line so the printer is left in its normal
        ' state.
        B.AddRange(New Byte() {&H1B, &H61, 0, &H1D, &H21, 0, &H1C, &H21, 0})
        ' The feed count must fit in one byte, so RefLine is clamped to 0–255; 300 becomes 255 and
        ' −1 becomes 0.
        B.AddRange(New Byte() {&H1B, &H64, CByte(Math.Max(0, Math.Min(255, Cfg.ResheetPrn_RefLine)))})
        If Val(Cfg.ResheetPrn_CutMode) = 1 Then
            B.AddRange(New Byte() {&H1D, &H56, 1})
        End If
        Return B.ToArray

    End Function

    ''' <summary>
    ''' PrintPage のグラフィックス（ピクセル単位、幅 W）に描く。１行は MaxH 桁（半角の幅で割り付ける）で、
    ''' 余白は Doc の DefaultPageSettings.Margins（1/100 インチ）。W が 0 のとき（Mono の印刷）は用紙の幅。
    ''' </summary>
    Private Sub RSP_Draw(ByVal Doc As Object, ByVal g As Graphics, ByVal W As Single, ByVal L As List(Of RSPLINETYPE))

        Dim X0 As Single = 0
        Dim Y As Single = 0
        ' M is at least 1 so the width division below cannot divide by zero.
        Dim M As Integer = Math.Max(Cfg.ResheetPrn_MaxH, 1)
        Dim PU As GraphicsUnit = g.PageUnit
        Dim DpiX As Single = g.DpiX

        ' 出力先の単位で描く（文字の位置と大きさ）
        Dim D As Single = PrnTextUnit(g)
        ' W arrives in pixels at DpiX and is rescaled to the unit chosen above. A W of 0 stays 0
        ' and is then replaced from the paper size.
        W = W * D / DpiX
        If TypeOf Doc Is PrintDocument Then
            Try
                With CType(Doc, PrintDocument).DefaultPageSettings
                    If W <= 0 Then
                        ' PaperSize is in 1/100 inch. On a landscape page, the paper's height is
                        ' its printed width.
                        W = IIf(.Landscape, .PaperSize.Height, .PaperSize.Width) * D / 100
                    End If
                    X0 = .Margins.Left * D / 100
                    Y = .Margins.Top * D / 100
                End With
            Catch ex As Exception
            End Try
        End If
        ' MaxH 桁の半角が幅に収まる大きさ（半角の幅はフォントで測る）
        Dim Em As Single = (W - X0) * 2 / M
        ' F0 uses a first guess in which M half-width columns are each half an em wide. For
        ' example, a width of 576 and M = 32 give Em = 36.
        Using F0 As New Font(Cfg.ResheetPrn_Font, Em, GraphicsUnit.Pixel)
            ' The width of one '0' is taken as the difference between ten zeros and one zero,
            ' divided by nine. This cancels the fixed padding that MeasureString adds.
            Dim A As Single = (g.MeasureString(New String("0"c, 10), F0).Width - g.MeasureString("0", F0).Width) / 9
            ' Scales the size so that one measured half-width character fills exactly one column.
            ' For example, a target of 18 against a measured 20 multiplies Em by 0.9.
            If A > 0 Then Em = Em * ((W - X0) / M) / A
        End Using

        Using F1 As New Font(Cfg.ResheetPrn_Font, Em, GraphicsUnit.Pixel),
              F2 As New Font(Cfg.ResheetPrn_Font, Em * 2, GraphicsUnit.Pixel)
            For Each T As RSPLINETYPE In L
                Dim F As Font = IIf(T.Mode = 3 Or T.Mode = 4, F2, F1)
                Dim S As String = RSP_HanToZen(T.Str)
                Dim X As Single = X0
                If T.Mode = 2 Or T.Mode = 3 Then
                    ' Centred lines are placed by their measured width and never start left of the
                    ' margin.
                    X = X0 + (W - X0 - g.MeasureString(S, F).Width) / 2
                    If X < X0 Then X = X0
                End If
                g.DrawString(S, F, Brushes.Black, X, Y)
                ' Each line advances by its own font's height, so big lines take about twice the
                ' space.
                Y += F.GetHeight()
            Next
        End Using
        ' Puts back the page unit that PrnTextUnit changed.
        g.PageUnit = PU

    End Sub

End Module
