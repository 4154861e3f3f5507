' Prints a single page of a karte (record card). The layout is read from karteHead.ini in the
' application startup folder and parsed line by line into KARTETMPLATETYPE field records. Each
' record takes its text either from the form's text boxes or from the file itself. The records and
' their count are then passed to DrawMapKarte along with the printer settings from Cfg. The file
' also declares two parameterless delegate types and two structures whose fields are all strings.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms

Partial Public Class Wnd_Tks_for_zalvinia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets HasMorePages to False at the end, so each print job yields exactly one page.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, _
                                        ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim ch As String
        Dim chY As String
        Dim quoteFlag As String
        Dim rightX As Single
        Dim KARTE As KARTETMPLATETYPE()
        Dim KMAX As Integer
        Dim W, H As Integer
        Dim i As Integer
        Dim j As Integer
        Dim datHead As String
        Dim LINE As String
        Dim col As String
        Dim num As Integer
        Dim filePATH_karteHead As String
        Dim ansHead As String
        Dim StartX As Integer
        Dim StartY As Integer
        W = e.PageBounds.Width
        H = e.PageBounds.Height
        ' Offset is half the gap between the physical page and the printable area. It is passed
        ' negated so that drawing coordinates refer to the page edge. For example, width 850 with
        ' a visible width of 800 gives StartX 25, passed as -25.
        StartX = CInt((W - e.Graphics.VisibleClipBounds.Width) / 2)
        StartY = CInt((H - e.Graphics.VisibleClipBounds.Height) / 2)
        ' Holds up to 10001 records, one per layout line.
        ReDim KARTE(10000)
        ansHead = ""
        datHead = "karteHead.ini"
        ' Holds up to 101 columns from one layout line.
        Dim P(100) As String
        filePATH_karteHead = Application.StartupPath + "\" + datHead
        Dim ex As Exception
        ' The file is read only when LenDir returns True. A read error is swallowed and leaves
        ' ansHead empty, so KMAX stays 0 and no records are built.
        If LenDir(filePATH_karteHead) Then
            Try
                ansHead = File.ReadAllText(filePATH_karteHead)
            Catch ex
            End Try
        End If

        KMAX = 0
        If ansHead.Length > 0 Then
            LINE = ""
            For i = 0 To ansHead.Length - 1
                ch = ansHead.Substring(i, 1)
                ' Scans the text one character at a time. CR is ignored and LF ends a line, so a
                ' final line without a trailing LF is never turned into a record.
                Select Case ch
                    Case vbCr
                    Case vbLf
                        quoteFlag = 0
                        col = ""
                        num = 0
                        ' Clears every column so that columns missing from a short line read as
                        ' empty and Val turns them into 0.
                        For j = 0 To 100
                            P(j) = ""
                        Next j
                        For j = 0 To LINE.Length - 1
                            chY = LINE.Substring(j, 1)
                            Select Case chY
                                ' Quote characters toggle quoting and are dropped. Outside quotes,
                                ' tab and comma separate columns; inside quotes they are kept. For
                                ' example, 1,"a,b",3 gives P(0)="1", P(1)="a,b", P(2)="3".
                                Case """"
                                    If quoteFlag = 0 Then
                                        quoteFlag = 1
                                    Else
                                        quoteFlag = 0
                                    End If
                                Case vbTab
                                    If quoteFlag = 0 Then
                                        P(num) = col : num += 1
                                        col = ""
                                    Else
                                        col &= chY
                                    End If
                                Case ","
                                    If quoteFlag = 0 Then
                                        P(num) = col : num += 1
                                        col = ""
                                    Else
                                        col &= chY
                                    End If
                                Case Else : col &= chY
                            End Select
                        Next j
                        ' The last column is stored only if it is non-empty. Empty columns between
                        ' separators still take a slot.
                        If col.Length > 0 Then
                            P(num) = col : num += 1
                            col = ""
                        End If
                        With KARTE(KMAX)
                            .Sel = 0 '描画する、しない、に使用
                            .Del = 0 '関数にわたす　パラメータの削除フラグ
                            ' Expected column order is item number, x1, y1, x2, y2, font name,
                            ' font size, then literal text.
                            .K = Val(P(0)) '項目番号
                            .x1 = Val(P(1))
                            .y1 = Val(P(2))
                            .x2 = Val(P(3))
                            .y2 = Val(P(4))
                            .fontname = P(5)
                            .fontsize = Val(P(6))
                            ' Item numbers 1 to 7 take their text from text boxes, and the index
                            ' does not follow the item number: item 4 uses TextBox(5) and item 7
                            ' uses TextBox(4). Item 6 adds TextBox(8) on a new line when it has
                            ' text. Any other number uses column 8 of the line.
                            Select Case .K
                                Case 1 : .Str1 = TextBox(1).Text
                                Case 2 : .Str1 = TextBox(2).Text
                                Case 3 : .Str1 = TextBox(3).Text
                                Case 4 : .Str1 = TextBox(5).Text
                                Case 5 : .Str1 = TextBox(6).Text
                                Case 6 : .Str1 = TextBox(7).Text
                                    If TextBox(8).Text.Length > 0 Then
                                        .Str1 = .Str1 + vbCrLf + TextBox(8).Text
                                    End If
                                Case 7 : .Str1 = TextBox(4).Text
                                Case Else : .Str1 = P(7)
                            End Select
                        End With
                        ' Every LF-terminated line, blank ones included, adds one record.
                        KMAX += 1
                        LINE = ""
                    Case Else
                        LINE &= ch
                End Select
            Next i
        End If
        ' Passes the built records and their count, KMAX, to the drawing routine together with the
        ' page size and the negated offsets.
        rightX = DrawMapKarte(sender, e.Graphics, StartX * -1, StartY * -1, W, H, Cfg.PrnKartePort, -1, Cfg.PrnKarteMojiPort, 0, 0, 0, KARTE, KMAX)
        e.HasMorePages = False
    End Sub

    Public Delegate Sub LV1ViewExe()

    Public Delegate Sub PanelTrue()

    ''' <summary>
    ''' A record made up entirely of string fields.
    ''' </summary>
    Public Structure OUTPUT
        Public Code As String
        Public Name As String
        Public Kana As String
        Public Keisyo As String
        Public PostNum As String
        Public Addr1 As String
        Public Addr2 As String
        Public Tel As String
        Public Fax As String
        Public HP As String
        Public DYear As String
        Public DMonth As String
        Public DDay As String
        Public YearsOld As String
        Public Sex As String
        Public Class1 As String
        Public Class2 As String
        Public Class3 As String
        Public Staff As String
        Public PCMail As String
        Public HPMail As String
        Public DMFlag As String
        Public PCMailFlag As String
        Public HPMailFlag As String
        Public Motive As String
        Public MotiveStr As String
        Public FamilyStr As String
        Public Str As String
        Public Lank1 As String
        Public Lank2 As String
        Public Point As String
        Public SortIndex As String
    End Structure

    ''' <summary>
    ''' Another record made up entirely of string fields.
    ''' </summary>
    Public Structure TKS_DATA_FORMAT
        Public Resign As String
        Public Lank1Code As String
        Public Lank2Code As String
        Public FirstDate As String
        Public LastDate As String
        Public TotalRaiten As String
        Public AveDate As String
        Public AveYoubi As String
        Public AveTime As String
        Public AveWorkTime As String
        Public AveTanka As String
        Public TotalKingaku As String
        Public KikanKingaku As String
        Public NextDate As String
        Public NextTime As String
        Public NextWorkTime As String
    End Structure

End Class
