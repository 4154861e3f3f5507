Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' ZipCode_Read fills the shared list _ZipCode/_ZipCode_Size. ZipCode_Search runs that read, shows
''' Wnd_ZipCodeSelect, and returns ZipCode_PostCode as it stands after the dialog closes with OK.
''' </summary>
Module Bas_210ZipCode

#Region "◆定数定義"
    '----------------------------------------------------------------
    '
    '郵便番号簿
    '
    '----------------------------------------------------------------
    Public Const ZIPCODEFILENAME As String = "KEN_ALL.CSV"         '郵便番号簿ＣＳＶ（プログラムフォルダ）
    Public Const ZIPCODEMDBFILENAME As String = "Yubinbng.mdb"     '郵便番号簿ＭＤＢ（プログラムフォルダ）

    Public Structure ZIPCODETYPE
        Dim PostCode As String      '郵便番号（***-****）
        Dim Addr1 As String         '都道府県＋市区町村＋町域
    End Structure

    '郵便番号選択画面の一覧
    Public _ZipCode() As ZIPCODETYPE
    ''' <summary>
    ''' Number of filled entries in _ZipCode. The array is kept larger than this because it grows in
    ''' steps of 100, so loops over the list must stop at _ZipCode_Size rather than at UBound.
    ''' </summary>
    Public _ZipCode_Size As Integer

    '郵便番号選択画面の結果
    Public ZipCode_PostCode As String = ""
    Public ZipCode_Addr1 As String = ""
    Public ZipCode_Addr2 As String = ""
#End Region

    '-------------------------------------------------------------------------------
    '   機能：     郵便番号簿の読込
    '   引数：     PostCode  郵便番号（先頭から一致、数字以外は無視）
    '   返送値：   該当件数（_ZipCode に格納）
    '
    '   備考：     郵便番号簿ＭＤＢが無い時は 0
    '-------------------------------------------------------------------------------
    Public Function ZipCode_Read(ByVal PostCode As String) As Integer
        Dim cn As New OleDbConnection
        Dim cm As OleDbCommand
        Dim rd As OleDbDataReader
        Dim Num As String
        Dim Addr As String

        ' The list is reset before any early return. A search that finds nothing, or that has no
        ' MDB, therefore leaves an empty list of 101 unused slots.
        _ZipCode_Size = 0
        ReDim _ZipCode(100)
        ' Only the digits are used as the prefix. For example, "123-45" becomes "12345" and
        ' matches every code that starts with those five digits. Input with no digits returns 0.
        Num = GetNumStr2(PostCode)
        If Num.Length = 0 Then Return 0
        If LenDir(Application.StartupPath & "\" & ZIPCODEMDBFILENAME) = False Then Return 0

        Try
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; " & "Data Source =" & Chr(34) & Application.StartupPath & "\" & ZIPCODEMDBFILENAME & Chr(34) & ";"
            cn.Open()
            cm = cn.CreateCommand
            cm.CommandText = "SELECT * FROM [ZipCodeJP] WHERE [F3] LIKE ? ORDER BY [F3]"
            ' The trailing % makes the LIKE a prefix match. The value goes in as a positional
            ' parameter instead of being joined into the SQL text.
            cm.Parameters.AddWithValue("?", Num & "%")
            rd = cm.ExecuteReader
            Do While rd.Read
                Num = SRtrim(rd("F3"))
                ' 町域名の「以下に掲載がない場合」は住所に含めない
                Addr = SRtrim(rd("F9"))
                If Addr = "以下に掲載がない場合" Then Addr = ""
                ' Grows the array when the next index passes its upper bound. For example, index
                ' 101 against UBound 100 reallocates to 201 and keeps the stored entries.
                If _ZipCode_Size > UBound(_ZipCode) Then ReDim Preserve _ZipCode(_ZipCode_Size + 100)
                With _ZipCode(_ZipCode_Size)
                    ' A 7-digit code such as "1234567" is stored as "123-4567". Any other length
                    ' is stored as read.
                    If Num.Length = 7 Then
                        .PostCode = Num.Substring(0, 3) & "-" & Num.Substring(3, 4)
                    Else
                        .PostCode = Num
                    End If
                    .Addr1 = SRtrim(rd("F7")) & SRtrim(rd("F8")) & Addr
                End With
                _ZipCode_Size += 1
            Loop
            rd.Close()
            cn.Close()
        Catch ex As Exception
        End Try

        ' An exception anywhere in the Try block ends the reading, and the entries stored up to
        ' that point are still counted here.
        Return _ZipCode_Size
    End Function

    '-------------------------------------------------------------------------------
    '   機能：     郵便番号簿の件数
    '   引数：     なし
    '   返送値：   件数（郵便番号簿ＭＤＢが無い・開けない時は 0）
    '-------------------------------------------------------------------------------
    Public Function ZipCode_Count() As Integer
        Dim cn As New OleDbConnection
        Dim cm As OleDbCommand
        Dim Ret As Integer = 0

        If LenDir(Application.StartupPath & "\" & ZIPCODEMDBFILENAME) = False Then Return 0
        Try
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; " & "Data Source =" & Chr(34) & Application.StartupPath & "\" & ZIPCODEMDBFILENAME & Chr(34) & ";"
            cn.Open()
            cm = cn.CreateCommand
            cm.CommandText = "SELECT COUNT(*) FROM [ZipCodeJP]"
            ' COUNT(*) returns a single number. If opening or querying fails, Ret keeps its
            ' initial 0.
            Ret = CInt(cm.ExecuteScalar)
            cn.Close()
        Catch ex As Exception
        End Try
        Return Ret
    End Function

    '-------------------------------------------------------------------------------
    '   機能：     郵便番号の検索
    '   引数：     Owner     呼出元フォーム
    '              PostCode  郵便番号
    '   返送値：   選択された郵便番号（***-****）、中止・該当なしは ""
    '
    '   備考：     住所は ZipCode_Addr1 / ZipCode_Addr2 に入る
    '-------------------------------------------------------------------------------
    Public Function ZipCode_Search(ByVal Owner As IWin32Window, ByVal PostCode As String) As String
        ' The results are cleared first so that every early return leaves them empty.
        ZipCode_PostCode = ""
        ZipCode_Addr1 = ""
        ZipCode_Addr2 = ""

        If LenDir(Application.StartupPath & "\" & ZIPCODEMDBFILENAME) = False Then
            Call SX_Msgbox("郵便番号簿がありません" & vbCr & "(システム設定の郵便番号簿の作成で作成して下さい)", 8, APPNAME)
            Return ""
        End If
        ' This call also fills the shared list that is in place when the dialog opens.
        If ZipCode_Read(PostCode) = 0 Then
            Call SX_Msgbox("該当する郵便番号がありません", 8, APPNAME)
            Return ""
        End If

        Dim Wnd As New Wnd_ZipCodeSelect
        If Wnd.ShowDialog(Owner) = DialogResult.OK Then
            Return ZipCode_PostCode
        End If
        Return ""
    End Function

End Module
