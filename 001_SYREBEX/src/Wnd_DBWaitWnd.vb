''' <summary>
''' Shows a wait window that lists the entries of CLWCONT, each naming a file under Cfg.DataPath,
''' and removes those files once their wait time runs out. Load fills five label rows through DView
''' and shows a scrollbar when there are more than five entries. Timer1 fires once to stamp
''' StartTime and then hands over to the one-second Timer2. Each Timer2 tick deletes expired files,
''' clears their CLWCONT slots and closes the window once none are left. After ten seconds of
''' waiting the CMD button appears, and clicking it deletes every remaining file at once and closes
''' the window.
''' </summary>
Public Class Wnd_DBWaitWnd
    Dim StartTime As DateTime
    ''' <summary>
    ''' Index into CLWCONT of the entry shown in the first row, set by the scrollbar.
    ''' </summary>
    Dim Pt As Long

    '******************************************************************************
    '*
    '******************************************************************************
    Private Sub Wnd_DBWaitWnd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()

            Timer1.Interval = 10
            Timer1.Enabled = True
            Timer2.Interval = 1000
            Timer2.Enabled = False

            Pt = 0
            If CLWCONTSize > 5 Then
                VScroll1.Minimum = 0
                ' With LargeChange 5 the user can only scroll to Maximum minus 4, so the last page
                ' shows the final five entries; with 8 entries Maximum is 7 and Pt stops at 3,
                ' showing entries 3 to 7.
                VScroll1.Maximum = CLWCONTSize - 1
                VScroll1.SmallChange = 1
                VScroll1.LargeChange = 5
                VScroll1.Visible = True
            Else
                VScroll1.Visible = False
            End If
            Call DView()

            CMD.Visible = False
            Call WndButtonInitialize(Me, 0)
            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
        Catch ex As System.Exception
            Exit Sub
        End Try
    End Sub
    '******************************************************************************
    '*  画面表示
    '******************************************************************************
    Private Sub DView()
        Dim i As Integer
        Try
            ' Row i shows entry Pt + i - 1, and rows past the end are blanked, so with 3 entries
            ' and Pt 0 rows 4 and 5 stay empty.
            For i = 1 To 5
                If Pt + i - 1 < CLWCONTSize Then
                    NLbl(i).Text = CLWCONT(Pt + i - 1).CLNo
                    ' The name is converted to narrow characters before PrnLeftStr fits it to
                    ' width 11; the IP and time columns use widths 19 and 16.
                    CLbl(i).Text = PrnLeftStr(StrConv(CLWCONT(Pt + i - 1).CLName, vbNarrow), 11)
                    ILbl(i).Text = PrnLeftStr(CLWCONT(Pt + i - 1).CLIP, 19)
                    TLbl(i).Text = RightStr(CLWCONT(Pt + i - 1).CLTime, 16)
                Else
                    NLbl(i).Text = ""
                    CLbl(i).Text = ""
                    ILbl(i).Text = ""
                    TLbl(i).Text = ""
                End If
            Next
        Catch ex As System.Exception
            Exit Sub
        End Try
    End Sub
    '******************************************************************************
    '* 添え字に対応したコントロール名を返す(5対応)
    '******************************************************************************
    Private Function NLbl(ByVal index As Integer) As Label
        ' Looks the label up by its name, NLbl1 to NLbl5, and the other three accessors work the
        ' same way, so the form's labels must keep these names.
        Return CType(Me.Controls("NLbl" & index.ToString()), Label)
    End Function
    Private Function CLbl(ByVal index As Integer) As Label
        Return CType(Me.Controls("CLbl" & index.ToString()), Label)
    End Function
    Private Function ILbl(ByVal index As Integer) As Label
        Return CType(Me.Controls("ILbl" & index.ToString()), Label)
    End Function
    Private Function TLbl(ByVal index As Integer) As Label
        Return CType(Me.Controls("TLbl" & index.ToString()), Label)
    End Function
    '******************************************************************************
    '* 取消(強制処理)ボタンオン
    '******************************************************************************
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs only once; the 10 ms delay lets Load finish before StartTime is stamped, and every
        ' elapsed time in Timer2 is measured from that moment.
        Timer1.Enabled = False
        StartTime = DateTime.Now
        Timer2.Enabled = True
    End Sub
    '******************************************************************************
    '* 取消(強制処理)ボタンが点滅から押されたときの処理
    '******************************************************************************
    Private Sub CMD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD.Click
        Dim i As Integer

        Try
            ' DoEvents lets pending window messages run before the click is handled.
            System.Windows.Forms.Application.DoEvents()     '他は止まっている処理を出来る様にする
            If CMD.Visible Then
                ' Timer2 is stopped so that a tick cannot work on the list while this loop deletes
                ' from it. Unlike the tick, this loop removes every existing file no matter how
                ' long it has waited.
                Timer2.Enabled = False
                For i = 0 To CLWCONTSize - 1
                    If CLWCONT(i).CLFileName.Length > 0 Then
                        If Len(Dir(Cfg.DataPath & CLWCONT(i).CLFileName)) > 0 Then
                            Kill(Cfg.DataPath & CLWCONT(i).CLFileName)
                            CLWCONT(i).CLNo = ""
                            CLWCONT(i).CLName = ""
                            CLWCONT(i).CLIP = ""
                            CLWCONT(i).CLTime = ""
                            CLWCONT(i).CLFileName = ""
                        End If
                    End If
                Next
                Me.Close()
            End If
        Catch ex As System.Exception
            ' If a deletion fails, the periodic check restarts, but only when the button was in
            ' use.
            If CMD.Visible Then Timer2.Enabled = True
            Exit Sub
        End Try
    End Sub
    '******************************************************************************
    '*　待ち用タイマー1秒置き
    '******************************************************************************
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim i As Integer
        Dim j As Integer
        Dim TimeStart As Single
        Dim MaxWaitTime As Single
        Dim NowTime As DateTime

        Try
            ' Timer2 stays off while the files are checked, and is turned back on when locks
            ' remain or a check fails.
            Timer2.Enabled = False
            TimeStart = 1       '  1秒
            MaxWaitTime = 360   '1分(1秒に6人までをチェックするため)

            NowTime = System.DateTime.Now
            j = 0
            For i = 0 To CLWCONTSize - 1
                If CLWCONT(i).CLFileName.Length > 0 Then
                    If Len(Dir(Cfg.DataPath & CLWCONT(i).CLFileName)) > 0 Then
                        Dim MaxTime As Int64
                        ' The own terminal is found by comparing the numeric values of CLNo and
                        ' Cfg.ClientNo, and its limit is one second. Any other terminal gets 360
                        ' seconds plus a random part that is drawn again on each tick, so its
                        ' limit falls between 360 and 720 seconds.
                        If Val(CLWCONT(i).CLNo) = Val(Cfg.ClientNo) Then
                            MaxTime = CLng(TimeStart)              '排他しているのは自端末なら1秒で消す
                        Else
                            MaxTime = CLng(MaxWaitTime + (Rnd() * 360))  '排他している別端末は1分かけて消す
                        End If
                        ' StartTime comes before NowTime, so the difference is negative and Abs
                        ' gives the seconds waited. For example, a file from another terminal that
                        ' has waited 400 seconds against a drawn limit of 500 is counted in j and
                        ' kept.
                        If Math.Abs(Val(StartTime.Subtract(NowTime).TotalSeconds)) < MaxTime Then
                            j = j + 1
                        Else
                            Kill(Cfg.DataPath & CLWCONT(i).CLFileName)
                            CLWCONT(i).CLNo = ""
                            CLWCONT(i).CLName = ""
                            CLWCONT(i).CLIP = ""
                            CLWCONT(i).CLTime = ""
                            CLWCONT(i).CLFileName = ""
                        End If
                    Else
                        CLWCONT(i).CLNo = ""
                        CLWCONT(i).CLName = ""
                        CLWCONT(i).CLIP = ""
                        CLWCONT(i).CLTime = ""
                        CLWCONT(i).CLFileName = ""
                    End If
                End If
            Next
            ' j counts the files still within their limit, and when it is zero the window closes.
            If j > 0 Then
                If Math.Abs(Val(StartTime.Subtract(NowTime).TotalSeconds)) > 10 Then
                    '最低10秒は判定をかけないようにする
                    CMD.Visible = True                          '現在の取消(強制処理)ボタンを点滅
                    CMD.Focus()
                End If
                Timer2.Enabled = True
            Else
                Me.Close()
            End If

        Catch ex As System.Exception
            ' After a failure, the check runs again on the next tick.
            Timer2.Enabled = True
            Exit Sub
        End Try
    End Sub
    '******************************************************************************
    '*　スクロールバーのスクロール
    '******************************************************************************
    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        Try
            VScroll1.Enabled = False
            ' The rows are redrawn from the new top index, and the bar stays disabled during the
            ' redraw.
            Pt = e.NewValue
            DView()
            VScroll1.Enabled = True

        Catch ex As System.Exception
            Exit Sub
        End Try
    End Sub

End Class
