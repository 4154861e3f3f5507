' Maintains the form's in-memory customer list `D` (count `DSize`): it removes the rows the user
' selected and adds one customer looked up by code. Each added entry is built from a `Tks` row
' plus memo and sales-detail lookups. `DataGetDelete` flags records whose `Code` matches a
' selected ListView row, copies `D` into `TKSDMLISTDATA`, then compacts the unflagged records back
' into `D`. `DataGetOneAdd` reads one `Tks` row and passes it to `DataGetAdd`. `DataGetAdd` fills
' the display and sort fields and calls `DataGetAddUD` for visit history. Both entry points then
' re-sort, redraw through `DataView` and `SortChangeView`, and hide `Panel1`, while `BunsekiStop`
' acts as the cancel flag for the delete scan.
Partial Public Class Wnd_TksDMList_List
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------
    '　処理      :データ取得（削除）
    '----------------------------------------------------------------------
    Private Sub DataGetDelete()
        ' One flag per record, at the same index as `D`: 0 keeps the record and -1 removes it.
        Dim DelF(100000) As Integer
        Dim i As Integer
        Dim w_i As Integer
        Dim k As Integer

        ' The stop flag is cleared here and then checked once per record, right after `DoEvents`
        ' lets pending UI events run.
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Try

            If DSize > 0 Then
                k = 0
                PB1.Minimum = 0
                ' The bar's range is twice the record count, but this scan moves `k` on by one per
                ' record, so for `DSize`=5 the range is 0..9 and `k` takes the values 0..4.
                PB1.Maximum = DSize * 2 - 1
                PB1.Value = k
                PB1.Visible = True
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()

                For i = 0 To DSize - 1
                    ' This guard keeps `Value` within the bar's range, because assigning a value
                    ' above `Maximum` throws.
                    If k <= PB1.Maximum Then
                        PB1.Value = k
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    k = k + 1
                    ' A cancel exits before record i is flagged. The compaction below is then
                    ' skipped completely, so `D` and `DSize` stay as they were.
                    If BunsekiStop <> 0 Then Exit For

                    DelF(i) = 0
                    ' A record is flagged when any selected item's second column (`SubItems(1)`)
                    ' equals its `Code`. Selecting the same code twice just sets -1 again.
                    For w_i = 0 To ListView1.SelectedItems.Count - 1
                        If ListView1.SelectedItems(w_i).SubItems(1).Text = D(i).Code Then DelF(i) = -1
                    Next
                Next

                If BunsekiStop = 0 Then
                    ' All records are copied out first so that `D` can be overwritten in place
                    ' while compacting. For example, codes A,B,C with B flagged give `D` = A,C and
                    ' `DSize` = 2.
                    TKSDMLISTDATASize = 0
                    For i = 0 To DSize - 1
                        TKSDMLISTDATA(TKSDMLISTDATASize) = D(i)
                        TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                    Next

                    DSize = 0
                    For i = 0 To TKSDMLISTDATASize - 1
                        If DelF(i) = 0 Then
                            D(DSize) = TKSDMLISTDATA(i)
                            DSize = DSize + 1
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ' An error only shows a message; the sort, redraw and focus steps below still run.
            SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        End Try

        ' Sorting needs at least two records, and `DataSort` takes inclusive first and last
        ' indices.
        If DSize > 1 Then DataSort(0, DSize - 1)

        DataView()

        '一覧表示
        SortChangeView()

        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1

        ' The cancel is reported only after the list has been redrawn, and then the form closes.
        If BunsekiStop <> 0 Then
            SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If

    End Sub

    '----------------------------------------------------------------------
    '　処理      :データ取得（追加）
    '----------------------------------------------------------------------
    Private Sub DataGetOneAdd(ByVal Code As String)
        Dim DbCmd As System.Data.OleDb.OleDbCommand
        Dim DbReader As System.Data.OleDb.OleDbDataReader
        Dim i As Integer
        Dim A As Integer

        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Try

            DbCmd = Db.CreateCommand()
            ' This is a positional parameter query on the customer code, and only the first
            ' matching row is read.
            DbCmd.CommandText = "SELECT * FROM [Tks] WHERE [Code]=?"
            DbCmd.Parameters.AddWithValue("@Code", Code)
            DbReader = DbCmd.ExecuteReader()

            If DbReader.Read = True Then
                ' The new record is built in slot `D(DSize)`, one past the end, before the
                ' duplicate check. If the code is already listed, `DSize` is not increased, so
                ' that slot is simply overwritten by the next add.
                D(DSize) = DataGetAdd(D(DSize), DbReader)
                A = 0
                For i = 0 To DSize - 1
                    If D(i).Code = D(DSize).Code Then A = -1
                Next
                If A = 0 Then DSize = DSize + 1
            End If
            DbReader.Close()

        Catch ex As Exception
            ' `DbReader` is still `Nothing` when the failure happened before `ExecuteReader`
            ' returned.
            If DbReader IsNot Nothing Then DbReader.Close()
            SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        End Try

        ' This is the same re-sort and redraw sequence used after a deletion, and it also runs
        ' when no row matched.
        If DSize > 1 Then DataSort(0, DSize - 1)

        DataView()

        '一覧表示
        SortChangeView()

        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1

    End Sub

    '----------------------------------------------------------------------
    '　処理      :データ取得（追加）
    '　引数      :D(I)             表示用データ
    '----------------------------------------------------------------------
    Private Function DataGetAdd(ByVal D As TKSDMLISTDATATYPE, ByVal DbReader As System.Data.OleDb.OleDbDataReader) As TKSDMLISTDATATYPE
        Dim DbCmd As System.Data.OleDb.OleDbCommand
        Dim DbReader2 As System.Data.OleDb.OleDbDataReader
        Dim w_A As Double
        Dim w_Tanka As Integer
        Dim w_Date As String

        Try
            ' Every text field is passed through `SRtrim` before it is stored.
            D.IndexCode = SRtrim(DbReader("Index"))                 'インデックスコード

            D.Code = SRtrim(DbReader("Code"))                       'コード
            D.Resign = SRtrim(DbReader("Resign"))                   '解約
            ' The karte number is shown only when `Resign` evaluates to exactly 1. For example,
            ' "0" or an empty value gives the "[失客]" placeholder instead.
            If Val(D.Resign) <> 1 Then                              'カルテ番号
                D.KarteNo = "[失客]"
            Else
                D.KarteNo = SRtrim(DbReader("KarteCode"))
            End If
            D.Name = SRtrim(DbReader("Name"))                       '顧客名
            D.Keisyo = SRtrim(DbReader("Keisyo"))                   '顧客敬称
            D.Kana = SRtrim(DbReader("Kana"))                       '顧客名かな

            D.BDayYear = SRtrim(DbReader("BDay_Year"))              '生年月日(年)
            D.BDayMonth = SRtrim(DbReader("BDay_Month"))            '生年月日(月)
            D.BDayDay = SRtrim(DbReader("BDay_Day"))                '生年月日(日)
            ' The birthday is joined from its non-empty parts with "/". For example, year 1980,
            ' empty month and day 5 give "1980/5".
            w_Date = ""                                             '生年月日
            If D.BDayYear.Length > 0 Then w_Date = w_Date & D.BDayYear
            If D.BDayMonth.Length > 0 Then
                If w_Date.Length > 0 Then w_Date = w_Date & "/"
                w_Date = w_Date & D.BDayMonth
            End If
            If D.BDayDay.Length > 0 Then
                If w_Date.Length > 0 Then w_Date = w_Date & "/"
                w_Date = w_Date & D.BDayDay
            End If
            D.BDay = w_Date

            D.BDayOld = Tks_GetYearsOld(D.BDayYear, D.BDayMonth, D.BDayDay)

            ' `Sex` code 1 maps to 男, 2 maps to 女, and any other value, including empty, becomes
            ' an empty string.
            w_A = Val(SRtrim(DbReader("Sex")))                      '性別
            If w_A = 1 Then
                D.Sex = "男"
            ElseIf w_A = 2 Then
                D.Sex = "女"
            Else
                D.Sex = ""
            End If

            D.Class1Code = SRtrim(DbReader("Class1Code"))           '区分1
            D.Class2Code = SRtrim(DbReader("Class2Code"))           '区分2
            D.Class3Code = SRtrim(DbReader("Class3Code"))           '区分3
            D.StaffCode = SRtrim(DbReader("StaffCode"))             '担当者コード
            ' The section is not read from the row; it is looked up from the staff code.
            D.SectionCode = Staff_GetSection(D.StaffCode)

            D.FirstDate = SRtrim(DbReader("FirstDate"))             '初回購入日
            D.LastDate = SRtrim(DbReader("LastDate"))               '最終購買日
            D.NextDate = SRtrim(DbReader("NextDate"))               '次回購入日
            ' `Val` yields a Double, which `CInt` rounds to an integer before it is formatted for
            ' display.
            w_Tanka = CInt(Val(SRtrim(DbReader("AveTanka"))))       '平均客単価
            D.AveTanka = SetNumStringTxt(w_Tanka.ToString)
            w_A = Val(SRtrim(DbReader("AveWorkTime")))              '平均施術時間
            D.AveWorkTime = GetHHMM(w_A.ToString)
            w_A = Val(SRtrim(DbReader("AveDate")))                  '平均間隔日数
            ' The average interval is always shown with two decimals, so 7.5 becomes "7.50".
            D.AveTime = w_A.ToString("0.00")

            D.Point = SRtrim(DbReader("Point"))                     '現有ポイント
            D.Lank1 = SRtrim(DbReader("Lank1"))                     '現在のランク１
            D.Lank2 = SRtrim(DbReader("Lank2"))                     '現在のランク２

            D.Tel = SRtrim(DbReader("Tel"))                         '電話番号
            D.Fax = SRtrim(DbReader("Fax"))                         'ファックス
            D.HandyPhone = SRtrim(DbReader("HandyPhone"))           '携帯電話
            D.ZipCode = SRtrim(DbReader("Post"))                    '郵便番号
            D.Addr1 = SRtrim(DbReader("Addr1"))                     '住所１
            D.Addr2 = SRtrim(DbReader("Addr2"))                     '住所２
            D.DMResign = SRtrim(DbReader("DMResign"))               'ダイレクトメール拒否
            D.Mail1 = SRtrim(DbReader("Mail1"))                     'mail1
            D.Mail1Resign = SRtrim(DbReader("Mail1Resign"))         'mail1配信拒否
            D.Mail2 = SRtrim(DbReader("Mail2"))                     'mail2
            D.Mail2Resign = SRtrim(DbReader("Mail2Resign"))         'mail2配信拒否

            D.MotiveCode = SRtrim(DbReader("MotiveCode"))           '動機コード
            ' `ChkBikou` starts as the motive memo and is later extended with the customer memos,
            ' family memos, sales memos and item names. This makes it one combined text.
            D.MotiveMemo = SRtrim(DbReader("MotiveMemo"))           '動機経緯メモ

            '備考
            D.ChkBikou = SRtrim(DbReader("MotiveMemo"))


            D.TotalKaisu = SRtrim(DbReader("TotalRaiten"))         '来店回数
            ' Each memo block has its own `Try`, so a failure leaves `Bikou` partly filled and the
            ' rest of the record is still built.
            Try
                D.Bikou = ""
                DbCmd = Db.CreateCommand()
                ' The range selects memo keys made of the customer's `Index` followed by an
                ' eight-character suffix from 00000000 to 99999999. These keys are read in `Index`
                ' order.
                DbCmd.CommandText = "SELECT * FROM [TksMemo1] WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
                DbCmd.Parameters.AddWithValue("@IndexFrom", SRtrim(DbReader("Index")) & "00000000")
                DbCmd.Parameters.AddWithValue("@IndexTo", SRtrim(DbReader("Index")) & "99999999")
                DbReader2 = DbCmd.ExecuteReader()
                Do Until DbReader2.Read() = False
                    ' In `Bikou`, entries are separated by a full-width comma, while in `ChkBikou`
                    ' the same entries are separated by a space.
                    If D.Bikou.Length > 0 Then
                        D.Bikou = D.Bikou & "，"
                        D.ChkBikou = D.ChkBikou & " "
                    End If
                    D.Bikou = D.Bikou & SRtrim(DbReader2("Str"))
                    D.ChkBikou = D.ChkBikou & SRtrim(DbReader2("Str"))
                Loop
                DbReader2.Close()
            Catch ex As Exception
            End Try

            '家族・関連備考
            Try
                ' Family memos come from `TksMemo2` using the same key range. They are appended to
                ' `ChkBikou` with a space only when it already has text.
                D.FamilyBikou = ""
                DbCmd = Db.CreateCommand()
                DbCmd.CommandText = "SELECT * FROM [TksMemo2] WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
                DbCmd.Parameters.AddWithValue("@IndexFrom", SRtrim(DbReader("Index")) & "00000000")
                DbCmd.Parameters.AddWithValue("@IndexTo", SRtrim(DbReader("Index")) & "99999999")
                DbReader2 = DbCmd.ExecuteReader()
                Do Until DbReader2.Read() = False
                    If D.FamilyBikou.Length > 0 Then
                        D.FamilyBikou = D.FamilyBikou & "，"
                    End If
                    D.FamilyBikou = D.FamilyBikou & SRtrim(DbReader2("Str"))
                    If D.ChkBikou.Length > 0 Then
                        D.ChkBikou = D.ChkBikou & " "
                    End If
                    D.ChkBikou = D.ChkBikou & SRtrim(DbReader2("Str"))
                Loop
                DbReader2.Close()
            Catch ex As Exception
            End Try

            ' The visit count is reset here because `DataGetAddUD` only adds to it.
            D.RaitenKaisu = 0
            D = DataGetAddUD(D)

            w_A = Val(D.Code)
            ' Codes are zero-padded so that string order matches numeric order; for example,
            ' `Code` "42" becomes "00000042".
            D.SortIndex1 = w_A.ToString("00000000")
            w_A = Val(D.KarteNo)
            D.SortIndex2 = w_A.ToString("00000000")
            w_A = Val(GetNumStr(D.ZipCode))
            ' Only the digits of the postal code are kept, padded to sixteen places.
            D.SortIndex3 = w_A.ToString("0000000000000000")
            w_A = Val(D.Code)
            ' Sort keys 4 to 6 are built the same way: kana followed by the padded code, so equal
            ' kana fall back to code order.
            D.SortIndex4 = D.Kana & w_A.ToString("00000000")
            w_A = Val(D.Code)
            D.SortIndex5 = D.Kana & w_A.ToString("00000000")
            w_A = Val(D.Code)
            D.SortIndex6 = D.Kana & w_A.ToString("00000000")

        Catch ex As Exception
        End Try
        ' An exception in the outer block is swallowed, and the record is returned with whatever
        ' fields were filled before it.
        Return D

    End Function

    '----------------------------------------------------------------------
    '　処理      :データ取得(追加）（来店）
    '　引数      :I                データポインター
    '----------------------------------------------------------------------
    Private Function DataGetAddUD(ByVal D As TKSDMLISTDATATYPE) As TKSDMLISTDATATYPE
        Dim DbCmd As System.Data.OleDb.OleDbCommand            'データコマンド
        Dim DbReader As System.Data.OleDb.OleDbDataReader       'データリーダー
        Dim DbCmd2 As System.Data.OleDb.OleDbCommand           'データコマンド
        Dim DbReader2 As System.Data.OleDb.OleDbDataReader      'データリーダー
        Dim i As Integer
        Dim w_Temp As String
        Dim w_Where As String

        Try
            ' `UDSize` stays 0 unless the settings check below passes.
            D.UDSize = 0
            ' Sales history is loaded only when one of these settings is active: entry 20 is 1 or
            ' 2, entry 21 or 22 is non-zero, or entry 23, 24, 30 or 31 is non-empty. Otherwise
            ' `UD` stays empty and `RaitenKaisu` stays 0.
            If Val(Cfg.TksDMListStr(20)) = 1 Or Val(Cfg.TksDMListStr(20)) = 2 Or Val(Cfg.TksDMListStr(21)) <> 0 Or Val(Cfg.TksDMListStr(22)) <> 0 Or Cfg.TksDMListStr(23).Length > 0 Or Cfg.TksDMListStr(31).Length > 0 Or Cfg.TksDMListStr(24).Length > 0 Or Cfg.TksDMListStr(30).Length > 0 Then
                w_Where = ""
                ' Date bounds are taken from settings 18 and 19 only when those are non-empty. The
                ' `w_Where` fragment is reused by both queries below.
                If Cfg.TksDMListStr(18).Length > 0 Then
                    w_Where = "[Date]>=?"
                End If
                If Cfg.TksDMListStr(19).Length > 0 Then
                    If w_Where.Length > 0 Then
                        w_Where = w_Where & " AND "
                    End If
                    w_Where = w_Where & "[Date]<=?"
                End If
                If w_Where.Length > 0 Then w_Where = " AND " & w_Where

                'ＳＩＺＥを取得する
                DbCmd = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM [Uri_Sub] WHERE [TksCode]=?" & w_Where, Db)
                ' OleDb binds "?" placeholders by position, so the parameters must be added in the
                ' same order as the clauses they fill in `w_Where`.
                DbCmd.Parameters.AddWithValue("@TksCode", D.Code)
                If Cfg.TksDMListStr(18).Length > 0 Then DbCmd.Parameters.AddWithValue("@DateFrom", Cfg.TksDMListStr(18))
                If Cfg.TksDMListStr(19).Length > 0 Then DbCmd.Parameters.AddWithValue("@DateTo", Cfg.TksDMListStr(19))
                ' The rows are counted first so the array can be sized. `ReDim D.UD(D.UDSize)`
                ' makes indices 0..`UDSize`, which is one slot more than the count.
                D.UDSize = CInt(CLng(DbCmd.ExecuteScalar()))

                If D.UDSize > 0 Then
                    ReDim D.UD(D.UDSize)

                    Try
                        w_Temp = ""
                        'データリーダーを取得する
                        DbCmd2 = Db.CreateCommand()
                        DbCmd2.CommandText = "SELECT * FROM [Uri_Sub] WHERE [TksCode]=?" & w_Where & " ORDER BY [Index]"
                        DbCmd2.Parameters.AddWithValue("@TksCode", D.Code)
                        If Cfg.TksDMListStr(18).Length > 0 Then DbCmd2.Parameters.AddWithValue("@DateFrom", Cfg.TksDMListStr(18))
                        If Cfg.TksDMListStr(19).Length > 0 Then DbCmd2.Parameters.AddWithValue("@DateTo", Cfg.TksDMListStr(19))
                        DbReader2 = DbCmd2.ExecuteReader()
                        i = 0
                        Do Until DbReader2.Read() = False

                            ' A change of `RefIndex` from the previous row counts as a new visit
                            ' and appends that sale's `Uri_Memo` text. For example, `RefIndex`
                            ' R1,R1,R2 gives `RaitenKaisu` 2.
                            If w_Temp <> SRtrim(DbReader2("RefIndex")) Then
                                'break
                                Try
                                    'データコマンドを取得する
                                    DbCmd = Db.CreateCommand()
                                    DbCmd.CommandText = "SELECT * FROM [Uri_Memo] WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
                                    DbCmd.Parameters.AddWithValue("@IndexFrom", SRtrim(DbReader2("RefIndex")) & "00000000")
                                    DbCmd.Parameters.AddWithValue("@IndexTo", SRtrim(DbReader2("RefIndex")) & "99999999")
                                    DbReader = DbCmd.ExecuteReader()
                                    Do Until DbReader.Read() = False
                                        If D.ChkBikou.Length > 0 Then D.ChkBikou = D.ChkBikou & " "
                                        D.ChkBikou = D.ChkBikou & SRtrim(DbReader("Str"))
                                    Loop
                                    DbReader.Close()
                                Catch ex As Exception
                                End Try

                                D.RaitenKaisu = D.RaitenKaisu + 1
                                w_Temp = SRtrim(DbReader2("RefIndex"))
                            End If

                            ' Every detail row fills one `UD` entry, including repeated `RefIndex`
                            ' values, and appends its item name to `ChkBikou` after a space.
                            With D.UD(i)
                                .ID = SRtrim(DbReader2("RefIndex"))
                                .Date1 = SRtrim(DbReader2("Date"))
                                .ItemClass1 = SRtrim(DbReader2("ItemClass1Code"))
                                .ItemClass2 = SRtrim(DbReader2("ItemClass2Code"))
                                .ItemCode = SRtrim(DbReader2("ItemCode"))
                                .ItemName = SRtrim(DbReader2("ItemName"))
                                D.ChkBikou = D.ChkBikou & " " & SRtrim(DbReader2("ItemName"))
                            End With

                            i = i + 1
                        Loop
                        DbReader2.Close()
                    Catch ex As Exception
                    End Try
                End If
            End If

        Catch ex As Exception
        End Try
        ' Errors here are swallowed, so the caller receives `D` with the history loaded up to the
        ' point of failure.
        Return D

    End Function

End Class
