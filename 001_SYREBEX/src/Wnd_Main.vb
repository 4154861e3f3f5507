' Main menu window that routes function keys and buttons to the feature windows, gating some of
' them by Cfg.ClientEditon and Cfg.ClientAllFunctionEnabled. FunctionMenu is the single
' dispatcher: key handlers and button clicks all call it with an index. Modal selection dialogs
' leave their choice in Cfg.WinStr(4) (and a search value in Cfg.WinStr(1)), and FunctionMenu
' reads it back to pick the next window. Load restores the window, labels the buttons by edition
' and starts three timers: a clock, a 100 ms poll for mail sending and CTI records, and a one-shot
' device check. CTI records also arrive as a stream of registered window messages in WndProc, and
' each CTI route ends in CTI_WriteStr with a timestamp and sets Cfg.CTIWndReDraw to 1.
Imports System.IO
Imports System.Text
Public Class Wnd_Main

    ''' <summary>
    ''' Counts Timer2 ticks while mail sending is active and is reset to zero after each
    ''' SendMailDataExe call, so it measures time since the last send.
    ''' </summary>
    Private MailCount As Integer

    ''' <summary>
    ''' Notice windows are created once with the form. FunctionButtonColorSet shows them, and the
    ''' exit path in FunctionMenu closes all three directly.
    ''' </summary>
    Private info3wnd As New Wnd_Main_MITEBEXInfo03
    Private info6wnd As New Wnd_Main_MITEBEXInfo06
    Private info3PJwnd As New wnd_Main_MITEBEXInfoPJ01

#Region "CTI受信メッセージ登録"
    ''' <summary>
    ''' RegisterWindowMessage returns the same number in every process that registers the same
    ''' string, so a sender registering the identical name reaches WndProc with this ID.
    ''' </summary>
    Private ReceiveID As Integer = CInt(RegisterWindowMessage("_SM5_CTI_SEND"))   'プロセス間通信ID
    ''' <summary>
    ''' Receive buffer of 10001 bytes, filled one byte per message by WndProc. bCount is the next
    ''' write index and is reset only by the header message.
    ''' </summary>
    Private b(10000) As Byte
    Private bCount As Integer
