Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Talks to the resident hm6 window (quit, update check) and converts the database of the older
''' version (Ver5) into this version's SYREBEX.MDB.
''' </summary>
Module Bas_999HM6

    ''**********************************************************
    ''Function   HM6
    ''Private    HM6SendMessage
    ''Public     HM6Quit, HM6Update, HM5DataFolder, HM5ToHM6
    ''**********************************************************

    ''' <summary>
    ''' Title of hm6's resident window (hm6 _000_hm6.WNDMAINTXT) and the message it registers.
    ''' </summary>
    Public Const HM6WNDNAME As String = "SYREBEX HM6"
    Public Const HM6MESSAGENAME As String = "_SEND_HM6"

    Private Declare Auto Function FindWindow Lib "user32.dll" Alias "FindWindow" (<MarshalAs(UnmanagedType.LPTStr)> ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    ''' <summary>
    ''' 常駐(hm6)を終了させる。hm6が動いていなければ何もしない。
    ''' </summary>
    Public Sub HM6Quit()
        Call HM6SendMessage("999:")
    End Sub

    ''' <summary>
    ''' 常駐(hm6)に最新版の確認をさせる。hm6が動いていなければ何もしない。
    ''' </summary>
    Public Sub HM6Update()
        Call HM6SendMessage("800:")
    End Sub

    ''' <summary>
    ''' Posts Str to the hm6 window as hm6's WndProc reads it: wParam 3 clears its buffer, wParam 4
    ''' carries one byte (code page 932) in lParam, wParam 5 decodes and runs the command. The
    ''' pattern is ProcSendMessage in Bas_570_CTI.
    ''' </summary>
    Private Sub HM6SendMessage(ByVal Str As String)
        Dim hWnd As IntPtr
        Dim SendId As IntPtr
        Dim B() As Byte
        Dim I As Integer

        Try
            hWnd = FindWindow(Nothing, HM6WNDNAME)
            If hWnd = IntPtr.Zero Then Exit Sub

            SendId = RegisterWindowMessage(HM6MESSAGENAME)
            B = System.Text.Encoding.GetEncoding(932).GetBytes(Str)

            Call PostMessage(hWnd, SendId, CType(3, IntPtr), CType(0, IntPtr))
            For I = 0 To B.Length - 1
                Call PostMessage(hWnd, SendId, CType(4, IntPtr), CType(CInt(B(I)), IntPtr))
            Next
            Call PostMessage(hWnd, SendId, CType(5, IntPtr), CType(0, IntPtr))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ver5 keeps its data folder in the same settings file, "&lt;program folder&gt;\&lt;host
    ''' name&gt;SYREBEX.ini" [DATAPATH] PATH. Looks for it in the folders beside this program's folder
    ''' and returns the first data folder (ending in "\") that holds SYREBEX.MDB and is not this
    ''' version's, or "" when there is none.
    ''' </summary>
    Public Function HM5DataFolder() As String
        Dim F As String
        Dim P As String

        HM5DataFolder = ""
        Try
            For Each Folder As String In System.IO.Directory.GetDirectories(System.IO.Path.GetDirectoryName(Application.StartupPath))
                F = Folder & "\" & GetUserName() & CFGFILENAME
                If StrConv(Folder, VbStrConv.Narrow) <> StrConv(Application.StartupPath, VbStrConv.Narrow) And LenDir(F) = True Then
                    P = GetIni("DATAPATH", "PATH", "", F)
                    If P.Length > 0 Then
                        If Right(P, 1) <> "\" Then P = P & "\"
                        If StrConv(P, VbStrConv.Narrow) <> StrConv(Cfg.DataPath, VbStrConv.Narrow) And LenDir(P & DATABASEFILENAME) = True Then
                            HM5DataFolder = P
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Builds a new SYREBEX.MDB in Cfg.DataPath with MDB_Create and copies into it, table by table
    ''' and column by column, what hm5Folder's SYREBEX.MDB holds under the same names. Tables and
    ''' columns the older database lacks stay empty; what only the older one has is left behind.
    ''' hm5Folder ends with a separator. The shared Db stays closed.
    ''' </summary>
    Public Sub HM5ToHM6(ByVal hm5Folder As String)
        Dim NewCn As New OleDbConnection
        Dim OldCn As New OleDbConnection
        Dim Tbls As DataTable
        Dim TblName As String
        Dim OldTbl As DataTable
        Dim NewTbl As DataTable
        Dim Cols As List(Of String)
        Dim Sql As String
        Dim Cnt As Integer
        Dim i As Integer

        Try
            ' 新しいデータベースを作成する
            MDB_Create()

            NewCn.ConnectionString = CONNECTIONSTR & """" & Cfg.DataPath & DATABASEFILENAME & """;"
            NewCn.Open()
            OldCn.ConnectionString = CONNECTIONSTR & """" & hm5Folder & DATABASEFILENAME & """;"
            OldCn.Open()

            Tbls = NewCn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            Cnt = 0
            For Each TblRow As DataRow In Tbls.Rows
                TblName = TblRow("TABLE_NAME").ToString

                ' 旧データベースに無いテーブルは空のまま
                OldTbl = New DataTable
                Try
                    Using Da As New OleDbDataAdapter(New OleDbCommand("SELECT * FROM [" & TblName & "]", OldCn))
                        Da.Fill(OldTbl)
                    End Using
                Catch ex As Exception
                    Continue For
                End Try

                NewTbl = New DataTable
                Using Da As New OleDbDataAdapter(New OleDbCommand("SELECT * FROM [" & TblName & "]", NewCn))
                    Da.Fill(NewTbl)
                End Using

                ' 両方にある項目だけを移す
                Cols = New List(Of String)
                For Each Col As DataColumn In NewTbl.Columns
                    If OldTbl.Columns.Contains(Col.ColumnName) Then Cols.Add(Col.ColumnName)
                Next
                If Cols.Count = 0 Then Continue For

                Sql = "INSERT INTO [" & TblName & "] ("
                For i = 0 To Cols.Count - 1
                    If i > 0 Then Sql = Sql & ","
                    Sql = Sql & "[" & Cols(i) & "]"
                Next
                Sql = Sql & ") VALUES ("
                For i = 0 To Cols.Count - 1
                    If i > 0 Then Sql = Sql & ","
                    Sql = Sql & "?"
                Next
                Sql = Sql & ")"

                Dim Tr As OleDbTransaction = NewCn.BeginTransaction
                Try
                    For Each OldRow As DataRow In OldTbl.Rows
                        Using Cmd As New OleDbCommand(Sql, NewCn)
                            Cmd.Transaction = Tr
                            For i = 0 To Cols.Count - 1
                                Cmd.Parameters.AddWithValue("?", OldRow(Cols(i)))
                            Next
                            Cmd.ExecuteNonQuery()
                        End Using
                    Next
                    Tr.Commit()
                    Cnt = Cnt + 1
                Catch ex As Exception
                    Tr.Rollback()
                    Throw New Exception("[" & TblName & "] " & ex.Message)
                End Try
            Next

            OldCn.Close()
            NewCn.Close()
            Call SX_Msgbox("Ver5から" & Cnt.ToString & "個のテーブルをコンバートしました", 4, APPNAME)

        Catch ex As Exception
            Try
                OldCn.Close()
                NewCn.Close()
            Catch ex2 As Exception
            End Try
            Call SX_Msgbox("コンバートできませんでした" & vbCr & ex.Message, 8, APPNAME)
        End Try
    End Sub

End Module
