' Drives the customer DM list window. A numbered menu dispatcher routes button actions to opening
' customer records, printing or exporting the list, deleting, adding, bulk editing and reopening
' the list with new conditions. Loading, narrowing and re-reading routines fill D entries 0 to
' DSize-1 from the [Tks] table, sort them with DataSort and redraw through DataView and
' SortChangeView. Output and reopen paths first copy those entries into TKSDMLISTDATA. Long jobs
' show Panel1 or Panel2 with a bar, call DoEvents so clicks are handled mid-loop, and poll
' BunsekiStop, which each job clears at its start.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class Wnd_TksDMList_List
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

    '処理名称：取引先DMリスト
    '内部変数配列

    Private Sub FunctionMenu(ByVal Index As Integer)
        ' Index selects the action. Values outside 1 to 9 match no case and do nothing.
        Dim Code As String
        Dim i As Integer
        Select Case Index
            Case 1
                ' The selection count decides the path: none does nothing, one opens directly, and
                ' more than one asks for confirmation first.
                Select Case ListView1.SelectedItems.Count
                    Case 0
                        '表示可能なデータも選択されていない
                    Case 1
                        ' Column 1 of the row holds the customer code. A code that fails
                        ' Tks_ChkEnabled is skipped with no message, so nothing opens for it.
                        Code = ListView1.SelectedItems(0).SubItems(1).Text
                        If Tks_ChkEnabled(Code) = True Then
                            Call ProductMode_Wnd_Tks_Show(1, Tks_GetIndex(Code), "", "", "")
                        End If
                    Case Else
                        '選択された件数の顧客ﾏｽﾀを開きますか？
                        If SX_Msgbox("選択された" & ListView1.SelectedItems.Count.ToString & "件の顧客ﾏｽﾀを開きますか？", 5, APPNAME) = 64 Then
                            For i = 0 To ListView1.SelectedItems.Count - 1
                                Code = ListView1.SelectedItems(i).SubItems(1).Text
                                If Tks_ChkEnabled(Code) = True Then
                                    '顧客ﾏｽﾀ表示
                                    Call ProductMode_Wnd_Tks_Show(1, Tks_GetIndex(Code), "", "", "")
                                End If
                            Next i
                        End If
                End Select
            Case 2
                ' While a Panel1 or Panel2 job is showing, this action requests a stop instead of
                ' closing. Only when neither panel is visible does it cancel and close the window.
                If Panel1.Visible = True Then
                    Call BunsekiStopExe()
                ElseIf Panel2.Visible = True Then
                    Call BunsekiStopExe()
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3
                Dim fm As New Wnd_TksDMList_OutputSel
                If fm.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width) = Windows.Forms.DialogResult.OK Then
                    ' Output works on a snapshot: entries 0 to DSize-1 of D are copied into
                    ' TKSDMLISTDATA, and the output routines below read that copy. With DSize 0
                    ' nothing is copied and a message is shown instead.
                    If DSize > 0 Then
                        TKSDMLISTDATASize = 0
                        For i = 0 To DSize - 1
                            TKSDMLISTDATA(TKSDMLISTDATASize) = D(i)
                            TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                        Next i
                        ' After the output dialog returns OK, the number in Cfg.WinStr(4) picks
                        ' the output. Val turns text such as "3" into 3, and a value outside 1 to
                        ' 9 produces no output.
                        Select Case Val(Cfg.WinStr(4))
                            Case 1
                                'ﾘｽﾄ帳票
                                Call ListPrn1()
                            Case 2
                                'ﾘｽﾄ帳票
                                Call ListPrn2()
                            Case 3
                                'シール
                                Call SealPrnOut()
                            Case 4
                                'はがき
                                Call HagakiPrnOut()
                            Case 5
                                'その他出力先：カルテヘッダー
                                Call KarteHeadPrintOut()
                            Case 6
                                'エクセル
                                Call ExcelOutput()
                            Case 7
                                'CSV
                                Call CSVOutput()
                            Case 8
                                'メール
                                Dim ErrCode As Integer
                                Dim UCdArray() As String
                                Dim UPos As Integer
                                Dim Send As Wnd_TksSendMail
                                Dim smf As Wnd_SystemSendMail
                                ErrCode = 0
                                ' When no send setting exists, ErrCode stays -1 unless the user
                                ' agrees to set one up and the setup dialog returns OK. Only
                                ' ErrCode 0 opens the send window.
                                If Cfg.SendMailSetting = 0 Then
                                    ErrCode = -1
                                    If SX_Msgbox("メールの送信設定を行います", 4, APPNAME) = 64 Then
                                        smf = New Wnd_SystemSendMail
                                        If smf.ShowDialog(Me, Me.Left + 250, Me.Top + 40) = Windows.Forms.DialogResult.OK Then
                                            ErrCode = 0
                                        End If
                                    End If
                                End If
                                If ErrCode = 0 Then
                                    ' Customer codes are gathered in list order, so UPos ends
                                    ' equal to TKSDMLISTDATASize and is passed as the count. For 3
                                    ' entries, UPos is 3.
                                    ReDim UCdArray(TKSDMLISTDATASize)
                                    UPos = 0
                                    For i = 0 To TKSDMLISTDATASize - 1
                                        UCdArray(UPos) = TKSDMLISTDATA(i).Code
                                        UPos = UPos + 1
                                    Next i
                                    Send = New Wnd_TksSendMail
                                    Call Send.Show(Me.Left + 20, Me.Top + 20, 0, UCdArray, UPos, "", 0)
                                End If
                            Case 9
                                Dim ps As New Wnd_OutputPrnSetting_Bar5
                                Call ps.ShowDialog(Me, "")
                        End Select
                    Else
                        '出力可能なﾃﾞｰﾀがありません
                        Call SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        Me.ListView1.Focus()
                    End If
                End If
            Case 4
                Dim cnt As Integer
                cnt = ListView1.SelectedItems.Count
                ' With no selection the action is skipped with no message. Otherwise DataGetDelete
                ' runs only after the confirmation returns 64.
                If cnt <> 0 Then
                    If SX_Msgbox("選択された" & ListView1.SelectedItems.Count.ToString & "件のﾃﾞｰﾀを削除しますか？", 17, APPNAME) = 64 Then
                        Call DataGetDelete()
                    End If
                End If
            Case 5
                Dim fm As New Wnd_TksDMList
                ' When the condition dialog opened with 3 returns OK, the current entries are
                ' copied into TKSDMLISTDATA before a new list window is shown with 2.
                If fm.ShowDialog(Me, 3) = Windows.Forms.DialogResult.OK Then
                    TKSDMLISTDATASize = 0
                    For i = 0 To DSize - 1
                        TKSDMLISTDATA(TKSDMLISTDATASize) = D(i)
                        TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                    Next i
                    Dim fbj As New Wnd_TksDMList_List
                    Call fbj.Show(2)
                End If
            Case 6
                Call SortChange()
            Case 7
                Dim fm As New Wnd_TksDMList_Add
                If fm.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width) = Windows.Forms.DialogResult.OK Then
                    'ここで処理を行う
                    Select Case Val(Cfg.WinStr(4))
                        Case 1
                            Dim fm1 As New Wnd_TksDMList
                            If fm1.ShowDialog(Me, 2) = Windows.Forms.DialogResult.OK Then
                                TKSDMLISTDATASize = 0
                                For i = 0 To DSize - 1
                                    TKSDMLISTDATA(TKSDMLISTDATASize) = D(i)
                                    TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                                Next i
                                Dim fbj As New Wnd_TksDMList_List
                                Call fbj.Show(1)
                            End If
                        Case 2
                            Dim fms As New Wnd_TksSearch
                            If fms.ShowDialog(Me, 0, "", "") = Windows.Forms.DialogResult.OK Then
                                '追加
                                Call DataGetOneAdd(Cfg.WinStr(2))
                            End If
                    End Select
                End If
            Case 8
                ' Cfg.TksDMListStr is restored from tmpTksDMListStr for indices 0 through
                ' TKSDMLISTCNT inclusive, so the condition dialog starts from those saved values.
                For i = 0 To TKSDMLISTCNT
                    Cfg.TksDMListStr(i) = tmpTksDMListStr(i)
                Next i
                Dim fm As New Wnd_TksDMList
                If fm.ShowDialog(Me, 1) = Windows.Forms.DialogResult.OK Then
                    Dim fmm As New Wnd_TksDMList_List
                    Call fmm.Show(0)
                End If
            Case 9
                ' A bulk change needs at least one selected row. The dialog receives the selected
                ' count, and ChangeSetting runs only on OK.
                If ListView1.SelectedItems.Count > 0 Then
                    Dim fm As New Wnd_TksDMList_Change
                    If fm.ShowDialog(Me, ListView1.SelectedItems.Count) = Windows.Forms.DialogResult.OK Then
                        Call ChangeSetting()
                    End If
                Else
                    '選択されていないデータがあります
                    Call SX_Msgbox("一括設定変更をするには顧客を選択してください", 32, APPNAME)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Applies the values in Cfg.WinStr(1) to (8) to each selected customer that passes
    ''' Tks_ChkEnabled, with one UPDATE per customer. Each row gets its own transaction, so a
    ''' failure rolls back only that row, adds to ErrCnt and skips the in-memory update, keeping the
    ''' list in step with the table. The panel is redrawn and DoEvents is called before the loop so
    ''' the panel is painted while the window is busy.
    ''' </summary>
    Private Sub ChangeSetting()
        Dim Code As String
        Dim Code2 As String
        '処理MSG
        Label5.Text = "変更中・・・"
        BunsekiStop = 0
        Button14.Visible = False
        PB2.Visible = False
        '処理中画面を表示
        Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
        Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
        Panel2.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Dim Com As System.Data.OleDb.OleDbCommand
        Dim Tr As System.Data.OleDb.OleDbTransaction
        Dim I As Integer
        Dim j As Integer
        Dim SQL As String
        Dim Prm As List(Of String)
        Dim ErrCnt As Integer = 0
        ' Maximum is the last selected index, and the bar steps once per row, capped at Maximum,
        ' so with 5 rows it goes from 0 to 4. Any failure while setting up the bar is ignored so
        ' the update still runs.
        Try
            PB2.Minimum = 0
            PB2.Maximum = ListView1.SelectedItems.Count - 1
            PB2.Value = 0
            PB2.Visible = True
            Button14.Visible = True
        Catch ex As Exception

        End Try
        For I = 0 To ListView1.SelectedItems.Count - 1
            Try
                If PB2.Value < PB2.Maximum Then PB2.Value = PB2.Value + 1
            Catch ex As Exception

            End Try
            Code2 = ListView1.SelectedItems(I).SubItems(1).Text
            If Tks_ChkEnabled(Code2) = True Then
                ' AveWorkTime is recomputed for the customer and written on every update, whatever
                ' other fields are chosen.
                Code = Tks_GetAveWorkTime(Code2)
                Try
                    ' Tr is reset for each row, so a failure before BeginTransaction leaves it
                    ' Nothing and no rollback is attempted for this row.
                    Tr = Nothing
                    Prm = New List(Of String)
                    ' The SET list is built from the chosen fields, each ending with a comma so
                    ' the fixed EDITCL tail can follow. OleDb placeholders are positional, so Prm
                    ' must be filled in the same order as each ? is appended.
                    SQL = "UPDATE [Tks] SET [AveWorkTime]=?,"
                    Prm.Add(Code)
                    ' For the two-way fields in WinStr 1, 6, 7 and 8, only the values 1 and 2
                    ' write a column. Any other value leaves that column unchanged.
                    Select Case Val(Cfg.WinStr(1))
                        Case 1
                            SQL = SQL & "[Sex]='1',"
                        Case 2
                            SQL = SQL & "[Sex]='2',"
                    End Select
                    ' Class and staff codes are written only when they pass their checks. A staff
                    ' code also sets SectionCode from Staff_GetSection.
                    If TksClass_ChkEnabled(Cfg.WinStr(2)) = True Then
                        SQL = SQL & "[Class1Code]=?,"
                        Prm.Add(Cfg.WinStr(2))
                    End If
                    If TksClass_ChkEnabled(Cfg.WinStr(3)) = True Then
                        SQL = SQL & "[Class2Code]=?,"
                        Prm.Add(Cfg.WinStr(3))
                    End If
                    If TksClass_ChkEnabled(Cfg.WinStr(4)) = True Then
                        SQL = SQL & "[Class3Code]=?,"
                        Prm.Add(Cfg.WinStr(4))
                    End If
                    If Staff_ChkEnabled(Cfg.WinStr(5)) = True Then
                        SQL = SQL & "[StaffCode]=?,"
                        Prm.Add(Cfg.WinStr(5))
                        SQL = SQL & "[SectionCode]=?,"
                        Prm.Add(Staff_GetSection(Cfg.WinStr(5)))
                    End If
                    Select Case Val(Cfg.WinStr(6))
                        Case 1
                            SQL = SQL & "[DMResign]='1',"
                        Case 2
                            SQL = SQL & "[DMResign]='2',"
                    End Select
                    Select Case Val(Cfg.WinStr(7))
                        Case 1
                            SQL = SQL & "[Mail1Resign]='1',"
                        Case 2
                            SQL = SQL & "[Mail1Resign]='2',"
                    End Select
                    Select Case Val(Cfg.WinStr(8))
                        Case 1
                            SQL = SQL & "[Mail2Resign]='1',"
                        Case 2
                            SQL = SQL & "[Mail2Resign]='2',"
                    End Select
                    ' Example: WinStr(1)="2", WinStr(6)="1" and nothing else enabled gives UPDATE
                    ' [Tks] SET
                    ' [AveWorkTime]=?,[Sex]='2',[DMResign]='1',[EDITCL]=?,[EDITDateTime]=? WHERE
                    ' [Code]=?. The parameters are Code, Cfg.ClientNo, the current time as
                    ' yyyy/MM/dd HH:mm:ss, and Code2.
                    SQL = SQL & "[EDITCL]=?,[EDITDateTime]=? WHERE [Code]=?"
                    Prm.Add(Cfg.ClientNo)
                    Prm.Add(Now.ToString("yyyy/MM/dd HH:mm:ss"))
                    Prm.Add(Code2)
                    Com = Db.CreateCommand()
                    Tr = Db.BeginTransaction
                    Com.Transaction = Tr
                    Com.CommandText = SQL
                    For Each PrmValue As String In Prm
                        ' Appending an empty string turns a Nothing value into an empty string
                        ' before it is bound.
                        Com.Parameters.AddWithValue("?", PrmValue & "")
                    Next
                    Com.ExecuteNonQuery()
                    Tr.Commit()
                    '表示中のデータも変更
                Catch ex As Exception
                    ' A failed row is rolled back if a transaction was begun, then counted and
                    ' skipped with Continue For, so its displayed entry keeps the old values.
                    Try
                        If Tr IsNot Nothing Then Tr.Rollback()
                    Catch
                    End Try
                    ErrCnt = ErrCnt + 1
                    Continue For
                End Try
                ' Mirrors the written values into the first in-memory entry with this code, so
                ' DataView shows them without a reload. Sex is stored here as 男 or 女, while the
                ' table gets '1' or '2'.
                For j = 0 To DSize - 1
                    If D(j).Code = Code2 Then
                        With D(j)
                            Select Case Val(Cfg.WinStr(1))
                                Case 1
                                    .Sex = "男"
                                Case 2
                                    .Sex = "女"
                            End Select
                            If TksClass_ChkEnabled(Cfg.WinStr(2)) = True Then .Class1Code = Cfg.WinStr(2)
                            If TksClass_ChkEnabled(Cfg.WinStr(3)) = True Then .Class2Code = Cfg.WinStr(3)
                            If TksClass_ChkEnabled(Cfg.WinStr(4)) = True Then .Class3Code = Cfg.WinStr(4)
                            If Staff_ChkEnabled(Cfg.WinStr(5)) = True Then
                                .StaffCode = Cfg.WinStr(5)
                                .SectionCode = Staff_GetSection(.StaffCode)
                            End If
                            Select Case Val(Cfg.WinStr(6))
                                Case 1
                                    .DMResign = "1"
                                Case 2
                                    .DMResign = "2"
                            End Select
                            Select Case Val(Cfg.WinStr(7))
                                Case 1
                                    .Mail1Resign = "1"
                                Case 2
                                    .Mail1Resign = "2"
                            End Select
                            Select Case Val(Cfg.WinStr(8))
                                Case 1
                                    .Mail2Resign = "1"
                                Case 2
                                    .Mail2Resign = "2"
                            End Select
                        End With
                        Exit For
                    End If
                Next j
            End If
        Next I
        ' The list is redrawn once after all rows, and the closing message reports how many rows
        ' failed.
        Panel2.Visible = False
        '再表示
        Call DataView()
        If ErrCnt = 0 Then
            Call SX_Msgbox("変更しました", 4, APPNAME)
        Else
            Call SX_Msgbox(ErrCnt.ToString & "件の変更でエラーが発生しました", 8, APPNAME)
        End If
    End Sub

    ''' <summary>
    ''' Stores the window bounds and each column width in Cfg, but only in the Normal state, so a
    ''' maximized or minimized size never replaces the last normal size. Errors are swallowed,
    ''' breaking into the debugger when one is attached.
    ''' </summary>
    Private Sub MemSize()
        Dim i As Integer
        Try
            '画面サイズを記録
            If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
                Cfg.TksDMListWndTop = Me.Top
                Cfg.TksDMListWndLeft = Me.Left
                Cfg.TksDMListWndWidth = Me.Width
                Cfg.TksDMListWndHeight = Me.Height
                For i = 0 To ListView1.Columns.Count - 1
                    Cfg.TksDMListWndCLMSize(i) = ListView1.Columns(i).Width
                Next i
            End If
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Lays out the controls from the form size. The list fills the window less a 39 by 100 margin,
    ''' and the bottom row sits 73 pixels above the lower edge. Left-side buttons run rightward from
    ''' Button7 in 88-pixel steps, and right-side buttons are placed leftward from Button2. Nothing
    ''' moves while the form is minimized, and any layout error is ignored.
    ''' </summary>
    Private Sub Wnd_TksDMList_List_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Try
            If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
                ListView1.Width = Me.Width - 39
                ListView1.Height = Me.Height - 100
                Button7.Top = Me.Height - 73
                Button7.Left = 12
                Button15.Top = Me.Height - 73
                Button15.Left = Button7.Left + 88
                Button8.Top = Me.Height - 73
                Button8.Left = Button15.Left + 88
                Button11.Top = Me.Height - 73
                Button11.Left = Button15.Left + 176
                Button12.Top = Me.Height - 73
                Button12.Left = Button15.Left + 264
                Label3.Top = Me.Height - 71
                Label3.Left = Button15.Left + 354
                Button2.Top = Me.Height - 73
                ' For a form 800 wide: Button2.Left is 669, Button10 is 596, Button1 is 510,
                ' Button13 is 394, and ListView1 is 761 wide.
                Button2.Left = Me.Width - 131
                Button10.Top = Me.Height - 73
                Button10.Left = Button2.Left - 73
                Button1.Top = Me.Height - 73
                Button1.Left = Button2.Left - 159
                Button13.Top = Me.Height - 73
                Button13.Left = Button2.Left - 275
                ' Panel1 covers the whole form during load jobs, and its bar is centred
                ' vertically.
                Panel1.Top = 0
                Panel1.Left = 0
                Panel1.Width = Me.Width
                Panel1.Height = Me.Height
                ' With Option Strict Off, the Double produced by the division is converted to
                ' Integer implicitly.
                PB1.Location = New Point(13, Me.Height / 2 - 13)
                PB1.Width = Panel1.Width - 39
                Label1.Location = New Point(Panel1.Width / 2 - Label1.Width / 2, PB1.Top - Label1.Height * 2)
                Button9.Top = Panel1.Height - 81
                Button9.Left = Panel1.Width - 125
                ' Button3 to Button6 share a row 7 pixels from the top, spaced 40 pixels apart,
                ' leftward from Button6.
                Button6.Top = 7
                Button6.Left = Button2.Left + Button2.Width + Button6.Width - 77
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

    ''' <summary>
    ''' Loads every [Tks] row into D from index DSize onward. A row is kept only when
    ''' DataGetChkEnabled returns 0 and its Code is not already present. The COUNT(*) query sets the
    ''' bar range before reading.
    ''' </summary>
    Private Sub DataGet()
        Dim Com As System.Data.OleDb.OleDbCommand
        Dim Com1 As System.Data.OleDb.OleDbCommand
        Dim Re As System.Data.OleDb.OleDbDataReader
        Dim I As Integer
        Dim j As Integer
        Dim MaxI As Integer
        Dim AddFlg As Integer
        Dim UpGradeNum As Integer
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Try
            Com1 = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM [Tks]", Db)
            MaxI = CInt(CLng(Com1.ExecuteScalar()))
            ' With no rows the read is skipped, but the sort and redraw below still run.
            If MaxI > 0 Then
                UpGradeNum = 0
                PB1.Minimum = 0
                PB1.Maximum = MaxI - 1
                PB1.Value = UpGradeNum
                PB1.Visible = True
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()
                Com = Db.CreateCommand()
                Com.CommandText = "SELECT * FROM [Tks]"
                '読込み
                Re = Com.ExecuteReader()
                Do While Re.Read()
                    If UpGradeNum <= PB1.Maximum Then
                        PB1.Value = UpGradeNum
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    ' Each row is written into slot DSize first, and DSize advances only when the
                    ' row is kept, so a rejected or duplicate row is overwritten by the next one.
                    ' Example: codes A, B, A give DSize 2, with the second A left in slot 2 until
                    ' replaced.
                    D(DSize) = DataGetAdd(D(DSize), Re)
                    'エラーがなければリストに追加
                    If DataGetChkEnabled(D(DSize)) = 0 Then
                        'リストの中味が重複していないかのみチェック
                        AddFlg = 0
                        ' The duplicate check scans all kept entries for each row, so loading time
                        ' grows with the square of the row count.
                        For I = 0 To DSize - 1
                            If D(I).Code = D(DSize).Code Then
                                AddFlg = -1
                            End If
                        Next I
                        If AddFlg = 0 Then
                            DSize = DSize + 1
                        End If
                    End If
                    UpGradeNum = UpGradeNum + 1
                    ' BunsekiStop is checked after each row. DoEvents above lets clicks be handled
                    ' during the loop, which is how it can become nonzero.
                    If BunsekiStop <> 0 Then Exit Do
                Loop
                Re.Close()
            End If
        Catch ex As Exception
            ' On a failure the reader is closed and the error text shown. Rows kept so far remain
            ' and are still sorted and displayed.
            If Re IsNot Nothing Then Re.Close()
            Call SX_Msgbox("エラーが発生しました" & vbCr & VB.Err.Description, 8, APPNAME)
        End Try
        ' Sorting is needed only with two or more entries. DataSort receives the first and last
        ' index.
        If DSize > 1 Then
            Call DataSort(0, DSize - 1)
        End If
        Call DataView()
        Call SortChangeView()
        Panel1.Visible = False
        '強制更新
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Me.ListView1.Focus()
        Me.ActiveControl = Me.ListView1
        ' A stopped load still shows the partial list, then closes the window after the message.
        If BunsekiStop <> 0 Then
            'ユーザー操作によりデータを中止しました
            Call SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Re-filters the current entries in place. Each entry is passed through DataGetAddUD and
    ''' checked with DataGetChkEnabled, and only those returning 0 are kept, in their original
    ''' order.
    ''' </summary>
    Private Sub DataNarrowDown()
        Dim Code() As Integer
        ' Holds one check result per entry at the same index as D. ReDim 100000 gives indices 0 to
        ' 100000.
        ReDim Code(100000)
        Dim Com As System.Data.OleDb.OleDbCommand
        Dim Re As System.Data.OleDb.OleDbDataReader
        Dim I As Integer
        Dim j As Integer
        Dim MaxI As Integer
        Dim UpGradeNum As Integer
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Try
            If DSize > 0 Then
                UpGradeNum = 0
                PB1.Minimum = 0
                PB1.Maximum = (DSize * 2) - 1
                PB1.Value = UpGradeNum
                PB1.Visible = True
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()
                For I = 0 To DSize - 1
                    If UpGradeNum <= PB1.Maximum Then
                        PB1.Value = UpGradeNum
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    UpGradeNum = UpGradeNum + 1
                    ' The stop check comes before processing, so the entry at which a stop is seen
                    ' is left untouched.
                    If BunsekiStop <> 0 Then Exit For
                    D(I) = DataGetAddUD(D(I))
                    Code(I) = DataGetChkEnabled(D(I))
                Next I
                ' A stopped run removes no entries; only a full pass rebuilds the list. Entries
                ' are copied to TKSDMLISTDATA first so D can be refilled from that copy. Example:
                ' DSize 3 with results 0, 1, 0 keeps entries 0 and 2 and sets DSize to 2.
                If BunsekiStop = 0 Then
                    TKSDMLISTDATASize = 0
                    For I = 0 To DSize - 1
                        TKSDMLISTDATA(TKSDMLISTDATASize) = D(I)
                        TKSDMLISTDATASize = TKSDMLISTDATASize + 1
                    Next I
                    DSize = 0
                    For I = 0 To TKSDMLISTDATASize - 1
                        If Code(I) = 0 Then
                            D(DSize) = TKSDMLISTDATA(I)
                            DSize = DSize + 1
                        End If
                    Next I
                End If
            End If
        Catch ex As Exception
            Call SX_Msgbox("エラーが発生しました" & vbCr & VB.Err.Description, 8, APPNAME)

        End Try
        If DSize > 1 Then
            Call DataSort(0, DSize - 1)
        End If
        Call DataView()
        Call SortChangeView()
        Panel1.Visible = False
        '強制更新
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Me.ListView1.Focus()
        Me.ActiveControl = Me.ListView1
        If BunsekiStop <> 0 Then
            'ユーザー操作によりデータを中止しました
            Call SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes each current entry from the [Tks] row with the same Code, using one parameterised
    ''' query per entry. An entry with no matching row, or whose read fails, keeps its previous
    ''' values, and per-entry failures are not reported.
    ''' </summary>
    Private Sub DataInport()
        Dim Com As System.Data.OleDb.OleDbCommand
        Dim Re As System.Data.OleDb.OleDbDataReader
        Dim I As Integer
        Dim j As Integer
        Dim MaxI As Integer
        Dim UpGradeNum As Integer
        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Try
            If DSize > 0 Then
                UpGradeNum = 0
                PB1.Minimum = 0
                PB1.Maximum = (DSize * 2) - 1
                PB1.Value = UpGradeNum
                PB1.Visible = True
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()
                For I = 0 To DSize - 1
                    If UpGradeNum <= PB1.Maximum Then
                        PB1.Value = UpGradeNum
                        PB1.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    Try
                        Com = Db.CreateCommand()
                        Com.CommandText = "SELECT * FROM [Tks] WHERE [Code]=?"
                        Com.Parameters.AddWithValue("?", D(I).Code & "")
                        Re = Com.ExecuteReader()
                        If Re.Read() = True Then
                            D(I) = DataGetAdd(D(I), Re)
                        End If
                        Re.Close()
                    Catch ex As Exception
                        If Re IsNot Nothing Then Re.Close()

                    End Try
                    UpGradeNum = UpGradeNum + 1
                    ' Unlike DataNarrowDown, the stop check here comes after the entry has been
                    ' refreshed.
                    If BunsekiStop <> 0 Then Exit For
                Next I
            End If
        Catch ex As Exception
            Call SX_Msgbox("エラーが発生しました" & vbCr & VB.Err.Description, 8, APPNAME)

        End Try
        ' Finishes the same way as DataGet: sort, redraw, hide Panel1, focus the list, and close
        ' the window if stopped.
        If DSize > 1 Then
            Call DataSort(0, DSize - 1)
        End If
        Call DataView()
        Call SortChangeView()
        Panel1.Visible = False
        '強制更新
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Me.ListView1.Focus()
        Me.ActiveControl = Me.ListView1
        If BunsekiStop <> 0 Then
            'ユーザー操作によりデータを中止しました
            Call SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If
    End Sub


End Class
