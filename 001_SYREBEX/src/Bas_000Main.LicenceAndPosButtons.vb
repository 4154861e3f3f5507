Imports System.IO
Imports System.Text
Imports System.Collections.Specialized
Imports System.Net

Imports System.Management

Partial Module Bas_000Main

    'システム環境値用

    'ﾃﾞｰﾀﾍﾞｰｽ関連

    Private Function ChkLicenceEnabled() As Integer
        ' Returns 0 when the licence may be used and -1 otherwise. A stored key and user name that
        ' pass ChkLicence are accepted if the server has already confirmed the key, if there is no
        ' internet connection, or if the server confirms it now. In every other case the entry
        ' dialog is shown, and only an OK result there gives 0.
        Dim T As String


        ' RTN stays -1 unless one of the branches below accepts the licence; the caller gets -1
        ' only when the entry dialog is also not confirmed.
        Dim RTN As Integer = -1

        ' Clearing both fields first means that a missing registry key or a failed read leaves
        ' them empty, which makes ChkLicence fail and leads to the entry dialog.
        Cfg.ClientUserName = ""
        Cfg.ClientLicenceKey = ""

        ' RegInitRead must run before the first-date check, because it overwrites ClientFirstDate
        ' from the registry.
        Call RegInitRead()

        ' On the first run no first date is stored, so the current network time is recorded once
        ' and written to the registry; later runs keep that value as the start of the free period.
        If Cfg.ClientFirstDate.Length = 0 Then
            Cfg.ClientFirstDate = GetTimeFromNTP()
            Call RegInitSetFirstDate()
        End If

        ' -1 means not all functions are enabled; only the free-period test below switches it to
        ' 0.
        Cfg.ClientAllFunctionEnabled = -1

        '無料期間内の処理

        T = GetTimeFromNTP()

        ' These are string comparisons, so they order correctly only when both sides use the same
        ' fixed-width format that GetTimeFromNTP returns. ChkDateInterval gives 0 only while fewer
        ' than EXPLIMITDATE days have passed since the first date.
        If (Cfg.ClientFirstDate <= T) And (Cfg.ClientLastDate <= T) And (ChkDateInterval(T) = 0) Then
            Cfg.ClientAllFunctionEnabled = 0
        End If

        ' ChkLicence returning 0 means the key is locally valid; it also sets ClientEditon as a
        ' side effect.
        If ChkLicence() = 0 Then

            ' ClientFTPAcceptChk 0 means this key has not yet been confirmed by the server; once
            ' it is 1 the online step is skipped.
            If Cfg.ClientFTPAcceptChk = 0 Then
                If ChkInterNet() = 0 Then
                    '予めFTP認証出来ていないライセンスキーに対してはインターネット環境があれば登録処理を実行してライセンスキーの確認を行う
                    '認証が得られた場合、ユーザー名においてはＤＢに書き込まれたユーザー名を使用する為、
                    '登録後は改めてライセンス認証の判定を行う必要はない

                    If FTPLicenceChk(Cfg.ClientLicenceKey) = 0 Then

                        '登録成功したら、FTP認証を行っていないライセンスキーでの試行が出来ないよう記録しておく
                        Cfg.ClientFTPAcceptChk = 1
                        ' RTN 0 here skips the entry dialog below.
                        RTN = 0

                    Else

                        ' The server did not answer "OK", so RTN stays -1 and the entry dialog
                        ' follows this message.
                        SX_Msgbox("ﾗｲｾﾝｽｷｰ[" & Cfg.ClientLicenceKey & "]は既に認証されています" & vbCr & _
                                  "他のﾗｲｾﾝｽｷｰを入力するか、または support@vendor.example までメールにて" & vbCr & _
                                  "認証解除を依頼してください。解除は正規ﾕｰｻﾞｰであることが確認" & vbCr & _
                                  "されれば行われます。", vbQuestion, APPNAME & "(認証ｴﾗｰ)")

                    End If
                Else
                    ' Without an internet connection a locally valid key is accepted unconfirmed
                    ' and the flag stays 0, so the online check runs again on a later start.
                    RTN = 0
                End If
            Else
                ' A key that the server has already confirmed is accepted on the local check
                ' alone.
                RTN = 0
            End If
        End If


        ' Any rejection above leads to the entry dialog; only DialogResult.OK stores the key and
        ' user name in the registry, saves the configuration and turns RTN into 0.
        If RTN <> 0 Then
            Dim f As New Wnd_Accept1
            If f.ShowDialog() = DialogResult.OK Then
                Call RegInitSetLicenceKey()
                Call CfgWrite()
                RTN = 0
            End If
        End If


        ChkLicenceEnabled = RTN

    End Function    '実行環境チェック

    ''' <summary>
    ''' Both the user name and the key must be non-empty, otherwise -1 is returned without touching
    ''' the edition. The edition comes from LKeyChk, where 0 means invalid, so any edition from 1 to
    ''' 3 gives 0. ClientEditon and ClientProductEnabled are overwritten even when the key turns out
    ''' invalid.
    ''' </summary>
    Public Function ChkLicence() As Integer
        Dim RTN As Integer

        RTN = -1

        If (Cfg.ClientUserName.Length > 0) AndAlso (Cfg.ClientLicenceKey.Length > 0) Then

            Cfg.ClientEditon = LKeyChk(Cfg.ClientLicenceKey)
            Cfg.ClientProductEnabled = 0
            If Cfg.ClientEditon <> 0 Then RTN = 0

        End If

        ChkLicence = RTN
    End Function    'ライセンスキーが正しくセットされているかチェック

    ''' <summary>
    ''' Accepts only a 9-character string that starts with "P". The character at index 1 must be the
    ''' check digit of indices 2 to 5, and the character at index 6 must be the check digit of
    ''' indices 7 and 8. Returns 0 on a pass and -1 otherwise.
    ''' </summary>
    Public Function B_KeyMakeChk(ByVal S As String) As Integer
        Dim RTN As Integer

        RTN = -1

        ' The length is tested first so that none of the Substring calls below can run past the
        ' end.
        If (S.Length = 9) Then

            If S.Substring(0, 1) = "P" Then

                If B_KeyMakeCD(S.Substring(2, 4)) = S.Substring(1, 1) Then

                    If B_KeyMakeCD(S.Substring(7, 2)) = S.Substring(6, 1) Then
                        RTN = 0
                    End If

                End If

            End If
        End If

        B_KeyMakeChk = RTN

    End Function    'ライセンスキーが正しくセットされているかチェック

    ''' <summary>
    ''' Sums Val of each single character and returns the last decimal digit of that sum as text,
    ''' e.g. "472" gives 4+7+2=13 and so "3"; an empty string gives "0".
    ''' </summary>
    Private Function B_KeyMakeCD(ByVal S As String) As String
        Dim i As Integer
        Dim L As Long
        Dim B As String

        L = 0

        ' Val of one character is 0 for anything but a digit, so letters add nothing to the sum.
        For i = 0 To S.Length - 1
            L = CLng(L + Val(S.Substring(i, 1)))
        Next i

        B = L.ToString()

        ' The last digit is the sum modulo 10; the sum is never negative because each term is 0 to
        ' 9.
        B_KeyMakeCD = B.Substring(B.Length - 1, 1)
    End Function


    '      0      1      2      3         ←   種類の数
    '      |------|------|------|------ 
    Public Function LKeyChk(ByVal S As Object) As Integer
        ' Normalises the key, then classifies it by length and four-character prefix. Returns 1, 2
        ' or 3 for the three accepted formats and 0 for everything else, including any 9-character
        ' key.
        Dim S1 As String

        ' vbNarrow turns full-width characters into half-width ones, so a key typed in full-width
        ' letters or digits still matches the prefixes and digit checks below.
        S1 = StrConv(StrConv(CStr(S), vbNarrow), vbUpperCase)
        LKeyChk = 0

        Select Case S1.Length
            ' Nine characters are recognised but give 0, so such a key never passes ChkLicence.
            Case 9

            Case 12
                '先頭４文字がHM5Lか？
                If S1.Substring(0, 4) = "HM5L" Then

                    ' For the 12-character form, index 4 must be the check digit of indices 9 to
                    ' 11 and index 8 the check digit of indices 5 to 7. The eight characters from
                    ' index 4, read by Val, must also be divisible by 7; Val reads only the
                    ' leading numeric part, so a letter inside that span shortens the number
                    ' tested.
                    If (B_KeyMakeCD(S1.Substring(9, 3)) = S1.Substring(4, 1)) AndAlso _
                        (B_KeyMakeCD(S1.Substring(5, 3)) = S1.Substring(8, 1)) AndAlso _
                            ((Val(S1.Substring(4, 8)) Mod 7) = 0) Then

                        LKeyChk = 1

                    End If
                End If

            Case 13
                ' The 13-character form follows the same pattern: index 4 checks indices 9 to 12,
                ' index 8 checks indices 5 to 7, and the nine characters from index 4 must be
                ' divisible by 13.
                If S1.Substring(0, 4) = "HM5S" Then
                    '先頭４文字がHM5Sか？

                    If (B_KeyMakeCD(S1.Substring(9, 4)) = S1.Substring(4, 1)) AndAlso _
                        (B_KeyMakeCD(S1.Substring(5, 3)) = S1.Substring(8, 1)) AndAlso _
                            ((Val(S1.Substring(4, 9)) Mod 13) = 0) Then

                        LKeyChk = 2

                    End If
                End If

            Case 17
                '先頭４文字がHM5Pか？
                If S1.Substring(0, 4) = "HM5P" Then

                    ' For 17 characters there are three check digits: index 4 covers indices 5 to
                    ' 9, index 10 covers indices 11 to 13, and index 14 covers indices 15 and 16.
                    ' The thirteen characters from index 4 must be divisible by 19; a 13-digit
                    ' number is held exactly in the Double that Val returns.
                    If (B_KeyMakeCD(S1.Substring(5, 5)) = S1.Substring(4, 1)) AndAlso _
                        (B_KeyMakeCD(S1.Substring(11, 3)) = S1.Substring(10, 1)) AndAlso _
                            (B_KeyMakeCD(S1.Substring(15, 2)) = S1.Substring(14, 1)) AndAlso _
                                ((Val(S1.Substring(4, 13)) Mod 19) = 0) Then

                        LKeyChk = 3

                    End If
                End If

        End Select

    End Function

    '#### 200809013 WEB上の登録リストにｱｸｾｽする
    Public Function FTPLicenceChk(ByVal LicKeyTmp As String) As Integer
        ' Posts the key, the OS name and serial number, the user name and a fixed pw field to the
        ' acceptance URL as multipart form data. Returns 0 when the reply body is exactly "OK" and
        ' -1 for any other body.
        Dim RTN As Integer

        RTN = -1

        Dim web_url As String = "http://license.example/User/Accept"
        Dim web_usragent As String = "RequestActivate"
        Dim data As Byte()
        Dim encoding As System.Text.Encoding
        Dim request As HttpWebRequest
        Dim header As NameValueCollection
        Dim data_str As String
        Dim response As HttpWebResponse
        Dim SvrParam As String
        Dim OSName As String = ""
        Dim OSSirialNumber As String = ""

        '◆OS情報のシリアルナンバーを取得する
        Try
            ' Reads Win32_OperatingSystem through WMI; if several instances come back, the last
            ' one's values are kept. Any failure leaves both values empty, and the request is
            ' still sent.
            Using bk_mc As New System.Management.ManagementClass("Win32_OperatingSystem")
                Using bk_moc As System.Management.ManagementObjectCollection = bk_mc.GetInstances

                    For Each bk_mo As System.Management.ManagementObject In bk_moc
                        OSName = bk_mo("Name").ToString
                        OSSirialNumber = bk_mo("SerialNumber").ToString
                    Next bk_mo

                    bk_moc.Dispose()
                End Using
                bk_mc.Dispose()
            End Using
        Catch ex As Exception
        End Try

        Try
            Dim lp0 As Integer = Environment.TickCount
            ' The boundary is the tick count as text. It must match the one given in ContentType
            ' and must not occur inside any field value.
            Dim boundary As String = lp0.ToString

            encoding = System.Text.Encoding.UTF8
            Dim webResponseTxt As String = ""

            request = CType(WebRequest.Create(web_url), HttpWebRequest)
            request.Method = "POST"

            request.UserAgent = web_usragent
            request.ReadWriteTimeout = 60000 'ストリームの読み書きでタイムアウト
            request.Timeout = 60000
            request.CachePolicy = New System.Net.Cache.RequestCachePolicy(System.Net.Cache.RequestCacheLevel.NoCacheNoStore)
            header = New NameValueCollection()
            header.Add("Accepts-Language", "jp")
            request.Headers.Add(header)
            request.KeepAlive = True
            request.ContentType = "multipart/form-data; boundary=" & boundary
            data_str = ""

            ' Each part is "--" plus the boundary, a Content-Disposition line naming the field, a
            ' blank line and then the value, all with CRLF line ends. The closing "--boundary--"
            ' ends the body.
            SvrParam = "--" & boundary & _
                       vbCrLf & "Content-Disposition: form-data; name=""LicenseKey""" & _
                       vbCrLf & vbCrLf & LicKeyTmp & _
                       vbCrLf & "--" & boundary & _
                       vbCrLf & "Content-Disposition: form-data; name=""OSName""" & _
                       vbCrLf & vbCrLf & OSName & _
                       vbCrLf & "--" & boundary & _
                       vbCrLf & "Content-Disposition: form-data; name=""OSSirialNumber""" & _
                       vbCrLf & vbCrLf & OSSirialNumber & _
                       vbCrLf & "--" & boundary & _
                       vbCrLf & "Content-Disposition: form-data; name=""Name""" & _
                       vbCrLf & vbCrLf & Cfg.ClientUserName & _
                       vbCrLf & "--" & boundary & _
                       vbCrLf & "Content-Disposition: form-data; name=""pw""" & vbCrLf & vbCrLf & "<SERVICE_PASSWORD>" & vbCrLf & _
                       "--" & boundary & "--" & vbCrLf

            data_str = SvrParam
            data = encoding.GetBytes(data_str)

            ' ContentLength is the UTF-8 byte count, not the character count, so multibyte user
            ' names are sized correctly.
            request.ContentLength = data.Length
            Using writer As Stream = request.GetRequestStream()
                writer.Write(data, 0, data.Length)
                response = CType(request.GetResponse(), HttpWebResponse)
                Using reader As Stream = response.GetResponseStream()

                    Using web_reader As New StreamReader(reader, encoding)
                        webResponseTxt = web_reader.ReadToEnd
                        web_reader.Close()
                    End Using

                    reader.Close()
                End Using
                response.Close()
                writer.Close()
            End Using
            request.Abort()

            ' The comparison is exact and case-sensitive, so a reply with a trailing newline or
            ' space does not count as "OK".
            If webResponseTxt.Equals("OK") Then
                RTN = 0
            End If

        Catch ex As System.Exception
            ' Any exception also returns 0, the same value as an "OK" reply; this includes a
            ' timeout after 60 seconds or an HTTP error status, which GetResponse raises as a
            ' WebException.
            RTN = 0
        End Try

        FTPLicenceChk = RTN
    End Function

    'ライセンス解除処理
    '◆WEB上の登録リストにｱｸｾｽする
    Public Function FTPLicenceDELETE(ByVal LicKeyTmp As String) As Boolean
        ' Sends only the key and the pw field to the release URL, with 10-second timeouts. Returns
        ' True only on an exact "OK" reply; any exception leaves it False.
        Dim rtn As Boolean = False  '処理成否

        Try
            Dim web_url As String = "http://license.example/User/Release"
            Dim web_usragent As String = "RequestRelease"

            Dim lp0 As Integer = Environment.TickCount
            Dim boundary As String = lp0.ToString

            Dim data As Byte()
            Dim encoding As System.Text.Encoding
            Dim request As HttpWebRequest
            Dim header As NameValueCollection
            Dim data_str As String
            Dim response As HttpWebResponse

            encoding = System.Text.Encoding.UTF8
            Dim webResponseTxt As String = ""

            request = CType(WebRequest.Create(web_url), HttpWebRequest)
            request.Method = "POST"

            request.UserAgent = web_usragent
            request.ReadWriteTimeout = 10000 'ストリームの読み書きでタイムアウト
            request.Timeout = 10000
            request.CachePolicy = New System.Net.Cache.RequestCachePolicy(System.Net.Cache.RequestCacheLevel.NoCacheNoStore)
            header = New NameValueCollection()
            header.Add("Accepts-Language", "jp")
            request.Headers.Add(header)
            request.KeepAlive = True
            request.ContentType = "multipart/form-data; boundary=" & boundary
            data_str = ""

            ' Uses the same multipart layout as FTPLicenceChk, with two parts instead of five.
            data_str = "--" & boundary & _
                       vbCrLf & "Content-Disposition: form-data; name=""LicenseKey""" & _
                       vbCrLf & vbCrLf & LicKeyTmp & _
                       vbCrLf & "--" & boundary & _
                       vbCrLf & "Content-Disposition: form-data; name=""pw""" & vbCrLf & vbCrLf & "<SERVICE_PASSWORD>" & vbCrLf & _
                       "--" & boundary & "--" & vbCrLf

            data = encoding.GetBytes(data_str)

            request.ContentLength = data.Length
            Using writer As Stream = request.GetRequestStream()
                writer.Write(data, 0, data.Length)
                response = CType(request.GetResponse(), HttpWebResponse)
                Using reader As Stream = response.GetResponseStream()

                    Using web_reader As New StreamReader(reader, encoding)
                        webResponseTxt = web_reader.ReadToEnd
                        web_reader.Close()
                    End Using

                    reader.Close()
                End Using
                response.Close()
                writer.Close()
            End Using
            request.Abort()

            If webResponseTxt.Equals("OK") Then
                rtn = True  '処理成功
            End If
        Catch ex As System.Exception
        End Try
        Return rtn
    End Function

    '単品物販版の場合の今回ライセンスキーをレジストリに登録する
    Public Sub RegInitSetLicenceKey()

        ' Writes under HKEY_CURRENT_USER at H_REGKEY, creating the key if it is absent;
        ' RegInitRead reads the LICENCEKEY and USER values back on the next start.
        Try
            '▼単品物販版設定ルートキー
            Dim regkey As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(H_REGKEY)

            'キーの値の取得
            '登録実行実体時刻
            regkey.SetValue("LICENCEKEY", Cfg.ClientLicenceKey)
            regkey.SetValue("USER", Cfg.ClientUserName)
            ' PRODUCTMODE is written with a fixed value and is not read back anywhere in this
            ' module.
            regkey.SetValue("PRODUCTMODE", "汎用")
            regkey.SetValue("EDITION", Cfg.ClientEditon)

            regkey.Close()

        Catch ex As Exception
            Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Stores only the first-use time. ChkLicenceEnabled calls it once, when no first date is
    ''' recorded yet.
    ''' </summary>
    Private Sub RegInitSetFirstDate()

        Try
            '▼単品物販版設定ルートキー
            Dim regkey As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(H_REGKEY)

            'キーの値の取得
            '登録実行実体時刻
            regkey.SetValue("FIRSTDATE", Cfg.ClientFirstDate)

            regkey.Close()

        Catch ex As Exception
            Debugger.Break()
        End Try

    End Sub

    'レジストリから単品物販版設定値を取得する
    Private Sub RegInitRead()

        ' OpenSubKey opens the key read-only and returns Nothing when it does not exist; that case
        ' resets the four fields to their empty values. Any exception is ignored.
        Try
            '▼単品物販版設定ルートキー
            Dim regkey As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey(H_REGKEY, False)

            If regkey Is Nothing Then
                Cfg.ClientLicenceKey = ""
                Cfg.ClientUserName = ""
                Cfg.ClientFirstDate = ""
                Cfg.ClientEditon = 0
            Else

                'キーの値の取得
                '登録実行実体時刻
                Cfg.ClientLicenceKey = CStr(regkey.GetValue("LICENCEKEY", ""))
                Cfg.ClientUserName = CStr(regkey.GetValue("USER", ""))
                Cfg.ClientFirstDate = CStr(regkey.GetValue("FIRSTDATE", ""))
                ' Val turns empty or non-numeric stored text into 0, the value that means no
                ' edition.
                Cfg.ClientEditon = CInt(Val(CStr(regkey.GetValue("EDITON", ""))))

            End If

            regkey.Close()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>PosのLCNO取得</summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub LicenceCLNOSet()
        ' Scans the User table for the row whose Value equals the current user name and copies its
        ' CLNo into Cfg.ClientNo, numbering any row with CLNo 0 on the way. If no row matched, it
        ' registers the name through LkeyValuePut and scans again. Finally it writes ClientNo.txt
        ' in the startup folder when that file is missing or holds a different number.
        Dim DbComm As OleDb.OleDbCommand
        Dim DbRead As OleDb.OleDbDataReader

        Try
            Dim nm As String = GetUserName()
            Dim ret As Integer = 0

            DbComm = Db.CreateCommand()
            DbComm.CommandText = "SELECT * From [User]"
            DbRead = DbComm.ExecuteReader()
            While DbRead.Read()

                ' SRtrim then Val, so a blank or non-numeric CLNo reads as 0 and gets a new
                ' number.
                Dim wkCLNo As Integer = CInt(Val(SRtrim(DbRead("CLNo"))))
                Dim wkVal As String = SRtrim(DbRead("Value"))
                If wkCLNo = 0 Then
                    'CLNoと実行環境のユーザー名が一致している場合（実行環境のユーザー名を変更した場合の対応）
                    wkCLNo = LicenceCLNONewSet(wkVal)
                End If
                ' If several rows carry the same name, the last one read sets ClientNo.
                If nm = wkVal Then
                    Cfg.ClientNo = CStr(wkCLNo)
                    ret = -1
                End If
            End While
            DbRead.Close()

            ' ret stays 0 only when no row matched. The second pass repeats the first one but does
            ' not change ret.
            If ret = 0 Then
                '実行環境のユーザー名が未登録の場合実行環境に合わせてレジストリに登録する
                Call LkeyValuePut(Cfg.ClientLicenceKey, GetUserName)

                DbComm = Db.CreateCommand()
                DbComm.CommandText = "SELECT * From [User]"
                DbRead = DbComm.ExecuteReader()
                While DbRead.Read()
                    Dim wkCLNo As Integer = CInt(Val(SRtrim(DbRead("CLNo"))))
                    Dim wkVal As String = SRtrim(DbRead("Value"))
                    If wkCLNo = 0 Then
                        'CLNoと実行環境のユーザー名が一致している場合（実行環境のユーザー名を変更した場合の対応）
                        wkCLNo = LicenceCLNONewSet(wkVal)
                    End If
                    If nm = wkVal Then
                        Cfg.ClientNo = CStr(wkCLNo)
                    End If
                End While
                DbRead.Close()
            End If

            'Cfg.CLNoを安全な場所に保存する（アンインストール後のﾃﾞｰﾀﾙｰﾄﾞ時使用する）
            '④既に出力されているか？
            ret = 0
            ' ret is reused here: -1 means the file already holds the current number, and 0 means
            ' it must be written.
            If LenDir(Application.StartupPath & "\ClientNo.txt") = True Then
                Try
                    Dim wk As String
                    ret = -1
                    Dim sr As New StreamReader(Application.StartupPath & "\ClientNo.txt", System.Text.Encoding.Default)
                    wk = SRtrim(sr.ReadLine)
                    sr.Close()
                    ' Only the first line is compared. On a mismatch the file is deleted, so the
                    ' append-mode writer below starts a new file holding just the current number.
                    If wk <> Cfg.ClientNo Then
                        ret = 0
                        Kill(Application.StartupPath & "\ClientNo.txt")
                    End If
                Catch ex As Exception
                    'PASS
                End Try
            End If

            ' ret is set to -1 before the file is read, so if reading throws, nothing is written.
            If ret = 0 Then
                Try
                    Dim sw As New StreamWriter(Application.StartupPath & "\ClientNo.txt", True, System.Text.Encoding.Default)
                    sw.WriteLine(Cfg.ClientNo)
                    sw.Close()
                Catch ex As Exception
                    'PASS
                End Try
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>PosのLCNO登録/更新</summary>
    ''' <param name="NameStr">ユーザー名</param>
    ''' <returns>登録したLCNO</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function LicenceCLNONewSet(ByVal NameStr As String) As Integer

        ' Gives every row with the given name a number one above the largest CLNo in the table, at
        ' least 1, and returns that number. A name ending in "*" is skipped and gets 0, and an
        ' empty name throws in Substring, which is caught and also gives 0.
        Dim DbComm As OleDb.OleDbCommand
        Dim DbRead As OleDb.OleDbDataReader
        Dim DbTrans As OleDb.OleDbTransaction

        Dim MaxClI As Integer = 0

        Try
            '末尾に()+文字の時はMAX取得を行わない！対応不要か？
            If NameStr.Substring(NameStr.Length - 1, 1) = "*" Then Exit Try

            Dim wkCLi As Integer

            '１ﾚｺｰﾄﾞでもあればそのまま利用する
            MaxClI = 1

            'SEQNOの最大を取得する
            DbComm = Db.CreateCommand()
            DbComm.CommandText = "SELECT * From [User]"
            DbRead = DbComm.ExecuteReader()
            While DbRead.Read()

                wkCLi = CInt(Val(SRtrim(DbRead("CLNo"))))
                If MaxClI <= wkCLi Then MaxClI = wkCLi + 1

            End While
            DbRead.Close()

            'CLNoをUの最大を取得する
            DbComm = Db.CreateCommand()
            ' OleDb parameters are positional, so the two AddWithValue calls must stay in the
            ' order of the "?" marks; their names are not used for matching.
            DbTrans = Db.BeginTransaction()
            DbComm.Transaction = DbTrans
            DbComm.CommandText = "UPDATE [User] SET [CLNo]=? WHERE [Value]=?"
            DbComm.Parameters.AddWithValue("@CLNo", MaxClI.ToString)
            DbComm.Parameters.AddWithValue("@Value", NameStr)
            DbComm.ExecuteNonQuery()
            DbTrans.Commit()

        Catch ex As Exception
            'PASS
        End Try

        LicenceCLNONewSet = MaxClI
    End Function

    '登録してからのインターバルを返す
    Public Function ChkDateInterval(ByVal T As String) As Integer
        ' Returns 0 while the free period is running. Once the days since the first date reach
        ' EXPLIMITDATE, it sets ClientFreeTimeEnd to 1, and from then on it returns -1 without
        ' comparing dates. A date that does not parse gives -1 without setting the flag.
        Dim RTN As Integer
        Dim d1, d2 As DateTime

        RTN = -1

        If (Cfg.ClientFreeTimeEnd = 0) AndAlso _
           (Date.TryParse(Cfg.ClientFirstDate, d1) = True) AndAlso _
           (Date.TryParse(T, d2) = True) Then
            ' TotalDays is fractional, so 29.5 days against a limit of 30 still returns 0.
            If Val(d2.Subtract(d1).TotalDays) < EXPLIMITDATE Then
                RTN = 0
            Else
                Cfg.ClientFreeTimeEnd = 1
            End If
        End If

        ChkDateInterval = RTN
    End Function

    '無料期間の終了日を返す
    Public Function GetDateInterval(ByVal T As String) As String

        ' Returns the last day of the free period, which is the first date plus EXPLIMITDATE minus
        ' one day, formatted with TIMESTR2. With a limit of 30 that is day 1 plus 29 days. Returns
        ' an empty string when the first date does not parse.
        Dim d1 As DateTime
        Dim RTN As String

        RTN = ""

        If Date.TryParse(Cfg.ClientFirstDate, d1) = True Then
            RTN = d1.AddDays(Val(CStr(EXPLIMITDATE)) - 1).ToString(TIMESTR2)
        End If

        GetDateInterval = RTN

    End Function

    'PosFuncWnd ボタン初期化
    Public Sub WndButtonPOSInitialize(ByVal top As Control, ByVal Mode As Integer)

        ' Walks the controls under top, recursing only into Panels, so buttons inside other
        ' containers are not reached. Each Button is skinned and given its handlers; a button with
        ' Silver text keeps the default image and gets no handlers. Calling this twice on the same
        ' controls attaches every handler twice.
        Dim c As Control

        For Each c In top.Controls
            If (TypeOf c Is Panel) Then
                '再帰呼び出し
                WndButtonPOSInitialize(c, Mode)
            ElseIf (TypeOf c Is Button) Then

                ' Every button gets the default image first, so buttons with Silver text end up
                ' with it too.
                c.BackgroundImage = My.Resources.Ba
                If c.ForeColor = Color.Silver Then
                    'なにもしない
                Else
                    c.ForeColor = Color.DimGray

                    ' PosWndColorFilter values 1 to 7 pick a coloured image, and any other value
                    ' falls back to the default. The same mapping is repeated in the Click,
                    ' MouseLeave and MouseUp handlers, so a new filter value has to be added in
                    ' all four places.
                    Select Case Cfg.PosWndColorFilter
                        Case 1 : c.BackgroundImage = My.Resources.pb1_2
                        Case 2 : c.BackgroundImage = My.Resources.pb2
                        Case 3 : c.BackgroundImage = My.Resources.pb3
                        Case 4 : c.BackgroundImage = My.Resources.pb4
                        Case 5 : c.BackgroundImage = My.Resources.pb5_2
                        Case 6 : c.BackgroundImage = My.Resources.pb6
                        Case 7 : c.BackgroundImage = My.Resources.pb7_2
                        Case Else : c.BackgroundImage = My.Resources.Ba
                    End Select

                    ' Mode 0 selects WndButtonPOSPaint, and any other value selects
                    ' WndButtonPOSPaint1.
                    If Mode = 0 Then
                        '他の調整
                        AddHandler c.Paint, AddressOf WndButtonPOSPaint
                    Else
                        '他の調整
                        AddHandler c.Paint, AddressOf WndButtonPOSPaint1
                    End If

                    ' These handlers cast sender with DirectCast to Button, so they may be
                    ' attached only to Buttons, as they are here.
                    AddHandler c.MouseDown, AddressOf WndButtonPOSMouseDown
                    AddHandler c.MouseLeave, AddressOf WndButtonPOSMouseLeave
                    AddHandler c.MouseMove, AddressOf WndButtonPOSMouseMove
                    AddHandler c.MouseUp, AddressOf WndButtonPOSMouseUp
                    AddHandler c.Click, AddressOf WndButtonPOSClick
                End If


            Else
                'なにもしない
            End If
        Next

    End Sub


    ''' <summary>
    ''' A click restores the filter image and the grey text, the same way MouseUp does.
    ''' </summary>
    Private Sub WndButtonPOSClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim b As Button = DirectCast(sender, Button)

        Select Case Cfg.PosWndColorFilter
            Case 1 : b.BackgroundImage = My.Resources.pb1_2
            Case 2 : b.BackgroundImage = My.Resources.pb2
            Case 3 : b.BackgroundImage = My.Resources.pb3
            Case 4 : b.BackgroundImage = My.Resources.pb4
            Case 5 : b.BackgroundImage = My.Resources.pb5_2
            Case 6 : b.BackgroundImage = My.Resources.pb6
            Case 7 : b.BackgroundImage = My.Resources.pb7_2
            Case Else : b.BackgroundImage = My.Resources.Ba
        End Select

        b.ForeColor = Color.DimGray

    End Sub

    ''' <summary>
    ''' Shows the pressed image and red text; MouseUp, MouseLeave or Click puts back the normal
    ''' look.
    ''' </summary>
    Public Sub WndButtonPOSMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim b As Button = DirectCast(sender, Button)

        b.BackgroundImage = My.Resources.Bc
        b.ForeColor = Color.Red

    End Sub
    ''' <summary>
    ''' Leaving the button restores the filter image and grey text, which clears both the hover and
    ''' the pressed look.
    ''' </summary>
    Public Sub WndButtonPOSMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim b As Button = DirectCast(sender, Button)

        Select Case Cfg.PosWndColorFilter
            Case 1 : b.BackgroundImage = My.Resources.pb1_2
            Case 2 : b.BackgroundImage = My.Resources.pb2
            Case 3 : b.BackgroundImage = My.Resources.pb3
            Case 4 : b.BackgroundImage = My.Resources.pb4
            Case 5 : b.BackgroundImage = My.Resources.pb5_2
            Case 6 : b.BackgroundImage = My.Resources.pb6
            Case 7 : b.BackgroundImage = My.Resources.pb7_2
            Case Else : b.BackgroundImage = My.Resources.Ba
        End Select

        b.ForeColor = Color.DimGray

    End Sub
    ''' <summary>
    ''' With a mouse button held, only the text turns red and the pressed image stays. With no
    ''' button held, the hover image and blue text are shown.
    ''' </summary>
    Public Sub WndButtonPOSMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim b As Button = DirectCast(sender, Button)

        ' Only the left, middle and right buttons count as held; an extra (X) button takes the
        ' hover branch.
        If e.Button = Windows.Forms.MouseButtons.Left Or _
           e.Button = Windows.Forms.MouseButtons.Middle Or _
           e.Button = Windows.Forms.MouseButtons.Right Then

            b.ForeColor = Color.Red
        Else
            b.BackgroundImage = My.Resources.Bb
            b.ForeColor = Color.Blue
        End If

    End Sub
    ''' <summary>
    ''' Releasing a mouse button restores the filter image and the grey text.
    ''' </summary>
    Public Sub WndButtonPOSMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim b As Button = DirectCast(sender, Button)

        Select Case Cfg.PosWndColorFilter
            Case 1 : b.BackgroundImage = My.Resources.pb1_2
            Case 2 : b.BackgroundImage = My.Resources.pb2
            Case 3 : b.BackgroundImage = My.Resources.pb3
            Case 4 : b.BackgroundImage = My.Resources.pb4
            Case 5 : b.BackgroundImage = My.Resources.pb5_2
            Case 6 : b.BackgroundImage = My.Resources.pb6
            Case 7 : b.BackgroundImage = My.Resources.pb7_2
            Case Else : b.BackgroundImage = My.Resources.Ba
        End Select

        b.ForeColor = Color.DimGray

    End Sub

End Module
