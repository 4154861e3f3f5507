' A modal three-way choice dialog. The caller passes an owner and a screen position through the
' ShowDialog overload, and the Load handler places the window there and sets up its icon, tabs and
' buttons. The buttons and keys close it through FunctionMenu, which turns the choice 1, 2 or 3
' into Yes, No or Cancel. The caller reads that choice from the DialogResult that ShowDialog
' returns.
#Region "Option"
Option Strict Off
Option Explicit On
#End Region

Public Class Wnd_UriOpenSel
    ''' <summary>
    ''' _p2 and _p3 hold the X and Y screen position passed to ShowDialog, and the Load handler
    ''' reads them to place the form.
    ''' </summary>
    Dim _p2 As Integer
    Dim _p3 As Integer

    ''' <summary>
    ''' The fields must be set before MyBase.ShowDialog, because Load runs inside that call and
    ''' reads them. The return value is whatever FunctionMenu set, for example Yes after F1 or
    ''' Button1.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer) As DialogResult
        Me._p2 = p2
        Me._p3 = p3
        Return MyBase.ShowDialog(Owner)
    End Function
#Region "KeyDown"
    '//=========================================================================
    ' System   : クラスモジュール
    ' Procedure: Form_KeyDown
    ' Category : 継承
    ' Summary  : キーダウンイベント
    '//=========================================================================
    Private Sub Wnd_UriOpenSel_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Index As Integer
        Index = 0

        ' Only Escape, F1, F2 and F9 act here; the other listed keys fall through and do nothing.
        ' These keys reach the form first because Load sets KeyPreview.
        Select Case e.KeyCode
            '[Esc] or × ボタン
            Case Keys.Escape
                Call FunctionMenu(3)
                '[↑]ボタン
            Case Keys.Up
                '[↓]ボタン
            Case Keys.Down
                '[Enter]ボタン
            Case Keys.Enter
                '[PageUp]ボタン
            Case Keys.PageUp
                '[PageDown]ボタン
            Case Keys.PageDown
                '[F1]ボタン
            Case Keys.F1
                Call FunctionMenu(1)
                '[F2]ボタン
            Case Keys.F2
                Call FunctionMenu(2)
                '[F3]ボタン
            Case Keys.F3
                '[F4]ボタン
            Case Keys.F4
                '[F5]ボタン
            Case Keys.F5
                '[F6]ボタン
            Case Keys.F6
                '[F7]ボタン
            Case Keys.F7
                'F9キー(F9)
            Case Keys.F9
                ' KeyData carries the modifier bits, so Ctrl+Shift+F9 recentres the window and
                ' leaves it open. Plain F9, or F9 with any other modifiers, cancels the dialog
                ' just like Esc.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                Call WindowSetCenter(Me)
            Else
                Call FunctionMenu(3)    '条件に合わない場合は従来通りの処理を実行
            End If
            Case Keys.End   '終了
            Case Else
        End Select
    End Sub
#End Region
#Region "KeyPress"
    '//=========================================================================
    ' System   : クラスモジュール
    ' Procedure: Wnd_UriOpenSel_KeyPress
    ' Category : 継承
    ' Summary  : キープレスイベント
    '//=========================================================================
    Private Sub Wnd_UriOpenSel_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marking Enter and Escape as handled in the form's preview keeps the focused control from
        ' also receiving the character.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If

        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub
#End Region
    '//=========================================================================
    ' System   : クラスモジュール
    ' Procedure: Wnd_UriOpenSel_Load
    ' Category : イベント
    '//=========================================================================
    Private Sub Wnd_UriOpenSel_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor '           'マウスポインタを砂時計に

            Icon = ProductMode_SetIcon() '         'タイトルバーにアイコン表示
            ' The position comes from the values stored by the ShowDialog overload.
            Location = New Point(Me._p2, Me._p3)

            Call SetWndTabs(Me)          '        'クラス・モジュールへ移動
            Call WindowExitDisable(Me)     '     'クラス・モジュールへ移動
            WndButtonInitialize(Me, 0)     '             'QUERYへ移動

            Me.Cursor = Cursors.Default     '             'マウスポインタを元に戻す
            ' KeyPreview is what routes key events to the form's KeyDown and KeyPress handlers
            ' ahead of the focused control.
            Me.KeyPreview = True            ' キー入力優先
            Cfg.YesNo = -1
        Catch ex As Exception
            '-------------------------------------------------------------------------------
            ' エラー処理
            '-------------------------------------------------------------------------------
        End Try
    End Sub
#Region "FunctionMenu"
    '//=========================================================================
    ' System   : クラスモジュール
    ' Procedure: FunctionMenu
    ' Category : 継承
    ' Created  : 2008/11/08
    '//=========================================================================
    Private Sub FunctionMenu(ByVal Index As Short)
        ' Setting DialogResult before Close is what ShowDialog hands back to the caller. An index
        ' other than 1, 2 or 3 changes nothing and leaves the dialog open.
        If Index = 1 Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close() '------- 売上伝票
        ElseIf Index = 2 Then
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close() '------- 売上入力
        ElseIf Index = 3 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close() '------- 終了
        Else
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Button1, Button2 and Button3 map to choices 1, 2 and 3, the same as F1, F2 and Esc.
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
End Class
