' A print-settings menu dialog that opens one sub-dialog for each kind of printing. On load it
' derives a tier in KariMode from Cfg and shows or hides Button1 to Button8 to match. Every button
' click and F1 to F8 key goes through FunctionMenu, which re-checks the same tier, so a hidden
' feature cannot be opened from the keyboard either. Each sub-dialog is shown modally and disposed
' when it closes. Escape, plain F9, Button99 and Button9 close this menu, and Button9 also sets
' Cfg.CTIWndOpenFlag to 1 first.
Option Explicit On 
Imports System.Windows.Forms

Public Class Wnd_MainSub_Prn
    ''' <summary>
    ''' Tier from 0 to 3, set in Load and read by FunctionMenu's gates. If Cfg.ClientEditon matches
    ''' no case, the field keeps its default of 0, so the form behaves as case 0.
    ''' </summary>
    Dim KariMode As Integer
    ''' <summary>
    ''' Places this form at a fixed offset from the position passed in, then shows it modally with
    ''' wnd_MainSub as owner. For example, a caller at Top 100 and Left 200 gives Top 148 and Left
    ''' 570. The DialogResult comes back boxed as Object.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal wnd_MainSub As Wnd_MainSub, ByVal p2 As Integer, ByVal p3 As Integer) As Object
        Me.Top = p2 + 48
        Me.Left = p3 + 370
        Return MyBase.ShowDialog(wnd_MainSub)
    End Function
    ''' <summary>
    ''' Runs only because Load sets KeyPreview to True. F1 to F8 use the same indexes as Button1 to
    ''' Button8, so the tier gates apply to them too. The arrow, Enter and page keys are caught and
    ''' do nothing here.
    ''' </summary>
    Private Sub Wnd_MainSub_Prn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim ChkCd As Integer

        Select Case e.KeyCode

            Case Keys.Escape
                Call FunctionMenu(99)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
            Case Keys.PageUp
            Case Keys.PageDown

            Case Keys.F1
                Call FunctionMenu(1)
            Case Keys.F2
                Call FunctionMenu(2)
            Case Keys.F3
                Call FunctionMenu(3)
            Case Keys.F4
                Call FunctionMenu(4)
            Case Keys.F5
                Call FunctionMenu(5)
            Case Keys.F6
                Call FunctionMenu(6)
            Case Keys.F7
                Call FunctionMenu(7)
            Case Keys.F8
                Call FunctionMenu(8)
            Case Keys.F9
                ' The test needs both the Shift and Control bits in KeyData. Ctrl+Shift+F9
                ' recenters the window, and any other F9 closes it.
                If (e.KeyData And (Keys.Shift)) = Keys.Shift And (e.KeyData And (Keys.Control)) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(99)
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Marks carriage return and escape characters as handled so that no further handling acts on
    ''' them, since KeyDown already deals with these keys.
    ''' </summary>
    Private Sub Wnd_MainSub_Prn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(&HD) Then
            e.Handled = True
        End If

        If e.KeyChar = Chr(&H1B) Then
            e.Handled = True
        End If

    End Sub
    Private Sub Wnd_MainSub_Prn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Every path below restores the default cursor, including the Catch path.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            Call SetWndTabs(Me)

            Call WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 0)


            '機能制御


            'セットのファイルバージョンにより使えるPGを決定
            If Cfg.ClientAllFunctionEnabled = 0 Then
                KariMode = 3
            Else
                Select Case Cfg.ClientEditon

                    '次世代スタンダード（一般、接骨、眼科等）
                    Case 0      '①個人タイプ
                        KariMode = 0
                    Case 1      '②ワンセットタイプ
                        KariMode = 1
                    Case 2      '③WEBタイプ

                        KariMode = 2
                    Case 3      '④全部入り
                        KariMode = 3
                End Select
            End If

            ' Cases 1 and 2 show the same buttons. Only case 3 shows Button5, Button7 and Button8,
            ' which matches the "KariMode > 2" gates in FunctionMenu.
            Select Case KariMode
                Case 0  '①個人タイプ
                    Button1.Visible = True  '一般帳票の印刷設定
                    Button2.Visible = False  'タックシール印刷設定
                    Button3.Visible = False  'ハガキ宛名印刷設定
                    Button4.Visible = True  'カルテ頭書き印刷設定
                    Button5.Visible = False  'バーコード
                    Button6.Visible = True  '予約の印刷設定
                    Button7.Visible = False  'レシートプリンタの設定
                    Button8.Visible = False  'キャッシュドロアの設定

                Case 1  '②ワンセットタイプ
                    Button1.Visible = True  '一般帳票の印刷設定
                    Button2.Visible = True  'タックシール印刷設定
                    Button3.Visible = True  'ハガキ宛名印刷設定
                    Button4.Visible = True  'カルテ頭書き印刷設定
                    Button5.Visible = False  'バーコード
                    Button6.Visible = True  '予約の印刷設定
                    Button7.Visible = False  'レシートプリンタの設定
                    Button8.Visible = False  'キャッシュドロアの設定

                Case 2  '③WEBタイプ
                    Button1.Visible = True  '一般帳票の印刷設定
                    Button2.Visible = True  'タックシール印刷設定
                    Button3.Visible = True  'ハガキ宛名印刷設定
                    Button4.Visible = True  'カルテ頭書き印刷設定
                    Button5.Visible = False  'バーコード
                    Button6.Visible = True  '予約の印刷設定
                    Button7.Visible = False  'レシートプリンタの設定
                    Button8.Visible = False  'キャッシュドロアの設定

                Case 3  '④全部入り
                    Button1.Visible = True  '一般帳票の印刷設定
                    Button2.Visible = True  'タックシール印刷設定
                    Button3.Visible = True  'ハガキ宛名印刷設定
                    Button4.Visible = True  'カルテ頭書き印刷設定
                    Button5.Visible = True  'バーコード
                    Button6.Visible = True  '予約の印刷設定
                    Button7.Visible = True  'レシートプリンタの設定
                    Button8.Visible = True  'キャッシュドロアの設定

            End Select

            ' Visibility follows CTI_ChkProcess at load time. FunctionMenu checks it again when
            ' the button is clicked.
            Button9.Visible = CTI_ChkProcess() '着信履歴窓の表示

            Button99.Visible = True  '閉じる

            Me.Cursor = System.Windows.Forms.Cursors.Default

            Me.KeyPreview = True

            ' Cfg.YesNo is reset to -1 on both the normal path and the Catch path.
            Cfg.YesNo = -1

        Catch ex As Exception

            ' Any exception during setup is swallowed, so some visibility steps may be skipped.
            ' The cursor, KeyPreview and Cfg.YesNo are still set so that the form stays usable.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.KeyPreview = True
            Cfg.YesNo = -1
            Exit Sub

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Opens the dialog for an index in the same order as the buttons. Indexes 1, 4 and 6 are never
    ''' gated. Indexes 2 and 3 need a tier above 0, and 5, 7 and 8 need tier 3. An index with no
    ''' case does nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Short)

        Dim frmPub As Wnd_OutputPrnSetting_Pub
        Dim frmSeal As Wnd_OutputPrnSetting_Seal
        Dim frmHagaki As Wnd_OutputPrnSetting_Hagaki
        Dim frmKarte As Wnd_OutputPrnSetting_Karte
        Dim frmBar As Wnd_MainSub_Prn_Bar
        Dim frmRev As Wnd_OutputPrnSetting_Rev
        Dim frmRes1 As Wnd_OutputPrnSetting_Res1
        Dim frmCash As Wnd_OutputPrnSetting_Cash
        Select Case Index
            Case 1  '一般帳票
                frmPub = New Wnd_OutputPrnSetting_Pub
                Call frmPub.ShowDialog()
                ' Disposal comes only after ShowDialog returns, because a modal form is hidden
                ' rather than disposed when it closes.
                Call frmPub.Dispose()
            Case 2  'タックシール
                If KariMode > 0 Then
                    frmSeal = New Wnd_OutputPrnSetting_Seal
                    Call frmSeal.ShowDialog()
                    Call frmSeal.Dispose()
                End If
            Case 3  'ハガキ宛名
                If KariMode > 0 Then
                    frmHagaki = New Wnd_OutputPrnSetting_Hagaki
                    Call frmHagaki.ShowDialog()
                    Call frmHagaki.Dispose()
                End If
            Case 4  'カルテ頭書き
                frmKarte = New Wnd_OutputPrnSetting_Karte
                Call frmKarte.ShowDialog()
                Call frmKarte.Dispose()
            Case 5  'バーコード
                If KariMode > 2 Then
                    frmBar = New Wnd_MainSub_Prn_Bar
                    ' Uses the custom overload shown above, passing this form's position so the
                    ' barcode dialog opens offset from here.
                    Call frmBar.ShowDialog(Me, Me.Top, Me.Left)
                    Call frmBar.Dispose()
                End If
            Case 6  '予約
                frmRev = New Wnd_OutputPrnSetting_Rev
                Call frmRev.ShowDialog()
                Call frmRev.Dispose()
            Case 7  'レシートプリンタ
                If KariMode > 2 Then
                    frmRes1 = New Wnd_OutputPrnSetting_Res1
                    Call frmRes1.ShowDialog()
                    Call frmRes1.Dispose()
                End If
            Case 8  'キャッシュドロア
                If KariMode > 2 Then
                    frmCash = New Wnd_OutputPrnSetting_Cash
                    Call frmCash.ShowDialog()
                    Call frmCash.Dispose()
                End If
            Case 9
                ' Only Button9 reaches index 9, since no key in KeyDown maps to it. If
                ' CTI_ChkProcess now returns False, nothing happens. Otherwise the flag is left at
                ' 1 after this menu closes.
                If CTI_ChkProcess() Then
                    Cfg.CTIWndOpenFlag = 1
                    Me.Close()
                End If
            Case 99
                ' Reached from Escape, plain F9 and Button99.
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Each button handler only forwards its own index to FunctionMenu, so all gating and dialog
    ''' handling stays in that one method.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Call FunctionMenu(4)
    End Sub
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        Call FunctionMenu(5)
    End Sub
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        Call FunctionMenu(6)
    End Sub
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        Call FunctionMenu(7)
    End Sub
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        Call FunctionMenu(8)
    End Sub
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click
        Call FunctionMenu(9)
    End Sub
    Private Sub Button99_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button99.Click
        Call FunctionMenu(99)
    End Sub
End Class
