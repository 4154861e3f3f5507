''' <summary>
''' A modal three-way choice dialog. ShowDialog stores a screen position computed from its four
''' numbers, and Load applies it before showing the form. The F1, F2, Escape and F9 keys and the
''' three buttons all go through FunctionMenu. Choices 1 and 2 write "1" or "2" to Cfg.WinStr(4) and
''' return OK. Choice 3 sets Cfg.YesNo to -1 and returns Cancel.
''' </summary>
Public Class Wnd_TksDMList_Add
    Private mT As Integer
    Private mL As Integer

    Public Shadows Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, _
          ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As Integer) As Object
        ' Top is p2 plus p4 minus 200 and left is p3 plus p5 minus 390; for example, p2 = 100 and
        ' p4 = 500 give a top of 400. They are kept in fields because Load, which runs inside
        ' MyBase.ShowDialog, is where they are applied.
        mT = p2 + p4 - 200
        mL = p3 + p5 - 390
        Return MyBase.ShowDialog(Owner)
    End Function

    '--------------------------------------------------
    '   発生イベント：キー押下
    ' 機能説明　　：キー押下で「F1、F2、F9、ESCキー」が押下されたら、該当した機能キー押下時の処理を呼び出す。
    '　　　　　　　Shift+Control+F9キーが押下されたら、ウィンドウの位置をセンター
    '　　　　　　　に戻し適性とする。
    Private Sub Wnd_DepoSetSel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Index As Integer
        Index = 0

        ' Navigation keys, F3 to F7 and End are caught here but do nothing.
        Select Case e.KeyCode

            Case Keys.Escape
                FunctionMenu(3)
                Exit Sub

            Case Keys.Up, Keys.Down, Keys.Enter, Keys.PageUp, Keys.PageDown

            Case Keys.F1
                FunctionMenu(1)
            Case Keys.F2
                FunctionMenu(2)
            Case Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7

            Case Keys.F9
                ' Only F9 with both Shift and Control held recenters the form; plain F9, or F9
                ' with just one of them, cancels like Escape.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(3)
                End If
            Case Keys.End
        End Select
    End Sub

    ' KeyPress イベント
    ' 機能説明　　：ENTERまたはESCが押下されたらビープ音を抑止する。
    Private Sub Wnd_DepoSetSel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(27) Then
            e.Handled = True
        End If
    End Sub

    '------------------------------------------------------------------------------
    ' 発生イベント：フォームの読込み
    '   機能説明　：[×]ボタンを押下不可にする。F9、にてクローズ可
    '------------------------------------------------------------------------------
    Private Sub Wnd_DepoSetSel_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            ' If the form is shown without this class's ShowDialog, mT and mL are still 0 and the
            ' form goes to the screen's top-left corner.
            Me.Top = mT
            Me.Left = mL
            SetWndTabs(Me)
            WindowExitDisable(Me)
            'ヘッダー・フッターフレームの設定
            WndButtonInitialize(Me, 0)
            Me.Cursor = Cursors.Default
            'キープレビュー
            Me.KeyPreview = True

            ' Cfg.YesNo is reset on open, and choices 1 and 2 leave it unchanged, so callers
            ' should read Cfg.WinStr(4) to learn which choice was made.
            Cfg.YesNo = -1

        Catch ex As Exception

        End Try
    End Sub

    Private Sub FunctionMenu(ByVal Index As Short)
        Select Case Index
            Case 1, 2
                Cfg.WinStr(4) = Index.ToString
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 3
                Cfg.YesNo = -1
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub
End Class
