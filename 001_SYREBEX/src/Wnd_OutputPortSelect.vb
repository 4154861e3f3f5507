''' <summary>
''' Modal dialog that lists the serial port names reported by the system and returns the one the
''' user picks. The caller opens it through the ShowDialog overload, which stores a name to
''' preselect. Load covers the form with Panel1 and starts Timer1, whose single tick fills ListBox1
''' and uncovers the form. Enter, F7, Button1 and a double-click confirm through FunctionMenu(1),
''' which copies the selected name into Cfg.WinStr(2) and closes with OK. Escape, F9 and Button2
''' close with Cancel through FunctionMenu(2), and KeyDown and KeyUp share the Shift, Alt and Ctrl
''' flags.
''' </summary>
Public Class Wnd_OutputPortSelect
#Region "宣言"
    Private WNDNAME As String = "プリンタの選択"
    Private MSGBOXAPPNAME As String = Bas_000Main.APPNAME & "(" & WNDNAME & ")"

    Private TxtBkColor() As System.Drawing.Color = New System.Drawing.Color(100) {}
    Private St As Integer
    Private EditFlag As Integer
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer
    Private TxtInitialize As Integer
    Private TxtStart As Integer
    Private TxtEnd As Integer
    Private TxtBeforeStr As String
    Private DataSet As Integer
    Private CEditFlag As Integer
    Private DefaultSelect As String

    ''' <summary>
    ''' Stores the preselect name before calling the base ShowDialog, because Load and the Timer1
    ''' tick that reads DefaultSelect both run inside that modal call; the result is the form's
    ''' DialogResult, returned as Object.
    ''' </summary>
    Public Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As String) As Object
        DefaultSelect = p2
        Return MyBase.ShowDialog(Owner)
    End Function

#End Region

#Region "End 初期設定 using Bas_CbDropDownSearchModule"

    Private Sub Wnd_OutputPortSelect_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim intRetCode As Integer

        intRetCode = 0
        ' Because Load sets KeyPreview, these keys reach the form even while ListBox1 has the
        ' focus.
        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(2)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
                FunctionMenu(1)
            Case Keys.PageUp
            Case Keys.PageDown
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
                ' Only Ctrl+Shift+F9 recenters the window and keeps it open; F9 alone, or with
                ' just one of those modifiers, cancels the dialog.
                If (((e.KeyData And Keys.Shift) = Keys.Shift) And ((e.KeyData And Keys.Control) = Keys.Control)) Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.End
                ' Key_Shift holds the Shift state recorded by the previous KeyDown or KeyUp, not
                ' by this event, so End acts only if Shift was already down at that point.
                If (Key_Shift = 1) Then
                    RefarenceInput(St)
                    intRetCode = -1
                End If
        End Select
        ' intRetCode is -1 only after the Shift+End path; in that case all modifier flags are
        ' cleared instead of being taken from this event.
        If intRetCode = 0 Then
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Dim NowIndex As Integer

        Try
            NowIndex = Index
        Catch ex As Exception

        End Try
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub

    Private Sub Wnd_OutputPortSelect_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' 勝手に動いてしまうのを防止
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True                'Enterキーはカーソルを移動しない
        End If

        ' ChrW(27) is the Escape character; marking it handled stops further default processing of
        ' a key that KeyDown has already turned into a cancel.
        If e.KeyChar = ChrW(27) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_OutputPortSelect_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "End 基本ボタン"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    '' FM1 制御メニュー設定

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' With nothing selected, including when no ports were found, the dialog stays open
                ' and the confirm request has no effect.
                If ListBox1.SelectedItems.Count = 0 Then Exit Select
                ' Only the first selected item is used; the caller reads the chosen port name from
                ' Cfg.WinStr(2) after OK.
                Cfg.WinStr(2) = ListBox1.SelectedItems(0)
                'このフォームに対するDialog結果をOKにする
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                'このフォームに対するDialog結果をCancelにする
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

#End Region

#Region "End 初期設定 using Bas_DgDropDownSearchModule"

    Private Sub Wnd_OutputPortSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '初期設定 using Bas_DgDropDownSearchModule
        Try
            Me.Cursor = Cursors.WaitCursor
            Icon = ProductMode_SetIcon()
            DataSet = 0 'データセット済み

            SetWndTabs(Me)

            WindowExitDisable(Me)
            ' Panel1 is sized to the whole form so it hides the controls until Data_Init hides it.
            ' For a 300 by 200 form, PB1 sits at (13, 87) and is 249 wide.
            Panel1.Size = Me.Size : Panel1.Location = New System.Drawing.Point(0, 0)
            PB1.Location = New System.Drawing.Point(13, (Me.Height / 2) - 13)
            PB1.Width = Panel1.Width - 51
            PB1.Visible = False
            Label14.Location = New System.Drawing.Point((Panel1.Width / 2) - (Label14.Width / 2), PB1.Top - (Label14.Height * 2))
            Panel1.Visible = True

            'CButtonの初期化
            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default
            'PreviewKeyDownを発生させるためのフォームキー設定
            KeyPreview = True
            Me.ActiveControl = Me.ListBox1
            ' The 10 ms timer lets Load finish and the form appear before the port list is filled.
            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "End 初期設定 using Plt_PictureCtrlModule"

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes Data_Init run once per showing.
        Timer1.Enabled = False
        Data_Init()
    End Sub

    Private Sub Data_Init()
        Dim myprop As String
        Dim l_Array() As String = Nothing
        'オブジェクトの取得
        l_Array = System.IO.Ports.SerialPort.GetPortNames()

        Try
            '内容のクリア
            ListBox1.Items.Clear()
            'ポート名を検索して表示
            For Each myprop In l_Array
                ListBox1.Items.Add(myprop)
            Next
            ' If the preselect name is not among the ports, IndexOf returns -1, and setting
            ' SelectedIndex to -1 leaves nothing selected.
            If Not String.IsNullOrEmpty(DefaultSelect) Then ListBox1.SelectedIndex = ListBox1.Items.IndexOf(DefaultSelect)

            EditFlag = 0
            ListBox1.Focus()

            ' Uncovers the list once it has been filled.
            Panel1.Visible = False
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "End 初期設定 using Bas_CbDropDownSearchModule"

    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        FunctionMenu(1)
    End Sub

#End Region

End Class
