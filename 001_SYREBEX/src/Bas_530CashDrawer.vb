' Configures a serial port from cash drawer settings and sends it a command that opens the drawer.
' CashDrawerGetNo maps a model name from CashDrawerList to a 1-based number, and
' CashDrawerInitSettingGet uses that number to fill in default port settings. CashDrawerOpen
' applies such settings to a caller-supplied port object, opens it, writes the command bytes
' produced by CashDrawerNumToHex, and closes it again. The command is stored as comma-separated
' hexadecimal byte values.
Imports System.IO.Ports
Imports System.Text


Module Bas_530CashDrawer

    ''' <summary>
    ''' Order matters here: CashDrawerGetNo returns the 1-based position in this list, and
    ''' CashDrawerInitSettingGet switches on that position.
    ''' </summary>
    Public CashDrawerList() As String = {"E-913USB/E-350USB", "Serial汎用", "その他"}
    Public CashDrawerDeFaultMachineName As String = "E-913USB/E-350USB"

    Public Structure CASHDRAWERSETTINGTYPE
        Dim NameStr As String
        Dim No As Integer
        Dim Connect As Integer
        Dim BaudRate As String
        Dim ParityBit As String
        Dim DataBit As String
        Dim StopBit As String
        Dim HandShake As String
        Dim CommandStr As String
    End Structure

    ''' <summary>
    ''' Every model gets 9600 baud, no parity, 8 data bits, 2 stop bits and no flow control. Only
    ''' model 1 gets a default command, the single byte value 7. Names not in the list, and 'その他',
    ''' fall to the last case with No 99.
    ''' </summary>
    Public Function CashDrawerInitSettingGet(ByVal Str As String) As CASHDRAWERSETTINGTYPE

        Dim RetStr As CASHDRAWERSETTINGTYPE

        Select Case CashDrawerGetNo(Str)
            Case 1 ' E-913USB/E-350USB
                RetStr.NameStr = "E-913USB/E-350USB"
                RetStr.Connect = 1
                RetStr.No = CashDrawerGetNo(Str)
                RetStr.BaudRate = "9600"
                RetStr.ParityBit = "なし"
                RetStr.DataBit = "8"
                RetStr.StopBit = "2"
                RetStr.HandShake = "なし"
                RetStr.CommandStr = "7"
            Case 2 ' Serial汎用
                RetStr.NameStr = "Serial汎用"
                RetStr.Connect = 1
                RetStr.No = CashDrawerGetNo(Str)
                RetStr.BaudRate = "9600"
                RetStr.ParityBit = "なし"
                RetStr.DataBit = "8"
                RetStr.StopBit = "2"
                RetStr.HandShake = "なし"
                RetStr.CommandStr = ""
            Case Else ' その他
                RetStr.NameStr = "その他"
                RetStr.Connect = 1
                RetStr.No = 99
                RetStr.BaudRate = "9600"
                RetStr.ParityBit = "なし"
                RetStr.DataBit = "8"
                RetStr.StopBit = "2"
                RetStr.HandShake = "なし"
                RetStr.CommandStr = ""
        End Select

        Return (RetStr)

    End Function

    ''' <summary>
    ''' RsObj is late bound and must expose SerialPort-style members such as PortName, Parity, Open,
    ''' Write and Close. The function returns -1 for mode 2 before the port is touched, or when
    ''' Close fails. Failures in Open and Write still return 0, and Write errors are shown only when
    ''' TestMode is 1.
    ''' </summary>
    Public Function CashDrawerOpen(ByVal RsObj As Object, ByVal Mode As Integer, ByVal PortNumber As Integer,
                                   ByVal Baudrate As String, ByVal ParityBit As String, ByVal DataBit As String,
                                   ByVal StopBit As String, ByVal HandShake As String, ByVal CommandStr As String,
                                   ByVal TestMode As Integer) As Integer

        '** -1 Serviceモード ** 1 のときエラー

        Dim RetStr As Integer = 0
        Dim WriteByte() As Byte

        Select Case Mode
            Case 2
                RetStr = -1
                Return (RetStr)
        End Select

        With RsObj

            ''ポート番号
            .Portname = "COM" & PortNumber.ToString

            ''ボーレート
            .BaudRate = Val(Baudrate)

            ''パリティビットを設定
            Select Case ParityBit
                ' A string that matches no case leaves the port with whatever value it already
                ' had; the same holds for the stop bit and handshake selections below.
                Case "偶数"
                    .Parity = System.IO.Ports.Parity.Even
                Case "マーク"
                    .Parity = System.IO.Ports.Parity.Mark
                Case "なし"
                    .Parity = System.IO.Ports.Parity.None
                Case "奇数"
                    .Parity = System.IO.Ports.Parity.Odd
                Case "スペース"
                    .Parity = System.IO.Ports.Parity.Space
            End Select

            ''データビットを設定
            .DataBits = Val(DataBit)

            ''ストップビットを設定
            Select Case StopBit
                Case "1"
                    .StopBits = System.IO.Ports.StopBits.One
                Case "1.5"
                    .StopBits = System.IO.Ports.StopBits.OnePointFive
                Case "2"
                    .StopBits = System.IO.Ports.StopBits.Two
                Case "なし"
                    ' SerialPort rejects StopBits.None with an exception; it is swallowed here, so
                    ' the earlier stop bit setting stays in place.
                    Try
                        .StopBits = System.IO.Ports.StopBits.None
                    Catch ex As Exception
                    End Try
            End Select

            ''フロー制御を設定

            Select Case HandShake
                Case "XOn/Xoff"
                    .HandShake = System.IO.Ports.Handshake.XOnXOff
                Case "RTS/CTS"
                    .HandShake = System.IO.Ports.Handshake.RequestToSend
                Case "RTS/CTS-Xon/XOff"
                    .HandShake = System.IO.Ports.Handshake.RequestToSendXOnXOff
                Case "なし"
                    .HandShake = System.IO.Ports.Handshake.None
            End Select

            Try
                .Open()
            Catch ex As Exception
            End Try

            ' The command characters are encoded as Shift-JIS, so each value below 0x80 becomes
            ' the same single byte.
            WriteByte = Encoding.GetEncoding("SHIFT-JIS").GetBytes(CashDrawerNumToHex(CommandStr))

            Try
                .Write(WriteByte, 0, WriteByte.GetLength(0))
            Catch ex As Exception
                If TestMode = 1 Then
                    SX_Msgbox(ex.Message, 8, "CASHDRAWER")
                End If
            End Try

            Try
                .Close()
            Catch ex As Exception
                RetStr = -1
                If TestMode = 1 Then
                    SX_Msgbox(ex.Message, 8, "CASHDRAWER")
                End If
            End Try

        End With
        Return (RetStr)

    End Function

    Public Function CashDrawerNumToHex(ByVal Str As String) As String

        Dim RetStr As String = ""
        Dim Cnt As Integer
        Dim C1 As String
        Dim T1 As String = ""

        Try

            ' Hex tokens are separated by commas, and each token is converted when its comma is
            ' reached. '1B,70,0' yields the characters 0x1B, 0x70 and 0x00, the last of them
            ' through the trailing block below.
            For Cnt = 0 To Str.Length - 1

                C1 = Str.Substring(Cnt, 1)
                If C1 = "," Then
                    RetStr = RetStr & Chr(Convert.ToInt32(T1, 16))
                    T1 = ""
                Else
                    T1 = T1 & C1
                End If
            Next

        Catch ex As Exception

        End Try

        ' A token that is not valid hex throws inside the loop and ends the scan, keeping the
        ' characters already converted. That token is retried here and dropped, so '1B,ZZ,07'
        ' returns only 0x1B.
        If T1.Length > 0 Then
            Try
                RetStr = RetStr & Chr(Convert.ToInt32(T1, 16))
            Catch ex As Exception

            End Try

        End If

        Return RetStr

    End Function

    ''' <summary>
    ''' Returns the 1-based position of Str in CashDrawerList, or 99 when it is absent. 'その他' is
    ''' excluded explicitly, so it gets 99 instead of its position 3. If a name appeared twice, the
    ''' later position would win.
    ''' </summary>
    Public Function CashDrawerGetNo(ByVal Str As String) As Integer

        Dim RetStr As Integer = 99
        Dim WkStr As String
        Dim K1 As Integer

        K1 = 1

        If Str <> "その他" Then
            For Each WkStr In CashDrawerList
                If WkStr = Str Then
                    RetStr = K1
                End If
                K1 = K1 + 1
            Next
        End If

        Return (RetStr)

    End Function

End Module
