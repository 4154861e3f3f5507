' Runs the Wnd_Tks window. The Show and ShowDialog overloads store the open mode, data key and
' optional phone numbers in OpenMode, DataSetIndex and SetTel1–SetTel3 before the window appears.
' On each activation the form applies any result the reservation edit window left in
' Cfg.ReserveWndStr, restarts BackgroundWorker2, and shows or hides the three CTI buttons. Closing
' runs Data_SaveChk(0) and then stores the window bounds and ListView1 column widths in Cfg. All
' key handling goes through Wnd_Tks_KeyDown, which Bikou1 and Bikou2 call directly; it maps keys
' to FunctionMenu, RefarenceCursorMove and RefarenceInput and keeps the Key_Shift, Key_Alt and
' Key_Ctrl flags that the other key handlers read.
Imports VB = Microsoft.VisualBasic
Partial Public Class Wnd_Tks
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents RefTxt5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents LankTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents LankTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents RefTxt6 As System.Windows.Forms.TextBox
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    ''' <summary>
    ''' Restarted on every Activated event, and only after any pass still running has been cancelled
    ''' and has finished.
    ''' </summary>
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Lb1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lb3 As System.Windows.Forms.PictureBox
    Friend WithEvents Lb2 As System.Windows.Forms.PictureBox
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
#End Region

    Private WithEvents clsTextBox1Furi As SYREBEX.IMEComp.Furigana

    ''' <summary>
    ''' The state is set first and the parameterless Show then opens the form modeless. The three
    ''' image paths are cleared on every open, so values from an earlier open of the same instance
    ''' are not kept.
    ''' </summary>
    Public Overloads Sub Show(ByVal p2 As Integer, ByVal p3 As String, ByVal tel1 As String, ByVal tel2 As String, ByVal tel3 As String)
        OpenMode = p2 'Edit_Reserve

        DataSetIndex = p3
        imgPath1 = ""
        imgPath2 = ""
        imgPath3 = ""

        SetTel1 = tel1 : SetTel2 = tel2 : SetTel3 = tel3
        Show()
    End Sub
    ''' <summary>
    ''' Does the same preparation as Show but leaves SetTel1–SetTel3 untouched, so they keep their
    ''' earlier values. It returns the DialogResult of the modal ShowDialog(Owner), boxed as Object.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p3 As Integer, ByVal p4 As String) As Object
        OpenMode = p3 'Edit_Reserve

        DataSetIndex = p4
        imgPath1 = ""
        imgPath2 = ""
        imgPath3 = ""

        Return ShowDialog(Owner)
    End Function


    Private Sub Wnd_Tks_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' EditWndOpen = 1 means the edit window left a result. Field 10 chooses the action, fields
        ' 1–8 carry the data, and field 0 holds the record key used by overwrite and delete; a new
        ' save passes an empty key. Val turns an empty or non-numeric field 10 into 0, which takes
        ' the normal-save path. For example, a field 10 of "1" calls Data_Save_Reserve(1,
        ' ReserveWndStr(0), …).
        If EditWndOpen = 1 Then
            Select Case Val(Cfg.ReserveWndStr(10))
                Case 0 '通常保存
                    Data_Save_Reserve(0, "", Cfg.ReserveWndStr(1), Cfg.ReserveWndStr(2), Cfg.ReserveWndStr(3), Cfg.ReserveWndStr(4), Cfg.ReserveWndStr(5), Cfg.ReserveWndStr(6), Cfg.ReserveWndStr(7), Cfg.ReserveWndStr(8))
                    EditWndOpen = 0
                Case 1 '上書き保存
                    Data_Save_Reserve(1, Cfg.ReserveWndStr(0), Cfg.ReserveWndStr(1), Cfg.ReserveWndStr(2), Cfg.ReserveWndStr(3), Cfg.ReserveWndStr(4), Cfg.ReserveWndStr(5), Cfg.ReserveWndStr(6), Cfg.ReserveWndStr(7), Cfg.ReserveWndStr(8))
                    EditWndOpen = 0
                Case 2 '削除
                    Data_Delete_Reaserve(Cfg.ReserveWndStr(0))
                    EditWndOpen = 0
                Case 9 '保存せず閉じる
                    ' Code 9 leaves EditWndOpen at 1 and brings the edit window back to the front,
                    ' so the result is examined again on the next activation.
                    My.Forms.Wnd_Reserve_Edit.Activate()
                Case Else
                    EditWndOpen = 0
            End Select
        End If

        '従業員リストの終了指示を出す
        Try
            ' CancelAsync only requests a stop, so the DoEvents loop keeps messages flowing until
            ' IsBusy drops; RunWorkerAsync throws if it is called while the worker is still busy.
            ' Exceptions from the cancel step are swallowed, and InvokeCounter2 is reset to 0
            ' before each new run.
            Me.BackgroundWorker2.CancelAsync()
            Do While BackgroundWorker2.IsBusy
                Application.DoEvents()
            Loop
        Catch ex As Exception

        End Try
        InvokeCounter2 = 0
        Me.BackgroundWorker2.RunWorkerAsync()

        ' VB's And does not short-circuit, so CTI_ChkProcess runs even when CTIWndV6 is 2. The
        ' buttons appear only when it returns True and CTIWndV6 is not 2.
        If CTI_ChkProcess() = True And Cfg.CTIWndV6 <> 2 Then
            Button30.Visible = True
            Button31.Visible = True
            Button32.Visible = True
        Else
            Button30.Visible = False
            Button31.Visible = False
            Button32.Visible = False
        End If

    End Sub

    Private Sub Wnd_Tks_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Data_SaveChk(0) runs before any geometry is stored. An exception anywhere in this block
        ' is caught here.
        Try
            Data_SaveChk(0)
            ' Bounds are recorded only in the Normal state, so closing while minimized or
            ' maximized keeps the earlier saved size and position. Each column width goes to the
            ' same index of Cfg.TksWndLV1CLMSize; if that has fewer entries than ListView1 has
            ' columns, the exception lands in the Catch and the remaining widths keep their old
            ' values.
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.TksWndTop = Me.Top
                Cfg.TksWndLeft = Me.Left
                Cfg.TksWndHeight = Me.Height
                Cfg.TksWndWidth = Me.Width

                Dim i As Integer
                For i = 0 To ListView1.Columns.Count - 1
                    Cfg.TksWndLV1CLMSize(i) = ListView1.Columns(i).Width
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' BFocus records which memo box holds focus (1 or 2); the Ctrl+B, Ctrl+F and arrow-key cases
    ''' read it. The caret moves to the end of the existing text. KeyPreview is switched off so the
    ''' form does not get KeyDown twice, and Bikou1_KeyDown forwards the event itself instead.
    ''' </summary>
    Private Sub Bikou1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bikou1.GotFocus
        BFocus = 1
        Bikou1.SelectionStart = Len(Bikou1.Text)
        Bikou1.SelectionLength = 0

        Me.KeyPreview = False
    End Sub
    ''' <summary>
    ''' Same as Bikou1_GotFocus, with BFocus = 2.
    ''' </summary>
    Private Sub Bikou2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bikou2.GotFocus
        BFocus = 2
        Bikou2.SelectionStart = Len(Bikou2.Text)
        Bikou2.SelectionLength = 0

        Me.KeyPreview = False
    End Sub

    ''' <summary>
    ''' Any change sets EditFlag to -1, including text assigned from code, because assigning Text
    ''' also raises TextChanged.
    ''' </summary>
    Private Sub Bikou1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bikou1.TextChanged
        EditFlag = -1
    End Sub
 
    Private Sub Bikou2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bikou2.TextChanged
        EditFlag = -1
    End Sub

    ''' <summary>
    ''' Tab cycles Bikou1 → Bikou2 → TextBox(St), and Shift+Tab goes the other way. Key_Shift is the
    ''' flag left by the last KeyDown: pressing Shift sets it to 1, because the Shift key's own
    ''' KeyData carries the Shift modifier.
    ''' </summary>
    Private Sub Bikou1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Bikou1.PreviewKeyDown
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Tab
                    If Key_Shift = 1 Then
                        TextBox(St).Focus()

                    Else
                        Bikou2.Focus()
                    End If

            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Bikou2_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Bikou2.PreviewKeyDown
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Tab
                    If Key_Shift = 1 Then
                        Bikou1.Focus()

                    Else
                        TextBox(St).Focus()
                    End If

            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends the memo's KeyDown through the form's handler, since KeyPreview is off while a memo
    ''' box has focus. The sender passed on is the memo box, not the form.
    ''' </summary>
    Private Sub Bikou1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Bikou1.KeyDown
        Wnd_Tks_KeyDown(sender, e)
    End Sub

    Private Sub Bikou2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Bikou2.KeyDown
        Wnd_Tks_KeyDown(sender, e)
    End Sub

    ''' <summary>
    ''' Drops the Escape character so it is not inserted into the memo. It also drops any character
    ''' typed while Key_Ctrl is 1, so Ctrl shortcuts add no control characters to the text.
    ''' </summary>
    Private Sub Bikou1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Bikou1.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True

        End If

        If Key_Ctrl = 1 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filtering as Bikou1_KeyPress.
    ''' </summary>
    Private Sub Bikou2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Bikou2.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True

        End If

        If Key_Ctrl = 1 Then
            e.Handled = True
        End If
    End Sub

    '※【注意】KeyPreview = TrueのフォームではKeyDownイベントが二重に発生するので要チェック

    Private Sub Wnd_Tks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Shift、Ctrl、Altキー以外の処理
        Dim wRtn As Integer = 0

        ' The cases read Key_Shift, Key_Alt and Key_Ctrl, which hold the modifiers of the previous
        ' KeyDown; they are refreshed only after this Select. Holding Ctrl fires a KeyDown for
        ' Ctrl itself, which sets Key_Ctrl to 1 before B or F arrives. wRtn = -1 marks keys that
        ' opened reference input.
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.B
                ' Ctrl+B toggles focus between Bikou2 and the current field TextBox(St), and
                ' SuppressKeyPress keeps the B out of the text. Ctrl+F does the same with Bikou1.
                If Key_Ctrl = 1 Then
                    e.SuppressKeyPress = True
                    If BFocus = 2 Then
                        TextBox(St).Focus()
                    Else
                        Bikou2.Focus()
                    End If
                End If

            Case System.Windows.Forms.Keys.F
                If Key_Ctrl = 1 Then
                    e.SuppressKeyPress = True
                    If BFocus = 1 Then
                        TextBox(St).Focus()
                    Else
                        Bikou1.Focus()
                    End If
                End If

            Case System.Windows.Forms.Keys.Escape
                'リセット
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case System.Windows.Forms.Keys.Up
                ' Up, Down and Enter move between fields only when BFocus is 0, so inside a memo
                ' they keep their normal behaviour. RefarenceCursorMove(1) moves back and
                ' RefarenceCursorMove(0) moves forward, matching Shift+Enter and Enter.
                If BFocus = 0 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                End If

            Case System.Windows.Forms.Keys.Down
                If BFocus = 0 Then
                    ' Shift+Down or Alt+Down opens reference input for field St instead of moving.
                    ' Fields 20 and 21 are not refocused afterwards, the same as with F4 and
                    ' Shift+End.
                    If Key_Shift = 1 Or Key_Alt = 1 Then
                        RefarenceInput(St)
                        If St = 20 Or St = 21 Then

                        Else
                            TextBox(St).Focus()
                        End If
                        wRtn = -1

                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If

            Case System.Windows.Forms.Keys.Enter
                Select Case BFocus
                    Case 0
                        If Key_Shift = 1 Then
                            RefarenceCursorMove(1)
                        Else
                            RefarenceCursorMove(0)
                        End If

                        TextBox(St).Focus()

                End Select

            Case System.Windows.Forms.Keys.PageUp
                ' Alt+PageUp calls FunctionMenu(10) and plain PageUp calls 11; Alt+PageDown calls
                ' 13 and plain PageDown calls 12.
                If Key_Alt = 1 Then
                    FunctionMenu(10)
                Else
                    FunctionMenu(11)
                End If

            Case System.Windows.Forms.Keys.PageDown
                If Key_Alt = 1 Then
                    FunctionMenu(13)
                Else
                    FunctionMenu(12)
                End If


            Case System.Windows.Forms.Keys.F1
                FunctionMenu(1)

            Case System.Windows.Forms.Keys.F2
                FunctionMenu(2)

            Case System.Windows.Forms.Keys.F3
                FunctionMenu(3)

            Case System.Windows.Forms.Keys.F4
                RefarenceInput(St)
                If St = 20 Or St = 21 Then

                Else
                    TextBox(St).Focus()
                End If
                wRtn = -1

            Case System.Windows.Forms.Keys.F5
                FunctionMenu(5)

            Case System.Windows.Forms.Keys.F6
                FunctionMenu(6)

            Case System.Windows.Forms.Keys.F7
                FunctionMenu(7)

            Case System.Windows.Forms.Keys.F8
                FunctionMenu(8)

            Case System.Windows.Forms.Keys.F9
                ' Unlike the other cases, F9 tests the modifiers in this event's own KeyData, so
                ' Ctrl+Shift+F9 centres the window even when the flags are out of date. Any other
                ' F9 goes to FunctionMenu(9).
                If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift And (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
                    WindowSetCenter_List(Me)
                Else
                    FunctionMenu(9)
                End If

            Case System.Windows.Forms.Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    If St = 20 Or St = 21 Then

                    Else
                        TextBox(St).Focus()
                    End If
                    wRtn = -1
                End If

        End Select

#Region "キー入力フラグの処理"
        'キーフラグの処理
        If wRtn = 0 Then
            ' After an ordinary key, the flags take this event's modifiers for the next key to
            ' read. After reference input all three are cleared. For example, Shift then Down
            ' opens reference input once, and a following Down moves the cursor instead of opening
            ' it again.
            Key_Shift = 0
            If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And System.Windows.Forms.Keys.Alt) = System.Windows.Forms.Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then Key_Ctrl = 1

        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0

        End If
#End Region

    End Sub

End Class
