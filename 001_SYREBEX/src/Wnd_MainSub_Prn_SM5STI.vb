''' <summary>
''' A printer-settings menu form. Load picks a feature level into KariMode from Cfg and shows or
''' hides the buttons for that level. Every button click and function key is then routed by number
''' through FunctionMenu, which opens the matching settings dialog modally and disposes it.
''' FunctionMenu re-checks KariMode for the restricted entries, so a function key cannot open an
''' entry whose button is hidden. Escape, plain F9 and Button99 close the form, and entry 9 closes
''' it after setting Cfg.CTIWndOpenFlag.
''' </summary>
Public Class Wnd_MainSub_Prn_SM5STI
    '----------------------------------------------------------------------------------------------------------------
    Private KariMode As Integer
    ''' <summary>
    ''' Places the form 48 below p2 and 370 to the right of p3, then shows it modally with
    ''' wnd_MainSub as owner. For example, p2 = 100 and p3 = 200 give Top 148 and Left 570. The
    ''' Object returned is the base ShowDialog's DialogResult, boxed.
    ''' </summary>
    Public Overloads Function ShowDialog(wnd_MainSub As Wnd_MainSub, p2 As Integer, p3 As Integer) As Object
        Me.Top = p2 + 48
        Me.Left = p3 + 370
        Return MyBase.ShowDialog(wnd_MainSub)
    End Function

    '----------------------------------------------------------------------------------------------------------------
    Private Sub Wnd_MainSub_Prn_SM5STI_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '---------------------------------------------------------------------------
        Dim io_Dev As Integer = 0
        '---------------------------------------------------------------------------
        Select Case e.KeyCode
            ' Load turns on KeyPreview, so these keys arrive here even when a child control has
            ' focus. F1 to F8 go to the entry with the same number whatever buttons are visible,
            ' so FunctionMenu's own KariMode checks are what block restricted entries. The arrow,
            ' Enter and page keys match empty cases and do nothing, and no key reaches entries 9
            ' or 10.
            Case Keys.Escape
                FunctionMenu(99)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter, Keys.Return
            Case Keys.PageUp, Keys.Prior
            Case Keys.PageDown, Keys.Next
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
                ' KeyCode carries no modifier bits, so the Shift and Control test masks KeyData
                ' instead. Ctrl+Shift+F9 recenters the form, and F9 with any other modifiers
                ' closes it like Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If
        End Select
    End Sub

    Private Sub Wnd_MainSub_Prn_SM5STI_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marking Enter and Escape characters handled keeps them from reaching the focused
        ' control. KeyDown has already acted on Escape.
        If e.KeyChar = vbCr Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub Wnd_MainSub_Prn_SM5STI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '-----------------------------------------------------------------------
        Try
            '-----------------------------------------------------------------------
            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()
            SetWndTabs(Me)
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)

            ' For example, ClientAllFunctionEnabled = 0 gives level 3 whatever the edition.
            ' ClientAllFunctionEnabled = 1 with ClientEditon = 2 gives level 2.
            If (Cfg.ClientAllFunctionEnabled = 0) Then
                KariMode = 3
            Else
                Select Case (Cfg.ClientEditon)
                    Case 0 : KariMode = 0
                    Case 1 : KariMode = 1
                    Case 2 : KariMode = 2
                    Case 3 : KariMode = 3
                End Select
            End If
            '-----------------------------------------------------------------------
            Select Case KariMode
                ' Level 0 shows Buttons 1, 4 and 6, and levels 1 and 2 both add Buttons 2 and 3.
                ' Level 3 shows Buttons 1 to 8. These sets match the KariMode gates in
                ' FunctionMenu, so a visible button never hits a failing check.
                Case 0
                    Button1.Visible = True
                    Button2.Visible = False
                    Button3.Visible = False
                    Button4.Visible = True
                    Button5.Visible = False
                    Button6.Visible = True
                    Button7.Visible = False
                    Button8.Visible = False
                Case 1
                    Button1.Visible = True
                    Button2.Visible = True
                    Button3.Visible = True
                    Button4.Visible = True
                    Button5.Visible = False
                    Button6.Visible = True
                    Button7.Visible = False
                    Button8.Visible = False
                Case 2
                    Button1.Visible = True
                    Button2.Visible = True
                    Button3.Visible = True
                    Button4.Visible = True
                    Button5.Visible = False
                    Button6.Visible = True
                    Button7.Visible = False
                    Button8.Visible = False
                Case 3
                    Button1.Visible = True
                    Button2.Visible = True
                    Button3.Visible = True
                    Button4.Visible = True
                    Button5.Visible = True
                    Button6.Visible = True
                    Button7.Visible = True
                    Button8.Visible = True
            End Select
            '-----------------------------------------------------------------------
            Button9.Visible = CTI_ChkProcess()
            ' Button10 is hidden only when ClientAllFunctionEnabled is nonzero and ClientEditon is
            ' 0, which is exactly the case that yields level 0 from the edition. Button9, just
            ' above, follows CTI_ChkProcess as it stands at load time.
            Button10.Visible = True
            If Not (Cfg.ClientAllFunctionEnabled = 0) And Cfg.ClientEditon = 0 Then
                Button10.Visible = False
            End If
            '-----------------------------------------------------------------------
            Button99.Visible = True
            Me.Cursor = Cursors.Default
            ' This is set last in the Try. An exception above is hidden, and the Catch sets the
            ' cursor, key preview and Cfg.YesNo the same way.
            Me.KeyPreview = True
            Cfg.YesNo = -1
            '-----------------------------------------------------------------------
        Catch ex As Exception
            ' After a mid-way failure, buttons already assigned keep their new visibility and the
            ' rest are left untouched.
            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            Cfg.YesNo = -1
        End Try
    End Sub

    ''' <summary>
    ''' Each entry creates a fresh dialog, shows it modally and disposes it once it closes, so no
    ''' settings form outlives the call. An Index with no matching case does nothing. For example,
    ''' KariMode 1 with F5 gives Index 5, which fails KariMode &gt; 2 and returns without opening
    ''' anything.
    ''' </summary>
    Private Sub FunctionMenu(Index As Short)
        '------------------------------------------------------------------------------------------------
        Dim wndSYREBEX_CONFIG_Print_Setting_PubForm1 As Wnd_OutputPrnSetting_Pub = Nothing
        Dim wndSYREBEX_CONFIG_Print_Setting_SealForm1 As Wnd_OutputPrnSetting_Seal = Nothing
        Dim wndSYREBEX_CONFIG_Print_Setting_HagakiForm1 As Wnd_OutputPrnSetting_Hagaki = Nothing
        Dim wndSYREBEX_CONFIG_Print_Setting_KarteForm1 As Wnd_OutputPrnSetting_Karte = Nothing
        Dim wndSYREBEX_CONFIG_Print_Setting_BarcodeForm1 As Wnd_MainSub_Prn_Bar = Nothing
        Dim wndSYREBEX_CONFIG_Print_Setting_RevForm1 As Wnd_OutputPrnSetting_Rev = Nothing
        Dim wndSYREBEX_CONFIG_Print_Setting_ResForm1 As Wnd_OutputPrnSetting_Res1 = Nothing
        Dim wndSYREBEX_CONFIG_Print_Setting_CashForm1 As Wnd_OutputPrnSetting_Cash = Nothing
        Dim _SYREBEX_CONFIG_Print_Setting_CTICidForm As Wnd_SystemNJCCTISetting = Nothing
        '------------------------------------------------------------------------------------------------
        Select Case Index
            Case 1
                wndSYREBEX_CONFIG_Print_Setting_PubForm1 = New Wnd_OutputPrnSetting_Pub()
                wndSYREBEX_CONFIG_Print_Setting_PubForm1.ShowDialog()
                wndSYREBEX_CONFIG_Print_Setting_PubForm1.Dispose()
            Case 2
                ' Entries 2 and 3 need level 1 or higher.
                If KariMode > 0 Then
                    wndSYREBEX_CONFIG_Print_Setting_SealForm1 = New Wnd_OutputPrnSetting_Seal()
                    wndSYREBEX_CONFIG_Print_Setting_SealForm1.ShowDialog()
                    wndSYREBEX_CONFIG_Print_Setting_SealForm1.Dispose()
                End If
            Case 3
                If KariMode > 0 Then
                    wndSYREBEX_CONFIG_Print_Setting_HagakiForm1 = New Wnd_OutputPrnSetting_Hagaki()
                    wndSYREBEX_CONFIG_Print_Setting_HagakiForm1.ShowDialog()
                    wndSYREBEX_CONFIG_Print_Setting_HagakiForm1.Dispose()
                End If
            Case 4
                wndSYREBEX_CONFIG_Print_Setting_KarteForm1 = New Wnd_OutputPrnSetting_Karte()
                wndSYREBEX_CONFIG_Print_Setting_KarteForm1.ShowDialog()
                wndSYREBEX_CONFIG_Print_Setting_KarteForm1.Dispose()
            Case 5
                ' Entry 5 needs level 3. Unlike the other entries, it uses the owner-and-position
                ' ShowDialog overload, so its form opens offset from this form's Top and Left.
                If KariMode > 2 Then
                    wndSYREBEX_CONFIG_Print_Setting_BarcodeForm1 = New Wnd_MainSub_Prn_Bar()
                    wndSYREBEX_CONFIG_Print_Setting_BarcodeForm1.ShowDialog(Me, Me.Top, Me.Left)
                    wndSYREBEX_CONFIG_Print_Setting_BarcodeForm1.Dispose()
                End If
            Case 6
                wndSYREBEX_CONFIG_Print_Setting_RevForm1 = New Wnd_OutputPrnSetting_Rev()
                wndSYREBEX_CONFIG_Print_Setting_RevForm1.ShowDialog()
                wndSYREBEX_CONFIG_Print_Setting_RevForm1.Dispose()
            Case 7
                If KariMode > 2 Then
                    wndSYREBEX_CONFIG_Print_Setting_ResForm1 = New Wnd_OutputPrnSetting_Res1()
                    wndSYREBEX_CONFIG_Print_Setting_ResForm1.ShowDialog()
                    wndSYREBEX_CONFIG_Print_Setting_ResForm1.Dispose()
                End If
            Case 8
                If KariMode > 2 Then
                    wndSYREBEX_CONFIG_Print_Setting_CashForm1 = New Wnd_OutputPrnSetting_Cash()
                    wndSYREBEX_CONFIG_Print_Setting_CashForm1.ShowDialog()
                    wndSYREBEX_CONFIG_Print_Setting_CashForm1.Dispose()
                End If
            Case 9
                ' CTI_ChkProcess is evaluated again here rather than trusting Button9's visibility
                ' from Load. On success, Cfg.CTIWndOpenFlag is set to 1 before this form closes,
                ' and nothing in this form reads that flag.
                If CTI_ChkProcess() = True Then
                    Cfg.CTIWndOpenFlag = 1
                    Me.Close()
                End If
            Case 10
                ' Entry 10 has no KariMode check. Only Button10's visibility limits it, since no
                ' key maps to it.
                _SYREBEX_CONFIG_Print_Setting_CTICidForm = New Wnd_SystemNJCCTISetting()
                _SYREBEX_CONFIG_Print_Setting_CTICidForm.ShowDialog()
                _SYREBEX_CONFIG_Print_Setting_CTICidForm.Dispose()
            ' This one close path is shared by Escape, plain F9 and Button99.
            Case 99 : Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Each button passes its own number to FunctionMenu, so button clicks and function keys meet
    ''' the same gates.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub


    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub


    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(4)
    End Sub


    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        FunctionMenu(5)
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(7)
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        FunctionMenu(8)
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Button9 is visible only if CTI_ChkProcess held at Load, and entry 9 checks it once more.
        FunctionMenu(9)
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        FunctionMenu(10)
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    Private Sub Button99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button99.Click
        ' Button99 closes through entry 99, the same path as Escape.
        FunctionMenu(99)
    End Sub

End Class
