' 着信（CTI）：補助プログラムが "_SM5_CTI_SEND" で１バイトずつ送った発信者の記録が、Wnd_Main の WndProc に届いて [CTI] に残ること
<Collection("Database")>
Public Class CtiTests

    <Fact>
    Public Sub CallRecordReachesMainAndIsLogged()
        CfgRead(Path.GetTempFileName())
        Cfg.DataPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Cfg.DataPath)
        MDB_Create()
        Assert.Equal(0, MDB_Open(Nothing))

        Dim Logged As Object = 0
        Using M As New Wnd_Main
            Dim Id As New IntPtr(CInt(RegisterWindowMessage("_SM5_CTI_SEND")))
            PostMessage(M.Handle, Id, New IntPtr(3), IntPtr.Zero)
            For Each C As Char In "TEL1abcdefghi0312345678"
                PostMessage(M.Handle, Id, New IntPtr(4), New IntPtr(AscW(C)))
            Next
            PostMessage(M.Handle, Id, New IntPtr(5), IntPtr.Zero)
            Dim Cmd = Db.CreateCommand()
            Cmd.CommandText = "SELECT COUNT(*) FROM [CTI] WHERE [Tel] LIKE ?"
            Cmd.Parameters.AddWithValue("?", "%0312345678%")
            Dim Limit As Date = Now.AddSeconds(10)
            Do While CInt(Logged) = 0 AndAlso Now < Limit
                Application.DoEvents()
                Threading.Thread.Sleep(50)
                Logged = Cmd.ExecuteScalar()
            Loop
        End Using
        MDB_Close()
        Assert.Equal(1, CInt(Logged))
    End Sub

End Class
