''' <summary>
''' Shows a custom message box whose text, icon index, colours, title and button mode all come from
''' the shared SXMGX object. On load it splits the message into lines, adds one bold label per line,
''' and sizes and centres itself to fit. ButtonMode chooses one, two or three buttons. Button
''' clicks, and the F7, F9 and Escape keys, all go through CmdClick, which stores the choice in
''' SXMGX.YesNo as 0, 1 or 2 and closes the form.
''' </summary>
Public Class Wnd_SX_MsgboXWnd

    ''' <summary>
    ''' Holds one runtime label per message line. Load sizes it to 1001 slots, matching MsgTI.
    ''' </summary>
    Private Lbl() As System.Windows.Forms.Label

    Private Sub SX_MsgboxWnd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                Call CmdClick(1)
            Case Keys.F9
                ' F7 always answers with the first button. F9 answers only when a second button
                ' exists (ButtonMode ≥ 1), and Escape only when the third button exists
                ' (ButtonMode ≥ 2).
                If SXMGX.ButtonMode > 0 Then
                    Call CmdClick(2)
                End If
            Case Keys.Escape
                If SXMGX.ButtonMode > 1 Then
                    Call CmdClick(3)
                End If
        End Select
    End Sub

    Private Sub SX_MsgboxWnd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i3 As Short
        Dim MsgTI(1000) As String
        Dim ImageList(10) As System.Drawing.Image
       
        Dim LW as single
        Dim i as integer
        Dim ST as String
        Dim imageLeftPos as Boolean
        Dim MaxLen as Single

        Dim MaxW As Single

        Me.Icon = ProductMode_SetIcon()

        ReDim Lbl(1000)

        Try
            ImageList(0) = My.Resources.info1
            ImageList(1) = My.Resources.info2
            ImageList(2) = My.Resources.info3
            ImageList(3) = My.Resources.info4

            Cursor.Current = Cursors.WaitCursor
            ' 入力されたMSG文字列を改行をパラメータに配列にセットする
            Select Case SXMGX.Marking
                ' Marking -1 hides the icon and moves the text left to x=54. Any other value
                ' indexes ImageList, and the text then starts at x=114.
                Case -1
                    imageLeftPos = false
                    MarkImg.Visible = false
                Case Else
                    imageLeftPos = True
                    MarkImg.Image = New Bitmap(ImageList(SXMGX.Marking))
                    MarkImg.Visible = True
            End Select

            i3 = 0
            MsgTI(i3) = ""
            ' A CR starts a new line and an LF is dropped, so both CRLF and a lone CR break lines,
            ' while a lone LF does not. For example, "A" & vbCrLf & "B" gives MsgTI {"A","B"}.
            For i = 0 To SXMGX.Msg.Length - 1
                ST = SXMGX.Msg.Substring(i, 1)
                Select Case Asc(ST)
                    Case Is = 13
                        i3 += 1
                        MsgTI(i3) = ""
                    Case Is = 10
                    Case Else
                        MsgTI(i3) = MsgTI(i3) & ST
                End Select
            Next i
            ' Converts the last index into a line count. Text after the final CR counts as a line,
            ' but an empty tail does not. Empty lines in the middle are kept, and an empty message
            ' creates no labels.
            If MsgTI(i3).Length > 0 Then i3 += 1

            MaxW = 0
            For i = 0 To i3 - 1
                Lbl(i) = New System.Windows.Forms.Label()
                Me.Controls.Add(Lbl(i))
                Lbl(i).Name = "Lbl" & i.ToString
                Lbl(i).Text = MsgTI(i)
                Lbl(i).Font = New  System.Drawing.Font(Cfg.PrnGothicFontName, 14, FontStyle.Bold)
                Select Case imageLeftpos
                    Case False
                        ' Each label sits 24 px below the previous one, starting at y=60.
                        Lbl(i).Location = New System.Drawing.Point(18 * 3, 60 + i * 24)
                    Case Else
                        Lbl(i).Location = New System.Drawing.Point(38 * 3, 60 + i * 24)
                End Select

                Lbl(i).AutoSize = True
                Lbl(i).ForeColor = ColorTranslator.FromWin32(SXMGX.Color2)
                System.Windows.Forms.Application.DoEvents()
                ' MaxW ends as the width of the widest label and drives the form width.
                If MaxW < Lbl(i).Width Then MaxW = Lbl(i).Width
            Next i

            ' After the loop, i equals the line count, so the height is 146 + 24 per line with
            ' room for at least three lines. Two lines give 218, and five give 266.
            If i < 3 Then
                Me.Height = 146 + (3 * 24)
            Else
                Me.Height = 146 + (i * 24)
            End If

            ' The width is 100 plus the text margin plus the widest line, with a minimum of 555.
            ' For example, with the icon shown and MaxW=300, 100+114+300=514, which is raised to
            ' 555.
            MaxLen = 100 + If(imageLeftPos, 38 * 3, 18 * 3) + MaxW
            Me.Width = CType(MaxLen, Integer)
            If Me.Width < (185 * 3) Then Me.Width = 185 * 3

            Try
                Dim r As Rectangle

                r = Screen.PrimaryScreen.Bounds
                LW = r.Width - Me.Width
                ' Centres the form on the primary screen. If this fails, the form keeps its
                ' default position.
                Me.Location = New System.Drawing.Point(r.Width / 2 - Me.Width / 2, r.Height / 2 - Me.Height / 2)
                Me.TopMost = True
            Catch ex As System.Exception
            End Try

            TitleHeaderLbl.BackColor = ColorTranslator.FromWin32(SXMGX.Color1)
            TitleHeaderLbl.Text = SXMGX.TitleStr
            TitleHeaderLbl.Location = New Point(0, 0)
            TitleHeaderLbl.AutoSize = False
            TitleHeaderLbl.Width = Me.Width
            TitleHeaderLbl.TextAlign = ContentAlignment.MiddleCenter

            For i = 1 To 3
                ' Buttons are found by name, and all three are placed 40 px above the bottom edge.
                Me.Controls("Button" + i.ToString).Top = Me.Height - (40)
                Me.Controls("Button" + i.ToString).Height = 29
                Me.Controls("Button" + i.ToString).Width = 130
            Next i

            Select Case SXMGX.Buttonmode
                Case Is = 0
                    Button1.Text = "ＯＫ"
                    Button1.Left = CType((Me.Width / 2) - (Button1.Width / 2), Integer)

                    Button1.Visible = True
                    Button2.Visible = False
                    Button3.Visible = False
                Case Is = 1
                    Button1.Text = "F7:はい"
                    ' With a width of 555, Yes sits at 185-130=55 and No sits at 370.
                    Button1.Left = CType(Me.Width / 3 - Button1.Width, Integer)
                    Button1.Visible = True
                    Button2.Text = "F9:いいえ"
                    Button2.Left = CType(Me.Width / 3 * 2, Integer)
                    Button2.Visible = True
                    Button3.Visible = False
                Case Else
                    Button1.Text = "F7:はい"
                    Button1.Left = CType(Me.Width / 4 - Button1.Width, Integer)
                    Button1.Visible = True
                    Button2.Text = "F9:いいえ"
                    Button2.Left = CType((Me.Width / 4 * 2) - (Button2.Width / 2), Integer)
                    Button2.Visible = True
                    Button3.Text = "ｷｬﾝｾﾙ"
                    Button3.Left = CType(Me.Width / 4 * 3, Integer)
                    Button3.Visible = True
            End Select

            Cursor.Current = Cursors.Default
            WndButtonInitialize(Me, 1)
            ' Lets the form see F7, F9 and Escape before the focused button does.
            Me.KeyPreview = True

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub CmdClick(ByVal Index As Integer)
        Try
            ' Index 1, 2 or 3 becomes YesNo 0, 1 or 2. The form closes even if this assignment
            ' fails.
            SXMGX.YesNo = Index - 1
        Catch ex As System.Exception
        End Try
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call CmdClick(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call CmdClick(2)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call CmdClick(3)
    End Sub

End Class
