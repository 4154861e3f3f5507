' A modal picker for one of ten choices: labels NameLbl1 to NameLbl10 show texts fetched per
' index, and the chosen one is drawn aqua on black. The caller opens it through the ShowDialog
' overload, which stores a screen position and the initial choice before Load reads them. The
' choice lives in SSt as a zero-based index from 0 to 9, and arrow keys, label clicks and
' Data_Init all move it and redraw. Accepting writes the one-based choice into Cfg.WinStr(2) and
' closes with OK, while cancelling closes with Cancel.
Option Strict Off
Option Explicit On
Public Class Wnd_TksLankKingakuSearch

    ''' <summary>
    ''' Modifier flags, 1 while the key is held and 0 otherwise, refreshed after every KeyDown and
    ''' KeyUp.
    ''' </summary>
    Dim Key_Shift As Integer, Key_Alt As Integer, Key_Ctrl As Integer
    Dim wkBackColor As System.Drawing.Color
    ''' <summary>
    ''' Zero-based index of the highlighted label, kept within 0 to 9 by every path that sets it.
    ''' </summary>
    Dim SSt As Integer
    ''' <summary>
    ''' Left and top of the window and the initial one-based choice as text, all set only by the
    ''' ShowDialog overload below.
    ''' </summary>
    Dim _p2 As Integer, _p3 As Integer, _p4 As String

    ''' <summary>
    ''' Callers must use this overload, because Load places the window at (_p2, _p3) and Data_Init
    ''' reads _p4, and the plain ShowDialog leaves them at 0, 0 and Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As String) As System.Windows.Forms.DialogResult
        _p2 = p2 : _p3 = p3 : _p4 = p4
        Return Me.ShowDialog(Owner)
    End Function

    Private Sub DataView()
        Dim I As Integer


        For I = 1 To 10
            ' Each label gets the text for its own one-based index, passed as "1" to "10".
            NameLbl(I).Text = Tks_GetLankStr_Kingaku(I.ToString)
        Next

        DataViewColor()

    End Sub


    ''' <summary>
    ''' Repaints all ten labels so only label SSt + 1 is highlighted, e.g. SSt 2 marks NameLbl3.
    ''' </summary>
    Private Sub DataViewColor()

        Try
            Dim I As Integer

            For I = 1 To 10
                If SSt + 1 = I Then
                    NameLbl(I).ForeColor = Color.Aqua
                    NameLbl(I).BackColor = Color.Black
                Else
                    NameLbl(I).ForeColor = Color.Black
                    NameLbl(I).BackColor = Color.White
                End If

            Next
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Private Sub Wnd_TksLankKingakuSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Shift As Integer = 0

        ' Escape cancels, Enter and F7 accept, and Up and Down step the choice but stop at the
        ' first and tenth label instead of wrapping.
        Select Case e.KeyCode
        Case System.Windows.Forms.Keys.Escape
            FunctionMenu(2)
        Case System.Windows.Forms.Keys.Up

            If SSt > 0 Then
                SSt = SSt - 1
                DataView()
            End If


        Case System.Windows.Forms.Keys.Down

            If SSt < 9 Then
                SSt = SSt + 1
                DataView()
            End If

        Case System.Windows.Forms.Keys.Enter


            FunctionMenu(1)

        Case Keys.PageUp

        Case Keys.PageDown

        Case System.Windows.Forms.Keys.F1

        Case System.Windows.Forms.Keys.F2

        Case System.Windows.Forms.Keys.F3

        Case Keys.F4

        Case System.Windows.Forms.Keys.F5

        Case Keys.F6

        Case System.Windows.Forms.Keys.F7

            FunctionMenu(1)

        Case Keys.F8

        Case Keys.F9
            ' Ctrl+Shift+F9 recentres the window, while F9 with any other modifiers cancels.
            If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift And (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then

                WindowSetCenter(Me)
            Else

                FunctionMenu(2)
            End If

        Case Keys.End
            If Key_Shift = 1 Then
            End If
        End Select

        ' The flags are rebuilt from this event's KeyData after the key has been acted on, so a
        ' handler above still sees the state from the previous event.
        Key_Shift = 0 : Key_Alt = 0 : Key_Ctrl = 0

        If Shift = 0 Then
            If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
                Key_Shift = 1
            End If
            If (e.KeyData And System.Windows.Forms.Keys.Alt) = System.Windows.Forms.Keys.Alt Then
                Key_Alt = 1
            End If
            If (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
                Key_Ctrl = 1
            End If
        End If
    End Sub

    Private Sub Wnd_TksLankKingakuSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape have already been handled in KeyDown, so their characters are marked
        ' handled here and go no further.
        If e.KeyChar = Chr(13) Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True

    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)

        Try
            Dim I As Integer
            I = Index

        Catch ex As Exception
        End Try
    End Sub


    Private Sub Wnd_TksLankKingakuSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            Key_Shift = 0
            If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
                Key_Shift = 1
            Else

            End If

            Key_Alt = 0
            If (e.KeyData And System.Windows.Forms.Keys.Alt) = System.Windows.Forms.Keys.Alt Then
                Key_Alt = 1
            Else

            End If

            Key_Ctrl = 0
            If (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
                Key_Ctrl = 1
            Else

            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    Private Sub Wnd_TksLankKingakuSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


            Me.Location = New System.Drawing.Point(_p2, _p3)

            Me.Icon = ProductMode_SetIcon()

            SetWndTabs(Me)

            Dim I As Integer

            For I = 1 To 10
                ' Clicks and double-clicks from every label share two handlers that recover the
                ' index from the label's name.
                AddHandler NameLbl(I).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(I).DoubleClick, AddressOf CodeLbl_DblClick
            Next

            '　Ｘボタンと終了を無効
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)

            Me.Cursor = System.Windows.Forms.Cursors.Default


            ' KeyPreview lets the form's key handlers see keys before the focused control does.
            Me.KeyPreview = True
            Data_Init()

            Me.ActiveControl = Me.DTxt
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop


        End Try
    End Sub

    Private Sub Data_Init()

        Try

            ' Val turns the text into a number, e.g. "3" gives SSt 2; an empty, zero or
            ' non-numeric value gives -1 and a value above 10 gives 10 or more, and both cases
            ' fall back to the tenth label.
            SSt = Val(_p4) - 1


            If SSt < 0 Or SSt > 9 Then
                SSt = 9
            End If

            DataView()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim WKWin As Wnd_Section = New Wnd_Section

        Select Case Index
            Case 1
                ' Stores the choice one-based, e.g. SSt 4 becomes "5".
                Cfg.WinStr(2) = (SSt + 1).ToString
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

            Case 2
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Finds the label by name among the form's direct controls, so index must be 1 to 10.
    ''' </summary>
    Private Function NameLbl(ByVal index As Integer) As Label
        Return DirectCast(Me.Controls("NameLbl" & index.ToString), Label)
    End Function

    Private Sub CodeLbl_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim ctlName As String = DirectCast(sender, Label).Name
        ' "CodeLbl" has the same seven-character length as "NameLbl", so the digits after the
        ' prefix are taken, e.g. "NameLbl10" yields 10.
        Dim Index As Integer = CInt(ctlName.Substring("CodeLbl".Length, ctlName.Length - "CodeLbl".Length))
        Try

            Application.DoEvents()

            ' Clicking the label already selected leaves the colours as they are.
            If SSt = Index - 1 Then
                Exit Sub
            End If

            SSt = Index - 1
            DataViewColor()

        Catch ex As Exception
        End Try

    End Sub


    Private Sub CodeLbl_DblClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctlName As String = DirectCast(sender, Label).Name
        Dim Index As Integer = CInt(ctlName.Substring("CodeLbl".Length, ctlName.Length - "CodeLbl".Length))
        ' A double-click selects and accepts in one step, so the value written matches the label
        ' clicked.
        SSt = Index - 1
        DataView()
        FunctionMenu(1)
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

End Class
