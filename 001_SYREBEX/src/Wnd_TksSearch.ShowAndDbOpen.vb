' Opens the search form with a caller-supplied mode and two strings, then loads the matching
' records. DBOpen builds a WHERE clause from the filled text boxes and the checkbox, counts the
' matches, and opens a reader sorted according to configuration. It calls DBRead once per display
' line and leaves the reader open in DbReader. The count sizes the scrollbar, and the paging and
' edit state are reset to the top.
Option Explicit On
Imports System.Data.OleDb

Partial Public Class Wnd_TksSearch
    ''' <summary>
    ''' Stores the mode and both strings in form fields before the base ShowDialog runs, so code
    ''' that runs during showing can read them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As String, ByVal p4 As String) As System.Windows.Forms.DialogResult
        NewAddMode = p2
        _p3 = p3
        _p4 = p4
        Return ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' Doubles single quotes so values stay inside the quoted SQL literals; Nothing is returned
    ''' unchanged.
    ''' </summary>
    Private Function SqlEsc(ByVal s As String) As String
        If s Is Nothing Then Return s
        Return s.Replace("'", "''")
    End Function

    Private Sub DBOpen()
        ' Refresh and DoEvents let the panel paint before the query blocks the UI thread.
        Panel1.Visible = True
        PB1.Visible = False
        Me.Refresh()
        Application.DoEvents()

        Try
            ' Any earlier reader must be closed before a new command runs on the same connection;
            ' errors, such as when no reader is open, are ignored.
            DbReader.Close()
        Catch ex As Exception

        End Try

        Dim i As Long
        Dim sort, cliteria As String
        TksReadDataSize = 0
        TksDataSize = 0
        Try
            '検索条件
            cliteria = "[Index]<>'*'"
            ' The base condition keeps the clause non-empty, so each filter below can be joined to
            ' it through GetSQLand.
            If TextBox(1).Text.Length > 0 Then
                cliteria = GetSQLand(cliteria) & "([Code]='" & SqlEsc(TextBox(1).Text) & "' OR [KarteCode]='" & SqlEsc(TextBox(1).Text) & "')"
            End If
            If TextBox(2).Text.Length > 0 Then
                cliteria = GetSQLand(cliteria) & "([Kana] LIKE '" & SqlEsc(TextBox(2).Text) & "%' OR [Name] LIKE '" & SqlEsc(TextBox(2).Text) & "%')"
            End If
            If TextBox(3).Text.Length > 0 Then
                Dim tnum As String = Tks_GetTelNum(TextBox(3).Text)
                ' When the input yields phone digits, those digits are matched against the
                ' digits-only phone columns and the raw text against mail; otherwise only mail is
                ' searched.
                If tnum.Length > 0 Then
                    cliteria = GetSQLand(cliteria) & "([Tel_NumOnly] LIKE '%" & SqlEsc(Tks_GetTelNum(TextBox(3).Text)) & "%' OR [HandyPhone_NumOnly] LIKE '%" & SqlEsc(Tks_GetTelNum(TextBox(3).Text)) & "%' OR [Mail1] LIKE '%" & SqlEsc(TextBox(3).Text) & "%' OR [Mail2] LIKE '%" & SqlEsc(TextBox(3).Text) & "%')"
                Else
                    cliteria = GetSQLand(cliteria) & "([Mail1] LIKE '%" & SqlEsc(TextBox(3).Text) & "%' OR [Mail2] LIKE '%" & SqlEsc(TextBox(3).Text) & "%')"
                End If
            End If
            If TextBox(4).Text.Length > 0 Then
                cliteria = GetSQLand(cliteria) & "([Post] LIKE '%" & SqlEsc(TextBox(4).Text) & "%' OR [Addr1] LIKE '%" & SqlEsc(TextBox(4).Text) & "%' OR [Addr2] LIKE '%" & SqlEsc(TextBox(4).Text) & "%')"
            End If
            If TextBox(5).Text.Length > 0 Then
                cliteria = GetSQLand(cliteria) & "([Class1Code]='" & SqlEsc(TextBox(5).Text) & "' OR [Class2Code]='" & SqlEsc(TextBox(5).Text) & "' OR [Class3Code]='" & SqlEsc(TextBox(5).Text) & "')"
            End If
            If CheckBox1.Checked = False Then
                cliteria = GetSQLand(cliteria) & "[Resign]<>'2'"
            End If

            ' Uses the same clause as the SELECT, so TksDataSize matches the rows the reader
            ' returns.
            Dim cmd1 As OleDbCommand = New OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & cliteria, Db)
            TksDataSize = CLng(cmd1.ExecuteScalar())

            Dim cmd2 As OleDbCommand = Db.CreateCommand()

            ' Mode 0 sorts by Kana; any other value sorts by VIEWINDEX.
            Select Case Cfg.TksSearchCodeMode '新データベースコード
                Case 0
                    sort = "Kana"
                Case Else
                    sort = "VIEWINDEX"
            End Select

            cmd2.CommandText = "SELECT * FROM " & TABLENAME & " WHERE " & cliteria & " ORDER BY [" & sort & "]"
            DbReader = cmd2.ExecuteReader()
            DBEnabled = 0

            ' Calls DBRead once per display line, DATALINEMAX times, whatever TksDataSize is.
            For i = 0 To DATALINEMAX - 1
                DBRead()
            Next

        Catch ex As Exception
            ' After an error the message is shown, and the scroll and paging reset below still
            ' runs.
            Call SX_Msgbox(ex.Message, 8, APPNAME)
        End Try


        Pt = 0
        ' Example: with 50 rows and 20 lines, Maximum is 49 and LargeChange is 20, so the highest
        ' reachable value is 30, which shows rows 31–50.
        If TksDataSize > DATALINEMAX Then
            '最大データセット数の表示
            VScroll1.Minimum = 0
            VScroll1.Maximum = CInt(TksDataSize - 1)
            VScroll1.SmallChange = 1
            VScroll1.LargeChange = DATALINEMAX
            VScroll1.Visible = True
        Else
            VScroll1.Visible = False
        End If
        Me.VScroll1.Value = Pt
        SSt = 0
        EditFlag = 0

        Panel1.Visible = False
    End Sub
End Class
