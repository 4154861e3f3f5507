' Shows a dialog that lists the installed printers and returns the one the user picks. The caller
' passes a preferred printer name through the ShowDialog overload. Load covers the form with a
' progress panel and starts a short timer, and the timer's tick fills the list. Enter, F7, Button1
' or a double-click accept the highlighted printer: its name goes into Cfg.WinStr(2) and the
' dialog closes with OK. Escape, F9 or Button2 close it with Cancel.
Imports System.Drawing.Printing
Public Class Wnd_OutputPrnSelect
    Dim WNDNAME As String = "プリンタの選択"
    '他のアプリにも表示される共通レイアウトのMsgBox表示名
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"
    Dim TxtBkColor(100) As Color
    Dim St As Integer
    Dim EditFlag As Integer        '0:初期値、1:入力中、9:入力完了
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim DataSet As Integer
    Dim CEditFlag As Integer
    ''' <summary>
    ''' Holds the printer name to preselect. Data_Init reads it when it fills the list.
    ''' </summary>
    Dim DefaultSelect As String
    ''' <summary>
    ''' Stores p2 before the base ShowDialog runs, because Load and the timer call Data_Init, which
    ''' reads DefaultSelect only after the dialog has started showing.
    ''' </summary>
    Public Overloads Function ShowDialog(Owner As System.Windows.Forms.IWin32Window, ByVal p2 As String)
        DefaultSelect = p2
        Return ShowDialog(Owner)
    End Function
    ''' <summary>
    ''' Load sets KeyPreview, so the form sees these keys before the list box does. F9 cancels
    ''' unless Shift and Ctrl are both held, in which case it only re-centres the window.
    ''' </summary>
    Private Sub Wnd_OutputPrnSelect_KeyDown(ByVal sender As Object,
                           ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim CSET3 As Integer = 0
        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(2)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
                FunctionMenu(1)
            Case Keys.Prior                      'PageUp
            Case Keys.Next
            Case Keys.F1
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F8
            Case Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift And
                       (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If

            Case Keys.End
                If Key_Shift = 1 Then           '選択する場合
                    RefarenceInput(St)
                    CSET3 = -1
                End If
        End Select

        ' CSET3 stays 0 unless Shift+End was handled. Otherwise the modifier flags are rebuilt
        ' from the current KeyData.
        If CSET3 = 0 Then
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Dim intIdx As Integer = Index
        Catch ex As Exception
        End Try
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub

    Private Sub Wnd_OutputPrnSelect_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape have already been acted on in KeyDown. Marking their characters handled
        ' stops them going on to the focused control.
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True
        If e.KeyChar = Chr(Keys.Escape) Then e.Handled = True
    End Sub

    Private Sub Wnd_OutputPrnSelect_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Index 1 accepts and 2 cancels. Accepting with nothing selected leaves the dialog open and
    ''' its result unchanged.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                If ListBox1.SelectedItems.Count = 0 Then Exit Select
                ' Only the first selected item is used.
                Cfg.WinStr(2) = ListBox1.SelectedItems(0)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub
    Private Sub Wnd_OutputPrnSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            'データセットしてない状態
            DataSet = 0
            SetWndTabs(Me)
            WindowExitDisable(Me)
            ' Panel1 is stretched over the whole form as a loading overlay, with PB1 and Label14
            ' centred on it; Data_Init hides it again. For example, a form 300 pixels high puts
            ' PB1 at top 137.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New System.Drawing.Point(13, Me.Height / 2 - 13)
            PB1.Width = Panel1.Width - 51
            PB1.Visible = False
            Label14.Location = New Point(Panel1.Width / 2 - Label14.Width / 2, PB1.Top - Label14.Height * 2)
            Panel1.Visible = True

            WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default
            KeyPreview = True
            ActiveControl = ListBox1
            ' The 10 ms timer lets the form paint before the printer list is built. Tick turns the
            ' timer off first, so Data_Init runs only once.
            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Data_Init()
    End Sub

    Private Sub Data_Init()
        Dim PS As New PageSettings
        Dim InstalledPrinter As String
        Dim PrinterNo As Integer
        Dim PrinterCount As Integer
        Dim PrinterName As String
        Dim Cnt As Integer
        Dim Cnt2 As Integer

        Try
            ListBox1.Items.Clear()
            PrinterCount = 0
            ' This first pass only counts the printers, so the progress bar range can be set. For
            ' example, 3 printers give Maximum 2, and the bar then steps through the values 0, 1
            ' and 2.
            For Each InstalledPrinter In PrinterSettings.InstalledPrinters
                PrinterCount += 1
            Next
            If PrinterCount > 0 Then
                ' A new PageSettings reports the default printer. Its name is the fallback
                ' selection.
                PrinterName = PS.PrinterSettings.PrinterName
                PrinterNo = 0
                PB1.Minimum = 0
                PB1.Maximum = PrinterCount - 1
                Cnt = 0
                PB1.Value = Cnt
                PB1.Visible = True
                Me.Refresh()
                Application.DoEvents()

                For Each InstalledPrinter In PrinterSettings.InstalledPrinters
                    ' This guard keeps Value within range if the second enumeration returns more
                    ' printers than were counted.
                    If Cnt <= PB1.Maximum Then
                        PB1.Value = Cnt
                    End If
                    ListBox1.Items.Add(InstalledPrinter)
                    ' PrinterNo becomes -1 once the caller's name matches, which skips the
                    ' fallback below.
                    If InstalledPrinter = DefaultSelect Then
                        ListBox1.SelectedItem = InstalledPrinter
                        PrinterNo = -1
                    End If
                    Cnt += 1
                Next
                ' If neither name matches, nothing is selected, so accepting does nothing until
                ' the user picks a printer.
                If PrinterNo = 0 Then
                    For Cnt2 = 0 To ListBox1.Items.Count - 1
                        If ListBox1.Items(Cnt2) = PrinterName Then
                            ListBox1.SelectedItem = PrinterName
                        End If
                    Next
                End If
            End If

            EditFlag = 0
            ListBox1.Focus()
            ' The overlay is hidden both after success and in the Catch, so an error while listing
            ' still leaves the list usable.
            Panel1.Visible = False
        Catch ex As Exception
            Panel1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' A double-click accepts the item under it, the same as pressing Enter.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        FunctionMenu(1)
    End Sub

End Class
