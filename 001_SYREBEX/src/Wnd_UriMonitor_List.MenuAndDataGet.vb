' Shows records from the Uri_Main table in a list and sends its buttons and double-click through
' one dispatcher, FunctionMenu. DataGet builds a parameterised filter from Cfg.UriMonitorStr and
' reads the matching rows into the shared array D while the Panel1 progress overlay is shown.
' DSize counts only the rows that also pass the checks on the values Tks_GetYearsOld2 and
' Tks_GetSex return for each row's TksCode. FunctionMenu uses the form-level Mode to choose which
' detail, condition or output window to open, and its output branches read D from 0 to DSize-1.
' BunsekiStop is cleared when a load starts and set by the Back action while the overlay is up; a
' set flag ends the read loop and closes the form.
Partial Public Class Wnd_UriMonitor_List
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancel flag for DataGet: 0 while loading normally, 1 after BunsekiStopExe is confirmed. The
    ''' read loop checks it after each row, and DataGet closes the form when it is nonzero.
    ''' </summary>
    Dim BunsekiStop As Integer
    ''' <summary>
    ''' Rows read by DataGet. It is ReDim'd to the counted record total, and only indices 0 to
    ''' DSize-1 hold rows that passed every filter.
    ''' </summary>
    Dim D() As URIDENCALCDATATYPE
    ''' <summary>
    ''' Number of valid entries in D. It is reset to 0 at the start of each load, and every output
    ''' branch checks it before printing or exporting.
    ''' </summary>
    Dim DSize As Integer

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button

#Region "解析停止"
    ''' <summary>
    ''' Only asks for confirmation. The load stops when the DataGet loop next checks BunsekiStop,
    ''' and this click can run mid-load only because that loop calls DoEvents.
    ''' </summary>
    Private Sub BunsekiStopExe()
        ' The flag is set only when SX_Msgbox returns 64; any other answer leaves the load
        ' running.
        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            BunsekiStop = 1
        End If
    End Sub
#End Region

