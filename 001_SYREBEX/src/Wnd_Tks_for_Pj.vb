' Loads the history of one customer, whose code is in TextBox(1), and shows it in ListView1. The
' history can come from three sources: sales, reservations and sent mail. Each source is read only
' when its Cfg.TksWndLV1* switch is 0, and each adds entries to the shared LV1Data array, with
' LV1DataSize as the running count. Entries are tagged by Kubun: 0 for sales, 1 for reservations,
' 2 for mail. The array is then sorted and turned into list rows, with one colour scheme per
' Kubun. After that the thumbnail boxes are laid out, and summary rows are appended when
' TksDefData carries averages.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class Wnd_Tks_for_Pj
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Everything here is rebuilt from scratch on each call. Each source sits in its own Try, so a
    ''' failure stops only that source and keeps the rows it has already added.
    ''' </summary>
    Private Sub LV1View()

        ' Detail lines of the current sale; the array holds 1001 entries (indexes 0 to 1000) and
        ' is cleared for every sale header.
        Dim Uid(1000) As URIDENTYPE
        Dim stLmg1 As String
        Dim stLmg2 As String
        Dim stLmg3 As String

        Dim cmd As OleDbCommand
        Dim cmdU As OleDbCommand
        Dim dr As OleDbDataReader
        Dim drU As OleDbDataReader

        Dim MDate As Date
        Dim i As Integer
        Dim j As Integer
        Dim Flag As String
        Dim Sentou As String
        Dim stSpace As String


        ' Last thumbnail paths that were found. They start as a single space and carry over to
        ' later sales rows that have no images of their own.
        stLmg1 = " "
        stLmg2 = " "
        stLmg3 = " "

        ' Resetting the count means the LV1Data slots from a previous call are overwritten rather
        ' than appended to.
        LV1DataSize = 0
        ' The list stays hidden while it is cleared and refilled, and is shown again at the end.
        ListView1.Visible = False

        'ｿｰﾄ項目を作る
        If Cfg.TksWndLV1Uri = 0 Then
            'データベースの読み込み
            Try
                cmd = Db.CreateCommand

                ' Sale headers come in ascending Date then Index order, so their detail lines are
                ' added to LV1Data in that order.
                cmd.CommandText = "SELECT * FROM [Uri_Main] WHERE [TksCode]=? ORDER BY[Date],[Index]"
                cmd.Parameters.AddWithValue("?", TextBox(1).Text)
                dr = cmd.ExecuteReader

                Do While dr.Read()

                    ' Clearing all slots keeps leftover fields from the previous sale out of this
                    ' sale's detail lines.
                    For i = 0 To 1000
                        Uid(i) = UriDInit()
                    Next

                    j = 0
                    cmdU = Db.CreateCommand
                    cmdU.CommandText = "SELECT * FROM [Uri_Sub] WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
                    ' The detail keys are selected by a text range, from Index & "00000000" to
                    ' Index & "99999999". For header Index "1234" this covers "123400000000"
                    ' through "123499999999", which are the keys made of the header key plus eight
                    ' digits.
                    cmdU.Parameters.AddWithValue("?", SRtrim(dr("Index")) & "00000000")
                    cmdU.Parameters.AddWithValue("?", SRtrim(dr("Index")) & "99999999")
                    drU = cmdU.ExecuteReader

                    ' j ends as the number of detail lines. A header with no detail lines produces
                    ' no list entry at all, because the For loop below does not run when j is 0.
                    Do While drU.Read()
                        UriDRead(Uid(j), drU)
                        j = j + 1
                    Loop
                    drU.Close()

                    ' Each detail line becomes its own entry, and the header fields are repeated
                    ' on every line. The display step later blanks the repeated header columns.
                    For i = 0 To j - 1
                        With LV1Data(LV1DataSize)
                            .Kubun = 0
                            .IndexCode = SRtrim(dr("Index"))
                            .DenNum = SRtrim(dr("Code"))
                            .Date1 = SRtrim(dr("Date"))
                            ' Time1 is built when either part exists. For example, hour "10" and
                            ' minute "30" give "10:30", while hour "10" with an empty minute gives
                            ' "10:".
                            If SRtrim(dr("WorkTime1_h")).Length > 0 Or SRtrim(dr("WorkTime1_m")).Length > 0 Then
                                .Time1 = SRtrim(dr("WorkTime1_h")) & ":" & SRtrim(dr("WorkTime1_m"))

                            Else
                                .Time1 = " "
                            End If

                            .WorkTime = GetHHMM(SRtrim(dr("WorkTime")))
                            .TksCode = SRtrim(dr("TksCode"))
                            .StaffCode = SRtrim(dr("StaffCode"))
                            .HelpStaff = SRtrim(dr("HelpStaff"))
                            .ItemName = SRtrim(Uid(i).ItemName)

                            ' A quantity whose numeric value is 0, including an empty string, is
                            ' shown as blank.
                            If Val(SRtrim(Uid(i).Suryo)) = 0 Then
                                .Suryo = " "
                            Else
                                .Suryo = SRtrim(Uid(i).Suryo)
                            End If

                            ' The header total is placed only on the last detail line, so each
                            ' sale's amount appears once.
                            If i = j - 1 Then       '最終行のみ
                                .Kingaku = SetNumStringTxt(SRtrim(dr("Total")))

                            Else
                                .Kingaku = " "

                            End If

                            .SortIndex = SRtrim(dr("Date")) & "0" & .IndexCode & i.ToString("00000000")

                            .Img1 = stLmg1
                            .Img2 = stLmg2
                            .Img3 = stLmg3

                            'サムネイル表示
                            Dim filename As String
                            Dim filename2 As String
                            Dim filename3 As String
                            ' Images are stored in a folder named "U" plus the first four
                            ' characters of Index, inside which sits a subfolder named by the full
                            ' Index. Index therefore needs at least four characters.
                            filename = Cfg.DataPath & "SCanData\U" & SRtrim(dr("Index")).Substring(0, 4) & "\" & SRtrim(dr("Index")) & "\DefImg1.jpg"
                            filename2 = Cfg.DataPath & "SCanData\U" & SRtrim(dr("Index")).Substring(0, 4) & "\" & SRtrim(dr("Index")) & "\DefImg2.jpg"
                            filename3 = Cfg.DataPath & "SCanData\U" & SRtrim(dr("Index")).Substring(0, 4) & "\" & SRtrim(dr("Index")) & "\DefImg3.jpg"

                            ' When LenDir returns True for any one of the three files, all three
                            ' paths are stored, even the ones for which it returned False.
                            If LenDir(filename) = True Or LenDir(filename2) = True Or LenDir(filename3) = True Then

                                .Img1 = filename
                                .Img2 = filename2
                                .Img3 = filename3
                                stLmg1 = filename
                                stLmg2 = filename2
                                stLmg3 = filename3
                            End If

                            .Bikou = " "

                            ' The memo is looked up only for the first detail line, so the remark
                            ' column shows at most once per sale.
                            If i = 0 Then
                                cmdU = Db.CreateCommand
                                ' Uses the same eight-digit key range as the detail lookup above.
                                cmdU.CommandText = "SELECT * FROM [Uri_Memo] WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
                                cmdU.Parameters.AddWithValue("?", SRtrim(dr("Index")) & "00000000")
                                cmdU.Parameters.AddWithValue("?", SRtrim(dr("Index")) & "99999999")
                                drU = cmdU.ExecuteReader

                                Do While drU.Read()


                                    ' Only the first memo row that has non-empty text is used; the
                                    ' rows after it are skipped.
                                    If SRtrim(drU("Str")).Length > 0 Then
                                        .Bikou = SRtrim(drU("Str"))
                                        Exit Do
                                    End If

                                Loop
                                drU.Close()

                            End If
                        End With

                        LV1DataSize = LV1DataSize + 1
                    Next
                Loop
                dr.Close()
            Catch ex As Exception

            End Try
        End If

        '予約      
        If Cfg.TksWndLV1Rev = 0 Then
            Try
                cmd = Db.CreateCommand

                ' Reservations are matched on TksCode against the same TextBox(1) value as the
                ' sales.
                cmd.CommandText = "SELECT * FROM [Reserve] WHERE [TksCode]=? ORDER BY [Date],[Time],[StaffCode]"
                cmd.Parameters.AddWithValue("?", TextBox(1).Text)
                dr = cmd.ExecuteReader

                Do While dr.Read()
                    j = 0
                    ' Sentou here holds the number of days read from the system setting. Option
                    ' Strict Off lets the number from Val be stored in this String variable and
                    ' later passed to AddDays as a number.
                    Sentou = SystemValueGet("予約表示来店")

                    Sentou = Val(Sentou)

                    ' The cut-off date is the customer's last date plus that number of days,
                    ' written as yyyy/MM/dd. If the last date does not parse, stSpace keeps
                    ' whatever Tks_GetLastDate returned.
                    stSpace = Tks_GetLastDate(SRtrim(dr("TksCode")))
                    If DateTime.TryParse(stSpace, MDate) = True Then
                        stSpace = MDate.AddDays(Sentou).ToString("yyyy/MM/dd")
                    End If

                    Sentou = SRtrim(dr("Date"))

                    ' The two dates are compared as text, so a reservation dated on or before the
                    ' cut-off is skipped. For example, with a cut-off 30 days after the last date,
                    ' a reservation on day 30 is hidden and one on day 31 is shown. When stSpace
                    ' is not a date, no reservation is filtered out.
                    If IsDate(stSpace) AndAlso stSpace >= Sentou Then
                        j = -1
                    End If


                    If j = 0 Then


                        With LV1Data(LV1DataSize)

                            .Kubun = 1
                            .IndexCode = SRtrim(dr("Index"))
                            .DenNum = " "
                            .Date1 = Sentou
                            .Time1 = SRtrim(dr("Time"))
                            .WorkTime = " "
                            .TksCode = SRtrim(dr("TksCode"))
                            .StaffCode = SRtrim(dr("StaffCode"))
                            .HelpStaff = " "
                            .ItemName = "予約 " & Sentou & " " & SRtrim(dr("Time")) & "～" & SRtrim(dr("WorkTime"))
                            .Suryo = " "
                            .Kingaku = " "
                            .Bikou = " "
                            ' A kind digit of "1" after the date places reservations after sales
                            ' entries that share the same date text.
                            .SortIndex = Sentou & "1" & .ItemName

                            LV1DataSize = LV1DataSize + 1
                        End With
                    End If

                Loop
                dr.Close()

            Catch ex As Exception

            End Try
        End If

        If Cfg.TksWndLV1Mail = 0 Then
            'メール      
            Try
                cmd = Db.CreateCommand

                ' Mail rows are matched on Code, not TksCode, and come back in no stated order.
                ' The sort step below decides where they appear.
                cmd.CommandText = "SELECT * FROM [SendMail] WHERE [Code]=?"
                cmd.Parameters.AddWithValue("?", TextBox(1).Text)
                dr = cmd.ExecuteReader

                Do While dr.Read()

                    With LV1Data(LV1DataSize)

                        .Kubun = 2
                        .IndexCode = SRtrim(dr("Index"))
                        .DenNum = " "
                        ' The date and time are cut from fixed positions in IndexCode, so the key
                        ' needs at least 12 characters. Key "AAAABBCCDDEE" gives date "AAAA/BB/CC"
                        ' and time "DD:EE".
                        .Date1 = .IndexCode.Substring(0, 4) & "/" & .IndexCode.Substring(4, 2) & "/" & .IndexCode.Substring(6, 2)
                        .Time1 = .IndexCode.Substring(8, 2) & ":" & .IndexCode.Substring(10, 2)
                        .WorkTime = " "

                        .TksCode = SRtrim(dr("Code"))

                        .StaffCode = " "
                        .HelpStaff = " "

                        .ItemName = "ﾒｰﾙ送信 "
                        ' A Flag of 1 marks PC mail; any other value, including an empty one,
                        ' counts as mobile mail.
                        Select Case Val(SRtrim(dr("Flag")))
                            Case 1
                                .ItemName = .ItemName & "PCﾒｰﾙ "
                            Case Else
                                .ItemName = .ItemName & "携帯ﾒｰﾙ "
                        End Select

                        ' A Status of 1 is shown as still sending. Otherwise Result decides the
                        ' label: 1 adds only a space, and any other value adds the NG mark.
                        Select Case Val(SRtrim(dr("Status")))
                            Case 1
                                .ItemName = .ItemName & "送信中 "
                            Case Else
                                Select Case Val(SRtrim(dr("Result")))
                                    Case 1
                                        .ItemName = .ItemName & " "
                                    Case Else
                                        .ItemName = .ItemName & "【ＮＧ】"
                                End Select
                        End Select

                        ' The text returned by MailSaShikomi from the subject and customer code
                        ' ends the mail description.
                        .ItemName = .ItemName & MailSaShikomi(SRtrim(dr("Subject")), .TksCode)



                        .Suryo = " "
                        .Kingaku = " "
                        .Bikou = " "
                        ' The kind digit "2" is placed between the date and the time, so mail
                        ' sorts after sales and reservations that share the same date text.
                        .SortIndex = .Date1 & "2" & .Time1 & .ItemName

                        LV1DataSize = LV1DataSize + 1

                    End With

                Loop


            Catch ex As Exception

            End Try
        End If


        '並び替え
        If LV1DataSize > 1 Then
            ' Sorting is skipped when there are zero or one entries.
            LV1DataSort(0, LV1DataSize - 1)
        End If

        ' Rows are later addressed as Items(i), which relies on the collection being empty here
        ' and on each pass adding exactly one item.
        ListView1.Items.Clear()
        imgPath1 = " "
        imgPath2 = " "
        imgPath3 = " "

        Try


            ' Sentou is reused to hold the group key of the last sale whose header columns were
            ' shown.
            Sentou = " "

            For i = 0 To LV1DataSize - 1

                With LV1Data(i)
                    ' The group key is the two-digit Kind followed by IndexCode, for example "00"
                    ' & "1234". Consecutive detail lines of one sale share this key.
                    Flag = .Kubun.ToString("00") & .IndexCode
                    Select Case .Kubun
                        Case 0
                            ListView1.Items.Add(" ", i)
                            ListView1.Items(i).ImageKey = ""
                            ListView1.Items(i).Name = i.ToString
                            ' Only the first line of each sale group shows the slip number, date,
                            ' work time and staff. Later lines get four blank cells, so the column
                            ' positions still line up.
                            If (Sentou <> Flag) Then

                                ListView1.Items(i).SubItems.Add(.DenNum)

                                stSpace = RightStr(.Date1, 8)
                                ' Mode 2 hides the time after the date, and also hides the
                                ' work-time column below.
                                Select Case Cfg.UriWorkTimeMode
                                    Case Is <> 2
                                        If .Time1.Length > 0 Then
                                            stSpace = stSpace & " " & .Time1
                                        End If
                                End Select

                                ListView1.Items(i).SubItems.Add(stSpace)

                                Select Case Cfg.UriWorkTimeMode
                                    Case 2
                                        ListView1.Items(i).SubItems.Add(" ")
                                    Case Else
                                        If Val(GetNumStr(.WorkTime)) = 0 Then
                                            ListView1.Items(i).SubItems.Add(" ")
                                        Else
                                            ListView1.Items(i).SubItems.Add(.WorkTime)
                                        End If

                                End Select


                                ' A help staff value is added in parentheses after the staff name.
                                ' The text is then converted to narrow width.
                                stSpace = Staff_GetName(.StaffCode)
                                If (.HelpStaff.Length > 0) Then
                                    stSpace = stSpace & "(" & .HelpStaff & ")"
                                End If
                                ListView1.Items(i).SubItems.Add(StrConv(stSpace, VbStrConv.Narrow))


                                Sentou = Flag
                            Else
                                ListView1.Items(i).SubItems.Add(" ")
                                ListView1.Items(i).SubItems.Add(" ")
                                ListView1.Items(i).SubItems.Add(" ")
                                ListView1.Items(i).SubItems.Add(" ")

                            End If

                            ListView1.Items(i).SubItems.Add(StrConv(.ItemName, VbStrConv.Narrow))
                            ListView1.Items(i).SubItems.Add(.Suryo)
                            ListView1.Items(i).SubItems.Add(.Kingaku)
                            ListView1.Items(i).SubItems.Add(.Bikou)
                            ' The last sub-item holds the LV1Data index of the row. The summary
                            ' rows below use -1 to -5 in this position instead.
                            ListView1.Items(i).SubItems.Add(i.ToString)

                            ListView1.Items(i).BackColor = Color.White
                            ListView1.Items(i).ForeColor = Color.Black

                            ' Colours are set on every sub-item from 1 up to the column count.
                            ' This assumes each row has at least as many cells as ListView1 has
                            ' columns, which is ten here including the item text.
                            For j = 1 To ListView1.Columns.Count - 1
                                ListView1.Items(i).SubItems(j).BackColor = Color.White
                                ListView1.Items(i).SubItems(j).ForeColor = Color.Black
                            Next
                        Case 1  '予約表示
                            ' Reservation rows always show the time after the date, whatever the
                            ' UriWorkTimeMode is.
                            ListView1.Items.Add("予約", i)
                            ListView1.Items(i).ImageKey = ""
                            ListView1.Items(i).Name = i.ToString

                            ListView1.Items(i).SubItems.Add(" ")
                            stSpace = RightStr(.Date1, 8)
                            If .Time1.Length > 0 Then
                                stSpace = stSpace & " " & .Time1
                            End If
                            ListView1.Items(i).SubItems.Add(stSpace)
                            ListView1.Items(i).SubItems.Add(" ")

                            stSpace = Staff_GetName(.StaffCode)
                            ListView1.Items(i).SubItems.Add(StrConv(stSpace, VbStrConv.Narrow))

                            ' The reservation text already holds the date, the time range and the
                            ' "予約" label, so the quantity, amount and remark cells stay blank.
                            ListView1.Items(i).SubItems.Add(.ItemName)

                            ListView1.Items(i).SubItems.Add(" ")
                            ListView1.Items(i).SubItems.Add(" ")
                            ListView1.Items(i).SubItems.Add(" ")

                            ListView1.Items(i).SubItems.Add(i.ToString)

                            ListView1.Items(i).BackColor = Color.Honeydew
                            ListView1.Items(i).ForeColor = Color.Green

                            For j = 1 To ListView1.Columns.Count - 1
                                ListView1.Items(i).SubItems(j).BackColor = Color.Honeydew
                                ListView1.Items(i).SubItems(j).ForeColor = Color.Green
                            Next

                        Case 2  'メール送信

                            ' Mail rows have no staff. The timestamp taken from IndexCode is shown
                            ' in the date column.
                            ListView1.Items.Add("MAIL", i)
                            ListView1.Items(i).ImageKey = ""
                            ListView1.Items(i).Name = i.ToString

                            ListView1.Items(i).SubItems.Add(" ")
                            stSpace = RightStr(.Date1, 8)
                            If .Time1.Length > 0 Then
                                stSpace = stSpace & " " & .Time1
                            End If
                            ListView1.Items(i).SubItems.Add(stSpace)

                            ListView1.Items(i).SubItems.Add(" ")
                            ListView1.Items(i).SubItems.Add(" ")
                            ListView1.Items(i).SubItems.Add(StrConv(.ItemName, VbStrConv.Narrow))

                            ListView1.Items(i).SubItems.Add(" ")
                            ListView1.Items(i).SubItems.Add(" ")
                            ListView1.Items(i).SubItems.Add(" ")

                            ListView1.Items(i).SubItems.Add(i.ToString)

                            ListView1.Items(i).BackColor = Color.WhiteSmoke
                            ListView1.Items(i).ForeColor = Color.DarkGray

                            For j = 1 To ListView1.Columns.Count - 1
                                ListView1.Items(i).SubItems(j).BackColor = Color.WhiteSmoke
                                ListView1.Items(i).SubItems(j).ForeColor = Color.DarkGray
                            Next

                    End Select

                    ' The last sorted row is selected and scrolled into view. Its image paths
                    ' become the current imgPath1 to imgPath3.
                    If (i = LV1DataSize - 1) Then

                        ListView1.Items(i).Selected = True
                        ListView1.Items(i).EnsureVisible()

                        imgPath1 = LV1Data(i).Img1
                        imgPath2 = LV1Data(i).Img2
                        imgPath3 = LV1Data(i).Img3

                    End If

                End With

            Next


        Catch ex As Exception

        End Try

        'PictureBoxを表示する

        If ImgMode = 1 Then
            Try

                Lb3.Visible = False


                ' Each of the three boxes gets one third of the width left after 872 pixels, minus
                ' 7. For example, Width 1200 gives 328 / 3 - 7 = 102.33, stored as 102 in the
                ' Integer.
                Dim iBox As Integer = (Width - 872) / 3 - 7

                Dim g As Integer = Fix(iBox)


                Lb1.Size = New Size(g, g)
                Lb2.Size = New Size(g, g)
                Lb3.Size = New Size(g, g)

                ' The boxes are bottom-aligned to y = 382, so larger boxes reach further up.
                Lb1.Top = 382 - g
                Lb2.Top = Lb1.Top
                Lb3.Top = Lb1.Top

                ' The boxes are placed left to right with a 2-pixel gap. With g = 102 they sit at
                ' x = 868, 972 and 1076.
                Lb1.Left = 868
                Lb2.Left = Lb1.Left + g + 2
                Lb3.Left = Lb2.Left + g + 2

                ' Invalidate makes the labels repaint at their new size.
                Lb1.Invalidate()
                Lb2.Invalidate()
                Lb3.Invalidate()

                Lb1.Visible = True
                Lb2.Visible = True
                Lb3.Visible = True
            Catch ex As Exception

            End Try

        End If

        '平均値を表示する
        If IsNothing(TksDefData.AveWorkTime) = False Then

            Try
                ' Summary rows start right after the data rows, so they follow the same Items(i)
                ' positional rule.
                i = LV1DataSize
                ListView1.Items.Add(" ", i)
                ListView1.Items(i).ImageKey = ""
                ListView1.Items(i).Name = i.ToString

                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ' A blank separator row, tagged -1 in the index column.
                ListView1.Items(i).SubItems.Add("-1")

                ListView1.Items(i).BackColor = Color.White
                ListView1.Items(i).ForeColor = Color.Black

                For j = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(i).SubItems(j).BackColor = Color.White
                    ListView1.Items(i).SubItems(j).ForeColor = Color.Black
                Next

                i = i + 1

                ListView1.Items.Add(" ", i)
                ListView1.Items(i).ImageKey = ""
                ListView1.Items(i).Name = i.ToString

                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ' The average work time is rounded to a whole number by CInt before GetHHMM
                ' formats it; for example, 45.6 becomes 46. It is left blank in mode 2 or when the
                ' value is zero.
                Select Case Cfg.UriWorkTimeMode
                    Case 2
                        ListView1.Items(i).SubItems.Add(" ")
                    Case Else
                        If Val(GetNumStr(TksDefData.AveWorkTime)) <> 0 Then
                            ListView1.Items(i).SubItems.Add(GetHHMM(CInt(Val(GetNumStr(TksDefData.AveWorkTime))).ToString))
                        Else
                            ListView1.Items(i).SubItems.Add(" ")
                        End If

                End Select

                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add("※平均")

                ListView1.Items(i).SubItems.Add(" ")
                If Val(GetNumStr(TksDefData.AveTanka)) <> 0 Then
                    ' The average unit price is rounded by CInt, formatted by SetNumStringTxt and
                    ' placed in the amount column with a "＠" prefix.
                    ListView1.Items(i).SubItems.Add("＠" & SetNumStringTxt(CInt(Val(GetNumStr(TksDefData.AveTanka))).ToString))
                Else
                    ListView1.Items(i).SubItems.Add(" ")
                End If
                ListView1.Items(i).SubItems.Add(" ")

                ListView1.Items(i).SubItems.Add("-2")

                ListView1.Items(i).BackColor = Color.White
                ListView1.Items(i).ForeColor = Color.Black

                For j = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(i).SubItems(j).BackColor = Color.White
                    ListView1.Items(i).SubItems(j).ForeColor = Color.Black
                Next

                i = i + 1

                ListView1.Items.Add(" ", i)
                ListView1.Items(i).ImageKey = ""
                ListView1.Items(i).Name = i.ToString

                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ' The visit count and first date are shown only when the count is non-zero.
                ' Otherwise only the label remains.
                If Val(TksDefData.TotalRaiten) <> 0 Then
                    ListView1.Items(i).SubItems.Add("※累計 " & TksDefData.FirstDate & "～" & TksDefData.TotalRaiten & "回来店")
                Else
                    ListView1.Items(i).SubItems.Add("※累計 ")
                End If

                ListView1.Items(i).SubItems.Add(" ")
                If Val(GetNumStr(TksDefData.TotalKingaku)) <> 0 Then
                    ListView1.Items(i).SubItems.Add(SetNumStringTxt(TksDefData.TotalKingaku))
                Else
                    ListView1.Items(i).SubItems.Add(" ")
                End If
                ListView1.Items(i).SubItems.Add(" ")

                ListView1.Items(i).SubItems.Add("-3")

                ListView1.Items(i).BackColor = Color.White
                ListView1.Items(i).ForeColor = Color.Black

                For j = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(i).SubItems(j).BackColor = Color.White
                    ListView1.Items(i).SubItems(j).ForeColor = Color.Black
                Next
                i = i + 1

                ListView1.Items.Add(" ", i)
                ListView1.Items(i).ImageKey = ""
                ListView1.Items(i).Name = i.ToString

                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add("※来店ペース")
                ListView1.Items(i).SubItems.Add(" ")
                If Val(GetNumStr(TksDefData.AveTime)) <> 0 Then
                    ' The visit pace is rounded to whole days and left blank when its value is
                    ' zero.
                    ListView1.Items(i).SubItems.Add(CInt(Val(GetNumStr(TksDefData.AveTime))).ToString & "日")
                Else
                    ListView1.Items(i).SubItems.Add(" ")
                End If
                ListView1.Items(i).SubItems.Add(" ")

                ListView1.Items(i).SubItems.Add("-4")

                ListView1.Items(i).BackColor = Color.White
                ListView1.Items(i).ForeColor = Color.Black

                For j = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(i).SubItems(j).BackColor = Color.White
                    ListView1.Items(i).SubItems(j).ForeColor = Color.Black
                Next


                i = i + 1

                ListView1.Items.Add(" ", i)
                ListView1.Items(i).ImageKey = ""
                ListView1.Items(i).Name = i.ToString

                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add("※次回来店予想日")
                ListView1.Items(i).SubItems.Add(" ")
                ' The predicted next date is shown as stored, with no check and no formatting.
                ListView1.Items(i).SubItems.Add(TksDefData.NextDate)
                ListView1.Items(i).SubItems.Add(" ")
                ListView1.Items(i).SubItems.Add("-5")

                ListView1.Items(i).BackColor = Color.White
                ListView1.Items(i).ForeColor = Color.Black

                For j = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(i).SubItems(j).BackColor = Color.White
                    ListView1.Items(i).SubItems(j).ForeColor = Color.Black
                Next
                i = i + 1


            Catch ex As Exception

            End Try
        End If


        ' The list is shown again only after all rows, colours and the selection are in place.
        ListView1.Visible = True

    End Sub

End Class
