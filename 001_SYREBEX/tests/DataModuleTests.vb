' データベース部品（Bas_200MDB）：作成・接続、マスターの参照、伝票からの顧客集計、ポイント、システム値、ライセンス行
<Collection("Database")>
Public Class DataModuleTests

    ' 設定は初期値、空のフォルダに MDB_Create で作り、MDB_Open で開く（起動時と同じ）
    Private Sub NewDatabase()
        MDB_Close()
        CfgRead(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ini"))
        ' The trailing "/" matters because the code appends names straight onto this path, such as
        ' "SYREBEX.MDB" in the repair step and "none/" in the bad-input test.
        Cfg.DataPath = Path.Combine(Path.GetTempPath(), "syrebex_" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Cfg.DataPath)
        ' Both results are compared with 0, so any other result fails the test before the caller
        ' inserts rows. The result of calling MDB_Create a second time in the same folder is
        ' checked in UnknownCodesEmptyTablesAndBadInput.
        Assert.Equal(0, CInt(MDB_Create()))
        Assert.Equal(0, MDB_Open(Nothing))
    End Sub

    ' 値はすべて ? のパラメータ（画面の保存処理と同じ形）
    Private Sub Exec(ByVal Sql As String, ByVal ParamArray Prm() As String)
        ' Uses the shared Db connection that MDB_Open set up, so NewDatabase must run before any
        ' Exec.
        Dim cm = Db.CreateCommand()
        cm.CommandText = Sql
        For Each P As String In Prm
            ' Every parameter gets the same name "?", so they are filled by position. The order of
            ' Prm must therefore match the order of the ? marks in Sql.
            cm.Parameters.AddWithValue("?", P)
        Next
        cm.ExecuteNonQuery()
    End Sub

    Private Sub AddTks(ByVal Code As String, ByVal KarteCode As String)
        ' Index and CODEINDEX are the code passed through Val and padded to eight digits, so "7"
        ' becomes "00000007", which is what Tks_GetIndex("7") returns later. Resign '1',
        ' Class1Code '03' and Point '0' are fixed values that the lookup and point tests depend
        ' on.
        Exec("INSERT INTO [Tks]([Index],[Code],[KarteCode],[Resign],[Name],[Kana],[BDay_Year],[BDay_Month],[BDay_Day],[Sex],[Class1Code],[Point],[CODEINDEX]) VALUES (?,?,?,'1',?,'ﾔﾏﾀﾞ','1980','2','29','2','03','0',?)",
             Val(Code).ToString("00000000"), Code, KarteCode, "山田" & Code, Val(Code).ToString("00000000"))
    End Sub

    Private Sub AddSlip(ByVal Idx As String, ByVal Date1 As String, ByVal TksCode As String, ByVal Total As String, ByVal Tax As String)
        ' Code is Val(Idx).ToString, so "00000003" gives "3". WorkTime1 10:30 and WorkTime 60 are
        ' fixed, which is why the recomputed averages come out as "60" and "10:30". Tax and Total
        ' are stored as text with thousands separators, such as "5,500".
        Exec("INSERT INTO [Uri_Main]([Index],[Code],[Date],[TksCode],[StaffCode],[Genkin],[WorkTime1_h],[WorkTime1_m],[WorkTime],[Tax],[Total],[Point],[Pos]) VALUES (?,?,?,?,'1','1','10','30','60',?,?,'0','2')",
             Idx, Val(Idx).ToString, Date1, TksCode, Tax, Total)
    End Sub

    <Fact>
    Public Sub CreateOpenAndLookUpSavedMasters()
        NewDatabase()
        AddTks("7", "K-100")
        Exec("INSERT INTO [Section]([Index],[Code],[Name],[Default],[CODEINDEX]) VALUES ('00000001','2','本店','1','00000002')")
        Exec("INSERT INTO [Staff]([Index],[Code],[Name],[Kana],[SectionCode],[Resign],[Default],[CODEINDEX]) VALUES ('00000001','5','佐藤','ｻﾄｳ','2','1','1','00000005')")
        Exec("INSERT INTO [Item]([Index],[Code],[Name],[ItemClass1Code],[Flag],[CODEINDEX]) VALUES ('00000003','30','カット','1','1','00000030')")
        Exec("INSERT INTO [UriClass]([Index],[Code],[Name],[Default],[CODEINDEX]) VALUES ('00000001','1','店頭','1','00000001')")
        Exec("INSERT INTO [TksClass]([Index],[Code],[Name],[Name2],[CODEINDEX]) VALUES ('00000001','03','学生','学','00000003')")

        ' The class check succeeds because AddTks stored Class1Code '03'. The short name "学" is
        ' the Name2 column of the TksClass row inserted above.
        Assert.True(Tks_ChkEnabled("7"))
        Assert.Equal("山田7", Tks_GetName("7"))
        Assert.Equal("00000007", Tks_GetIndex("7"))
        Assert.True(Tks_GetClassCheck("7", "03"))
        Assert.Equal("学", TksClass_GetShortName("03"))
        ' The KarteCode "K-100" given to AddTks is searched and mapped back to customer code "7".
        Assert.Equal("7", Tks_KarteToCodeSearch(Nothing, "K-100"))
        Assert.Equal("佐藤", Staff_GetName("5"))
        Assert.Equal("本店", Section_GetName(Staff_GetSection("5")))
        ' Returns "5" because the only Staff row has Default '1'.
        Assert.Equal("5", Staff_GetDefault())
        Assert.Equal("カット", Item_GetName("30"))
        Assert.Equal("00000003", Item_GetIndex("30"))
        Assert.Equal("店頭", UriClass_GetName(UriClass_GetDefault()))

        ' 検索（ﾌﾘｶﾞﾅ入力モード）：コードはそのまま、読みは検索画面を開き、決定（F7）したコードになる
        Assert.Equal("5", Staff_Search(Nothing, "5"))
        ' Staff_Search shows its window modally, so this UI-thread timer stands in for the user.
        ' Every 100 ms it looks for an open Wnd_StaffSearch. Once the window is loaded it stops
        ' itself and clicks Button1, which makes the modal call return.
        Dim Tm As New Timer With {.Interval = 100}
        AddHandler Tm.Tick, Sub()
                                ' 一覧の読込中（Panel1 表示中）は待つ
                                Dim F As Form = Application.OpenForms.OfType(Of Wnd_StaffSearch)().FirstOrDefault()
                                ' The timer is stopped before the click so that a later tick
                                ' cannot press the button again while the window is closing.
                                If F IsNot Nothing AndAlso F.Visible AndAlso Not F.Controls.Find("Panel1", True)(0).Visible Then Tm.Stop() : CType(F.Controls.Find("Button1", True)(0), Button).PerformClick()
                            End Sub
        Tm.Start()
        ' "ｻﾄ" is not a staff code, so the search window opens. The "5" returned is the row that
        ' the timer confirmed.
        Assert.Equal("5", Staff_Search(Nothing, "ｻﾄ"))

        ' 修復（Wnd_BackUp5）：閉じて詰め直し、開き直してもデータは残る
        MDB_Close()
        ' The connection is closed first because the file is compacted as a whole, with the second
        ' name in the same folder as its other path. Reopening and reading customer 7 shows that
        ' the row survived.
        JetComp(Cfg.DataPath & "SYREBEX.MDB", Cfg.DataPath & "DB1.MDB")
        Assert.Equal(0, MDB_Open(Nothing))
        Assert.Equal("山田7", Tks_GetName("7"))
        ' 修復用のプログラムを（https で）落としてから修復する。落とせない（サーバに無い）ときは修復せずに知らせる
        StartCloser()
        For Each F As String In {"JETCOMP.exe", "NOFILE.exe"}
            Dim B5 As New Wnd_BackUp5
            ' SupportFile and FunctionMenu are private, so they are reached by reflection. The two
            ' runs happen in array order, which fixes the order of the two recorded messages.
            B5.GetType().GetField("SupportFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(B5, F)
            B5.GetType().GetMethod("FunctionMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(B5, {1})
            ' File.Delete does not throw for a missing file, so this cleanup also works for the
            ' name that could not be downloaded.
            File.Delete(Path.Combine(Application.StartupPath, F))
        Next
        EndTest()
        Assert.Equal({"修復しました。", "エラーが発生しました" & Chr(13) & "修復用のプログラムをダウンロードできませんでした"}, Msgs)
        ' The customer row can still be read after both repair attempts.
        Assert.Equal("山田7", Tks_GetName("7"))
    End Sub

    <Fact>
    Public Sub SavedSlipsRecomputeCustomerTotalsAndRanks()
        NewDatabase()
        ' These settings are assigned after NewDatabase, which reloads the settings. Visit ranks
        ' A–C (10, 3, 2) and amount ranks A–I (300,000 down to 3,000) are given in descending
        ' order.
        Cfg.TksEvaluate = 365000
        Cfg.TksRaitenEvaluteMode = 1 : Cfg.TksRaitenEvaluteA = 10 : Cfg.TksRaitenEvaluteB = 3 : Cfg.TksRaitenEvaluteC = 2
        Cfg.TksKingakuEvaluteMode = 1
        Cfg.TksKingakuEvaluteA = 300000 : Cfg.TksKingakuEvaluteB = 200000 : Cfg.TksKingakuEvaluteC = 100000
        Cfg.TksKingakuEvaluteD = 50000 : Cfg.TksKingakuEvaluteE = 20000 : Cfg.TksKingakuEvaluteF = 10000
        Cfg.TksKingakuEvaluteG = 8000 : Cfg.TksKingakuEvaluteH = 5000 : Cfg.TksKingakuEvaluteI = 3000
        AddTks("7", "")
        ' Two slips share one day and the third comes ten days later. Total is the amount
        ' including tax, and Tax is the tax part of it.
        AddSlip("00000001", "2024/01/10", "7", "5,500", "500")
        AddSlip("00000002", "2024/01/10", "7", "1,100", "100")
        AddSlip("00000003", "2024/01/20", "7", "3,300", "300")

        ' Recomputes the Tks summary columns for customer 7 from the customer's Uri_Main slips,
        ' using the second argument as the date.
        UriCalcTks("7", "2024/01/20")

        Dim cm = Db.CreateCommand()
        cm.CommandText = "SELECT * FROM [Tks] WHERE [Code]='7'"
        Dim rd = cm.ExecuteReader()
        Assert.True(rd.Read())
        ' 同じ日の２枚は１来店：２来店、合計 9,900、単価 4,950、間隔 10 日
        Assert.Equal({"2024/01/10", "2024/01/20", "2", "9900", "4950", "10", "2024/01/30", "60", "10:30"},
                     {SRtrim(rd("FirstDate")), SRtrim(rd("LastDate")), SRtrim(rd("TotalRaiten")), SRtrim(rd("TotalKingaku")), SRtrim(rd("AveTanka")), SRtrim(rd("AveDate")), SRtrim(rd("NextDate")), SRtrim(rd("AveWorkTime")), SRtrim(rd("AveTime"))})
        ' ２回は C（2回以上）→ 3、9,900 円は G（8,000 円以上）→ 7
        Assert.Equal("3", SRtrim(rd("Lank1")))
        ' 9,900 is below F's 10,000 but reaches G's 8,000, the seventh threshold, hence "7". In
        ' the same way, 2 visits are below B's 3 and reach C's 2, hence "3".
        Assert.Equal("7", SRtrim(rd("Lank2")))
        ' The reader is closed before the lookups below run further commands on the same
        ' connection.
        rd.Close()
        ' The Tks_GetLankStr_* functions turn the stored rank number back into its label text.
        Assert.Equal("C:2回以上", Tks_GetLankStr_Raiten(Tks_GetLankRaiten("7")))
        Assert.Equal("G:8,000円以上", Tks_GetLankStr_Kingaku(Tks_GetLankKingaku("7")))

        ' 伝票の読込：外税 1,000 は税込 1,100、内税 1,100 は税抜 1,000（税率 10%）
        Exec("INSERT INTO [Uri_Sub]([Index],[RefIndex],[ItemCode],[ZeiKubun],[Suryo],[Kingaku]) VALUES ('0000000300000000','00000003','30','1','1','1,000')")
        ' Both detail rows point to slip 00000003 through RefIndex, and they differ only in
        ' ZeiKubun (1 and 2) and amount.
        Exec("INSERT INTO [Uri_Sub]([Index],[RefIndex],[ItemCode],[ZeiKubun],[Suryo],[Kingaku]) VALUES ('0000000300000001','00000003','31','2','1','1,100')")
        Dim UD As URIDENCALCDATATYPE = Nothing
        cm.CommandText = "SELECT * FROM [Uri_Main] WHERE [Index]='00000003'"
        rd = cm.ExecuteReader()
        rd.Read()
        ' Trace at 10: 1,000 × 1.10 = 1,100 for the first row, and 1,100 ÷ 1.10 = 1,000 for the
        ' second.
        UriCalcRead(rd, UD, 10)
        rd.Close()
        ' DSize 2 counts the two detail rows. CTotal 3,300 matches the slip's Total, not the
        ' details (1,100 + 1,100 = 2,200), and CMinTotal is 3,300 − 300 tax = 3,000.
        Assert.Equal({"2", "1100", "1000", "1100", "1000", "3300", "3000"},
                     {UD.DSize.ToString, UD.D(0).CKingaku, UD.D(0).CminKingaku, UD.D(1).CKingaku, UD.D(1).CminKingaku, UD.CTotal, UD.CMinTotal})
    End Sub

    <Fact>
    Public Sub PointsGoUpAndDown()
        NewDatabase()
        AddTks("7", "")
        ' Starting from Point '0' written by AddTks: 0 + 120 − 50 = 70. The result is read back as
        ' text.
        Tks_PointPlus("7", 120)
        Tks_PointMinus("7", 50)
        Assert.Equal("70", Tks_GetPoint("7"))
    End Sub

    <Fact>
    Public Sub SystemValueRoundTrip()
        NewDatabase()
        SystemValuePut("削除パス", "12345")
        ' The second put for the same key replaces the first value rather than adding a second
        ' one, so the later value is returned.
        SystemValuePut("削除パス", "999")
        Assert.Equal("999", SystemValueGet("削除パス"))
    End Sub

    ' 起動時（Main2）：LkeyDeleteUser, LkeyValuePut のあと LicenceCLNOSet がこの利用者の行を見つけて番号を付ける
    <Fact>
    Public Sub LicenceRowsAsStartUpExpects()
        NewDatabase()
        Cfg.ClientLicenceKey = ""
        ' The start-up sequence runs twice on the same database. Each round must again give
        ' ClientNo "1", which shows the sequence can be repeated.
        For i As Integer = 1 To 2
            ' ClientNo is cleared each round, so the assert can only pass if LicenceCLNOSet
            ' assigns the number again.
            Cfg.ClientNo = ""
            LkeyDeleteUser(GetUserName())
            LkeyValuePut(Cfg.ClientLicenceKey, GetUserName())
            LicenceCLNOSet()
            Assert.Equal("1", Cfg.ClientNo)
        Next
        Dim cm = Db.CreateCommand()
        cm.CommandText = "SELECT COUNT(*) FROM [User]"
        ' A count of 1 shows that LkeyDeleteUser removed the previous round's row instead of
        ' letting the rows pile up.
        Assert.Equal(1, CInt(cm.ExecuteScalar()))
    End Sub

    ' 規則と誤り：知らないコード、空の表、不完全な日付、無いファイル
    <Fact>
    Public Sub UnknownCodesEmptyTablesAndBadInput()
        NewDatabase()
        Assert.False(Tks_ChkEnabled("404"))
        Assert.False(Staff_ChkEnabled(""))
        Assert.Equal("", Tks_GetName("404"))
        Assert.Equal("", Item_GetIndex("404"))
        Assert.Equal("", SystemValueGet("無いキー"))
        Assert.Equal("", Staff_GetDefault())
        Assert.Equal("", MailTemplate_GetStr("1"))
        ' Adding points to an unknown code creates no row, which is why the point read back is
        ' empty.
        Tks_PointPlus("404", 10)
        Assert.Equal("", Tks_GetPoint("404"))
        ' An empty day makes the age empty instead of raising an error.
        Assert.Equal("", Tks_GetYearsOld("1980", "2", ""))
        Assert.Equal("", Tks_GetLankChar("11"))
        ' The hyphen is removed, and the last four digits are taken from the same input.
        Assert.Equal("0901234", Tks_GetTelNum("090-1234"))
        Assert.Equal("1234", Tks_GetTelNumLast4("090-1234"))
        Assert.Equal(-1, CInt(MDB_Create()))                        '既にあるファイルには作れない（失敗を返す）
        MDB_Close()
        ' The appended "none/" folder is never created, so opening fails with a non-zero result.
        Cfg.DataPath = Cfg.DataPath & "none/"
        Assert.NotEqual(0, MDB_Open(Nothing))
    End Sub

End Class
