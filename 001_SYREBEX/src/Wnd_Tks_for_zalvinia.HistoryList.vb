' Builds the customer history list shown in ListView1 for the customer code typed in TextBox(1),
' merging three sources into the shared LV1Data array: sales slips with their item lines (Kubun
' 0), upcoming reservations (Kubun 1) and sent mails (Kubun 2). Each source is loaded only when
' its Cfg switch is 0, and LV1DataSize counts the rows filled so far. Once all rows are gathered
' they are sorted, then copied into the list one item per row, with each item's last column
' holding its LV1Data position. The last data row is selected and its four scan image paths become
' the current imgPath1-4. When ImgMode is 1, the four thumbnail labels are laid out, and when
' customer statistics exist in TksDefData, five summary rows are appended after the data rows.
Imports System.Data.OleDb

Partial Public Class Wnd_Tks_for_zalvinia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds LV1Data and ListView1 from scratch, reading the database and the file system. Each
    ''' source section has its own Try with an empty or minimal Catch, so a failure ends only that
    ''' section; rows already added stay in LV1Data, and the later sections still run.
    ''' </summary>
    Private Sub LV1View()

        Dim Img1 As String
        Dim Img2 As String
        Dim Img3 As String
        Dim Img4 As String

        Dim MyDb As OleDbCommand
        Dim MyRd1 As OleDbDataReader
        Dim MyRd2 As OleDbDataReader
        Dim wDate As Date
        Dim Cnt1 As Integer
        Dim Cnt2 As Integer
        Dim Cnt4 As Integer
        Dim Tmp1 As String
        Dim Tmp2 As String
        Dim Tmp3 As String
        Dim Wk1 As Integer
        Dim Wk2 As Integer

        ' Image paths of the most recent slip whose scan folder held at least one image. Slip rows
        ' without their own images inherit these, so the picture shown for a row is the latest
        ' scan found up to that slip in Date, Index order.
        Dim SaveImg1 As String
        Dim SaveImg2 As String
        Dim SaveImg3 As String
        Dim SaveImg4 As String

        ' Holds the item lines of one slip; its 1001 entries are reset for every slip before its
        ' lines are read.
        Dim MyUriData(1000) As URIDENTYPE

        SaveImg1 = " "
        SaveImg2 = " "
        SaveImg3 = " "
        SaveImg4 = " "
        ' LV1Data is filled from position 0 on every call, so entries past the new LV1DataSize are
        ' stale data from earlier calls and must not be read.
        LV1DataSize = 0
        ' Hidden while the rows are rebuilt and shown again at the end of the method.
        ListView1.Visible = False

        If Cfg.TksWndLV1Uri = 0 Then

            Try

                MyDb = Db.CreateCommand

                ' Slips come in date order and, within a date, in Index order; that order drives
                ' the carrying forward of image paths in SaveImg1-4.
                MyDb.CommandText = _
                    "SELECT * FROM [Uri_Main] WHERE [TksCode]=?" _
                    & " ORDER BY[Date],[Index]"
                MyDb.Parameters.AddWithValue("@TksCode", TextBox(1).Text)
                MyRd1 = MyDb.ExecuteReader

                ' Each slip produces one list row per item line. A slip with no Uri_Sub lines
                ' produces no row at all, not even for its header, total or memo.
                Do While MyRd1.Read() = True

                    For Cnt1 = 0 To 1000
                        MyUriData(Cnt1) = UriDInit()
                    Next Cnt1

                    Cnt4 = 0

                    MyDb = Db.CreateCommand
                    MyDb.CommandText = _
                        "SELECT * FROM [Uri_Sub] WHERE [Index]>=?" _
                        & " AND [Index]<=?" _
                        & " ORDER BY [Index]"
                    ' Item lines are keyed by the slip Index followed by an eight-digit line
                    ' number, so this string range selects exactly the lines of this slip. For
                    ' example, Index 'X' matches every key from 'X00000000' to 'X99999999',
                    ' assuming the keys are compared as strings of that form.
                    MyDb.Parameters.AddWithValue("@IndexFrom", SRtrim(MyRd1.Item("Index")) & "00000000")
                    MyDb.Parameters.AddWithValue("@IndexTo", SRtrim(MyRd1.Item("Index")) & "99999999")
                    MyRd2 = MyDb.ExecuteReader

                    ' Cnt4 ends as the number of item lines read, and the loop below emits that
                    ' many rows.
                    Do While MyRd2.Read() = True
                        UriDRead(MyUriData(Cnt4), MyRd2)
                        Cnt4 = Cnt4 + 1
                    Loop

                    MyRd2.Close()

                    ' Every row of the slip repeats the slip header fields, so later steps can
                    ' group the rows by Kubun and IndexCode.
                    For Cnt1 = 0 To Cnt4 - 1

                        With LV1Data(LV1DataSize)
                            .Kubun = 0
                            .IndexCode = SRtrim(MyRd1.Item("Index"))

                            .DenNum = SRtrim(MyRd1.Item("Code"))

                            .Date1 = SRtrim(MyRd1.Item("Date"))

                            ' The start time is shown as h:m only when either part is present;
                            ' otherwise a single space marks it empty.
                            If SRtrim(MyRd1.Item("WorkTime1_h")).Length > 0 _
                                Or SRtrim(MyRd1.Item("WorkTime1_m")).Length > 0 Then
                                .Time1 = SRtrim(MyRd1.Item("WorkTime1_h")) _
                                        & ":" & SRtrim(MyRd1.Item("WorkTime1_m"))
                            Else
                                .Time1 = " "
                            End If

                            ' WorkTime is stored as a raw value and formatted for display by
                            ' GetHHMM.
                            .WorkTime = GetHHMM(SRtrim(MyRd1.Item("WorkTime")))

                            .TksCode = SRtrim(MyRd1.Item("TksCode"))

                            .StaffCode = SRtrim(MyRd1.Item("StaffCode"))

                            .HelpStaff = SRtrim(MyRd1.Item("HelpStaff"))

                            .ItemName = SRtrim(MyUriData(Cnt1).ItemName)

                            ' A zero or non-numeric quantity shows blank instead of 0.
                            If Val(SRtrim(MyUriData(Cnt1).Suryo)) = 0 Then
                                .Suryo = " "
                            Else
                                .Suryo = SRtrim(MyUriData(Cnt1).Suryo)
                            End If
                            ' The slip total is placed only on the slip's last line, so summing
                            ' the amount column counts each slip once.
                            If Cnt1 = Cnt4 - 1 Then
                                .Kingaku = SetNumStringTxt(SRtrim(MyRd1.Item("Total")))
                            Else
                                .Kingaku = " "
                            End If

                            ' The sort key starts with the date and then a kind digit (0 for
                            ' slips, 1 for reservations, 2 for mails), so on the same date string
                            ' slips come before reservations and mails. The slip Index and the
                            ' line number padded to eight digits, for example 00000003 for the
                            ' fourth line, keep the lines of one slip in order.
                            .SortIndex = SRtrim(MyRd1.Item("Date")) _
                                             & "0" _
                                             & .IndexCode _
                                             & Cnt1.ToString("00000000")
                            ' The row first takes the carried-forward paths and keeps them when
                            ' this slip has no scans of its own.
                            .Img1 = SaveImg1
                            .Img2 = SaveImg2
                            .Img3 = SaveImg3
                            .Img4 = SaveImg4

                            ' Scan images live under DataPath\SCanData\U followed by the first
                            ' four characters of the Index, then a folder named by the full Index.
                            ' The folder holds up to four fixed-name files. The Substring call
                            ' requires an Index of at least four characters.
                            Img1 = Cfg.DataPath & _
                                    "SCanData\" & _
                                    "U" & _
                                    SRtrim(MyRd1.Item("Index")).Substring(0, 4) & _
                                    "\" & _
                                    SRtrim(MyRd1.Item("Index")) & _
                                    "\" & _
                                    "defImgtss1.jpg"

                            Img2 = Cfg.DataPath & _
                                    "SCanData\" & _
                                    "U" & _
                                    SRtrim(MyRd1.Item("Index")).Substring(0, 4) & _
                                    "\" & _
                                    SRtrim(MyRd1.Item("Index")) & _
                                    "\" & _
                                    "defImgtss2.jpg"

                            Img3 = Cfg.DataPath & _
                                    "SCanData\" & _
                                    "U" & _
                                    SRtrim(MyRd1.Item("Index")).Substring(0, 4) & _
                                    "\" & _
                                    SRtrim(MyRd1.Item("Index")) & _
                                    "\" & _
                                    "defImgtss3.jpg"

                            Img4 = Cfg.DataPath & _
                                    "SCanData\" & _
                                    "U" & _
                                    SRtrim(MyRd1.Item("Index")).Substring(0, 4) & _
                                    "\" & _
                                    SRtrim(MyRd1.Item("Index")) & _
                                    "\" & _
                                    "defImgtss4.jpg"

                            ' If even one of the four files exists, all four paths are taken,
                            ' including any missing ones, and they become the new carried-forward
                            ' set for later slips.
                            If LenDir(Img1) = True Or _
                                LenDir(Img2) = True Or _
                                LenDir(Img3) = True Or _
                                LenDir(Img4) = True Then

                                .Img1 = Img1
                                .Img2 = Img2
                                .Img3 = Img3
                                .Img4 = Img4

                                SaveImg1 = Img1
                                SaveImg2 = Img2
                                SaveImg3 = Img3
                                SaveImg4 = Img4

                            End If

                            .Bikou = " "
                            ' The memo is looked up once per slip and stored only on its first
                            ' line, using the same Index-plus-eight-digit key range as the item
                            ' lines.
                            If Cnt1 = 0 Then

                                MyDb = Db.CreateCommand
                                MyDb.CommandText = _
                                    "SELECT * FROM [Uri_Memo] WHERE [Index]>=?" _
                                    & " AND [Index]<=?" _
                                    & " ORDER BY [Index]"
                                MyDb.Parameters.AddWithValue("@IndexFrom", SRtrim(MyRd1.Item("Index")) & "00000000")
                                MyDb.Parameters.AddWithValue("@IndexTo", SRtrim(MyRd1.Item("Index")) & "99999999")

                                MyRd2 = MyDb.ExecuteReader
                                ' Only the first non-empty memo line in key order is kept;
                                ' remaining lines are not read.
                                Do While MyRd2.Read = True
                                    If SRtrim(MyRd2.Item("Str")).Length > 0 Then
                                        .Bikou = SRtrim(MyRd2.Item("Str"))
                                        Exit Do
                                    End If
                                Loop
                                MyRd2.Close()
                            End If

                        End With

                        LV1DataSize = LV1DataSize + 1

                    Next Cnt1

                Loop
                MyRd1.Close()

            Catch EX As System.Exception

            End Try

        End If

        ' Reservations for the same customer code, read in date, time and staff order.
        If Cfg.TksWndLV1Rev = 0 Then
            Try
                MyDb = Db.CreateCommand
                MyDb.CommandText = "SELECT * FROM [Reserve]" _
                                    & " WHERE [TksCode]=?" _
                                    & " ORDER BY [Date],[Time],[StaffCode]"
                MyDb.Parameters.AddWithValue("@TksCode", TextBox(1).Text)
                MyRd1 = MyDb.ExecuteReader
                Do While MyRd1.Read() = True
                    Cnt4 = 0

                    ' The system setting is the number of days after the last visit during which
                    ' reservations stay hidden. Tmp1 is a String, so the number is converted back
                    ' to a Double when it is passed to AddDays.
                    Tmp1 = Val(SystemValueGet("予約表示来店"))
                    Tmp2 = Tks_GetLastDate(SRtrim(MyRd1.Item("TksCode")))

                    ' When the last visit date parses, it is replaced by last visit plus the
                    ' setting, formatted as yyyy/MM/dd. For example, with a setting of 3,
                    ' reservations dated up to three days after the last visit are hidden.
                    If Date.TryParse(Tmp2, wDate) = True Then
                        Tmp2 = wDate.AddDays(Tmp1).ToString("yyyy/MM/dd")
                    End If

                    Tmp3 = SRtrim(MyRd1.Item("Date"))

                    ' The cutoff is compared as a string, so the ordering holds only when the
                    ' Reserve Date uses the same zero-padded yyyy/MM/dd form. If the cutoff is not
                    ' a date, every reservation is shown.
                    If IsDate(Tmp2) = True Then
                        If Tmp2 >= Tmp3 Then Cnt4 = -1
                    End If

                    ' Cnt4 is used here only as a show or skip flag: 0 adds the row and -1 skips
                    ' it.
                    If Cnt4 = 0 Then
                        With LV1Data(LV1DataSize)

                            .Kubun = 1
                            .IndexCode = SRtrim(MyRd1.Item("Index"))
                            .DenNum = " "
                            .Date1 = Tmp3
                            .Time1 = SRtrim(MyRd1.Item("Time"))
                            .WorkTime = " "
                            .TksCode = SRtrim(MyRd1.Item("TksCode"))
                            .StaffCode = SRtrim(MyRd1.Item("StaffCode"))
                            .HelpStaff = " "
                            ' The item column describes the reservation as a date, start time and
                            ' the WorkTime field joined with a wave dash.
                            .ItemName = "予約 " _
                                         & Tmp3 _
                                         & " " _
                                         & SRtrim(MyRd1.Item("Time")) _
                                         & "～" _
                                         & SRtrim(MyRd1.Item("WorkTime"))
                            .Suryo = " "
                            .Kingaku = " "
                            .Bikou = " "

                            ' Kind digit 1 sorts reservations after the same date's slips and
                            ' before its mails, and the item text breaks ties.
                            .SortIndex = Tmp3 & "1" & .ItemName

                        End With

                        LV1DataSize = LV1DataSize + 1

                    End If

                Loop
                MyRd1.Close()

            Catch EX As System.Exception

            End Try
        End If

        ' Sent mails for the customer; they are read unordered and placed only by the sort.
        If Cfg.TksWndLV1Mail = 0 Then

            Try

                MyDb = Db.CreateCommand
                MyDb.CommandText = _
                    "SELECT * FROM [SendMail] WHERE [Code]=?"
                MyDb.Parameters.AddWithValue("@Code", TextBox(1).Text)

                MyRd1 = MyDb.ExecuteReader

                Do While MyRd1.Read() = True

                    With LV1Data(LV1DataSize)

                        .Kubun = 2
                        .IndexCode = SRtrim(MyRd1.Item("Index"))
                        .DenNum = " "

                        ' The mail Index begins with a timestamp in yyyyMMddHHmm form, which
                        ' supplies both the date and the time. An Index shorter than twelve
                        ' characters makes Substring throw, which ends this section through the
                        ' Catch.
                        .Date1 = .IndexCode.Substring(0, 4) _
                                 & "/" & .IndexCode.Substring(4, 2) _
                                 & "/" & .IndexCode.Substring(6, 2)

                        .Time1 = .IndexCode.Substring(8, 2) & ":" & .IndexCode.Substring(10, 2)

                        .WorkTime = " "
                        .TksCode = SRtrim(MyRd1.Item("Code"))
                        .StaffCode = " "
                        .HelpStaff = " "
                        .ItemName = "ﾒｰﾙ送信 "

                        ' Flag 1 labels the mail as PC mail; any other value, including a
                        ' non-numeric one, labels it as mobile mail.
                        Dim MailFlag As Double = Val(SRtrim(MyRd1.Item("Flag")))

                        If MailFlag = 1 Then
                            .ItemName = .ItemName & "PCﾒｰﾙ "
                        Else
                            .ItemName = .ItemName & "携帯ﾒｰﾙ "
                        End If

                        Dim MailStatus As Double = Val(SRtrim(MyRd1.Item("Status")))
                        ' Status 1 marks the mail as still sending. Otherwise Result 1 adds only a
                        ' space, and any other result adds the NG marker.
                        If MailStatus = 1 Then
                            .ItemName = .ItemName & "送信中 "
                        Else
                            Dim MailResult As Double = Val(SRtrim(MyRd1.Item("Result")))
                            If MailResult = 1 Then
                                .ItemName = .ItemName & " "
                            Else
                                .ItemName = .ItemName & "【ＮＧ】"
                            End If
                        End If

                        ' The result of MailSaShikomi for the subject and customer code is
                        ' appended to the label.
                        .ItemName = .ItemName & MailSaShikomi(SRtrim(MyRd1.Item("Subject")), .TksCode)

                        .Suryo = " "
                        .Kingaku = " "
                        .Bikou = " "

                        ' Kind digit 2 places mails after slips and reservations of the same date;
                        ' the time and label order the mails among themselves.
                        .SortIndex = .Date1 & "2" & .Time1 & .ItemName

                    End With

                    LV1DataSize = LV1DataSize + 1

                Loop
                MyRd1.Close()

            Catch EX As System.Exception
                ' This is the only section whose Catch closes its open reader.
                If MyRd1 IsNot Nothing Then MyRd1.Close()
            End Try

        End If

        ' A single row needs no sorting, and zero rows would give an invalid range.
        If LV1DataSize > 1 Then

            LV1DataSort(0, LV1DataSize - 1)

        End If

        ' Items are appended in LV1Data order after this Clear, so an item's position in Items
        ' always equals Cnt1; every Items(Cnt1) call below relies on this.
        ListView1.Items.Clear()

        ' If no row exists, the current image paths stay at a single space.
        imgPath1 = " "
        imgPath2 = " "
        imgPath3 = " "
        imgPath4 = " "

        Try

            ' Tmp2 holds the Kubun-plus-IndexCode key of the last slip whose header was shown, so
            ' header columns appear only on a slip's first row.
            Tmp2 = " "
            For Cnt1 = 0 To LV1DataSize - 1
                With LV1Data(Cnt1)
                    Tmp3 = .Kubun.ToString("00") & .IndexCode

                    Select Case .Kubun
                        Case 0
                            ' The second argument of Add is an image index, not a position;
                            ' clearing ImageKey right after leaves the item without an image.
                            ListView1.Items.Add(" ", Cnt1)
                            ListView1.Items(Cnt1).ImageKey = ""
                            ListView1.Items(Cnt1).Name = Cnt1.ToString
                            ' The sort keeps a slip's lines together, so only the first line of
                            ' each slip shows slip number, date, work time and staff, and later
                            ' lines leave those four columns blank.
                            If Tmp2 <> Tmp3 Then
                                ListView1.Items(Cnt1).SubItems.Add(.DenNum)
                                ' RightStr keeps the last eight characters of the date, which for
                                ' a yyyy/MM/dd date drops the century.
                                Tmp1 = RightStr(.Date1, 8)
                                '2019/09/04 勤務時間	==========>
                                Select Case Cfg.UriWorkTimeMode
                                    ' Work-time mode 2 hides the start time from the date column
                                    ' and blanks the work-time column; every other mode shows
                                    ' both.
                                    Case 2
                                    Case Else
                                        If .Time1.Length > 0 _
                                                        Then Tmp1 = Tmp1 & " " & .Time1
                                End Select
                                '<==========
                                ListView1.Items(Cnt1).SubItems.Add(Tmp1)

                                '2019/09/04 勤務時間	==========>
                                Select Case Cfg.UriWorkTimeMode
                                    Case 2
                                        ListView1.Items(Cnt1).SubItems.Add(" ")
                                    Case Else
                                        ' A work time with no numeric value or a value of zero
                                        ' shows blank.
                                        If Val(GetNumStr(.WorkTime)) = 0 Then
                                            ListView1.Items(Cnt1).SubItems.Add(" ")
                                        Else
                                            ListView1.Items(Cnt1).SubItems.Add(.WorkTime)
                                        End If
                                End Select
                                '<==========

                                Tmp1 = Staff_GetName(.StaffCode)
                                ' A helper staff code, when present, follows the main staff name
                                ' in parentheses. StrConv with Narrow turns full-width characters
                                ' into half-width ones to fit the column.
                                If .HelpStaff.Length > 0 Then Tmp1 = Tmp1 & "(" & .HelpStaff & ")"
                                ListView1.Items(Cnt1).SubItems.Add(StrConv(Tmp1, VbStrConv.Narrow))
                                Tmp2 = Tmp3
                            Else
                                ListView1.Items(Cnt1).SubItems.Add(" ")
                                ListView1.Items(Cnt1).SubItems.Add(" ")
                                ListView1.Items(Cnt1).SubItems.Add(" ")
                                ListView1.Items(Cnt1).SubItems.Add(" ")
                            End If
                            ListView1.Items(Cnt1).SubItems.Add(StrConv(.ItemName, VbStrConv.Narrow))
                            ListView1.Items(Cnt1).SubItems.Add(.Suryo)
                            ListView1.Items(Cnt1).SubItems.Add(.Kingaku)
                            ListView1.Items(Cnt1).SubItems.Add(.Bikou)
                            ' The last column stores the row's LV1Data position as text, so a list
                            ' item can be mapped back to its data row.
                            ListView1.Items(Cnt1).SubItems.Add(Cnt1.ToString)

                            ListView1.Items(Cnt1).BackColor = Color.White
                            ListView1.Items(Cnt1).ForeColor = Color.Black

                            ' Subitem colors are set along with the item colors, but WinForms
                            ' shows per-subitem colors only when the item's
                            ' UseItemStyleForSubItems is False.
                            For Cnt2 = 1 To ListView1.Columns.Count - 1

                                ListView1.Items(Cnt1).SubItems(Cnt2).BackColor = Color.White
                                ListView1.Items(Cnt1).SubItems(Cnt2).ForeColor = Color.Black

                            Next Cnt2
                        Case 1
                            ' Reservations are labelled in the first column and drawn green on
                            ' honeydew. Their item text is shown without width conversion, unlike
                            ' slips and mails.
                            ListView1.Items.Add("予約", Cnt1)
                            ListView1.Items(Cnt1).ImageKey = ""
                            ListView1.Items(Cnt1).Name = Cnt1.ToString
                            ListView1.Items(Cnt1).SubItems.Add(" ")

                            Tmp1 = RightStr(.Date1, 8)

                            If .Time1.Length > 0 Then
                                Tmp1 = Tmp1 & " " & .Time1
                            End If

                            ListView1.Items(Cnt1).SubItems.Add(Tmp1)
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            Tmp1 = Staff_GetName(.StaffCode)
                            ListView1.Items(Cnt1).SubItems.Add(StrConv(Tmp1, VbStrConv.Narrow))
                            ListView1.Items(Cnt1).SubItems.Add(.ItemName)
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            ListView1.Items(Cnt1).SubItems.Add(Cnt1.ToString)

                            ListView1.Items(Cnt1).BackColor = Color.Honeydew
                            ListView1.Items(Cnt1).ForeColor = Color.Green

                            For Cnt2 = 1 To ListView1.Columns.Count - 1
                                ListView1.Items(Cnt1).SubItems(Cnt2).BackColor = Color.Honeydew
                                ListView1.Items(Cnt1).SubItems(Cnt2).ForeColor = Color.Green
                            Next Cnt2
                        Case 2
                            ' Mail rows are labelled MAIL and drawn dark gray on white smoke to
                            ' set them apart from slips and reservations.
                            ListView1.Items.Add("MAIL", Cnt1)
                            ListView1.Items(Cnt1).ImageKey = ""
                            ListView1.Items(Cnt1).Name = Cnt1.ToString
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            Tmp1 = RightStr(.Date1, 8)
                            If .Time1.Length > 0 Then
                                Tmp1 = Tmp1 & " " & .Time1
                            End If
                            ListView1.Items(Cnt1).SubItems.Add(Tmp1)
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            ListView1.Items(Cnt1).SubItems.Add(StrConv(.ItemName, VbStrConv.Narrow))
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                            ListView1.Items(Cnt1).SubItems.Add(Cnt1.ToString)

                            ListView1.Items(Cnt1).BackColor = Color.WhiteSmoke
                            ListView1.Items(Cnt1).ForeColor = Color.DarkGray

                            For Cnt2 = 1 To ListView1.Columns.Count - 1
                                ListView1.Items(Cnt1).SubItems(Cnt2).BackColor = Color.WhiteSmoke
                                ListView1.Items(Cnt1).SubItems(Cnt2).ForeColor = Color.DarkGray
                            Next Cnt2
                    End Select

                    ' The newest row after sorting is selected and scrolled into view, and its
                    ' image paths become the ones shown. This happens before the summary rows are
                    ' added, so a summary row is never selected here.
                    If Cnt1 = LV1DataSize - 1 Then
                        ListView1.Items(Cnt1).Selected = True
                        ListView1.Items(Cnt1).EnsureVisible()
                        imgPath1 = LV1Data(Cnt1).Img1
                        imgPath2 = LV1Data(Cnt1).Img2
                        imgPath3 = LV1Data(Cnt1).Img3
                        imgPath4 = LV1Data(Cnt1).Img4
                    End If
                End With
            Next Cnt1

        Catch EX As System.Exception

        End Try

        ' Thumbnail mode lays out four square image labels in the space to the right of x = 868.
        If ImgMode = 1 Then
            Try

                Lb3.Visible = False

                ' The side length splits the form width beyond 872 pixels into four and takes off
                ' 7. For example, a form 1300 wide gives (1300 - 872) / 4 - 7 = 100, placing the
                ' labels at x = 868, 970, 1072 and 1174 with 2-pixel gaps.
                Wk1 = CInt((Me.Width - 872) / 4 - 7)
                Wk2 = Fix(Wk1)

                Lb1.Size = New Size(Wk2, Wk2)
                Lb2.Size = New Size(Wk2, Wk2)
                Lb3.Size = New Size(Wk2, Wk2)
                Lb4.Size = New Size(Wk2, Wk2)

                ' Tops are set so every label's bottom edge sits at y = 382 whatever its size.
                Lb1.Top = 382 - Wk2
                Lb2.Top = Lb1.Top
                Lb3.Top = Lb1.Top
                Lb4.Top = Lb1.Top

                Lb1.Left = 868

                Lb2.Left = Lb1.Left + Wk2 + 2
                Lb3.Left = Lb2.Left + Wk2 + 2
                Lb4.Left = Lb3.Left + Wk2 + 2

                Lb1.Invalidate()
                Lb2.Invalidate()
                Lb3.Invalidate()
                Lb4.Invalidate()

                Lb1.Visible = True
                Lb2.Visible = True
                Lb3.Visible = True
                Lb4.Visible = True


            Catch EX As System.Exception

            End Try

        End If

        ' Summary rows are added only when customer statistics have been loaded into TksDefData.
        If IsNothing(TksDefData.AveWorkTime) = False Then

            Try

                ' Summary rows continue the item positions right after the data rows. Their last
                ' column holds -1 to -5 instead of an LV1Data position, which marks them as
                ' summary rows.
                Cnt1 = LV1DataSize

                ' Row -1 is an empty spacer between the history and the summary.
                ListView1.Items.Add(" ", Cnt1)
                ListView1.Items(Cnt1).ImageKey = ""
                ListView1.Items(Cnt1).Name = Cnt1.ToString
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add("-1")

                ListView1.Items(Cnt1).BackColor = Color.White
                ListView1.Items(Cnt1).ForeColor = Color.Black

                For Cnt2 = 1 To ListView1.Columns.Count - 1

                    ListView1.Items(Cnt1).SubItems(Cnt2).BackColor = Color.White
                    ListView1.Items(Cnt1).SubItems(Cnt2).ForeColor = Color.Black

                Next Cnt2

                Cnt1 = Cnt1 + 1
                ' Row -2 shows average figures: the average work time in the work-time column and
                ' the average unit price, prefixed with ＠, in the amount column.
                ListView1.Items.Add(" ", Cnt1)
                ListView1.Items(Cnt1).ImageKey = ""
                ListView1.Items(Cnt1).Name = Cnt1.ToString
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")

                '2019/09/04 勤務時間	==========>
                Select Case Cfg.UriWorkTimeMode
                    Case 2
                        ListView1.Items(Cnt1).SubItems.Add(" ")
                    Case Else
                        ' The average work time is rounded to a whole number before GetHHMM
                        ' formats it, matching how slip work times are shown.
                        If Val(GetNumStr(TksDefData.AveWorkTime)) <> 0 Then
                            ListView1.Items(Cnt1).SubItems.Add(GetHHMM(CInt(Val(GetNumStr(TksDefData.AveWorkTime))).ToString))
                        Else
                            ListView1.Items(Cnt1).SubItems.Add(" ")
                        End If
                End Select
                '<==========
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add("※平均")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ' A zero or non-numeric average price leaves the amount column blank.
                If Val(GetNumStr(TksDefData.AveTanka)) <> 0 Then
                    ListView1.Items(Cnt1).SubItems.Add("＠" & SetNumStringTxt(CInt(Val(GetNumStr(TksDefData.AveTanka))).ToString))
                Else
                    ListView1.Items(Cnt1).SubItems.Add(" ")
                End If

                ListView1.Items(Cnt1).SubItems.Add(" ")
                ' Row -2 is marked with -2 in its last column.
                ListView1.Items(Cnt1).SubItems.Add("-2")

                ListView1.Items(Cnt1).BackColor = Color.White
                ListView1.Items(Cnt1).ForeColor = Color.Black

                For Cnt2 = 1 To ListView1.Columns.Count - 1

                    ListView1.Items(Cnt1).SubItems(Cnt2).BackColor = Color.White
                    ListView1.Items(Cnt1).SubItems(Cnt2).ForeColor = Color.Black

                Next Cnt2

                Cnt1 = Cnt1 + 1
                ListView1.Items.Add(" ", Cnt1)
                ListView1.Items(Cnt1).ImageKey = ""
                ListView1.Items(Cnt1).Name = Cnt1.ToString
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ' Row -3 shows the first visit date and the visit count in the item column when
                ' the count is non-zero, and the total spend in the amount column.
                If Val(TksDefData.TotalRaiten) <> 0 Then
                    ListView1.Items(Cnt1).SubItems.Add("※累計 " & TksDefData.FirstDate & "～" & TksDefData.TotalRaiten & "回来店")
                Else
                    ListView1.Items(Cnt1).SubItems.Add("※累計 ")
                End If
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ' A zero or non-numeric total spend leaves the amount column blank.
                If Val(GetNumStr(TksDefData.TotalKingaku)) <> 0 Then
                    ListView1.Items(Cnt1).SubItems.Add(SetNumStringTxt(TksDefData.TotalKingaku))
                Else
                    ListView1.Items(Cnt1).SubItems.Add(" ")
                End If
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add("-3")

                ListView1.Items(Cnt1).BackColor = Color.White
                ListView1.Items(Cnt1).ForeColor = Color.Black

                For Cnt2 = 1 To ListView1.Columns.Count - 1

                    ListView1.Items(Cnt1).SubItems(Cnt2).BackColor = Color.White
                    ListView1.Items(Cnt1).SubItems(Cnt2).ForeColor = Color.Black

                Next Cnt2


                Cnt1 = Cnt1 + 1
                ListView1.Items.Add(" ", Cnt1)
                ListView1.Items(Cnt1).ImageKey = ""
                ListView1.Items(Cnt1).Name = Cnt1.ToString
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add("※来店ペース")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ' Row -4 shows the average visit interval, rounded to whole days, in the amount
                ' column.
                If Val(GetNumStr(TksDefData.AveTime)) <> 0 Then
                    ListView1.Items(Cnt1).SubItems.Add(CInt(Val(GetNumStr(TksDefData.AveTime))).ToString & "日")
                Else
                    ListView1.Items(Cnt1).SubItems.Add(" ")
                End If

                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add("-4")

                ListView1.Items(Cnt1).BackColor = Color.White
                ListView1.Items(Cnt1).ForeColor = Color.Black

                For Cnt2 = 1 To ListView1.Columns.Count - 1

                    ListView1.Items(Cnt1).SubItems(Cnt2).BackColor = Color.White
                    ListView1.Items(Cnt1).SubItems(Cnt2).ForeColor = Color.Black

                Next Cnt2

                Cnt1 = Cnt1 + 1
                ListView1.Items.Add(" ", Cnt1)
                ListView1.Items(Cnt1).ImageKey = ""
                ListView1.Items(Cnt1).Name = Cnt1.ToString
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ' Row -5 shows the predicted next visit date, taken as stored, in the amount
                ' column.
                ListView1.Items(Cnt1).SubItems.Add("※次回来店予想日")
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add(TksDefData.NextDate)
                ListView1.Items(Cnt1).SubItems.Add(" ")
                ListView1.Items(Cnt1).SubItems.Add("-5")

                ListView1.Items(Cnt1).BackColor = Color.White
                ListView1.Items(Cnt1).ForeColor = Color.Black

                For Cnt2 = 1 To ListView1.Columns.Count - 1

                    ListView1.Items(Cnt1).SubItems(Cnt2).BackColor = Color.White
                    ListView1.Items(Cnt1).SubItems(Cnt2).ForeColor = Color.Black

                Next Cnt2

                Cnt1 = Cnt1 + 1

            Catch ex As Exception

            End Try
        End If

        ' The list is shown again once all rows and summary rows are in place.
        ListView1.Visible = True

    End Sub

End Class