#Region "ファンクションメニュー"
    ''' <summary>
    ''' Double-clicking a row runs the detail action (Index 1), Button10 runs the condition action
    ''' (Index 4), and Button14 runs Back (Index 2).
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListView1.DoubleClick
        FunctionMenu(1)
    End Sub
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        FunctionMenu(4)
    End Sub
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' Index chooses the action: 1 detail, 2 back or stop, 3 output, 4 change conditions. Within
    ''' each action, Mode selects the column, dialog or output set, so a new Mode value needs a
    ''' branch in each of these Selects.
    ''' </summary>
    Private Sub FunctionMenu(Index As Integer)
        Dim wStr As String
        Dim w1, i, j As Integer
        Select Case Index
            Case 1  '詳細
                ' The detail action is available only while Button1 is visible.
                If Button1.Visible = False Then Exit Select
                Select Case Mode
                    Case 1
                        ' In Modes 1 and 3, the first eight characters of column 14 are passed on,
                        ' and shorter texts are ignored. With no selected row, SelectedItems(0)
                        ' throws, and the empty Catch turns the double-click into a no-op.
                        Try
                            wStr = ListView1.SelectedItems(0).SubItems(14).Text
                            If wStr.Length >= "00000000".Length Then
                                Call ProductMode_Wnd_Uri_Show(1, wStr.Substring(0, "00000000".Length), "")
                            End If
                        Catch ex As Exception

                        End Try
                    Case 2
                        Try
                            wStr = ListView1.SelectedItems(0).SubItems(1).Text
                            If IsDate(wStr) = True Then
                                ' In Modes 2, 4, 5 and 6, column 1 must parse as a date. That date
                                ' goes into both mstr(1) and mstr(2), giving a one-day range for
                                ' the day condition dialog. On OK, a new list window opens
                                ' alongside this one instead of reloading this one.
                                Dim Wnd As New Wnd_UriMonitorDay
                                mstr(1) = wStr
                                mstr(2) = wStr
                                If Wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                                    Dim Wnd2 As New Wnd_UriMonitor_List
                                    Wnd2.Show()
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    Case 3
                        Try
                            wStr = ListView1.SelectedItems(0).SubItems(14).Text
                            If wStr.Length >= "00000000".Length Then
                                Call ProductMode_Wnd_Uri_Show(1, wStr.Substring(0, "00000000".Length), "")
                            End If
                        Catch ex As Exception

                        End Try
                    Case 4
                        Try
                            wStr = ListView1.SelectedItems(0).SubItems(1).Text
                            If IsDate(wStr) = True Then
                                Dim Wnd As New Wnd_UriMonitorDay
                                mstr(1) = wStr
                                mstr(2) = wStr
                                If Wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                                    Dim Wnd2 As New Wnd_UriMonitor_List
                                    Wnd2.Show()
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    Case 5
                        Try
                            wStr = ListView1.SelectedItems(0).SubItems(1).Text
                            If IsDate(wStr) = True Then
                                Dim Wnd As New Wnd_UriMonitorDay
                                mstr(1) = wStr
                                mstr(2) = wStr
                                If Wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                                    Dim Wnd2 As New Wnd_UriMonitor_List
                                    Wnd2.Show()
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    Case 6
                        Try
                            wStr = ListView1.SelectedItems(0).SubItems(1).Text
                            If IsDate(wStr) = True Then
                                Dim Wnd As New Wnd_UriMonitorDay
                                mstr(1) = wStr
                                mstr(2) = wStr
                                If Wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                                    Dim Wnd2 As New Wnd_UriMonitor_List
                                    Wnd2.Show()
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    ' Mode 7 has no detail action.
                    Case 7
                End Select
            Case 2  '戻る
                ' While a load overlay (Panel1 or Panel2) is showing, Back asks to cancel the load
                ' instead of closing. Otherwise the form closes with a Cancel result.
                If Panel1.Visible = True Then
                    Call BunsekiStopExe()
                ElseIf Panel2.Visible = True Then
                    Call BunsekiStopExe()
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3  '印刷
                ' The output selector receives this form's bounds. Its last argument is 0 in Modes
                ' 1 and 3 and 1 in the others, and only Modes 1 and 3 handle output choice 5.
                Dim Wnd As New Wnd_UriMonitor_OutputSel
                Select Case Mode
                    Case 1
                        If Wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 0) = Windows.Forms.DialogResult.OK Then
                            ' Output runs only when the last load kept at least one row. With
                            ' DSize 0, a message is shown and focus returns to the list.
                            If DSize > 0 Then
                                ' The output is chosen by Cfg.WinStr(4), read after the dialog
                                ' closes with OK: 1 and 2 call ListPrn with 0 or 1, 3 calls
                                ' ExcelOutput and 4 calls CSVOutput.
                                Select Case Val(Cfg.WinStr(4))
                                    Case 1
                                        Call ListPrn(0)
                                    Case 2
                                        Call ListPrn(1)
                                    Case 3
                                        Call ExcelOutput()
                                    Case 4
                                        Call CSVOutput()
                                    Case 5
                                        ' Collects the distinct TksCode values of the kept rows,
                                        ' in first-seen order, by scanning the entries gathered so
                                        ' far. For example, codes A, B, A give TKSDMLISTDATA = A,
                                        ' B with size 2. The work grows with the square of DSize.
                                        TKSDMLISTDATASize = 0
                                        For w1 = 0 To DSize - 1
                                            j = 0
                                            For i = 0 To TKSDMLISTDATASize - 1
                                                If TKSDMLISTDATA(i).Code = D(w1).TksCode Then
                                                    j = -1
                                                    Exit For
                                                End If
                                            Next i
                                            ' j is still 0 only when no earlier entry had the same
                                            ' code.
                                            If j = 0 Then
                                                TKSDMLISTDATA(TKSDMLISTDATASize).Code = D(w1).TksCode
                                                TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                                            End If
                                        Next w1
                                        ' The code list reaches the next window through the shared
                                        ' TKSDMLISTDATA and its size, so both must be filled
                                        ' before Wnd_TksDMList_List is shown.
                                        Dim Wnd2 As New Wnd_TksDMList_List
                                        Wnd2.Show(3)
                                End Select
                            Else
                                Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                                ListView1.Focus()
                            End If
                        End If
                    Case 2
                        If Wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK Then
                            If DSize > 0 Then
                                Select Case Val(Cfg.WinStr(4))
                                    Case 1
                                        Call ListPrn(0)
                                    Case 2
                                        Call ListPrn(1)
                                    Case 3
                                        Call ExcelOutput()
                                    Case 4
                                        Call CSVOutput()
                                End Select
                            Else
                                Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                                ListView1.Focus()
                            End If
                        End If
                    Case 3
                        If Wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 0) = Windows.Forms.DialogResult.OK Then
                            If DSize > 0 Then
                                Select Case Val(Cfg.WinStr(4))
                                    Case 1
                                        Call ListPrn(0)
                                    Case 2
                                        Call ListPrn(1)
                                    Case 3
                                        Call ExcelOutput()
                                    Case 4
                                        Call CSVOutput()
                                    ' Same distinct-code collection as in Mode 1.
                                    Case 5
                                        TKSDMLISTDATASize = 0
                                        For w1 = 0 To DSize - 1
                                            j = 0
                                            For i = 0 To TKSDMLISTDATASize - 1
                                                If TKSDMLISTDATA(i).Code = D(w1).TksCode Then
                                                    j = -1
                                                    Exit For
                                                End If
                                            Next i
                                            If j = 0 Then
                                                TKSDMLISTDATA(TKSDMLISTDATASize).Code = D(w1).TksCode
                                                TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                                            End If
                                        Next w1
                                        Dim Wnd2 As New Wnd_TksDMList_List
                                        Wnd2.Show(3)
                                End Select
                            Else
                                Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                                ListView1.Focus()
                            End If
                        End If
                    Case 4
                        If Wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK Then
                            If DSize > 0 Then
                                Select Case Val(Cfg.WinStr(4))
                                    Case 1
                                        Call ListPrn(0)
                                    Case 2
                                        Call ListPrn(1)
                                    Case 3
                                        Call ExcelOutput()
                                    Case 4
                                        Call CSVOutput()
                                End Select
                            Else
                                Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                                ListView1.Focus()
                            End If
                        End If
                    Case 5
                        If Wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK Then
                            If DSize > 0 Then
                                Select Case Val(Cfg.WinStr(4))
                                    Case 1
                                        Call ListPrn(0)
                                    Case 2
                                        Call ListPrn(1)
                                    Case 3
                                        Call ExcelOutput()
                                    Case 4
                                        Call CSVOutput()
                                End Select
                            Else
                                Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                                ListView1.Focus()
                            End If
                        End If
                    Case 6
                        If Wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK Then
                            If DSize > 0 Then
                                Select Case Val(Cfg.WinStr(4))
                                    Case 1
                                        Call ListPrn(0)
                                    Case 2
                                        Call ListPrn(1)
                                    Case 3
                                        Call ExcelOutput()
                                    Case 4
                                        Call CSVOutput()
                                End Select
                            Else
                                Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                                ListView1.Focus()
                            End If
                        End If
                    Case 7
                        If Wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 1) = Windows.Forms.DialogResult.OK Then
                            If DSize > 0 Then
                                Select Case Val(Cfg.WinStr(4))
                                    Case 1
                                        Call ListPrn(0)
                                    Case 2
                                        Call ListPrn(1)
                                    Case 3
                                        Call ExcelOutput()
                                    Case 4
                                        Call CSVOutput()
                                End Select
                            Else
                                Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                                ListView1.Focus()
                            End If
                        End If
                End Select
            Case 4  '条件
                ' Each Mode opens its own condition dialog, and each receives mstr. On OK, the
                ' list is cleared with Data_Init and reloaded; DataGet takes its filter from
                ' Cfg.UriMonitorStr, not from mstr.
                Select Case Mode
                    Case 1, 2
                        Dim wnd As New Wnd_UriMonitor
                        If wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                            Call Data_Init()
                            Call DataGet()
                        End If

                    Case 3
                        Dim wnd As New Wnd_UriMonitorDay
                        If wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                            Call Data_Init()
                            Call DataGet()
                        End If
                    Case 4
                        Dim wnd As New Wnd_UriMonitorMonth
                        If wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                            Call Data_Init()
                            Call DataGet()
                        End If
                    Case 5
                        Dim wnd As New Wnd_UriMonitorFlag
                        If wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                            Call Data_Init()
                            Call DataGet()
                        End If
                    Case 6
                        Dim wnd As New Wnd_UriMonitorClass
                        If wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                            Call Data_Init()
                            Call DataGet()
                        End If
                    Case 7
                        Dim wnd As New Wnd_UriMonitorWeekDay
                        If wnd.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then
                            Call Data_Init()
                            Call DataGet()
                        End If
                End Select
                ' Runs whether or not the dialog was confirmed, copying entries 0 to 30 of
                ' Cfg.UriMonitorStr back into mstr. This replaces any one-day dates the detail
                ' action wrote into mstr(1) and mstr(2).
                For w1 = 0 To 30
                    mstr(w1) = Cfg.UriMonitorStr(w1)
                Next w1
        End Select
    End Sub
