' Shared helper routines for a Windows Forms program: Shift_JIS byte-width padding and cutting for
' fixed-width print layouts, free-form date parsing into yyyy/MM/dd with closing-day billing
' periods, file and folder wrappers that swallow errors, window placement, INI access through the
' Win32 profile API, COM automation of Excel, and named memory-mapped files. The Prn helpers all
' measure width with LenB, so a full-width character counts as two columns. MDBWriteWait and
' MDBWriteWaitEnd work as a pair around shared work in Cfg.DataPath: the first writes a CLW marker
' file for this client and the second deletes it. PutMMF, GetMMF and ClearMMF pass one string
' through a named map, where an empty string means the slot is free.
Imports System.Text

Module Bas_900VB6ConvenienceModule
    Public Const FORMOPEN_DATAINIT As Integer = 0
    Public Const FORMOPEN_DATASET As Integer = 1
    Public Const FORMOPEN_DATACOPY As Integer = 2
    Public Const FORMOPEN_DATAADDNEW As Integer = 3

    'FORMOPEN_DATAADDNEW
    '        AddNewボタンはEnable = Falseにする。
    'FORMOPEN_DATACOPY
    '        F8:削除と、データリンク外し
    'FORMOPEN_DATASET
    '        F8:削除したデータを復活させる関数を呼ぶ。。。。

    Public Const FORMSEARCH_NORMAL As Integer = 0
    Public Const FORMSEARCH_ADDNEWBUTTON As Integer = 1
    Public Const XLFILEFORMAT_XLEXCEL8 As Integer = 56

    ''' <summary>
    ''' Compared with the Version property read from Excel in GetInstallExcelVersion, which returns
    ''' one of these values or -1.
    ''' </summary>
    Public Const XLSVERSION_2003 As Integer = 11
    Public Const XLSVERSION_2007 As Integer = 12
    Public Const XLSVERSION_2010 As Integer = 14

    ''' <summary>
    ''' Used by WindowExitDisable with DeleteMenu: SC_CLOSE is a command identifier, and
    ''' MF_BYPOSITION makes nPosition a zero-based index into the menu.
    ''' </summary>
    Public Const SC_CLOSE As Integer = &HF060
    Public Const MF_BYCOMMAND As Integer = &H0
    Public Const MF_BYPOSITION As Integer = &H400
    Declare Function GetSystemMenu Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal bRevert As Integer) As IntPtr  'bRevert が True のときは、Windows が標準で持つシステム メニューへと復帰、False ならばカスタム システム メニューを返す
    Declare Function DeleteMenu Lib "user32.dll" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Long

    ''' <summary>
    ''' Both profile functions bind to the ANSI entry points, so their text passes through the
    ''' system code page.
    ''' </summary>
    Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpAppName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpString As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' lpReturnedString is passed as a preallocated String that the API writes into; GetIni sizes
    ''' it with 255 spaces and cuts the result at the first NUL.
    ''' </summary>
    Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpAppName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Futuremode values for GetYYMMDD: FUTUREONLY pushes a date already past forward one year, and
    ''' PASSONLY pulls a date still ahead back one year; any other value leaves the date alone.
    ''' </summary>
    Public Const FUTUREONLY As Integer = 1
    Public Const PASSONLY As Integer = 2

    ''' <summary>
    ''' Removes every half-width space and every full-width ideographic space but keeps tabs and
    ''' other whitespace; an empty string gives an empty string, and Nothing fails on S.Length.
    ''' </summary>
    Public Function CutSpace(ByVal S As String) As String
        Dim N As String
        Dim J As Integer
        Dim Ret As String

        Ret = ""
        For J = 0 To S.Length - 1
            N = S.Substring(J, 1)
            If N = " " Or N = "　" Then
            Else
                Ret = Ret & N
            End If
        Next

        CutSpace = Ret

    End Function

    ''' <summary>
    ''' Returns True only if each character sorts between "0" and "9"; an empty string has nothing
    ''' to reject and so returns True.
    ''' </summary>
    Public Function ChkNumOnly(ByVal S As String) As Boolean
        Dim Ret As Boolean
        Dim J As Integer
        Dim N As String

        Ret = True
        For J = 0 To S.Length - 1
            N = S.Substring(J, 1)
            If N < "0" Or N > "9" Then
                Ret = False : Exit For
            End If
        Next

        ChkNumOnly = Ret

    End Function

    ''' <summary>
    ''' Returns 0 for Sunday through 6 for Saturday, the same numbers as DayOfWeek, or -1 when D
    ''' cannot be parsed as a date in the current culture.
    ''' </summary>
    Public Function GetYoubi(ByVal D As String) As Integer
        'Sunday,Monday,Tuesday,Wednesday,Thursday,Friday,Saturday
        Dim DT As DateTime
        Dim Ret As Integer

        Ret = -1
        If DateTime.TryParse(D, DT) Then

            Select Case DT.DayOfWeek
                Case Is = System.DayOfWeek.Sunday
                    Ret = 0
                Case System.DayOfWeek.Monday
                    Ret = 1
                Case System.DayOfWeek.Tuesday
                    Ret = 2
                Case System.DayOfWeek.Wednesday
                    Ret = 3
                Case System.DayOfWeek.Thursday
                    Ret = 4
                Case System.DayOfWeek.Friday
                    Ret = 5
                Case System.DayOfWeek.Saturday
                    Ret = 6
            End Select
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Formats the numeric part of S with thousands separators. GetNumStr keeps only digits, '-'
    ''' and '.', and Val reads that text up to the first character it cannot use. For "¥-1,234.50"
    ''' this gives -1234.5; the sign is split off, and the result is "-1,234.5". Decimals, up to
    ''' ten, are shown only when S itself contains a point. A value of zero, or text with no digits,
    ''' returns an empty string.
    ''' </summary>
    Public Function SetNumStringTxt(ByVal S As String) As String
        Dim Neg As String
        Dim N1 As Double
        Dim N2 As String

        N2 = ""
        N1 = Val(GetNumStr(S))
        Neg = ""
        ' The sign is removed before formatting and put back afterwards, so the format strings
        ' only ever see a positive number.
        If N1 < 0 Then Neg = "-" : N1 = N1 * (-1)

        If N1 > 0 Then
            If S.Contains(".") Then
                ' With only '#' placeholders no leading zero is written, so 0.5 comes out as ".5".
                N2 = Neg & N1.ToString("###,###,###,###,###,###.##########")
            Else
                N2 = Neg & N1.ToString("###,###,###,###,###,###")
            End If
        End If

        SetNumStringTxt = N2

    End Function


    ''' <summary>
    ''' Percent-encodes Str for a URL query using its code page 932 bytes. Each byte becomes itself,
    ''' a '+' for a space, or %XX in upper-case hex. Letters, digits, '@', '*', '-', '.' and '_'
    ''' pass through unchanged, and everything else is escaped, so "a b#" becomes "a+b%23". A byte
    ''' in the double-byte lead ranges is escaped together with the byte after it, whatever that
    ''' byte is.
    ''' </summary>
    Public Function htmlEncodeEUC_JP(ByVal Str As String) As String
        Dim bytEU() As Byte
        Dim Ret2 As String

        Dim iCharLen As Long
        Dim iCharCnt As Long
        Dim sOutString As String
        Dim sBufByte As String
        Dim iOutCnt As Long
        Dim bytTEMP As Byte

        Ret2 = ""

        ' 文字列のバイト数を求める
        iCharLen = LenB(Str)
        ' 文字が入っていれば
        If Str.Length > 0 Then
            bytEU = System.Text.Encoding.GetEncoding(932).GetBytes(Str)

            ' Each byte expands to at most three characters, so a buffer three times the byte
            ' count cannot run out. Mid writes into it in place, and iOutCnt is the 1-based next
            ' free position.
            sOutString = New String(vbNullChar, iCharLen * 3)
            ' A reusable "%00" template whose two hex digits are overwritten for each escaped
            ' byte.
            sBufByte = "%00"
            iOutCnt = 1
            Do
                ' iCharCnt starts at 0 because Long locals default to zero. iCharLen, taken from
                ' LenB, is the same Shift_JIS byte count as bytEU, so it bounds this loop.
                bytTEMP = bytEU(iCharCnt)
                '############################################################
                '漢字の場合
                If (bytTEMP >= &H81 And bytTEMP <= &H9F) Or _
                   (bytTEMP >= &HE0 And bytTEMP <= &HEF) Then
                    Mid(sBufByte, 2, 2) = Hex(bytTEMP)
                    Mid(sOutString, iOutCnt, 3) = sBufByte
                    iCharCnt = iCharCnt + 1
                    iOutCnt = iOutCnt + 3
                    ' 点検
                    If iCharCnt = iCharLen Then Exit Do
                    bytTEMP = bytEU(iCharCnt)
                    Mid(sBufByte, 2, 2) = Hex(bytTEMP)
                    Mid(sOutString, iOutCnt, 3) = sBufByte
                    iCharCnt = iCharCnt + 1
                    iOutCnt = iOutCnt + 3
                    '############################################################
                    ' スペースの場合
                ElseIf (bytTEMP = 32) Then
                    Mid(sOutString, iOutCnt, 1) = "+"
                    iCharCnt = iCharCnt + 1
                    iOutCnt = iOutCnt + 1
                ElseIf (bytTEMP >= &H40 And bytTEMP <= &H5A) Or _
                       (bytTEMP >= &H61 And bytTEMP <= &H7A) Or _
                       (bytTEMP >= &H30 And bytTEMP <= &H39) Or _
                       bytTEMP = &H2A Or _
                       bytTEMP = &H2D Or _
                       bytTEMP = &H2E Or _
                       bytTEMP = &H5F Then
                    Mid(sOutString, iOutCnt, 1) = Chr(bytTEMP)
                    iCharCnt = iCharCnt + 1
                    iOutCnt = iOutCnt + 1
                Else
                    ' それ以外
                    If bytTEMP <= &HF Then
                        Mid(sBufByte, 2, 1) = "0"
                        Mid(sBufByte, 3, 1) = Hex(bytTEMP)
                    Else
                        Mid(sBufByte, 2, 2) = Hex(bytTEMP)
                    End If
                    Mid(sOutString, iOutCnt, 3) = sBufByte
                    iCharCnt = iCharCnt + 1
                    iOutCnt = iOutCnt + 3
                End If
            Loop Until iCharCnt = iCharLen

            Erase bytEU
            ' Only the written part of the buffer is returned, and the NUL padding after position
            ' iOutCnt - 1 is dropped.
            If iOutCnt > 1 Then
                Ret2 = Left(sOutString, iOutCnt - 1)
            End If
        End If

        htmlEncodeEUC_JP = Ret2
    End Function


    ''' <summary>
    ''' True when Asc gives a value in 0..255 for each character, meaning each character is a single
    ''' byte in the system ANSI code page, as ASCII and half-width katakana are. The first
    ''' double-byte character ends the scan with False. An empty string returns True.
    ''' </summary>
    Function FuriganaIsNarrow(ByVal s As String) As Boolean
        Dim Ret As Boolean
        Dim i As Integer

        Ret = True
        For i = 0 To s.Length - 1

            Dim Code As Integer = Asc(s.Substring(i, 1))

            If Code < 0 Or Code > 255 Then
                Ret = False
                Exit For
            End If
        Next

        Return Ret
    End Function

    ''' <summary>
    ''' Keeps only digits, '-' and '.', in the order they appear, so "No. 12-3.4a" gives "12-3.4";
    ''' Nothing gives an empty string.
    ''' </summary>
    Public Function GetNumStr(ByVal S As String) As String
        Dim Ret As String
        Dim J As Integer
        Dim T As String

        Ret = ""
        If IsNothing(S) = False Then
            For J = 0 To S.Length - 1
                T = S.Substring(J, 1)
                If (T >= "0" And T <= "9") Or T = "-" Or T = "." Then Ret = Ret & T
            Next
        End If
        GetNumStr = Ret

    End Function

    ''' <summary>
    ''' Same as GetNumStr but keeps digits only, so "12-3.4" gives "1234".
    ''' </summary>
    Public Function GetNumStr2(ByVal S As String) As String
        Dim Ret As String
        Dim J As Integer
        Dim T As String

        Ret = ""
        If IsNothing(S) = False Then
            For J = 0 To S.Length - 1
                T = S.Substring(J, 1)
                If (T >= "0" And T <= "9") Then Ret = Ret & T
            Next
        End If
        GetNumStr2 = Ret

    End Function

    ''' <summary>
    ''' Turns loosely typed date input into yyyy/MM/dd. A t or y anywhere means today or yesterday.
    ''' Otherwise era names and 年/月/日 are turned into letters and slashes, short years are widened
    ''' to four digits, and four-digit month-day input is placed in the current year or the next.
    ''' Input that starts with an era letter is parsed with the era name. Futuremode may then shift
    ''' the result by a year. Text that does not end up as a valid date returns an empty string.
    ''' </summary>
    Public Function GetYYMMDD(ByVal S As String, Optional ByVal Futuremode As Integer = 0) As String
        Dim ZZ As String
        Dim N, N2 As Integer
        Dim CC(10) As String
        Dim Ret As String
        Dim DD As String
        Dim B As String

        Ret = ""
        ' Any exception, whether from a null S or a failed DateTime.Parse, skips the final IsDate
        ' and Futuremode step and returns Ret as it stood.
        Try
            If S.Length > 0 Then
                If S = "9999/99/99" Then
                    Ret = S
                ElseIf InStr(S, "t") > 0 Or InStr(S, "T") > 0 Then
                    Ret = DateTime.Now.ToString("yyyy/MM/dd")
                ElseIf InStr(S, "y") > 0 Or InStr(S, "Y") > 0 Then
                    Ret = DateTime.Now.AddDays(-1.0).ToString("yyyy/MM/dd")
                Else
                    ' Normalises separators and era names: "." and 年 and 月 become "/", 日 is
                    ' dropped, and an era name becomes M, T, S or H, so "平成5年" becomes "H5/".
                    S = S.Replace(".", "/")
                    S = S.Replace("明治", "M")
                    S = S.Replace("大正", "T")
                    S = S.Replace("昭和", "S")
                    S = S.Replace("平成", "H")
                    S = S.Replace("年", "/")
                    S = S.Replace("月", "/")
                    S = S.Replace("日", "")
                    If S.Length > 0 Then
                        N2 = 0
                        For N = 0 To S.Length - 1
                            ZZ = S.Substring(N, 1)
                            If ZZ = "/" Then N2 += 1
                        Next

                        ' With exactly one slash the input is split into up to three parts. After
                        ' the slash, once a part holds two characters the next character starts a
                        ' new part, so "2024/0315" splits into 2024, 03 and 15. A first part
                        ' longer than two characters gives yyyy/MM/dd. Otherwise the result is
                        ' four digits MMdd with no slash, and the length checks below place it in
                        ' a year.
                        If N2 = 1 Then
                            CC(0) = "" : CC(1) = ""
                            N2 = 0
                            For N = 0 To S.Length - 1
                                ZZ = S.Substring(N, 1)
                                If ZZ = "/" Then
                                    N2 = N2 + 1
                                Else
                                    If N2 >= 1 And CC(N2).Length >= 2 Then
                                        N2 = N2 + 1
                                    End If
                                    CC(N2) = CC(N2) & ZZ
                                End If
                            Next
                            If CC(0).Length > 2 Then
                                S = Format(Val(CC(0)), "0000") & "/" & Format(Val(CC(1)), "00") & "/" & Format(Val(CC(2)), "00")
                            Else
                                ' For "3/15" the first part is short, so S becomes "0315".
                                S = Format(Val(CC(0)), "00") & Format(Val(CC(1)), "00")
                            End If
                        End If

                        ' Slashes are counted again because the one-slash rewrite above may have
                        ' changed S.
                        If InStr(S, "/") > 0 Then
                            For N = 0 To 10
                                CC(N) = ""
                            Next
                            Ret = "" : N2 = 0
                            For N = 0 To S.Length - 1
                                ZZ = S.Substring(N, 1)
                                If ZZ = "/" Then
                                    N2 += 1
                                End If
                            Next
                            Select Case N2
                                Case 1
                                    N2 = 0
                                    For N = 0 To S.Length - 1
                                        ZZ = S.Substring(N, 1)
                                        If ZZ = "/" Then
                                            Select Case N2
                                                Case 0
                                                    CC(N2) = Format(Val(CC(N2)), "00")
                                                Case 1
                                                    CC(N2) = Format(Val(CC(N2)), "00")
                                            End Select
                                            N2 = N2 + 1
                                        Else
                                            CC(N2) = CC(N2) & ZZ
                                        End If
                                    Next
                                    S = Format(Now, "yyyy") & "/" & CC(0) & "/" & Format(Val(CC(1)), "00")
                                    Select Case CC(1).Length
                                        Case 2
                                            If Val(CC(1)) > 31 Then
                                                CC(2) = Format(Val(CC(1).Substring(0, 1)), "00")
                                                CC(3) = Format(Val(CC(1).Substring(CC(1).Length - 1, 1)), "00")
                                            End If
                                            If CC(0).Length <> 4 Then
                                                If Val(CC(0)) > 50 Then
                                                    CC(0) = Format(1900 + Val(CC(0)), "")
                                                Else
                                                    CC(0) = Format(2000 + Val(CC(0)), "")
                                                End If
                                            End If
                                            S = CC(0) & "/" & CC(2) & "/" & CC(3)
                                        Case 3
                                            CC(2) = Format(Val(CC(1).Substring(0, 1)), "00")
                                            CC(3) = Format(Val(CC(1).Substring(CC(1).Length - 2, 2)), "00")
                                            If CC(0).Length <> 4 Then
                                                If Val(CC(0)) > 50 Then
                                                    CC(0) = Format(1900 + Val(CC(0)), "")
                                                Else
                                                    CC(0) = Format(2000 + Val(CC(0)), "")
                                                End If
                                            End If
                                            S = CC(0) & "/" & CC(2) & "/" & CC(3)
                                        Case 4
                                            CC(2) = CC(1).Substring(0, 2)
                                            CC(3) = CC(1).Substring(CC(1).Length - 2, 2)
                                            If CC(0).Length <> 4 Then
                                                If Val(CC(0)) > 50 Then
                                                    CC(0) = Format(1900 + Val(CC(0)), "")
                                                Else
                                                    CC(0) = Format(2000 + Val(CC(0)), "")
                                                End If
                                            End If
                                            S = CC(0) & "/" & CC(2) & "/" & CC(3)
                                    End Select
                                ' Two or more slashes: text with an era letter is left for the era
                                ' branch further down, and plain text has its year widened and its
                                ' month and day padded.
                                Case Else
                                    If S.Contains("S") Or S.Contains("s") Then

                                    ElseIf S.Contains("T") Or S.Contains("t") Then
                                    ElseIf S.Contains("H") Or S.Contains("h") Then
                                    ElseIf S.Contains("M") Or S.Contains("m") Then
                                    ElseIf S.Contains("S") Or S.Contains("s") Then
                                    Else
                                        N2 = 0
                                        For N = 0 To S.Length - 1
                                            ZZ = S.Substring(N, 1)
                                            If ZZ = "/" Then
                                                Select Case N2
                                                    Case 0
                                                        ' A year is widened when the slash after it is
                                                        ' reached. One digit gets "200" in front. Two digits
                                                        ' above 50 get "19", and other two-digit years get
                                                        ' "20", so 7 becomes 2007, 99 becomes 1999 and 24
                                                        ' becomes 2024. Longer years are kept as they are.
                                                        Select Case CC(N2).Length
                                                            Case 1
                                                                CC(N2) = "200" & CC(N2)
                                                            Case 2
                                                                If Val(CC(N2)) > 50 Then
                                                                    CC(N2) = "19" & CC(N2)
                                                                Else
                                                                    CC(N2) = "20" & CC(N2)
                                                                End If
                                                        End Select
                                                    Case 1
                                                        CC(N2) = Format(Val(CC(N2)), "00")
                                                    Case 2
                                                        CC(N2) = Format(Val(CC(N2)), "00")
                                                End Select
                                                N2 = N2 + 1
                                            Else
                                                CC(N2) = CC(N2) & ZZ
                                            End If
                                        Next
                                        ' The day part has no slash after it, so it is padded
                                        ' here, after the loop.
                                        S = CC(0) & "/" & CC(1) & "/" & Format(Val(CC(2)), "00")
                                    End If
                            End Select

                        End If

                    End If

                    ' Text that starts with a digit is finished according to its length; text that
                    ' starts with anything else goes to the era branch.
                    If S.Substring(0, 1) >= "0" And S.Substring(0, 1) <= "9" Then
                        If S.IndexOf("/") = 5 And S.Length = 9 Then
                            Ret = S.Substring(0, 7) & "/" & S.Substring(S.Length - 2, 2)
                        ElseIf (S.Length = 5 Or S.Length = 4) Then
                            ' Four or five characters are read as month and day, from the first
                            ' two and last two characters, in the current year.
                            Ret = DateTime.Now.ToString("yyyy") & "/" & S.Substring(0, 2) & "/" & S.Substring(S.Length - 2, 2)

                            ' yyyy/MM/dd strings compare in date order, so a month-day more than
                            ' 90 days in the past is taken as next year's date; a January date
                            ' typed in December therefore lands in the coming year.
                            If Ret < DateTime.Now.AddDays(-90.0).ToString("yyyy/MM/dd") Then
                                Ret = DateTime.Now.AddYears(1).ToString("yyyy") & "/" & S.Substring(0, 2) & "/" & S.Substring(S.Length - 2, 2)
                            End If
                        ElseIf S.Length = 6 Then
                            ' Six digits are YYMMDD. Years above 78 become 19xx and the rest 20xx,
                            ' so a leading 85 gives 1985 and a leading 30 gives 2030.
                            If Val(S.Substring(0, 2)) > 78 Then
                                Ret = "19" & S.Substring(0, 2) & "/" & S.Substring(2, 2) & "/" & S.Substring(S.Length - 2, 2)
                            Else
                                Ret = "20" & S.Substring(0, 2) & "/" & S.Substring(2, 2) & "/" & S.Substring(S.Length - 2, 2)
                            End If
                        ElseIf S.Length = 8 Then
                            If S.Contains("/") Then
                                Ret = S
                            Else
                                ' Eight digits without slashes are read as yyyyMMdd.
                                Ret = S.Substring(0, 4) & "/" & S.Substring(4, 2) & "/" & S.Substring(S.Length - 2, 2)
                            End If
                        Else
                            Ret = S
                        End If
                    Else
                        ' The first letter selects the era name. An unknown letter empties S, so
                        ' nothing is parsed and Ret stays empty.
                        Ret = "" : B = S.Substring(0, 1).ToUpper()
                        '明治Meiji、大正Taishou、昭和Syouwa、平成Heisei
                        Select Case B
                            Case "M"
                                Ret = "明治"
                            Case "T"
                                Ret = "大正"
                            Case "S"
                                Ret = "昭和"
                            Case "H"
                                Ret = "平成"
                            Case Else
                                S = ""
                        End Select
                        If S.Length > 0 Then
                            S = Right(S, S.Length - 1)
                            ' The text after the era letter is either six fixed digits YYMMDD or
                            ' parts split on "/" or "."; both are turned into year, month and day
                            ' text marked with 年, 月 and 日.
                            If S.Length = 6 Then
                                DD = S.Substring(0, 2) & "年" & S.Substring(2, 2) & "月" & S.Substring(S.Length - 2, 2) & "日"
                            Else
                                For N = 0 To 10
                                    CC(N) = ""
                                Next
                                N2 = 0
                                For N = 0 To S.Length - 1
                                    ZZ = S.Substring(N, 1)
                                    If ZZ = "/" Or ZZ = "." Then
                                        N2 = N2 + 1
                                    Else
                                        CC(N2) = CC(N2) & ZZ
                                    End If
                                Next
                                DD = CC(0) & "年" & CC(1) & "月" & CC(2) & "日"

                            End If
                            ' DateTime.Parse reads the era text built above, and the result is
                            ' reformatted as yyyy/MM/dd; if parsing fails, the exception goes to
                            ' the Catch.
                            Ret = DateTime.Parse(Ret & DD).ToString("yyyy/MM/dd")
                        End If
                    End If
                End If
            End If

            ' The comparisons with today are string comparisons on yyyy/MM/dd. The shifted value
            ' is a Date assigned to the String Ret, so it takes Visual Basic's default
            ' Date-to-String conversion instead of the yyyy/MM/dd pattern.
            If IsDate(Ret) Then
                Select Case Futuremode
                    Case FUTUREONLY
                        If Ret >= DateTime.Now.ToString("yyyy/MM/dd") Then

                        Else
                            Ret = DateTime.Parse(Ret).AddYears(1)
                        End If
                    Case PASSONLY
                        If Ret > DateTime.Now.ToString("yyyy/MM/dd") Then Ret = DateTime.Parse(Ret).AddYears(-1)
                    Case Else

                End Select
            Else
                Ret = ""
            End If
        Catch ex As Exception

        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' Works out the closing period that contains Date1 and returns its last day; DateStart and
    ''' DateEnd receive the start and end of the period. Date1 must be laid out as yyyy/MM/dd
    ''' because its fields are read from fixed positions. A closing day below 30 gives a period from
    ''' the day after closing in one month to the closing day of the next: with closing 20, the 25th
    ''' of March gives 03/21 to 04/20, and the 15th gives 02/21 to 03/20. A closing day of 30 or
    ''' more means the calendar month.
    ''' </summary>
    Public Function GetMonth(ByVal Date1 As String, ByVal Shimebi As String, ByRef DateStart As String, ByRef DateEnd As String) As String
        Dim Tuki As Integer
        Dim Biwari As Integer
        Dim LastDay As Integer
        Dim Nen As Integer
        Dim SimeDate As Integer

        SimeDate = Val(Shimebi)
        Nen = 0 : Tuki = 0 : Biwari = 0
        DateStart = "" : DateEnd = ""

        If IsDate(Date1) Then
            ' Each field is read in its own Try, so a string that is too short leaves only the
            ' absent fields at 0.
            Try
                Nen = Val(Date1.Substring(0, 4))
            Catch ex As Exception

            End Try
            Try
                Tuki = Val(Date1.Substring(5, 2))
            Catch ex As Exception

            End Try
            Try
                Biwari = Val(Date1.Substring(8, 2))
            Catch ex As Exception

            End Try
            If SimeDate < 30 Then
                If SimeDate < Biwari Then
                    DateStart = Nen.ToString("0000") & "/" & Tuki.ToString("00") & "/" & (SimeDate + 1).ToString("00")
                    Tuki = Tuki + 1
                    ' From December the end of the period falls in January of the next year.
                    If Tuki > 12 Then Nen = Nen + 1 : Tuki = 1
                    DateEnd = Nen.ToString("0000") & "/" & Tuki.ToString("00") & "/" & SimeDate.ToString("00")
                Else
                    DateEnd = Nen.ToString("0000") & "/" & Tuki.ToString("00") & "/" & SimeDate.ToString("00")
                    Tuki = Tuki - 1
                    If Tuki < 1 Then Nen = Nen - 1 : Tuki = 12
                    DateStart = Nen.ToString("0000") & "/" & Tuki.ToString("00") & "/" & (SimeDate + 1).ToString("00")
                End If
            Else
                '月末締め
                LastDay = 31
                DateStart = Nen.ToString("0000") & "/" & Tuki.ToString("00") & "/01"
                DateEnd = Nen.ToString("0000") & "/" & Tuki.ToString("00") & "/" & LastDay.ToString("00")
                ' Month-end closing starts at day 31 and steps down until IsDate accepts the date,
                ' so February gives 28 or 29 and April gives 30.
                Do While IsDate(DateEnd) = False And LastDay > 1
                    LastDay = LastDay - 1
                    DateEnd = Nen.ToString("0000") & "/" & Tuki.ToString("00") & "/" & LastDay.ToString("00")
                Loop
            End If
        End If

        GetMonth = DateEnd

    End Function

    ''' <summary>
    ''' Returns the billing month as yyyyMM using the same closing-day rule as GetMonth. A day after
    ''' a closing day below 30 belongs to the next month, so closing 20 and the 25th of December
    ''' give January of the next year. A closing day of 30 or more keeps the calendar month. A Date1
    ''' that is not a date returns "000000".
    ''' </summary>
    Public Function GetMonthGatsudo(ByVal Date1 As String, ByVal Shimebi As String) As String
        Dim Ret As String
        Dim Tuki As Integer
        Dim Biwari As Integer
        Dim SimeDate As Integer
        Dim Wariai As Integer
        Dim Nen As Integer
        Dim M As Integer

        SimeDate = Val(Shimebi)
        Nen = 0
        Tuki = 0
        Biwari = 0
        M = 0
        Wariai = 0

        If IsDate(Date1) Then
            Try
                Nen = Val(Date1.Substring(0, 4))
            Catch ex As Exception

            End Try
            Try
                Tuki = Val(Date1.Substring(5, 2))
            Catch ex As Exception

            End Try
            Try
                Biwari = Val(Date1.Substring(8, 2))
            Catch ex As Exception

            End Try

            If SimeDate < 30 Then
                If SimeDate < Biwari Then
                    Tuki = Tuki + 1
                    If Tuki > 12 Then Nen = Nen + 1 : Tuki = 1
                End If
            End If
            M = Nen : Wariai = Tuki

        End If

        Ret = M.ToString("0000") & Wariai.ToString("00")

        GetMonthGatsudo = Ret

    End Function

    ''' <summary>
    ''' Normalises a value read from a database row: DBNull becomes an empty string, and any other
    ''' value goes through RTrim, which removes trailing spaces.
    ''' </summary>
    Public Function SRtrim(ByVal Str As Object) As String
        Dim Ret As String

        If IsDBNull(Str) Then
            Ret = ""
        Else
            Ret = RTrim(Str)
        End If
        SRtrim = Ret
    End Function

    ''' <summary>
    ''' Returns the characters after the last backslash, or the whole string when there is none; a
    ''' path ending in "\" gives an empty string.
    ''' </summary>
    Public Function GetShortFileName(ByVal Str As String) As String
        Dim Tmp, Ret As String
        Dim J As Short

        Ret = ""
        For J = Str.Length - 1 To 0 Step -1
            Tmp = Str.Substring(J, 1)
            If Tmp = "\" Then Exit For
            Ret = Tmp & Ret
        Next
        GetShortFileName = Ret
    End Function

    ''' <summary>
    ''' Returns the text after the last period, without the period. With no period the whole string
    ''' comes back. A period in a folder name counts too, so "C:\a.b\file" gives "b\file".
    ''' </summary>
    Public Function GetFileExp(ByVal Str As String) As String
        Dim Tmp, Ret As String
        Dim J As Short

        Ret = ""
        For J = Str.Length - 1 To 0 Step -1
            Tmp = Str.Substring(J, 1)
            If Tmp = "." Then Exit For
            Ret = Tmp & Ret
        Next
        GetFileExp = Ret
    End Function

    ''' <summary>
    ''' Returns the text before the last backslash, without that backslash, so "C:\a\b.txt" gives
    ''' "C:\a". With no backslash the string comes back unchanged.
    ''' </summary>
    Public Function GetFolderName(ByVal Str As String) As String
        Dim Tmp, Ret As String
        Dim J As Short

        Ret = Str
        For J = Str.Length - 1 To 0 Step -1
            Tmp = Str.Substring(J, 1)
            If Tmp = "\" Then Ret = Str.Substring(0, J) : Exit For
        Next
        GetFolderName = Ret
    End Function

    Public Function DesktopFolder() As String
        Return System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
    End Function

    ''' <summary>
    ''' Returns the last P characters. When P is larger than the length, or negative, Substring
    ''' throws and the whole string is returned; Nothing gives an empty string.
    ''' </summary>
    Public Function RightStr(ByVal Str As String, ByVal P As Integer) As String
        Dim Ret As String
        If IsNothing(Str) Then
            Ret = ""
        Else
            Ret = Str
            Try
                Ret = Str.Substring(Str.Length - P, P)
            Catch ex As Exception

            End Try
        End If

        Return Ret

    End Function


    ''' <summary>
    ''' Cuts Str to at most P Shift_JIS bytes without splitting a double-byte character. On a
    ''' printer line a half-width character takes 1 column and a full-width character takes 2. For
    ''' "ABあい" with P = 5, the loop takes A, B and あ (4 bytes) and stops because い would make 6.
    ''' Text shorter than P bytes is returned as it is, with no padding.
    ''' </summary>
    Public Function PrnLeftStr(ByVal Str As String, ByVal P As Integer) As String
        Dim Ret As String
        Dim J As Long
        Dim LenG As Long
        Dim T As String
        Dim LenB As Long

        '
        '   プリンタ   半角 P=1
        '              全角 P=2
        ''
        ' 文字列  半角、全角、半、全  
        '   Pの引数が半角 １と　と全角２を与える
        '   全角2バイト、半角1バイト、あまった場合半角1バイト

        If IsNothing(Str) Then
            Ret = ""
        Else

            ' The local LenB hides the module function of the same name, so the function is called
            ' through the module name.
            LenB = Bas_900VB6ConvenienceModule.LenB(Str)

            ' Pより文字が少ない場合は原文を返す。 
            If LenB < P Then
                Ret = Str
            Else

                Ret = ""
                LenG = 0
                For J = 0 To Str.Length - 1
                    T = Str.Substring(J, 1)
                    If LenG + Bas_900VB6ConvenienceModule.LenB(T) > P Then Exit For
                    Ret = Ret & T
                    ' LenG is recomputed from all of Ret, so it always equals the byte width of
                    ' the text kept so far.
                    LenG = Bas_900VB6ConvenienceModule.LenB(Ret)
                Next
            End If
        End If

        PrnLeftStr = Ret

    End Function

    ''' <summary>
    ''' Works like PrnLeftStr but aims for exactly P bytes. Longer text is cut on a character
    ''' boundary. Shorter text is padded with spaces, and so is a cut that stops one byte short.
    ''' "ABあい" with P = 5 becomes "ABあ" followed by one space.
    ''' </summary>
    Public Function PrnLeftStr_X(ByVal Str As String, ByVal P As Integer) As String
        '   左詰め文字　
        '　文字がある場合はそのまま返す。
        '　文字がない場合は空白にスペースを挿入して返す
        Dim Ret As String
        Dim J As Long
        Dim LenG As Long
        Dim T As String
        Dim LenB As Long

        '
        '   プリンタ   半角 P=1
        '              全角 P=2
        ''
        ' 文字列  半角、全角、半、全  
        '   Pの引数が半角 １と　と全角２を与える
        '   全角2バイト、半角1バイト、あまった場合半角1バイト

        If IsNothing(Str) Then
            Ret = ""
        Else
            Ret = Str
            Try
                LenB = Bas_900VB6ConvenienceModule.LenB(Str)

                ' Pより文字が少ない場合は原文を返す。
                If LenB > P Then
                    Ret = ""
                    LenG = 0
                    For J = 0 To Str.Length - 1
                        T = Str.Substring(J, 1)
                        If LenG + Bas_900VB6ConvenienceModule.LenB(T) > P Then Exit For
                        Ret = Ret & T
                        LenG = Bas_900VB6ConvenienceModule.LenB(Ret)
                    Next
                End If
                ' 足りない桁（全角2バイト、半角1バイト）を空白で埋める。空白は80桁まで。
                LenG = Bas_900VB6ConvenienceModule.LenB(Ret)
                ' The padding is taken from an 80-space literal, so a gap of more than 80 makes
                ' Substring throw inside the Try, and Ret is returned without padding.
                If LenG < P Then Ret = Ret & "                                                                                ".Substring(0, CInt(P - LenG))
            Catch ex As Exception

            End Try
        End If

        PrnLeftStr_X = Ret

    End Function

    ''' <summary>
    ''' Right-aligns Str in P Shift_JIS bytes. Shorter text is padded on the left from a 50-space
    ''' literal, so a gap over 50 throws to the caller. Longer text keeps characters from the right
    ''' until at least P bytes are taken: "12345" with P = 3 gives "345". "あいう" with P = 5 gives all
    ''' three characters, 6 bytes, because the stop test comes after a double-byte character has
    ''' been added.
    ''' </summary>
    Public Function PrnRightStr(ByVal Str As String, ByVal P As Integer) As String
        Dim Ret As String
        Dim J As Integer
        Dim LenG As Long
        Dim T As String
        Dim LenB As Long

        ' 文字列  半角、全角、半、全
        '   Pの引数が半角 １と　と全角２を与える
        '   全角2バイト、半角1バイト ここで計算
        '   右詰めにする　　自分が頭を削る

        LenB = Bas_900VB6ConvenienceModule.LenB(Str)
        If LenB < P Then
            LenG = P - LenB
            Ret = "                                                  ".Substring(0, LenG) & Str
        Else
            Ret = ""
            LenB = 0
            For J = Str.Length - 1 To 0 Step -1
                T = Str.Substring(J, 1)
                Ret = T & Ret
                LenB = LenB + Bas_900VB6ConvenienceModule.LenB(T)
                If LenB >= P Then Exit For
            Next
        End If
        PrnRightStr = Ret

    End Function

    ''' <summary>
    ''' Left-pads Str with zeros to P bytes, so "42" with P = 5 gives "00042". Text already P bytes
    ''' or longer is returned unchanged, not cut. The zeros come from a 50-character literal, so a
    ''' gap over 50 throws to the caller.
    ''' </summary>
    Public Function PrnRightStr_XZero(ByVal Str As String, ByVal P As Integer) As String
        '   右詰めゼロ埋め
        '　左を０で埋める
        Dim Ret As String
        Dim J As Long
        Dim LenB As Long

        ' 文字列  半角、全角、半、全
        '   Pの引数が半角 １と　と全角２を与える
        '   全角2バイト、半角1バイト ここで計算

        If IsNothing(Str) Then
            Ret = ""
        Else
            LenB = Bas_900VB6ConvenienceModule.LenB(Str)
            If LenB < P Then
                J = P - LenB
                Ret = "00000000000000000000000000000000000000000000000000".Substring(0, J) & Str
            Else
                Ret = Str
            End If
        End If
        PrnRightStr_XZero = Ret

    End Function

    ''' <summary>
    ''' Returns the Shift_JIS byte count, the width measure used by every Prn helper: 1 for ASCII
    ''' and half-width katakana, 2 for full-width characters. Any exception, such as from Nothing
    ''' input or from the encoding not being available, gives 0.
    ''' </summary>
    Public Function LenB(ByVal Str As String) As Long
        Dim enc As System.Text.Encoding
        Dim Ret As Long

        Try
            enc = System.Text.Encoding.GetEncoding("Shift_JIS")
            Ret = enc.GetByteCount(Str)
        Catch ex As Exception

        End Try

        LenB = Ret

    End Function

    ''' <summary>
    ''' Appends " AND " to a non-empty condition so the next condition can be concatenated after it;
    ''' an empty string is returned as it is.
    ''' </summary>
    Function GetSQLand(ByVal Str As String) As String
        Dim Ret As String

        Ret = ""
        If Str.Length > 0 Then
            Ret = Str & " AND "
        Else
            Ret = Str
        End If
        GetSQLand = Ret

    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal: it's becomes
    ''' it''s.
    ''' </summary>
    Function GetSQLDD(ByVal D As String) As String
        Dim Ret As String
        Ret = D.Replace("'", "''")

        GetSQLDD = Ret
    End Function

    ''' <summary>
    ''' Converts Str one character at a time into the set listed in Check. Each character is
    ''' upper-cased and narrowed by StrConv. Small kana and a few symbols are then swapped through H
    ''' and E. The result is kept only if every character in it is in Check; otherwise that input
    ''' character becomes one space, so "ab!c" gives "AB C".
    ''' </summary>
    Function ToWEBEDIEbcdic(ByVal Str As String) As String
        ' H and E are parallel arrays: each entry in H is replaced by the entry in E at the same
        ' index.
        Dim H() As String = {"ｯ", "ｧ", "ｨ", "ｩ", "ｪ", "ｫ", "ｬ", "ｭ", "ｮ", "ｦ", "ｰ", "､", "｢", "｣"}
        Dim E() As String = {"ﾂ", "ｱ", "ｲ", "ｳ", "ｴ", "ｵ", "ﾔ", "ﾕ", "ﾖ", "ｵ", "-", ".", "[", "]"}
        Dim Check As String = "#%&'()*+-./0123456789:;<>=?[\]ABCDEFGHIJKLMNOPQRSTUVWXYZ_ｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜﾝﾞﾟ"
        Dim T As String = ""
        Dim T2 As String
        Dim J As Integer
        For J = 0 To Str.Length - 1
            ' A voiced full-width kana narrows to two characters. That pair passes when both of
            ' them are in Check.
            T2 = ToWEBEDIEbcdic_ChangeString(StrConv(Str.Substring(J, 1).ToUpper, vbNarrow), H, E)
            If T2.All(Function(C) Check.Contains(C)) Then
                T = T & T2
            Else
                T = T & " "
            End If
        Next
        ToWEBEDIEbcdic = T
    End Function

    ''' <summary>
    ''' Applies the replacements in array order to the whole string, so a later pair also sees text
    ''' produced by an earlier one. newStrings needs at least as many entries as oldStrings.
    ''' </summary>
    Function ToWEBEDIEbcdic_ChangeString(ByVal str As String, _
                          ByVal oldStrings() As String, _
                          ByVal newStrings() As String) As String
        Dim sb As New System.Text.StringBuilder
        sb.Append(str)

        Dim i As Integer

        For i = 0 To oldStrings.GetLength(0) - 1
            '文字列を変換
            sb = sb.Replace(oldStrings(i), newStrings(i))
        Next

        'プロパティから文字列を習得して返す
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Shows Wnd_DeleteChk modally only when N is 0 and returns Cfg.YesNo as it stands after the
    ''' dialog closes; any other N returns 0 without showing anything. Cfg.WinStr(1) is written
    ''' before ShowDialog, so it is already set while the dialog is open.
    ''' </summary>
    Function DELChk(ByVal N As Integer) As Integer
        Dim Ret As Integer

        Ret = 0
        If N = 0 Then
            Cfg.WinStr(1) = "99999"
            Wnd_DeleteChk.ShowDialog()
            Ret = Cfg.YesNo
        End If

        DELChk = Ret
    End Function

    ''' <summary>
    ''' Copies without overwriting. Because of On Error Resume Next, any failure, such as an
    ''' existing target file, is silently ignored.
    ''' </summary>
    Public Sub FileCopy(ByVal Str1 As String, ByVal Str2 As String)

        On Error Resume Next
        System.IO.File.Copy(Str1, Str2)

    End Sub


    Public Function CurDir() As String

        Dim ZZZ As String

        On Error Resume Next
        ZZZ = System.IO.Directory.GetCurrentDirectory
        Return ZZZ
    End Function

    ''' <summary>
    ''' Creates the folder if it does not exist; CreateDirectory also creates any absent parent
    ''' folders, and errors are ignored.
    ''' </summary>
    Public Function MkDir(ByVal Str As String) As Short

        On Error Resume Next
        If System.IO.Directory.Exists(Str) = False Then
            System.IO.Directory.CreateDirectory(Str)
        End If

    End Function

    ''' <summary>
    ''' Creates every folder along Str one level at a time. Each time a backslash is reached, the
    ''' text before it is passed to MkDir, and the full string is passed at the end, so "C:\a\b"
    ''' calls MkDir with "C:", "C:\a" and "C:\a\b". A leading "\\" is kept as a prefix. Returns 0,
    ''' or -1 when an exception escapes, as with a one-character Str, where Substring(0, 2) fails.
    ''' </summary>
    Public Function MkDirX(ByVal Str As String) As Short

        Dim T As String
        Dim J As Integer
        Dim Ret As Short
        Dim S As String

        Ret = 0
        Try
            If Str.Length > 0 Then
                If Str.Substring(0, 2) = "\\" Then
                    S = "\\" : J = 2
                Else
                    S = "" : J = 0
                End If
                For J = J To Str.Length - 1
                    T = Str.Substring(J, 1)
                    If T = "\" Then
                        MkDir(S)
                    End If
                    S = S & T
                Next
                MkDir(S)

            End If
        Catch ex As Exception
            Ret = -1
        End Try
        MkDirX = Ret
    End Function

    ''' <summary>
    ''' Deletes the folder and everything in it; any failure is ignored.
    ''' </summary>
    Public Sub DeleteDir(ByVal Str As String)

        Try
            System.IO.Directory.Delete(Str, True)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' True only for an existing file, not a folder. A relative Str is resolved against the current
    ''' directory, and any error gives False.
    ''' </summary>
    Public Function LenDir(ByVal Str As String) As Boolean
        On Error Resume Next
        LenDir = System.IO.File.Exists(System.IO.Path.GetFullPath(Str))
    End Function

    ''' <summary>
    ''' Drops one trailing backslash before checking, so "C:\data\" and "C:\data" give the same
    ''' answer; a lone "\" is kept because of the length test.
    ''' </summary>
    Public Function LenDirFolder(ByVal Str As String) As Boolean
        Dim SS As String
        On Error Resume Next
        SS = Str

        If Str.Length > 1 Then
            If Str.Substring(Str.Length - 1, 1) = "\" Then
                SS = Str.Substring(0, Str.Length - 1)
            End If
        End If

        LenDirFolder = System.IO.Directory.Exists(SS)
    End Function

    ''' <summary>
    ''' Deletes the file only when LenDir reports that it exists; any error is ignored.
    ''' </summary>
    Public Function Kill(ByVal Str As String) As Boolean
        On Error Resume Next
        If LenDir(Str) Then
            System.IO.File.Delete(Str)
        End If
    End Function

    ''' <summary>
    ''' Turns off TabStop for the form's direct child controls only; controls inside panels or group
    ''' boxes keep their setting.
    ''' </summary>
    Public Sub SetWndTabs(ByVal F As Form)
        Dim OneControl As Windows.Forms.Control

        Try
            For Each OneControl In F.Controls
                OneControl.TabStop = False
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves a position one step within TxtStart..TxtEnd: forward when Shift is 0, backward
    ''' otherwise, and never past either bound, so St = TxtEnd with Shift 0 stays at TxtEnd.
    ''' </summary>
    Function CursorMove(ByVal St As Integer, ByVal Shift As Integer, ByVal TxtStart As Integer, ByVal TxtEnd As Integer) As Integer

        If Shift = 0 Then
            If St < TxtEnd Then St = St + 1
        Else
            If St > TxtStart Then St = St - 1
        End If
        CursorMove = St


    End Function

    ''' <summary>
    ''' Removes the close command from the form's system menu, which also greys out the title-bar
    ''' close button. It first removes the item at position 5, then the SC_CLOSE command if that is
    ''' still present. Reading T.Handle creates the window handle if the form does not have one yet.
    ''' </summary>
    Public Sub WindowExitDisable(ByVal T As System.Windows.Forms.Form)
        Dim LL As Long

        '右上全体の閉じるボタンを削除（グレーにする）
        LL = DeleteMenu(GetSystemMenu(T.Handle, 0), 5, MF_BYPOSITION)
        '上にある閉じるボタンを削除（最大化、最小化、もグレーになる）
        LL = DeleteMenu(GetSystemMenu(T.Handle, 0), SC_CLOSE, 0)

    End Sub

    ''' <summary>
    ''' Pulls a form back onto the primary screen. In Mode 1, a height or width that is negative or
    ''' larger than the screen is set to 80% of the screen. A negative Top or Left is then replaced
    ''' by the centred value. On a 1080-pixel-high screen, a form 1200 high becomes 864 high, and a
    ''' form with Top -10 and height 400 moves to Top 340.
    ''' </summary>
    Public Sub WindowChkCenter2(ByVal T As System.Windows.Forms.Form, ByVal Mode As Integer)
        Dim R As Rectangle

        R = System.Windows.Forms.Screen.PrimaryScreen.Bounds
        If Mode = 1 Then
            If T.Height < 0 Or T.Height > R.Height Then T.Height = R.Height * 0.8
            If T.Width < 0 Or T.Width > R.Width Then T.Width = R.Width * 0.8
        End If
        If T.Top < 0 Then T.Top = CInt(R.Height / 2 - T.Height / 2)
        If T.Left < 0 Then T.Left = CInt(R.Width / 2 - T.Width / 2)

    End Sub

    ''' <summary>
    ''' Stricter than WindowChkCenter2. Mode 1 also resizes a form that has zero size, is below its
    ''' MinimumSize, or is as large as the screen. The form is recentred when Top or Left is zero or
    ''' less, or when its far edge reaches the screen edge. On a 1080-pixel screen, Top 900 plus
    ''' height 300 reaches 1200, so Top becomes 540 - 150 = 390.
    ''' </summary>
    Public Sub WindowChkCenter(ByVal T As System.Windows.Forms.Form, ByVal Mode As Integer)
        Dim R As Rectangle

        R = System.Windows.Forms.Screen.PrimaryScreen.Bounds
        If Mode = 1 Then
            If T.Height <= 0 Or T.Height < T.MinimumSize.Height Or T.Height >= R.Height Then T.Height = R.Height * 0.8
            If T.Width <= 0 Or T.Width < T.MinimumSize.Width Or T.Width >= R.Width Then T.Width = R.Width * 0.8
        End If
        If T.Top <= 0 Or (T.Top + T.Height) >= R.Height Then T.Top = CInt(R.Height / 2 - T.Height / 2)
        If T.Left <= 0 Or (T.Left + T.Width) >= R.Width Then T.Left = CInt(R.Width / 2 - T.Width / 2)

    End Sub

    ''' <summary>
    ''' Returns the window to normal state first, then centres that normal-state window on the
    ''' primary screen; each step has its own Try.
    ''' </summary>
    Public Sub WindowSetCenter(ByVal T As System.Windows.Forms.Form)
        Dim R As Rectangle
        Dim Wd As Single

        Try
            T.WindowState = FormWindowState.Normal
        Catch ex As Exception

        End Try
        Try
            R = System.Windows.Forms.Screen.PrimaryScreen.Bounds
            Wd = R.Width - T.Width
            T.Location = New System.Drawing.Point(R.Width / 2 - T.Width / 2, _
                                          R.Height / 2 - T.Height / 2)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sizes the form to 70% of the primary screen's width and height and centres it; each step has
    ''' its own Try, so a failure in one step does not skip the rest.
    ''' </summary>
    Public Sub WindowSetCenter_List(ByVal T As System.Windows.Forms.Form)
        Dim R As Rectangle
        Dim Wd As Single
        Dim W, H As Single

        W = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width * 0.7
        H = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height * 0.7
        Try
            T.WindowState = FormWindowState.Normal
        Catch ex As Exception

        End Try

        Try
            T.Width = W : T.Height = H
        Catch ex As Exception

        End Try

        Try
            R = System.Windows.Forms.Screen.PrimaryScreen.Bounds
            Wd = R.Width - T.Width

            T.Location = New System.Drawing.Point(R.Width / 2 - T.Width / 2, _
                                          R.Height / 2 - T.Height / 2)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns this PC's client number. It is the first line of ClientNo.txt in the program folder,
    ''' read with Val. When that file does not exist, cannot be read or gives 0, the last part of
    ''' this PC's IPv4 address from GetIpAddressPP is used instead.
    ''' </summary>
    Public Function GetClientNo() As String
        Dim J As Short
        Dim RR As System.IO.StreamReader


        J = 0
        If LenDir(Application.StartupPath & "\ClientNo.txt") Then
            Try
                RR = New System.IO.StreamReader(Application.StartupPath & "\ClientNo.txt", System.Text.Encoding.Default)
                ' J is a Short, so a value above 32767 makes the assignment fail; J stays 0 and
                ' the address is used instead.
                J = Val(RR.ReadLine)
                RR.Close()
            Catch ex As Exception

            End Try
        End If

        If J = 0 Then
            Try
                J = Val(GetIpAddressPP())
            Catch ex As Exception
            End Try
        End If

        GetClientNo = J.ToString

    End Function


    ''' <summary>
    ''' Registers this client in the shared folder Cfg.DataPath and waits if other clients are
    ''' there. Every CLW*.txt marker whose three-digit number differs from Cfg.ClientNo is read into
    ''' CLWCONT. This client then writes its own marker, and if any other marker was found,
    ''' Wnd_DBWaitWnd is shown modally. MDBWriteWaitEnd deletes this client's markers afterwards, so
    ''' the two are called as a pair around the shared work.
    ''' </summary>
    Public Sub MDBWriteWait()
        Dim MDBFName As String
        Dim T As String
        Dim J, J2 As Short
        Dim CLW(1000) As String
        Dim CLWFrom(1000) As Short
        Dim CLWSize As Short
        Dim F As String
        Dim CLS(1000) As String
        Dim R As System.IO.StreamReader
        Dim Ksen As String
        Dim Tstr As String
        Dim RR As System.IO.StreamWriter
        Dim F1 As String

        CLWSize = 0
        ' CLWCONTSize is reset so that CLWCONT holds only the markers found in this scan.
        CLWCONTSize = 0
        MDBFName = "CLW"
        ' ディレクトリ存在チェック
        Try
            If System.IO.Directory.Exists(Cfg.DataPath) Then
                Try
                    For Each F1 In System.IO.Directory.GetFiles(Cfg.DataPath)
                        F = GetShortFileName(F1)
                        If F.Length > 4 Then
                            ' Marker names are CLW, then a three-digit client number, then a
                            ' timestamp, then .txt, as built in CLWF below.
                            If F.Substring(0, 3) = MDBFName And _
                               F.Substring(F.Length - 3, 3) = "txt" Then
                                T = F.Substring(3, 3)
                                If Val(T) <> Val(Cfg.ClientNo) Then
                                    CLW(CLWSize) = F
                                    CLWFrom(CLWSize) = 0
                                    CLWSize += 1

                                    Tstr = ""
                                    Try
                                        ' Cfg.DataPath is joined directly to the file name, so it
                                        ' is expected to end with a backslash.
                                        R = New System.IO.StreamReader(Cfg.DataPath & F)
                                        Tstr = R.ReadLine
                                        R.Close()
                                    Catch ex As Exception

                                    End Try

                                    For J = 0 To 100
                                        CLS(J) = ""
                                    Next

                                    ' Splits the first line on commas into CLS. The fields come in
                                    ' the order written further down: time, client number, IP
                                    ' address, host name.
                                    J2 = 0
                                    For J = 1 To Len(Tstr)
                                        Ksen = Mid(Tstr, J, 1)
                                        If Ksen = "," Then
                                            J2 = J2 + 1
                                            If J2 > 100 Then Exit For
                                        Else
                                            CLS(J2) = CLS(J2) & Ksen
                                        End If
                                    Next

                                    With CLWCONT(CLWCONTSize)
                                        .CLNo = CLS(1)
                                        .CLName = CLS(3)
                                        .CLIP = CLS(2)
                                        .CLTime = CLS(0)
                                        .CLFileName = F
                                    End With
                                    CLWCONTSize += 1
                                End If
                            End If
                        End If
                    Next
                Catch ex As Exception
                    ' When a debugger is attached, a failure during the scan stops here; otherwise
                    ' it ends the scan and is ignored.
                    If System.Diagnostics.Debugger.IsAttached Then Stop
                End Try
            End If
        Catch ex As Exception

        End Try

        Dim CLWF, CLWF2 As String
        ' The client number is padded to three digits and followed by the current time to the
        ' second, so each call writes a new file; client 7 gives a name starting CLW007.
        CLWF = MDBFName & Format(Val(Cfg.ClientNo), "000") & Format(Now(), "yyyyMMddHHmmss") & ".txt"
        CLWF2 = Cfg.DataPath & CLWF
        Try
            RR = New System.IO.StreamWriter(CLWF2)
            RR.WriteLine(DateTime.Now.ToString & "," & Cfg.ClientNo & "," & GetIpAddress() & "," & GetUserName())
            RR.Close()
        Catch ex As Exception

        End Try
        ' Only markers from other clients open the wait dialog, because markers numbered as this
        ' client were skipped during the scan.
        If CLWCONTSize > 0 Then
            Wnd_DBWaitWnd.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Deletes every CLW marker in Cfg.DataPath whose client number equals this client's, including
    ''' markers left by earlier runs. An empty DataPath is first set to the program folder with a
    ''' trailing backslash.
    ''' </summary>
    Public Sub MDBWriteWaitEnd()
        Dim ZZZ As Integer
        Dim F As String
        Dim ZZ As Integer
        Dim f1 As String

        ZZ = Val(Cfg.ClientNo)
        If Cfg.DataPath.Length = 0 Then
            Cfg.DataPath = Application.StartupPath & "\"
        End If
        If System.IO.Directory.Exists(Cfg.DataPath) Then
            Try
                For Each f1 In System.IO.Directory.GetFiles(Cfg.DataPath)
                    F = GetShortFileName(f1)
                    If F.Length > 4 Then
                        If F.Substring(0, 3) = "CLW" And _
                           F.Substring(F.Length - 3, 3) = "txt" Then
                            ' Characters 3 to 5 hold the client number, so a name starting
                            ' "CLW007" compares as 7.
                            ZZZ = Val(F.Substring(3, 3))
                            If ZZ = ZZZ Then Kill(f1)
                        End If
                    End If
                Next
            Catch ex As Exception
                If System.Diagnostics.Debugger.IsAttached Then Stop
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the last dotted part of this host's IPv4 address, such as "42" for an address ending
    ''' in .42. After the loop, ZZZ holds the text after the final dot. ZZZ is reset for every IPv4
    ''' address, so when there are several, the last one listed wins; with none, the result is
    ''' empty.
    ''' </summary>
    Public Function GetIpAddressPP() As String
        Dim ipaddr As Net.IPAddress()
        Dim address As Net.IPAddress
        Dim ip As String
        Dim J As Short
        Dim IP_Branch As Integer
        Dim T As String
        Dim Ret As String
        Dim ZZZ As String

        ZZZ = ""
        ip = System.Net.Dns.GetHostName()
        ipaddr = System.Net.Dns.GetHostAddresses(ip)

        For Each address In ipaddr
            If address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then
                ip = address.ToString()
                ZZZ = ""
                For J = 0 To ip.Length - 1
                    T = ip.Substring(J, 1)
                    If T = "." Then
                        IP_Branch = Val(ZZZ)
                        ZZZ = ""
                    Else
                        ZZZ = ZZZ & T
                    End If
                Next
            End If
        Next
        Ret = ZZZ

        GetIpAddressPP = Ret
    End Function

    ''' <summary>
    ''' Returns this host's IPv4 address as text: the last IPv4 entry when DNS lists several, or an
    ''' empty string when there is none.
    ''' </summary>
    Public Function GetIpAddress() As String
        Dim ipaddr As Net.IPAddress()
        Dim address As Net.IPAddress
        Dim ip As String
        Dim Ret As String

        Ret = ""
        ip = System.Net.Dns.GetHostName()
        ipaddr = System.Net.Dns.GetHostAddresses(ip)

        For Each address In ipaddr
            If address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then
                Ret = address.ToString()
            End If
        Next
        GetIpAddress = Ret
    End Function

    ''' <summary>
    ''' Returns the DNS host name of this machine, not the logged-on account; "(不明)" is returned if
    ''' the lookup throws.
    ''' </summary>
    Public Function GetUserName() As String
        Dim Ret As String
        Dim ip As String

        Ret = "(不明)"

        Try
            ip = System.Net.Dns.GetHostName()
            Ret = ip
        Catch ex As Exception

        End Try
        GetUserName = Ret
    End Function

    ''' <summary>
    ''' Reads a value through GetPrivateProfileString into a 255-character buffer and returns the
    ''' text before the first NUL the API writes. Defaults comes back when the section or key does
    ''' not exist, and longer values are cut to fit the buffer.
    ''' </summary>
    Function GetIni(ByVal ApName As String, ByVal KeyName As String, _
                  ByVal Defaults As String, ByVal Filename As String) As String
        Dim Ret As String
        'Apネーム　キーワード　ファルトバリュー　レスポンスド　　レスサイズ　ファイルネーム
        Ret = Space(255)
        GetPrivateProfileString(ApName, KeyName, Defaults, Ret, Len(Ret), Filename)
        GetIni = Left(Ret, InStr(Ret, Chr(0)) - 1)
    End Function

    ''' <summary>
    ''' Writes Param under ApName and KeyName in the INI file; the API creates the section, the key
    ''' or the file when they do not exist.
    ''' </summary>
    Sub PutIni(ByVal ApName As String, ByVal KeyName As String, _
                    ByVal Param As String, ByVal Filename As String)
        'Apネーム　キーワード　ファルトバリュー　レスポンスド　　レスサイズ　ファイルネーム

        WritePrivateProfileString(ApName, KeyName, Param, Filename)
    End Sub

    ''' <summary>
    ''' Builds a path in folder F that will not overwrite an existing file. It uses Base.Ext if that
    ''' is free; otherwise it tries Base01.Ext, Base02.Ext and so on and takes the first that does
    ''' not exist. With report.xls and report01.xls present, the result ends in report02.xls.
    ''' </summary>
    Function GetWriteFileName(ByVal F As String, ByVal Base As String, ByVal Ext As String) As String
        Dim Ret As String
        Dim J As Short


        Ret = F
        If Ret.Length > 1 Then
            ' The trailing backslash is added only when F is longer than one character.
            If Ret.Substring(Ret.Length - 1, 1) <> "\" Then Ret = Ret & "\"
        End If

        If LenDir(Ret & "\" & Base & "." & Ext) Then
            J = 1
            Do While LenDir(Ret & "\" & Base & J.ToString("00") & "." & Ext)
                J += 1
            Loop
            Base = Base & J.ToString("00")
        End If
        Ret = Ret & Base & "." & Ext

        GetWriteFileName = Ret
    End Function

    ''' <summary>
    ''' Starts Excel through COM and returns its Version when that is 11, 12 or 14. Any other
    ''' version, or a failure to create Excel, gives -1. A version string such as "14.0" reads as 14
    ''' through Val.
    ''' </summary>
    Function GetInstallExcelVersion() As Integer
        Dim objApp As Object
        Dim Ret As Integer
        Dim Ver As Double
        Dim Ret2 As Object

        Ret = -1
        '← ② Excelオブジェクト生成	
        Try
            objApp = Activator.CreateInstance(System.Type.GetTypeFromProgID("Excel.Application"))
            Ret2 = objApp.GetType.InvokeMember("Version", Reflection.BindingFlags.GetProperty, Nothing, objApp, Nothing)
            Ver = Val(Ret2.ToString)  '	実行中のExcelバージョン

            '11	Excel 2003	
            '12	Excel 2007	
            '14	Excel 2010	
            If Ver = XLSVERSION_2003 Then
                Ret = XLSVERSION_2003
            ElseIf Ver = XLSVERSION_2007 Then
                Ret = XLSVERSION_2007
            ElseIf Ver = XLSVERSION_2010 Then
                Ret = XLSVERSION_2010
            End If

            Ret2.Dispose()
            objApp.Disopse()
            '→ ②生成したオブジェクトのリソースを解放
        Catch ex As Exception

        End Try
        GetInstallExcelVersion = Ret
    End Function

    ''' <summary>
    ''' Returns 0 when GetIsNetworkAvailable reports any usable network connection and -1 otherwise;
    ''' it does not test whether the internet itself can be reached.
    ''' </summary>
    Public Function ChkInterNet() As Short
        Dim Ret As Short

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                'インターネットに接続可能
                Ret = 0
            Else
                '接続できない
                Ret = -1
            End If
        Catch ex As Exception
            Ret = -1
        End Try
        ChkInterNet = Ret


    End Function


    ''' <summary>
    ''' Returns the local system clock as yyyy/MM/dd HH:mm:ss; no network time source is queried.
    ''' </summary>
    Function GetTimeFromNTP() As String
        Dim ret As String

        ret = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")

        Return ret

    End Function

    ''' <summary>
    ''' Creates an empty Excel workbook at fname through late-bound COM. Excel runs hidden, and
    ''' DisplayAlerts is off during SaveAs, so an existing file is overwritten without a prompt. The
    ''' book, the Workbooks collection and the application are then released in that order, each in
    ''' its own Try so one failure does not skip the rest. GC.Collect lets any remaining
    ''' runtime-callable wrappers be released. Any error, such as Excel not being installed, is
    ''' swallowed.
    ''' </summary>
    Public Sub ExcelOutPutCreateFile(ByVal fname As String)

        Dim xlApp As Object
        Dim xlBooks As Object
        Dim xlBook As Object
        Try
            xlApp = CreateObject("Excel.Application")
            xlApp.Workbooks.Add()
            xlApp.Application.Visible = False    'Excel表示
            xlApp.DisplayAlerts = False
            xlBooks = xlApp.Workbooks
            xlBook = xlBooks.Add()
            xlBook.SaveAs(filename:=fname, FileFormat:=-4143, Password:="", WriteResPassword:="", ReadOnlyRecommended:=False, CreateBackup:=False)
            '↑　ブックを保存
            xlApp.DisplayAlerts = True
            Try
                xlBook.Close(False)
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBook)
                xlBook = Nothing
            Catch ex As Exception

            End Try
            Try
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBooks)
                xlBooks = Nothing
            Catch ex As Exception

            End Try
            Try
                xlApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)

                xlApp = Nothing
            Catch ex As Exception

            End Try

            Try
                System.GC.Collect()
            Catch ex As Exception

            End Try
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Releases a COM object and clears the caller's variable through ByRef; the Finally sets it to
    ''' Nothing even when ReleaseComObject throws.
    ''' </summary>
    Public Sub MRComObject(ByRef objCom As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(objCom)

        Catch
        Finally
            '変数の参照を解放する
            objCom = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lays out a waiting panel. The label gets LStr. The progress bar sits 13 pixels from the left
    ''' and 13 above the panel's vertical middle, and is 51 pixels narrower than the panel. The
    ''' label is centred horizontally, two label heights above the bar. In a 400 x 200 panel the bar
    ''' is at (13, 87) and 349 wide, and a 20-high label has its top at 47.
    ''' </summary>
    Sub PanelWaitSettingParts(ByVal P As Panel, _
                              ByVal L As Label, _
                              ByVal LStr As String, _
                              ByVal PB As ProgressBar)


        L.Text = LStr
        PB.Location = New System.Drawing.Point(13, P.Height / 2 - 13)
        PB.Width = P.Width - 51
        L.Location = New System.Drawing.Point(P.Width / 2 - L.Width / 2, PB.Top - L.Height * 2)

    End Sub

    ''' <summary>
    ''' Converts a count of minutes to H:MM, so "135" gives "2:15" and "59" gives "0:59". Hours are
    ''' not padded and not limited to 24, and text that Val cannot read gives "0:00".
    ''' </summary>
    Public Function GetHHMM(ByVal Str As String) As String
        Dim Ret As Integer
        Dim S As Integer

        Ret = Fix(Val(Str) / 60) : S = Val(Str) Mod 60

        GetHHMM = Ret.ToString & ":" & S.ToString("00")

    End Function


    ''' <summary>
    ''' Reads the string held in the named 1000-byte memory-mapped file FName, then clears it by
    ''' writing an empty string, which marks the slot free for PutMMF. BinaryReader.ReadString reads
    ''' a length-prefixed string from the start of the view.
    ''' </summary>
    Public Function GetMMF(ByVal FName As String) As String
        Dim Str As String
        Dim mmf As IO.MemoryMappedFiles.MemoryMappedFile
        mmf = IO.MemoryMappedFiles.MemoryMappedFile.CreateOrOpen(FName, 1000)
        With mmf
            Using strm As IO.MemoryMappedFiles.MemoryMappedViewStream = .CreateViewStream()
                Dim r As New IO.BinaryReader(strm)

                '文字列の読み取り
                Str = r.ReadString

            End Using
        End With

        ' A second view over the same map writes an empty string at the start, so the next reader
        ' sees an empty slot.
        With mmf
            Using strm As IO.MemoryMappedFiles.MemoryMappedViewStream = .CreateViewStream()
                Dim r As New IO.BinaryWriter(strm)

                '文字列の書き込み
                r.Write("")

            End Using
        End With

        Return Str
    End Function

    ''' <summary>
    ''' Writes Str into the named map FName, creating a 1000-byte map if none exists yet. It first
    ''' waits, with no time limit, until the slot holds an empty string, which GetMMF or ClearMMF
    ''' write, and pumps messages with DoEvents between reads. Str with its length prefix has to fit
    ''' in the 1000 bytes. The map is returned to the caller; a map made by CreateNew exists only
    ''' while some handle to it stays open.
    ''' </summary>
    Public Function PutMMF(ByVal FName As String, ByVal Str As String) As IO.MemoryMappedFiles.MemoryMappedFile
        Dim mmf As IO.MemoryMappedFiles.MemoryMappedFile
        Dim ZZ As String

        ZZ = "*"

        Try
            mmf = IO.MemoryMappedFiles.MemoryMappedFile.OpenExisting(FName)
        Catch f As System.IO.FileNotFoundException
            mmf = IO.MemoryMappedFiles.MemoryMappedFile.CreateNew(FName, 1000)
        End Try
        ' ZZ starts as "*" so that the slot is read at least once before writing.
        Do While ZZ.Length > 0
            With mmf
                Using strm As IO.MemoryMappedFiles.MemoryMappedViewStream = .CreateViewStream()
                    Dim r As New IO.BinaryReader(strm)

                    '文字列の読み取り
                    ZZ = r.ReadString

                End Using
            End With
            System.Windows.Forms.Application.DoEvents()
        Loop

        With mmf
            Using strm As IO.MemoryMappedFiles.MemoryMappedViewStream = .CreateViewStream()
                Dim r As New IO.BinaryWriter(strm)

                '文字列の書き込み
                r.Write(Str)

            End Using
        End With
        Return mmf
    End Function

    ''' <summary>
    ''' Writes an empty string into the named map, creating the map if it does not exist, so a
    ''' PutMMF waiting on the slot can go ahead; the map is returned to the caller.
    ''' </summary>
    Public Function ClearMMF(ByVal FName As String) As IO.MemoryMappedFiles.MemoryMappedFile
        Dim mmf As IO.MemoryMappedFiles.MemoryMappedFile
        Dim ZZ As String

        ZZ = "*"

        Try
            mmf = IO.MemoryMappedFiles.MemoryMappedFile.OpenExisting(FName)
        Catch f As System.IO.FileNotFoundException
            mmf = IO.MemoryMappedFiles.MemoryMappedFile.CreateNew(FName, 1000)
        End Try

        With mmf
            Using strm As IO.MemoryMappedFiles.MemoryMappedViewStream = .CreateViewStream()
                Dim r As New IO.BinaryWriter(strm)

                '文字列の書き込み
                r.Write("")

            End Using
        End With
        Return mmf
    End Function

End Module
