Option Strict Off
Option Explicit On

''' <summary>
''' Takes the postal-code CSV the user picks, puts it beside the executable as ZIPCODEFILENAME and
''' runs Wnd_ZipCodeDBCreate, which builds ZIPCODEMDBFILENAME from it for the postal-code lookup.
''' </summary>
Public Class Wnd_ZipCodeFile

    ''' <summary>
    ''' Sets up the wait cursor, icon, buttons, tab order and key handling, then shows the download
    ''' source under the fixed text. If LenDir reports the CSV already beside the executable, its
    ''' full path goes into TextBox1; otherwise the box starts empty, so F7 will ask for a file.
    ''' </summary>
    Private Sub Wnd_ZipCodeFile_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)
            SetWndTabs(Me)
            ' KeyPreview lets the form's KeyDown see Esc, F4, F7 and F9 before the focused text
            ' box does.
            Me.KeyPreview = True
            Label4.Text = "郵便番号データ（全国一括・CSV）は次から入手できます" & vbCr & ZIPCODEURL
            If LenDir(Application.StartupPath & "\" & ZIPCODEFILENAME) Then
                TextBox1.Text = Application.StartupPath & "\" & ZIPCODEFILENAME
            Else
                TextBox1.Text = ""
            End If
            Me.ActiveControl = TextBox1
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps keys to the same FunctionMenu cases as the buttons: Esc and plain F9 cancel (2), F4
    ''' browses (3) and F7 creates (1). Shift+Ctrl+F9 recenters the window instead.
    ''' </summary>
    Private Sub Wnd_ZipCodeFile_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Call FunctionMenu(2)
            Case Keys.F4
                Call FunctionMenu(3)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F9
                ' Both modifier bits must be set in KeyData. Shift alone or Ctrl alone with F9
                ' falls through to cancel.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Marks the Enter and Escape characters as handled so the focused control does not also act on
    ''' them. Their actions come only from KeyDown.
    ''' </summary>
    Private Sub Wnd_ZipCodeFile_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The three buttons reach the same FunctionMenu cases as F7, F9/Esc and F4, so mouse and
    ''' keyboard share one path.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub

    ''' <summary>
    ''' Case 1 checks the chosen path, copies it to Dst unless it already is Dst, runs the builder
    ''' dialog, and closes with OK only when ZipCode_Count reports rows. Case 2 closes with Cancel.
    ''' Case 3 lets the user pick a file into TextBox1.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim Dst As String = Application.StartupPath & "\" & ZIPCODEFILENAME
        Select Case Index
            Case 1  'F7:作成
                ' When LenDir rejects the typed path, the user is told, focus returns to the box,
                ' and nothing is copied.
                If LenDir(TextBox1.Text) = False Then
                    SX_Msgbox("郵便番号データ（CSV）を指定して下さい", 8, APPNAME)
                    TextBox1.Focus()
                    Exit Sub
                End If
                ' Wnd_ZipCodeDBCreate はプログラムフォルダの ZIPCODEFILENAME を読む
                If StrConv(System.IO.Path.GetFullPath(TextBox1.Text), VbStrConv.Narrow).ToUpper <> StrConv(System.IO.Path.GetFullPath(Dst), VbStrConv.Narrow).ToUpper Then
                    ' Reached only when the chosen file is not Dst. Without the normalized
                    ' comparison, choosing Dst itself, even typed in lower case or full-width,
                    ' would be deleted by Kill before FileCopy could read it.
                    Kill(Dst)
                    FileCopy(TextBox1.Text, Dst)
                End If
                ' The outcome is judged by ZipCode_Count afterwards, not by the builder's
                ' DialogResult.
                Dim Wnd As New Wnd_ZipCodeDBCreate
                Wnd.ShowDialog(Me, Me.Left, Me.Top)
                ' With zero rows the form stays open so another file can be tried. For example,
                ' 124530 rows is shown as "124,530件" through the "#,##0" format.
                If ZipCode_Count() > 0 Then
                    SX_Msgbox("郵便番号簿を作成しました（" & ZipCode_Count().ToString("#,##0") & "件）", 4, APPNAME)
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            Case 2  'F9:中止
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
            Case 3  'F4:参照
                OpenFileDialog1.Title = "郵便番号データ（CSV）を指定して下さい"
                OpenFileDialog1.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
                ' Clearing FileName opens the picker with no preset name. Cancelling the picker
                ' leaves TextBox1 unchanged.
                OpenFileDialog1.FileName = ""
                If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                    TextBox1.Text = OpenFileDialog1.FileName
                End If
                TextBox1.Focus()
        End Select
    End Sub

End Class
