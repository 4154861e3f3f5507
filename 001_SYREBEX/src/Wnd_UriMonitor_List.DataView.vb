' Builds the sales list in ListView1 from the slips in D, with the layout chosen by Mode. Modes 1
' and 3 list every slip line with subtotal rows, modes 2, 4, 5 and 6 write one summary row per
' date plus a grand total, and mode 7 writes one row per weekday. Each slip is walked once. Its
' amounts go into local per-date arrays, which are written out as rows and zeroed when Date1
' changes, and into the form-level ItemClassTotal, ItemClassNinzu and ItemClassRaiten arrays,
' which are never zeroed here and feed the closing grand-total rows. The first ItemClassListSize -
' 1 slots of ItemClassList are matched against a code on each line or slip, and the last slot
' takes every slip whatever its code. Date grouping needs D ordered by Date1, and the form-level
' arrays must be zero before the call if the grand totals are to cover only this run.
Option Strict Off
Option Explicit On

Partial Public Class Wnd_UriMonitor_List
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads DSize, D, Mode, ZeiMode and the ItemClass
    ''' arrays of the form, and writes ListView1 and Label4. Every path adds a row with Items.Add
    ''' and then fills it through Items(GS), so any change that adds or skips a row must keep GS
    ''' equal to the row count.
    ''' </summary>
    Private Sub DataView()
        '********************************************************************************
        '   機能：売上データリストの表示を行う
        '*********************************************************************************
        Dim i, j, k As Integer
        ' Copy of ItemClassList in the same order, so index k means the same class here, in
        ' ItemClassList, in SFlg and in the W arrays. The per-date matching further down depends
        ' on that shared order.
        Dim KakulItemName() As String
        ' Amount per class slot for the date being grouped. Index KSize - 1 takes the whole slip
        ' total rather than line amounts, and all slots are zeroed at every date change.
        Dim WTotal() As Double
        ' Per-date count of matching lines in modes 1 to 4, and of matching slips in mode 6. It is
        ' reset together with WTotal.
        Dim WNum() As Double
        ' Per-date count of slips that have the class. It is the count column and the divisor of
        ' the average in modes 1 to 5, so each slip adds at most 1 per slot.
        Dim WKensu() As Double
        ' Scratch average: a total divided by a count and converted with CInt, which rounds halves
        ' to even. For example 1001 / 2 = 500.5 gives 500, and 1003 / 2 = 501.5 gives 502.
        Dim w1 As Double
        ' Number of class slots. It is set from ItemClassListSize and holds the same value for the
        ' whole call, so loops bounded by either name cover the same slots.
        Dim KSize As Integer
        ' Per-slip marker, set to 1 for each class that appears on at least one line of the
        ' current slip. A slip with three lines of one class therefore adds only 1 to that class's
        ' slip counts.
        Dim SFlg() As Integer
        ' Date1 of the date group being added up. Each slip's Date1 is compared with it to find
        ' the break; mode 3 and mode 7 never set it.
        Dim mDateKei As String
        ' Index of the next ListView row. It must equal ListView1.Items.Count before each Add,
        ' because the new row is then reached as Items(GS); the same value is also passed to Add
        ' as its second argument.
        Dim GS As Integer
        ' Number of summary rows written in modes 2, 4, 5 and 6. It becomes the count shown in
        ' Label4 for those modes.
        Dim Uchi As Integer
        ' Mode 7 only. It holds the slip count for each weekday in 0 to 6 and the overall count in
        ' 7, while SNum holds the amounts.
        Dim sTotal() As Double
        ' Mode 7 only. It holds the sum of slip totals for each weekday in 0 to 6 and the overall
        ' sum in 7.
        Dim SNum() As Double
        ' Row labels for mode 7, indexed like D(i).WeekDay, with index 7 as the label of the
        ' overall row.
        Dim Week() As String

        mDateKei = ""
        Uchi = 0

        ' The per-class arrays are sized 0 to 1000, and the class loops index them up to
        ' ItemClassListSize - 1. A class list with more than 1001 slots throws in the copy loop
        ' below.
        ReDim SFlg(1000)
        ReDim KakulItemName(1000)
        ReDim WNum(1000)
        ReDim WTotal(1000) : ReDim WKensu(1000)

        ' The local class arrays take their size from the form's list once, before any slip is
        ' read.
        KSize = ItemClassListSize
        ' Copies the class codes and zeroes the per-date arrays for every slot in use. The zeroing
        ' repeats what ReDim already did.
        For i = 0 To (ItemClassListSize - 1)
            KakulItemName(i) = ItemClassList(i)
            WTotal(i) = 0 : WNum(i) = 0 : WKensu(i) = 0
        Next i
        '合計金額、件数の集計
        ReDim sTotal(10)
        ' The weekday tables have eleven slots, 0 to 10, and only 0 to 7 are read back. A WeekDay
        ' value above 10 throws an index error, which the Catch handles.
        ReDim SNum(10)
        ReDim Week(10)
        For i = 0 To 10
            sTotal(i) = 0 : SNum(i) = 0 : Week(i) = ""
        Next i
        ' Index 0 is Sunday and 6 is Saturday, so D(i).WeekDay must use the same numbering for
        ' amounts to land on the right row.
        Week(0) = "日曜日"
        Week(1) = "月曜日"
        Week(2) = "火曜日"
        Week(3) = "水曜日"
        Week(4) = "木曜日"
        Week(5) = "金曜日"
        Week(6) = "土曜日"
        ' Label of the overall row written after the seven weekday rows.
        Week(7) = "*合計*"

        ' Any exception inside this Try lands in the Catch, which redraws ListView1 with the rows
        ' added so far and reports the error. Label4 keeps its previous text.
        Try
            ' Not repainted while rows are added; it is drawn again at the end or in the Catch.
            Me.ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ' Clearing first lets GS start at 0 and track Items.Count from there.
            Me.ListView1.Items.Clear()          'Listviewのクリア
            GS = 0                              'Listviewポインタ
            ' With no slips the list stays empty and Label4 shows 0件. No form-level total is
            ' touched on this path.
            If DSize <= 0 Then GoTo DataView_NoData
            ' A Mode outside 1 to 7 matches no Case: the list stays cleared and Label4 keeps its
            ' previous text.
            Select Case Mode
                Case 1
                    '期間内の明細表示
                    For i = 0 To DSize - 1
                        ' The first slip only seeds the group date. A subtotal block is written
                        ' when a later slip's Date1 differs, so if slips are not sorted by date,
                        ' one date can be split into several blocks.
                        If i = 0 Then
                            mDateKei = D(i).Date1
                        Else
                            If mDateKei <> D(i).Date1 Then
                                'データ改装が変わる→日計の表示
                                For j = 0 To KSize - 1
                                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                                    '項目
                                    If KakulItemName(j) = "**" Then
                                        Me.ListView1.Items(GS).SubItems.Add("*日計")
                                    Else
                                        Me.ListView1.Items(GS).SubItems.Add("*" & ItemClass1_GetName(KakulItemName(j)))
                                    End If
                                    Me.ListView1.Items(GS).SubItems.Add("")                        '商品名
                                    Me.ListView1.Items(GS).SubItems.Add("")                       '個数
                                    Me.ListView1.Items(GS).SubItems.Add("")                    '税込み
                                    Me.ListView1.Items(GS).SubItems.Add("")                        '税込み不明金額修正
                                    Me.ListView1.Items(GS).SubItems.Add("")                   '税抜き
                                    Me.ListView1.Items(GS).SubItems.Add("")                               '内税額
                                    Me.ListView1.Items(GS).SubItems.Add("")                            'インデックス
                                    Me.ListView1.Items(GS).SubItems.Add("")               '合計金額
                                    ' Average per slip for the slot: for example, 4500 over 3
                                    ' slips gives 1500. With a slip count of 0 the division is
                                    ' skipped and 0 is shown.
                                    w1 = 0
                                    If WKensu(j) <> 0 Then
                                        w1 = CInt(WTotal(j) / WKensu(j))
                                    End If
                                    If KakulItemName(j) = "**" Then
                                        ' Substring(5, 5) takes the sixth to tenth characters of
                                        ' the group date. It throws if Date1 is shorter than ten
                                        ' characters, and the Catch then stops the listing.
                                        Me.ListView1.Items(GS).SubItems.Add("*" & mDateKei.Substring(5, 5) & "客単価  " & SetNumStringTxt(CStr(w1)) & "(" & CStr(WKensu(j)) & "人)")
                                    Else
                                        Me.ListView1.Items(GS).SubItems.Add("*" & ItemClass1_GetName(KakulItemName(j)) & "客単価  " & SetNumStringTxt(CStr(w1)) & "(" & CStr(WKensu(j)) & "人)")
                                    End If
                                    Me.ListView1.Items(GS).SubItems.Add("")        '他社コード
                                    Me.ListView1.Items(GS).SubItems.Add("")          'メーカー品番
                                    ' Shows the amount added up for the slot on that date,
                                    ' prefixed with one asterisk.
                                    Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(WTotal(j).ToString))          '外税額
                                    Me.ListView1.Items(GS).SubItems.Add("")                    '自動（手動）取り込み
                                    GS = GS + 1
                                Next j
                                '改行処理
                                Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                                GS = GS + 1
                                ' Switches to the new date and zeroes every slot, including the
                                ' total slot, before the current slip is counted, so the current
                                ' slip's amounts go to the new date.
                                mDateKei = D(i).Date1
                                For k = 0 To KSize - 1
                                    WTotal(k) = 0 : WNum(k) = 0 : WKensu(k) = 0
                                Next k
                            End If
                        End If
                        ' Only the class slots are cleared here, because the last slot is counted
                        ' directly for every slip further down.
                        For j = 0 To ItemClassListSize - 2
                            SFlg(j) = 0
                        Next j

                        ' First row of the slip: the slip-level columns in subitems 1 to 9, then
                        ' the first line's fields if the slip has lines. Each further line gets a
                        ' row of its own.
                        Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                        Me.ListView1.Items(GS).SubItems.Add(D(i).Date1)                        '売上データの値
                        Me.ListView1.Items(GS).SubItems.Add(D(i).DenNum)                       '伝票№
                        ' Val reads the payment code as a number: 1 gives 現, 2 gives 掛 and 3 gives
                        ' ｸﾚ. Any other value, including a blank that Val reads as 0, leaves the
                        ' column empty.
                        Select Case Val(D(i).Genkin)
                            Case 1 : Me.ListView1.Items(GS).SubItems.Add("現")					 '現金
                            Case 2 : Me.ListView1.Items(GS).SubItems.Add("掛")					 '掛
                            Case 3 : Me.ListView1.Items(GS).SubItems.Add("ｸﾚ")					 'クレジット
                            Case Else : Me.ListView1.Items(GS).SubItems.Add("")
                        End Select
                        Me.ListView1.Items(GS).SubItems.Add(UriClass_GetName(D(i).UriClass))                    '売上区分
                        Me.ListView1.Items(GS).SubItems.Add(Section_GetName(D(i).SectionCode))              '課コード→名称
                        ' Staff is shown as the name followed by the staff code in parentheses.
                        Me.ListView1.Items(GS).SubItems.Add(Staff_GetName(D(i).StaffCode) & "(" & D(i).StaffCode & ")")                       '担当者→名称
                        Me.ListView1.Items(GS).SubItems.Add(D(i).TksCode)                       '得意先№
                        Me.ListView1.Items(GS).SubItems.Add(Tks_GetKarteNo(D(i).TksCode))  'カルテNo==>処方№
                        Me.ListView1.Items(GS).SubItems.Add(Tks_GetName(D(i).TksCode))      '得意先コード→名称
                        ' A slip with no lines still gets one row, padded with blanks and ending
                        ' in an index with eight zeros. It also still counts toward the total slot
                        ' below.
                        If D(i).DSize > 0 Then
                            For j = 0 To D(i).DSize - 1
                                ' From the second line on, a new row is opened with nine blank
                                ' subitems, so the line's fields fall under the same columns as on
                                ' the slip's first row.
                                If j > 0 Then
                                    ' GS is advanced before this Add because the first line shares
                                    ' the slip's row. The step past the slip's last row happens
                                    ' after all its lines.
                                    GS = GS + 1
                                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                                    Me.ListView1.Items(GS).SubItems.Add("")                           'NO.
                                    Me.ListView1.Items(GS).SubItems.Add("")                           '伝票№
                                    Me.ListView1.Items(GS).SubItems.Add("")                         '現金掛け区分
                                    Me.ListView1.Items(GS).SubItems.Add("")                       '売上区分
                                    Me.ListView1.Items(GS).SubItems.Add("")     '課
                                    Me.ListView1.Items(GS).SubItems.Add("")                               '担当者
                                    Me.ListView1.Items(GS).SubItems.Add("")                      '得意先№
                                    Me.ListView1.Items(GS).SubItems.Add("")              'カルテNo
                                    Me.ListView1.Items(GS).SubItems.Add("")                 '得意先名称
                                End If
                                Me.ListView1.Items(GS).SubItems.Add(D(i).D(j).ItemName)         '商品名
                                Me.ListView1.Items(GS).SubItems.Add(D(i).D(j).Suryo)			'個数
                                ' ZeiMode 1 takes the CminKingaku and CMinTotal fields, and any
                                ' other value takes CKingaku and CTotal. The same choice is made
                                ' in every total in this method.
                                Select Case ZeiMode
                                    Case 1						'内税
                                        ' Unit price is the line amount divided by the quantity,
                                        ' not rounded: 1000 / 4 shows 250. A quantity that reads
                                        ' as 0 gives a blank, because a Double division by zero
                                        ' would print Infinity or NaN instead of failing.
                                        If Val(GetNumStr(D(i).D(j).Suryo)) = 0 Then
                                            Me.ListView1.Items(GS).SubItems.Add("")
                                        Else
                                            Me.ListView1.Items(GS).SubItems.Add((Val(GetNumStr(D(i).D(j).CminKingaku)) / Val(GetNumStr(D(i).D(j).Suryo))).ToString)
                                        End If
                                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(D(i).D(j).CminKingaku))		  '内税額
                                    Case Else					'外税
                                        If Val(GetNumStr(D(i).D(j).Suryo)) = 0 Then
                                            Me.ListView1.Items(GS).SubItems.Add("")
                                        Else
                                            Me.ListView1.Items(GS).SubItems.Add((Val(GetNumStr(D(i).D(j).CKingaku)) / Val(GetNumStr(D(i).D(j).Suryo))).ToString)
                                        End If
                                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(D(i).D(j).CKingaku))		  '外税額
                                End Select
                                Me.ListView1.Items(GS).SubItems.Add(D(i).IndexCode & j.ToString("00000000"))     'index
                                '合計集計
                                For k = 0 To ItemClassListSize - 2
                                    If ItemClassList(k) = D(i).D(j).ItemClass1Code Then
                                        ' Marks the class as present on this slip. ItemClassRaiten
                                        ' counts lines, so two lines of one class add 2 there but
                                        ' only 1 to ItemClassNinzu.
                                        SFlg(k) = 1
                                        ItemClassRaiten(k) = ItemClassRaiten(k) + 1 : Select Case ZeiMode
                                            Case 1
                                                ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).D(j).CminKingaku))
                                            Case Else
                                                ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).D(j).CKingaku))
                                        End Select
                                    End If
                                Next k
                                '日計の集積
                                For k = 0 To KSize - 2
                                    If KakulItemName(k) = D(i).D(j).ItemClass1Code Then
                                        WNum(k) = WNum(k) + 1 : Select Case ZeiMode
                                            Case 1
                                                WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).D(j).CminKingaku))
                                            Case Else
                                                WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).D(j).CKingaku))
                                        End Select
                                    End If
                                Next k
                            Next j
                        Else
                            ' Five subitems take the places of the item name, quantity, unit
                            ' price, amount and index that a line would fill.
                            Me.ListView1.Items(GS).SubItems.Add("")           '個数
                            Me.ListView1.Items(GS).SubItems.Add("")           '外税額
                            Me.ListView1.Items(GS).SubItems.Add("")           '外税額
                            Me.ListView1.Items(GS).SubItems.Add("")           '外税額
                            Me.ListView1.Items(GS).SubItems.Add(D(i).IndexCode & "00000000")     'index
                        End If
                        ' Turns the slip's markers into slip counts. A slip with two lines of
                        ' class A and one of class B adds 1 to A and 1 to B.
                        For k = 0 To ItemClassListSize - 2
                            ItemClassNinzu(k) = ItemClassNinzu(k) + SFlg(k)
                        Next k
                        For k = 0 To KSize - 2
                            WKensu(k) = WKensu(k) + SFlg(k)
                        Next k
                        ' The last slot counts every slip once and adds the slip total instead of
                        ' line amounts, which makes it the basis of the overall average.
                        ItemClassRaiten(ItemClassListSize - 1) = ItemClassRaiten(ItemClassListSize - 1) + 1
                        ItemClassNinzu(ItemClassListSize - 1) = ItemClassNinzu(ItemClassListSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        ' The per-date total slot gets the same slip count and slip total, so the
                        ' daily average is the slip total over the number of slips on that date.
                        WNum(KSize - 1) = WNum(KSize - 1) + 1
                        WKensu(KSize - 1) = WKensu(KSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        ' Steps past the slip's last row. A slip with three lines used rows GS to
                        ' GS + 2, so the next slip starts at GS + 3.
                        GS = GS + 1
                    Next i
                    ' Subtotal block for the final date. It is written after the loop because no
                    ' later slip triggers the break for it.
                    For j = 0 To KSize - 1
                        Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                        '項目
                        If KakulItemName(j) = "**" Then
                            Me.ListView1.Items(GS).SubItems.Add("*日計")
                        Else
                            Me.ListView1.Items(GS).SubItems.Add("*" & ItemClass1_GetName(KakulItemName(j)))
                        End If
                        Me.ListView1.Items(GS).SubItems.Add("")                        '商品名
                        Me.ListView1.Items(GS).SubItems.Add("")                       '個数
                        Me.ListView1.Items(GS).SubItems.Add("")                    '税込み
                        Me.ListView1.Items(GS).SubItems.Add("")                        '税込み不明金額修正
                        Me.ListView1.Items(GS).SubItems.Add("")                   '税抜き
                        Me.ListView1.Items(GS).SubItems.Add("")                               '内税額
                        Me.ListView1.Items(GS).SubItems.Add("")                            'インデックス
                        Me.ListView1.Items(GS).SubItems.Add("")               '合計金額
                        w1 = 0
                        If WKensu(j) <> 0 Then
                            w1 = CInt(WTotal(j) / WKensu(j))
                        End If
                        ' On the daily-total slot the label carries the characters taken from the
                        ' last group date instead of a class name.
                        If KakulItemName(j) = "**" Then
                            Me.ListView1.Items(GS).SubItems.Add("*" & mDateKei.Substring(5, 5) & "客単価  " & SetNumStringTxt(CStr(w1)) & "(" & CStr(WKensu(j)) & "人)")
                        Else
                            Me.ListView1.Items(GS).SubItems.Add("*" & ItemClass1_GetName(KakulItemName(j)) & "客単価  " & SetNumStringTxt(CStr(w1)) & "(" & CStr(WKensu(j)) & "人)")
                        End If
                        Me.ListView1.Items(GS).SubItems.Add("")        '他社コード
                        Me.ListView1.Items(GS).SubItems.Add("")          'メーカー品番
                        Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(SetNumStringTxt(WTotal(j).ToString)))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add("")                    '自動（手動）取り込み
                        GS = GS + 1
                    Next j
                    '改行処理
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    GS = GS + 1
                    '要素別の集積
                    For k = 0 To KSize - 1
                        WTotal(k) = 0 : WNum(k) = 0 : WKensu(k) = 0
                    Next k
                    ' Grand-total block with one row per slot, read from the form-level arrays.
                    ' Its counts therefore include anything those arrays held before this call.
                    For j = 0 To ItemClassListSize - 1
                        Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加

                        '項目
                        If ItemClassList(j) = "**" Then
                            Me.ListView1.Items(GS).SubItems.Add("*合計")
                        Else
                            Me.ListView1.Items(GS).SubItems.Add("*" & ItemClass1_GetName(ItemClassList(j)) & "計")
                        End If
                        Me.ListView1.Items(GS).SubItems.Add("")                        '商品名
                        Me.ListView1.Items(GS).SubItems.Add("")                       '個数
                        Me.ListView1.Items(GS).SubItems.Add("")                    '税込み
                        Me.ListView1.Items(GS).SubItems.Add("")                        '税込み不明金額修正
                        Me.ListView1.Items(GS).SubItems.Add("")                   '税抜き
                        Me.ListView1.Items(GS).SubItems.Add("")                               '内税額
                        Me.ListView1.Items(GS).SubItems.Add("")                            'インデックス
                        Me.ListView1.Items(GS).SubItems.Add("")               '合計金額
                        w1 = 0
                        ' Overall average per slip for the slot: for example, 30000 over 12 slips
                        ' gives 2500. A slot with no slips shows 0.
                        If ItemClassNinzu(j) <> 0 Then
                            w1 = CInt(ItemClassTotal(j) / ItemClassNinzu(j))
                        End If
                        If ItemClassList(j) = "**" Then
                            Me.ListView1.Items(GS).SubItems.Add("*客単価  " & SetNumStringTxt(CStr(w1)) & "(" & CStr(ItemClassNinzu(j)) & "人)")
                        Else
                            Me.ListView1.Items(GS).SubItems.Add("*" & ItemClass1_GetName(ItemClassList(j)) & "客単価  " & SetNumStringTxt(CStr(w1)) & "(" & CStr(ItemClassNinzu(j)) & "人)")
                        End If
                        Me.ListView1.Items(GS).SubItems.Add("")        '他社コード
                        Me.ListView1.Items(GS).SubItems.Add("")          'メーカー品番
                        ' Grand amounts carry two asterisks, where the daily rows above carry one.
                        Me.ListView1.Items(GS).SubItems.Add("**" & SetNumStringTxt(ItemClassTotal(j).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add("")                    '自動（手動）取り込み
                        GS = GS + 1
                    Next j
                    ' Shows the number of slips, DSize, not the number of rows written.
                    Label4.Text = DSize.ToString & "件"
                ' Mode 2 writes no line rows. Each slip is only added into the totals, and one row
                ' per date gives an amount and a slip count for every slot, followed by the
                ' average of the total slot.
                Case 2  '売上票別合計
                    '期間内の明細表示
                    For i = 0 To DSize - 1
                        If i = 0 Then
                            mDateKei = D(i).Date1
                        Else
                            If mDateKei <> D(i).Date1 Then
                                'データ改装が変わる→日計の表示
                                Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                                ' Row layout: the date in subitem 1, then for slot j the amount in
                                ' subitem 2j + 2 and the count in 2j + 3, then the average. With 3
                                ' slots, the average lands in subitem 8.
                                Me.ListView1.Items(GS).SubItems.Add(mDateKei)                        '売上データの値
                                '要素
                                For j = 0 To ItemClassListSize - 1
                                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(WTotal(j).ToString))          '外税額
                                    Me.ListView1.Items(GS).SubItems.Add(WKensu(j).ToString)          '件数
                                Next j
                                w1 = 0
                                ' The date average is the sum of slip totals over the number of
                                ' slips on that date, both taken from the last slot.
                                If WKensu(ItemClassListSize - 1) <> 0 Then
                                    w1 = CInt(WTotal(ItemClassListSize - 1) / WKensu(ItemClassListSize - 1))
                                End If
                                Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                                GS = GS + 1
                                mDateKei = D(i).Date1
                                For k = 0 To KSize - 1
                                    WTotal(k) = 0 : WNum(k) = 0 : WKensu(k) = 0
                                Next k
                                ' Counts the date rows. The final date is counted after the loop,
                                ' so slips on 3 dates end with Uchi = 3.
                                Uchi = Uchi + 1
                            End If
                        End If
                        ' Markers are reset per slip, so the slip counts below rise by at most 1
                        ' per class for each slip.
                        For j = 0 To ItemClassListSize - 2
                            SFlg(j) = 0
                        Next j

                        ' Lines are read only to fill the class totals. A slip with D(i).DSize of
                        ' 0 skips this loop but still counts in the total slot.
                        For j = 0 To D(i).DSize - 1
                            For k = 0 To ItemClassListSize - 2
                                If ItemClassList(k) = D(i).D(j).ItemClass1Code Then
                                    SFlg(k) = 1
                                    ItemClassRaiten(k) = ItemClassRaiten(k) + 1 : Select Case ZeiMode
                                        Case 1
                                            ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).D(j).CminKingaku))
                                        Case Else
                                            ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).D(j).CKingaku))
                                    End Select
                                End If
                            Next k
                            '日計の集積
                            For k = 0 To KSize - 2
                                If KakulItemName(k) = D(i).D(j).ItemClass1Code Then
                                    WNum(k) = WNum(k) + 1 : Select Case ZeiMode
                                        Case 1
                                            WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).D(j).CminKingaku))
                                        Case Else
                                            WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).D(j).CKingaku))
                                    End Select
                                End If
                            Next k
                        Next j
                        ' Converts the markers into slip counts for the form-level and per-date
                        ' class slots.
                        For k = 0 To ItemClassListSize - 2
                            ItemClassNinzu(k) = ItemClassNinzu(k) + SFlg(k)
                        Next k
                        For k = 0 To KSize - 2
                            WKensu(k) = WKensu(k) + SFlg(k)
                        Next k
                        ItemClassRaiten(ItemClassListSize - 1) = ItemClassRaiten(ItemClassListSize - 1) + 1
                        ItemClassNinzu(ItemClassListSize - 1) = ItemClassNinzu(ItemClassListSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        WNum(KSize - 1) = WNum(KSize - 1) + 1
                        WKensu(KSize - 1) = WKensu(KSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                    Next i
                    ' Row for the last date, which the break inside the loop never writes.
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    Me.ListView1.Items(GS).SubItems.Add(mDateKei)                        '売上データの値
                    '要素
                    For j = 0 To ItemClassListSize - 1
                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(WTotal(j).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add(WKensu(j).ToString)          '件数
                    Next j
                    ' Same average as the date rows, taken from the last slot of the final date.
                    w1 = 0
                    If WKensu(ItemClassListSize - 1) <> 0 Then
                        w1 = CInt(WTotal(ItemClassListSize - 1) / WKensu(ItemClassListSize - 1))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                    GS = GS + 1

                    '要素別の集積
                    For k = 0 To KSize - 1
                        WTotal(k) = 0 : WNum(k) = 0 : WKensu(k) = 0
                    Next k
                    '改行処理
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    GS = GS + 1
                    ' Counts the final date row. The grand-total row written next is not counted.
                    Uchi = Uchi + 1
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    ' Grand-total row with the same column layout as the date rows, each value
                    ' prefixed with one asterisk and read from the form-level arrays.
                    Me.ListView1.Items(GS).SubItems.Add("*合計")                        '売上データの値
                    '要素
                    For j = 0 To ItemClassListSize - 1
                        Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(ItemClassTotal(j).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add("*" & ItemClassNinzu(j).ToString)          '件数
                    Next j
                    w1 = 0
                    ' Overall average: the sum of slip totals over all slips in the form-level
                    ' total slot.
                    If ItemClassNinzu(ItemClassListSize - 1) <> 0 Then
                        w1 = CInt(ItemClassTotal(ItemClassListSize - 1) / ItemClassNinzu(ItemClassListSize - 1))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(w1.ToString))          '客単価
                    GS = GS + 1

                    ' Shows the number of date rows, not the number of slips.
                    Label4.Text = Uchi.ToString & "件"
                ' Same line-level listing as mode 1 but with no date break: all slips add into one
                ' block written after the loop, and the form-level arrays are added to as in mode
                ' 1.
                Case 3  '担当者別明細表示
                    '期間内の明細表示
                    For i = 0 To DSize - 1
                        For j = 0 To ItemClassListSize - 2
                            SFlg(j) = 0
                        Next j

                        ' Slip row built exactly as in mode 1, so the columns match that listing.
                        Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                        Me.ListView1.Items(GS).SubItems.Add(D(i).Date1)                        '売上データの値
                        Me.ListView1.Items(GS).SubItems.Add(D(i).DenNum)                       '伝票№
                        Select Case Val(D(i).Genkin)
                            Case 1 : Me.ListView1.Items(GS).SubItems.Add("現")					 '現金
                            Case 2 : Me.ListView1.Items(GS).SubItems.Add("掛")					 '掛
                            Case 3 : Me.ListView1.Items(GS).SubItems.Add("ｸﾚ")					 'クレジット
                            Case Else : Me.ListView1.Items(GS).SubItems.Add("")
                        End Select
                        Me.ListView1.Items(GS).SubItems.Add(UriClass_GetName(D(i).UriClass))                    '売上区分
                        Me.ListView1.Items(GS).SubItems.Add(Section_GetName(D(i).SectionCode))              '課コード→名称
                        Me.ListView1.Items(GS).SubItems.Add(Staff_GetName(D(i).StaffCode) & "(" & D(i).StaffCode & ")")                       '担当者→名称
                        Me.ListView1.Items(GS).SubItems.Add(D(i).TksCode)                       '得意先№
                        Me.ListView1.Items(GS).SubItems.Add(Tks_GetKarteNo(D(i).TksCode))  'カルテNo==>処方№
                        Me.ListView1.Items(GS).SubItems.Add(Tks_GetName(D(i).TksCode))      '得意先コード→名称
                        ' A slip with no lines still takes one padded row whose index ends in
                        ' eight zeros.
                        If D(i).DSize > 0 Then
                            For j = 0 To D(i).DSize - 1
                                If j > 0 Then
                                    GS = GS + 1
                                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                                    Me.ListView1.Items(GS).SubItems.Add("")                           'NO.
                                    Me.ListView1.Items(GS).SubItems.Add("")                           '伝票№
                                    Me.ListView1.Items(GS).SubItems.Add("")                         '現金掛け区分
                                    Me.ListView1.Items(GS).SubItems.Add("")                       '売上区分
                                    Me.ListView1.Items(GS).SubItems.Add("")     '課
                                    Me.ListView1.Items(GS).SubItems.Add("")                               '担当者
                                    Me.ListView1.Items(GS).SubItems.Add("")                      '得意先№
                                    Me.ListView1.Items(GS).SubItems.Add("")              'カルテNo
                                    Me.ListView1.Items(GS).SubItems.Add("")                 '得意先名称
                                End If
                                Me.ListView1.Items(GS).SubItems.Add(D(i).D(j).ItemName)         '商品名
                                Me.ListView1.Items(GS).SubItems.Add(D(i).D(j).Suryo)			'個数
                                Select Case ZeiMode
                                    Case 1						'内税
                                        If Val(GetNumStr(D(i).D(j).Suryo)) = 0 Then
                                            Me.ListView1.Items(GS).SubItems.Add("")
                                        Else
                                            Me.ListView1.Items(GS).SubItems.Add((Val(GetNumStr(D(i).D(j).CminKingaku)) / Val(GetNumStr(D(i).D(j).Suryo))).ToString)
                                        End If
                                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(D(i).D(j).CminKingaku))		  '内税額
                                    Case Else					'外税
                                        If Val(GetNumStr(D(i).D(j).Suryo)) = 0 Then
                                            Me.ListView1.Items(GS).SubItems.Add("")
                                        Else
                                            Me.ListView1.Items(GS).SubItems.Add((Val(GetNumStr(D(i).D(j).CKingaku)) / Val(GetNumStr(D(i).D(j).Suryo))).ToString)
                                        End If
                                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(D(i).D(j).CKingaku))		  '外税額
                                End Select
                                Me.ListView1.Items(GS).SubItems.Add(D(i).IndexCode & j.ToString("00000000"))     'index
                                '合計集計
                                For k = 0 To ItemClassListSize - 2
                                    If ItemClassList(k) = D(i).D(j).ItemClass1Code Then
                                        SFlg(k) = 1
                                        ItemClassRaiten(k) = ItemClassRaiten(k) + 1 : Select Case ZeiMode
                                            Case 1
                                                ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).D(j).CminKingaku))
                                            Case Else
                                                ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).D(j).CKingaku))
                                        End Select
                                    End If
                                Next k
                                '日計の集積
                                For k = 0 To KSize - 2
                                    If KakulItemName(k) = D(i).D(j).ItemClass1Code Then
                                        WNum(k) = WNum(k) + 1 : Select Case ZeiMode
                                            Case 1
                                                WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).D(j).CminKingaku))
                                            Case Else
                                                WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).D(j).CKingaku))
                                        End Select
                                    End If
                                Next k
                            Next j
                        Else
                            Me.ListView1.Items(GS).SubItems.Add("")           '個数
                            Me.ListView1.Items(GS).SubItems.Add("")           '外税額
                            Me.ListView1.Items(GS).SubItems.Add("")           '外税額
                            Me.ListView1.Items(GS).SubItems.Add("")           '外税額
                            Me.ListView1.Items(GS).SubItems.Add(D(i).IndexCode & "00000000")     'index
                        End If
                        ' Adds 1 per class present on the slip, both to the form-level slip counts
                        ' and to the block's counts.
                        For k = 0 To ItemClassListSize - 2
                            ItemClassNinzu(k) = ItemClassNinzu(k) + SFlg(k)
                        Next k
                        For k = 0 To KSize - 2
                            WKensu(k) = WKensu(k) + SFlg(k)
                        Next k
                        ItemClassRaiten(ItemClassListSize - 1) = ItemClassRaiten(ItemClassListSize - 1) + 1
                        ItemClassNinzu(ItemClassListSize - 1) = ItemClassNinzu(ItemClassListSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        WNum(KSize - 1) = WNum(KSize - 1) + 1
                        ' ItemClassListSize - 1 and KSize - 1 name the same slot, so this counts
                        ' the slip in the total slot as the other modes do.
                        WKensu(ItemClassListSize - 1) = WKensu(ItemClassListSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        GS = GS + 1
                    Next i
                    ' One closing block that covers every slip in D, not a single date.
                    For j = 0 To KSize - 1
                        Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                        '項目
                        If KakulItemName(j) = "**" Then
                            Me.ListView1.Items(GS).SubItems.Add("*日計")
                        Else
                            Me.ListView1.Items(GS).SubItems.Add("*" & ItemClass1_GetName(KakulItemName(j)))
                        End If
                        Me.ListView1.Items(GS).SubItems.Add("")                        '商品名
                        Me.ListView1.Items(GS).SubItems.Add("")                       '個数
                        Me.ListView1.Items(GS).SubItems.Add("")                    '税込み
                        Me.ListView1.Items(GS).SubItems.Add("")                        '税込み不明金額修正
                        Me.ListView1.Items(GS).SubItems.Add("")                   '税抜き
                        Me.ListView1.Items(GS).SubItems.Add("")                               '内税額
                        Me.ListView1.Items(GS).SubItems.Add("")                            'インデックス
                        Me.ListView1.Items(GS).SubItems.Add("")               '合計金額
                        w1 = 0
                        If WKensu(j) <> 0 Then
                            w1 = CInt(WTotal(j) / WKensu(j))
                        End If
                        If KakulItemName(j) = "**" Then
                            ' The label carries no date because this mode never sets the group
                            ' date.
                            Me.ListView1.Items(GS).SubItems.Add("*日計客単価  " & SetNumStringTxt(CStr(w1)) & "(" & CStr(WKensu(j)) & "人)")
                        Else
                            Me.ListView1.Items(GS).SubItems.Add("*" & ItemClass1_GetName(KakulItemName(j)) & "客単価  " & SetNumStringTxt(CStr(w1)) & "(" & CStr(WKensu(j)) & "人)")
                        End If
                        Me.ListView1.Items(GS).SubItems.Add("")        '他社コード
                        Me.ListView1.Items(GS).SubItems.Add("")          'メーカー品番
                        ' The block's amount for the slot is shown with one asterisk, as in the
                        ' daily rows of mode 1.
                        Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(SetNumStringTxt(WTotal(j).ToString)))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add("")                    '自動（手動）取り込み
                        GS = GS + 1
                    Next j
                    '改行処理
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    GS = GS + 1
                    ' Shows the number of slips, as in mode 1.
                    Label4.Text = DSize.ToString & "件"
                ' Grouping, columns and counters are the same as in mode 2, including Label4
                ' showing the number of date rows.
                Case 4  '担当者別合計
                    '期間内の明細表示
                    For i = 0 To DSize - 1
                        If i = 0 Then
                            mDateKei = D(i).Date1
                        Else
                            ' A change of Date1 writes the finished date's row and zeroes the
                            ' per-date arrays before the current slip is added.
                            If mDateKei <> D(i).Date1 Then
                                'データ改装が変わる→日計の表示
                                Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                                Me.ListView1.Items(GS).SubItems.Add(mDateKei)                        '売上データの値
                                '要素
                                For j = 0 To ItemClassListSize - 1
                                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(WTotal(j).ToString))          '外税額
                                    Me.ListView1.Items(GS).SubItems.Add(WKensu(j).ToString)          '件数
                                Next j
                                w1 = 0
                                If WKensu(ItemClassListSize - 1) <> 0 Then
                                    w1 = CInt(WTotal(ItemClassListSize - 1) / WKensu(ItemClassListSize - 1))
                                End If
                                Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                                GS = GS + 1
                                mDateKei = D(i).Date1
                                For k = 0 To KSize - 1
                                    WTotal(k) = 0 : WNum(k) = 0 : WKensu(k) = 0
                                Next k
                                Uchi = Uchi + 1
                            End If
                        End If
                        For j = 0 To ItemClassListSize - 2
                            SFlg(j) = 0
                        Next j

                        ' Only the class totals are filled from the lines. No line rows are
                        ' written in this mode.
                        For j = 0 To D(i).DSize - 1
                            For k = 0 To ItemClassListSize - 2
                                If ItemClassList(k) = D(i).D(j).ItemClass1Code Then
                                    SFlg(k) = 1
                                    ItemClassRaiten(k) = ItemClassRaiten(k) + 1 : Select Case ZeiMode
                                        Case 1
                                            ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).D(j).CminKingaku))
                                        Case Else
                                            ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).D(j).CKingaku))
                                    End Select
                                End If
                            Next k
                            '日計の集積
                            For k = 0 To KSize - 2
                                If KakulItemName(k) = D(i).D(j).ItemClass1Code Then
                                    WNum(k) = WNum(k) + 1 : Select Case ZeiMode
                                        Case 1
                                            WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).D(j).CminKingaku))
                                        Case Else
                                            WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).D(j).CKingaku))
                                    End Select
                                End If
                            Next k
                        Next j
                        ' Each class present on the slip adds 1 to the form-level and per-date
                        ' slip counts.
                        For k = 0 To ItemClassListSize - 2
                            ItemClassNinzu(k) = ItemClassNinzu(k) + SFlg(k)
                        Next k
                        For k = 0 To KSize - 2
                            WKensu(k) = WKensu(k) + SFlg(k)
                        Next k
                        ItemClassRaiten(ItemClassListSize - 1) = ItemClassRaiten(ItemClassListSize - 1) + 1
                        ItemClassNinzu(ItemClassListSize - 1) = ItemClassNinzu(ItemClassListSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        WNum(KSize - 1) = WNum(KSize - 1) + 1
                        WKensu(KSize - 1) = WKensu(KSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                    Next i
                    ' Row for the final date, written after the loop.
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    Me.ListView1.Items(GS).SubItems.Add(mDateKei)                        '売上データの値
                    '要素
                    For j = 0 To ItemClassListSize - 1
                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(WTotal(j).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add(WKensu(j).ToString)          '件数
                    Next j
                    w1 = 0
                    If WKensu(ItemClassListSize - 1) <> 0 Then
                        w1 = CInt(WTotal(ItemClassListSize - 1) / WKensu(ItemClassListSize - 1))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                    GS = GS + 1

                    '要素別の集積
                    For k = 0 To KSize - 1
                        WTotal(k) = 0 : WNum(k) = 0 : WKensu(k) = 0
                    Next k
                    '改行処理
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    GS = GS + 1
                    ' Counts the final date row, so Uchi equals the number of distinct date
                    ' groups.
                    Uchi = Uchi + 1
                    ' Grand-total row from the form-level arrays, each value prefixed with one
                    ' asterisk.
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    Me.ListView1.Items(GS).SubItems.Add("*合計")                        '売上データの値
                    '要素
                    For j = 0 To ItemClassListSize - 1
                        Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(ItemClassTotal(j).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add("*" & ItemClassNinzu(j).ToString)          '件数
                    Next j
                    w1 = 0
                    If ItemClassNinzu(ItemClassListSize - 1) <> 0 Then
                        w1 = CInt(ItemClassTotal(ItemClassListSize - 1) / ItemClassNinzu(ItemClassListSize - 1))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(w1.ToString))          '客単価
                    GS = GS + 1

                    ' Shows the number of date rows.
                    Label4.Text = Uchi.ToString & "件"
                ' Groups slips by the payment code D(i).Genkin instead of by line class. Each
                ' ItemClassList entry is compared with Genkin, the whole slip total goes to the
                ' matching slot, and slip lines are not read.
                Case 5  'レジスタ別合計
                    '期間内の明細表示
                    For i = 0 To DSize - 1
                        If i = 0 Then
                            mDateKei = D(i).Date1
                        Else
                            If mDateKei <> D(i).Date1 Then
                                'データ改装が変わる→日計の表示
                                Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                                Me.ListView1.Items(GS).SubItems.Add(mDateKei)                        '売上データの値
                                '要素
                                For j = 0 To ItemClassListSize - 1
                                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(WTotal(j).ToString))          '外税額
                                    Me.ListView1.Items(GS).SubItems.Add(WKensu(j).ToString)          '件数
                                Next j
                                w1 = 0
                                If WKensu(ItemClassListSize - 1) <> 0 Then
                                    w1 = CInt(WTotal(ItemClassListSize - 1) / WKensu(ItemClassListSize - 1))
                                End If
                                Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                                GS = GS + 1
                                mDateKei = D(i).Date1
                                For k = 0 To KSize - 1
                                    WTotal(k) = 0 : WNum(k) = 0 : WKensu(k) = 0
                                Next k
                                Uchi = Uchi + 1
                            End If
                        End If
                        For k = 0 To ItemClassListSize - 2
                            ' A matching slip adds 1 to ItemClassNinzu and its slip total to
                            ' ItemClassTotal. ItemClassRaiten is left as it was in this mode.
                            If ItemClassList(k) = D(i).Genkin Then
                                ItemClassNinzu(k) = ItemClassNinzu(k) + 1 : Select Case ZeiMode
                                    Case 1
                                        ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).CMinTotal))
                                    Case Else
                                        ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).CTotal))
                                End Select
                            End If
                        Next k
                        For k = 0 To KSize - 2
                            ' Per-date match on the same code. WKensu counts matching slips and is
                            ' later both the count column and the divisor.
                            If KakulItemName(k) = D(i).Genkin Then
                                WKensu(k) = WKensu(k) + 1 : Select Case ZeiMode
                                    Case 1
                                        WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).CMinTotal))
                                    Case Else
                                        WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).CTotal))
                                End Select
                            End If
                        Next k
                        ' Every slip goes into the last slot, whatever its payment code. A code
                        ' that matches no entry shows up only there.
                        ItemClassNinzu(ItemClassListSize - 1) = ItemClassNinzu(ItemClassListSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        ' For example, a date with two slips of 1200 and 800 ends with
                        ' WKensu(KSize - 1) = 2 and WTotal(KSize - 1) = 2000, so the average is
                        ' 1000.
                        WKensu(KSize - 1) = WKensu(KSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                    Next i
                    ' Row for the final date, written after the loop.
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    Me.ListView1.Items(GS).SubItems.Add(mDateKei)                        '売上データの値
                    '要素
                    For j = 0 To ItemClassListSize - 1
                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(WTotal(j).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add(WKensu(j).ToString)          '件数
                    Next j
                    w1 = 0
                    If WKensu(ItemClassListSize - 1) <> 0 Then
                        w1 = CInt(WTotal(ItemClassListSize - 1) / WKensu(ItemClassListSize - 1))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                    GS = GS + 1

                    '要素別の集積
                    For k = 0 To KSize - 1
                        WTotal(k) = 0 : WNum(k) = 0 : WKensu(k) = 0
                    Next k
                    '改行処理
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    GS = GS + 1
                    ' Counts the final date row, so Label4 shows the number of date rows.
                    Uchi = Uchi + 1
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    Me.ListView1.Items(GS).SubItems.Add("*合計")                        '売上データの値
                    '要素
                    For j = 0 To ItemClassListSize - 1
                        ' Grand amounts and slip counts come from ItemClassTotal and
                        ' ItemClassNinzu, the two arrays this mode adds to.
                        Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(ItemClassTotal(j).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add("*" & ItemClassNinzu(j).ToString)          '件数
                    Next j
                    w1 = 0
                    If ItemClassNinzu(ItemClassListSize - 1) <> 0 Then
                        w1 = CInt(ItemClassTotal(ItemClassListSize - 1) / ItemClassNinzu(ItemClassListSize - 1))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(w1.ToString))          '客単価
                    GS = GS + 1

                    ' Shows the number of date rows.
                    Label4.Text = Uchi.ToString & "件"
                ' Groups slips by D(i).UriClass. WNum and ItemClassRaiten hold the slip counts
                ' here instead of WKensu and ItemClassNinzu; the slip total goes to the matching
                ' slot and to the last slot.
                Case 6  '売上区分別合計
                    '期間内の明細表示
                    For i = 0 To DSize - 1
                        If i = 0 Then
                            mDateKei = D(i).Date1
                        Else
                            If mDateKei <> D(i).Date1 Then
                                'データ改装が変わる→日計の表示
                                Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                                Me.ListView1.Items(GS).SubItems.Add(mDateKei)                        '売上データの値
                                '要素
                                For j = 0 To ItemClassListSize - 1
                                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(WTotal(j).ToString))          '外税額
                                    ' The count column shows WNum, which in this mode counts whole
                                    ' slips, not lines.
                                    Me.ListView1.Items(GS).SubItems.Add(WNum(j).ToString)          '件数
                                Next j
                                w1 = 0
                                ' The date average divides by WNum of the total slot, which here
                                ' is the number of slips on that date.
                                If WNum(ItemClassListSize - 1) <> 0 Then
                                    w1 = CInt(WTotal(ItemClassListSize - 1) / WNum(ItemClassListSize - 1))
                                End If
                                Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                                GS = GS + 1
                                mDateKei = D(i).Date1
                                For k = 0 To KSize - 1
                                    ' Only WTotal and WNum are reset, the two per-date arrays this
                                    ' mode fills.
                                    WTotal(k) = 0 : WNum(k) = 0
                                Next k
                                Uchi = Uchi + 1
                            End If
                        End If
                        For k = 0 To ItemClassListSize - 2
                            ' A slip counts in at most one class slot, because each slip has a
                            ' single UriClass and each slot is compared once.
                            If ItemClassList(k) = D(i).UriClass Then
                                ItemClassRaiten(k) = ItemClassRaiten(k) + 1 : Select Case ZeiMode
                                    Case 1
                                        ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).CMinTotal))
                                    Case Else
                                        ItemClassTotal(k) = ItemClassTotal(k) + Val(GetNumStr(D(i).CTotal))
                                End Select
                            End If
                        Next k
                        For k = 0 To KSize - 2
                            If KakulItemName(k) = D(i).UriClass Then
                                WNum(k) = WNum(k) + 1 : Select Case ZeiMode
                                    Case 1
                                        WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).CMinTotal))
                                    Case Else
                                        WTotal(k) = WTotal(k) + Val(GetNumStr(D(i).CTotal))
                                End Select
                            End If
                        Next k
                        ' Every slip adds 1 to the last slot of ItemClassRaiten, which the
                        ' grand-total row below divides by.
                        ItemClassRaiten(ItemClassListSize - 1) = ItemClassRaiten(ItemClassListSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                ItemClassTotal(ItemClassListSize - 1) = ItemClassTotal(ItemClassListSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        ' The per-date total slot counts each slip once in WNum, whatever its
                        ' UriClass.
                        WNum(KSize - 1) = WNum(KSize - 1) + 1
                        Select Case ZeiMode
                            Case 1
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                WTotal(KSize - 1) = WTotal(KSize - 1) + Val(GetNumStr(D(i).CTotal))
                        End Select
                    Next i
                    ' Row for the final date, using WNum for the counts as the rows in the loop
                    ' do.
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    Me.ListView1.Items(GS).SubItems.Add(mDateKei)                        '売上データの値
                    '要素
                    For j = 0 To ItemClassListSize - 1
                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(WTotal(j).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add(WNum(j).ToString)          '件数
                    Next j
                    w1 = 0
                    If WNum(ItemClassListSize - 1) <> 0 Then
                        w1 = CInt(WTotal(ItemClassListSize - 1) / WNum(ItemClassListSize - 1))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                    GS = GS + 1

                    '要素別の集積
                    For k = 0 To KSize - 1
                        WTotal(k) = 0 : WNum(k) = 0
                    Next k
                    '改行処理
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    GS = GS + 1
                    Uchi = Uchi + 1
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    Me.ListView1.Items(GS).SubItems.Add("*合計")                        '売上データの値
                    '要素
                    For j = 0 To ItemClassListSize - 1
                        Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(ItemClassTotal(j).ToString))          '外税額
                        ' Grand counts come from ItemClassRaiten, the counter this mode
                        ' increments.
                        Me.ListView1.Items(GS).SubItems.Add("*" & ItemClassRaiten(j).ToString)          '件数
                    Next j
                    w1 = 0
                    ' Overall average is the sum of slip totals over the number of slips, both
                    ' from the last slot.
                    If ItemClassRaiten(ItemClassListSize - 1) <> 0 Then
                        w1 = CInt(ItemClassTotal(ItemClassListSize - 1) / ItemClassRaiten(ItemClassListSize - 1))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add("*" & SetNumStringTxt(w1.ToString))          '客単価
                    GS = GS + 1

                    ' Shows the number of date rows.
                    Label4.Text = Uchi.ToString & "件"
                ' Counts slips and sums slip totals per weekday over the whole period. This mode
                ' ignores dates and classes and leaves the form-level arrays unchanged.
                Case 7  '曜日別合計
                    '期間内の明細表示
                    For i = 0 To DSize - 1
                        ' D(i).WeekDay is used directly as the index. For example, two slips with
                        ' WeekDay 1 and totals 1200 and 800 give sTotal(1) = 2 and SNum(1) = 2000.
                        sTotal(D(i).WeekDay) = sTotal(D(i).WeekDay) + 1
                        '伝票点数
                        Select Case ZeiMode
                            Case 1
                                SNum(D(i).WeekDay) = SNum(D(i).WeekDay) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                SNum(D(i).WeekDay) = SNum(D(i).WeekDay) + Val(GetNumStr(D(i).CTotal))
                        End Select
                        '計の集計
                        sTotal(7) = sTotal(7) + 1
                        Select Case ZeiMode
                            Case 1
                                SNum(7) = SNum(7) + Val(GetNumStr(D(i).CMinTotal))
                            Case Else
                                SNum(7) = SNum(7) + Val(GetNumStr(D(i).CTotal))
                        End Select
                    Next i
                    '要素別の集積
                    For i = 0 To 6
                        Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                        Me.ListView1.Items(GS).SubItems.Add(Week(i))                        '売上データの値
                        '要素
                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(SNum(i).ToString))          '外税額
                        Me.ListView1.Items(GS).SubItems.Add(sTotal(i).ToString)          '件数
                        w1 = 0
                        If sTotal(i) <> 0 Then
                            ' Average per slip for the weekday: 2000 over 2 slips gives 1000.
                            w1 = CInt(SNum(i) / sTotal(i))
                        End If
                        Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                        GS = GS + 1
                    Next i

                    ' A blank row separates the weekday rows from the overall row.
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    GS = GS + 1
                    Me.ListView1.Items.Add("", GS)      'Listviewアイテムの追加
                    Me.ListView1.Items(GS).SubItems.Add(Week(7))                        '売上データの値
                    '要素
                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(SNum(7).ToString))          '外税額
                    Me.ListView1.Items(GS).SubItems.Add(sTotal(7).ToString)          '件数
                    w1 = 0
                    ' When the For loop above ends, i is 7, so this tests sTotal(7), the same
                    ' count used as the divisor.
                    If sTotal(i) <> 0 Then
                        w1 = CInt(SNum(7) / sTotal(7))
                    End If
                    Me.ListView1.Items(GS).SubItems.Add(SetNumStringTxt(w1.ToString))          '客単価
                    ' Fixed at 7件, the number of weekday rows, whatever DSize is. GS is not
                    ' advanced after the overall row because nothing follows it.
                    Label4.Text = "7件"
            End Select
            ' Jumps past the no-data label so Label4 keeps the count set by the mode.
            GoTo DataView_End
DataView_NoData:
            Label4.Text = "0件"
DataView_End:
            ' Resumes painting once, on both the data path and the no-data path.
            Me.ListView1.EndUpdate() 'Listviewの更新開始
        Catch ex As Exception
            ' An exception thrown before the EndUpdate above skips that call, so it is made here.
            ' Without it the list would stay in update mode and not repaint.
            Me.ListView1.EndUpdate()
            ' Inside a Catch, Visual Basic fills Err from the caught exception, so Err.Description
            ' carries the same message as ex.Message.
            Call SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        End Try
    End Sub

End Class
