''' <summary>
''' Shows a dialog listing the names of installed font families and returns the chosen one to the
''' caller. The caller passes a name to preselect through the ShowDialog overload. Load shows a
''' progress panel and starts a 10 ms timer whose single tick fills the list. Enter, F7, Button1 or
''' a double-click confirm through FunctionMenu(1), which writes the selected name to Cfg.WinStr(2)
''' and closes with OK; Escape, plain F9 or Button2 close with Cancel. The key handlers share the
''' Key_Shift, Key_Alt and Key_Ctrl fields to track modifier state between events.
''' </summary>
Public Class Wnd_OutputFontSelect

    Private WNDNAME As String = "フォントの選択"
    Private MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    Dim TxtBkColor(100) As Color    'テキストボックスの背景色退避

    Dim St As Integer
    Dim EditFlag As Integer

    Dim Key_Shift As Integer        'SHIFTキーが押されているか？
    Dim Key_Alt As Integer          'ALTキーが押されているか？
    Dim Key_Ctrl As Integer         'CTRLキーが押されているか？

    Dim TxtInitialize As Integer    'テキストボックスの範囲選択（処理中のREADONLY解除）用
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String

    Dim DataSet As Integer          '0=未取得、1=取得済み

    Dim CEditFlag As Integer

    Dim DefaultSelect As String


    ''' <summary>
    ''' p2 is stored before the base ShowDialog runs, so DefaultSelect is already set when Load and
    ''' the timer tick fill the list.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
                                         ByVal p2 As String) As Object
        DefaultSelect = p2
        Return ShowDialog(Owner)

    End Function

    Private Sub Wnd_OutputFontSelect_KeyDown(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) _
                                  Handles Me.KeyDown

        Dim SubF As Integer
        SubF = 0 '後処理移行フラグ
        ' KeyPreview is set in Load, so the form sees these keys before ListBox1 does. Cases with
        ' no statements take no action but still reach the modifier tracking below.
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
                'Shift+Ctrl+F9:ウインドウをセンターに
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.End
                ' Key_Shift holds the state from an earlier key event, not from e. For example,
                ' pressing Shift sets Key_Shift to 1 in this handler, and a following End then
                ' takes this branch. SubF = -1 then clears all three flags.
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    SubF = -1
                End If
        End Select
        ' SubF still 0 means no End action ran, so the flags are refreshed from this event's
        ' KeyData.
        If SubF = 0 Then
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
            Select Case Index
            End Select
        Catch ex As Exception
        End Try
        ' The modifier flags are cleared here as well as in KeyDown, so every call leaves them at
        ' 0.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub


    Private Sub Wnd_OutputFontSelect_KeyPress(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                  Handles Me.KeyPress
        ' Enter and Escape are already handled in KeyDown. Marking their characters handled stops
        ' them from also reaching the focused control.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Wnd_OutputFontSelect_KeyUp(ByVal sender As System.Object, _
                                       ByVal e As System.Windows.Forms.KeyEventArgs) _
                                        Handles Me.KeyUp
        Try
            ' Each flag is recomputed from the modifiers in this KeyUp's KeyData, so it follows
            ' the keys still held.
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
    Private Sub Button1_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles Button2.Click
        FunctionMenu(2)
    End Sub
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' With no selection, confirming does nothing and the dialog stays open.
                If ListBox1.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
                ' Only the first selected item is used.
                Cfg.WinStr(2) = CStr(ListBox1.SelectedItems(0))
                ' Setting DialogResult before Close makes ShowDialog return OK to the caller.
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub
    '---------------------------------------------------------------------------
    'データロード処理
    '---------------------------------------------------------------------------
    Private Sub Wnd_OutputFontSelect_Load(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor


            '**** プロダクトモード ****
            Me.Icon = ProductMode_SetIcon()
            '*** プログレスバー関連初期処理開始 ***
            DataSet = 0
            SetWndTabs(Me)
            WindowExitDisable(Me)
            ' Panel1 covers the whole form while loading and is hidden again at the end of
            ' Data_Init.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            ' The bar sits near the vertical middle. It is 51 px narrower than the panel, and
            ' Label14 is centred two label heights above it.
            PB1.Location = New Point(13, CInt(Me.Height / 2 - 13))
            PB1.Width = Panel1.Width - 51
            PB1.Visible = False
            Label14.Location = New Point(CInt(Panel1.Width / 2 - Label14.Width / 2), PB1.Top - Label14.Height * 2)
            Panel1.Visible = True
            Call WndButtonInitialize(Me, 1)

            Cursor = Cursors.Default
            KeyPreview = True
            ' Focus starts on ListBox1, so arrow keys move the selection at once.
            ActiveControl = ListBox1
            ' Loading is deferred to the timer so Load can return and the form can paint first.
            ' The tick disables the timer, so Data_Init runs once.
            Timer1.Interval = 10
            Timer1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles Timer1.Tick
        Timer1.Enabled = False
        Data_Init()
    End Sub
    Private Sub Data_Init()
        Dim f As System.Drawing.FontFamily
        Dim ins As New System.Drawing.Text.InstalledFontCollection
        Dim I As Integer
        Dim J As Integer
        Try
            ListBox1.Items.Clear()
            I = 0
            'インストールされているフォントの数を調べる
            Dim ff As FontFamily() = ins.Families
            ' The first pass only counts families to size the progress bar.
            For Each f In ff
                I += 1
            Next f
            ' With no fonts the list stays empty and the progress bar never appears.
            If I > 0 Then
                'ProgressBar?設定
                PB1.Minimum = 0
                ' Maximum is count minus one. For example, 200 families give a range of 0 to 199,
                ' which matches J running from 0 to 199 below.
                PB1.Maximum = I - 1
                J = 0
                PB1.Value = J
                PB1.Visible = True
                Me.Refresh()
                ' DoEvents lets the panel and bar paint before the filling loop starts.
                Application.DoEvents()

                '各フォントのフォント名を表示する
                Dim ff2 As FontFamily() = ins.Families
                For Each f In ff2
                    ' The guard keeps Value within the Minimum to Maximum range.
                    If J <= PB1.Maximum Then
                        PB1.Value = J
                    End If
                    J += 1
                    ListBox1.Items.Add(f.Name)
                    ' An exact string comparison is used, so a name that differs in case or is not
                    ' installed leaves nothing preselected.
                    If f.Name = DefaultSelect Then
                        ListBox1.SelectedItem = f.Name
                    End If
                Next f
            End If
            EditFlag = 0

            ListBox1.Focus()

            Panel1.Visible = False
        Catch ex As Exception
        Finally
            ' The font collection is disposed in Finally, so it is released even when an exception
            ' is caught and ignored.
            ins.Dispose()
        End Try
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        ' A double-click confirms the clicked item the same way as Button1.
        FunctionMenu(1)
    End Sub
End Class
