''' <summary>
''' Draws a JAN (EAN-13) barcode onto a Graphics surface as filled black rectangles. JAN_Prn calls
''' BarInit_JAN to load the shared digit table and the L-code patterns. It then has pfncConvBARJAN
''' turn the digits into a string of '1' bar and '0' space modules, which it walks from left to
''' right. The module-level tables are filled only by BarInit_JAN, so pfncJANCheck and
''' pfncConvBARJAN depend on it having run first. JAN_ChkDigit is a separate check digit calculator
''' that uses none of this state.
''' </summary>
Module Bas_520JAN

    ''**********************************************************
    ''Function   JAN
    ''Private    -
    ''Public     JAN_Prn
    ''Parameters obj       対象プリンタ
    ''           g         グラフィックス
    ''           m_Code    出力文字列
    ''           X1        開始座標
    ''           Y1
    ''           X2
    ''           Y2
    ''**********************************************************

    ''JANデータ変換
    Private m_StartChr As String
    Private m_StopChr As String
    Private t_BAR_Char As String

    ''バーコードのキャラクタパターン
    Private t_BAR_CharStr() As String

    ''' <summary>
    ''' EAN odd-parity (L code) seven-module patterns, indexed by digit value; pfncConvBARJAN
    ''' derives the R and G codes from these by inverting and reversing them.
    ''' </summary>
    Private t_BAR_Pattern() As String

    Public Sub JAN_Prn(ByVal obj As Object, ByVal g As Graphics, ByVal m_code As String,
                       ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        Dim m_weight As Long
        Dim m_nowX As Single
        Dim m_add As Single
        Dim m_xx1 As Integer
        Dim m_yy1 As Integer
        Dim m_xx2 As Integer
        Dim m_yy2 As Integer

        m_StartChr = ""          '外識別ｺｰﾄﾞ開始
        m_StopChr = ""           '外識別ｺｰﾄﾞ終了

        BarInit_JAN()            ''初期設定

        Dim m_strData As String
        Dim m_total As String

        m_strData = "" & m_StartChr & m_code & m_StopChr

        m_strData = "" & m_code & pfncJANCheck(m_strData)
        m_total = pfncConvBARJAN(m_code)

        m_xx1 = X1
        m_xx2 = X2
        m_yy1 = Y1
        m_yy2 = Y2

        ' Each module is 90% of X2 divided by the module count, so X2 acts as a width, not an end
        ' coordinate. A 13-digit code gives 3+42+5+42+3 = 95 modules, so X2 = 950 makes each
        ' module 9 wide.
        m_add = m_xx2 / m_total.Length * 0.9
        m_nowX = m_xx1

        ' m_nowX advances by the unrounded Single step, so rounding does not build up across the
        ' bars; CInt rounds only each rectangle's own position and width. Y2 is passed as the
        ' rectangle height.
        For m_weight = 1 To Len(m_total)
            If Mid(m_total, m_weight, 1) = "1" Then
                g.FillRectangle(Brushes.Black, CInt(m_nowX), CInt(m_yy1), CInt(m_add), CInt(m_yy2))
            End If
            m_nowX = m_nowX + m_add
        Next m_weight

    End Sub

    Private Sub BarInit_JAN()
        ''バーコードのキャラクタパターン
        t_BAR_Char = "0123456789"

        t_BAR_Pattern = New String() _
        {"0001101", "0011001", "0010011", "0111101", "0100011",
         "0110001", "0101111", "0111011", "0110111", "0001011"}

    End Sub

    ''JANチェックデジットのチェックおよび算出
    ''strCode :chk-digitを算出したいstring式
    Private Function pfncJANCheck(ByVal strCode As String) As Long

        Dim subi As Long
        Dim total As Long
        Dim weigth As Long

        pfncJANCheck = -1
        total = 0

        ' Scans from the rightmost character, weighting position 0 by 1, position 1 by 3, and so
        ' on alternately. A non-digit gives InStr 0 and so a value of -1. For "12": 2×1 + 1×3 = 5,
        ' result 10-5 = 5; a total ending in 0 yields 0 through the check below.
        For subi = 0 To Len(strCode) - 1
            weigth = InStr(t_BAR_Char, UCase(Mid(strCode, Len(strCode) - subi, 1))) - 1

            If subi Mod 2 <> 0 Then      '奇数
                total = total + (weigth * 3)
            Else
                total = total + weigth
            End If
        Next subi

        subi = total Mod 10
        pfncJANCheck = 10 - subi

        If pfncJANCheck = 10 Then
            pfncJANCheck = 0
        End If

    End Function

    ''バーコードのパターン
    Private Function pfncConvBARJAN(ByVal strCode As String) As String

        Dim BarPoint As String     ''戻り値

        Dim sp As Long          ''文字列内の位置ポイント
        Dim lp As Long          ''変換結果文字列内の位置ポイント
        Dim strPatt As String         ''バーコード変換後のstring式
        Dim strPosi As String         ''数字キャラクタの位置

        Dim BAR_FirstPatt() As String

        BAR_FirstPatt = New String() _
        {"111111", "110100", "110010", "110001", "101100",
         "100110", "100011", "101010", "101001", "100101"}

        BarPoint = ""

        ' The first digit is not drawn; its row selects which of the next six digits use odd
        ' parity (1, L code) and which use even parity (0, G code). The character is converted
        ' implicitly to an array index, so it must be a digit.
        strPosi = BAR_FirstPatt(UCase(Left(strCode, 1)))

        ' At most 12 further characters are encoded: six on the left of the centre guard and six
        ' on the right.
        strCode = Mid(strCode, 2, 12)

        Dim cnt As Long

        cnt = Len(strCode)

        Try

            For sp = 1 To cnt
                ' The centre guard pattern goes in before the seventh encoded digit, separating
                ' the left and right halves.
                If sp = 7 Then
                    BarPoint = BarPoint & "01010"
                End If

                ' Characters not in t_BAR_Char give 0 and are skipped, which shortens the pattern.
                lp = InStr(t_BAR_Char, UCase(Mid(strCode, sp, 1)))

                If lp > 0 Then

                    If sp < 7 And Mid(strPosi, sp, 1) = "1" Then
                        strPatt = CStr(t_BAR_Pattern(lp - 1))
                    Else
                        strPatt = CStr(t_BAR_Pattern(lp - 1))
                        Dim strPatt2 As String
                        strPatt2 = ""
                        Dim cnt2 As Integer
                        For cnt2 = 1 To 7
                            If Mid(strPatt, cnt2, 1) = "1" Then
                                strPatt2 = strPatt2 + "0"
                            Else
                                strPatt2 = strPatt2 + "1"
                            End If
                        Next
                        strPatt = strPatt2
                        If sp < 7 Then
                            strPatt2 = ""
                            For cnt2 = 1 To 7
                                strPatt2 = Mid(strPatt, cnt2, 1) + strPatt2
                            Next
                            strPatt = strPatt2
                        End If

                    End If

                    BarPoint = BarPoint & strPatt
                End If

            Next sp

        Catch ex As Exception
            ' An exception only breaks into an attached debugger; the partial pattern built so far
            ' is still wrapped in guards and returned.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

        ' Start and end guard bars.
        BarPoint = "101" & BarPoint & "101"

        Return BarPoint

    End Function

    ''' <summary>
    ''' Computes the check digit from the first 12 characters using Val, so non-digits count as 0.
    ''' Empty input returns an empty string, and input shorter than 12 characters leaves the sum at
    ''' 0 and returns "0".
    ''' </summary>
    Public Function JAN_ChkDigit(ByVal Code As String) As String
        Dim C As Integer
        Dim CodeWork As String
        Dim ChkDigit As Integer

        CodeWork = ""
        If Code.Length > 0 Then

            CodeWork = "*"

            If Code.Length > 11 Then
                Dim ki As String

                ki = Code.Substring(0, 12)

                ' Odd indexes (the 2nd, 4th … 12th digits) are weighted 3 and even indexes 1. For
                ' 490123456789: (9+1+3+5+7+9)×3 = 102, plus 4+0+2+4+6+8 = 24, total 126; 126 mod
                ' 10 = 6, so the digit is 4.
                C = 1
                Do While C <= 11
                    ChkDigit = ChkDigit + Val(ki.Substring(C, 1))
                    C = C + 2
                Loop

                ChkDigit = ChkDigit * 3

                C = 0
                Do While C <= 10
                    ChkDigit = ChkDigit + Val(ki.Substring(C, 1))
                    C = C + 2
                Loop
            End If

            C = ChkDigit Mod 10
            If C <> 0 Then
                C = 10 - C
            End If
            CodeWork = C.ToString
        End If

        Return CodeWork
    End Function

End Module
