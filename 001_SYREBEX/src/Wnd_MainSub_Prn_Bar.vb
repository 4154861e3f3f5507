' Modal menu form that sends its function keys and buttons to one dispatcher, FunctionMenu, which
' opens the matching barcode setting dialog or closes the form. The Load handler turns on
' KeyPreview so the form's KeyDown sees keys before the focused button does. The KeyDown and
' button Click handlers pass the same numeric codes, so a key and its button always do the same
' thing.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class Wnd_MainSub_Prn_Bar

    ''' <summary>
    ''' Places the form relative to the given point before showing it modally. For example, p2=100
    ''' and p3=50 give Top=280 and Left=90. With no declared return type, the DialogResult comes
    ''' back as Object.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer)
        '2014/07/12 表示の位置を調整
        Me.Top = p2 + 180
        Me.Left = p3 + 40
        Return MyBase.ShowDialog(Owner)
    End Function


    Private Sub Wnd_MainSub_Prn_Bar_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Index As Integer
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Escape
                '終了
                Call FunctionMenu(99)
            ' Navigation keys match here but do nothing, so they never reach FunctionMenu.
            Case System.Windows.Forms.Keys.Up
            Case System.Windows.Forms.Keys.Down
            Case System.Windows.Forms.Keys.Enter
            Case System.Windows.Forms.Keys.PageUp
            Case System.Windows.Forms.Keys.PageDown

            Case System.Windows.Forms.Keys.F1 'サンプル
                Call FunctionMenu(1)
            Case System.Windows.Forms.Keys.F2 'サンプル
                Call FunctionMenu(2)
            Case System.Windows.Forms.Keys.F3 'サンプル
                Call FunctionMenu(3)
            Case System.Windows.Forms.Keys.F4 'サンプル
                Call FunctionMenu(4)
            Case System.Windows.Forms.Keys.F5 'サンプル
                Call FunctionMenu(5)
            Case System.Windows.Forms.Keys.F6 'サンプル
                Call FunctionMenu(6)
            Case System.Windows.Forms.Keys.F7 'サンプル
                Call FunctionMenu(7)
            Case System.Windows.Forms.Keys.F8 'サンプル

                Call FunctionMenu(8)
            Case System.Windows.Forms.Keys.F9 '閉じる
                ' Shift+Ctrl+F9 re-centres the window. F9 with any other modifiers closes the
                ' form, just as Escape does.
                If (e.KeyData And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift And _
                     (e.KeyData And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    Call FunctionMenu(99)
                End If
        End Select
    End Sub

    Private Sub Wnd_MainSub_Prn_Bar_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            ' Enter (&HD) and Escape (&H1B) are marked handled in KeyPress so the character is not
            ' processed further after KeyDown has already acted on the key.
            Case Chr(&HD)
                e.Handled = True
            Case Chr(&H1B)
                e.Handled = True
        End Select
    End Sub

    Private Sub Wnd_MainSub_Prn_Bar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            'Modified 2006/05/18

            Me.Icon = ProductMode_SetIcon()

            'タブインデック設定
            '2014/05/21 update
            SetWndTabs(Me)

            'システムメニュー削除
            WindowExitDisable(Me)

            'フォーム初期化
            Call WndButtonInitialize(Me, 0)

            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' KeyPreview is required for the function-key handling in KeyDown. It and Cfg.YesNo=-1
            ' are also set in the Catch block, so the form behaves the same even if setup throws.
            Me.KeyPreview = True

            Cfg.YesNo = -1

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.KeyPreview = True
            Cfg.YesNo = -1
        End Try

    End Sub

    ''' <summary>
    ''' Each sub-dialog is created fresh, shown modally, and disposed once it returns, so no
    ''' instance outlives one use. F4's dialog is shown without an owner. Code 99 closes this form,
    ''' and any other code does nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Short)
        Dim frmSub1 As Wnd_OutputPrnSetting_Bar1
        Dim frmSub2 As Wnd_OutputPrnSetting_Bar2
        Dim frmSub3 As Wnd_OutputPrnSetting_Bar3
        Dim frmSub4 As Wnd_OutputPrnSetting_Bar4
        Select Case Index
            Case 1  ' F1:顧客バーコードの印刷
                frmSub1 = New Wnd_OutputPrnSetting_Bar1
                frmSub1.ShowDialog(Me, "")
                frmSub1.Dispose()
            Case 2  ' F2:技術バーコードの印刷
                frmSub2 = New Wnd_OutputPrnSetting_Bar2
                frmSub2.ShowDialog(Me, "")
                frmSub2.Dispose()
            Case 3  ' F3:スタッフバーコードの印刷
                frmSub3 = New Wnd_OutputPrnSetting_Bar3
                frmSub3.ShowDialog(Me, "")
                frmSub3.Dispose()
            Case 4  ' F4:バーコードスキャナの設定とテスト
                frmSub4 = New Wnd_OutputPrnSetting_Bar4
                frmSub4.ShowDialog()
                frmSub4.Dispose()

            Case 99 '終了
                Call Me.Close()
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button99.Click
        Call FunctionMenu(99)
    End Sub
End Class
