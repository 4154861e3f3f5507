Option Explicit On
Imports System.Data.OleDb

''' <summary>
''' 送信メール（[SendMail] の1件）の表示。閉じると OK、F3:削除で確認後 No を返す（削除は呼び出し側）。
''' </summary>
Public Class Wnd_TksSendMailView

    ''' <summary>
    ''' The [SendMail] Index given to ShowDialog; Data_Set reads it during Load, so it must be
    ''' stored before the base ShowDialog runs.
    ''' </summary>
    Dim _p2 As String

    ''' <summary>
    ''' The caller gets OK when the form is closed and No when deletion is confirmed; this form
    ''' never deletes the row itself.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As String) As System.Windows.Forms.DialogResult
        _p2 = p2
        Return MyBase.ShowDialog(Owner)
    End Function

    Private Sub Wnd_TksSendMailView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception only restores the cursor, so the form can still open with some fields
        ' unfilled.
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            SetWndTabs(Me)
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)

            Call Data_Set()

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            Me.ActiveControl = Button2
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '[SendMail]の1件を表示
    Private Sub Data_Set()
        Dim Cmd As OleDbCommand
        Dim Rd As OleDbDataReader
        Dim TksCode As String
        Dim FName As String
        Try
            Cmd = Db.CreateCommand
            Cmd.CommandText = "SELECT * FROM [SendMail] WHERE [Index]=?"
            ' A Nothing key becomes an empty string, so the reader matches no row and the controls
            ' keep their design-time text.
            Cmd.Parameters.AddWithValue("@Index", If(_p2, ""))
            Rd = Cmd.ExecuteReader()
            If Rd.Read() = True Then
                TksCode = SRtrim(Rd("Code"))
                ' Index は yyyyMMddHHmm で始まる
                Label2.Text = _p2
                ' The first 12 characters are split 4/2/2/2/2, e.g. "ABCDEFGHIJKL…" shows as
                ' "ABCD/EF/GH IJ:KL"; a shorter Index is shown unchanged.
                If _p2.Length >= 12 Then
                    Label2.Text = _p2.Substring(0, 4) & "/" & _p2.Substring(4, 2) & "/" & _p2.Substring(6, 2) & " " & _p2.Substring(8, 2) & ":" & _p2.Substring(10, 2)
                End If
                Label4.Text = SRtrim(Rd("Name")) & " <" & SRtrim(Rd("Addr")) & ">"
                ' Val turns a non-numeric Flag into 0, so only 1 gives the PC label and every
                ' other value gives the mobile one.
                Select Case Val(SRtrim(Rd("Flag")))
                    Case 1
                        Label6.Text = "PCﾒｰﾙ "
                    Case Else
                        Label6.Text = "携帯ﾒｰﾙ "
                End Select
                ' Status 1 shows the in-progress text; otherwise Result decides, with only 1
                ' counting as sent.
                Select Case Val(SRtrim(Rd("Status")))
                    Case 1
                        Label6.Text &= "送信中"
                    Case Else
                        If Val(SRtrim(Rd("Result"))) = 1 Then
                            Label6.Text &= "送信済"
                        Else
                            Label6.Text &= "【ＮＧ】"
                        End If
                End Select
                TextBox1.Text = MailSaShikomi(SRtrim(Rd("Subject")), TksCode)
                ' 本文はメール送信と同じ場所のファイル
                FName = "SendMail\" & SRtrim(Rd("BodyFileName"))
                TextBox2.Text = ""
                ' The body stays empty when there is no file name or LenDir returns False.
                If SRtrim(Rd("BodyFileName")).Length > 0 Then
                    If LenDir(FName) = True Then
                        TextBox2.Text = MailSaShikomi(System.IO.File.ReadAllText(FName), TksCode)
                    End If
                End If
            End If
            ' An exception before this line skips the Close, and the empty Catch hides it.
            Rd.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 3  '削除
                ' Only a return value of 64 counts as confirmation; any other answer leaves the
                ' form open.
                If SX_Msgbox("このメールの履歴を削除しますか？", 5, APPNAME) = 64 Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.No
                    Me.Close()
                End If
            Case 9  '閉じる
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
        End Select
    End Sub

    Private Sub Wnd_TksSendMailView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Load sets KeyPreview, so these keys work whichever control has focus; Escape and F9 both
        ' close with OK.
        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(9)
            Case Keys.F3
                FunctionMenu(3)
            Case Keys.F9
                FunctionMenu(9)
        End Select
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(9)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

End Class
