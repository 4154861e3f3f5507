' Keeps a log of incoming telephone calls in two places, the [CTI] database table and the
' in-memory array CTID, and ties each call to a customer code by matching the trailing digits of
' its number. Received lines enter through CTI_WriteStr, which picks a code and passes it to
' CTI_WriteStr_Sub. That method uses CTI_Write to insert or update the row and the array, and then
' may open the customer window through CTI_PopUpTks. CTI_Read purges year-old rows and reloads
' CTID newest first, while CTI_TksDataSet and CTI_Delete change both stores and set
' Cfg.CTIWndReDraw to 1. The writes in CTI_Write, CTI_Delete and CTI_TksDataSet sit between
' MDBWriteWait and MDBWriteWaitEnd. The remaining members check for, start and signal an external
' helper process through registry values, a message file and posted window messages.
Imports System.IO
Imports Microsoft.Win32


Module Bas_570_CTI

    ''' <summary>
    ''' Machine names in display order. CTI_GetNo numbers them from 1, so the first entry is machine
    ''' 1, while その他 is always mapped to 99.
    ''' </summary>
    Public CTI_MachineList() As String = {"NIKKO アロハ(USB,ND3,ND4,PC1)", "その他"}
    Public CTI_DeFaultMachineName As String = CTI_MachineList(0)
    ''' <summary>
    ''' Choices for the serial port settings. The defaults set in CTIMACHINEInitSettingGet (9600,
    ''' 偶数, 7, 1, RTS/CTS) are all members of these lists.
    ''' </summary>
    Public CTI_BaudLateList() As String = _
                                {"110", "300", "600", "1200", "2400", "9600", _
                                 "14400", "19200", "28800", "38400", "56000", _
                                 "128000", "256000"}
    Public CTI_PrityBitList() As String = {"偶数", "マーク", "なし", "奇数", "スペース"}
    Public CTI_DataBitList() As String = {"4", "5", "6", "7", "8"}
    Public CTI_StopBitList() As String = {"1", "1.5", "2", "なし"}
    Public CTI_HandShakeList() As String = {"XOn/Xoff", "RTS/CTS", "RTS/CTS-Xon/XOff", "なし"}

    ''' <summary>
    ''' One call held in memory, mirroring a [CTI] row. DateTimeIndex is the full key: the call's
    ''' time index followed by the eight-character suffix that PrnRightStr builds from the customer
    ''' code. Tks holds the customer code or 不明, and P is set to "1" by CTI_PopUpTks_Ed.
    ''' </summary>
    Public Structure CTIDType
        Public DateTimeIndex As String
        Public Flag As String
        Public Status As String
        Public P As String
        Public Tel As String
        Public Tks As String
    End Structure

    ''' <summary>
    ''' Serial settings for one machine. No is 1 for the listed default machine and 99 for any other
    ''' name.
    ''' </summary>
    Public Structure CTIMACHINESETTINGTYPE
        Public NameStr As String
        Public No As Integer
        Public BaudRate As String
        Public ParityBit As String
        Public DataBit As String
        Public StopBit As String
        Public HandShake As String
    End Structure


    ''' <summary>
    ''' Call cache, newest first, in slots 0 to CTIDSize - 1. The bound 10000 gives 10001 slots, and
    ''' CTI_Write keeps CTIDSize from going past that.
    ''' </summary>
    Public CTID(10000) As CTIDType
    Public CTIDSize As Integer


    '****************************TksPopUp****************************
    Public Sub CTI_PopUpTks(ByVal DateTimeIndex As String, ByVal tmpTks As String)
        Dim tmpCode, sKey As String
        tmpCode = tmpTks
        Try

            Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
            cm.CommandText = "SELECT * FROM [CTI] WHERE [DateTimeIndex]=?"
            cm.Parameters.AddWithValue("?", DateTimeIndex)
            Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader()
            If dr.Read() = True Then
                sKey = SRtrim(dr.Item("Tks"))
                tmpCode = sKey
            End If
            dr.Close()

        Catch ex As Exception
        End Try

        If Tks_ChkEnabled(tmpCode) = True Then
            CTI_TksPopUp(tmpCode)
        End If

    End Sub


    '今表示中でなければ表示する（Ｆ１一覧の表示）
    Public Sub CTI_TksPopUp(ByVal TksCode As String)
        Dim i As Integer = 0

        Try
            For Each frm As Object In Application.OpenForms
                ' frm is typed Object, so name and activate are resolved at run time.
                If frm.name = "Wnd_Tks" Then
                    Dim f As Wnd_Tks = TryCast(frm, Wnd_Tks)
                    If f.TextBox1.Text = TksCode Then
                        frm.activate()
                        CTI_PopUpTks_Ed(TksCode)
                        i = -1
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        If i = 0 Then
            ProductMode_Wnd_Tks_Show(1, Tks_GetIndex(TksCode), "", "", "")
        End If

    End Sub

    '客先編集モード（HMAUTO）
    Public Sub CTI_PopUpTks_Ed(ByVal TksCode As String)
        Dim tr As OleDb.OleDbTransaction = Nothing
        Try
            Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
            tr = Db.BeginTransaction()
            cm.Transaction = tr
            cm.CommandText = "UPDATE [CTI] SET[P]='" & "1" & "' WHERE [Tks]=?"
            cm.Parameters.AddWithValue("?", TksCode)
            cm.ExecuteNonQuery()
            tr.Commit()
        Catch ex As Exception
            Try : tr.Rollback() : Catch ex2 As Exception : End Try
        End Try

        Dim i As Integer
        For i = 0 To CTIDSize - 1
            With CTID(i)
                If TksCode = .Tks Then
                    .P = "1"
                End If
            End With
        Next i

        ' Setting Cfg.CTIWndReDraw to 1 is the signal this module gives after each change to CTID.
        Cfg.CTIWndReDraw = 1
    End Sub


    '************************************************************************************************************
    '登録処理
    '************************************************************************************************************
    Public Sub CTI_TksDataSet(ByVal TksCode As String, ByVal Tel1 As String, ByVal Tel2 As String, ByVal Tel3 As String)
        Dim i, j, Flg As Integer
        Dim Wk1() As String
        Dim Wk2() As String
        Dim Cnt As Integer

        ' Key buffers. Wk1 holds calls to assign to TksCode and Wk2 holds calls to reset to 不明;
        ' each has room for 100001 keys.
        ReDim Wk1(100000)
        j = 0
        ReDim Wk2(100000)
        Cnt = 0
        Try
            Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
            cm.CommandText = "SELECT * FROM [CTI]"
            Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader()
            While dr.Read() = True
                Dim TelStr As String = SRtrim(dr.Item("Tel"))
                ' A call matches when its stored Tel ends with the string GetNumStr2 returns for
                ' any of Tel1 to Tel3, and an empty result never matches. For example, if
                ' GetNumStr2 returns 12345678, a stored Tel of 0312345678 matches because its last
                ' 8 characters are equal.
                Flg = -1
                Dim NumStr As String = Bas_900VB6ConvenienceModule.GetNumStr2(Tel1)
                If NumStr.Length > 0 Then
                    If TelStr.Length >= NumStr.Length Then
                        If RightStr(TelStr, NumStr.Length) = NumStr Then
                            Flg = 0
                        End If
                    End If
                End If

                NumStr = Bas_900VB6ConvenienceModule.GetNumStr2(Tel2)
                If NumStr.Length > 0 Then
                    If TelStr.Length >= NumStr.Length Then
                        If RightStr(TelStr, NumStr.Length) = NumStr Then
                            Flg = 0
                        End If
                    End If
                End If

                NumStr = Bas_900VB6ConvenienceModule.GetNumStr2(Tel3)
                If NumStr.Length > 0 Then
                    If TelStr.Length >= NumStr.Length Then
                        If RightStr(TelStr, NumStr.Length) = NumStr Then
                            Flg = 0
                        End If
                    End If
                End If

                ' A matching call is taken over only if it already has this code, or if its
                ' current code fails Tks_ChkEnabled. Calls held by another enabled code therefore
                ' keep it. A call that does not match but carries this code is released to 不明.
                If Flg = 0 Then
                    If TksCode = SRtrim(dr.Item("Tks")) Or Tks_ChkEnabled(SRtrim(dr.Item("Tks"))) = False Then
                        Wk1(j) = SRtrim(dr.Item("DateTimeIndex"))
                        j += 1
                    End If
                Else
                    If TksCode = SRtrim(dr.Item("Tks")) Then
                        Wk2(Cnt) = SRtrim(dr.Item("DateTimeIndex"))
                        Cnt += 1
                    End If
                End If

            End While
            dr.Close()
        Catch ex As Exception
        End Try

        ' Writes start only after the reader is closed. Both update lists run in one transaction,
        ' so a failure rolls back every change made here.
        Bas_900VB6ConvenienceModule.MDBWriteWait()


        Dim tr As OleDb.OleDbTransaction = Nothing
        Try
            Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
            tr = Db.BeginTransaction()
            cm.Transaction = tr

            For i = 0 To j - 1
                cm.CommandText = "UPDATE [CTI] SET[Tks]=? WHERE [DateTimeIndex]=?"
                cm.Parameters.Clear()
                cm.Parameters.AddWithValue("?", TksCode)
                cm.Parameters.AddWithValue("?", Wk1(i))
                cm.ExecuteNonQuery()
            Next

            For i = 0 To Cnt - 1
                cm.CommandText = "UPDATE [CTI] SET[Tks]='" & "不明" & "' WHERE [DateTimeIndex]=?"
                cm.Parameters.Clear()
                cm.Parameters.AddWithValue("?", Wk2(i))
                cm.ExecuteNonQuery()
            Next

            tr.Commit()
        Catch ex As Exception
            Try : tr.Rollback() : Catch ex2 As Exception : End Try
        End Try

        Bas_900VB6ConvenienceModule.MDBWriteWaitEnd()


        ' Repeats the same matching on CTID so the array agrees with the table without a reload.
        ' This loop runs even if the transaction was rolled back.
        For i = 0 To CTIDSize - 1
            With CTID(i)


                Flg = -1
                Dim TelStr As String = .Tel
                Dim NumStr As String = Bas_900VB6ConvenienceModule.GetNumStr2(Tel1)
                If NumStr.Length > 0 Then
                    If TelStr.Length >= NumStr.Length Then
                        If RightStr(TelStr, NumStr.Length) = NumStr Then
                            Flg = 0
                        End If
                    End If
                End If

                NumStr = Bas_900VB6ConvenienceModule.GetNumStr2(Tel2)
                If NumStr.Length > 0 Then
                    If TelStr.Length >= NumStr.Length Then
                        If RightStr(TelStr, NumStr.Length) = NumStr Then
                            Flg = 0
                        End If
                    End If
                End If

                NumStr = Bas_900VB6ConvenienceModule.GetNumStr2(Tel3)
                If NumStr.Length > 0 Then
                    If TelStr.Length >= NumStr.Length Then
                        If RightStr(TelStr, NumStr.Length) = NumStr Then
                            Flg = 0
                        End If
                    End If
                End If

                If Flg = 0 Then
                    If TksCode = .Tks Or Tks_ChkEnabled(.Tks) = False Then
                        .Tks = TksCode
                    End If
                Else
                    If .Tks = TksCode Then
                        .Tks = "不明"
                    End If
                End If

            End With
        Next i

        ' Marks every call of this code with P = "1".
        CTI_PopUpTks_Ed(TksCode)

        Cfg.CTIWndReDraw = 1
    End Sub

    ''' <summary>
    ''' Entry point for one received line. The first four characters are a prefix, which
    ''' CTI_WriteStr_Sub later checks for TEL1, and are dropped to form TelPart. A TelPart starting
    ''' with P or C is logged under code P or C. One starting with O is logged under O unless it
    ''' begins with ON or OF, in which case it is ignored. Any other text counts as a number and is
    ''' logged only when GetNumStr2 returns more than three characters for it.
    ''' </summary>
    Public Sub CTI_WriteStr(ByVal Str As String, ByVal DateTimeIndex As String)
        Dim TelPart As String
        TelPart = RightStr(Str, Str.Length - 4)
        Dim TFlg As Integer
        TFlg = 0
        If TelPart.Length > 0 Then
            Select Case TelPart.Substring(0, 1)

                Case "P"
                    CTI_WriteStr_Sub(Str, "P", DateTimeIndex)

                Case "O"
                    'ONOFF　無視中
                    If PrnLeftStr(TelPart, 2).ToUpper = "ON" Then
                    ElseIf PrnLeftStr(TelPart, 2).ToUpper = "OF" Then

                    Else
                        CTI_WriteStr_Sub(Str, "O", DateTimeIndex)
                    End If
                Case "C"
                    CTI_WriteStr_Sub(Str, "C", DateTimeIndex)
                Case Else
                    Dim NumStr As String = Bas_900VB6ConvenienceModule.GetNumStr2(TelPart)
                    If NumStr.Length > 3 Then

                        Dim NumOnly, TksNum As String
                        ' Every [Tks] row whose Tel, Fax or HandyPhone digit column is a suffix of
                        ' the caller's digits logs the call under that row's Code. One call can
                        ' therefore be written under several codes, each as its own key, and once
                        ' per matching column for the same row. TFlg records that at least one
                        ' match happened.
                        Try
                            NumOnly = Bas_900VB6ConvenienceModule.GetNumStr2(TelPart)
                            If NumOnly.Length > 0 Then
                                Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
                                cm.CommandText = "SELECT * FROM [Tks]"
                                Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader()
                                While dr.Read() = True
                                    TksNum = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Tel_NumOnly"))
                                    If TksNum.Length > 0 Then

                                        If Right(NumOnly, TksNum.Length) = TksNum Then
                                            CTI_WriteStr_Sub(Str, Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Code")), DateTimeIndex)
                                            TFlg = -1
                                        End If
                                    End If
                                    TksNum = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Fax_NumOnly"))
                                    If TksNum.Length > 0 Then
                                        If Right(NumOnly, TksNum.Length) = TksNum Then
                                            CTI_WriteStr_Sub(Str, Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Code")), DateTimeIndex)
                                            TFlg = -1
                                        End If
                                    End If
                                    TksNum = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("HandyPhone_NumOnly"))
                                    If TksNum.Length > 0 Then
                                        If Right(NumOnly, TksNum.Length) = TksNum Then
                                            CTI_WriteStr_Sub(Str, Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Code")), DateTimeIndex)
                                            TFlg = -1
                                        End If
                                    End If

                                End While
                                dr.Close()
                            End If

                        Catch ex As Exception
                        End Try

                        ' If nothing matched, or the query threw, the call is logged under 不明.
                        If TFlg = 0 Then
                            CTI_WriteStr_Sub(Str, "不明", DateTimeIndex)
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Builds the row for one call and code, keyed by DateTimeIndex plus the PrnRightStr suffix of
    ''' the code. If that row exists, its stored Flag, Status, P, Tel and Tks replace the defaults
    ''' (Flag "0", P "0", empty Status, Tel taken from Str). AddTFlg = 1 then makes CTI_Write update
    ''' rather than insert, so a repeated line keeps its earlier P.
    ''' </summary>
    Public Sub CTI_WriteStr_Sub(ByVal Str As String, ByVal TksCode As String, ByVal DateTimeIndex As String)
        Dim AddTFlg As Integer = 0

        Dim Flag As String = "0"
        Dim P As String
        Dim Status As String = ""
        P = "0"
        Dim Tel As String = Bas_900VB6ConvenienceModule.RightStr(Str, Str.Length - 4)
        Dim Tks As String = TksCode

        Try

            Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
            cm.CommandText = "SELECT * FROM [CTI] WHERE [DateTimeIndex]=?"
            cm.Parameters.AddWithValue("?", DateTimeIndex & Bas_900VB6ConvenienceModule.PrnRightStr(Tks, "00000000".Length))
            Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader()
            If dr.Read() = True Then

                Flag = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Flag"))
                Status = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Status"))
                P = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("P"))
                Tel = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Tel"))
                Tks = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Tks"))
                AddTFlg = 1
            End If
            dr.Close()


        Catch ex As Exception
        End Try
        ' CTI_Write returns the code it stored, and the popup below uses that code.
        TksCode = CTI_Write(Str, DateTimeIndex, Flag, Status, P, Tel, Tks, AddTFlg)
        If Str.Length > 4 Then

            ' Popup rule: in ClientProductMode 4 the registry value TKSPOPUP must be 1, and in the
            ' other modes only lines with the prefix TEL1 open the window. Lines of four
            ' characters or fewer open nothing.
            If Cfg.ClientProductMode = 4 Then
                If Val(_getini("SOFTWARE\MITEBEX\CTI", "TKSPOPUP")) = 1 Then
                    CTI_PopUpTks(DateTimeIndex, TksCode)

                End If
            Else
                If Str.Substring(0, 4) = "TEL1" Then
                    CTI_PopUpTks(DateTimeIndex, TksCode)

                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' Reads a string value under HKEY_CURRENT_USER. CreateSubKey creates the key if it is missing.
    ''' A missing value gives "", and a non-string value makes DirectCast throw, which the Catch
    ''' also turns into "". Callers pass the result to Val, so "" reads as 0.
    ''' </summary>
    Private Function _getini(ByVal regKey As String, ByVal valueName As String) As String

        Dim ret As String = ""
        Try
            Using regkye As RegistryKey = Registry.CurrentUser.CreateSubKey(regKey)
                If Not regkye Is Nothing Then
                    ret = DirectCast(regkye.GetValue(valueName, ""), String)
                End If
                regkye.Close()
            End Using
        Catch ex As Exception
        End Try
        Return ret

    End Function

    ''' <summary>
    ''' Stores the value as a string under HKEY_CURRENT_USER, creating the key if needed. Errors are
    ''' dropped.
    ''' </summary>
    Private Sub _putini(ByVal regKey As String, ByVal valueName As String, ByVal value As String)
        Dim ret As String = ""
        Try
            Using regkye As RegistryKey = Registry.CurrentUser.CreateSubKey(regKey)
                regkye.SetValue(valueName, value)
                regkye.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors one call into CTID and the database. A key already in CTID is overwritten in place;
    ''' otherwise a new entry is made in slot 0. AddNew = 0 inserts a row, and any other value
    ''' updates the row with that key. Returns the stored code, or "" if the array step threw.
    ''' </summary>
    Public Function CTI_Write(ByVal Str As String, ByVal DateTimeIndex As String, ByVal Flag As String, ByVal Status As String, ByVal P As String, ByVal Tel As String, ByVal Tks As String, ByVal AddNew As Integer) As String
        Dim Flg, i As Integer
        CTI_Write = ""

        Try
            Flg = -1
            For i = 0 To CTIDSize - 1
                With CTID(i)
                    If DateTimeIndex & Bas_900VB6ConvenienceModule.PrnRightStr(Tks, "00000000".Length) = .DateTimeIndex Then
                        Flg = i
                        Exit For
                    End If
                End With
            Next
            ' When the key is not found, every entry moves up one slot and the new one goes into
            ' slot 0. This keeps the array newest-first, like the DESC load in CTI_Read. When all
            ' 10001 slots are in use, the oldest entry (the last slot) drops out of the list; its
            ' row stays in the table.
            If Flg = -1 Then
                ' The cap comes before the shift so that the highest write is CTID(10000), which
                ' is inside the bound. CTIDSize then ends at 10001 again.
                If CTIDSize > UBound(CTID) Then CTIDSize = UBound(CTID)
                For i = CTIDSize - 1 To 0 Step -1
                    CTID(i + 1) = CTID(i)
                Next

                With CTID(0)
                    .DateTimeIndex = DateTimeIndex & Bas_900VB6ConvenienceModule.PrnRightStr(.Tks, "00000000".Length)
                    .Tks = Tks
                End With
                Flg = 0
                CTIDSize += 1
            End If
            With CTID(Flg)
                .DateTimeIndex = DateTimeIndex & Bas_900VB6ConvenienceModule.PrnRightStr(.Tks, "00000000".Length)
                .Flag = Flag
                .Status = Status
                .P = P
                .Tel = Tel
                .Tks = Tks
                CTI_Write = .Tks
            End With
        Catch ex As Exception
        End Try

        '書き込み
        Bas_900VB6ConvenienceModule.MDBWriteWait()


        Dim tr As OleDb.OleDbTransaction = Nothing
        ' AddNew is 0 when CTI_WriteStr_Sub found no row with this key.
        If AddNew = 0 Then
            Try
                Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
                tr = Db.BeginTransaction()
                cm.Transaction = tr
                cm.CommandText = "INSERT INTO [CTI]([DateTimeIndex],[Flag],[Status],[P],[Tel],[Tks]) VALUES ('" & Bas_900VB6ConvenienceModule.GetSQLDD(DateTimeIndex & Bas_900VB6ConvenienceModule.PrnRightStr(Tks, "00000000".Length)) & "','" & Bas_900VB6ConvenienceModule.GetSQLDD(Flag) & "','" & Bas_900VB6ConvenienceModule.GetSQLDD(Status) & "','" & Bas_900VB6ConvenienceModule.GetSQLDD(P) & "','" & Bas_900VB6ConvenienceModule.GetSQLDD(Tel) & "','" & Bas_900VB6ConvenienceModule.GetSQLDD(Tks) & "')"
                cm.ExecuteNonQuery()
                tr.Commit()
            Catch ex As Exception
                Try : tr.Rollback() : Catch ex2 As Exception : End Try
            End Try
        Else
            Try


                Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
                tr = Db.BeginTransaction()
                cm.Transaction = tr
                cm.CommandText = "UPDATE [CTI] SET[Flag]='" & Bas_900VB6ConvenienceModule.GetSQLDD(Flag) & "',[Status]='" & Bas_900VB6ConvenienceModule.GetSQLDD(Status) & "',[P]='" & Bas_900VB6ConvenienceModule.GetSQLDD(P) & "',[Tel]='" & Bas_900VB6ConvenienceModule.GetSQLDD(Tel) & "',[Tks]='" & Bas_900VB6ConvenienceModule.GetSQLDD(Tks) & "' WHERE [DateTimeIndex]=?"
                cm.Parameters.AddWithValue("?", DateTimeIndex & Bas_900VB6ConvenienceModule.PrnRightStr(Tks, "00000000".Length))
                cm.ExecuteNonQuery()
                tr.Commit()
            Catch ex As Exception
                Try : tr.Rollback() : Catch ex2 As Exception : End Try
            End Try


        End If

        Bas_900VB6ConvenienceModule.MDBWriteWaitEnd()
    End Function

    '******************************************************************************
    '消去
    '******************************************************************************
    Public Sub CTI_Delete(ByVal Did As String)
        Dim i, Flg As Integer

        Try
            Flg = -1
            For i = 0 To CTIDSize - 1
                With CTID(i)
                    If Did = .DateTimeIndex Then
                        Flg = i
                        Exit For
                    End If
                End With
            Next
            If Flg <> -1 Then
                For i = Flg To CTIDSize - 2
                    CTID(i) = CTID(i + 1)
                Next


                CTIDSize -= 1
            End If
        Catch ex As Exception
        End Try

        '書き込み
        Bas_900VB6ConvenienceModule.MDBWriteWait()

        Dim tr As OleDb.OleDbTransaction = Nothing
        Try

            Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
            tr = Db.BeginTransaction()
            cm.Transaction = tr
            cm.CommandText = "DELETE FROM [CTI] WHERE [DateTimeIndex]=?"
            cm.Parameters.AddWithValue("?", Did)
            cm.ExecuteNonQuery()
            tr.Commit()


        Catch ex As Exception
            Try : tr.Rollback() : Catch ex2 As Exception : End Try
        End Try

        Bas_900VB6ConvenienceModule.MDBWriteWaitEnd()

        Cfg.CTIWndReDraw = 1
    End Sub

    Public Sub CTI_Read()
        Dim dt As DateTime = DateTime.Now
        ' The cutoff is 365 days before now, written as a 14-digit yyyyMMddHHmmss string followed
        ' by eight zeros. Keys are compared as text, so any key whose leading timestamp is earlier
        ' sorts below the cutoff and is deleted.
        Dim tmpP As String = dt.AddDays(-365).ToString("yyyyMMddHHmmss")

        Dim tr As OleDb.OleDbTransaction = Nothing
        Try

            Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
            tr = Db.BeginTransaction()
            cm.Transaction = tr
            cm.CommandText = "DELETE FROM [CTI] WHERE [DateTimeIndex]<'" & tmpP & "00000000" & "'"
            cm.ExecuteNonQuery()
            tr.Commit()
        Catch ex As Exception
            Try : tr.Rollback() : Catch ex2 As Exception : End Try
        End Try

        CTIDSize = 0

        Try
            Dim cm As OleDb.OleDbCommand = Db.CreateCommand()
            cm.CommandText = "SELECT * FROM [CTI] ORDER BY [DateTimeIndex] DESC"
            Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader()
            ' Each loaded entry gets Flag "1", while CTI_WriteStr_Sub starts new calls at "0".
            ' Past 10001 rows, CTID(CTIDSize) throws, the Catch ends the load, and CTIDSize stays
            ' at 10001.
            While dr.Read() = True
                With CTID(CTIDSize)
                    .DateTimeIndex = SRtrim(dr.Item("DateTimeIndex"))
                    .Flag = "1"
                    .Status = SRtrim(dr.Item("Status"))
                    .P = SRtrim(dr.Item("P"))
                    .Tel = SRtrim(dr.Item("Tel"))
                    .Tks = SRtrim(dr.Item("Tks"))

                End With

                CTIDSize += 1
            End While
            dr.Close()
        Catch ex As Exception
        End Try

        ' In mode 4 with ONOFF at 1, the download program is started, if present, whenever
        ' CTI_ChkProcess returns False. CTI_ChkProcess may already have started the helper
        ' executable during that same call.
        If Cfg.ClientProductMode = 4 Then

            Dim onOff As Double = Val(_getini("SOFTWARE\MITEBEX\CTI", "ONOFF"))
            If onOff = 1 Then
                If CTI_ChkProcess() = False Then
                    If LenDir(Application.StartupPath & "\NJCCTIDownLoad.exe") = True Then
                        System.Diagnostics.Process.Start(Application.StartupPath & "\NJCCTIDownLoad.exe")
                    End If
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Reports whether the CTI helper is running and usable. In mode 1, only a process with the
    ''' other name is looked for. In the other modes, a found helper counts only while ONOFF is 1.
    ''' When Cfg.ClientAllFunctionEnabled is nonzero and ClientEditon is 0, the result is False and
    ''' ONOFF is set to 2. When no helper is found and ONOFF is 1, its executable is started if
    ''' present, but the result for this call stays False.
    ''' </summary>
    Public Function CTI_ChkProcess() As Boolean
        Dim tmpRET As Boolean = False
        Dim prs As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcesses()

        If Cfg.ClientProductMode <> 1 Then

            For Each prc As System.Diagnostics.Process In prs
                Dim prcName As String = ""
                ' 一覧を取った後に終わったプロセスは名前が読めない（Mono）
                Try : prcName = prc.ProcessName : Catch ex As InvalidOperationException : End Try
                If prcName = "NJCCTI" Then
                    tmpRET = True
                    Exit For
                End If
                If prcName = "NJCCTI.vshost" Then
                    tmpRET = True
                    Exit For
                End If
            Next

            If tmpRET = True Then
                If Val(_getini("SOFTWARE\MITEBEX\CTI", "ONOFF")) <> 1 Then
                    tmpRET = False
                ElseIf Cfg.ClientAllFunctionEnabled <> 0 And Cfg.ClientEditon = 0 Then
                    tmpRET = False
                    _putini("SOFTWARE\MITEBEX\CTI", "ONOFF", "2")
                End If
            Else
                If Val(_getini("SOFTWARE\MITEBEX\CTI", "ONOFF")) = 1 Then
                    If LenDir(Application.StartupPath & "\NJCCTI.exe") = True Then
                        System.Diagnostics.Process.Start(Application.StartupPath & "\NJCCTI.exe")
                    End If
                End If
            End If

        Else

            For Each prc As System.Diagnostics.Process In prs
                If prc.ProcessName = "HM5CTI" Then
                    tmpRET = True
                    Exit For
                End If
            Next

        End If
        CTI_ChkProcess = tmpRET

    End Function

    ''' <summary>
    ''' Starting values for a machine named str. The listed default machine gets No 1 and its name;
    ''' any other name gets その他 and 99. The serial values are the same in both cases: 9600 baud, 偶数
    ''' parity, 7 data bits, 1 stop bit and RTS/CTS.
    ''' </summary>
    Public Function CTIMACHINEInitSettingGet(ByVal str As String) As CTIMACHINESETTINGTYPE
        Dim setting As CTIMACHINESETTINGTYPE

        setting.NameStr = "その他"
        setting.No = 99
        setting.BaudRate = "9600"
        setting.ParityBit = "偶数"
        setting.DataBit = "7"
        setting.StopBit = "1"
        setting.HandShake = "RTS/CTS"

        Dim i As Integer = CTI_GetNo(str)
        If i = 1 Then
            setting.NameStr = CTI_DeFaultMachineName
            setting.No = 1
            setting.BaudRate = "9600"
            setting.ParityBit = "偶数"
            setting.DataBit = "7"
            setting.StopBit = "1"
            setting.HandShake = "RTS/CTS"
        End If

        CTIMACHINEInitSettingGet = setting
    End Function


    ''' <summary>
    ''' Returns the 1-based position of str in CTI_MachineList, or 99 if it is absent. その他 is
    ''' excluded before the search, so it gives 99 even though it is in the list. The default name
    ''' gives 1.
    ''' </summary>
    Public Function CTI_GetNo(ByVal str As String) As Integer

        Dim machineName As String
        Dim i As Integer

        CTI_GetNo = 99
        If str <> "その他" Then

            i = 1
            For Each machineName In Bas_570_CTI.CTI_MachineList
                If machineName = str Then
                    CTI_GetNo = i
                    Exit For
                End If
                i += 1
            Next
        End If
    End Function

    ''' <summary>
    ''' These user32 functions find the helper's window by its title and post messages to it.
    ''' RegisterWindowMessage returns the same number for the same string in every process, which
    ''' lets sender and receiver agree on the message.
    ''' </summary>
    Private Declare Auto Function FindWindow Lib "user32.dll" Alias "FindWindow" (<MarshalAs(UnmanagedType.LPTStr)> ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Declare Auto Function PostMessage Lib "user32.dll" (ByVal hwd As IntPtr, ByVal msg As IntPtr, ByVal wpara As IntPtr, ByVal lpara As IntPtr) As IntPtr
    Declare Auto Function RegisterWindowMessage Lib "user32.dll" (ByVal msgid As String) As IntPtr


    ''' <summary>
    ''' Hands str to the helper. If CTI_ChkProcess says the helper is not running, it is started
    ''' first. Only when CTI_ChkProcess then returns True is mesFileName replaced with str in the
    ''' system default encoding. The method then waits for the helper's window and posts the
    ''' registered message with the text SM5. If the check fails, nothing is written or sent.
    ''' </summary>
    Public Function CTI_SendMessage(ByVal str As String, ByVal mesFileName As String) As Boolean

        CTI_SendMessage = False
        If CTI_ChkProcess() = False Then
            If LenDir(Application.StartupPath & "\NJCCTI.exe") = True Then
                Dim prc As System.Diagnostics.Process = System.Diagnostics.Process.Start(Application.StartupPath & "\NJCCTI.exe")
                ' There is no time limit here. The loop polls every 100 ms, with DoEvents keeping
                ' the forms responsive, until the started helper is found by its name or has ended.
                ' CTI_ChkProcess is not polled: it stays False while ONOFF is not 1.
                Do While prc.HasExited = False AndAlso System.Diagnostics.Process.GetProcessesByName("NJCCTI").Length = 0
                    Application.DoEvents()
                    Try
                        System.Threading.Thread.Sleep(100)
                    Catch ex As Exception
                    End Try
                Loop
            End If
        End If

        If CTI_ChkProcess() = True Then

            ' Deleting the file first makes the append-mode StreamWriter below start a fresh file
            ' that holds only str.
            Bas_900VB6ConvenienceModule.Kill(mesFileName)

            Try
                Using sw As New StreamWriter(mesFileName, True, System.Text.Encoding.Default)
                    sw.Write(str)
                    sw.Close()
                End Using
            Catch ex As Exception
            End Try

            ' The window lookup is polled every 100 ms with DoEvents and no time limit. It must
            ' succeed first, because ProcSendMessage does nothing when the window is missing.
            Do While FindWindow(Nothing, "MITEBEX CTI") = IntPtr.Zero
                Application.DoEvents()
                Try
                    System.Threading.Thread.Sleep(100)
                Catch ex As Exception
                End Try
            Loop

            Call ProcSendMessage("SM5", "MITEBEX CTI", CType(RegisterWindowMessage("_SM5_CTI_RECEIVE"), Integer))

        End If

    End Function


    ''' <summary>
    ''' Posts the text one character at a time under the message sendId. wParam 3 opens the
    ''' sequence, wParam 4 carries each character's Asc code in lParam, and wParam 5 closes it. For
    ''' "SM5" that is five posts: 3, then 4 with 83, 77 and 53, then 5. Posted messages go into the
    ''' window's queue without waiting for them to be handled.
    ''' </summary>
    Private Sub ProcSendMessage(ByVal Str As String, ByVal wndName As String, ByVal sendId As Integer)
        Dim hWnd As Integer

        hWnd = CType(FindWindow(Nothing, wndName), Integer)

        If hWnd <> 0 Then

            Call PostMessage(CType(hWnd, IntPtr), CType(sendId, IntPtr), CType(3, IntPtr), CType(0, IntPtr))
            Dim I As Integer
            For I = 0 To Str.Length - 1
                Call PostMessage(CType(hWnd, IntPtr), CType(sendId, IntPtr), CType(4, IntPtr), CType(Asc(Str.Substring(I, 1)), IntPtr))
            Next
            Call PostMessage(CType(hWnd, IntPtr), CType(sendId, IntPtr), CType(5, IntPtr), CType(0, IntPtr))
        End If

    End Sub

End Module