#End Region
    ''--------------------------------------------------------------------------------
    '''<summary>ファンクションメニュー</summary>
    ''--------------------------------------------------------------------------------
    Private Sub FunctionMenu(ByVal Index As Short)

        ' Indices 0 to 30 are cleared before each report condition dialog and then passed to it.
        Dim strBaseDate(30) As String       '日付用
        ' 0 opens the selection dialog. 1 opens the sales window directly for F2, or refuses the
        ' feature with a message for F5 and F7. -1 (F4, edition 0) does nothing at all.
        Dim MenuCount As Integer            '
        ' 0 lets the exit proceed. It is set to -1 while mail is being sent and returns to 0 only
        ' if the user confirms.
        Dim PassWordCheck As Integer        '社員ごとのパスワードチェック用
        ' 1 shows the time-limit notice before the POS window opens. It is only set when
        ' Cfg.ClientAllFunctionEnabled is 0 and the edition is 0, 1 or 2; otherwise it stays 0.
        Dim miniPOS As Integer

        '全モニタに検索項目を受け渡す
        Cfg.WinStr(0) = (Me.Top + 10).ToString
        ' Positions are stored as strings in the shared Cfg.WinStr slots for the windows opened
        ' below. Slot 1 is also the slot read as the search value after Wnd_TksSearch.
        Cfg.WinStr(1) = (Me.Left + 100).ToString

        ' Any exception thrown inside a chosen action ends the method without a message to the
        ' user.
        Try
            'メニューの選択
            Select Case Index
                Case 1                          'F1:顧客マスタ（カルテ）

                    ' Yes opens the customer window with everything and No runs a search first.
                    ' Any other result, such as a cancel, does nothing.
                    Dim Wnd_TksOpenSel As New Wnd_TksOpenSel
                    Select Case Wnd_TksOpenSel.ShowDialog(Me, Me.Left - 150, Me.Top + 20)
                        Case DialogResult.Yes       '全てを開く
                            ProductMode_Wnd_Tks_Show(0, "", "", "", "")
                        Case DialogResult.No        '検索
                            Dim Wnd_TksSearch As New Wnd_TksSearch
                            If Wnd_TksSearch.ShowDialog(Me, 0, "", "") = DialogResult.OK Then
                                ' Passes mode 1 with whatever Cfg.WinStr(1) holds once the search
                                ' dialog has closed. That is the same slot loaded with a left
                                ' coordinate at the top of this method.
                                ProductMode_Wnd_Tks_Show(1, Cfg.WinStr(1), "", "", "")
                            End If

                        Case Else
                    End Select

                Case 2                          'F2:売上入力
                    ' With Cfg.ClientAllFunctionEnabled at 0, every edition gets the selection
                    ' dialog. Otherwise editions 0 to 2 skip it and open the sales window in mode
                    ' 0, while edition 3 gets the dialog without the time-limit notice.
                    If Cfg.ClientAllFunctionEnabled = 0 Then
                        MenuCount = 0
                        Select Case Cfg.ClientEditon
                            Case 0
                                miniPOS = 1       'miniPOS表示及び動作OK
                            Case 1
                                miniPOS = 1           '同上
                            Case 2
                                miniPOS = 1           '同上
                            Case 3
                                miniPOS = 0           '初めからPOSの製品はnullのため何もしない
                        End Select
                    Else
                        Select Case Cfg.ClientEditon
                            Case 0
                                MenuCount = 1
                            Case 1
                                MenuCount = 1
                            Case 2
                                MenuCount = 1
                            Case 3
                                MenuCount = 0
                                miniPOS = 0
                        End Select
                    End If

                    If MenuCount = 0 Then
                        Dim Wnd_UriOpenSel As New Wnd_UriOpenSel

                        Select Case Wnd_UriOpenSel.ShowDialog(Me, Me.Left - 150, Me.Top + 35)
                            Case DialogResult.Yes       '全てを開く
                                ProductMode_Wnd_Uri_Show(0, "", "")

                            Case DialogResult.No        '通常
                                If miniPOS = 1 Then
                                    Dim tmpstr As String
                                    tmpstr = "miniＰＯＳ機能は " & GetDateInterval(Cfg.ClientFirstDate) & "までご利用いただけます"
                                    Call SX_Msgbox(tmpstr, 4, APPNAME)
                                End If
                                Dim ret As Integer
                                ret = 0
                                Try
                                    Dim frm As System.Windows.Forms.Form
                                    ' Scans the open forms by Name so that pressing F2 again
                                    ' brings an existing POS window forward instead of showing
                                    ' another. ret becomes -1 when one is found.
                                    For Each frm In System.Windows.Forms.Application.OpenForms
                                        If frm.Name = "Wnd_POS" Then
                                            frm.Activate()
                                            ret = -1
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                If ret = 0 Then
                                    ' Wnd_POS is shown through its default instance rather than a
                                    ' new object, which is what lets the name check above find and
                                    ' reuse it on the next call.
                                    Wnd_POS.Show()
                                End If

                            Case Else
                        End Select
                    Else
                        ' Editions 0 to 2 with Cfg.ClientAllFunctionEnabled non-zero land here.
                        ' They open the sales window in mode 0 with no selection dialog and no POS
                        ' window.
                        ProductMode_Wnd_Uri_Show(0, "", "")
                    End If

                Case 3                          'F3:売上モニタ
                    Dim Wnd_Monitor1OutputSel As New Wnd_Monitor1OutputSel
                    ' Wnd_Monitor1OutputSel leaves the chosen report number in Cfg.WinStr(4). Val
                    ' turns it into 1 to 7, and any other value falls through without opening a
                    ' window.
                    If Wnd_Monitor1OutputSel.ShowDialog(Me, Me.Top, Me.Left) = DialogResult.OK Then
                        Dim i As Integer
                        For i = 0 To 30                 '0-30
                            strBaseDate(i) = ""
                        Next i

                        Select Case Val(Cfg.WinStr(4))
                            Case 1                          '１日モニタ
                                Dim Wnd_UriMonitorDay As New Wnd_UriMonitorDay
                                ' Each report below follows the same pattern. A modal condition
                                ' dialog is given strBaseDate, and only an OK result opens the
                                ' matching modeless list window.
                                If Wnd_UriMonitorDay.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                    Dim Wnd_UriMonitor_List As New Wnd_UriMonitor_List
                                    Wnd_UriMonitor_List.Show()
                                End If
                            Case 2                          '月間モニタ
                                Dim Wnd_UriMonitorMonth As New Wnd_UriMonitorMonth
                                If Wnd_UriMonitorMonth.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                    Dim Wnd_UriMonitor_List As New Wnd_UriMonitor_List
                                    Wnd_UriMonitor_List.Show()
                                End If
                            Case 3                          '昨年比較
                                Dim Wnd_UriMonitor As New Wnd_UriMonitor
                                If Wnd_UriMonitor.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                    Dim Wnd_UriMonitor_List As New Wnd_UriMonitor_List
                                    Wnd_UriMonitor_List.Show()
                                End If
                            Case 4                          '部門集計
                                Dim Wnd_UriMonitorFlag As New Wnd_UriMonitorFlag
                                If Wnd_UriMonitorFlag.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                    Dim Wnd_UriMonitor_List As New Wnd_UriMonitor_List
                                    Wnd_UriMonitor_List.Show()
                                End If
                            Case 5                          '商品集計
                                Dim Wnd_UriMonitorClass As New Wnd_UriMonitorClass
                                If Wnd_UriMonitorClass.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                    Dim Wnd_UriMonitor_List As New Wnd_UriMonitor_List
                                    Wnd_UriMonitor_List.Show()
                                End If
                            Case 6                          '曜日集計
                                Dim Wnd_UriMonitorWeekDay As New Wnd_UriMonitorWeekDay
                                If Wnd_UriMonitorWeekDay.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                    Dim Wnd_UriMonitor_List As New Wnd_UriMonitor_List
                                    Wnd_UriMonitor_List.Show()
                                End If
                            Case 7                          '顧客ポイント
                                Dim Wnd_TksPointList As New Wnd_TksPointList
                                If Wnd_TksPointList.ShowDialog(Me) = DialogResult.OK Then
                                    Dim Wnd_TksPointList_List As New Wnd_TksPointList_List
                                    Wnd_TksPointList_List.Show()
                                End If
                            Case Else
                        End Select
                    End If

                Case 4                          'F4:顧客リスト/DM
                    ' When Cfg.ClientAllFunctionEnabled is non-zero, edition 0 gets -1. That skips
                    ' the DM dialog without any message, unlike F5 and F7, which refuse with one.
                    If Cfg.ClientAllFunctionEnabled = 0 Then
                        MenuCount = 0
                    Else
                        Select Case Cfg.ClientEditon
                            Case 0
                                MenuCount = -1
                            Case 1
                                MenuCount = 0
                            Case 2
                                MenuCount = 0
                            Case 3
                                MenuCount = 0
                        End Select
                    End If

                    If MenuCount = 0 Then
                        Dim Wnd_TksDMList As New Wnd_TksDMList
                        If Wnd_TksDMList.ShowDialog(Me, 0) = DialogResult.OK Then
                            Dim Wnd_TksDMList_List As New Wnd_TksDMList_List
                            Wnd_TksDMList_List.Show(0)
                        End If
                    End If
                Case 5                          'F5:来店予想/失客/新規リスト
                    ' When Cfg.ClientAllFunctionEnabled is non-zero, only edition 0 is refused
                    ' here. Editions 1 to 3 reach the selection dialog.
                    If Cfg.ClientAllFunctionEnabled = 0 Then
                        MenuCount = 0
                    Else
                        Select Case Cfg.ClientEditon
                            Case 0
                                MenuCount = 1
                            Case 1
                                MenuCount = 0
                            Case 2
                                MenuCount = 0
                            Case 3
                                MenuCount = 0
                        End Select
                    End If

                    If MenuCount = 0 Then
                        Dim Wnd_Monitor2OutputSel As New Wnd_Monitor2OutputSel
                        If Wnd_Monitor2OutputSel.ShowDialog(Me, Me.Top, Me.Left) = DialogResult.OK Then
                            Dim i As Integer
                            For i = 0 To 30                 '0-30
                                strBaseDate(i) = ""
                            Next i

                            ' Values 1 to 6 pick a customer list. There is no Case Else, so any
                            ' other value opens nothing.
                            Select Case Val(Cfg.WinStr(4))

                                Case 1                          '来店予想
                                    Dim Wnd_Monitor2_Next As New Wnd_Monitor2_Next
                                    If Wnd_Monitor2_Next.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor2_Next_List As New Wnd_Monitor2_Next_List
                                        Wnd_Monitor2_Next_List.Show()
                                    End If

                                Case 2                          '失客リスト
                                    Dim Wnd_Monitor2_Lost As New Wnd_Monitor2_Lost
                                    If Wnd_Monitor2_Lost.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor2_Lost_List As New Wnd_Monitor2_Lost_List
                                        Wnd_Monitor2_Lost_List.Show()
                                    End If

                                Case 3                          '新規リスト
                                    Dim Wnd_Monitor2_New As New Wnd_Monitor2_New
                                    If Wnd_Monitor2_New.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor2_New_List As New Wnd_Monitor2_New_List
                                        Wnd_Monitor2_New_List.Show()
                                    End If

                                Case 4                          'リピートリスト
                                    Dim Wnd_Monitor2_Repeat As New Wnd_Monitor2_Repeat
                                    If Wnd_Monitor2_Repeat.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor2_Repeat_List As New Wnd_Monitor2_Repeat_List
                                        Wnd_Monitor2_Repeat_List.Show()
                                    End If

                                Case 5
                                    Dim Wnd_Monitor2_RepeatStaff As New Wnd_Monitor2_RepeatStaff
                                    If Wnd_Monitor2_RepeatStaff.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor2_RepeatStaff_List As New Wnd_Monitor2_RepeatStaff_List
                                        Wnd_Monitor2_RepeatStaff_List.Show()
                                    End If
                                Case 6                          '失客月別リスト
                                    Dim Wnd_Monitor2_LostMonth As New Wnd_Monitor2_LostMonth
                                    If Wnd_Monitor2_LostMonth.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor2_LostMonth_List As New Wnd_Monitor2_LostMonth_List
                                        Wnd_Monitor2_LostMonth_List.Show()
                                    End If

                            End Select
                        End If
                    Else
                        SX_Msgbox("このバージョンではご利用いただけません", 8, APPNAME)
                    End If

                Case 6                          'F6:予約
                    Dim Wnd_Reserve As New Wnd_Reserve
                    ' F6 has no edition gate, and every call creates a new reservation window.
                    Wnd_Reserve.Show()

                Case 7                          'F7:分析帳票
                    ' When Cfg.ClientAllFunctionEnabled is non-zero, editions 0 and 1 are refused
                    ' with the message below, and editions 2 and 3 reach the report dialog.
                    If Cfg.ClientAllFunctionEnabled = 0 Then
                        MenuCount = 0
                    Else
                        Select Case Cfg.ClientEditon
                            Case 0
                                MenuCount = 1
                            Case 1
                                MenuCount = 1
                            Case 2
                                MenuCount = 0
                            Case 3
                                MenuCount = 0
                        End Select

                    End If

                    If MenuCount = 0 Then
                        Dim Wnd_Monitor3OutputSel As New Wnd_Monitor3OutputSel
                        If Wnd_Monitor3OutputSel.ShowDialog(Me, Me.Top, Me.Left) = DialogResult.OK Then
                            Dim i As Integer
                            For i = 0 To 30                 '0-30
                                strBaseDate(i) = ""
                            Next i

                            Select Case Val(Cfg.WinStr(4))
                                Case 1                          '施術帳票
                                    Dim Wnd_Monitor3_Tks As New Wnd_Monitor3_Tks
                                    If Wnd_Monitor3_Tks.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor3_Tks_List As New Wnd_Monitor3_Tks_List
                                        Wnd_Monitor3_Tks_List.Show()
                                    End If
                                Case 2                          '商品集計
                                    Dim Wnd_Monitor3_Item As New Wnd_Monitor3_Item
                                    If Wnd_Monitor3_Item.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor3_Item_List As New Wnd_Monitor3_Item_List
                                        Wnd_Monitor3_Item_List.Show()
                                    End If
                                Case 3                          '６種集計
                                    Dim Wnd_Monitor3_ItemClass As New Wnd_Monitor3_ItemClass
                                    If Wnd_Monitor3_ItemClass.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor3_ItemClass_List As New Wnd_Monitor3_ItemClass_List
                                        Wnd_Monitor3_ItemClass_List.Show()
                                    End If
                                Case 4                          '担当者別
                                    Dim Wnd_Monitor3_Staff As New Wnd_Monitor3_Staff
                                    If Wnd_Monitor3_Staff.ShowDialog(Me, 0, strBaseDate) = DialogResult.OK Then
                                        Dim Wnd_Monitor3_Staff_List As New Wnd_Monitor3_Staff_List
                                        Wnd_Monitor3_Staff_List.Show()
                                    End If
                                Case Else
                            End Select
                        End If
                    Else
                        SX_Msgbox("このバージョンではご利用いただけません", 8, APPNAME)
                    End If

                Case 8                          'F8:設定
                    Dim Wnd_MainSub As New Wnd_MainSub
                    ' Wnd_MainSub is modal and leaves its choice in Cfg.WinStr(4). Values 1 to 11
                    ' open master windows, 15 runs the update, and other values do nothing.
                    If Wnd_MainSub.ShowDialog() = DialogResult.OK Then
                        Select Case Val(Cfg.WinStr(4))
                            Case 1                          '担当者
                                Dim Wnd_Staff As New Wnd_Staff
                                Wnd_Staff.Show(0, "")
                            Case 2                          '顧客
                                ' Same open-all or search flow as F1, reached from the settings
                                ' menu.
                                Dim Wnd_TksOpenSel As New Wnd_TksOpenSel
                                Select Case Wnd_TksOpenSel.ShowDialog(Me, Me.Left - 150, Me.Top + 20)
                                    Case DialogResult.Yes       '全てを開く
                                        ProductMode_Wnd_Tks_Show(0, "", "", "", "")
                                    Case DialogResult.No        '検索
                                        Dim Wnd_TksSearch As New Wnd_TksSearch
                                        If Wnd_TksSearch.ShowDialog(Me, 0, "", "") = DialogResult.OK Then
                                            ProductMode_Wnd_Tks_Show(1, Cfg.WinStr(1), "", "", "")
                                        End If
                                    Case Else
                                End Select
                            Case 3                          '商品
                                Dim Wnd_Item As New Wnd_Item
                                Wnd_Item.Show(0, "")
                            Case 4                          '部門
                                Dim Wnd_ItemClass1 As New Wnd_ItemClass1
                                Wnd_ItemClass1.Show(0, "")
                            Case 5                          '商品分類
                                Dim Wnd_ItemClass2 As New Wnd_ItemClass2
                                Wnd_ItemClass2.Show(0, "")
                            Case 6                          '理由
                                Dim Wnd_TksMotive As New Wnd_TksMotive
                                Wnd_TksMotive.Show(0, "")
                            Case 7                          '単位
                                Dim Wnd_ItemUnit As New Wnd_ItemUnit
                                Wnd_ItemUnit.Show(0, "")
                            Case 8                          '敬称
                                Dim Wnd_TksKeisyo As New Wnd_TksKeisyo
                                Wnd_TksKeisyo.Show(0, "")
                            Case 9                          '顧客分類
                                Dim Wnd_TksClass As New Wnd_TksClass
                                Wnd_TksClass.Show(0, "")
                            Case 10                          '売上分類
                                Dim Wnd_UriClass As New Wnd_UriClass
                                Wnd_UriClass.Show(0, "")
                            Case 11                          '部門
                                Dim Wnd_Section As New Wnd_Section
                                Wnd_Section.Show(0, "")
                            Case 15
                                Call AutoUpDate()
                        End Select
                    End If

                Case 9                          'F9：終了
                    PassWordCheck = 0
                    ' While Cfg.SendMailNow is 1 the user must confirm. Only a return of 64 from
                    ' SX_Msgbox lets the exit go ahead.
                    If Cfg.SendMailNow = 1 Then          '現在送信中
                        PassWordCheck = -1
                        If SX_Msgbox("現在メールの送信中です。終了しますか？" & vbCr & _
                                     "(終了すると送信が中断されます。次回起動時に続きから送信します)", _
                                      33, APPNAME) = 64 Then
                            PassWordCheck = 0
                        End If
                    End If

                    If PassWordCheck = 0 Then
                        Try
                            Dim frm As System.Windows.Forms.Form
                            ' ToArray takes a snapshot because closing a form removes it from
                            ' OpenForms, which would break enumeration of the live collection.
                            ' Comparing handles keeps the main form open until the end.
                            For Each frm In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
                                If frm.Handle <> Me.Handle Then
                                    frm.Close()
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' The three notice windows are fields of this form and may never have been
                        ' shown, so they are closed here directly rather than relying on the
                        ' OpenForms loop.
                        info3wnd.Close()
                        info6wnd.Close()
                        info3PJwnd.Close()
                        ' Closing the main form raises FormClosing, which saves the window
                        ' position and may offer a backup before the program ends.
                        Me.Close()
                    End If
                Case 10                         'マニュアル
                    ' Process.Start passes the target to the shell, which opens it with its
                    ' default handler.
                    Process.Start(INDEXMANUALPAGE)

                Case 11                            'バージョンアップ
                    ' Edition 3 opens nothing, which matches Button11 being hidden for that
                    ' edition. Editions 0, 1 and 2 each open their own target.
                    Select Case Cfg.ClientEditon
                        Case 3

                        Case 0

                            Process.Start(PAYURL)

                        Case 1

                            Process.Start(INDEXVERSIONUPPAGE1)

                        Case 2

                            Process.Start(INDEXVERSIONUPPAGE2)

                        Case Else

                    End Select
                    Exit Sub
            End Select
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Wnd_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim intMsgRet As Integer

        ' Only a normal window state is saved, because Top and Left of a minimised or maximised
        ' window do not give the restore position.
        If Me.WindowState = FormWindowState.Normal Then
            Cfg.MainWndTop = Me.Top
            Cfg.MainWndLeft = Me.Left
        End If

        ' Cfg.BackUpFlag 2 turns the prompt off and any other value asks. A return of 64 opens the
        ' modal backup window before closing continues.
        If Cfg.BackUpFlag <> 2 Then             'しない
            Try
                intMsgRet = SX_Msgbox("データのバックアップを行いますか？", 5, APPNAME)
                If intMsgRet = 64 Then
                    Dim Wnd_BackUp1 As New Wnd_BackUp1
                    Wnd_BackUp1.ShowDialog()
                End If
            Catch ex As Exception


            End Try

        End If

    End Sub

    ''' <summary>
    ''' F1 to F8 map one to one to FunctionMenu indices 1 to 8, and Escape exits like F9. Up, Down,
    ''' Return, PageUp and PageDown are listed but do nothing.
    ''' </summary>
    Private Sub Wnd_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim PassWordCheck As Integer

        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(9)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Return
            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F1
                FunctionMenu(1)
            Case Keys.F2
                FunctionMenu(2)
            Case Keys.F3
                FunctionMenu(3)
            Case Keys.F4
                FunctionMenu(4)
            Case Keys.F5
                FunctionMenu(5)
            Case Keys.F6
                FunctionMenu(6)
            Case Keys.F7
                FunctionMenu(7)
            Case Keys.F8
                FunctionMenu(8)
            Case Keys.F9
                ' Ctrl+Shift+F9 re-centres the window instead of exiting. Plain F9, or F9 with
                ' only one of those modifiers, goes to the exit path.
                If ((e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control) Then
                    WindowSetCenter(Me)       'ウィンドウ位置を真ん中にする
                Else
                    FunctionMenu(9)
                End If

        End Select
    End Sub
    '---------------------------------------------------------------------------
    '   機能:   メイン画面のキープレスを押さなかったことと同じようにする
    '           Enter、ESCの無効化
    '---------------------------------------------------------------------------
    Private Sub Wnd_Main_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marking Enter and Escape as handled stops them from producing a character. KeyDown has
        ' already run, so Escape still reaches FunctionMenu(9).
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If

        '[ESC]の無効化
        If e.KeyChar = ChrW(System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Position is restored from Cfg before WindowChkCenter checks it, so a saved position whose
    ''' centre lies off screen gets moved back.
    ''' </summary>
    Private Sub Wnd_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor             '砂時計＝＞マウス矢印へ

            Me.Top = Cfg.MainWndTop
            Me.Left = Cfg.MainWndLeft
            WindowChkCenter(Me, 0)      'ウィンドウの中心が画面内にあるか調査し、なければ中心に移動する

            SetWndTabs(Me)

            Me.Cursor = System.Windows.Forms.Cursors.Default     'マウス矢印

            ' KeyPreview lets the form's KeyDown see function keys even while a button has focus.
            ' Without it, the F-key shortcuts would only work with no focused control.
            Me.KeyPreview = True

            'アイコン登録
            Me.Icon = ProductMode_SetIcon()             'アイコン設定
            'タイトル設定
            Me.Text = APPNAME                           'タイトル名
            Me.PictureBox1.Image = ProductMode_SetMenuImg()
            Me.Label2.Text = "Ver6.041"        '文字列

            '背景Label1 label1をpitureboxの子要素にしたら背景の上に表示された
            PictureBox1.Controls.Add(Me.Label1)
            ' Label4 is re-parented the same way. Its alpha background, set in
            ' FunctionButtonColorSet, then lets the menu image show through it.
            PictureBox1.Controls.Add(Me.Label4)

            Me.Label1.ForeColor = ProductMode_SetMenuImgColor1()
            Me.Label2.BackColor = ProductMode_SetMenuImgColor2()

            Cfg.YesNo = -1      '初期値はYES->全ウィンドウを開く
            FunctionButtonColorSet()
            WndButtonInitialize(Me, 0)      'メニューキー

            ' Timer1 refreshes the clock every second. Timer2 polls mail and CTI input every 100
            ' ms and re-arms itself. Timer3 fires once, 100 ms after start, for the device check.
            Me.Timer1.Interval = 1000
            Me.Timer1.Enabled = True
            Me.Timer2.Interval = 100
            Me.Timer2.Enabled = True
            Me.Timer3.Interval = 100
            Me.Timer3.Enabled = True

            ' BeginInvoke posts the Show to the message queue, so the CTI window opens only after
            ' Load has returned.
            If CTI_ChkProcess() Then
                BeginInvoke(New MethodInvoker(AddressOf Wnd_CTI.Show))      'Mono は ShowDialog の前に開いた画面を使えなくするので、表示してから開く
            ElseIf Val(_getini("SOFTWARE\MITEBEX\CTI", "ONOFF")) = 1 Then
                If LenDir(Application.StartupPath & "\NJCCTI.exe") Then
                    Process.Start(Application.StartupPath & "\NJCCTI.exe")
                End If
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default     'マウス矢印
        Catch ex As Exception

        End Try
    End Sub

    '≪汎用関数≫
    '--------------------------------------------------------------------------------
    '機能：ファンクションボタンの色を設定する
    '
    '返送値：なし
    '
    '備考：
    '--------------------------------------------------------------------------------
    Private Sub FunctionButtonColorSet()
        'ボタンのテキストを設定
        Me.Button1.Text = " F1:顧客マスタ(カルテ)"
        Me.Button2.Text = " F2:売上入力"
        Me.Button3.Text = " F3:売上モニタ(日計・月計)"
        Me.Button4.Text = " F4:顧客リスト/ＤＭ"
        Me.Button5.Text = " F5:来店予想/失客/新規リスト"
        Me.Button6.Text = " F6:予約"
        Me.Button7.Text = " F7:各種分析帳票"
        Me.Button8.Text = " F8:各種設定"

        '客数値の背景色
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(180, 255, 255, 255)
        '客数値の設定
        Me.Label4.Text = GetDateInterval(Cfg.ClientFirstDate) & " まで全機能がお使いいただけます。"
        ' Label4 starts hidden and is made visible only for editions 0 to 2 when
        ' Cfg.ClientAllFunctionEnabled is 0. In the other branch it is never shown.
        Me.Label4.Visible = False

        ' With Cfg.ClientAllFunctionEnabled at 0, every function button is black for all editions.
        ' With a non-zero value, edition 0 greys F4, F5 and F7 in silver, the three functions
        ' FunctionMenu blocks for that edition.
        If Cfg.ClientAllFunctionEnabled = 0 Then
            Select Case Cfg.ClientEditon
                Case 0
                    'ラベルのテキスト
                    Me.Label1.Text = "- FREE -"
                    '客数値の可視化
                    Me.Label4.Visible = True
                    Me.Label4.BackColor = System.Drawing.Color.FromArgb(220, 255, 255, 255)
                    'バージョンアップのボタンの可視化
                    Me.Button11.Text = "  ご購入"
                    ' Button11 routes to FunctionMenu(11), which opens a different target for each
                    ' of editions 0, 1 and 2.
                    Me.Button11.Visible = True
                    'お知らせの表示・非表示（PJであったら非表示のまま、それ以外の場合は、表示・非表示によって表示する）
                    If Cfg.ClientProductMode = 4 Then
                        If Cfg.MITEBEXInformation6 = 0 Then
                            ' BeginInvoke delays the notice until the message loop runs after
                            ' Load, so the window opens owned by the main form.
                            BeginInvoke(New MethodInvoker(Sub() info6wnd.Show(Me)))
                        End If
                    ElseIf Cfg.ClientProductMode = 3 Then
                        ' ProductMode 3 shows its notice window whenever this branch runs, with no
                        ' flag check.
                        BeginInvoke(New MethodInvoker(Sub() info3PJwnd.Show(Me)))
                    End If

                Case 1
                    'ラベルのテキスト
                    Me.Label1.Text = "- LIGHT -"
                    '客数値の可視化
                    Me.Label4.Visible = True
                    Me.Label4.BackColor = System.Drawing.Color.FromArgb(220, 255, 255, 255)
                    'バージョンアップのボタンの可視化
                    Me.Button11.Text = "  バージョンアップ"
                    Me.Button11.Visible = True

                Case 2
                    'ラベルのテキスト
                    Me.Label1.Text = "- STANDARD -"
                    '客数値の可視化
                    Me.Label4.Visible = True
                    Me.Label4.BackColor = System.Drawing.Color.FromArgb(220, 255, 255, 255)
                    'バージョンアップのボタンの可視化
                    Me.Button11.Text = "  バージョンアップ"
                    Me.Button11.Visible = True

                ' Edition 3 hides Button11, and Label4 stays hidden because this case never makes
                ' it visible.
                Case 3
                    'ラベルのテキスト
                    Me.Label1.Text = "- PROFESSIONAL -"
                    'バージョンアップのボタンの可視化
                    Me.Button11.Visible = False

            End Select
            'ボタンのテスト色
            Me.Button1.ForeColor = System.Drawing.Color.Black
            Me.Button2.ForeColor = System.Drawing.Color.Black
            Me.Button3.ForeColor = System.Drawing.Color.Black
            Me.Button4.ForeColor = System.Drawing.Color.Black
            Me.Button5.ForeColor = System.Drawing.Color.Black
            Me.Button6.ForeColor = System.Drawing.Color.Black
            Me.Button7.ForeColor = System.Drawing.Color.Black
            Me.Button8.ForeColor = System.Drawing.Color.Black
        Else
            Select Case Cfg.ClientEditon
                Case 0              'ＦＲＥＥ
                    '製品のテキスト
                    Me.Label1.Text = "- FREE -"
                    '製品の文字の色
                    Me.Button1.ForeColor = System.Drawing.Color.Black
                    Me.Button2.ForeColor = System.Drawing.Color.Black
                    Me.Button3.ForeColor = System.Drawing.Color.Black
                    ' Silver marks F4, F5 and F7 for edition 0; the buttons stay enabled, and
                    ' FunctionMenu does the actual refusal.
                    Me.Button4.ForeColor = System.Drawing.Color.Silver
                    Me.Button5.ForeColor = System.Drawing.Color.Silver
                    Me.Button6.ForeColor = System.Drawing.Color.Black
                    Me.Button7.ForeColor = System.Drawing.Color.Silver
                    Me.Button8.ForeColor = System.Drawing.Color.Black

                    'バージョンアップボタン
                    Me.Button11.Text = "  ご購入"
                    Me.Button11.Visible = True

                    'お知らせの表示・非表示（PJであったら非表示のまま、それ以外の場合は、表示・非表示によって表示する）
                    If Cfg.ClientProductMode = 4 Then
                        ' With the gate on, ProductMode 4 shows info6 or else info3. With the gate
                        ' off, info3 is never shown and a non-zero MITEBEXInformation6 shows
                        ' nothing.
                        If Cfg.MITEBEXInformation6 = 0 Then
                            BeginInvoke(New MethodInvoker(Sub() info6wnd.Show(Me)))
                        Else
                            BeginInvoke(New MethodInvoker(Sub() info3wnd.Show(Me)))
                        End If
                    ElseIf Cfg.ClientProductMode = 3 Then
                        BeginInvoke(New MethodInvoker(Sub() info3PJwnd.Show(Me)))
                    End If

                Case 1              'ＬＩＧＨＴ
                    '製品のテキスト
                    Me.Label1.Text = "- LIGHT -"
                    '製品の文字の色
                    Me.Button1.ForeColor = System.Drawing.Color.Black
                    Me.Button2.ForeColor = System.Drawing.Color.Black
                    Me.Button3.ForeColor = System.Drawing.Color.Black
                    Me.Button4.ForeColor = System.Drawing.Color.Black
                    Me.Button5.ForeColor = System.Drawing.Color.Black
                    Me.Button6.ForeColor = System.Drawing.Color.Black
                    Me.Button7.ForeColor = System.Drawing.Color.Black
                    Me.Button8.ForeColor = System.Drawing.Color.Black
                    'バージョンアップボタン
                    Me.Button11.Text = "  バージョンアップ"
                    Me.Button11.Visible = True
                Case 2              'ＳＴＡＮＤＡＲＤ
                    '製品のテキスト
                    Me.Label1.Text = "- STANDARD -"
                    '製品の文字の色
                    Me.Button1.ForeColor = System.Drawing.Color.Black
                    Me.Button2.ForeColor = System.Drawing.Color.Black
                    Me.Button3.ForeColor = System.Drawing.Color.Black
                    Me.Button4.ForeColor = System.Drawing.Color.Black
                    Me.Button5.ForeColor = System.Drawing.Color.Black
                    Me.Button6.ForeColor = System.Drawing.Color.Black
                    Me.Button7.ForeColor = System.Drawing.Color.Black
                    Me.Button8.ForeColor = System.Drawing.Color.Black
                    'バージョンアップボタン
                    Me.Button11.Text = "  バージョンアップ"
                    Me.Button11.Visible = True
                Case 3
                    '製品のテキスト
                    Me.Label1.Text = "- PROFESSIONAL -"
                    '製品の文字の色
                    Me.Button1.ForeColor = System.Drawing.Color.Black
                    Me.Button2.ForeColor = System.Drawing.Color.Black
                    Me.Button3.ForeColor = System.Drawing.Color.Black
                    Me.Button4.ForeColor = System.Drawing.Color.Black
                    Me.Button5.ForeColor = System.Drawing.Color.Black
                    Me.Button6.ForeColor = System.Drawing.Color.Black
                    Me.Button7.ForeColor = System.Drawing.Color.Black
                    Me.Button8.ForeColor = System.Drawing.Color.Black
                    'バージョンアップボタン
                    Me.Button11.Visible = False

            End Select
        End If
    End Sub
    '--------------------------------------------------------------------------------
    '機能：各Functionボタンのイベントに飛ばす
    '
    '返送値：なし
    '
    '備考：
    '--------------------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Each button click routes to FunctionMenu with its own number. Button9 exits and Button10
        ' opens the manual, the same as the matching keys.
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call FunctionMenu(6)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(7)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Call FunctionMenu(8)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(9)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call FunctionMenu(10)
    End Sub

    ''' <summary>
    ''' Reached only from the F8 settings choice 15; the work is done in HM6Update.
    ''' </summary>
    Private Sub AutoUpDate()
        '自動アップデートの関数
        HM6Update()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try

            ' Shows the current time to the second. Any formatting or label error is caught so the
            ' timer keeps running.
            Label3.Text = Date.Now.ToString("yyyy/MM/dd HH:mm:ss")

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' The timer is disabled during its own work and re-enabled at the end. A long pass, such
        ' as a send or opening windows, therefore cannot be re-entered by another tick, and the
        ' next pass starts 100 ms after this one ends.
        Timer2.Enabled = False

        If Cfg.SendMailNow = 1 Then          '現在送信中
            MailCount = MailCount + 1
            ' Ticks are about 100 ms, so the threshold is the interval divided by 100. A
            ' Cfg.SendMailInterval of 3000 needs 30 ticks, roughly 3 seconds plus the time spent
            ' inside each tick.
            If MailCount >= Cfg.SendMailInterval / 100 Then         '閾値チェック
                Dim i As Integer
                i = 0
                Try
                    ' Uses a late-bound name check on each open form. i becomes -1 if the mail
                    ' window is already open, so a second copy is never created.
                    For Each ofm As Object In Application.OpenForms
                        If ofm.name = "Wnd_SystemMail" Then
                            i = -1
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' The mail window opens only when it is not already open and Cfg.SendMailViewer is
                ' 0. SendMailDataExe runs either way.
                If i = 0 And Cfg.SendMailViewer = 0 Then        '起動していない
                    'メール送信ウィンドウ
                    Dim Wnd_SystemMail As New Wnd_SystemMail
                    Wnd_SystemMail.Show()
                End If

                SendMailDataExe()
                ' The counter restarts only after a send attempt, so the next send is again one
                ' full interval away.
                MailCount = 0
            End If
        End If

        Try
            Dim strFileNm As String
            Dim oneBuf As String
            Dim i As Integer
            Dim CtiStr As String
            Dim timStr As String
            Dim retStr As String
            Dim objStream As StreamReader

            Dim getWARP As String

            ' A non-empty string from GetMMF("HM5CTI") is handled as one CTI record.
            ' Cfg.CTIWndEnabled 0 takes the show path if CTI_ChkProcess allows it, and other
            ' values activate the existing Wnd_CTI.
            getWARP = GetMMF("HM5CTI")
            If getWARP.Length > 0 Then
                If Cfg.CTIWndEnabled = 0 Then
                    If CTI_ChkProcess() Then        'ＣＴＩウィンドウをオープンする
                        Wnd_CTI.Show()
                    End If
                Else
                    Wnd_CTI.Activate()
                End If
                timStr = Date.Now.ToString("yyyyMMddHHmmss")
                ' The record is cut with PrnLeftStr of 4 and RightStr of the length minus 13, so a
                ' 20-character record asks for its last 7 characters. It is stamped with the
                ' current yyyyMMddHHmmss time.
                CTI_WriteStr(PrnLeftStr(getWARP, 4) & RightStr(getWARP, getWARP.Length - 13), timStr)

                ' Each CTI write in this form is followed by setting Cfg.CTIWndReDraw to 1, here
                ' and in WndProc.
                Cfg.CTIWndReDraw = 1
            Else
                ' With no new shared-memory record, the CTI window is reopened only when
                ' Cfg.CTIWndEnabled is 0 and Cfg.CTIWndOpenFlag is 1.
                If Cfg.CTIWndEnabled = 0 And Cfg.CTIWndOpenFlag = 1 Then
                    If CTI_ChkProcess() Then        'ＣＴＩウィンドウをオープンする
                        Wnd_CTI.Show()
                    End If
                End If
            End If

            ' This is a relative file name, so it is looked up in the current working directory
            ' rather than the program folder.
            strFileNm = "HM5CTI.MMF"
            '''テキストファイルの読込
            If LenDir(strFileNm) Then
                objStream = New StreamReader(strFileNm, Encoding.Default)
                retStr = objStream.ReadToEnd()
                objStream.Close()
                ' The file is deleted right after reading, before parsing, so each batch of
                ' records is processed only once even if parsing fails.
                Kill(strFileNm)
                '''出力文字列の設定
                If retStr.Length > 0 Then
                    oneBuf = ""
                    ' Records are split on CR and LF is skipped, so both CR and CR LF endings
                    ' work. Text after the last CR is dropped: "A CR LF B CR LF" yields A and B,
                    ' while "A CR LF B" yields only A.
                    For i = 0 To retStr.Length - 1
                        CtiStr = retStr.Substring(i, 1)
                        '''１文字ずつ読む
                        Select Case Asc(CtiStr)                 '判定
                            Case 13      '改行なら
                                If Cfg.CTIWndEnabled = 0 Then
                                    If CTI_ChkProcess() Then        'ＣＴＩウィンドウをオープンする
                                        Wnd_CTI.Show()
                                    End If
                                Else
                                    Wnd_CTI.Activate()
                                End If
                                ' Each completed line goes through the same show-or-activate step,
                                ' cut and timestamp as the shared-memory record above.
                                getWARP = oneBuf
                                timStr = Date.Now.ToString("yyyyMMddHHmmss")
                                CTI_WriteStr(PrnLeftStr(getWARP, 4) & RightStr(getWARP, getWARP.Length - 13), timStr)

                                Cfg.CTIWndReDraw = 1
                                oneBuf = ""
                            Case 10
                            Case Else
                                oneBuf = oneBuf & CtiStr
                        End Select
                    Next
                End If
            End If

        Catch ex As Exception

        End Try

        Timer2.Enabled = True

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Call FunctionMenu(11)
    End Sub


    '機能：起動時に一度レシートが印刷されるか確認する 2014/02/17
    '機能：起動時に解放された機能が使える場合解放された機能のための確認，印刷を行う
    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick
        ' Disabled at once, so the check runs a single time shortly after startup. The dialog
        ' opens when Cfg.ClientAllFunctionEnabled is 0 or the edition is 3, and one of CashDrawer,
        ' BarScan or ResheetPrn is 1 together with its _Start flag. And binds tighter than Or, so
        ' each pair is tested as a unit.
        Timer3.Enabled = False
        '解放された機能のチェック
        If (Cfg.ClientAllFunctionEnabled = 0 Or Cfg.ClientEditon = 3) AndAlso (Cfg.CashDrawer = 1 And Cfg.CashDrawer_Start = 1 Or Cfg.BarScan = 1 And Cfg.BarScan_Start = 1 Or Cfg.ResheetPrn = 1 And Cfg.ResheetPrn_Start = 1) Then

            Dim wnd As New Wnd_Main_PrnTest
            wnd.ShowDialog()

        End If

    End Sub
    '機能：外部アプリケーションからメッセージを受信する 2014/02/17
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Filled only by the footer message and used for that one write.
        Dim cntMsg As String = ""

        'メッセージ受信
        If m.Msg = ReceiveID Then
            ' The sender frames a record in three steps. A header (WParam 3) resets the buffer,
            ' one message per byte carries the byte in LParam (WParam 4), and a footer (WParam 5)
            ' decodes and writes the record.
            Select Case m.WParam
                Case 3          'ヘッダ
                    Dim i As Integer
                    ' Zeroing matters because the footer decodes the whole array. Leftover bytes
                    ' from a longer earlier record would otherwise follow the new one.
                    For i = 0 To 9999
                        b(i) = 0
                    Next
                    bCount = 0

                Case 4          '電文
                    ' Bytes beyond the buffer end are dropped. LParam must hold 0 to 255, since
                    ' CByte rejects larger values.
                    If bCount >= 0 AndAlso bCount < b.Length Then
                        b(bCount) = CByte(CInt(m.LParam))
                        bCount += 1
                    End If

                Case 5          'ﾌｯﾀ
                    '送信元アプリケーションへの信号加工
                    cntMsg = Encoding.GetEncoding(932).GetString(b)
                    ' The whole buffer was decoded with code page 932, so the unused zero bytes
                    ' arrive as trailing NUL characters, which are trimmed here.
                    cntMsg = cntMsg.TrimEnd(New Char() {Chr(0)})

                    If Cfg.CTIWndEnabled = 0 Then
                        If CTI_ChkProcess() Then        'ＣＴＩウィンドウをオープンする
                            Wnd_CTI.Show()
                        End If
                    Else
                        Wnd_CTI.Activate()
                    End If

                    ' Uses the same 4-and-length-minus-13 cut and timestamp format as the Timer2
                    ' paths.
                    CTI_WriteStr(PrnLeftStr(cntMsg, 4) & RightStr(cntMsg, cntMsg.Length - 13), Date.Now.ToString("yyyyMMddHHmmss"))
                    Cfg.CTIWndReDraw = 1
                Case Else

            End Select

        End If
        ' Every message, including the handled CTI ones, is still passed to the base WndProc for
        ' default processing.
        MyBase.WndProc(m)
    End Sub
    Private Sub Wnd_Main_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Any stored value that Val reads as 0 prompts for shop setup and opens the modal shop
        ' window after the main form is shown.
        If Val(_getini("SOFTWARE\MITEBEX\HM6", "SHOPCONDITIONSSET")) = 0 Then
            Call SX_Msgbox("まず、お店情報を設定しましょう。", 4, Me.Text)
            Dim wnd As New Wnd_SystemShop()
            wnd.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' Reads a string value under HKEY_CURRENT_USER, and CreateSubKey creates the key if it is
    ''' absent. A missing value returns the supplied default. A non-string value fails DirectCast
    ''' and is caught, so the caller gets the initial rtnStr.
    ''' </summary>
    Private Function _getini(ByVal regKey As String, ByVal valueName As String) As String
        Dim rtnStr As String

        rtnStr = ""
        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regKey)
                If Not key Is Nothing Then
                    'レジストリ値取得
                    rtnStr = DirectCast(key.GetValue(valueName, ""), String)
                End If
                key.Close()
            End Using

        Catch ex As Exception
        End Try

        Return rtnStr

    End Function

    ''' <summary>
    ''' Writes a string value under HKEY_CURRENT_USER, creating the key if needed. Any failure is
    ''' caught and ignored, and rtnStr plays no part in the result.
    ''' </summary>
    Private Sub _putini(ByVal regKey As String, ByVal valueName As String, ByVal value As String)
        Dim rtnStr As String

        rtnStr = ""
        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regKey)
                key.SetValue(valueName, value)
                key.Close()
            End Using

        Catch ex As Exception
        End Try

    End Sub
End Class
