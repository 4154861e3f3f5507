' Rebuilds the history list for the customer whose code is in TextBox(1). Sales slips (with their
' lines and first memo), reservations past a date cutoff and sent-mail records are read into the
' shared LV1Data buffer, each when its Cfg switch is 0. LV1DataSize counts the entries, and each
' entry carries a kind (0, 1, 2) and a SortIndex. The buffer is sorted with LV1DataSort and then
' turned into ListView1 items whose last column records the buffer position; the last item's image
' paths go to imgPath1-3, and the picture labels are resized when ImgMode is 1. When customer
' summary data is loaded, five summary rows marked -1 to -5 follow the history rows. A failure
' inside one section ends that section, and the later sections still run.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class Wnd_Tks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are written into LV1Data from index 0 upward, and LV1DataSize counts them; ListView1
    ''' item positions mirror that buffer, and the last column of each item keeps its buffer
    ''' position.
    ''' </summary>
    Private Sub LV1View()

        Dim AA As String
        Dim BB As String
        Dim CC As String
        Dim MailDate As String

        Dim cm As OleDbCommand
        Dim rd As OleDbDataReader
        Dim cm_sub As OleDbCommand
        Dim rd_sub As OleDbDataReader

        Dim w_td As Date
        Dim row As Integer
        Dim ix As Integer
        Dim w_d0 As String
        Dim w_d1 As String
        Dim w_d2 As String

        Dim idx As Integer
        Dim w_pn As String
        Dim w_mailsa As String
        Dim w_clave As String

        ' Holds the lines of one sales slip, indexes 0 to 1000; it is reset for every slip before
        ' that slip's lines are read.
        Dim w_Uridt(1000) As URIDENTYPE

        ' These are the last slip image paths found. They start as a single space, meaning no
        ' image, and carry over to later sales rows whose own slip folder has no images.
        w_d0 = " "
        w_d1 = " "
        w_d2 = " "


        ' The count restarts on every rebuild. The list is not repainted while rows are rebuilt.
        LV1DataSize = 0
        ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）

        '売上Main ================================================================================================
        If Cfg.TksWndLV1Uri = 0 Then
            Try
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM [Uri_Main] " & _
                "WHERE [TksCode]=? ORDER BY[Date],[Index]"
                cm.Parameters.AddWithValue("@TksCode", TextBox(1).Text)
                rd = cm.ExecuteReader

                Do While rd.Read

                    ' Reset for each slip so values from the previous slip's lines cannot leak
                    ' into this one.
                    For row = 0 To 1000
                        w_Uridt(row) = UriDInit()
                    Next

                    idx = 0
                    cm_sub = Db.CreateCommand
                    cm_sub.CommandText = "SELECT * FROM [Uri_Sub] " & _
                    "WHERE [Index]>=? " & _
                    "AND [Index]<=? " & _
                    "ORDER BY [Index]"
                    ' Sub and memo rows are keyed as the slip Index followed by eight digits. For
                    ' an Index X, the string range X00000000 to X99999999 picks every such row of
                    ' that slip.
                    cm_sub.Parameters.AddWithValue("@IndexFrom", SRtrim(rd.Item("Index")) & "00000000")
                    cm_sub.Parameters.AddWithValue("@IndexTo", SRtrim(rd.Item("Index")) & "99999999")

                    ' idx ends as the number of lines read, which bounds the loop below.
                    rd_sub = cm_sub.ExecuteReader
                    Do While rd_sub.Read
                        Call UriDRead(w_Uridt(idx), rd_sub)
                        idx = idx + 1
                    Loop
                    rd_sub.Close()

                    For row = 0 To idx - 1

                        ' Each line becomes one buffer entry of kind 0. The slip-level fields
                        ' (number, date, times, staff) are copied onto every line, and the display
                        ' step shows them only on the first.
                        With LV1Data(LV1DataSize)
                            .Kubun = 0 'ﾒｲﾝ区分
                            .IndexCode = SRtrim(rd.Item("Index"))

                            .DenNum = SRtrim(rd.Item("Code"))

                            .Date1 = SRtrim(rd.Item("Date"))
                            ' The start time is shown as h:m when either part exists; otherwise it
                            ' is a single space, which the display step still appends after the
                            ' date because its length is 1.
                            If SRtrim(rd.Item("WorkTime1_h")).Length > 0 Or SRtrim(rd.Item("WorkTime1_m")).Length > 0 Then
                                .Time1 = SRtrim(rd.Item("WorkTime1_h")) & ":" & SRtrim(rd.Item("WorkTime1_m"))
                            Else
                                .Time1 = " "
                            End If

                            .WorkTime = GetHHMM(SRtrim(rd.Item("WorkTime")))
                            .TksCode = SRtrim(rd.Item("TksCode"))
                            .StaffCode = SRtrim(rd.Item("StaffCode"))
                            .HelpStaff = SRtrim(rd.Item("HelpStaff"))

                            .ItemName = SRtrim(w_Uridt(row).ItemName)
                            ' A quantity that evaluates to zero, including an empty or non-numeric
                            ' one, is shown blank.
                            If Val(SRtrim(w_Uridt(row).Suryo)) = 0 Then
                                .Suryo = " "
                            Else
                                .Suryo = SRtrim(w_Uridt(row).Suryo)
                            End If
                            ' The slip total goes on the last line only, so a three-line slip
                            ' shows its amount on the entry with row = 2.
                            If row = idx - 1 Then
                                .Kingaku = SetNumStringTxt(SRtrim(rd.Item("Total")))
                            Else
                                .Kingaku = " "
                            End If

                            .SortIndex = SRtrim(rd.Item("Date")) & "0" & .IndexCode & row.ToString("00000000")

                            ' Defaults to the paths remembered from an earlier slip; they are
                            ' replaced below when this slip has its own images.
                            .Img1 = w_d0
                            .Img2 = w_d1
                            .Img3 = w_d2

                            ' Slip images live under DataPath\SCanData\U, then the first four
                            ' characters of Index, then Index itself. An Index shorter than four
                            ' characters throws here, and the Catch ends the sales section with
                            ' the rows built so far.
                            AA = Cfg.DataPath & "SCanData\U" & _
                            SRtrim(rd.Item("Index")).Substring(0, 4) & _
                            "\" & SRtrim(rd.Item("Index")) & _
                            "\DefImg1.jpg"
                            BB = Cfg.DataPath & "SCanData\U" & _
                            SRtrim(rd.Item("Index")).Substring(0, 4) & _
                            "\" & SRtrim(rd.Item("Index")) & _
                            "\DefImg2.jpg"
                            CC = Cfg.DataPath & "SCanData\U" & _
                            SRtrim(rd.Item("Index")).Substring(0, 4) & _
                            "\" & SRtrim(rd.Item("Index")) & _
                            "\DefImg3.jpg"

                            ' If any of the three files is found, all three paths are taken,
                            ' including ones that do not exist, and remembered for the slips that
                            ' follow.
                            If LenDir(AA) Or LenDir(BB) Or LenDir(CC) Then
                                .Img1 = AA
                                .Img2 = BB
                                .Img3 = CC
                                w_d0 = AA
                                w_d1 = BB
                                w_d2 = CC
                            End If

                            .Bikou = " "
                            ' Only the first line of a slip gets a memo: the first non-empty Str
                            ' among the slip's Uri_Memo rows in key order. Other lines keep a
                            ' space.
                            If row = 0 Then

                                cm_sub = Db.CreateCommand
                                cm_sub.CommandText = "SELECT * FROM [Uri_Memo] " & _
                                "WHERE [Index]>=? " & _
                                "AND [Index]<=? " & _
                                "ORDER BY [Index]"
                                cm_sub.Parameters.AddWithValue("@IndexFrom", SRtrim(rd.Item("Index")) & "00000000")
                                cm_sub.Parameters.AddWithValue("@IndexTo", SRtrim(rd.Item("Index")) & "99999999")

                                rd_sub = cm_sub.ExecuteReader
                                Do While rd_sub.Read
                                    If SRtrim(rd_sub.Item("Str")).Length > 0 Then
                                        .Bikou = SRtrim(rd_sub.Item("Str"))
                                        Exit Do
                                    End If
                                Loop
                                rd_sub.Close()

                            End If

                        End With
                        ' An entry is counted only once it is fully filled; an exception inside
                        ' the With leaves the count at the last finished entry.
                        LV1DataSize = LV1DataSize + 1
                    Next
                Loop
                rd.Close()
            Catch ex As Exception
            End Try
        End If

        '予約表示 ================================================================================================
        If Cfg.TksWndLV1Rev = 0 Then
            Try
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM [Reserve] " & _
                "WHERE [TksCode]=? ORDER BY [Date],[Time],[StaffCode]"
                cm.Parameters.AddWithValue("@TksCode", TextBox(1).Text)
                rd = cm.ExecuteReader

                Do While rd.Read

                    ix = 0
                    ' w_clave is a String here; Option Strict Off lets the Val result be stored as
                    ' text and turned back into a number for AddDays below.
                    w_clave = Val(SystemValueGet("予約表示来店"))
                    ' If the last visit date parses, it is shifted by that many days and written
                    ' as yyyy/MM/dd. If it does not parse, w_pn stays as returned and is compared
                    ' below only if IsDate accepts it.
                    w_pn = Tks_GetLastDate(SRtrim(rd.Item("TksCode")))
                    If Date.TryParse(w_pn, w_td) Then
                        w_pn = w_td.AddDays(w_clave).ToString("yyyy/MM/dd")
                    End If

                    MailDate = SRtrim(rd.Item("Date"))
                    If IsDate(w_pn) = True Then
                        ' The comparison is on strings, so it follows date order only when both
                        ' sides use the same zero-padded yyyy/MM/dd form. For example, with a
                        ' shift of 0, a reservation on the last visit date is hidden and one a day
                        ' later is shown.
                        If w_pn >= MailDate Then ix = -1
                    End If

                    If ix = 0 Then

                        With LV1Data(LV1DataSize)
                            .Kubun = 1 '予約区分
                            .IndexCode = SRtrim(rd.Item("Index"))

                            .DenNum = " "

                            .Date1 = MailDate
                            .Time1 = SRtrim(rd.Item("Time"))
                            .WorkTime = " "
                            .TksCode = SRtrim(rd.Item("TksCode"))
                            .StaffCode = SRtrim(rd.Item("StaffCode"))
                            .HelpStaff = " "

                            ' The item text joins the reservation date, its start time and, after
                            ' a wave dash, the WorkTime column.
                            .ItemName = "予約 " & MailDate & " " & _
                            SRtrim(rd.Item("Time")) & "～" & SRtrim(rd.Item("WorkTime"))
                            .Suryo = " "
                            .Kingaku = " "
                            .Bikou = " "

                            ' Kind digit 1 places reservations after sales rows with the same date
                            ' string; the item text then orders reservations on the same date.
                            .SortIndex = MailDate & "1" & .ItemName

                        End With
                        LV1DataSize = LV1DataSize + 1
                    End If

                Loop
                rd.Close()
            Catch ex As Exception

            End Try
        End If

        ' Mail section: one row is made per SendMail record whose Code equals the customer code.
        If Cfg.TksWndLV1Mail = 0 Then
            Try
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM [SendMail] " & _
                    "WHERE [Code]=?"
                cm.Parameters.AddWithValue("@Code", TextBox(1).Text)
                rd = cm.ExecuteReader

                Do While rd.Read
                    With LV1Data(LV1DataSize)
                        .Kubun = 2  '=メール履歴
                        .IndexCode = SRtrim(rd.Item("Index"))
                        .DenNum = " "
                        ' Date and time come from the record's Index: characters 1-8 become
                        ' yyyy/MM/dd and characters 9-12 become hh:mm. An Index shorter than
                        ' twelve characters throws, and the Catch ends this section.
                        .Date1 = .IndexCode.Substring(0, 4) & "/" & .IndexCode.Substring(4, 2) & "/" & .IndexCode.Substring(6, 2)
                        .Time1 = .IndexCode.Substring(8, 2) & ":" & .IndexCode.Substring(10, 2)
                        .WorkTime = " "
                        .TksCode = SRtrim(rd.Item("Code"))
                        .StaffCode = " "
                        .HelpStaff = " "

                        .ItemName = "ﾒｰﾙ送信 "
                        ' Flag 1 selects the PC-mail label; any other value, including empty,
                        ' selects the mobile-mail label.
                        Select Case Val(SRtrim(rd.Item("Flag")))
                            Case 1
                                .ItemName = .ItemName & "PCﾒｰﾙ "
                            Case Else
                                .ItemName = .ItemName & "携帯ﾒｰﾙ "
                        End Select

                        ' Status 1 marks the mail as still sending. Otherwise, Result 1 adds a
                        ' space and any other Result adds the NG marker.
                        Select Case Val(SRtrim(rd.Item("Status")))
                            Case 1
                                .ItemName = .ItemName & "送信中 "
                            Case Else
                                Select Case Val(SRtrim(rd.Item("Result")))
                                    Case 1
                                        .ItemName = .ItemName & " "
                                    Case Else
                                        .ItemName = .ItemName & "【ＮＧ】"
                                End Select
                        End Select

                        ' The item text ends with the subject, passed through MailSaShikomi
                        ' together with the customer code.
                        .ItemName = .ItemName & MailSaShikomi(SRtrim(rd.Item("Subject")), .TksCode)
                        .Suryo = " "
                        .Kingaku = " "
                        .Bikou = " "

                        ' Kind digit 2 places mail after sales and reservations with the same date
                        ' string; mail on the same date is then ordered by time.
                        .SortIndex = .Date1 & "2" & .Time1 & .ItemName
                    End With
                    LV1DataSize = LV1DataSize + 1
                Loop
                rd.Close()
            Catch ex As Exception
                ' This section also closes its reader on failure before the display step runs.
                If rd IsNot Nothing Then rd.Close()
            End Try
        End If

        ' Sorting is skipped for zero or one entry; otherwise the range passed is 0 to the last
        ' used index.
        If LV1DataSize > 1 Then Call LV1DataSort(0, LV1DataSize - 1)

        ' Items are re-added in buffer order after Clear, so item index equals buffer index row,
        ' which the Items(row) accesses below depend on.
        ListView1.Items.Clear()

        ' Reset so a failed or empty list keeps no image paths from the previous build.
        imgPath1 = " "
        imgPath2 = " "
        imgPath3 = " "
        Try

            ' w_pn now holds the group key (two-digit kind plus Index) of the last sales row whose
            ' slip columns were filled.
            w_pn = " "
            For row = 0 To LV1DataSize - 1

                With LV1Data(row)
                    ' For example, kind 0 with Index X gives 00X.
                    w_mailsa = .Kubun.ToString("00") & .IndexCode
                    Select Case .Kubun
                        Case 0
                            ' Each item gets ten cells: text, slip number, date/time, work time,
                            ' staff, item, quantity, amount, memo and buffer position. The colour
                            ' loops below need the column count not to exceed ten.
                            ListView1.Items.Add(" ", row)
                            ListView1.Items(row).ImageKey = ""
                            ListView1.Items(row).Name = (row).ToString
                            ' The first line of a slip gets the slip columns. Later lines of the
                            ' same slip, kept next to it by the sort key, get four blanks instead.
                            If w_pn <> w_mailsa Then
                                ListView1.Items(row).SubItems.Add(.DenNum)

                                w_clave = RightStr(.Date1, 8)
                                ' In work-time mode 2, the start time is not added to the date and
                                ' the work-time column is left blank.
                                Select Case Cfg.UriWorkTimeMode
                                    Case 2
                                    Case Else
                                        If .Time1.Length > 0 Then w_clave = w_clave & " " & .Time1
                                End Select
                                ListView1.Items(row).SubItems.Add(w_clave)

                                Select Case Cfg.UriWorkTimeMode
                                    Case 2
                                        ListView1.Items(row).SubItems.Add(" ")
                                    Case Else
                                        If Val(GetNumStr(.WorkTime)) = 0 Then
                                            ListView1.Items(row).SubItems.Add(" ")
                                        Else
                                            ListView1.Items(row).SubItems.Add(.WorkTime)
                                        End If
                                End Select

                                ' The staff name, with the helper in parentheses, is converted to
                                ' half-width characters by StrConv Narrow.
                                w_clave = Staff_GetName(.StaffCode)
                                If .HelpStaff.Length > 0 Then w_clave = w_clave & "(" & .HelpStaff & ")"
                                ListView1.Items(row).SubItems.Add(StrConv(w_clave, VbStrConv.Narrow))

                                w_pn = w_mailsa
                            Else
                                ListView1.Items(row).SubItems.Add(" ")
                                ListView1.Items(row).SubItems.Add(" ")
                                ListView1.Items(row).SubItems.Add(" ")
                                ListView1.Items(row).SubItems.Add(" ")
                            End If
                            ListView1.Items(row).SubItems.Add(StrConv(.ItemName, VbStrConv.Narrow))
                            ListView1.Items(row).SubItems.Add(.Suryo)
                            ListView1.Items(row).SubItems.Add(.Kingaku)
                            ListView1.Items(row).SubItems.Add(.Bikou)
                            ListView1.Items(row).SubItems.Add(row.ToString)

                            ListView1.Items(row).BackColor = Color.White
                            ListView1.Items(row).ForeColor = Color.Black
                            ' Column 0 takes the item's own colours and the loop colours the rest;
                            ' sub-item colours only show when the item's UseItemStyleForSubItems
                            ' is False.
                            For idx = 1 To ListView1.Columns.Count - 1
                                ListView1.Items(row).SubItems(idx).BackColor = Color.White
                                ListView1.Items(row).SubItems(idx).ForeColor = Color.Black
                            Next

                        Case 1 '予約
                            ' Reservations show no slip number, work time or amounts; green on
                            ' honeydew sets them apart.
                            ListView1.Items.Add("予約", row)
                            ListView1.Items(row).ImageKey = ""
                            ListView1.Items(row).Name = (row).ToString
                            ListView1.Items(row).SubItems.Add(" ")

                            w_clave = RightStr(.Date1, 8)
                            If .Time1.Length > 0 Then w_clave = w_clave & " " & .Time1
                            ListView1.Items(row).SubItems.Add(w_clave)

                            ListView1.Items(row).SubItems.Add(" ")
                            w_clave = Staff_GetName(.StaffCode)
                            ListView1.Items(row).SubItems.Add(StrConv(w_clave, VbStrConv.Narrow))
                            ListView1.Items(row).SubItems.Add(.ItemName)
                            ListView1.Items(row).SubItems.Add(" ")
                            ListView1.Items(row).SubItems.Add(" ")
                            ListView1.Items(row).SubItems.Add(" ")
                            ListView1.Items(row).SubItems.Add(row.ToString)

                            ListView1.Items(row).BackColor = Color.Honeydew
                            ListView1.Items(row).ForeColor = Color.Green
                            For idx = 1 To ListView1.Columns.Count - 1
                                ListView1.Items(row).SubItems(idx).BackColor = Color.Honeydew
                                ListView1.Items(row).SubItems(idx).ForeColor = Color.Green
                            Next

                        Case 2 'メール＆ハガキ

                            ' Mail rows show only date/time and item text, in dark grey on white
                            ' smoke.
                            ListView1.Items.Add("MAIL", row)
                            ListView1.Items(row).ImageKey = ""
                            ListView1.Items(row).Name = (row).ToString
                            ListView1.Items(row).SubItems.Add(" ")
                            w_clave = RightStr(.Date1, 8)
                            If .Time1.Length > 0 Then w_clave = w_clave & " " & .Time1
                            ListView1.Items(row).SubItems.Add(w_clave)
                            ListView1.Items(row).SubItems.Add(" ")
                            ListView1.Items(row).SubItems.Add(" ")
                            ListView1.Items(row).SubItems.Add(StrConv(.ItemName, VbStrConv.Narrow))
                            ListView1.Items(row).SubItems.Add(" ")
                            ListView1.Items(row).SubItems.Add(" ")
                            ListView1.Items(row).SubItems.Add(" ")
                            ListView1.Items(row).SubItems.Add(row.ToString)
                            ListView1.Items(row).BackColor = Color.WhiteSmoke
                            ListView1.Items(row).ForeColor = Color.DarkGray
                            For idx = 1 To ListView1.Columns.Count - 1
                                ListView1.Items(row).SubItems(idx).BackColor = Color.WhiteSmoke
                                ListView1.Items(row).SubItems(idx).ForeColor = Color.DarkGray
                            Next

                    End Select

                    ' The last item is selected and scrolled into view, and its image paths become
                    ' the ones the labels display.
                    If row = LV1DataSize - 1 Then
                        ListView1.Items(row).Selected = True
                        ListView1.Items(row).EnsureVisible()
                        imgPath1 = LV1Data(row).Img1
                        imgPath2 = LV1Data(row).Img2
                        imgPath3 = LV1Data(row).Img3
                    End If
                End With
            Next
        Catch ex As Exception
        End Try

        ' Image mode 1 fits three square labels side by side from x = 868 with 2-pixel gaps. For
        ' example, a form width of 1100 gives (228 / 3) - 7 = 69, so each label is 69×69 with its
        ' bottom at 382 and left edges at 868, 939 and 1010.
        If ImgMode = 1 Then
            Try
                Lb3.Visible = False
                ' The division yields a Double; assigning it to an Integer rounds it under Option
                ' Strict Off, so Fix below leaves the value unchanged.
                ix = ((Me.Width - 872) / 3) - 7
                idx = Fix(ix)
                Lb1.Size = New System.Drawing.Size(idx, idx)
                Lb2.Size = New System.Drawing.Size(idx, idx)
                Lb3.Size = New System.Drawing.Size(idx, idx)

                Lb1.Top = 382 - idx
                Lb2.Top = Lb1.Top
                Lb3.Top = Lb1.Top

                Lb1.Left = 868
                Lb2.Left = Lb1.Left + idx + 2
                Lb3.Left = Lb2.Left + idx + 2

                ' Invalidate makes each label redraw at its new size.
                Lb1.Invalidate()
                Lb2.Invalidate()
                Lb3.Invalidate()
                Lb1.Visible = True
                Lb2.Visible = True
                Lb3.Visible = True


            Catch ex As Exception

            End Try
        End If


        ' Summary rows are added only when customer summary data is loaded. They start at item
        ' index LV1DataSize, which assumes the display loop added exactly that many items.
        If IsNothing(TksDefData.AveWorkTime) = False Then
            Try
                ' First comes a blank separator row, marked -1 in the position column.
                row = LV1DataSize

                ListView1.Items.Add(" ", row)
                ListView1.Items(row).ImageKey = ""
                ListView1.Items(row).Name = (row).ToString
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add("-1")

                ListView1.Items(row).BackColor = Color.White
                ListView1.Items(row).ForeColor = Color.Black
                For idx = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(row).SubItems(idx).BackColor = Color.White
                    ListView1.Items(row).SubItems(idx).ForeColor = Color.Black
                Next

                ' Average row: the work time goes in the work-time column (blank in mode 2) and
                ' the average unit price, after ＠, in the amount column. Zero or non-numeric
                ' averages stay blank.
                row = row + 1
                ListView1.Items.Add(" ", row)
                ListView1.Items(row).ImageKey = ""
                ListView1.Items(row).Name = (row).ToString
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")

                Select Case Cfg.UriWorkTimeMode
                    Case 2
                        ListView1.Items(row).SubItems.Add(" ")
                    Case Else
                        If Val(GetNumStr(TksDefData.AveWorkTime)) <> 0 Then
                            ' The numeric part is rounded to a whole number before formatting; for
                            ' example, 45.6 becomes 46.
                            ListView1.Items(row).SubItems.Add(GetHHMM(CInt(Val(GetNumStr(TksDefData.AveWorkTime))).ToString))
                        Else
                            ListView1.Items(row).SubItems.Add(" ")
                        End If
                End Select


                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add("※平均")
                ListView1.Items(row).SubItems.Add(" ")
                If Val(GetNumStr(TksDefData.AveTanka)) <> 0 Then
                    ListView1.Items(row).SubItems.Add("＠" & SetNumStringTxt(CInt(Val(GetNumStr(TksDefData.AveTanka))).ToString))
                Else
                    ListView1.Items(row).SubItems.Add(" ")
                End If

                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add("-2")

                ListView1.Items(row).BackColor = Color.White
                ListView1.Items(row).ForeColor = Color.Black
                For idx = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(row).SubItems(idx).BackColor = Color.White
                    ListView1.Items(row).SubItems(idx).ForeColor = Color.Black
                Next


                ' Cumulative row: the first visit date and the visit count go in the item column,
                ' and the total amount goes in the amount column.
                row = row + 1
                ListView1.Items.Add(" ", row)
                ListView1.Items(row).ImageKey = ""
                ListView1.Items(row).Name = (row).ToString
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                If Val(TksDefData.TotalRaiten) <> 0 Then
                    ListView1.Items(row).SubItems.Add("※累計 " & _
                        TksDefData.FirstDate & "～" & TksDefData.TotalRaiten & "回来店")
                Else
                    ListView1.Items(row).SubItems.Add("※累計 ")
                End If

                ListView1.Items(row).SubItems.Add(" ")
                If Val(GetNumStr(TksDefData.TotalKingaku)) <> 0 Then
                    ListView1.Items(row).SubItems.Add(SetNumStringTxt(TksDefData.TotalKingaku))
                Else
                    ListView1.Items(row).SubItems.Add(" ")
                End If

                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add("-3")

                ListView1.Items(row).BackColor = Color.White
                ListView1.Items(row).ForeColor = Color.Black
                For idx = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(row).SubItems(idx).BackColor = Color.White
                    ListView1.Items(row).SubItems(idx).ForeColor = Color.Black
                Next

                ' Visit-pace row: the average interval is rounded to whole days and shown in the
                ' amount column.
                row = row + 1
                ListView1.Items.Add(" ", row)
                ListView1.Items(row).ImageKey = ""
                ListView1.Items(row).Name = (row).ToString
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add("※来店ペース")

                ListView1.Items(row).SubItems.Add(" ")
                If Val(GetNumStr(TksDefData.AveTime)) <> 0 Then
                    ListView1.Items(row).SubItems.Add( _
                        CInt(Val(GetNumStr(TksDefData.AveTime))).ToString & "日")
                Else
                    ListView1.Items(row).SubItems.Add(" ")
                End If

                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add("-4")

                ListView1.Items(row).BackColor = Color.White
                ListView1.Items(row).ForeColor = Color.Black
                For idx = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(row).SubItems(idx).BackColor = Color.White
                    ListView1.Items(row).SubItems(idx).ForeColor = Color.Black
                Next

                ' Next-expected-visit row: NextDate is shown as stored, with no zero check.
                row = row + 1
                ListView1.Items.Add(" ", row)
                ListView1.Items(row).ImageKey = ""
                ListView1.Items(row).Name = (row).ToString
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add("※次回来店予想日")
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add( _
                        TksDefData.NextDate)
                ListView1.Items(row).SubItems.Add(" ")
                ListView1.Items(row).SubItems.Add("-5")

                ListView1.Items(row).BackColor = Color.White
                ListView1.Items(row).ForeColor = Color.Black
                For idx = 1 To ListView1.Columns.Count - 1
                    ListView1.Items(row).SubItems(idx).BackColor = Color.White
                    ListView1.Items(row).SubItems(idx).ForeColor = Color.Black
                Next
                row = row + 1

            Catch ex As Exception
            End Try
        End If

        ' Repainted again even when a section failed, so the list is never left frozen.
        ListView1.EndUpdate()

    End Sub

End Class
