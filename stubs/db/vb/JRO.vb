' ********************************************************************************
'   スタブ：JRO（Microsoft Jet and Replication Objects、COM）の代わり
'   Windows 以外のビルドだけに含まれる。CompactDatabase は SQLite の VACUUM INTO で、
'   元のデータベースを詰めた写しを、まだ無いファイルに書く。
' ********************************************************************************
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Class JetEngine

        ''' <summary>
        ''' 詰めた写しを作る。写し先が既にあれば失敗する。
        ''' </summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim Dst As String = New JetConnStr(Destconnection).Source
            If File.Exists(Dst) Then Throw New IOException("データベースは既に存在します。: " & Dst)
            Using cn As SqliteConnection = New JetConnStr(SourceConnection).OpenSqlite()
                Using cm As SqliteCommand = cn.CreateCommand()
                    ' Only Data Source is read from Destconnection; other settings, such as the
                    ' Jet engine type, are ignored.
                    cm.CommandText = "VACUUM INTO ?"
                    Dim p As New SqliteParameter
                    p.Value = Dst
                    cm.Parameters.Add(p)
                    cm.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
