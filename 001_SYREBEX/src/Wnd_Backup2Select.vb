''' <summary>
''' A modal picker that shows caller-supplied file paths fifteen rows at a time and, once the user
''' confirms one, stores it in Cfg.WinStr(2) and closes with OK. ShowDialog copies the paths into
''' FDATA before the form opens, Load wires the row labels and calls Data_Init, and every later move
''' redraws through Data_View. St is the highlighted row inside the window (0 to 14) and Pt is the
''' index of the first entry shown, so the chosen entry is always FDATA(Pt + St). Keys, wheel,
''' scroll bar and label clicks only change St or Pt, while FunctionMenu decides the dialog result.
''' </summary>
Public Class Wnd_Backup2Select
    Private St As Integer   '現在表示行
    Private Pt As Integer   '現在表示先頭行
    Private EditFlag As Integer

    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    Private TxtInitialize As Integer
    Private TxtStart As Integer
    Private TxtEnd As Integer
    Private TxtBeforeStr As String
    Private wkBackColor As System.Drawing.Color

    Private MaxSize As Integer

    Private VV As Integer
    ''' <summary>
    ''' Holds 1001 slots, so ShowDialog only works while its count argument is at most 1000.
    ''' </summary>
    Private FDATA(1000) As String
    Private FDATASIZE As Integer

    ''' <summary>
    ''' Copies _p(0) through _p(_p1) inclusive, so _p needs at least _p1 + 1 elements. Every later
    ''' bound check treats indexes below FDATASIZE (= _p1) as the valid entries.
    ''' </summary>
    Public Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal _p As String(), ByVal _p1 As Integer)
        Dim I As Integer
        For I = 0 To _p1
            FDATA(I) = _p(I)
        Next
        FDATASIZE = _p1
        Return MyBase.ShowDialog(Owner)                                     ''既存フォームのShowDialogへデリゲート（委譲）
    End Function

    Private Sub Wnd_Backup2Select_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        Select Case KeyCode
            Case Keys.Escape    'エスケープキー
                Call FunctionMenu(2)
            Case Keys.Up        '上
                ' Up moves the highlight first and scrolls only when it is already on the top row.
                ' Setting VScrollBar1.Value also raises ValueChanged, which redraws.
                If St > 0 Then
                    St = St - 1
                ElseIf Pt > 0 Then
                    Pt = Pt - 1
                    VScrollBar1.Value = Pt
                End If
                Call Data_View()
            Case Keys.Down      '下
                ' Down stops the highlight at the 15th row and then scrolls while the bar is
                ' visible. With fewer than 15 entries the highlight can land on blank rows, which
                ' FunctionMenu(1) ignores.
                If St < 14 Then
                    St = St + 1
                ElseIf VScrollBar1.Visible = True AndAlso Pt < VScrollBar1.Maximum Then
                    Pt = Pt + 1
                    VScrollBar1.Value = Pt
                End If
                Call Data_View()
            Case Keys.Enter     'エンター
                Call FunctionMenu(1)
            Case Keys.Prior     'PageUP
            Case Keys.Next      'PageDOWN
            Case Keys.F2        'F2
            Case Keys.F7        'F7
                Call FunctionMenu(1)
            Case Keys.F9        'F9
                ' Shift+Ctrl+F9 only recentres the window, while plain F9 asks to cancel like
                ' Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Keys.F4    'Alt+F4
            Case Keys.End       'END
                If Key_Shift = 1 Then       'SHIFT + END

                End If
        End Select

        ' Shift 状態の検出
        Key_Shift = 0
        ' The flags are refreshed after the Select Case, so the Shift+End test above sees the
        ' modifier state left by the previous key event.
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
        ' Alt 状態の検出
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
        ' Ctrl 状態の検出
        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
    End Sub

    Private Sub Wnd_Backup2Select_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' KeyDown already acts on Enter and Escape, so their characters are marked handled and go
        ' no further.
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Wnd_Backup2Select_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Shift 状態の検出
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            ' Alt 状態の検出
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            ' Ctrl 状態の検出
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_Backup2Select_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor

            '---------------------------------------/OpenForm/
            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1

            Call SetWndTabs(Me)
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)
            Dim vi As Integer

            ' The number and name labels of a row share the same handlers, so clicking either part
            ' of a row behaves the same.
            For vi = 1 To 15
                AddHandler FLbl(vi).Click, AddressOf FLbl_Click
                AddHandler FLbl(vi).DoubleClick, AddressOf FLbl_DoubleClick
                AddHandler NLbl(vi).Click, AddressOf FLbl_Click
                AddHandler NLbl(vi).DoubleClick, AddressOf FLbl_DoubleClick
            Next

            Call Data_Init()

            Cursor = Cursors.Default
            ' Routes keys to the form's KeyDown even while TextBox1 has focus.
            Me.KeyPreview = True

            Me.ActiveControl = TextBox1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Data_Init()
        '表示位置初期化
        St = 0
        Pt = 0
        'VScrollBarを表示
        If FDATASIZE > 15 Then
            VScrollBar1.Minimum = 0
            VScrollBar1.Maximum = FDATASIZE - 1
            VScrollBar1.SmallChange = 1
            VScrollBar1.LargeChange = 15
            VScrollBar1.Visible = True
        Else
            VScrollBar1.Visible = False
        End If
        ' Value may already be 0 and then raises no ValueChanged, so Data_View is also called
        ' directly.
        VScrollBar1.Value = Pt
        Call Data_View()
    End Sub
    'ファンクションの実行
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1  'F7:指定
                ' Blank rows below the last entry cannot be chosen.
                If Pt + St < FDATASIZE Then
                    ' The path is written to Cfg.WinStr(2) only when SX_Msgbox returns 64. Setting
                    ' DialogResult then ends the modal dialog.
                    If SX_Msgbox("環境設定に" & GetShortFileName(FDATA(Pt + St)) & "を指定します", 5, APPNAME) = 64 Then
                        Cfg.WinStr(2) = FDATA(Pt + St)
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    End If
                End If
            Case 2  'F9:中止
                ' The dialog stays open unless SX_Msgbox returns 64.
                If SX_Msgbox("環境設定はリストアされません", 5, APPNAME) = 64 Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    '一覧の表示
    Private Sub Data_View()
        Dim i As Integer
        For i = 1 To 15
            ' Row i shows entry Pt + i - 1 with a 1-based number. With Pt = 3, row 1 shows
            ' FDATA(3) labelled 4.
            If Pt + i - 1 < FDATASIZE Then
                FLbl(i).Text = (Pt + i).ToString
                NLbl(i).Text = System.IO.Path.GetFileName(FDATA(Pt + i - 1))
            Else
                FLbl(i).Text = ""
                NLbl(i).Text = ""
            End If
            '選択行の色
            If i - 1 = St Then
                FLbl(i).ForeColor = Color.Aqua
                FLbl(i).BackColor = Color.Black
                NLbl(i).ForeColor = Color.Aqua
                NLbl(i).BackColor = Color.Black
            Else
                FLbl(i).ForeColor = Color.SeaGreen
                FLbl(i).BackColor = Color.White
                NLbl(i).ForeColor = Color.SeaGreen
                NLbl(i).BackColor = Color.White
            End If
        Next
    End Sub

    Private Function FLbl(ByVal Index As Integer) As System.Windows.Forms.Label
        ' Finds the label by its name, FLbl1 to FLbl15, among the form's direct child controls.
        Return Controls("FLbl" & Index.ToString)
    End Function
    Private Function NLbl(ByVal Index As Integer) As System.Windows.Forms.Label
        Return Controls("NLbl" & Index.ToString)
    End Function

    Private Sub Wnd_Backup2Select_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If VScrollBar1.Visible = True Then
            If Key_Shift = 0 Then
                ' A 120 wheel step gives 0.8, and the Integer assignment rounds it, so Pt = 5
                ' becomes 4.2 and then 4. With Shift held, the step is 8 rows. Only Pt moves,
                ' while St keeps its row.
                Pt = Pt - (e.Delta / 150)
            Else
                Pt = Pt - (e.Delta / 15)
            End If
            If Pt < 0 Then Pt = 0
            If Pt > VScrollBar1.Maximum Then Pt = VScrollBar1.Maximum
            VScrollBar1.Value = Pt
        End If
    End Sub

    Private Sub VScrollBar1_ValueChanged(sender As Object, e As EventArgs) Handles VScrollBar1.ValueChanged
        Try
            Pt = VScrollBar1.Value
            Call Data_View()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub FLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        ' The number after the first four characters of the name is the row. Because "NLbl" is
        ' also four characters long, the same parse works for both label sets.
        Index = CInt(CType(sender, System.Windows.Forms.Label).Name.Substring("FLbl".Length, CType(sender, System.Windows.Forms.Label).Name.Length - "FLbl".Length))

        Try
            ' Clicking the row that is already highlighted confirms it, the same as F7.
            If St = Index - 1 Then     '２回押された場合は実行する
                Call FunctionMenu(1)
                Exit Sub
            End If
            St = Index - 1
            Call Data_View()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub FLbl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.Label).Name.Substring("FLbl".Length, CType(sender, System.Windows.Forms.Label).Name.Length - "FLbl".Length))
        Try
            ' Highlights the clicked row before confirming, so FunctionMenu(1) reads the entry
            ' under the mouse.
            St = Index - 1
            Call Data_View()
            Call FunctionMenu(1)
        Catch ex As Exception
        End Try
    End Sub

End Class
