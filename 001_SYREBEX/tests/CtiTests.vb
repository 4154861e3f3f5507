' 着信（CTI）：補助プログラムが "_SM5_CTI_SEND" で１バイトずつ送った発信者の記録が、Wnd_Main の WndProc に届いて [CTI] に残ること
<Collection("Database")>
Public Class CtiTests

    <Fact>
    Public Sub CallRecordReachesMainAndIsLogged()
        OpenNewDatabase()

        ' Logged starts as a boxed 0 so the loop below runs at least once. ExecuteScalar returns
        ' Object, hence the CInt conversions.
        Dim Logged As Object = 0
        Using M As New Wnd_Main
            ' Registering the same name yields the message id the main window receives. The posts
            ' are wParam 3, then 4 with each character's code in lParam, then 5. PostMessage only
            ' queues them, so nothing arrives until messages are pumped.
            Dim Id As New IntPtr(CInt(RegisterWindowMessage("_SM5_CTI_SEND")))
            PostMessage(M.Handle, Id, New IntPtr(3), IntPtr.Zero)
            For Each C As Char In "TEL1abcdefghi0312345678"
                PostMessage(M.Handle, Id, New IntPtr(4), New IntPtr(AscW(C)))
            Next
            PostMessage(M.Handle, Id, New IntPtr(5), IntPtr.Zero)
            Dim Cmd = Db.CreateCommand()
            Cmd.CommandText = "SELECT COUNT(*) FROM [CTI] WHERE [Tel] LIKE ?"
            Cmd.Parameters.AddWithValue("?", "%0312345678%")
            ' Polls for up to 10 seconds, pumping messages with DoEvents so WndProc gets the
            ' queued posts. It stops as soon as a matching row exists.
            Dim Limit As Date = Now.AddSeconds(10)
            Do While CInt(Logged) = 0 AndAlso Now < Limit
                Application.DoEvents()
                Threading.Thread.Sleep(50)
                Logged = Cmd.ExecuteScalar()
            Loop
        End Using
        MDB_Close()
        ' Exactly one row is expected; the LIKE pattern matches the number anywhere inside [Tel].
        Assert.Equal(1, CInt(Logged))
    End Sub

    ' 不明の番号の着信：着信一覧（Wnd_CTI）から Wnd_CTI_TksSetSel → 区分2で新規登録 → 顧客マスタの FAX 欄に番号 → 登録すると
    ' その着信がこの顧客のものになる（補助プログラムが動いていて ONOFF=1 のときだけ一覧から開ける）
    <Fact>
    Public Sub UnknownCallerRegisteredTakesTheCall()
        OpenNewDatabase()
        Cfg.ClientAllFunctionEnabled = 0      '無料期間内（FREE版の期間外は着信を使えない）
        Dim Key As String = "HKEY_CURRENT_USER\SOFTWARE\MITEBEX\CTI"
        ' The old ONOFF value is restored in Finally. If(OnOff, "") writes an empty string when
        ' the value did not exist before.
        Dim OnOff As Object = Microsoft.Win32.Registry.GetValue(Key, "ONOFF", Nothing)
        Microsoft.Win32.Registry.SetValue(Key, "ONOFF", "1")
        Dim Helper As Process = Process.Start(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NJCCTI.exe"))
        ' A 50 ms timer polls the open forms for Wnd_CTI_TksSetSel, enters 2 in TextBox2 and calls
        ' its private FunctionMenu(3) through reflection. Stop runs first so the dialog is
        ' answered once, and ToList copies the form list so closing a form does not disturb the
        ' enumeration.
        Dim Sel As New Timer With {.Interval = 50}
        AddHandler Sel.Tick, Sub()
                                 For Each F As Wnd_CTI_TksSetSel In Application.OpenForms.OfType(Of Wnd_CTI_TksSetSel).ToList()
                                     Sel.Stop()
                                     F.Controls("TextBox2").Text = "2"
                                     F.GetType().GetMethod("FunctionMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {3})
                                 Next
                             End Sub
        Try
            Threading.Thread.Sleep(500)         '補助プログラムが立ち上がるまで
            CTI_Read()
            CTI_WriteStr("TEL10312345678", "20260101120000")
            Dim List As New Wnd_CTI
            Sel.Start()
            List.GetType().GetMethod("OpenSet", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(List, {0})
            Application.DoEvents()
            Dim W As Wnd_Tks = Application.OpenForms.OfType(Of Wnd_Tks).Single()
            Assert.Equal("0312345678", W.Controls("TextBox10").Text)
            W.Controls("TextBox3").Text = "山田 花子"
            ' FunctionMenu(7) saves the customer. CTID(0), the newest call, must then carry the
            ' new customer's code, so Tks_GetName returns the typed name.
            W.GetType().GetMethod("FunctionMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(W, {7})
            Assert.Equal("山田 花子", Tks_GetName(CTID(0).Tks))
        Finally
            ' Cleanup runs even after a failed assertion: the timer is freed, the helper process
            ' is killed and ONOFF is restored.
            Sel.Dispose()
            Helper.Kill()
            Microsoft.Win32.Registry.SetValue(Key, "ONOFF", If(OnOff, ""))
            EndTest()
            MDB_Close()
        End Try
    End Sub

    ' 着信が一画面に収まる（スクロールバーなし）ときに PageDown を押しても、一覧の行は消えない
    <Fact>
    Public Sub CallListKeepsRowsOnPageDown()
        OpenNewDatabase()
        Try
            CTI_Read()
            CTI_WriteStr("TEL20312345678", Now.ToString("yyyyMMddHHmmss"))
            Dim List As New Wnd_CTI
            List.Show()
            ' KeyDown is invoked directly with PageDown. With a single row there is nothing to
            ' scroll, and the first row label must still show the number.
            List.GetType().GetMethod("Wnd_CTI_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(List, {List, New KeyEventArgs(Keys.PageDown)})
            Assert.Equal("0312345678", List.Controls("DTelLbl1").Text)
        Finally
            EndTest()
            MDB_Close()
        End Try
    End Sub

    ' 一覧が満杯（[CTI] から 10001件読んだ）ときに来た着信も、一覧の先頭と [CTI] に入る（いちばん古いものが一覧から外れる）。
    ' 満杯の一覧のまま顧客の電話番号を登録しても、その番号の着信は [CTI] でもこの顧客のものになる
    <Fact>
    Public Sub NewCallIsListedWhenTheListIsFull()
        OpenNewDatabase()
        Try
            Dim Ins = Db.CreateCommand()
            ' The loop inserts UBound(CTID)+2 rows, one more than the list can hold, each one
            ' second older than the previous. All inserts share one transaction, committed before
            ' reading.
            Ins.Transaction = Db.BeginTransaction()
            Ins.CommandText = "INSERT INTO [CTI]([DateTimeIndex],[Flag],[Status],[P],[Tel],[Tks]) VALUES (?,'1','','0','0999999999','不明')"
            Dim Past As Date = Now.AddDays(-1)
            For i As Integer = 0 To UBound(CTID) + 1
                Ins.Parameters.Clear()
                Ins.Parameters.AddWithValue("?", Past.AddSeconds(-i).ToString("yyyyMMddHHmmss") & PrnRightStr("不明", 8))
                Ins.ExecuteNonQuery()
            Next
            Ins.Transaction.Commit()
            CTI_Read()
            ' CTI_Read stops at the array's capacity, so CTIDSize equals UBound(CTID)+1 rather
            ' than the row count.
            Assert.Equal(UBound(CTID) + 1, CTIDSize)
            ' The last slot holds the oldest entry. After a new call arrives the list must stay
            ' full and this entry must be gone, so entries shift down one place.
            Dim Oldest As String = CTID(UBound(CTID)).DateTimeIndex
            CTI_WriteStr("TEL10312345678", Now.ToString("yyyyMMddHHmmss"))
            Assert.Equal("0312345678", CTID(0).Tel)
            Assert.Equal(UBound(CTID) + 1, CTIDSize)
            Assert.DoesNotContain(CTID.Take(CTIDSize), Function(D) D.DateTimeIndex = Oldest)
            ' Assigns customer 00000001 to the number while the list is full. The check reads
            ' [CTI] directly rather than the in-memory list.
            CTI_TksDataSet("00000001", "0312345678", "", "")
            Dim Cmd = Db.CreateCommand()
            Cmd.CommandText = "SELECT [Tks] FROM [CTI] WHERE [Tel]=?"
            Cmd.Parameters.AddWithValue("?", "0312345678")
            Assert.Equal("00000001", CStr(Cmd.ExecuteScalar()).Trim())
        Finally
            ' CTIDSize is shared state; resetting it keeps later tests from starting with a full
            ' list.
            CTIDSize = 0
            EndTest()
            MDB_Close()
        End Try
    End Sub

    ' 着信を切（ONOFF が 1 でない）にした状態で発信すると、補助プログラムを立ち上げたあと待ち続けずに戻る
    <Fact>
    Public Sub DialWithCtiOffDoesNotHang()
        ' Reading a fresh temporary file gives default settings without opening a database.
        CfgRead(Path.GetTempFileName())
        Cfg.ClientAllFunctionEnabled = 0
        Dim Key As String = "HKEY_CURRENT_USER\SOFTWARE\MITEBEX\CTI"
        Dim OnOff As Object = Microsoft.Win32.Registry.GetValue(Key, "ONOFF", Nothing)
        Microsoft.Win32.Registry.SetValue(Key, "ONOFF", "2")
        Dim Hung As Boolean = False
        ' The 10-second timer is a watchdog. If CTI_SendMessage is still waiting, the tick sets
        ' Hung and ONOFF to 1 so the call can return and the assertion fails instead of blocking
        ' forever.
        Dim Limit As New Timer With {.Interval = 10000}
        AddHandler Limit.Tick, Sub()
                                   Limit.Stop()
                                   Hung = True
                                   Microsoft.Win32.Registry.SetValue(Key, "ONOFF", "1")   '待ち続けるのをここで終わらせる
                               End Sub
        Dim Helper As String = Path.Combine(Application.StartupPath, "NJCCTI.exe")   '発信はプログラムのフォルダの補助プログラムを立ち上げる
        ' Copied records whether this test placed the helper, so only that copy is deleted
        ' afterwards.
        Dim Copied As Boolean = Not File.Exists(Helper)
        If Copied Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NJCCTI.exe"), Helper)
        Try
            Limit.Start()
            CTI_SendMessage("DAL:""0312345678""", Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".TXT"))
            Assert.False(Hung)
        Finally
            Limit.Dispose()
            For Each P As Process In Process.GetProcessesByName("NJCCTI")      'このテストが立ち上げたもの（親がこのプロセス）だけ終わらせる
                Try
                    ' The fourth field of /proc/<pid>/stat is the parent process id. A process
                    ' that ends between listing and reading raises IOException and is skipped.
                    If File.ReadAllText("/proc/" & P.Id & "/stat").Split(" "c)(3) = CStr(Process.GetCurrentProcess().Id) Then
                        P.Kill()
                        P.WaitForExit()
                    End If
                Catch ex As IOException
                End Try
            Next
            If Copied Then File.Delete(Helper)
            Microsoft.Win32.Registry.SetValue(Key, "ONOFF", If(OnOff, ""))
        End Try
    End Sub

    ' 着信の記録（[CTI] への追加）や既読（更新）がロックなどで失敗しても、その後の同じ接続への書き込みは失われない
    <Fact>
    Public Sub FailedCallWriteKeepsLaterWrites()
        OpenNewDatabase()
        Try
            Dim Cmd = Db.CreateCommand()
            ' These triggers make the insert of this call number, and any update of [CTI], abort.
            ' That way CTI_WriteStr and CTI_PopUpTks_Ed both fail inside the application code.
            Cmd.CommandText = "CREATE TRIGGER NoCall BEFORE INSERT ON [CTI] WHEN NEW.[Tel]='0312345678' BEGIN SELECT RAISE(ABORT,'locked'); END"
            Cmd.ExecuteNonQuery()
            Cmd.CommandText = "CREATE TRIGGER NoSeen BEFORE UPDATE ON [CTI] BEGIN SELECT RAISE(ABORT,'locked'); END"
            Cmd.ExecuteNonQuery()
            Cmd.CommandText = "INSERT INTO [CTI]([DateTimeIndex],[Flag],[Status],[P],[Tel],[Tks]) VALUES (?,'1','','0','0999999999','00000001')"
            Dim N As Integer = 0
            ' After each failing job, an unrelated row keyed 2026010111000 plus 1 or 2 is inserted
            ' on the same connection. Counting two of them after reopening shows neither later
            ' write was lost with the failed operation.
            For Each Job As Action In {Sub() CTI_WriteStr("TEL20312345678", "20260101120000"), Sub() CTI_PopUpTks_Ed("00000001")}
                Job()
                N += 1
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("?", "2026010111000" & N)
                Cmd.ExecuteNonQuery()
            Next
            ' Closing and reopening makes the count come from the stored file rather than the open
            ' connection; MDB_Open must return 0.
            MDB_Close()
            Assert.Equal(0, MDB_Open(Nothing))
            Cmd = Db.CreateCommand()
            Cmd.CommandText = "SELECT COUNT(*) FROM [CTI] WHERE [Tel]='0999999999'"
            Assert.Equal(2, CInt(Cmd.ExecuteScalar()))
        Finally
            CTIDSize = 0
            MDB_Close()
        End Try
    End Sub

End Class
