' メール送信（Bas_600Mail）：[SendMail] に積まれたメールを SendMailDataExe が送り、送信済みにする。
' 送り先はテストの中で 127.0.0.1 の空きポートに立てる小さな SMTP の受け手（受けた行を記録する）。
Imports System.Net
Imports System.Net.Sockets

<Collection("Database")>
Public Class MailTests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the test class is created so that Dispose can restore the working directory
    ''' that the tests change.
    ''' </summary>
    Private ReadOnly OldDir As String = Environment.CurrentDirectory

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = OldDir
        EndTest()
    End Sub

    ' 一通だけ受ける SMTP の受け手。受けた行（本文を含む）を返す
    Private Shared Function Receive(ByVal L As TcpListener) As List(Of String)
        Dim Got As New List(Of String)
        ' The replies follow the order an SMTP client expects: 220 on connect, 250 after each
        ' command, 354 after DATA, and 221 when QUIT arrives. The QUIT line itself is not
        ' recorded.
        Using C As TcpClient = L.AcceptTcpClient(), S As NetworkStream = C.GetStream()
            Dim R As New StreamReader(S, Text.Encoding.ASCII)
            ' AutoFlush sends each reply before the next read blocks, and SMTP requires CRLF line
            ' ends.
            Dim W As New StreamWriter(S, Text.Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
            W.WriteLine("220 localhost")
            Dim Line As String = R.ReadLine()
            ' The loop also ends when the client disconnects and ReadLine returns Nothing.
            Do Until Line Is Nothing OrElse Line.StartsWith("QUIT")
                Got.Add(Line)
                If Line.StartsWith("DATA") Then
                    W.WriteLine("354 go ahead")
                    ' Records the body lines including the terminating ".", then falls through to
                    ' the 250 that accepts the message.
                    Do : Line = R.ReadLine() : Got.Add(Line) : Loop Until Line Is Nothing OrElse Line = "."
                End If
                W.WriteLine("250 ok")
                Line = R.ReadLine()
            Loop
            W.WriteLine("221 bye")
        End Using
        Return Got
    End Function

    ' 宛先と件名（差し込み <%name%> を埋めた ISO-2022-JP）が届き、[SendMail] は送信済み（Status 2・Result 1）
    <Fact>
    Public Sub QueuedMailSentToSmtpServer()
        CfgRead(Path.GetTempFileName())
        Cfg.DataPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
        ' The body file is written through a relative "SendMail\" path, so SENDMAILFOLDER is
        ' created under DataPath and the working directory is pointed there.
        Directory.CreateDirectory(Cfg.DataPath & SENDMAILFOLDER)
        MDB_Create()
        Assert.Equal(0, MDB_Open(Nothing))
        Environment.CurrentDirectory = Cfg.DataPath            '本文は "SendMail\" の下（Wnd_TksSendMail と同じ相対パス）
        File.WriteAllText("SendMail\" & "20261215120000.txt", "Hello from the shop")
        ' Each array holds the SQL first and then its parameter values in the order of its ?
        ' marks.
        For Each Q As String() In {
                New String() {"INSERT INTO [Tks]([Index],[Code],[Name]) VALUES (?,?,?)", "00000001", "1001", "山田"},
                New String() {"INSERT INTO [SendMail]([Index],[Code],[Name],[Addr],[Flag],[Subject],[BodyFileName],[Status],[Result],[Count],[ADDCL],[ADDDateTime]) VALUES (?,?,?,?,?,?,?,'1','0','0',?,?)",
                              "2026121512000000000001", "1001", "山田", "yamada@example.jp", "1", "<%name%>様へのお知らせ", "20261215120000.txt", Cfg.ClientNo, "2026/12/15 12:00:00"}}
            Dim Cmd = Db.CreateCommand()
            Cmd.CommandText = Q(0)
            ' Skip(1) leaves out the SQL text, so only the values become positional parameters.
            For Each V As String In Q.Skip(1) : Cmd.Parameters.AddWithValue("?", V) : Next
            Cmd.ExecuteNonQuery()
        Next
        ' Port 0 lets the system choose a free port, which is read back from LocalEndpoint into
        ' the mail settings.
        Dim L As New TcpListener(IPAddress.Loopback, 0) : L.Start()
        ' Receive runs on a worker task because AcceptTcpClient blocks until SendMailDataExe
        ' connects.
        Dim Server = Threading.Tasks.Task.Run(Function() Receive(L))
        Cfg.SendMailServer = "127.0.0.1" : Cfg.SendMailPort = CType(L.LocalEndpoint, IPEndPoint).Port
        Cfg.SendMailAccept = 0 : Cfg.PBSMailAccept = 0 : Cfg.SendMailAddr = "shop@example.jp" : Cfg.SendMailName = ""
        Assert.True(SendMailChkEnabled(0))
        Cfg.SendMailNow = 1                                    'Wnd_TksSendMail が積んだ後と同じ
        ' The first call sends the single queued row and reports 1.
        Assert.Equal(1, SendMailDataExe())
        Assert.Equal(0, SendMailDataExe())                     '送るものが無くなると送信中を終える
        ' The ten-second limit turns a stuck exchange into a failed assert instead of a hung test.
        Assert.True(Server.Wait(10000)) : L.Stop()
        Assert.Contains("RCPT TO:<yamada@example.jp>", Server.Result)
        Assert.Contains(Server.Result, Function(X) X.Contains("Hello from the shop"))
        ' The Subject header carries an encoded word of the form =?charset?B?base64?=. Group 1 is
        ' the charset name and group 2 is the payload, which is decoded with that charset.
        Dim M = Text.RegularExpressions.Regex.Match(Server.Result.First(Function(X) X.StartsWith("Subject: ")), "=\?([^?]+)\?B\?([^?]+)\?=")
        Assert.Equal("山田様へのお知らせ", Text.Encoding.GetEncoding(M.Groups(1).Value).GetString(Convert.FromBase64String(M.Groups(2).Value)))
        Dim Chk = Db.CreateCommand()
        Chk.CommandText = "SELECT * FROM [SendMail]"
        Using R = Chk.ExecuteReader()
            Assert.True(R.Read())
            ' Status, Result and Count are joined with "/", so a single compare covers all three
            ' columns.
            Assert.Equal("2/1/0", SRtrim(R("Status")) & "/" & SRtrim(R("Result")) & "/" & SRtrim(R("Count")))
        End Using
    End Sub

    ' 一括メール（Wnd_TksSendMail）：作業フォルダに SendMail が無く本文を書けないときは、エラーを出して何も積まない
    <Fact>
    Public Sub BulkMailWithoutBodyFileQueuesNothing()
        OpenNewDatabase()
        Environment.CurrentDirectory = Cfg.DataPath            'SendMail フォルダは無い
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = "INSERT INTO [Tks]([Index],[Code],[Name],[Mail1],[Mail1Resign],[CODEINDEX]) VALUES ('00000001','1','山田','a@example.jp','1','00000001')"
        Cmd.ExecuteNonQuery()
        StartCloser()
        YesToAll = True
        Dim W As New Wnd_TksSendMail
        ' The Show arguments include {"1"}, the code of the customer inserted above.
        W.Show(0, 0, 0, {"1"}, 1, "", 0)
        Application.DoEvents()
        W.Controls.Find("TextBox3", True)(0).Text = "お知らせ"
        W.Controls.Find("Bikou1", True)(0).Text = "本文です"
        ' Reaches the private FunctionMenu with 1.
        W.GetType().GetMethod("FunctionMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(W, New Object() {1})
        ' SendMailNow is reset so that a later test does not start with sending already switched
        ' on.
        Cfg.SendMailNow = 0
        Assert.Contains(Msgs, Function(M) M.StartsWith("本文を保存できません"))
        ' Both counts are added in one scalar, so 0 means neither the queue nor the log received a
        ' row.
        Cmd.CommandText = "SELECT (SELECT COUNT(*) FROM [SendMail]) + (SELECT COUNT(*) FROM [SendMailLog])"
        Assert.Equal(0, CInt(Cmd.ExecuteScalar()))
    End Sub

    ' 一括メール：件名からテンプレート参照ボタンを押して閉じたあとの Esc は、テンプレート欄を押す前の値に戻す
    <Fact>
    Public Sub TemplateLookupThenEscKeepsTemplateField()
        OpenNewDatabase()
        ' Any modal form that opens, here the template picker, is closed without a choice.
        StartCloser(Sub(F As Form) F.Close())                  'テンプレート選択は取り消す
        Dim W As New Wnd_TksSendMail
        W.Show(0, 0, 0, {"1"}, 1, "", 0)
        Application.DoEvents()
        W.Controls.Find("TextBox3", True)(0).Text = "お知らせ"
        W.Controls.Find("TextBox3", True)(0).Focus()
        ' Clicking Button16 while TextBox3 has focus opens the template lookup, which the closer
        ' dismisses at once.
        CType(W.Controls.Find("Button16", True)(0), Button).PerformClick()
        ' The KeyDown handler is private, so Esc is delivered by calling it directly.
        W.GetType().GetMethod("Wnd_TksSendMail_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(W, New Object() {W, New KeyEventArgs(Keys.Escape)})
        Assert.Equal("", W.Controls.Find("TextBox4", True)(0).Text)
    End Sub

    ' POP before SMTP の確認：受け手が何も返さずに切ると、待ち続けずに失敗で返る
    <Fact>
    Public Sub PopCheckFailsWhenServerCloses()
        Dim L As New TcpListener(IPAddress.Loopback, 0) : L.Start()
        ' Accepts one connection and closes it without sending a greeting.
        Dim Server = Threading.Tasks.Task.Run(Sub() L.AcceptTcpClient().Close())
        ' ReceiveTest runs on a task so that its wait can be bounded by Wait(10000).
        Dim Chk = Threading.Tasks.Task.Run(Function() ReceiveTest("127.0.0.1", CType(L.LocalEndpoint, IPEndPoint).Port, "shop", "pass"))
        Assert.True(Chk.Wait(10000)) : L.Stop()
        Assert.False(Chk.Result)
    End Sub
End Class
