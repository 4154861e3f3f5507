' ********************************************************************************
'   スタブ：System.Data.OleDb（Microsoft.Jet.OLEDB.4.0 プロバイダ）の代わり
'   Mono の System.Data.OleDb は動かず Jet も無いので、プログラムが呼ぶメンバーだけを
'   Mono.Data.Sqlite（SQLite）の上に置く。Windows 以外のビルドだけに含まれる。
'   ・Data Source のファイル（SYREBEX.MDB など）は名前も場所もそのまま、SQLite のファイル
'   ・Extended Properties="Text;…" ：フォルダが Data Source、[ファイル名] が列 F1…Fn の表（CP932）
'   ・Extended Properties="Excel 8.0;…" ：ブックのシートが列 F1…Fn の表（ExcelDataReader で読む）
' ********************************************************************************
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' 接続文字列（Provider=…; Data Source =…; Extended Properties="…"）を読む。
    ''' キーの前後の空白、"…" のくくり、\ 区切りのパスを受ける。
    ''' </summary>
    Friend NotInheritable Class JetConnStr
        Public Source As String = ""      ' Data Source（\ は / に置き換える）
        Public Extended As String = ""    ' Extended Properties

        Public Sub New(ByVal ConnStr As String)
            Dim Key As New StringBuilder, Value As New StringBuilder
            Dim InValue As Boolean = False, InQuote As Boolean = False

            For Each c As Char In ConnStr & ";"
                If InQuote Then
                    If c = """"c Then InQuote = False Else Value.Append(c)
                ElseIf c = """"c AndAlso InValue Then
                    InQuote = True
                ElseIf c = ";"c Then
                    Select Case Key.ToString.Replace(" ", "").ToLowerInvariant
                        Case "datasource" : Source = Value.ToString.Trim.Replace("\", "/")
                        Case "extendedproperties" : Extended = Value.ToString.Trim
                    End Select
                    Key.Clear() : Value.Clear() : InValue = False
                ElseIf c = "="c AndAlso Not InValue Then
                    InValue = True
                ElseIf InValue Then
                    Value.Append(c)
                Else
                    Key.Append(c)
                End If
            Next
        End Sub

        ''' <summary>
        ''' 書式を確かめて SQLite のファイルを開く。SQLite は中身を読むまで失敗しないので、
        ''' 見出し（"SQLite format 3"）の無いファイル（Jet の MDB など）はここで撥ねる。
        ''' </summary>
        Public Function OpenSqlite() As SqliteConnection
            Dim Head(15) As Byte
            Using fs As New FileStream(Source, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                fs.Read(Head, 0, 16)
            End Using
            If Encoding.ASCII.GetString(Head) <> "SQLite format 3" & vbNullChar Then
                Throw New InvalidOperationException("認識できないデータベース形式です。: " & Source)
            End If
            Return NewSqlite(Source)
        End Function

        Public Shared Function NewSqlite(ByVal Path As String) As SqliteConnection
            Dim sb As New SqliteConnectionStringBuilder
            sb.DataSource = Path
            Dim cn As New SqliteConnection(sb.ToString)
            cn.Open()
            Return cn
        End Function
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Private _ConnectionString As String = ""
        Private _State As ConnectionState = ConnectionState.Closed
        Friend Sq As SqliteConnection              ' データベースのとき
        Friend Tr As SqliteTransaction             ' 確定していないトランザクション
        Friend Folder As String                    ' Text のとき（フォルダ）
        Friend Sheets As List(Of DataTable)        ' Excel のとき（シートの順）

        Public Property ConnectionString As String
            Get
                Return _ConnectionString
            End Get
            Set(ByVal value As String)
                _ConnectionString = If(value, "")
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return _State
            End Get
        End Property

        Public Sub Open()
            Dim cs As New JetConnStr(_ConnectionString)
            If _State = ConnectionState.Open Then Throw New InvalidOperationException("接続は既に開いています。")

            If cs.Extended.StartsWith("Text", StringComparison.OrdinalIgnoreCase) Then
                Folder = cs.Source
            ElseIf cs.Extended.StartsWith("Excel", StringComparison.OrdinalIgnoreCase) Then
                Sheets = XlsTables(cs.Source)
            Else
                Sq = cs.OpenSqlite()
            End If
            _State = ConnectionState.Open
        End Sub

        ''' <summary>
        ''' 確定していないトランザクションは取り消してから閉じる。
        ''' </summary>
        Public Sub Close()
            EndPending()
            If Sq IsNot Nothing Then
                Sq.Close()
                Sq.Dispose()
                Sq = Nothing
            End If
            Folder = Nothing
            Sheets = Nothing
            _State = ConnectionState.Closed
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>
        ''' 入れ子にはしない：前のトランザクションが確定していなければ取り消してから始める
        ''' （入れ子にすると、後の Commit がすべて Close で消える）。
        ''' </summary>
        Public Function BeginTransaction() As OleDbTransaction
            ' Unlike OleDbConnection, which throws when a transaction is already open, this rolls
            ' the earlier one back and starts another.
            EndPending()
            Tr = Sq.BeginTransaction()
            Return New OleDbTransaction(Me, Tr)
        End Function

        Friend Sub EndPending()
            If Tr IsNot Nothing Then
                Try
                    Tr.Rollback()
                Catch ex As Exception
                End Try
                Tr = Nothing
            End If
        End Sub

        ''' <summary>
        ''' 表の一覧（TABLE_NAME は 3 列目）。Excel のシートは "名前$"、ブックの順。
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            ' schema and restrictions are ignored: every call lists user tables with these four
            ' columns only, whereas OleDb returns the rowset the GUID names, with more columns,
            ' filtered by the restrictions.
            Dim dt As New DataTable("Tables")
            dt.Columns.Add("TABLE_CATALOG")
            dt.Columns.Add("TABLE_SCHEMA")
            dt.Columns.Add("TABLE_NAME")
            dt.Columns.Add("TABLE_TYPE")
            If Sheets IsNot Nothing Then
                For Each t As DataTable In Sheets
                    dt.Rows.Add(Nothing, Nothing, t.TableName, "TABLE")
                Next
            ElseIf Sq IsNot Nothing Then
                ' データベースの表（Jet の MDB と同じく利用者の表だけ）
                Using c As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name", Sq)
                    Using r = c.ExecuteReader()
                        Do While r.Read() : dt.Rows.Add(Nothing, Nothing, r.GetString(0), "TABLE") : Loop
                    End Using
                End Using
            End If
            Return dt
        End Function

        ''' <summary>
        ''' Text / Excel の表を F1…Fn の DataTable で返す。
        ''' </summary>
        Friend Function FileTable(ByVal Name As String) As DataTable
            If Sheets IsNot Nothing Then
                For Each t As DataTable In Sheets
                    If String.Equals(t.TableName, Name, StringComparison.OrdinalIgnoreCase) OrElse
                       String.Equals(t.TableName, Name & "$", StringComparison.OrdinalIgnoreCase) Then Return t
                Next
                Throw New InvalidOperationException("表 '" & Name & "' が見つかりません。")
            End If

            ' GetShortFileName は \ でしか切らないので、/ のパスは表の名前にそのまま来る
            Dim Path As String = Name.Replace("\", "/")
            If Not Path.Contains("/") Then Path = Folder.TrimEnd("/"c) & "/" & Path
            If Not File.Exists(Path) Then
                ' Windows と同じく、ファイル名の大文字小文字は区別しない
                Dim Dir As String = IO.Path.GetDirectoryName(Path)
                If Directory.Exists(Dir) Then
                    For Each f As String In Directory.GetFiles(Dir)
                        If String.Equals(IO.Path.GetFileName(f), IO.Path.GetFileName(Path), StringComparison.OrdinalIgnoreCase) Then Path = f
                    Next
                End If
            End If
            ' Jet's text driver takes the first line as column names unless HDR=No and infers
            ' column types; this stub makes every line a data row in F1…Fn, keeps fields as
            ' strings and reads CP932 whatever Extended Properties says.
            Return CsvTable(File.ReadAllText(Path, Encoding.GetEncoding(932)))
        End Function

        ''' <summary>
        ''' カンマ区切り（"…" でくくり、"" は " ）。空の欄は Null、空の行は飛ばす。
        ''' </summary>
        Private Shared Function CsvTable(ByVal Text As String) As DataTable
            Dim Rows As New List(Of List(Of String))
            Dim Row As New List(Of String)
            Dim Fld As New StringBuilder
            Dim InQuote As Boolean = False
            Dim i As Integer = 0

            Do While i <= Text.Length
                Dim c As Char = If(i < Text.Length, Text(i), vbLf)
                If InQuote And i < Text.Length Then
                    If c <> """"c Then
                        Fld.Append(c)
                    ElseIf i + 1 < Text.Length AndAlso Text(i + 1) = """"c Then
                        Fld.Append(c)
                        i += 1
                    Else
                        InQuote = False
                    End If
                ElseIf c = """"c Then
                    InQuote = True
                ElseIf c = ","c Then
                    Row.Add(Fld.ToString)
                    Fld.Clear()
                ElseIf c = vbCr OrElse c = vbLf Then
                    If c = vbCr AndAlso i + 1 < Text.Length AndAlso Text(i + 1) = vbLf Then i += 1
                    Row.Add(Fld.ToString)
                    Fld.Clear()
                    If Row.Count > 1 OrElse Row(0) <> "" Then Rows.Add(Row)
                    Row = New List(Of String)
                Else
                    Fld.Append(c)
                End If
                i += 1
            Loop

            Return FTable(Rows)
        End Function

        ''' <summary>
        ''' 行の並びを、列 F1…Fn（n は最も長い行の欄数）の表にする。
        ''' </summary>
        Private Shared Function FTable(ByVal Rows As List(Of List(Of Object))) As DataTable
            Dim dt As New DataTable
            For Each r In Rows
                Do While dt.Columns.Count < r.Count
                    dt.Columns.Add("F" & (dt.Columns.Count + 1).ToString, GetType(Object))
                Loop
            Next
            For Each r In Rows
                Dim dr As DataRow = dt.NewRow
                For c As Integer = 0 To r.Count - 1
                    dr(c) = If(r(c) Is Nothing OrElse r(c).Equals(""), DBNull.Value, r(c))
                Next
                dt.Rows.Add(dr)
            Next
            Return dt
        End Function

        Private Shared Function FTable(ByVal Rows As List(Of List(Of String))) As DataTable
            Return FTable(Rows.ConvertAll(Function(r) r.ConvertAll(Of Object)(Function(s) s)))
        End Function

        ''' <summary>
        ''' ブック（.xls / .xlsx）の各シートを "シート名$" の表にする。ExcelDataReader は
        ''' プロジェクトの参照として出力フォルダにあるものを、名前で読み込む。
        ''' </summary>
        Private Shared Function XlsTables(ByVal Path As String) As List(Of DataTable)
            Dim Ret As New List(Of DataTable)
            Dim Factory As Type = Type.GetType("ExcelDataReader.ExcelReaderFactory, ExcelDataReader", True)
            Using fs As New FileStream(Path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim rd As Object = Factory.GetMethod("CreateReader").Invoke(Nothing, New Object() {fs, Nothing})
                Try
                    Do
                        Dim Rows As New List(Of List(Of Object))
                        Do While rd.Read()
                            Dim Row As New List(Of Object)
                            For c As Integer = 0 To rd.FieldCount - 1
                                Row.Add(rd.GetValue(c))
                            Next
                            Rows.Add(Row)
                        Loop
                        ' HDR in Extended Properties is ignored here as well: the first sheet row
                        ' becomes data, whereas the Jet Excel driver by default takes it as column
                        ' names.
                        Dim t As DataTable = FTable(Rows)
                        t.TableName = rd.Name & "$"
                        Ret.Add(t)
                    Loop While rd.NextResult()
                Finally
                    rd.Dispose()
                End Try
            End Using
            Return Ret
        End Function
    End Class

    Public Class OleDbTransaction
        Private _Connection As OleDbConnection
        Private _Tr As SqliteTransaction

        Friend Sub New(ByVal Connection As OleDbConnection, ByVal Tr As SqliteTransaction)
            _Connection = Connection
            _Tr = Tr
        End Sub

        Public Sub Commit()
            Done()
            _Tr.Commit()
        End Sub

        Public Sub Rollback()
            Done()
            _Tr.Rollback()
        End Sub

        ' 後の BeginTransaction や Close で取り消されたものは、もう終わっている
        Private Sub Done()
            If _Connection.Tr IsNot _Tr Then Throw New InvalidOperationException("このトランザクションは既に終了しています。")
            _Connection.Tr = Nothing
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        ''' <summary>
        ''' Transaction is never checked here, unlike OleDbCommand, which throws when the connection
        ''' has a pending transaction that the command is not given.
        ''' </summary>
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Run())
        End Function

        ''' <summary>
        ''' 1 行目 1 列目。SQLite の COUNT(*) は Int64 なので、Jet と同じく Integer で返す。
        ''' </summary>
        Public Function ExecuteScalar() As Object
            Using rd As DbDataReader = Run()
                If Not rd.Read() Then Return Nothing
                Dim v As Object = rd.GetValue(0)
                If TypeOf v Is Long AndAlso CLng(v) <= Integer.MaxValue AndAlso CLng(v) >= Integer.MinValue Then Return CInt(v)
                Return v
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cm As SqliteCommand = SqlCommand()
                Return cm.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>
        ''' 値は ? の順に渡す（名前は見ない）。トランザクションは接続ごとなので、
        ''' Transaction の有無にかかわらず同じ接続の上で動く。
        ''' </summary>
        Private Function SqlCommand() As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("接続が開いていません。")
            If Connection.Sq Is Nothing Then Throw New NotSupportedException(CommandText)
            Dim cm As SqliteCommand = Connection.Sq.CreateCommand()
            cm.CommandText = CommandText
            For Each p As OleDbParameter In Parameters.List
                Dim sp As New SqliteParameter
                ' A Nothing value is sent as NULL here, whereas System.Data.OleDb needs
                ' DBNull.Value and fails on a parameter whose Value is null.
                sp.Value = If(p.Value, DBNull.Value)
                cm.Parameters.Add(sp)
            Next
            Return cm
        End Function

        ''' <summary>
        ''' Text / Excel の表に使われる SELECT * / SELECT COUNT(*) FROM 表 だけを受ける。
        ''' </summary>
        Friend Function Run() As DbDataReader
            If Connection IsNot Nothing AndAlso Connection.Sq Is Nothing AndAlso Connection.State = ConnectionState.Open Then
                Dim m As Match = Regex.Match(CommandText, "^\s*SELECT\s+(\*|COUNT\(\*\))\s+FROM\s+(\[(?<t>[^\]]+)\]|(?<t>\S+))\s*;?\s*$", RegexOptions.IgnoreCase)
                ' Any other statement, such as one with a WHERE clause or named columns, throws
                ' NotSupportedException here, whereas the Jet text and Excel drivers run full SQL.
                If Not m.Success Then Throw New NotSupportedException(CommandText)
                Dim t As DataTable = Connection.FileTable(m.Groups("t").Value)
                If m.Groups(1).Value = "*" Then Return t.CreateDataReader()
                Dim c As New DataTable
                c.Columns.Add("Expr1000", GetType(Integer))
                c.Rows.Add(t.Rows.Count)
                Return c.CreateDataReader()
            End If
            Dim cm As SqliteCommand = SqlCommand()
            Return cm.ExecuteReader()
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend List As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter
            p.ParameterName = parameterName
            p.Value = value
            List.Add(p)
            Return p
        End Function

        Public Sub Clear()
            List.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' 列は名前で読む（大文字小文字は区別しない）。無い名前は例外になる。
    ''' </summary>
    Public Class OleDbDataReader
        Implements IDisposable

        Private _Rd As DbDataReader
        Private _Ord As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal Rd As DbDataReader)
            _Rd = Rd
            For i As Integer = 0 To Rd.FieldCount - 1
                If Not _Ord.ContainsKey(Rd.GetName(i)) Then _Ord.Add(Rd.GetName(i), i)
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Dim i As Integer
                If Not _Ord.TryGetValue(name, i) Then Throw New IndexOutOfRangeException(name)
                Return _Rd.GetValue(i)
            End Get
        End Property

        Public Function Read() As Boolean
            Return _Rd.Read()
        End Function

        Public Sub Close()
            _Rd.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _Rd.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private _SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            _SelectCommand = selectCommand
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim n As Integer = 0
            ' Unlike DbDataAdapter.Fill, which opens a closed connection and closes it again
            ' afterwards, this needs an open connection and otherwise throws.
            Using rd As DbDataReader = _SelectCommand.Run()
                For i As Integer = 0 To rd.FieldCount - 1
                    If Not dataTable.Columns.Contains(rd.GetName(i)) Then dataTable.Columns.Add(rd.GetName(i), rd.GetFieldType(i))
                Next
                Do While rd.Read()
                    Dim dr As DataRow = dataTable.NewRow
                    For i As Integer = 0 To rd.FieldCount - 1
                        dr(rd.GetName(i)) = rd.GetValue(i)
                    Next
                    dataTable.Rows.Add(dr)
                    n += 1
                Loop
            End Using
            Return n
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

End Namespace
