Option Explicit On

''' <summary>
''' Queues outgoing mail from the SendMail table and sends it one entry per call, with an optional
''' POP3 login check first and customer tags filled into the subject and body. SendMailChkEnabled
''' fills the shared SendMailData array with pending rows and then sets Tr to 1. Only after that
''' does SendMailDataExe act, called repeatedly while Cfg.SendMailNow is 1: it takes the entry at
''' SendMailCounter, may run ReceiveTest, expands tags with MailSaShikomi, sends through SendMailExe
''' and writes Status, Result and Count back with SendMailResultWrite. POP3Chk and its two variants
''' test a POP3 login over a plain or SSL stream through StreamWriteAndRead, while ReceiveTest uses
''' the ReceiveData and SendData overloads.
''' </summary>
Module Bas_600Mail

    '２ ＤＢから、条件を満たすレコードを読み込む
    '３ ２で該当したレコードを、ユーザー定義型データに入れる
    '４ ユーザー定義型データをもとに、メールの送信とエラーの対応を行う
    '５ ４の送信結果と（メール本文の作成及びメールの添付処理）をもとに、
    '　 ユーザー定義を直接更新する
    '６ ５のユーザー定義データをもとに、ＤＢのレコードを更新する
    Public Structure SENDMAILTYPE

        ''' <summary>
        ''' Copy of the SendMail [Index] column; SendMailResultWrite uses it as the WHERE key, and
        ''' SendMailChkEnabled matches on it to merge reloaded rows into existing entries.
        ''' </summary>
        Dim ID As String
        ''' <summary>
        ''' Customer code passed to MailSaShikomi to fill the tags in both the subject and the body.
        ''' </summary>
        Dim Code As String
        Dim Name As String
        ''' <summary>
        ''' Recipient address used as the To address in SendMailExe.
        ''' </summary>
        Dim Addr As String
        Dim Flag As Integer
        ''' <summary>
        ''' Subject template; it may contain the same &lt;%...%&gt; tags as the body.
        ''' </summary>
        Dim Subject As String
        ''' <summary>
        ''' Relative path built as "SendMail\" plus the stored file name; the body text is read from
        ''' this file at send time.
        ''' </summary>
        Dim BodyFileName As String
        ''' <summary>
        ''' 1 means still pending; SendMailDataExe sets it to 2 once the mail is sent or after the
        ''' third failed attempt, and SendMailChkEnabled drops entries that are no longer 1.
        ''' </summary>
        Dim Status As Integer
        ''' <summary>
        ''' Set to 1 on a successful send and to 2 when the entry is given up after three failures.
        ''' </summary>
        Dim Result As Integer
        ''' <summary>
        ''' Failed-attempt counter that is persisted to the table, so retries survive a reload;
        ''' reaching 3 ends the retries.
        ''' </summary>
        Dim Count As Integer

    End Structure

    ''' <summary>
    ''' Upper bound 100000 gives 100001 slots; only the first SendMailDataSize slots hold valid
    ''' entries.
    ''' </summary>
    Public SendMailData(100000) As SENDMAILTYPE
    Public SendMailDataSize As Integer
    ''' <summary>
    ''' Index of the next entry SendMailDataExe will handle; it wraps back to 0 while any entry is
    ''' still pending.
    ''' </summary>
    Public SendMailCounter As Integer
    ''' <summary>
    ''' Load gate: 2 while SendMailChkEnabled is rebuilding the array and 1 when it is done;
    ''' SendMailDataExe acts only when it is 1, so with the initial 0 it does nothing until the
    ''' first load.
    ''' </summary>
    Private Tr As Integer
    ''' <summary>
    ''' MailDAで使用する、
    ''' メールの設定内容を、メールの本文に入れて返すコード
    ''' メール本文以外には使用できません
    ''' </summary>
    ''' <param name="Str">メール本文を入れる</param>
    ''' <param name="TksCode">顧客コード</param>
    ''' <returns>顧客コードを元に本文編集をします</returns>
    Public Function MailSaShikomi(ByVal Str As String, ByVal TksCode As String) As String

        ' Holds the birthday text, built only from the date parts that are not blank.
        Dim s As String
        ' Strings without both "<%" and "%>" are returned unchanged, which skips the database
        ' lookup for text that has no tags.
        If Str.Length > 0 AndAlso (Str.Contains("<%") And Str.Contains("%>")) Then

            ' If Tks_ChkEnabled is True, the tags get real values from the Tks row; otherwise they
            ' get fixed sample text.
            If Tks_ChkEnabled(TksCode) = True Then
                Try

                    Dim cm As OleDb.OleDbCommand = Db.CreateCommand
                    cm.CommandText = "SELECT * FROM [Tks] WHERE [Code]=?"
                    cm.Parameters.AddWithValue("?", If(TksCode, ""))
                    Dim rs As OleDb.OleDbDataReader = cm.ExecuteReader
                    ' When no Tks row matches the code, every tag is left as it is in the text.
                    If rs.Read = True Then

                        Str = Str.Replace("<%code%>", SRtrim(rs("Code")))
                        Str = Str.Replace("<%karte%>", SRtrim(rs("KarteCode")))
                        Str = Str.Replace("<%name%>", SRtrim(rs("Name")))
                        Str = Str.Replace("<%keisyo%>", SRtrim(rs("Keisyo")))
                        Str = Str.Replace("<%kana%>", SRtrim(rs("Kana")))
                        Str = Str.Replace("<%zipcode%>", SRtrim(rs("Post")))
                        Str = Str.Replace("<%address1%>", SRtrim(rs("Addr1")))
                        Str = Str.Replace("<%address2%>", SRtrim(rs("Addr2")))
                        Str = Str.Replace("<%tel%>", SRtrim(rs("Tel")))
                        Str = Str.Replace("<%fax%>", SRtrim(rs("Fax")))
                        Str = Str.Replace("<%handyphone%>", SRtrim(rs("HandyPhone")))
                        ' Empty parts are skipped: year "1980", month "" and day "5" give
                        ' "1980年5日", and if all three are blank the tag becomes an empty string.
                        s = SRtrim(rs("BDay_Year"))
                        If s.Length > 0 Then s = s & "年"
                        If SRtrim(rs("BDay_Month")).Length > 0 Then s = s & SRtrim(rs("BDay_Month")) & "月"
                        If SRtrim(rs("BDay_Day")).Length > 0 Then s = s & SRtrim(rs("BDay_Day")) & "日"
                        Str = Str.Replace("<%birthday%>", s)
                        Str = Str.Replace("<%yearsold%>", Tks_GetYearsOld(SRtrim(rs("BDay_Year")), SRtrim(rs("BDay_Month")), SRtrim(rs("BDay_Day"))))
                        ' Only sex values 1 and 2 are replaced; any other value leaves the <%sex%>
                        ' tag in the text.
                        Select Case Val(SRtrim(rs("Sex")))
                            Case 1 : Str = Str.Replace("<%sex%>", "男性")
                            Case 2 : Str = Str.Replace("<%sex%>", "女性")
                        End Select
                        Str = Str.Replace("<%class1%>", TksClass_GetName(SRtrim(rs("Class1Code"))))
                        Str = Str.Replace("<%class2%>", TksClass_GetName(SRtrim(rs("Class2Code"))))
                        Str = Str.Replace("<%class3%>", TksClass_GetName(SRtrim(rs("Class3Code"))))
                        Str = Str.Replace("<%pcmail%>", SRtrim(rs("Mail1")))
                        Str = Str.Replace("<%handymail%>", SRtrim(rs("Mail2")))
                        Str = Str.Replace("<%motivate%>", TksMotive_GetName(SRtrim(rs("MotiveCode"))))
                        Str = Str.Replace("<%motivatememo%>", SRtrim(rs("MotiveMemo")))
                        Str = Str.Replace("<%point%>", SRtrim(rs("Point")))
                        Str = Str.Replace("<%lank1%>", Tks_GetLankChar(SRtrim(rs("Lank1"))))
                        Str = Str.Replace("<%lank2%>", Tks_GetLankChar(SRtrim(rs("Lank2"))))
                        Str = Str.Replace("<%firstdate%>", SRtrim(rs("FirstDate")))
                        Str = Str.Replace("<%lastdate%>", SRtrim(rs("LastDate")))
                        Str = Str.Replace("<%nextdate%>", SRtrim(rs("NextDate")))

                    End If
                    rs.Close()

                Catch ex As Exception
                    ' Lookup errors are rethrown, so a failure here goes up through
                    ' SendMailDataExe into its send Catch and counts as a failed attempt.
                    Throw
                End Try
            Else
                ' Sample values, used when Tks_ChkEnabled is False, show where each tag would
                ' appear.
                Str = Str.Replace("<%code%>", "(顧客ｺｰﾄﾞ番号)")
                Str = Str.Replace("<%karte%>", "(ｶﾙﾃ番号)")
                Str = Str.Replace("<%name%>", "(顧客名)")
                Str = Str.Replace("<%keisyo%>", "(様)")
                Str = Str.Replace("<%kana%>", "(ｺｷｬｸﾌﾘｶﾅ)")
                Str = Str.Replace("<%zipcode%>", "(〒999-9999)")
                Str = Str.Replace("<%address1%>", "(住所１)")
                Str = Str.Replace("<%address2%>", "(住所２)")
                Str = Str.Replace("<%tel%>", "(TEL 000-000-0000)")
                Str = Str.Replace("<%fax%>", "(FAX 999-999-9999)")
                Str = Str.Replace("<%handyphone%>", "(携帯 090-000-0000)")
                Str = Str.Replace("<%birthday%>", "(お誕生日)")
                Str = Str.Replace("<%yearsold%>", "(年齢)")
                Str = Str.Replace("<%sex%>", "(性別)")
                Str = Str.Replace("<%class1%>", "(顧客分類１)")
                Str = Str.Replace("<%class2%>", "(顧客分類２)")
                Str = Str.Replace("<%class3%>", "(顧客分類３)")
                Str = Str.Replace("<%pcmail%>", "(PC用@ﾒｰﾙｱﾄﾞﾚｽ.com)")
                Str = Str.Replace("<%handymail%>", "(携帯用@ﾒｰﾙｱﾄﾞﾚｽ.ne.jp)")
                Str = Str.Replace("<%motivate%>", "(来店動機)")
                Str = Str.Replace("<%motivatememo%>", "(来店動機ﾒﾓ)")
                Str = Str.Replace("<%point%>", "(ポイント)")
                Str = Str.Replace("<%lank1%>", "(来店回数ランク)")
                Str = Str.Replace("<%lank2%>", "(金額ランク)")
                Str = Str.Replace("<%firstdate%>", "(初回来店日)")
                Str = Str.Replace("<%lastdate%>", "(最終来店日)")
                Str = Str.Replace("<%nextdate%>", "(次回来店予想日)")
            End If

        End If
        Return Str
    End Function

    ''' <summary>
    ''' Handles at most one queue entry per call, so the caller must keep calling it while the
    ''' return value, Cfg.SendMailNow, is 1. Once the counter passes the end, it rescans the array
    ''' and either restarts from index 0 or sets SendMailNow to 0 when no entry is still pending.
    ''' </summary>
    Public Function SendMailDataExe() As Integer

        If IsNothing(Tr) = False Then
            If Tr = 1 Then
                If Cfg.SendMailNow = 1 Then
                    If SendMailCounter < SendMailDataSize Then

                        ' The With block works on the array element itself, so the changes to
                        ' Count, Status and Result stay in SendMailData.
                        With SendMailData(SendMailCounter)
                            ' Entries already marked 2 are skipped but still advance the counter.
                            If .Status = 1 Then
                                Dim fr As Integer = 0
                                ' When PBSMailAccept is 1, a POP3 login through ReceiveTest must
                                ' succeed before the send is tried; a failure counts as an attempt
                                ' just like a failed send.
                                If Cfg.PBSMailAccept = 1 Then
                                    Try
                                        If ReceiveTest(Cfg.PBSMailServer, Cfg.PBSMailPort, _
                                                                 Cfg.PBSMailUserAccount, _
                                                                 Cfg.PBSMailPassword) = False Then
                                            ' Retry rule: with Count 2, this failure makes it 3,
                                            ' so Status becomes 2 and Result 2; the row is updated
                                            ' either way, so the table always holds the current
                                            ' Count.
                                            fr = -1 : .Count = .Count + 1
                                            If .Count >= 3 Then .Status = 2 : .Result = 2
                                            SendMailResultWrite(SendMailData(SendMailCounter))
                                        End If
                                    Catch ex As Exception
                                        fr = -1 : .Count = .Count + 1
                                        If .Count >= 3 Then .Status = 2 : .Result = 2
                                        SendMailResultWrite(SendMailData(SendMailCounter))
                                    End Try
                                End If

                                If fr = 0 Then
                                    ' The sender display name falls back to the sender address
                                    ' when no name is configured.
                                    Dim MyTitle As String = Cfg.SendMailName
                                    If MyTitle.Length = 0 Then MyTitle = Cfg.SendMailAddr
                                    Dim MyAddr As String = .Addr
                                    Dim Body As String = ""
                                    ' The body is read only when LenDir accepts the path;
                                    ' otherwise an empty body is sent with the expanded subject.
                                    If LenDir(.BodyFileName) Then Body = System.IO.File.ReadAllText(.BodyFileName)

                                    Try
                                        ' Subject and body both go through MailSaShikomi with the
                                        ' entry's customer code before they are handed to
                                        ' SendMailExe.
                                        If SendMailExe(Cfg.SendMailServer, Cfg.SendMailPort, Cfg.SendMailAccept, _
                                                       Cfg.SendMailUserAccount, Cfg.SendMailPassword, _
                                                       Cfg.SendMailAddr, MyTitle, MyAddr, Bas_600Mail.MailSaShikomi(.Subject, .Code), Bas_600Mail.MailSaShikomi(Body, .Code)) = False Then
                                            fr = -1 : .Count = .Count + 1
                                            If .Count >= 3 Then .Status = 2 : .Result = 2
                                            SendMailResultWrite(SendMailData(SendMailCounter))
                                        Else      '// 送信成功時
                                            .Status = 2 : .Result = 1
                                            SendMailResultWrite(SendMailData(SendMailCounter))
                                        End If
                                    Catch ex As Exception
                                        fr = -1 : .Count = .Count + 1
                                        If .Count >= 3 Then .Status = 2 : .Result = 2
                                        SendMailResultWrite(SendMailData(SendMailCounter))
                                    End Try
                                End If
                            End If
                        End With
                        ' Advances even after a failure, so a failed entry is retried only on a
                        ' later pass through the array.
                        SendMailCounter = SendMailCounter + 1

                    Else
                        '処理データがない
                        Dim tm As Integer = 0
                        ' Counts the entries that are still pending to decide whether another pass
                        ' is needed.
                        For i As Integer = 0 To SendMailDataSize - 1
                            With SendMailData(i)
                                If .Status = 1 Then tm += 1
                            End With
                        Next
                        If tm = 0 Then
                            ' Clearing SendMailNow stops further processing, because every later
                            ' call returns at the SendMailNow check.
                            Cfg.SendMailNow = 0
                        Else
                            SendMailCounter = 0
                        End If
                    End If

                End If

            End If
        End If

        Return Cfg.SendMailNow

    End Function
    ''' <summary>
    ''' The structure arrives as a copy, so this routine only writes to the database and never
    ''' changes SendMailData.
    ''' </summary>
    Private Sub SendMailResultWrite(ByVal SD As SENDMAILTYPE)

        ' MDBWriteWait and MDBWriteWaitEnd bracket the write; the End call sits outside the Try,
        ' so it runs even when the update fails.
        MDBWriteWait()
        Try

            Dim cm As OleDb.OleDbCommand = Db.CreateCommand
            ' The update runs in a transaction that is committed on success and rolled back if
            ' ExecuteNonQuery throws, so a failed write leaves the row as it was.
            Dim tran As OleDb.OleDbTransaction = Db.BeginTransaction
            cm.Transaction = tran
            cm.CommandText = "UPDATE [SendMail] " & _
                             "SET[Status]=?," & _
                             "[Result]=?," & _
                             "[Count]=? " & _
                             "WHERE [Index]=?"
            ' Status, Result and Count are passed as strings, matching the string comparison
            ' [Status]='1' used when loading.
            cm.Parameters.AddWithValue("?", SD.Status.ToString)
            cm.Parameters.AddWithValue("?", SD.Result.ToString)
            cm.Parameters.AddWithValue("?", SD.Count.ToString)
            cm.Parameters.AddWithValue("?", If(SD.ID, ""))
            Try
                cm.ExecuteNonQuery()
                tran.Commit()
            Catch ex As Exception
                tran.Rollback()
            End Try
        Catch ex As Exception
            ' Other failures are swallowed, and the caller carries on with its in-memory state;
            ' the code breaks into the debugger only when one is attached.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
        MDBWriteWaitEnd()

    End Sub
    ''' <summary>
    ''' Loads the pending SendMail rows into SendMailData and returns True when at least one pending
    ''' entry remains. Initialize 0 clears the array first; any other value merges the rows into the
    ''' existing entries by ID, keeping their positions.
    ''' </summary>
    Public Function SendMailChkEnabled(ByVal Initialize As Integer) As Boolean

        ' Scratch copy used to compact the array in place.
        Dim AL(100000) As SENDMAILTYPE
        Dim bl As Boolean = False
        ' Blocks SendMailDataExe while the shared array is being rebuilt.
        Tr = 2
        Dim xdz As Integer = 0
        If Initialize = 0 Then
            SendMailCounter = 0
            SendMailDataSize = 0
        End If

        Try

            Dim cm As OleDb.OleDbCommand = Db.CreateCommand
            cm.CommandText = "SELECT * FROM [SendMail] WHERE [Status]='1'"
            Dim rs As OleDb.OleDbDataReader = cm.ExecuteReader
            Do Until rs.Read = False
                Dim s As String = SRtrim(rs("Index"))
                ' xq starts at the append position; it is replaced by the index of an existing
                ' entry with the same ID, and xdt = -1 marks that case so the size does not grow.
                Dim xq As Integer, xdt As Integer = 0 : xq = SendMailDataSize
                For i As Integer = 0 To SendMailDataSize - 1
                    If s = SendMailData(i).ID Then xq = i : xdt = -1 : Exit For
                Next
                With SendMailData(xq)
                    .ID = SRtrim(rs("Index"))
                    .Code = SRtrim(rs("Code"))
                    .Name = SRtrim(rs("Name"))
                    .Addr = SRtrim(rs("Addr"))
                    .Flag = Val(SRtrim(rs("Flag")))
                    .Subject = SRtrim(rs("Subject"))
                    ' The body file path is relative to the "SendMail" folder under the current
                    ' directory.
                    .BodyFileName = "SendMail\" & SRtrim(rs("BodyFileName"))
                    .Status = Val(SRtrim(rs("Status")))
                    .Result = Val(SRtrim(rs("Result")))
                    .Count = Val(SRtrim(rs("Count")))
                End With
                If xdt = 0 Then SendMailDataSize = SendMailDataSize + 1
                xdz = xdz + 1
            Loop
            rs.Close()

            ' Compaction keeps only Status 1 entries in their original order: entries A(1), B(2),
            ' C(1) become A, C, and the size becomes 2.
            xdz = 0
            For i As Integer = 0 To SendMailDataSize - 1
                AL(i) = SendMailData(i)
            Next
            For i As Integer = 0 To SendMailDataSize - 1
                If AL(i).Status = 1 Then
                    SendMailData(xdz) = AL(i) : xdz = xdz + 1
                End If
            Next
            ' If any load step throws, the rest is skipped and SendMailDataSize keeps whatever
            ' value it last had.
            SendMailDataSize = xdz

        Catch ex As Exception
        End Try

        If xdz > 0 Then bl = True
        ' Reopens the gate for SendMailDataExe whether the load succeeded or not.
        Tr = 1

        Return bl

    End Function
    ' SmtpHost：　SMTPサーバー
    ' SmtpPort：　SMTPポート番号
    ' SmtpAcceptMode：　認証方法（3TYPE選択）
    ' SmtpAcceptUser：　認証ユーザーアカウント
    ' SmtpAcceptPass：　認証パスワード
    ' SenderMailAddress：　送信元メールアドレス
    ' SenderMailName：　送信者名称
    ' ToMailAddress：　通信先メールアドレス
    ' SubjectStr：　件名
    ' BodyStr：　本文
    Public Function SendMailExe(ByVal SmtpHost As String, ByVal SmtpPort As Integer, ByVal SmtpAcceptMode As Integer, ByVal SmtpAcceptUser As String, ByVal SmtpAcceptPass As String, ByVal SenderMailAddress As String, ByVal SenderMailName As String, ByVal ToMailAddress As String, ByVal SubjectStr As String, ByVal BodyStr As String) As Boolean

        ' Returns True only when Send finishes without an exception; any failure, including a bad
        ' address or a connection error, gives False.
        Dim bl As Boolean = False
        Try

            Dim vi As Text.Encoding = System.Text.Encoding.GetEncoding("iso-2022-jp")
            ' The subject is encoded as a MIME encoded word ("=?charset?B?base64?="), so Japanese
            ' text survives the mail header.
            Using Message As New System.Net.Mail.MailMessage(SenderMailAddress, ToMailAddress, String.Format("=?{0}?B?{1}?=", vi.HeaderName, Convert.ToBase64String(vi.GetBytes(SubjectStr), Base64FormattingOptions.None)), BodyStr)
                ' Adds a display name only when one is given; otherwise From keeps the bare
                ' address from the constructor.
                If SenderMailName.Length > 0 Then Message.From = New System.Net.Mail.MailAddress(SenderMailAddress, SenderMailName)

                Using cl As New System.Net.Mail.SmtpClient
                    cl.Host = SmtpHost
                    ' Credentials are sent only for mode 1; other modes connect without
                    ' authentication.
                    If SmtpAcceptMode = 1 Then
                        cl.Credentials = New System.Net.NetworkCredential(SmtpAcceptUser, SmtpAcceptPass)
                    End If
                    cl.EnableSsl = False
                    ' SSL is turned on only for these two host names; every other host is used
                    ' without SSL.
                    If SmtpHost = "smtp.gmail.com" Then
                        cl.EnableSsl = True
                    ElseIf SmtpHost = "smtp.live.com" Then
                        cl.EnableSsl = True
                    End If
                    ' Timeout is in milliseconds, so this is 100 seconds for a send.
                    cl.Timeout = 100000
                    cl.Port = SmtpPort


                    cl.Send(Message)
                End Using
                Message.Dispose()
                bl = True
            End Using
        Catch ex As Exception
        End Try
        Return bl
    End Function

    '//==============================================================
    '// メールサーバに接続できるか確認する
    '//==============================================================
    Public Function POP3Chk(ByVal POP3Host As String, ByVal POP3Port As Integer, ByVal POP3SSLMode As Integer, ByVal UserAccount As String, ByVal PassWD As String) As Integer

        ' A mode of 0 uses a plain connection and 1 uses SSL; any other value leaves r at 0 and no
        ' connection is made.
        Dim r As Integer
        Select Case POP3SSLMode
            Case 0
                r = POP3ChkNonSSL(POP3Host, POP3Port, UserAccount, PassWD)
            Case 1
                r = POP3ChkSSL(POP3Host, POP3Port, UserAccount, PassWD)
        End Select
        Return r

    End Function
    ''' <summary>
    ''' Returns 0 when the greeting, USER, PASS, STAT and QUIT each get a reply beginning with "+",
    ''' and -1 on the first other reply or on any exception.
    ''' </summary>
    Public Function POP3ChkNonSSL(ByVal POP3Host As String, ByVal POP3Port As Integer, ByVal UserAccount As String, ByVal PassWD As String) As Integer

        Const CharSet As String = "ISO-2022-JP"

        Dim IsServerConnect As Integer = 0
        Try
            'POP3サーバーに接続
            Using tcp As New System.Net.Sockets.TcpClient
                tcp.Connect(POP3Host, POP3Port) 'POP3サーバーのホスト名とポート番号を指定

                Using stm As System.Net.Sockets.NetworkStream = tcp.GetStream()

                    Dim Res As String

                    '接続時のレスポンスを受信
                    Res = StreamWriteAndRead(stm, "", CharSet) '受信
                    ' StreamWriteAndRead returns an empty string on a read error, which also fails
                    ' this check and ends with -1.
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                    'ユーザー名を送信--------------------
                    Res = StreamWriteAndRead(stm, "USER " & UserAccount & vbCrLf, CharSet) '送受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                    'パスワードを送信--------------------
                    Res = StreamWriteAndRead(stm, "PASS " & PassWD & vbCrLf, CharSet) '送受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                    'STAT（統計情報）を要求
                    Res = StreamWriteAndRead(stm, "STAT" & vbCrLf, CharSet) '送受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                    'QUITでPOP3サーバーと切断
                    Res = StreamWriteAndRead(stm, "QUIT" & vbCrLf, CharSet) '送受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                End Using
            End Using
        Catch ex As Exception
            IsServerConnect = -1
        End Try

        Return IsServerConnect

    End Function
    ''' <summary>
    ''' Same exchange and return values as POP3ChkNonSSL, but over an SslStream.
    ''' </summary>
    Public Function POP3ChkSSL(ByVal POP3Host As String, ByVal POP3Port As Integer, ByVal UserAccount As String, ByVal PassWD As String) As Integer

        Const CharSet As String = "ISO-2022-JP"

        Dim IsServerConnect As Integer = 0
        Try
            'POP3サーバーに接続
            Using tcp As New System.Net.Sockets.TcpClient
                tcp.Connect(POP3Host, POP3Port) 'POP3サーバーのホスト名とポート番号を指定

                'SslStream を取得 サーバー証明書を要求する
                Using stm As New System.Net.Security.SslStream(tcp.GetStream())

                    'SSL で通信開始
                    stm.AuthenticateAsClient(POP3Host)

                    Dim Res As String

                    '接続時のレスポンスを受信
                    Res = StreamWriteAndRead(stm, "", CharSet) '受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                    'ユーザー名を送信--------------------
                    Res = StreamWriteAndRead(stm, "USER " & UserAccount & vbCrLf, CharSet) '送受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                    'パスワードを送信--------------------
                    Res = StreamWriteAndRead(stm, "PASS " & PassWD & vbCrLf, CharSet) '送受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                    'STAT（統計情報）を要求
                    Res = StreamWriteAndRead(stm, "STAT" & vbCrLf, CharSet) '送受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                    'QUITでPOP3サーバーと切断
                    Res = StreamWriteAndRead(stm, "QUIT" & vbCrLf, CharSet) '送受信
                    If Res.StartsWith("+") = False Then
                        Throw New Exception("エラー:" & Res) 'エラーの場合は例外をスロー
                    End If

                End Using
            End Using
        Catch ex As Exception
            IsServerConnect = -1
        End Try

        Return IsServerConnect

    End Function

    '文字列の送受信処理
    Private Function StreamWriteAndRead(ByVal stm As Object, ByVal req As String, ByVal cst As String) As String
        '// 戻り値
        Dim Value As String = ""
        Try

            ' An empty request skips the write, which is how the server greeting is read.
            If req <> "" Then

                Dim Buffer As Byte() = System.Text.Encoding.GetEncoding(cst).GetBytes(req)
                stm.Write(Buffer, 0, Buffer.Length)
                stm.Flush()

            End If

            ' One Read of up to 1 MiB is taken as the whole reply.
            Dim RT(1024 * 1024 - 1) As Byte
            Dim RL As Integer = stm.Read(RT, 0, RT.Length)   'サーバーから受信
            If RL <= 0 Then Throw New Exception("Read Error.")
            ' Trims the buffer to the bytes actually received, so that unused zero bytes are not
            ' decoded.
            ReDim Preserve RT(0 To RL - 1)
            Value = System.Text.Encoding.GetEncoding(cst).GetString(RT)

        Catch ex As Exception
        End Try
        ' Returns an empty string when anything fails, so callers see a reply that does not start
        ' with "+".
        Return Value
    End Function

    ''' <summary>
    ''' Logs in with USER and PASS, asks for STAT and quits; returns True only when all of that
    ''' finishes without an exception.
    ''' </summary>
    Public Function ReceiveTest(ByVal hostName As String, ByVal portNumber As Integer, ByVal userId As String, ByVal passWord As String) As Boolean

        Dim client As System.Net.Sockets.TcpClient
        Dim mailCount As Integer
        Dim msg As String = ""
        Dim bl As Boolean = False
        Dim stream As System.Net.Sockets.NetworkStream = Nothing
        client = New System.Net.Sockets.TcpClient
        ' Both timeouts are 10 seconds, so a silent server ends in an exception and False instead
        ' of hanging.
        client.ReceiveTimeout = 10000
        client.SendTimeout = 10000
        Try
            client.Connect(hostName, portNumber)
            stream = client.GetStream()
            msg = ReceiveData(stream)
            SendData(stream, "USER " & userId & vbCrLf)
            msg = ReceiveData(stream)
            SendData(stream, "PASS " & passWord & vbCrLf)
            msg = ReceiveData(stream)
            SendData(stream, "STAT" & vbCrLf)
            msg = ReceiveData(stream)
            ' The STAT reply's second word must parse as an integer: "+OK 3 1200" gives 3.
            ' ReceiveData does not pass on "-ERR" replies as exceptions, so an error reply has a
            ' non-numeric second word, Integer.Parse throws, and the result is False.
            mailCount = Integer.Parse(msg.Split(" "c)(1))
            SendData(stream, "QUIT" & vbCrLf)
            msg = ReceiveData(stream)
            bl = True
        Catch ex As Exception
        Finally
            ' The Finally block closes the stream and the client on every path, including failed
            ' connects.
            If stream IsNot Nothing Then stream.Close()
            client.Close()
        End Try
        Return bl

    End Function

    ''' <summary>
    ''' Reads into bufferSize chunks and decodes the whole accumulated buffer after each chunk. When
    ''' no more data is waiting, a single-line or "-ERR" reply keeps reading until it ends with
    ''' CRLF. A multi-line reply ends at CRLF "." CRLF.
    ''' </summary>
    Private Function ReceiveData(ByVal stream As System.Net.Sockets.NetworkStream, ByVal multiLines As Boolean, ByVal bufferSize As Integer, ByVal enc As System.Text.Encoding) As String

        Dim data(bufferSize - 1) As Byte
        Dim len As Integer
        Dim mem As System.IO.MemoryStream
        Dim msg As String = ""
        mem = New System.IO.MemoryStream
        Try
            Do
                len = stream.Read(data, 0, data.Length)
                ' A zero-length read means the server closed the connection, so the loop stops
                ' with whatever was received.
                If len = 0 Then Exit Do
                mem.Write(data, 0, len)
                msg = enc.GetString(mem.ToArray())
                If Not stream.DataAvailable Then
                    If Not multiLines OrElse msg.StartsWith("-ERR") Then
                        If Not msg.EndsWith(vbCrLf) Then Continue Do
                    End If
                    If Not multiLines OrElse msg.EndsWith(vbCrLf & "." & vbCrLf) Then Exit Do
                End If
            Loop
            mem.Close()
            If msg.StartsWith("-ERR") Then
                ' This exception is caught by the local Catch, so the "-ERR" text is still
                ' returned and the console log line is skipped.
                Throw New ApplicationException("Received Error")
            End If
            Console.Write("S: " & msg)
        Catch ex As Exception
        End Try
        Return msg

    End Function
    Private Function ReceiveData(ByVal stream As System.Net.Sockets.NetworkStream, ByVal multiLines As Boolean, ByVal bufferSize As Integer) As String
        ' Fills in a fixed code-page encoding for callers that give none.
        Return ReceiveData(stream, multiLines, bufferSize, System.Text.Encoding.GetEncoding(50220))
    End Function
    Private Function ReceiveData(ByVal stream As System.Net.Sockets.NetworkStream, ByVal multiLines As Boolean) As String
        ' The default chunk size is 256 bytes.
        Return ReceiveData(stream, multiLines, 256)
    End Function
    Private Function ReceiveData(ByVal stream As System.Net.Sockets.NetworkStream) As String
        ' Shortest form, used by ReceiveTest: a single-line reply with the default buffer and
        ' encoding.
        Return ReceiveData(stream, False)
    End Function

    Private Sub SendData(ByVal stream As System.Net.Sockets.NetworkStream, ByVal msg As String, ByVal enc As System.Text.Encoding)
        Try
            Dim data As Byte() = enc.GetBytes(msg)
            stream.Write(data, 0, data.Length)
            ' The PASS command is logged with the password masked; every other command is echoed
            ' as sent.
            If msg.StartsWith("PASS ") Then
                Console.Write("C: PASS ****" & vbCrLf)
            Else
                Console.Write("C: " & msg)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SendData(ByVal stream As System.Net.Sockets.NetworkStream, ByVal msg As String)
        ' Commands are encoded as ASCII by default.
        SendData(stream, msg, System.Text.Encoding.ASCII)
    End Sub

End Module
