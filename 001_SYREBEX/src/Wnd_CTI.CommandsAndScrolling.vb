' Shows CTI records from the shared CTID array as rows of labels and buttons, scrolled so that Pt
' is the index of the first visible record and row k stands for record Pt + k - 1. The scroll bar
' and the mouse wheel both move Pt, and every change of VScroll1.Value redraws through DataView.
' Each row's dial button sends that record's number out through CTI_SendMessage or PutMMF. Each
' row's open button pops up the record's linked entry or lets the user pick what to do with an
' unlinked number. Timer1 draws once, then Timer2 polls every 500 ms and closes the form as soon
' as CTI_ChkProcess fails.
Partial Public Class Wnd_CTI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Buttons 15 to 32 are the dial buttons TelCmd(13) to TelCmd(30), and each dials record Pt
    ''' plus its row minus one; with Pt = 40, Button15 dials record 52. The Visible test makes a
    ''' click on a hidden row's button do nothing.
    ''' </summary>
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        If Button15.Visible = False Then Exit Sub
        DialSend(Pt + 12)
    End Sub

    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        If Button16.Visible = False Then Exit Sub
        DialSend(Pt + 13)
    End Sub

    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        If Button17.Visible = False Then Exit Sub
        DialSend(Pt + 14)
    End Sub

    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        If Button18.Visible = False Then Exit Sub
        DialSend(Pt + 15)
    End Sub

    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        If Button19.Visible = False Then Exit Sub
        DialSend(Pt + 16)
    End Sub

    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        If Button20.Visible = False Then Exit Sub
        DialSend(Pt + 17)
    End Sub

    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        If Button21.Visible = False Then Exit Sub
        DialSend(Pt + 18)
    End Sub

    Private Sub Button22_Click(sender As System.Object, e As System.EventArgs) Handles Button22.Click
        If Button22.Visible = False Then Exit Sub
        DialSend(Pt + 19)
    End Sub

    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        If Button23.Visible = False Then Exit Sub
        DialSend(Pt + 20)
    End Sub

    Private Sub Button24_Click(sender As System.Object, e As System.EventArgs) Handles Button24.Click
        If Button24.Visible = False Then Exit Sub
        DialSend(Pt + 21)
    End Sub

    Private Sub Button25_Click(sender As System.Object, e As System.EventArgs) Handles Button25.Click
        If Button25.Visible = False Then Exit Sub
        DialSend(Pt + 22)
    End Sub

    Private Sub Button26_Click(sender As System.Object, e As System.EventArgs) Handles Button26.Click
        If Button26.Visible = False Then Exit Sub
        DialSend(Pt + 23)
    End Sub

    Private Sub Button27_Click(sender As System.Object, e As System.EventArgs) Handles Button27.Click
        If Button27.Visible = False Then Exit Sub
        DialSend(Pt + 24)
    End Sub

    Private Sub Button28_Click(sender As System.Object, e As System.EventArgs) Handles Button28.Click
        If Button28.Visible = False Then Exit Sub
        DialSend(Pt + 25)
    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        If Button29.Visible = False Then Exit Sub
        DialSend(Pt + 26)
    End Sub

    Private Sub Button30_Click(sender As System.Object, e As System.EventArgs) Handles Button30.Click
        If Button30.Visible = False Then Exit Sub
        DialSend(Pt + 27)
    End Sub

    Private Sub Button31_Click(sender As System.Object, e As System.EventArgs) Handles Button31.Click
        If Button31.Visible = False Then Exit Sub
        DialSend(Pt + 28)
    End Sub

    Private Sub Button32_Click(sender As System.Object, e As System.EventArgs) Handles Button32.Click
        If Button32.Visible = False Then Exit Sub
        DialSend(Pt + 29)
    End Sub

    ''' <summary>
    ''' Buttons 33 to 62 are OpenCmd(1) to OpenCmd(30); each opens record Pt plus its row minus one,
    ''' so Button33 opens the first visible record, Pt itself.
    ''' </summary>
    Private Sub Button33_Click(sender As System.Object, e As System.EventArgs) Handles Button33.Click
        If Button33.Visible = False Then Exit Sub
        OpenSet(Pt)
    End Sub

    Private Sub Button34_Click(sender As System.Object, e As System.EventArgs) Handles Button34.Click
        If Button34.Visible = False Then Exit Sub
        OpenSet(Pt + 1)
    End Sub

    Private Sub Button35_Click(sender As System.Object, e As System.EventArgs) Handles Button35.Click
        If Button35.Visible = False Then Exit Sub
        OpenSet(Pt + 2)
    End Sub

    Private Sub Button36_Click(sender As System.Object, e As System.EventArgs) Handles Button36.Click
        If Button36.Visible = False Then Exit Sub
        OpenSet(Pt + 3)
    End Sub

    Private Sub Button37_Click(sender As System.Object, e As System.EventArgs) Handles Button37.Click
        If Button37.Visible = False Then Exit Sub
        OpenSet(Pt + 4)
    End Sub

    Private Sub Button38_Click(sender As System.Object, e As System.EventArgs) Handles Button38.Click
        If Button38.Visible = False Then Exit Sub
        OpenSet(Pt + 5)
    End Sub

    Private Sub Button39_Click(sender As System.Object, e As System.EventArgs) Handles Button39.Click
        If Button39.Visible = False Then Exit Sub
        OpenSet(Pt + 6)
    End Sub

    Private Sub Button40_Click(sender As System.Object, e As System.EventArgs) Handles Button40.Click
        If Button40.Visible = False Then Exit Sub
        OpenSet(Pt + 7)
    End Sub

    Private Sub Button41_Click(sender As System.Object, e As System.EventArgs) Handles Button41.Click
        If Button41.Visible = False Then Exit Sub
        OpenSet(Pt + 8)
    End Sub

    Private Sub Button42_Click(sender As System.Object, e As System.EventArgs) Handles Button42.Click
        If Button42.Visible = False Then Exit Sub
        OpenSet(Pt + 9)
    End Sub

    Private Sub Button43_Click(sender As System.Object, e As System.EventArgs) Handles Button43.Click
        If Button43.Visible = False Then Exit Sub
        OpenSet(Pt + 10)
    End Sub

    Private Sub Button44_Click(sender As System.Object, e As System.EventArgs) Handles Button44.Click
        If Button44.Visible = False Then Exit Sub
        OpenSet(Pt + 11)
    End Sub

    Private Sub Button45_Click(sender As System.Object, e As System.EventArgs) Handles Button45.Click
        If Button45.Visible = False Then Exit Sub
        OpenSet(Pt + 12)
    End Sub

    Private Sub Button46_Click(sender As System.Object, e As System.EventArgs) Handles Button46.Click
        If Button46.Visible = False Then Exit Sub
        OpenSet(Pt + 13)
    End Sub

    Private Sub Button47_Click(sender As System.Object, e As System.EventArgs) Handles Button47.Click
        If Button47.Visible = False Then Exit Sub
        OpenSet(Pt + 14)
    End Sub

    Private Sub Button48_Click(sender As System.Object, e As System.EventArgs) Handles Button48.Click
        If Button48.Visible = False Then Exit Sub
        OpenSet(Pt + 15)
    End Sub

    Private Sub Button49_Click(sender As System.Object, e As System.EventArgs) Handles Button49.Click
        If Button49.Visible = False Then Exit Sub
        OpenSet(Pt + 16)
    End Sub

    Private Sub Button50_Click(sender As System.Object, e As System.EventArgs) Handles Button50.Click
        If Button50.Visible = False Then Exit Sub
        OpenSet(Pt + 17)
    End Sub

    Private Sub Button51_Click(sender As System.Object, e As System.EventArgs) Handles Button51.Click
        If Button51.Visible = False Then Exit Sub
        OpenSet(Pt + 18)
    End Sub

    Private Sub Button52_Click(sender As System.Object, e As System.EventArgs) Handles Button52.Click
        If Button52.Visible = False Then Exit Sub
        OpenSet(Pt + 19)
    End Sub

    Private Sub Button53_Click(sender As System.Object, e As System.EventArgs) Handles Button53.Click
        If Button53.Visible = False Then Exit Sub
        OpenSet(Pt + 20)
    End Sub

    Private Sub Button54_Click(sender As System.Object, e As System.EventArgs) Handles Button54.Click
        If Button54.Visible = False Then Exit Sub
        OpenSet(Pt + 21)
    End Sub

    Private Sub Button55_Click(sender As System.Object, e As System.EventArgs) Handles Button55.Click
        If Button55.Visible = False Then Exit Sub
        OpenSet(Pt + 22)
    End Sub

    Private Sub Button56_Click(sender As System.Object, e As System.EventArgs) Handles Button56.Click
        If Button56.Visible = False Then Exit Sub
        OpenSet(Pt + 23)
    End Sub

    Private Sub Button57_Click(sender As System.Object, e As System.EventArgs) Handles Button57.Click
        If Button57.Visible = False Then Exit Sub
        OpenSet(Pt + 24)
    End Sub

    Private Sub Button58_Click(sender As System.Object, e As System.EventArgs) Handles Button58.Click
        If Button58.Visible = False Then Exit Sub
        OpenSet(Pt + 25)
    End Sub

    Private Sub Button59_Click(sender As System.Object, e As System.EventArgs) Handles Button59.Click
        If Button59.Visible = False Then Exit Sub
        OpenSet(Pt + 26)
    End Sub

    Private Sub Button60_Click(sender As System.Object, e As System.EventArgs) Handles Button60.Click
        If Button60.Visible = False Then Exit Sub
        OpenSet(Pt + 27)
    End Sub

    Private Sub Button61_Click(sender As System.Object, e As System.EventArgs) Handles Button61.Click
        If Button61.Visible = False Then Exit Sub
        OpenSet(Pt + 28)
    End Sub

    Private Sub Button62_Click(sender As System.Object, e As System.EventArgs) Handles Button62.Click
        If Button62.Visible = False Then Exit Sub
        OpenSet(Pt + 29)
    End Sub

    ''' <summary>
    ''' Indexes 1 to 3 fall through with no action, and any index other than 4 or 99 is ignored.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim Wnd_Section As New Wnd_Section
        Dim Wnd_CTI_Setting As Wnd_CTI_Setting
        Select Case Index
            Case 1

            Case 2

            Case 3

            Case 4
                ' Both DataViewSetting and DataView run again only on OK, because the settings
                ' dialog may change how the rows are laid out and filled; on Cancel the view is
                ' left as it is.
                Wnd_CTI_Setting = New Wnd_CTI_Setting
                If Wnd_CTI_Setting.ShowDialog = Windows.Forms.DialogResult.OK Then
                    DataViewSetting()
                    DataView()
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so it is released
                ' here on both the OK and the Cancel path.
                Wnd_CTI_Setting.Dispose()
            Case 99
                ' The Cancel result is set before closing so that a caller that opened this form
                ' modally sees Cancel.
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Dials the phone number of record N; nothing is sent for an index past the end of CTID, when
    ''' CTI_ChkProcess fails, or when GetNumStr2 leaves no characters of the stored number.
    ''' </summary>
    Private Sub DialSend(ByVal N As Integer)
        Dim Tel As String
        Dim Output As String
        Dim FName As String
        ' CTIDSize is checked first because row buttons add Pt to a fixed offset and can point
        ' past the last record when few records exist.
        If N >= CTIDSize Then Exit Sub
        Tel = CTID(N).Tel
        If CTI_ChkProcess() = False Then Exit Sub

        If GetNumStr2(Tel).Length > 0 Then
            ' The configured client mode picks the channel: for the SM5CTI client a DAL line is
            ' handed to CTI_SendMessage with SM5CTI.TXT in the application folder, and for any
            ' other mode the number goes to PutMMF under the name HM5CTIDIAL.
            If Cfg.ClientProductMode = ClientName.ClientNameSM5CTI Then
                FName = Application.StartupPath & "\SM5CTI.TXT"
                ' For a stored number that GetNumStr2 turns into 123, the text sent is DAL:"123",
                ' with the number inside double quotes.
                Output = "DAL:""" & GetNumStr2(Tel) & """"
                CTI_SendMessage(Output, FName)
            Else
                PutMMF("HM5CTIDIAL", GetNumStr2(Tel))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Acts on record N: when Tks_ChkEnabled accepts its Tks value the linked entry pops up
    ''' directly; otherwise, if the record has a number, the Wnd_CTI_TksSetSel dialog decides what
    ''' happens. Its choices are read back from Cfg.WinStr only after it returns OK.
    ''' </summary>
    Private Sub OpenSet(ByVal N As Integer)
        Dim i As Integer = 0
        Dim Tks As String
        Dim Name As String, Code As String, Tel As String, Company As String

        If N >= CTIDSize Then Exit Sub

        Tks = CTID(N).Tks
        Tel = CTID(N).Tel

        If CTI_ChkProcess() = False Then Exit Sub

        ' A record whose Tks passes this check never reaches the selection dialog, even if its Tel
        ' is empty.
        If Tks_ChkEnabled(Tks) = True Then
            CTI_TksPopUp(Tks)
        Else
            ' An unlinked record with an empty number does nothing at all.
            If Tel.Length > 0 Then
                Dim Wnd_CTI_TksSetSel As Wnd_CTI_TksSetSel = New Wnd_CTI_TksSetSel
                If Wnd_CTI_TksSetSel.ShowDialog(Me, Tel) = Windows.Forms.DialogResult.OK Then
                    Code = "" : Name = "" : Company = ""
                    With Cfg
                        ' WinStr(3) says which field WinStr(4) fills: 2 fills Name, 3 fills
                        ' Company, and anything else, including text Val reads as 0, fills Code.
                        ' For example, WinStr(3) = "3" with WinStr(4) = "ABC" gives Company =
                        ' "ABC" and empty Code and Name.
                        Select Case Val(.WinStr(3))
                            Case 2
                                Code = ""
                                Name = .WinStr(4)
                                Company = ""
                            Case 3
                                Code = ""
                                Name = ""
                                Company = .WinStr(4)
                            Case Else
                                Code = .WinStr(4)   '1일때...
                                Name = ""
                                Company = ""
                        End Select
                        ' WinStr(1) picks the action: btnIndex shows the entry screen in mode 0
                        ' with no index, btnNothing deletes the CTI record by its DateTimeIndex,
                        ' and any other value shows mode 1 with the index that Tks_GetIndex finds
                        ' for WinStr(2).
                        Select Case Val(.WinStr(1))
                            Case ButtonType.btnIndex
                                ProductMode_Wnd_Tks_Show(0, "", Code, Name, Company)
                            Case ButtonType.btnNothing
                                Call CTI_Delete(CTID(N).DateTimeIndex)
                            Case Else
                                ProductMode_Wnd_Tks_Show(1, Tks_GetIndex(.WinStr(2)), Code, Name, Company)
                        End Select
                    End With
                End If
                Wnd_CTI_TksSetSel.Dispose()
            End If

        End If
    End Sub
    ''' <summary>
    ''' These helpers look up a row's control by name among the form's direct child controls. An
    ''' absent name yields Nothing, and a control of a different type fails the implicit conversion
    ''' to the return type.
    ''' </summary>
    Private Function DateLbl(ByVal index As Integer) As Label
        DateLbl = Me.Controls("DateLbl" & index.ToString)
    End Function
    Private Function DTelLbl(ByVal index As Integer) As Label
        DTelLbl = Me.Controls("DTelLbl" & index.ToString)
    End Function
    Private Function CodeLbl(ByVal index As Integer) As Label
        CodeLbl = Me.Controls("CodeLbl" & index.ToString)
    End Function
    Private Function NameLbl(ByVal index As Integer) As Label
        NameLbl = Me.Controls("NameLbl" & index.ToString)
    End Function
    Private Function Button(ByVal index As Integer) As System.Windows.Forms.Button
        Button = Me.Controls("Button" & index.ToString)
    End Function
    ''' <summary>
    ''' Row 1's dial button is Button3, so row 13 is Button15, which matches the handlers above.
    ''' </summary>
    Private Function TelCmd(ByVal index As Integer) As System.Windows.Forms.Button	'TEL(전화버튼) 컨트롤 배열과의 화환 (배열화하면 코드 수정이 어려움으로 함수로 아답...)
        TelCmd = Button(2 + index)
    End Function
    ''' <summary>
    ''' Row 1's open button is Button33, so row 30 is Button62.
    ''' </summary>
    Private Function OpenCmd(ByVal index As Integer) As System.Windows.Forms.Button	'OPEN(설정) 컨트롤 배열과의 화환
        OpenCmd = Button(32 + index)
    End Function

    ''' <summary>
    ''' Moves the first visible row to the scroll value and redraws; an error breaks into the
    ''' debugger when one is attached and is otherwise ignored.
    ''' </summary>
    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            Pt = VScroll1.Value
            DataView()
        Catch er As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Timer1 is one-shot: it turns itself off, draws once, then hands over to Timer2 at a 500 ms
    ''' interval.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            Timer1.Enabled = False
            DataView()
            Timer2.Interval = 500
            Timer2.Enabled = True
        Catch er As Exception
        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            ' Timer2 is stopped while it works and restarted only at the end, so the next tick
            ' comes 500 ms after this one finishes.
            Timer2.Enabled = False
            If Cfg.CTIWndReDraw = 1 Then DataView()
            ' Polling continues only while CTI_ChkProcess holds; the first failed check closes
            ' this form.
            If CTI_ChkProcess() = True Then
                Timer2.Enabled = True
            Else
                Me.Close()
            End If
            ' The open flag is cleared on every tick that gets this far, whether the form stays
            ' open or closes.
            Cfg.CTIWndOpenFlag = 0
        Catch er As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This is the single redraw path for scrolling: the mouse wheel only sets VScroll1.Value and
    ''' relies on this handler to update Pt and call DataView.
    ''' </summary>
    Private Sub VScroll1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            Pt = VScroll1.Value
            DataView()
        Catch er As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The row number comes from the label's name suffix; CodeLbl3 gives Index 3 and opens record
    ''' Pt + 2, the same record as that row's open button. A suffix that is not an integer makes the
    ''' conversion throw.
    ''' </summary>
    Private Sub CodeLbl_Click(sender As System.Object, e As System.EventArgs)
        Dim Name As String = DirectCast(sender, Label).Name
        Dim Index As Integer = CType(Name.Substring("CodeLbl".Length, Name.Length - "CodeLbl".Length), Integer)
        OpenSet(Pt + Index - 1)
    End Sub

    Private Sub CodeLbl_DblClick(sender As System.Object, e As System.EventArgs)
        Dim Name As String = DirectCast(sender, Label).Name
        Dim Index As Integer = CType(Name.Substring("CodeLbl".Length, Name.Length - "CodeLbl".Length), Integer)
    End Sub

    ''' <summary>
    ''' A usual wheel notch has Delta = 120. Without Shift, Pt = 10 becomes CInt(10 - 0.8) = 9, so
    ''' each notch moves one row. With Shift it becomes 10 - 8 = 2, so each notch moves eight rows.
    ''' A downward notch, Delta = -120, moves the same distances forward.
    ''' </summary>
    Private Sub Wnd_CTI_MouseWheel(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible = True Then
            If Key_Shift = 0 Then
                Pt = CInt(Pt - e.Delta / 150)
            Else
                Pt = CInt(Pt - e.Delta / 15)
            End If
            ' Pt is clamped into 0 to VScroll1.Maximum before it is assigned, because a Value
            ' outside the scroll bar's range would throw. If the clamped value equals the current
            ' one, ValueChanged does not fire and nothing is redrawn.
            If Pt < 0 Then Pt = 0
            If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
            VScroll1.Value = Pt
        End If
    End Sub

    ''' <summary>
    ''' DataViewSetting runs outside the Try, so its errors are not swallowed here, and the controls
    ''' are placed afterwards from the form's outer size.
    ''' </summary>
    Private Sub Wnd_CTI_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        DataViewSetting()
        Try
            ' For a 600 by 400 form both buttons sit at Top 333, with Button1 at Left 3 and
            ' Button2 at Left 493; the scroll bar sits at Left 560 with Height 327.
            Button1.Top = Me.Height - 67
            Button1.Left = 3
            Button2.Top = Me.Height - 67
            Button2.Left = Me.Width - 107

            VScroll1.Top = 3
            VScroll1.Left = Me.Width - 40
            VScroll1.Height = Me.Height - 73
        Catch er As Exception
        End Try
    End Sub
End Class
