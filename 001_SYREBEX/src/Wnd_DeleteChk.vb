Imports System.Data.OleDb
Imports System.Math
Imports System.Security.Cryptography

''' <summary>
''' Shows a password check and reports the outcome through Cfg.YesNo, which the code sets to 0 when
''' the password matches and to -1 on cancel, then closes the form. Confirming (Enter, F7, Button1)
''' and cancelling (Escape, F9, Button2) both go through FunctionMenu. Controls are found by name
''' with a numeric suffix, so TextBox(1) means the control named "TextBox1". St tracks which text
''' box last had focus so F2 can act on it.
''' </summary>
Public Class Wnd_DeleteChk
    ''' <summary>
    ''' Index of the text box that last received focus, set in TextBox_GotFocus and used by F2.
    ''' </summary>
    Private St As Integer
    Private EditFlag As Integer, Key_Shift As Integer
    Private Key_Alt As Integer, Key_Ctrl As Integer
    Private TxtInitialize As Integer, TxtStart As Integer
    Private TxtEnd As Integer, TxtBeforeStr As String
    Dim wkBackColor As Color
    ''' <summary>
    ''' KeyPreview is set in Load, so these keys reach the form before the focused text box.
    ''' </summary>
    Private Sub Wnd_DeleteChk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(2)
            Case Keys.Enter, Keys.Return
                FunctionMenu(1)
            Case Keys.PageUp '頭
            Case Keys.PageDown 'しり
            Case Keys.F2
                ' F2 toggles: with nothing selected it selects all, otherwise it drops the
                ' selection and puts the caret after the last character.
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9
                ' Ctrl+Shift+F9 re-centres the window; F9 with any other modifiers cancels like
                ' Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.F4 'INS
            Case Keys.End 'しり
        End Select
        '*  シフト/コントロール/オルト キー     *
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then
            Key_Shift = 1
        Else
            Key_Shift = 0
        End If
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then
            Key_Alt = 1
        Else
            Key_Alt = 0
        End If
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then
            Key_Ctrl = 1
        Else
            Key_Ctrl = 0
        End If
    End Sub
    ''' <summary>
    ''' Enter and Escape are already acted on in KeyDown, so their characters are marked handled
    ''' here and not processed further.
    ''' </summary>
    Private Sub Wnd_DeleteChk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(&H1B) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Wnd_DeleteChk_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        '*  シフト/コントロール/オルト キー     *
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            Else
                Key_Shift = 0
            End If
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            Else
                Key_Alt = 0
            End If
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            Else
                Key_Ctrl = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_DeleteChk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            ' Start, end and initial indexes are all 1, so the loop below wires focus handlers for
            ' TextBox1 only and that box gets initial focus.
            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1
            SetWndTabs(Me)
            For i As Integer = TxtStart To TxtEnd
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
            Next
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)
            Call Data_Init()
            Me.Cursor = Cursors.Default
            ' Needed so the form-level KeyDown and KeyPress handlers see keys typed into the text
            ' box.
            Me.KeyPreview = True
            Me.ActiveControl() = TextBox(TxtInitialize)
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub
    Private Sub Data_Init()
        TextBox(1).Text = ""
    End Sub
    ''' <summary>
    ''' Index 1 confirms and 2 cancels; any other index does nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                Dim DeletePass As String = SystemValueGet("削除パス")
                ' An empty stored value falls back to a fixed built-in password.
                If Len(DeletePass) = 0 Then
                    DeletePass = "99999"
                End If
                ' Exact string comparison, so case and surrounding spaces must match the stored
                ' value.
                If TextBox(1).Text = DeletePass Then
                    Cfg.YesNo = 0
                    Close()
                Else
                    SX_Msgbox("重要操作のパスワードが違います", 8, APPNAME)
                    TextBox(1).Focus()
                End If
            Case 2
                Cfg.YesNo = -1
                Close()
        End Select
    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nummm As Integer = 0
        Dim wkMENU As String
        wkMENU = CType(sender, Button).Name
        ' Parses the number after "Button", e.g. "Button2" gives 2 and cancels; a non-numeric
        ' suffix throws here.
        nummm = CType(wkMENU.Substring(("Button").Length, wkMENU.Length - ("Button").Length), Integer)
        System.Windows.Forms.Application.DoEvents()
        Call FunctionMenu(nummm)
    End Sub
    Private Function Button(ByVal Index As Integer) As Button
        ' Name lookup; the result is Nothing when no control has that name.
        Return Controls.Item("Button" + Index.ToString)
    End Function
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Return Controls.Item("TextBox" + index.ToString)
    End Function
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ix As Integer
        Dim wkTEXT As String
        wkTEXT = CType(sender, System.Windows.Forms.TextBox).Name
        ' Same name-suffix parsing as Button_Click, e.g. "TextBox1" gives 1.
        ix = CType(wkTEXT.Substring(("TextBox").Length, wkTEXT.Length - ("TextBox").Length), Integer)
        Try
            ' Keeps the text as it was on entry and records this box in St for the F2 key.
            TxtBeforeStr = TextBox(ix).Text
            TextBox(ix).TabIndex = 0
            TextBox(ix).TabStop = True
            TextBox(ix).SelectAll()
            St = ix
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ix As Integer
        Dim wkTEXT As String
        wkTEXT = CType(sender, System.Windows.Forms.TextBox).Name
        ix = CType(wkTEXT.Substring(("TextBox").Length, wkTEXT.Length - ("TextBox").Length), Integer)
        ' Tab stop is enabled only while the box has focus and removed again when focus leaves.
        TextBox(ix).TabStop = False
    End Sub
    ''' <summary>
    ''' Same as pressing Enter or F7.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    ''' <summary>
    ''' Same as pressing Escape.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
End Class
