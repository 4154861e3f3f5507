' Shows one record's details with a list of related rows in ListView1 and up to four image
' thumbnails, lays the controls out on every resize, and prints a postcard page from a template
' file. Each list row's subitem 9 holds an index into LV1Data, which both imgRedraw and the
' double-click handler use to get the row's index code and image paths. The image paths are kept
' in imgPath1 to imgPath4 and painted by the four PictureBox Paint handlers through DrawImg.
' Layout depends on ImgMode and Cfg.TksWndLV1Mode: Resize calls LV1Set, and the four small buttons
' change the mode and call LV1Set again.
Partial Public Class Wnd_Tks_for_zalvinia
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents StatusLbl As System.Windows.Forms.Label
    Friend WithEvents Bikou1 As System.Windows.Forms.TextBox
    Friend WithEvents Bikou2 As System.Windows.Forms.TextBox
    Friend WithEvents LankTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents LankTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Lb1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lb3 As System.Windows.Forms.PictureBox
    Friend WithEvents Lb2 As System.Windows.Forms.PictureBox
    Friend WithEvents Lb4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button

    ''' <summary>
    ''' Set to 0 each time BackgroundWorker2 is restarted from the reservation branch of the
    ''' double-click handler.
    ''' </summary>
    Dim InvokeCounter2 As Integer
    ''' <summary>
    ''' Only the value 1 turns the thumbnails on: Resize shows Lb1 to Lb4 and imgRedraw loads image
    ''' paths only in that mode.
    ''' </summary>
    Dim ImgMode As Integer

    ''' <summary>
    ''' Holds the two rank codes that DataViewLank turns into display text.
    ''' </summary>
    Private TksDefData As TKS_DATA_FORMAT

    ''' <summary>
    ''' Sorts LV1Data in place from L to R inclusive by SortIndex, comparing as strings, using a
    ''' quicksort around a middle pivot. Trace for "B","A","C" with L=0, R=2: pivot "A", the scans
    ''' meet at 0 and 1 and swap to "A","B","C", then only the right part (1, 2) is sorted again. An
    ''' exception, such as an index outside LV1Data, ends the call without being raised.
    ''' </summary>
    Private Sub LV1DataSort(ByVal L As Integer, ByVal R As Integer)
        Try
            Dim i As Long
            Dim j As Long
            Dim m As String
            Dim temp As LV1TKSDATATYPE
            ' The pivot is copied as a value, so later swaps do not change it even if its element
            ' moves.
            m = LV1Data((L + R) \ 2).SortIndex
            i = L
            j = R
            ' 検索と交換
            Do
                ' Both scans stop at any element equal to the pivot, and the pivot's own value
                ' stays in the range, so i and j cannot run past L or R.
                Do While LV1Data(i).SortIndex < m : i = i + 1 : Loop
                Do While LV1Data(j).SortIndex > m : j = j - 1 : Loop
                If i >= j Then Exit Do
                temp = LV1Data(i)
                LV1Data(i) = LV1Data(j)
                LV1Data(j) = temp
                ' After a swap both ends move inward, so equal keys are spread over both sides
                ' instead of all landing on one.
                i = i + 1
                j = j - 1
            Loop
            ' 再帰呼び出し
            If L < i - 1 Then LV1DataSort(L, i - 1)
            If R > j + 1 Then LV1DataSort(j + 1, R)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Appends the reading to TextBox(5) only when FuriganaIsNarrow accepts it, so repeated
    ''' conversions build up text and rejected readings are dropped.
    ''' </summary>
    Private Sub clsFurigana_Converted(ByVal sender As Object, ByVal e As IMEComp.ConvertedEventArgs)
        If FuriganaIsNarrow(e.FuriganaString) = True Then
            With TextBox(5)
                .Text = .Text & e.FuriganaString
            End With
        End If
    End Sub
    ''' <summary>
    ''' Mode 1 turns the IME off so a code can be typed directly; any other value starts the box in
    ''' half-width katakana input.
    ''' </summary>
    Private Sub TksClassSet(ByVal Index As Integer)

        If Cfg.TksClassSearchCodeMode = 1 Then
            TextBox(Index).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(Index).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
        End If

    End Sub
    ''' <summary>
    ''' Same rule as TksClassSet, applied to TextBox(19) with Cfg.StaffSearchCodeMode.
    ''' </summary>
    Private Sub StaffSet()

        If Cfg.StaffSearchCodeMode = 1 Then
            TextBox(19).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(19).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
        End If

    End Sub
    ''' <summary>
    ''' Same rule as TksClassSet, applied to TextBox(25) with Cfg.TksMotiveSearchCodeMode.
    ''' </summary>
    Private Sub TksMotiveSet()
        If Cfg.TksMotiveSearchCodeMode = 1 Then
            TextBox(25).ImeMode = Windows.Forms.ImeMode.Off
        Else
            TextBox(25).ImeMode = Windows.Forms.ImeMode.KatakanaHalf
        End If

    End Sub
    Private Sub DataViewLank()
        LankTxt1.Text = Tks_GetLankStr_Raiten(Me.TksDefData.Lank1Code)
        LankTxt2.Text = Tks_GetLankStr_Kingaku(Me.TksDefData.Lank2Code)
    End Sub

    ''' <summary>
    ''' Scrolls ListView1 by moving its top item when the wheel turns over the form. Because "/"
    ''' gives a Double, the result is rounded on assignment: with top item 10, one notch down (Delta
    ''' -120) gives 10.8, so 11; one notch up gives 9.2, so 9.
    ''' </summary>
    Private Sub Wnd_Tks_for_zalvinia_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim LVItem As New ListViewItem
        Try

            Dim MOV As Integer

            ' With an empty list TopItem is Nothing, the exception is caught and nothing scrolls.
            MOV = ListView1.TopItem.Index

            MOV = MOV - e.Delta / 150
            If MOV < 0 Then Exit Sub
            If MOV > ListView1.Items.Count Then Exit Sub
            LVItem = ListView1.Items(MOV)
            ListView1.TopItem = LVItem

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Places every control by hand from the form's current size; a minimized form is skipped so no
    ''' layout is computed from its collapsed size.
    ''' </summary>
    Private Sub Wnd_Tks_for_zalvinia_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim LbWH As Integer
        Dim LbWH_F As Single
        Try
            If Me.WindowState <> FormWindowState.Minimized Then
                Dim L As Integer
                Dim B As Integer
                Dim LT As Integer
                Dim RT As Integer

                L = 3
                ' All bottom buttons share one row 70 pixels above the form's bottom edge, with
                ' Button1 to Button4 at 80-pixel steps from the left.
                Button1.Top = Me.Height - 70
                Button1.Left = L
                Button2.Top = Button1.Top
                Button2.Left = L + 80
                Button3.Top = Button1.Top
                Button3.Left = L + 160
                Button4.Top = Button1.Top
                Button4.Left = L + 240

                ' The middle groups scale with the width: at Width 1200, Button10 starts at 444
                ' and Button5 at 630.
                LT = Me.Width * 0.37
                Button10.Top = Button1.Top
                Button10.Left = LT
                Button11.Top = Button1.Top
                Button11.Left = LT + 30
                Button12.Top = Button1.Top
                Button12.Left = LT + 68
                Button13.Top = Button1.Top
                Button13.Left = LT + 105

                RT = Me.Width * 0.525
                Button5.Top = Button1.Top
                Button5.Left = RT
                Button6.Top = Button1.Top
                Button6.Left = RT + 80
                Button7.Top = Button1.Top
                Button7.Left = RT + 160
                Button8.Top = Button1.Top
                Button8.Left = RT + 240
                B = Me.Width - 102
                Button9.Top = Button1.Top
                Button9.Left = B

                ' Must run before the Else branch below, which sizes Bikou2 from ListView1.Top.
                LV1Set()


                StatusLbl.Top = 7
                StatusLbl.Left = Me.Width - 751

                Bikou2.Top = 32
                Bikou2.Left = 868

                ' Thumbnails appear only when the form is wider than 900 and ImgMode is 1;
                ' otherwise the boxes are hidden and Bikou2 takes their space.
                If Me.Width > 900 And ImgMode = 1 Then

                    ' The boxes are hidden while they are resized and shown again once placed, so
                    ' they do not paint at mixed sizes.
                    Lb1.Visible = False
                    Lb2.Visible = False
                    Lb3.Visible = False
                    Lb4.Visible = False

                    ' Splits the width right of x=868 into four squares. At Width 1300: (428/4)-7
                    ' = 100, so the boxes are 100 wide with lefts 868, 970, 1072 and 1174 and a
                    ' top of 282; Bikou2 becomes 406 by 247.
                    LbWH_F = ((Me.Width - 872) / 4) - 7
                    LbWH = Fix(LbWH_F)

                    Lb1.Size = New Size(LbWH, LbWH)
                    Lb2.Size = New Size(LbWH, LbWH)
                    Lb3.Size = New Size(LbWH, LbWH)
                    Lb4.Size = New Size(LbWH, LbWH)

                    ' The row's bottom edge is fixed at 382, just above the list top of 389 used
                    ' by list modes 0 to 2.
                    Lb1.Top = 382 - LbWH
                    Lb2.Top = Lb1.Top
                    Lb3.Top = Lb1.Top
                    Lb4.Top = Lb1.Top

                    Lb1.Left = 868
                    Lb2.Left = Lb1.Left + LbWH + 2
                    Lb3.Left = Lb2.Left + LbWH + 2
                    Lb4.Left = Lb3.Left + LbWH + 2

                    Bikou2.Width = (Lb4.Left + Lb4.Width) - Lb1.Left
                    Bikou2.Height = Lb1.Top - Bikou2.Top - 3

                    Lb1.Invalidate()
                    Lb2.Invalidate()
                    Lb3.Invalidate()
                    Lb4.Invalidate()

                    Lb1.Visible = True
                    Lb2.Visible = True
                    Lb3.Visible = True
                    Lb4.Visible = True

                Else
                    Lb1.Visible = False
                    Lb2.Visible = False
                    Lb3.Visible = False
                    Lb4.Visible = False

                    ' Without thumbnails, Bikou2 reaches down to the list, so its height depends
                    ' on the list position set by LV1Set.
                    Bikou2.Width = Me.Width - 890
                    Bikou2.Height = ListView1.Top - Bikou2.Top - 3

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets ListView1's bounds from Cfg.TksWndLV1Mode: modes 0 to 2 start at top 389 with left
    ''' edges 868, 462 and 3, and mode 3 spans the full width from top 627. Any other value leaves
    ''' the list where it is. The four mode buttons always follow the list's top-left corner at
    ''' 20-pixel steps.
    ''' </summary>
    Private Sub LV1Set()
        Select Case Cfg.TksWndLV1Mode
            Case 0
                ListView1.Top = 389
                ListView1.Left = 868
                ListView1.Width = Me.Width - 892
                ListView1.Height = Me.Height - 464
            Case 1
                ListView1.Top = 389
                ListView1.Left = 462
                ListView1.Width = Me.Width - 484
                ListView1.Height = Me.Height - 464
            Case 2
                ListView1.Top = 389
                ListView1.Left = 3
                ListView1.Width = Me.Width - 25
                ListView1.Height = Me.Height - 464
            Case 3
                Try
                    ListView1.Top = 627
                    ListView1.Left = 3
                    ListView1.Width = Me.Width - 25
                    ListView1.Height = Me.Height - 702
                Catch ex As Exception
                End Try
        End Select


        Button30.Top = ListView1.Top
        Button30.Left = ListView1.Left
        Button31.Top = ListView1.Top
        Button31.Left = Button30.Left + 20

        Button32.Top = ListView1.Top
        Button32.Left = Button31.Left + 20

        Button33.Top = ListView1.Top
        Button33.Left = Button32.Left + 20

    End Sub

    ''' <summary>
    ''' The chosen mode is stored in Cfg, so later Resize calls keep it; Button31 to Button33 below
    ''' do the same for modes 1 to 3.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cfg.TksWndLV1Mode = 0
        LV1Set()
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cfg.TksWndLV1Mode = 1
        LV1Set()
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cfg.TksWndLV1Mode = 2
        LV1Set()
    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cfg.TksWndLV1Mode = 3
        LV1Set()
    End Sub

    ''' <summary>
    ''' Opens the record behind the double-clicked row. The row's Text chooses the kind, and subitem
    ''' 9 gives the LV1Data index whose IndexCode is the database key.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        Dim trn As OleDb.OleDbTransaction
        Dim INC As String
        Dim stI As String
        Dim procName As String

        Dim SendMailW As New Wnd_TksSendMailView

        ' Focus goes back to the input control chosen by BFocus first, so the list does not keep
        ' focus after the click.
        Select Case BFocus
            Case 0
                TextBox(St).Focus()
            Case 1
                Bikou1.Focus()
            Case 2
                Bikou2.Focus()
        End Select

        Try
            ' With no selection Item(0) throws, and the outer Catch makes the double-click do
            ' nothing.
            procName = ListView1.SelectedItems.Item(0).Text
            INC = ListView1.SelectedItems.Item(0).SubItems(9).Text

            If INC.Length > 0 Then
                If Val(GetNumStr(INC)) >= 0 Then

                    Select Case procName
                        Case " "
                            INC = LV1Data(Val(INC)).IndexCode
                            Try
                                cmd = Db.CreateCommand
                                ' OleDb binds "?" placeholders by position, so the parameter name
                                ' is not used and only the order of parameters matters.
                                cmd.CommandText = "SELECT * FROM [Uri_Main] WHERE [Index]=?"
                                cmd.Parameters.AddWithValue("@Index", INC)
                                dtr = cmd.ExecuteReader
                                If dtr.Read = True Then


                                    ' The sale window opens only when the Uri_Main row exists.
                                    ProductMode_Wnd_Uri_Show(1, INC, "")

                                End If
                                dtr.Close()

                            Catch ex As Exception

                            End Try

                        Case "予約"

                            INC = LV1Data(Val(INC)).IndexCode
                            Try
                                cmd = Db.CreateCommand
                                cmd.CommandText = "SELECT * FROM [Reserve] WHERE [Index]=?"
                                cmd.Parameters.AddWithValue("@Index", INC)
                                dtr = cmd.ExecuteReader
                                If dtr.Read = True Then

                                    stI = ""
                                    ' An optional text file named after the index code holds extra
                                    ' text for the reservation, passed last to the edit window;
                                    ' without the file it is empty.
                                    If LenDir(Cfg.DataPath & "Reserve\" & INC & ".txt") = True Then
                                        stI = System.IO.File.ReadAllText(Cfg.DataPath & "Reserve\" & INC & ".txt")
                                    End If

                                    ' EditWndOpen is set to 1 once the window is shown, so further
                                    ' double-clicks do not open a second reservation editor while
                                    ' it stays 1.
                                    If EditWndOpen = 0 Then
                                        Wnd_Reserve_Edit.Show(Me, 1, _
                                                    INC, _
                                                    SRtrim(dtr.Item("Date")), SRtrim(dtr.Item("Time")), SRtrim(dtr.Item("WorkTime")), _
                                                    SRtrim(dtr.Item("TksCode")), SRtrim(dtr.Item("TksName")), SRtrim(dtr.Item("StaffCode")), "", stI)

                                        EditWndOpen = 1
                                    End If

                                    ' The worker is cancelled and messages are pumped until it
                                    ' stops, because RunWorkerAsync throws while the worker is
                                    ' still busy.
                                    Try
                                        BackgroundWorker2.CancelAsync()
                                        Do While BackgroundWorker2.IsBusy
                                            Application.DoEvents()
                                        Loop
                                    Catch ex As Exception

                                    End Try

                                    InvokeCounter2 = 0
                                    BackgroundWorker2.RunWorkerAsync()

                                End If
                                dtr.Close()

                            Catch ex As Exception

                            End Try

                        Case "MAIL"
                            INC = LV1Data(Val(INC)).IndexCode
                            ' Only a No result deletes the SendMail row, inside a transaction; any
                            ' other result leaves the row and the list unchanged.
                            If SendMailW.ShowDialog(Me, INC) = Windows.Forms.DialogResult.No Then
                                Try
                                    cmd = Db.CreateCommand
                                    trn = Db.BeginTransaction()
                                    cmd.Transaction = trn
                                    cmd.CommandText = "DELETE FROM [SendMail] WHERE [Index]=?"
                                    cmd.Parameters.AddWithValue("@Index", INC)
                                    cmd.ExecuteNonQuery()
                                    trn.Commit()

                                Catch ex As Exception


                                End Try

                                ' The row is blanked and its Text set to "****", which matches no
                                ' case above, so later double-clicks on it do nothing.
                                With Me.ListView1.SelectedItems.Item(0)
                                    .Text = "****"
                                    .SubItems(1).Text = " "
                                    .SubItems(2).Text = " "
                                    .SubItems(3).Text = " "
                                    .SubItems(4).Text = " "
                                    .SubItems(5).Text = " "
                                    .SubItems(6).Text = " "
                                    .SubItems(7).Text = " "
                                    .SubItems(8).Text = " "
                                    .SubItems(9).Text = " "
                                End With
                            End If


                    End Select
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each selection change reloads the thumbnail paths for the new row.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        imgRedraw()
    End Sub

    ''' <summary>
    ''' Clears all four paths first, so rows that are not of the " " kind, or a lookup that throws,
    ''' leave no paths from an earlier row. Paths are loaded from LV1Data only when ImgMode is 1.
    ''' </summary>
    Private Sub imgRedraw()
        imgPath1 = ""
        imgPath2 = ""
        imgPath3 = ""
        imgPath4 = ""
        If ImgMode = 1 Then
            Try
                Dim procName As String
                Dim INC As String
                procName = ListView1.SelectedItems.Item(0).Text
                INC = ListView1.SelectedItems.Item(0).SubItems(9).Text

                If INC.Length > 0 Then
                    If Val(GetNumStr(INC)) >= 0 Then
                        If procName = " " Then
                            imgPath1 = LV1Data(Val(INC)).Img1
                            imgPath2 = LV1Data(Val(INC)).Img2
                            imgPath3 = LV1Data(Val(INC)).Img3
                            imgPath4 = LV1Data(Val(INC)).Img4
                            Try
                                Lb1.Invalidate()
                                Lb2.Invalidate()
                                Lb3.Invalidate()
                                Lb4.Invalidate()
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub Lb1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The editor opens only when LenDir accepts the path; the number passed tells the editor
        ' which of the four slots is being edited.
        If LenDir(imgPath1) = True Then
            ImageEdit(1, imgPath1)
        End If
    End Sub

    Private Sub Lb1_Paint(ByVal sender As Object, ByVal e As Windows.Forms.PaintEventArgs)
        DrawImg(imgPath1, sender, e)
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub Lb3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If LenDir(imgPath3) = True Then
            ImageEdit(3, imgPath3)
        End If
    End Sub

    Private Sub Lb3_Paint(ByVal sender As Object, ByVal e As Windows.Forms.PaintEventArgs)
        DrawImg(imgPath3, sender, e)
    End Sub

    '------------------------------------------------------------------------------------------
    Private Sub Lb2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If LenDir(imgPath2) = True Then
            ImageEdit(2, imgPath2)
        End If
    End Sub
    Private Sub Lb2_Paint(ByVal sender As Object, ByVal e As Windows.Forms.PaintEventArgs)
        DrawImg(imgPath2, sender, e)
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub Lb4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If LenDir(imgPath4) = True Then
            ImageEdit(4, imgPath4)
        End If
    End Sub
    Private Sub Lb4_Paint(ByVal sender As Object, ByVal e As Windows.Forms.PaintEventArgs)
        DrawImg(imgPath4, sender, e)
    End Sub


    ''' <summary>
    ''' Builds a path from the first four characters of ID: for ID "ABCD0001" it gives Cfg.DataPath
    ''' &amp; "SCanData\UABCD\ABCD0001". An ID shorter than four characters makes Substring throw.
    ''' </summary>
    Private Function GetImgPath(ByVal ID As String) As String
        GetImgPath = Cfg.DataPath & "SCanData\U" & ID.Substring(0, 4) & "\" & ID
    End Function

    ''' <summary>
    ''' Paints one thumbnail scaled to fit its PictureBox with the aspect ratio kept, at the box's
    ''' top-left corner. A Nothing path paints nothing; an empty path or one LenDir rejects fills
    ''' the area with WhiteSmoke instead.
    ''' </summary>
    Private Sub DrawImg(ByVal Path As String, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        If IsNothing(Path) = True Then
            Exit Sub
        End If

        If Path.Length <= 0 Then
            ' The fill uses the form's size, which is larger than the box; drawing is clipped to
            ' the box, so the whole box is cleared.
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, 0, 0, Me.Width, Me.Height)
            Exit Sub
        End If

        If LenDir(Path) = False Then
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, 0, 0, Me.Width, Me.Height)
            Exit Sub
        End If


        Dim iLargeMode As Boolean
        Dim k As Single


        Dim bit As New Bitmap(Path)

        ' Scales by the longer side first, then shrinks if the other side would overflow. A
        ' 300x600 image in a 100x100 box gives k = 100/600, drawn as 50x100; an 800x400 image in a
        ' 100x60 box gives k = 0.125, drawn as 100x50.
        If bit.Height > bit.Width Then
            iLargeMode = True
        Else
            iLargeMode = False
        End If

        If iLargeMode = True Then
            k = (CType(sender, PictureBox).Height) / bit.Height

            If k * bit.Width > CType(sender, PictureBox).Width Then
                k = (CType(sender, PictureBox).Width) / bit.Width
            End If

        Else
            k = CType(sender, PictureBox).Width / bit.Width

            If k * bit.Height > CType(sender, PictureBox).Height Then
                k = (CType(sender, PictureBox).Height) / bit.Height
            End If

        End If


        e.Graphics.DrawImage(bit, 0, 0, k * bit.Width, k * bit.Height)

        ' Disposing releases the file, which a Bitmap opened from a path keeps locked, so the
        ' image editor can change it afterwards.
        bit.Dispose()

    End Sub
    ''' <summary>
    ''' Shows the image editor modally and repaints all four boxes only when it returns OK, so an
    ''' edited image is read again from disk.
    ''' </summary>
    Private Sub ImageEdit(ByVal P As Integer, ByVal Path As String)
        Dim ImgEdit As New Wnd_UriImageEdit
        If ImgEdit.ShowDialog(Me, P, Path) = Windows.Forms.DialogResult.OK Then

            Lb1.Invalidate()
            Lb2.Invalidate()
            Lb3.Invalidate()
            Lb4.Invalidate()

        End If
    End Sub



    ''' <summary>
    ''' Receiving focus hands it straight to the control chosen by BFocus, the same rule used in the
    ''' double-click handler.
    ''' </summary>
    Private Sub ListView1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case BFocus
            Case 0
                TextBox(St).Focus()
            Case 1
                Bikou1.Focus()
            Case 2
                Bikou2.Focus()
        End Select
    End Sub
'------------------------------------------------------------------------------
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) '印刷
        Dim MLeft As Integer
        Dim MTop As Integer

        Dim W As Integer
        Dim H As Integer

        Dim Buff As Single

        Dim A1 As String
        Dim S1 As String
        Dim S2 As Integer

        Dim I As Integer

        Dim X1 As String
        Dim X2 As String

        W = e.PageBounds.Width
        H = e.PageBounds.Height
        ' The printable area is taken as centred on the page, so half the difference is the hard
        ' margin; it is passed negated to DrawMapHagaki to move the origin to the page corner.
        MLeft = (W - e.Graphics.VisibleClipBounds.Width) / 2
        MTop = (H - e.Graphics.VisibleClipBounds.Height) / 2

        '------------------------------------------
        Dim tmp(10000) As HAGAKITMPLATETYPE
        Dim plTxt As String
        Dim pltmplate As String = "hagaki.ini"
        Dim plAry(100) As String
        Dim i1 As Integer
        Dim lineStr As String
        Dim passN As String
        Dim tmpltCnt As Integer

        passN = Application.StartupPath & "\" & pltmplate

        '------------------------------
        plTxt = ""
        ' A missing or unreadable template leaves plTxt empty, so tmpltCnt stays 0 and
        ' DrawMapHagaki gets no entries.
        If LenDir(passN) = True Then
            Try
                plTxt = System.IO.File.ReadAllText(passN)
            Catch ex As Exception

            End Try
        End If

        tmpltCnt = 0
        If plTxt.Length > 0 Then
            lineStr = ""
            ' CR characters are skipped and each LF ends a line, so only text followed by a line
            ' feed becomes an entry; the file needs a final line break for its last line to count.
            For I = 0 To plTxt.Length - 1
                A1 = plTxt.Substring(I, 1)
                Select Case A1
                    Case vbCr
                    Case vbLf
                        S1 = 0
                        X2 = ""
                        i1 = 0
                        ' All 101 fields are cleared for every line, so fields a line leaves out
                        ' read as "" and Val turns them into 0.
                        For S2 = 0 To 100
                            plAry(S2) = ""
                        Next

                        For S2 = 0 To lineStr.Length - 1
                            X1 = lineStr.Substring(S2, 1)
                            Select Case X1
                                Case Chr(34)
                                    If S1 = 0 Then
                                        S1 = 1
                                    Else
                                        S1 = 0
                                    End If
                                Case vbTab
                                    If S1 = 0 Then
                                        plAry(i1) = X2
                                        i1 = i1 + 1
                                        X2 = ""
                                    Else
                                        X2 = X2 & X1
                                    End If
                                Case ","

                                    If S1 = 0 Then
                                        plAry(i1) = X2
                                        i1 = i1 + 1
                                        X2 = ""
                                    Else
                                        X2 = X2 & X1
                                    End If

                                Case Else
                                    X2 = X2 & X1

                            End Select

                        Next

                        ' The last field is stored only when it is not empty, while empty fields
                        ' between separators are stored as "".
                        If X2.Length > 0 Then
                            plAry(i1) = X2
                            i1 = i1 + 1
                            X2 = ""
                        End If


                        With tmp(tmpltCnt)
                            .Sel = 0
                            .Del = 0
                            .K = Val(plAry(0))
                            .x1 = Val(plAry(1))
                            .y1 = Val(plAry(2))
                            .x2 = Val(plAry(3))
                            .y2 = Val(plAry(4))
                            .fontname = plAry(5)
                            .fontsize = Val(plAry(6))

                            ' Kinds 1 to 3 take their text from the form's text boxes; kind 2 adds
                            ' TextBox(8) on a new line only when it has text; kind 3 joins
                            ' TextBox(3) and TextBox(4) and turns full-width spaces into normal
                            ' spaces. Any other kind prints fields 7 and 8 as fixed text.
                            Select Case .K
                                Case 1
                                    .Str1 = TextBox(6).Text
                                Case 2
                                    .Str1 = TextBox(7).Text
                                    If TextBox(8).Text.Length > 0 Then
                                        .Str1 = .Str1 & vbCrLf & TextBox(8).Text
                                    End If


                                Case 3
                                    .Str1 = (TextBox(3).Text & " " & TextBox(4).Text).Replace("　", " ")


                                Case Else
                                    .Str1 = plAry(7)
                                    .Str2 = plAry(8)
                            End Select
                        End With
                        tmpltCnt = tmpltCnt + 1
                        lineStr = ""
                    Case Else
                        lineStr = lineStr & A1
                End Select
            Next
        End If

        Buff = DrawMapHagaki(sender, e.Graphics, MLeft * -1, MTop * -1, W, H, Cfg.PrnHagakiPort, -1, Cfg.PrnHagakiMojiPort, 0, 0, 0, tmp, tmpltCnt)

        ' Only one page is printed per print job.
        e.HasMorePages = False
    End Sub
    '------------------------------------------------------------------------------

End Class
