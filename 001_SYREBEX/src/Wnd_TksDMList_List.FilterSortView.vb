' Filters, sorts and lists the TKSDMLISTDATATYPE records held in the shared array D, whose first
' DSize entries are the live rows. DataGetChkEnabled tests one record against the criteria in
' Cfg.TksDMListStr and returns 0 to keep it or -1 to drop it. SortChange advances
' Cfg.TksDMListWndSortMode, quicksorts D in place through DataSort using the SortIndex key chosen
' by that mode, then rebuilds the ListView through DataView and the mode label through
' SortChangeView. DataSort and DataView both index D from 0 to DSize-1, so DSize must never exceed
' D's bounds.
Imports VB = Microsoft.VisualBasic

Partial Public Class Wnd_TksDMList_List
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks each criterion in turn and returns -1 at the first one the record fails, so the order
    ''' of checks only affects speed, not the result. An empty criterion string means no restriction
    ''' on that field.
    ''' </summary>
    Private Function DataGetChkEnabled(ByVal D As TKSDMLISTDATATYPE) As Integer
        Dim b As DateTime
        Dim c As DateTime

        Try
            ' A record that passes every check keeps this 0.
            DataGetChkEnabled = 0

            ' Criteria 1 and 2 bound the leading characters of Kana with string comparison. For
            ' example, a lower bound of "ｶ" keeps "ｷﾑﾗ", because its one-character prefix "ｷ" is
            ' not below "ｶ". If Kana is shorter than the bound, Substring throws and the catch
            ' drops the record.
            If Cfg.TksDMListStr(1).Length > 0 AndAlso _
                    Cfg.TksDMListStr(1) > D.Kana.Substring(0, Cfg.TksDMListStr(1).Length) Then
                Return -1
            End If

            If Cfg.TksDMListStr(2).Length > 0 AndAlso _
                    Cfg.TksDMListStr(2) < D.Kana.Substring(0, Cfg.TksDMListStr(2).Length) Then
                Return -1
            End If

            ' Criteria 3 and 4 bound the age taken from BDayOld. A record whose age reads as 0, or
            ' has no digits, is dropped whenever either bound is set.
            If Cfg.TksDMListStr(3).Length > 0 Then
                If Val(GetNumStr(D.BDayOld)) = 0 Then
                    Return -1
                ElseIf Val(Cfg.TksDMListStr(3)) > Val(GetNumStr(D.BDayOld)) Then
                    Return -1
                End If
            End If

            If Cfg.TksDMListStr(4).Length > 0 Then
                If Val(GetNumStr(D.BDayOld)) = 0 Then
                    Return -1
                ElseIf Val(Cfg.TksDMListStr(4)) < Val(GetNumStr(D.BDayOld)) Then
                    Return -1
                End If
            End If

            ' Criteria 5 and 6 are an inclusive numeric range on the birth month.
            If Cfg.TksDMListStr(5).Length > 0 AndAlso _
                    Val(Cfg.TksDMListStr(5)) > Val(D.BDayMonth) Then
                Return -1
            End If

            If Cfg.TksDMListStr(6).Length > 0 AndAlso _
                    Val(Cfg.TksDMListStr(6)) < Val(D.BDayMonth) Then
                Return -1
            End If

            ' A value of 1 or 2 requires the matching Sex text. Any other value, including empty,
            ' which Val reads as 0, applies no sex filter.
            Select Case Val(Cfg.TksDMListStr(7))
                Case 1
                    If D.Sex <> "男" Then
                        Return -1
                    End If
                Case 2
                    If D.Sex <> "女" Then
                        Return -1
                    End If
            End Select

            ' Criteria 8 and 9 are an inclusive numeric range on Code.
            If Cfg.TksDMListStr(8).Length > 0 AndAlso _
                    Val(Cfg.TksDMListStr(8)) > Val(D.Code) Then
                Return -1
            End If

            If Cfg.TksDMListStr(9).Length > 0 AndAlso _
                    Val(Cfg.TksDMListStr(9)) < Val(D.Code) Then
                Return -1
            End If

            ' Criteria 10 and 11 range over KarteNo, but only records with Resign = 1 can pass.
            ' Setting either bound drops every other record, even without comparing the number.
            If Cfg.TksDMListStr(10).Length > 0 Then
                If D.Resign = 1 Then
                    If Val(Cfg.TksDMListStr(10)) > Val(D.KarteNo) Then
                        Return -1
                    End If
                Else
                    Return -1
                End If
            End If

            If Cfg.TksDMListStr(11).Length > 0 Then
                If D.Resign = 1 Then
                    If Val(Cfg.TksDMListStr(11)) < Val(D.KarteNo) Then
                        Return -1
                    End If
                Else
                    Return -1
                End If
            End If

            ' Rank filters are active only inside their valid ranges: 1 to 5 for Lank1 here and 1
            ' to 10 for Lank2 below. Other values, such as 0, disable the filter.
            If Val(GetNumStr(Cfg.TksDMListStr(12))) >= 1 And _
                    Val(GetNumStr(Cfg.TksDMListStr(12))) <= 5 Then
                If Val(GetNumStr(D.Lank1)) <> Val(GetNumStr(Cfg.TksDMListStr(12))) Then
                    Return -1
                End If
            End If
            If Val(GetNumStr(Cfg.TksDMListStr(13))) >= 1 And _
                    Val(GetNumStr(Cfg.TksDMListStr(13))) <= 10 Then
                If Val(GetNumStr(D.Lank2)) <> Val(GetNumStr(Cfg.TksDMListStr(13))) Then
                    Return -1
                End If
            End If

            ' The class code matches if any one of the three class slots holds it.
            If Cfg.TksDMListStr(14).Length > 0 Then
                If D.Class1Code <> Cfg.TksDMListStr(14) And _
                    D.Class2Code <> Cfg.TksDMListStr(14) And _
                    D.Class3Code <> Cfg.TksDMListStr(14) Then
                    Return -1
                End If
            End If

            ' Staff and section must match exactly. Here and in the class check, string comparison
            ' is used, not numeric.
            If Cfg.TksDMListStr(15).Length > 0 AndAlso _
                    D.StaffCode <> Cfg.TksDMListStr(15) Then
                Return -1
            End If

            If Cfg.TksDMListStr(16).Length > 0 AndAlso _
                    D.SectionCode <> Cfg.TksDMListStr(16) Then
                Return -1
            End If

            ' Only value 1 acts, and it excludes records whose DMResign reads as 2.
            Select Case Val(Cfg.TksDMListStr(17))
                Case 1
                    If Val(D.DMResign) = 2 Then
                        Return -1
                    End If
            End Select

            ' 1 keeps only records with at least one UD entry. 2 keeps only records with none.
            Select Case Val(Cfg.TksDMListStr(20))
                Case 1
                    If D.UDSize = 0 Then
                        Return -1
                    End If
                Case 2
                    If D.UDSize > 0 Then
                        Return -1
                    End If
            End Select

            ' Criteria 21 and 22 form an inclusive range on the visit count, RaitenKaisu.
            If Cfg.TksDMListStr(21).Length > 0 AndAlso _
                    D.RaitenKaisu < Val(Cfg.TksDMListStr(21)) Then
                Return -1
            End If

            If Cfg.TksDMListStr(22).Length > 0 AndAlso _
                    D.RaitenKaisu > Val(Cfg.TksDMListStr(22)) Then
                Return -1
            End If

            ' A record passes if at least one of its UD entries has ItemClass1 equal to the
            ' criterion. Assigning True to the Integer Ary stores -1, so the test against 0 still
            ' works. A record with UDSize 0 never enters the loop and is dropped.
            If Cfg.TksDMListStr(23).Length > 0 Then
                Dim P As Integer
                Dim Ary As Integer
                Ary = 0
                For P = 0 To D.UDSize - 1
                    If Cfg.TksDMListStr(23) = D.UD(P).ItemClass1 Then
                        Ary = True
                        Exit For
                    End If
                Next P
                If Ary = 0 Then
                    Return -1
                End If
            End If

            ' The same any-entry match as above, applied to ItemClass2 with criterion 31.
            If Cfg.TksDMListStr(31).Length > 0 Then
                Dim P As Integer
                Dim Ary As Integer
                Ary = 0
                For P = 0 To D.UDSize - 1
                    If Cfg.TksDMListStr(31) = D.UD(P).ItemClass2 Then
                        Ary = True
                        Exit For
                    End If
                Next P
                If Ary = 0 Then
                    Return -1
                End If
            End If

            ' The same any-entry match, applied to ItemCode with criterion 24.
            If Cfg.TksDMListStr(24).Length > 0 Then
                Dim P As Integer
                Dim Ary As Integer
                Ary = 0
                For P = 0 To D.UDSize - 1
                    If Cfg.TksDMListStr(24) = D.UD(P).ItemCode Then
                        Ary = True
                        Exit For
                    End If
                Next P
                If Ary = 0 Then
                    Return -1
                End If
            End If

            ' Criteria 18 and 19 form one date range shared by the FirstDate and NextDate checks.
            ' The defaults make an unset bound open. Because dates are compared as strings, the
            ' range only orders correctly when the values share this fixed-width, zero-padded
            ' slash form.
            Dim T1 As String = "0000/00/00"
            Dim T2 As String = "9999/99/99"
            If Cfg.TksDMListStr(18).Length > 0 Then
                T1 = Cfg.TksDMListStr(18)
            End If
            If Cfg.TksDMListStr(19).Length > 0 Then
                T2 = Cfg.TksDMListStr(19)
            End If
            ' Mode 1 keeps only records with a FirstDate inside T1..T2 and drops records with no
            ' FirstDate. Mode 2 inverts this: it drops dates inside the range and keeps records
            ' with no FirstDate.
            Select Case Val(Cfg.TksDMListStr(25))
                Case 1
                    If D.FirstDate.Length > 0 Then
                        If T1 > D.FirstDate Then
                            Return -1
                        End If
                        If T2 < D.FirstDate Then
                            Return -1
                        End If
                    Else
                        Return -1
                    End If
                Case 2
                    If D.FirstDate.Length > 0 AndAlso _
                                T1 <= D.FirstDate And D.FirstDate <= T2 Then
                        Return -1
                    End If
            End Select
            If Cfg.TksDMListStr(26).Length > 0 Then
                If D.MotiveCode <> Cfg.TksDMListStr(26) Then
                    Return -1
                End If
            End If

            ' Applies the same two modes to NextDate, with the same T1..T2 bounds.
            Select Case Val(Cfg.TksDMListStr(27))
                Case 1
                    If D.NextDate.Length > 0 Then
                        If T1 > D.NextDate Then
                            Return -1
                        End If
                        If T2 < D.NextDate Then
                            Return -1
                        End If
                    Else
                        Return -1
                    End If
                Case 2
                    If D.NextDate.Length > 0 AndAlso _
                                T1 <= D.NextDate And D.NextDate <= T2 Then
                        Return -1
                    End If
            End Select

            ' A nonzero criterion 29 is a minimum day count between the reference date in
            ' criterion 28 and LastDate. For example, with a setting of 30, a LastDate 20 days
            ' before the reference gives 20 < 30 and is dropped. A LastDate after the reference
            ' gives a negative span and is also dropped. If either date fails to parse, this check
            ' is skipped and the record passes it.
            If Val(Cfg.TksDMListStr(29)) <> 0 Then
                If DateTime.TryParse(Cfg.TksDMListStr(28), b) AndAlso _
                            DateTime.TryParse(D.LastDate, c) Then
                    Dim i As TimeSpan = b.Subtract(c)
                    If i.TotalDays < Val(Cfg.TksDMListStr(29)) Then
                        Return -1
                    End If
                End If
            End If

            ' A substring search that converts both sides to narrow (half-width) characters and
            ' then to upper case, so width and case differences do not prevent a match. A record
            ' with an empty ChkBikou is dropped while this criterion is set.
            If Cfg.TksDMListStr(30).Length > 0 Then
                If D.ChkBikou.Length > 0 Then
                    If StrConv(StrConv(D.ChkBikou, VbStrConv.Narrow), VbStrConv.Uppercase).Contains(StrConv(StrConv( _
                            Cfg.TksDMListStr(30), VbStrConv.Narrow), VbStrConv.Uppercase)) = False Then
                        Return -1
                    End If
                Else
                    Return -1
                End If
            End If
        Catch ex As Exception
            ' Any runtime error in the checks, such as the Substring overflow above, drops the
            ' record instead of raising.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Steps to the next sort mode, then re-sorts and redisplays. The Refresh and DoEvents pairs
    ''' force Panel1 to paint before the sort starts and to disappear after it ends.
    ''' </summary>
    Private Sub SortChange()
        PB1.Visible = False
        Panel1.Visible = True
        Refresh()
        Application.DoEvents()

        ' Wraps after 3, so this sub cycles through modes 0 to 3. The labels and keys for 4 and 5
        ' take effect only if the mode is set to them some other way.
        Cfg.TksDMListWndSortMode = Cfg.TksDMListWndSortMode + 1
        If Cfg.TksDMListWndSortMode > 3 Then
            Cfg.TksDMListWndSortMode = 0
        End If
        ' Zero or one record needs no sort, and skipping it also avoids calling DataSort with R
        ' below L.
        If DSize > 1 Then
            DataSort(0, DSize - 1)
        End If

        ' DataView runs after the sort because it writes rows in D's current order.
        DataView()

        SortChangeView()

        Panel1.Visible = False
        Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Maps the sort mode to its label text. Modes 3, 4 and 5 share one label even though DataSort
    ''' uses a different key for each.
    ''' </summary>
    Private Sub SortChangeView()
        Select Case Cfg.TksDMListWndSortMode
            Case 0
                Label3.Text = "コード順"
            Case 1
                Label3.Text = "ｶﾙﾃNo順"
            Case 2
                Label3.Text = "〒順"
            Case 3
                Label3.Text = "ﾌﾘｶﾅ順"
            Case 4
                Label3.Text = "ﾌﾘｶﾅ順"
            Case 5
                Label3.Text = "ﾌﾘｶﾅ順"
        End Select
    End Sub

    ''' <summary>
    ''' Recursive Hoare-style quicksort of D(L) to D(R), inclusive, ascending by the string key
    ''' chosen by the sort mode. For example, with keys C, A, B: the pivot A swaps C and A, then the
    ''' sub-range C, B sorts with pivot C, giving A, B, C. Any exception is swallowed, which can
    ''' leave the range partly sorted.
    ''' </summary>
    Private Sub DataSort(ByVal L As Integer, ByVal R As Integer)
        Dim i As Long
        Dim j As Long
        Dim BaseStr As String = ""
        Dim BufStr As String = ""
        Dim Buf As TKSDMLISTDATATYPE

        Try

            Select Case Cfg.TksDMListWndSortMode
                Case 0
                    ' The pivot key is copied from the middle element before any swaps, so moving
                    ' that element does not change the value being compared.
                    BaseStr = D((L + R) \ 2).SortIndex1
                Case 1
                    BaseStr = D((L + R) \ 2).SortIndex2
                Case 2
                    BaseStr = D((L + R) \ 2).SortIndex3
                Case 3
                    BaseStr = D((L + R) \ 2).SortIndex4
                Case 4
                    BaseStr = D((L + R) \ 2).SortIndex5
                Case 5
                    BaseStr = D((L + R) \ 2).SortIndex6
            End Select

            i = L
            j = R

            Do
                Select Case Cfg.TksDMListWndSortMode
                    Case 0
                        BufStr = D(i).SortIndex1
                    Case 1
                        BufStr = D(i).SortIndex2
                    Case 2
                        BufStr = D(i).SortIndex3
                    Case 3
                        BufStr = D(i).SortIndex4
                    Case 4
                        BufStr = D(i).SortIndex5
                    Case 5
                        BufStr = D(i).SortIndex6
                End Select
                ' Scans i up past keys below the pivot. On the first pass the pivot element itself
                ' stops the scan, and after a swap the swapped element does, so i stays within
                ' range.
                Do While BufStr < BaseStr
                    i = i + 1
                    Select Case Cfg.TksDMListWndSortMode
                        Case 0
                            BufStr = D(i).SortIndex1
                        Case 1
                            BufStr = D(i).SortIndex2
                        Case 2
                            BufStr = D(i).SortIndex3
                        Case 3
                            BufStr = D(i).SortIndex4
                        Case 4
                            BufStr = D(i).SortIndex5
                        Case 5
                            BufStr = D(i).SortIndex6
                    End Select
                Loop

                Select Case Cfg.TksDMListWndSortMode
                    Case 0
                        BufStr = D(j).SortIndex1
                    Case 1
                        BufStr = D(j).SortIndex2
                    Case 2
                        BufStr = D(j).SortIndex3
                    Case 3
                        BufStr = D(j).SortIndex4
                    Case 4
                        BufStr = D(j).SortIndex5
                    Case 5
                        BufStr = D(j).SortIndex6
                End Select
                ' Scans j down past keys above the pivot, stopped in the same way as the scan up.
                Do While BufStr > BaseStr
                    j = j - 1
                    Select Case Cfg.TksDMListWndSortMode
                        Case 0
                            BufStr = D(j).SortIndex1
                        Case 1
                            BufStr = D(j).SortIndex2
                        Case 2
                            BufStr = D(j).SortIndex3
                        Case 3
                            BufStr = D(j).SortIndex4
                        Case 4
                            BufStr = D(j).SortIndex5
                        Case 5
                            BufStr = D(j).SortIndex6
                    End Select
                Loop

                ' When the scans meet or cross, everything left of i is at most the pivot and
                ' everything right of j is at least it.
                If i >= j Then Exit Do
                Buf = D(i)
                D(i) = D(j)
                D(j) = Buf

                i = i + 1
                j = j - 1
            Loop

            ' Recurses only on sub-ranges with two or more elements, which ends the recursion.
            If L < i - 1 Then DataSort(L, i - 1)
            If R > j + 1 Then DataSort(j + 1, R)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the ListView from D(0) to D(DSize-1) and shows the count in Label4. Errors are
    ''' swallowed.
    ''' </summary>
    Private Sub DataView()
        Dim i As Integer

        Try
            ' The list is not repainted while it fills (hiding it instead loses the header under Mono).
            ListView1.BeginUpdate()
            ' Clearing first makes each new item's index equal to i, which the Items(i) lookups
            ' below depend on.
            ListView1.Items.Clear()
            For i = 0 To DSize - 1
                With D(i)
                    ' The empty text leaves the first column blank. The second argument of this
                    ' overload is the image index.
                    ListView1.Items.Add("", i)
                    ' Subitems are appended in a fixed order, and each one's position is its
                    ' column. Inserting or reordering one here shifts every later column.
                    ListView1.Items(i).SubItems.Add(.Code)
                    ListView1.Items(i).SubItems.Add(.KarteNo)
                    ListView1.Items(i).SubItems.Add(.Name)
                    ListView1.Items(i).SubItems.Add(.BDay)
                    ListView1.Items(i).SubItems.Add(.BDayOld)
                    ListView1.Items(i).SubItems.Add(.Sex)

                    ListView1.Items(i).SubItems.Add(Staff_GetName(.StaffCode))
                    ListView1.Items(i).SubItems.Add(TksClass_GetShortName(.Class1Code))
                    ListView1.Items(i).SubItems.Add(TksClass_GetShortName(.Class2Code))
                    ListView1.Items(i).SubItems.Add(TksClass_GetShortName(.Class3Code))
                    ListView1.Items(i).SubItems.Add(.LastDate)
                    ListView1.Items(i).SubItems.Add(.NextDate)
                    ListView1.Items(i).SubItems.Add(.AveTanka)
                    ListView1.Items(i).SubItems.Add(.AveWorkTime)
                    ListView1.Items(i).SubItems.Add(.AveTime)

                    ' The Point column is filled only when ClientAllFunctionEnabled is 0 or
                    ' ClientEditon is 3. Otherwise an empty subitem keeps the later columns
                    ' aligned.
                    If Cfg.ClientAllFunctionEnabled = 0 Or Cfg.ClientEditon = 3 Then
                        ListView1.Items(i).SubItems.Add(.Point)
                    Else
                        ListView1.Items(i).SubItems.Add("")
                    End If

                    ListView1.Items(i).SubItems.Add(Tks_GetLankChar(.Lank1))
                    ListView1.Items(i).SubItems.Add(Tks_GetLankChar(.Lank2))
                    ListView1.Items(i).SubItems.Add(.FirstDate)
                    ListView1.Items(i).SubItems.Add(.Tel)
                    ListView1.Items(i).SubItems.Add(.HandyPhone)
                    ListView1.Items(i).SubItems.Add(.ZipCode)
                    ListView1.Items(i).SubItems.Add(.Addr1)
                    ListView1.Items(i).SubItems.Add(.Addr2)
                    ListView1.Items(i).SubItems.Add(.Bikou)
                End With
            Next i
            ListView1.EndUpdate()

            ' The count shown is DSize, the number of rows just written.
            Label4.Text = DSize.ToString + "件"
        Catch ex As Exception
        End Try
    End Sub

End Class
