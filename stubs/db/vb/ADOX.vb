' ********************************************************************************
'   スタブ：ADOX（Microsoft ADO Ext. for DDL and Security、COM）の代わり
'   Windows 以外のビルドだけに含まれる。Catalog.Create はデータベース（SQLite のファイル）を作り、
'   Tables.Append は表を作る：列はすべて TEXT（大文字小文字を区別しない比較・並べ替え）、
'   主キーの列は NOT NULL。
' ********************************************************************************
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace Global.ADOX

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
        adKeyForeign = 2
        adKeyUnique = 3
    End Enum

    Public Enum DataTypeEnum
        adWChar = 130
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

    Public Enum ColumnAttributesEnum
        adColFixed = 1
        adColNullable = 2
    End Enum

    Public Class Catalog
        Friend Path As String

        Public ReadOnly Property Tables As New Tables(Me)

        ''' <summary>
        ''' 新しいデータベースを作る。ファイルが既にあれば失敗する。
        ''' </summary>
        Public Function Create(ByVal ConnectString As String) As Object
            Dim cs As New JetConnStr(ConnectString)
            If File.Exists(cs.Source) Then Throw New IOException("データベースは既に存在します。: " & cs.Source)
            Using cn As SqliteConnection = JetConnStr.NewSqlite(cs.Source)
                ' 見出しを書かせる（空のファイルのままだとデータベースとして開けない）
                Using cm As SqliteCommand = cn.CreateCommand()
                    cm.CommandText = "PRAGMA user_version=1"
                    cm.ExecuteNonQuery()
                End Using
            End Using
            Path = cs.Source
            ' Gives Nothing in this stub, unlike ADOX, whose Create returns the new connection.
            Return Nothing
        End Function

        Public Sub let_ActiveConnection(ByVal pVal As Object)
            ' Only records the path: unlike ADOX, no connection is opened here, so a missing file
            ' is not reported until Tables.Append.
            Path = New JetConnStr(CStr(pVal)).Source
        End Sub

        ''' <summary>
        ''' カタログの接続。このスタブは表を書くたびに開いて閉じるので、Close で閉じるものはない。
        ''' </summary>
        Public ReadOnly Property ActiveConnection As New ADODB.Connection
    End Class

    Public Class Tables
        Private _Catalog As Catalog

        Friend Sub New(ByVal Catalog As Catalog)
            _Catalog = Catalog
        End Sub

        ''' <summary>
        ''' 表をデータベースに書く。同じ名前の表が既にあれば失敗する。
        ''' </summary>
        Public Sub Append(ByVal Item As Object)
            Dim Tbl As Table = Item
            Dim Keyed As New List(Of String)
            Dim sql As New StringBuilder

            For Each k As Key In Tbl.Keys.List
                If k.Type = KeyTypeEnum.adKeyPrimary Then Keyed.Add(k.Column)
            Next

            sql.Append("CREATE TABLE [" & Tbl.Name & "] (")
            For Each c As Column In Tbl.Columns.List
                ' Type, DefinedSize, Attributes and Properties are ignored, so every column is
                ' TEXT, unlike ADOX, which creates the declared type.
                sql.Append("[" & c.Name & "] TEXT COLLATE NOCASE")
                If Keyed.Contains(c.Name) Then sql.Append(" NOT NULL")
                sql.Append(", ")
            Next
            For Each k As Key In Tbl.Keys.List
                ' A foreign key becomes a UNIQUE constraint in this stub, unlike ADOX, which makes
                ' it a relationship to another table.
                sql.Append("CONSTRAINT [" & k.Name & "] " & If(k.Type = KeyTypeEnum.adKeyPrimary, "PRIMARY KEY", "UNIQUE") & " ([" & k.Column & "]), ")
            Next
            sql.Length -= 2
            sql.Append(")")

            Using cn As SqliteConnection = JetConnStr.NewSqlite(_Catalog.Path)
                Using cm As SqliteCommand = cn.CreateCommand()
                    cm.CommandText = sql.ToString
                    cm.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

    Public Class Table
        Public Property Name As String
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Columns As New Columns
        Public ReadOnly Property Keys As New Keys
    End Class

    Public Class Columns
        Friend List As New List(Of Column)

        ''' <summary>
        ''' 列を加える（Item は Column か列の名前）。型と長さは覚えるだけで、列はすべて TEXT になる。
        ''' </summary>
        Public Sub Append(ByVal Item As Object, Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal DefinedSize As Integer = 0)
            If TypeOf Item Is Column Then
                List.Add(Item)
            Else
                Dim c As New Column
                c.Name = CStr(Item)
                c.Type = Type
                c.DefinedSize = DefinedSize
                List.Add(c)
            End If
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Column
            Get
                ' An unknown name gives Nothing in this stub, unlike ADOX, which raises an error.
                If TypeOf Index Is String Then Return List.Find(Function(c) String.Equals(c.Name, Index, StringComparison.OrdinalIgnoreCase))
                Return List(CInt(Index))
            End Get
        End Property
    End Class

    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer
        Public Property Attributes As ColumnAttributesEnum
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Properties As New Properties
    End Class

    ''' <summary>
    ''' プロバイダ固有の列のプロパティ（Jet OLEDB:Allow Zero Length など）。値は覚えるだけ。
    ''' </summary>
    Public Class Properties
        Private _List As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal Index As Object) As [Property]
            Get
                If Not _List.ContainsKey(CStr(Index)) Then _List.Add(CStr(Index), New [Property])
                Return _List(CStr(Index))
            End Get
        End Property
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    Public Class Keys
        Friend List As New List(Of Key)

        Public Sub Append(ByVal Item As Object, Optional ByVal Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary, Optional ByVal Column As Object = Nothing)
            Dim k As New Key
            k.Name = CStr(Item)
            k.Type = Type
            k.Column = CStr(Column)
            List.Add(k)
        End Sub
    End Class

    Public Class Key
        Public Property Name As String
        Public Property Type As KeyTypeEnum
        Public Property Column As String
    End Class

End Namespace
