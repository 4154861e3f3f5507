''' <summary>
''' Shows five rank labels, with their text from Tks_GetLankStr_Raiten, and lets the user pick one
''' by arrow keys, a click or a double-click. The caller passes the screen position and the starting
''' rank to ShowDialog. Load reads them, and Data_Init turns the rank into the zero-based selection
''' SSt. DataView and DataViewColor paint the label at SSt as selected. FunctionMenu ends the
''' dialog: on OK it writes the one-based rank into Cfg.WinStr(2) for the caller to read.
''' </summary>
Public Class Wnd_TksLankRaitenSearch : Inherits System.Windows.Forms.Form
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Dim wkBackColor As System.Drawing.Color

#Region "フィールド"
    ''' <summary>
    ''' Zero-based index of the selected label, kept in 0 to 4; label number is SSt + 1.
    ''' </summary>
    Dim SSt As Integer
#End Region

    ''' <summary>
    ''' The values are stored before the base ShowDialog runs because the Load handler reads them to
    ''' place the window and set the first selection.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As String) As System.Windows.Forms.DialogResult
        _p2 = p2
        _p3 = p3
        _p4 = p4
        Return MyBase.ShowDialog(Owner)
    End Function
    Private Sub DataView()
        Dim i As Integer
        For i = 1 To 5
            ' Labels are numbered 1 to 5, and the rank text is fetched by the label number as a
            ' string.
            NameLbl(i).Text = Tks_GetLankStr_Raiten(i.ToString)
        Next
        Call DataViewColor()
    End Sub
    Private Sub DataViewColor()
        Try
            Dim i As Integer
            For i = 1 To 5
                ' SSt is zero-based, so with SSt = 2 it is label 3 that gets aqua text on black,
                ' and every other label is reset to black on white.
                If SSt + 1 = i Then
                    NameLbl(i).ForeColor = Color.Aqua
                    NameLbl(i).BackColor = Color.Black
                Else
                    NameLbl(i).ForeColor = Color.Black
                    NameLbl(i).BackColor = Color.White
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' キーイベント用関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Wnd_TksLankRaitenSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim wkAns As Integer = 0
        Select Case e.KeyCode
            Case Keys.F1 : Exit Select
            Case Keys.F2 : Exit Select
            Case Keys.F3 : Exit Select
            Case Keys.F4 : Exit Select
            Case Keys.F5 : Exit Select
            Case Keys.F6 : Exit Select
            Case Keys.F7 : Call FunctionMenu(1)
            Case Keys.F8 : Exit Select
            ' Shift+Ctrl+F9 recentres the window and leaves it open, while plain F9 cancels like
            ' Escape.
            Case Keys.F9 : If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then Call WindowSetCenter(Me) Else Call FunctionMenu(2)
            Case Keys.Prior : Exit Select
            Case Keys.Next : Exit Select
            Case Keys.End : If Key_Shift = 1 Then Exit Select
            Case Keys.Escape : Call FunctionMenu(2) : Exit Select
            Case Keys.Return : Call FunctionMenu(1)
            ' Both the increment and the repaint sit inside the single-line If, so at the last
            ' label (SSt = 4) Down does nothing.
            Case Keys.Down : If SSt < 4 Then SSt = SSt + 1 : Call DataView()
            Case Keys.Up : If SSt > 0 Then SSt = SSt - 1 : Call DataView()
        End Select

        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0

        If wkAns = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        End If

    End Sub
    ''' <summary>
    ''' Marks Enter and Escape as handled, so the characters do not go on to default handling after
    ''' KeyDown has already acted on them.
    ''' </summary>
    Private Sub Wnd_TksLankRaitenSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' 入力画面制御情報参照用 (T178)
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Dim wkIndex As Integer = Index
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_TksLankRaitenSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' The modifier flags are recomputed from the released key's data rather than simply
            ' cleared.
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wnd_TksLankRaitenSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor

            ' Places the window at the coordinates the caller passed to ShowDialog.
            Location = New Point(_p2, _p3)
            Icon = ProductMode_SetIcon()
            Call SetWndTabs(Me)
            Dim i As Integer
            For i = 1 To 5
                ' Each label gets these handlers once per load, and the handlers read the label
                ' number back from the control's name.
                AddHandler NameLbl(i).Click, AddressOf CodeLbl_Click
                AddHandler NameLbl(i).DoubleClick, AddressOf CodeLbl_DblClick

            Next

            Call WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 1)

            Cursor = Cursors.Default
            ' With KeyPreview on, the form's key handlers see keys before the focused DTxt does,
            ' so arrows, Enter and Escape work from any control.
            Me.KeyPreview = True


            Call Data_Init()
            Me.ActiveControl = DTxt
        Catch ex As Exception
            Cursor = Cursors.Default
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try


    End Sub

    Private Sub Data_Init()
        Try
            ' The passed rank is one-based. For example "2" gives SSt = 1, and "7" gives 6, which
            ' is out of range and falls back to 3, the fourth label.
            SSt = Val(_p4) - 1
            If SSt < 0 Or SSt > 4 Then
                SSt = 3
            End If
            Call DataView()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim Section As New Wnd_Section
        Select Case Index
            Case 1
                ' The chosen rank goes back to the caller through Cfg.WinStr(2), converted back to
                ' one-based.
                Cfg.WinStr(2) = (SSt + 1).ToString

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    Private Function NameLbl(ByVal index As Integer) As Label
        ' Finds the label by its name in the form's own Controls collection, so index must be 1 to
        ' 5.
        Return Controls("NameLbl" + index.ToString)
    End Function
    Private Sub CodeLbl_Click(sender As Object, e As EventArgs)
        Dim index As Integer
        ' Drops the first seven characters of the name, so "NameLbl3" gives index 3 and SSt 2.
        ' Only the colours are repainted, because the text does not change.
        index = CInt(CType(sender, Label).Name.Substring("CodeLbl".Length, CType(sender, Label).Name.Length - "CodeLbl".Length))
        Try
            Application.DoEvents()
            If SSt <> index - 1 Then
                SSt = index - 1
                DataViewColor()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub CodeLbl_DblClick(sender As Object, e As EventArgs)
        Dim index As Integer
        index = CInt(CType(sender, Label).Name.Substring("CodeLbl".Length, CType(sender, Label).Name.Length - "CodeLbl".Length))
        ' A double-click selects the label and confirms it at once, as Enter does.
        SSt = index - 1
        Call DataView()

        Call FunctionMenu(1)
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub


    Dim _p2 As Integer
    Dim _p3 As Integer
    Private _p4 As String
End Class
