' Runs UriCalcMain over the Tks table one Code at a time, in CODEINDEX order, while showing
' progress and letting the user stop. Load arms a short timer so the work starts once the form is
' shown. The tick pumps messages after each row so Button1 or F9 can reach ChkStop and set BStop.
' The form then closes with OK, or with Cancel if it was stopped or failed.
Option Strict Off
Option Explicit On

Public Class Wnd_SystemLank
    Private BStop As Integer
    Private Result As Integer
#Region "FORM LOAD"
    Private Sub Wnd_SystemLank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F9
                ChkStop()
        End Select
    End Sub

    Private Sub Wnd_SystemLank_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape are marked handled so these keys do nothing while the run is in
        ' progress.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Wnd_SystemLank_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button1.Visible = False
        PB1.Visible = False
        Me.KeyPreview = True
        Result = 0
        Me.Icon = ProductMode_SetIcon()
        Call WndButtonInitialize(Me, 1)
        ' The 10 ms timer puts the long loop after the form has been painted, instead of inside
        ' Load.
        Timer1.Interval = 10
        Timer1.Enabled = True
    End Sub
#End Region
#Region "メイン処理"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim SQLStr As String
        Dim JDBCommand As OleDb.OleDbCommand
        Dim JDBReader As OleDb.OleDbDataReader = Nothing
        Dim WTKS() As TKSCALCTYPE
        Dim Areturn As Integer = 1
        ReDim WTKS(1)
        ' The timer is turned off first, because the DoEvents calls below could otherwise let
        ' another tick start the loop again.
        Timer1.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        Dim TKSCnt As Integer = 0
        Try
            Dim command As New OleDb.OleDbCommand("SELECT COUNT(*) FROM [Tks]", Db)
            ' If the count fails, TKSCnt stays 0 and the bar gets a maximum of 0.
            TKSCnt = command.ExecuteScalar

        Catch ex As Exception

        End Try
        PB1.Minimum = 0
        PB1.Maximum = Math.Max(TKSCnt - 1, 0)
        PB1.Visible = True
        Button1.Visible = True
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        BStop = 0
        Areturn = 0
        Try
            JDBCommand = Db.CreateCommand()
            SQLStr = "SELECT * FROM [Tks] ORDER BY [CODEINDEX]"
            JDBCommand.CommandText = SQLStr
            JDBReader = JDBCommand.ExecuteReader()
            While JDBReader.Read()

                Try
                    ' With 5 rows, Maximum is 4, so the values go from 1 to 4. The fifth increment
                    ' goes past Maximum, and its error is caught here.
                    PB1.Value += 1
                Catch ex As Exception

                End Try

                WTKS(0).Code = SRtrim(JDBReader.Item("Code"))
                ' Only WTKS(0) is filled, and the count passed is 1.
                Call UriCalcMain(WTKS, 1, "")
                System.Windows.Forms.Application.DoEvents()
                If BStop <> 0 Then
                    Result = -1
                    Exit While
                End If
            End While
            JDBReader.Close()
        Catch ex As Exception
            Result = -1
        Finally
            If JDBReader IsNot Nothing Then JDBReader.Close()
        End Try
        If Result = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call ChkStop()
    End Sub
    Private Sub ChkStop()
        ' BStop is set only when SX_Msgbox returns 64. The loop checks BStop after each row.
        If SX_Msgbox("再評価を中止しますか？", vbOKCancel + vbCritical, APPNAME) = 64 Then
            BStop = -1
        End If
    End Sub
#End Region
End Class