#End Region

#Region "リサイズ"
    Private Sub Wnd_UriMonitor_List_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        Try
            ' Layout is computed from the form's outer size and skipped while the form is
            ' minimized. Any exception raised here is swallowed.
            If Me.WindowState <> FormWindowState.Minimized Then
                ListView1.Width = Me.Width - 39
                ListView1.Height = Me.Height - 100
                Button7.Top = Me.Height - 73
                Button7.Left = 12
                ' The bottom buttons sit 73 px above the bottom edge, placed relative to Button2,
                ' which stays 131 px from the right. At Width 800, Button2.Left is 669,
                ' Button10.Left 596 and Button1.Left 510.
                Button2.Top = Me.Height - 73                           '戻る
                Button2.Left = Me.Width - 131                          '戻る
                Button10.Top = Me.Height - 73
                Button10.Left = Button2.Left - 73
                Button1.Top = Me.Height - 73                          '印刷
                Button1.Left = Button2.Left - 159                   '印刷
                ' Panel1 is stretched over the whole form, so the progress overlay covers the list
                ' during a load.
                Panel1.Top = 0
                Panel1.Left = 0
                Panel1.Width = Me.Width
                Panel1.Height = Me.Height
                ' The progress bar is centred vertically; Height 600 gives Top 287. Label1 is
                ' centred horizontally, two label heights above the bar.
                PB1.Location = New System.Drawing.Point(13, Me.Height / 2 - 13)
                PB1.Width = Panel1.Width - 39
                Label1.Location = New System.Drawing.Point(Panel1.Width / 2 - Label1.Width / 2, PB1.Top - Label1.Height * 2)
                Button9.Top = Panel1.Height - 81
                Button9.Left = Panel1.Width - 125
                ' Button3 to Button6 form a top row spaced 40 px apart. Button6's position comes
                ' from Button2's right edge and Button6's own width.
                Button6.Top = 7
                Button6.Left = Button2.Left + Button2.Width + Button6.Width - 77 '戻る
                Button5.Top = Button6.Top
                Button5.Left = Button6.Left - 40
                Button4.Top = Button6.Top
                Button4.Left = Button6.Left - 80
                Button3.Top = Button6.Top
                Button3.Left = Button6.Left - 120
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "データ抽出"
    ''' <summary>
    ''' Runs two queries. A COUNT with the WHERE clause sizes D and the progress bar, then a sorted
    ''' SELECT fills D row by row. DoEvents calls keep the window responsive, which is what lets
    ''' BunsekiStop change during the loop.
    ''' </summary>
    Private Sub DataGet()
        Dim i As Integer
        Dim fcmd1 As OleDb.OleDbCommand
        Dim fcmd2 As OleDb.OleDbCommand
        Dim fie As OleDb.OleDbDataReader = Nothing
        Dim SRCRecord As Integer
        Dim wstr As String
        Dim wst As String
        Dim wFlag As Integer
        Dim wParams As New List(Of String)

        Dim ListNo As Integer = 1
        ' Clears any earlier cancel and shows the overlay, keeping the bar hidden until the count
        ' is known. Refresh and DoEvents make the overlay paint before the queries block.
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Try
            ' Each non-empty Cfg.UriMonitorStr entry adds one AND-joined condition and, except the
            ' Genkin choice, one value to wParams. OleDb binds "?" by position, so values are
            ' added in placeholder order. For example, setting only entries 1 and 4 gives " WHERE
            ' [Date]>=? AND [StaffCode]=?" with two values.
            DSize = 0
            Dim pram As String = ""
            If Cfg.UriMonitorStr(1).Length > 0 Then
                If pram.Length > 0 Then pram = pram & " AND "
                pram = pram & "[Date]>=?"
                wParams.Add(Cfg.UriMonitorStr(1))
            End If
            If Cfg.UriMonitorStr(2).Length > 0 Then
                If pram.Length > 0 Then pram = pram & " AND "
                pram = pram & "[Date]<=?"
                wParams.Add(Cfg.UriMonitorStr(2))
            End If
            If Cfg.UriMonitorStr(3).Length > 0 Then
                If pram.Length > 0 Then pram = pram & " AND "
                pram = pram & "[SectionCode]=?"
                wParams.Add(Cfg.UriMonitorStr(3))
            End If
            If Cfg.UriMonitorStr(4).Length > 0 Then
                If pram.Length > 0 Then pram = pram & " AND "
                pram = pram & "[StaffCode]=?"
                wParams.Add(Cfg.UriMonitorStr(4))
            End If
            ' The Genkin choice is written as literal values, not parameters. Choice 3 matches
            ' both '3' and '7', and any other value adds no condition.
            Select Case Val(Cfg.UriMonitorStr(5))
                Case 1
                    If pram.Length > 0 Then pram = pram & " AND "
                    pram = pram & "[Genkin]='1'"
                Case 2
                    If pram.Length > 0 Then pram = pram & " AND "
                    pram = pram & "[Genkin]='2'"
                Case 3
                    If pram.Length > 0 Then pram = pram & " AND "
                    pram = pram & "([Genkin]='3' OR [Genkin]='7')"
            End Select
            If Cfg.UriMonitorStr(6).Length > 0 Then
                If pram.Length > 0 Then pram = pram & " AND "
                pram = pram & "[UriClass]=?"
                wParams.Add(Cfg.UriMonitorStr(6))
            End If
            If Cfg.UriMonitorStr(7).Length > 0 Then
                If pram.Length > 0 Then pram = pram & " AND "
                pram = pram & "[TksCode]=?"
                wParams.Add(Cfg.UriMonitorStr(7))
            End If
            ' With no filters, pram stays empty and both queries cover the whole table.
            If pram.Length > 0 Then pram = " WHERE " & pram
            fcmd2 = New OleDb.OleDbCommand("SELECT COUNT(*) FROM [Uri_Main]" & pram, Db)
            For Each wParam As String In wParams
                ' OleDb ignores the "?" name here; only the order of Add calls matters.
                fcmd2.Parameters.AddWithValue("?", wParam)
            Next
            ' With zero matches nothing is read and DSize stays 0, but DataView below still runs.
            SRCRecord = CLng(fcmd2.ExecuteScalar)
            If SRCRecord > 0 Then
                ' ReDim sets the upper bound to SRCRecord, so D has one more slot than the count.
                ReDim D(SRCRecord)
                i = 0                                                               'メーター初期化
                PB1.Minimum = 0
                PB1.Maximum = SRCRecord - 1
                PB1.Value = i
                PB1.Visible = True
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()

                Dim wOrder As String
                wOrder = "[Date],[Index]"
                ' The default order is Date then Index. The SectionCode/StaffCode order is used
                ' only when entry 11 is 1 or 3 and UriMonitorSortMode is 2.
                If Val(Cfg.UriMonitorStr(11)) = 1 Or Val(Cfg.UriMonitorStr(11)) = 3 Then
                    Select Case Cfg.UriMonitorSortMode
                        Case 2
                            wOrder = "[Date],[SectionCode],[StaffCode],[Index]"
                    End Select
                End If


                fcmd1 = Db.CreateCommand
                fcmd1.CommandText = "SELECT * FROM [Uri_Main] " & pram & " ORDER BY " & wOrder
                ' fcmd1 is a separate command, so the same values are bound again in the same
                ' order.
                For Each wParam As String In wParams
                    fcmd1.Parameters.AddWithValue("?", wParam)
                Next
                fie = fcmd1.ExecuteReader()
                Do While fie.Read()
                    ' The guard keeps Value within Maximum if the reader returns more rows than
                    ' the earlier COUNT did. DoEvents on each row lets a stop request from the
                    ' Back button be handled.
                    If i <= PB1.Maximum Then
                        PB1.Value() = i
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    ' Each row is decoded into the next free slot, using a rate from GetZeiritsu
                    ' for the row's Date.
                    Call UriCalcRead(fie, D(DSize), Val(GetZeiritsu(SRtrim(fie.Item("Date")))))
                    ' In numbering mode 2, DenNum is replaced with a running number. ListNo
                    ' advances for every row read, including rows dropped below, so if the second
                    ' of three rows is dropped the kept rows show 1 and 3.
                    If Cfg.UriMonitorNoMode = 2 Then
                        D(DSize).DenNum = ListNo.ToString
                        ListNo = ListNo + 1
                    End If
                    wFlag = 0
                    'ここで条件チェック
                    If Cfg.UriMonitorStr(8).Length > 0 Or Cfg.UriMonitorStr(9).Length > 0 Or Val(Cfg.UriMonitorStr(10)) = 1 Or Val(Cfg.UriMonitorStr(10)) = 2 Then
                        wst = Tks_GetSex(SRtrim(fie.Item("TksCode")))
                        wstr = Tks_GetYearsOld2(SRtrim(fie.Item("TksCode")))
                        ' Entry 8 is a lower bound and entry 9 an upper bound on the
                        ' Tks_GetYearsOld2 value, both inclusive. With 20 and 39, a value of 39 is
                        ' kept and 40 is dropped. Entry 10 requires the Tks_GetSex value to equal
                        ' 1 or 2.
                        If Cfg.UriMonitorStr(8).Length > 0 Then
                            If Val(Cfg.UriMonitorStr(8)) > Val(wstr) Then wFlag = -1
                        End If
                        If Cfg.UriMonitorStr(9).Length > 0 Then
                            If Val(Cfg.UriMonitorStr(9)) < Val(wstr) Then wFlag = -1
                        End If
                        Select Case Val(Cfg.UriMonitorStr(10))
                            Case 1
                                If Val(wst) <> 1 Then wFlag = -1
                            Case 2
                                If Val(wst) <> 2 Then wFlag = -1
                        End Select
                    End If
                    ' A dropped row does not advance DSize, so the next row overwrites its slot in
                    ' D.
                    If wFlag = 0 Then
                        DSize = DSize + 1
                    End If
                    i = i + 1
                    ' Cancel is checked after the current row is stored, so a stopped load keeps
                    ' the rows read so far.
                    If BunsekiStop <> 0 Then Exit Do
                Loop
                fie.Close()
            End If
        Catch ex As Exception

            ' Any failure shows the error text, then falls through to the display steps with the
            ' rows already kept.
            Call SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        Finally
            ' Closes the reader on every path, including after an exception from UriCalcRead or a
            ' TksCode lookup.
            If fie IsNot Nothing Then fie.Close()
        End Try
        ' DataView is called after success, error or cancel alike, with DSize as it stands at that
        ' point.
        Call DataView()
        Panel1.Visible = False
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        ListView1.Focus()
        Me.ActiveControl = ListView1
        ' A cancelled load is reported and then closes this window.
        If BunsekiStop <> 0 Then
            Call SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub
#End Region
End Class
