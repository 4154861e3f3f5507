Public Class Wnd_POS_SX_MsgboXWnd
    ''' <summary>
    ''' Holds one label per message line; Load sizes it to 1001 slots, the same bound as its local
    ''' Msg array.
    ''' </summary>
    Private Lbl() As Label

    Private Sub SX_MsgboxWnd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F7 always picks the first button; F9 and Escape only act when ButtonMode makes the
        ' second or third button visible, so keys cannot choose a hidden button.
        Select Case e.KeyCode
            Case Keys.F7
                CmdClick(1)
            Case Keys.F9
                If SXMGX.ButtonMode > 0 Then
                    CmdClick(2)
                End If
            Case Keys.Escape
                If SXMGX.ButtonMode > 1 Then
                    CmdClick(3)
                End If
        End Select
    End Sub

    Private Sub SX_MsgboxWnd_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    End Sub

    Private Sub SX_MsgboxWnd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Ch As String
        Dim i As Integer
        Dim Msg(1000) As String
        Dim WK_Font As System.Drawing.Font
        Dim MarkImage(10) As Image
        Dim PosCnt As Short
        Dim MaxW As Single
        Dim NoMarking As Short

        Me.Icon = SYREBEX.ProductMode_SetIcon

        ReDim Lbl(1000)
        Try
            MarkImage(0) = My.Resources.info1
            MarkImage(1) = My.Resources.info2
            MarkImage(2) = My.Resources.info3
            MarkImage(3) = My.Resources.info4

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' A Marking of -1 hides the icon and sets NoMarking to 0, which puts text at x=54
            ' instead of 114; other values index MarkImage, where only slots 0 to 3 are filled.
            Select Case SXMGX.Marking
                Case -1
                    NoMarking = 0
                    MarkImg.Visible = False
                Case Else
                    NoMarking = 1
                    MarkImg.Image = New System.Drawing.Bitmap(MarkImage(SXMGX.Marking))
                    MarkImg.Visible = True
            End Select

            PosCnt = 0
            Msg(PosCnt) = ""
            ' Splits the message on CR into Msg entries and drops LF, so "A" CR LF "B" gives
            ' Msg(0)="A" and Msg(1)="B".
            For i = 0 To SXMGX.Msg.Length - 1
                Ch = SXMGX.Msg.Substring(i, 1)
                Select Case Asc(Ch)
                    Case 13
                        PosCnt = PosCnt + 1
                        Msg(PosCnt) = ""
                    Case 10
                    Case Else
                        Msg(PosCnt) = Msg(PosCnt) & Ch
                End Select
            Next
            ' The last segment counts as a line only if it has text, so a message ending in CR
            ' adds no blank label and an empty message yields PosCnt 0 and no labels.
            If Msg(PosCnt).Length > 0 Then
                PosCnt = PosCnt + 1
            End If

            MaxW = 0
            For i = 0 To PosCnt - 1
                Lbl(i) = New Label
                Me.Controls.Add(Lbl(i))
                Lbl(i).Name = "Lbl" & i.ToString
                Lbl(i).Text = Msg(i)
                Lbl(i).Font = New Font(Cfg.PrnGothicFontName, 18.0, FontStyle.Bold)
                ' NoMarking is a Short, so comparing it with False tests for 0, the no-icon case.
                If NoMarking = False Then
                    Lbl(i).Location = New Point(54, 60 + i * 24)
                Else
                    Lbl(i).Location = New Point(114, 60 + i * 24)
                End If
                Lbl(i).AutoSize = True
                Lbl(i).ForeColor = System.Drawing.ColorTranslator.FromWin32(SXMGX.Color2)
                Application.DoEvents()
                ' MaxW keeps the widest autosized label and drives the form width below.
                If MaxW < Lbl(i).Width Then
                    MaxW = Lbl(i).Width
                End If
            Next

            ' After the loop, i equals PosCnt, the line count; up to 2 lines keep 218 pixels, and
            ' 3 lines give the same 146+3*24=218, so growth is continuous, e.g. 4 lines give 242.
            If i < 3 Then
                Me.Height = 218
            Else
                Me.Height = 146 + i * 24
            End If

            ' Width is 100 plus the text margin plus the widest line, at least 550; with an icon
            ' and MaxW 300, 100+114+300=514 becomes 550.
            Me.Width = 100 + If(NoMarking = 0, 54, 114) + MaxW
            If Me.Width < 550 Then
                Me.Width = 550
            End If

            ' Centres the box over the area given by the POSNow values; if that fails the
            ' exception is ignored and the default position stays.
            Try
                Me.Top = POSNowTop + POSNowHeight / 2 - Me.Height / 2
                Me.Left = POSNowLeft + POSNowWidth / 2 - Me.Width / 2
                Me.TopMost = True
            Catch ex As Exception
            End Try

            TitleHeaderLbl.BackColor = System.Drawing.ColorTranslator.FromWin32(SXMGX.Color1)
            TitleHeaderLbl.Text = SXMGX.TitleStr
            TitleHeaderLbl.Location = New Point(0, 0)
            TitleHeaderLbl.AutoSize = False
            TitleHeaderLbl.Width = Me.Width
            TitleHeaderLbl.TextAlign = ContentAlignment.MiddleCenter

            ' Buttons are found by the names Button1 to Button3 and placed 57 pixels above the
            ' bottom edge, each 180 wide.
            For i = 1 To 3
                CType(Me.Controls("Button" & i.ToString), Button).Top = Me.Height - 57
                CType(Me.Controls("Button" & i.ToString), Button).Height = 47
                CType(Me.Controls("Button" & i.ToString), Button).Width = 180
            Next

            Select Case SXMGX.ButtonMode
                Case 0
                    'ボタン、１個
                    Button1.Text = "ＯＫ"
                    Button1.Left = Me.Width / 2 - Button1.Width / 2
                    Button1.Visible = True
                    Button2.Visible = False
                    Button3.Visible = False
                Case 1
                    'ボタン、２個
                    Button1.Text = "はい"
                    Button1.Left = (Me.Width / 3) - Button1.Width / 2
                    Button1.Visible = True

                    Button2.Text = "いいえ"
                    Button2.Left = (Me.Width / 3 * 2) - Button1.Width / 4
                    Button2.Visible = True

                    Button3.Visible = False
                Case Else
                    'ボタン、３個
                    Button1.Text = "はい"
                    ' With Width 550 and 180-pixel buttons, Button1.Left is (550-540)/4=2.5 and
                    ' Button3.Left mirrors it at 550-2.5-180=367.5, while Button2 sits at
                    ' 275-90=185.
                    Button1.Left = (Me.Width - Button1.Width * 3) / 4
                    Button1.Visible = True

                    Button2.Text = "いいえ"
                    Button2.Left = (Me.Width / 4) * 2 - Button2.Width / 2
                    Button2.Visible = True

                    Button3.Text = "ｷｬﾝｾﾙ"
                    Button3.Left = Me.Width - Button1.Left - Button3.Width
                    Button3.Visible = True

            End Select


            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' Wired here rather than with Handles, using the Button helper to find each control by
            ' name.
            For i = 1 To 3
                AddHandler CType(Button(i), Button).Click, AddressOf Me.Button_Click
            Next
            WndButtonPOSInitialize(Me, 1)
            Me.KeyPreview = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Looks up Button1, Button2 or Button3 in Me.Controls by building the name from index.
    ''' </summary>
    Private Function Button(ByVal index As Integer) As Button
        Button = CType(Me.Controls("Button" & index.ToString), Button)
    End Function

    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Application.DoEvents()
        Dim Index As Integer
        Dim WK As String
        WK = CType(sender, Button).Name
        ' Takes the text after "Button" in the control's name and converts it to the integer
        ' index, e.g. "Button3" gives 3.
        Index = WK.Substring("Button".Length, WK.Length - "Button".Length)
        Call CmdClick(Index)
    End Sub

    Private Sub CmdClick(ByVal Index As Integer)
        Try
            ' Stores the choice zero-based, so the first button gives 0, the second 1 and the
            ' third 2, before the window closes and is disposed.
            SXMGX.YesNo = Index - 1
        Catch ex As Exception

        End Try
        Me.Close()
        Me.Dispose()
    End Sub

End Class
