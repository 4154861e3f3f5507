Imports System.IO
Public Class Wnd_ReserveList
    Dim WNDNAME As String = "予約一覧"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    ''' <summary>
    ''' Load adds the five columns. It then fills the filter box with today's date as yyyy/MM/dd, so
    ''' the first DataView call lists reservations from today onward.
    ''' </summary>
    Private Sub Wnd_ReserveList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ProductMode_SetIcon()
        Text = APPNAME & "(" & WNDNAME & ")"
        ListView1.Columns.Add("日付", 100)
        ListView1.Columns.Add("時間", 110)
        ListView1.Columns.Add("顧客", 170)
        ListView1.Columns.Add("担当", 120)
        ListView1.Columns.Add("メモ", 180)
        TextBox1.Text = Date.Now.ToString("yyyy/MM/dd")
        DataView()
    End Sub

    ''' <summary>
    ''' Enter and F5 reload the list using whatever date is now in TextBox1. F9 and Escape close the
    ''' window.
    ''' </summary>
    Private Sub Wnd_ReserveList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.F5
                DataView()
            Case Keys.F9, Keys.Escape
                Close()
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DataView()
    End Sub

    '指定日以降の予約を日付・時間順に表示する
    Private Sub DataView()
        Dim Memo As String
        Dim Item As ListViewItem
        ' A box that does not hold a date is reset to today instead of being reported, so CDate
        ' below always gets a parsable value.
        If IsDate(TextBox1.Text) = False Then TextBox1.Text = Date.Now.ToString("yyyy/MM/dd")
        ' The list is cleared before the query, so a reload replaces the earlier rows and never
        ' adds to them.
        ListView1.Items.Clear()
        Try
            With Db.CreateCommand
                .CommandText = "SELECT * FROM [Reserve] WHERE [Date]>=? ORDER BY [Date],[Time]"
                ' The date is bound as a yyyy/MM/dd string. OleDb matches "?" placeholders by
                ' position, not by name.
                .Parameters.AddWithValue("?", CDate(TextBox1.Text).ToString("yyyy/MM/dd"))
                Dim reader1 As OleDb.OleDbDataReader = .ExecuteReader
                Do While reader1.Read()
                    Memo = ""
                    ' The memo is read from a text file named after the Index column, in the
                    ' Reserve folder under Cfg.DataPath. When LenDir is false, the memo column
                    ' stays empty.
                    If LenDir(Cfg.DataPath & "Reserve\" & SRtrim(reader1("Index")) & ".txt") Then
                        ' CR/LF pairs become spaces, so a memo of several lines fits one ListView
                        ' cell.
                        Memo = File.ReadAllText(Cfg.DataPath & "Reserve\" & SRtrim(reader1("Index")) & ".txt").Replace(vbCrLf, " ")
                    End If
                    Item = ListView1.Items.Add(SRtrim(reader1("Date")))
                    ' The time cell joins the start time and WorkTime with "～", for example
                    ' "10:00～11:30".
                    Item.SubItems.Add(SRtrim(reader1("Time")) & "～" & SRtrim(reader1("WorkTime")))
                    ' A stored customer name is used first. Only a blank name falls back to a
                    ' lookup by TksCode.
                    If SRtrim(reader1("TksName")).Length > 0 Then
                        Item.SubItems.Add(SRtrim(reader1("TksName")))
                    Else
                        Item.SubItems.Add(Tks_GetName(SRtrim(reader1("TksCode"))))
                    End If
                    Item.SubItems.Add(Staff_GetName(SRtrim(reader1("StaffCode"))))
                    Item.SubItems.Add(Memo)
                Loop
                reader1.Close()
            End With
        Catch ex As Exception
        End Try
    End Sub

End Class
