Option Strict Off
Option Explicit On

Imports System.Windows.Forms

''' <summary>
''' Asks what to do with a call from a number that matches no customer. On OK, Cfg.WinStr(1) holds
''' ButtonType.btnIndex (register a new customer), ButtonType.btnNothing (delete the call) or "0"
''' (the existing customer whose code is in WinStr(2)); WinStr(4) is the calling number and WinStr(3)
''' = 1/2/3 (区分) says whether the customer window takes it as phone, FAX or mobile number.
''' </summary>
Public Class Wnd_CTI_TksSetSel

    ''' <summary>
    ''' Field initializers run in declaration order, so WNDNAME is already set when MSGBOXAPPNAME is
    ''' built from it on the next line. Swapping the two would leave the window name out of the
    ''' message-box title.
    ''' </summary>
    Private WNDNAME As String = "着信したお客様の指定"
    Private MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    ''' <summary>
    ''' Indexed by text box number; only 1 and 2 are used. Load stores each box's own colour here
    ''' before any focus tint, and LostFocus restores it from here.
    ''' </summary>
    Private TxtBkColor(10) As System.Drawing.Color     '背景色
    ''' <summary>
    ''' Number of the text box that has focus. GotFocus sets it from the control's name, and the
    ''' cursor keys move on from it.
    ''' </summary>
    Private St As Integer                               '処理画面（現在）
    ''' <summary>
    ''' TxtStart and TxtEnd bound both the setup loop in Load and the range that CursorMove is
    ''' allowed to move St within.
    ''' </summary>
    Private TxtStart As Integer                         '画面の初期値
    Private TxtEnd As Integer                           '画面の最大値
    ''' <summary>
    ''' Pressing Shift raises its own KeyDown, which sets this to 1 at the end of the handler. A
    ''' following Shift+Enter or Shift+Down therefore passes 1 to CursorMove, the same value that Up
    ''' passes. Any key without Shift resets it to 0.
    ''' </summary>
    Private Key_Shift As Integer

    ''' <summary>
    ''' Shows the dialog for the calling number Tel.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As IWin32Window, ByVal Tel As String) As DialogResult
        ' The number is put in the label before the dialog opens, because FunctionMenu later
        ' copies the label text into WinStr(4).
        TelLbl.Text = Tel
        Return MyBase.ShowDialog(Owner)
    End Function

    Private Sub Wnd_CTI_TksSetSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An exception anywhere in the setup is swallowed, and the remaining steps of Load are
        ' skipped without a message.
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            TxtStart = 1
            TxtEnd = 2
            Call SetWndTabs(Me)
            Dim Index1 As Integer
            For Index1 = TxtStart To TxtEnd
                AddHandler TextBox(Index1).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Index1).LostFocus, AddressOf TextBox_LostFocus
                ' The colour is saved before the first GotFocus tints the box; otherwise LostFocus
                ' would restore the tint.
                TxtBkColor(Index1) = TextBox(Index1).BackColor
                TextBox(Index1).Text = ""
            Next Index1
            ' Box 2 holds the 区分 value passed on in WinStr(3). Its default is 1.
            TextBox(2).Text = "1"
            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)
            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            St = 1
            Me.ActiveControl = TextBox(St)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' KeyPreview is set in Load, so this handler sees keys before the focused text box does.
    ''' Escape or F9 cancels, but with both Ctrl and Shift held they re-centre the window instead.
    ''' </summary>
    Private Sub Wnd_CTI_TksSetSel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape, Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Keys.Up
                St = CursorMove(St, 1, TxtStart, TxtEnd)
                TextBox(St).Focus()
            Case Keys.Down, Keys.Enter
                St = CursorMove(St, Key_Shift, TxtStart, TxtEnd)
                TextBox(St).Focus()
            ' F1, F3, F4 and F7 map to new customer, delete, search and existing customer,
            ' following the argument list in FunctionMenu.
            Case Keys.F1
                Call FunctionMenu(3)
            Case Keys.F3
                Call FunctionMenu(4)
            Case Keys.F4
                Call FunctionMenu(5)
            Case Keys.F7
                Call FunctionMenu(1)
        End Select
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
    End Sub

    Private Sub Wnd_CTI_TksSetSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape are already acted on in KeyDown. Marking them handled here keeps the
        ' focused text box from also receiving them as characters.
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
        If e.KeyChar = Chr(&H1B) Then e.Handled = True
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

    ''' <summary>
    ''' Buttons and function keys both come through here, so each action and the WinStr values it
    ''' leaves for the caller are defined in one place.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        '
        '【引数】　1: 既存顧客　2: 中止　3: 新規登録　4: 着信履歴削除　5: 顧客検索
        '
        Select Case Index
            Case 1      '既存のお客様
                ' The code in box 1 must pass Tks_ChkEnabled. If it does not, the dialog stays
                ' open, focus returns to box 1 and WinStr is left unchanged.
                If Tks_ChkEnabled(TextBox(1).Text) = False Then
                    Call SX_Msgbox("顧客コードを指定して下さい", 8, MSGBOXAPPNAME)
                    St = 1
                    TextBox(St).Focus()
                    Exit Sub
                End If
                ' "0" in WinStr(1) marks an existing customer. The other results store the enum
                ' value as digit text.
                Cfg.WinStr(1) = "0"
                Cfg.WinStr(2) = TextBox(1).Text
                Cfg.WinStr(3) = TextBox(2).Text
                Cfg.WinStr(4) = TelLbl.Text
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2      '中止
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3      '新規登録（電話番号を区分の欄へ引き継ぐ）
                Cfg.WinStr(1) = CInt(ButtonType.btnIndex).ToString
                Cfg.WinStr(2) = ""
                Cfg.WinStr(3) = TextBox(2).Text
                Cfg.WinStr(4) = TelLbl.Text
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 4      '着信履歴から削除
                ' Only a return of 64 sets the delete result and closes the dialog. Any other
                ' return leaves the dialog open and WinStr untouched.
                If SX_Msgbox("この着信を履歴から削除します。よろしいですか？", 17, MSGBOXAPPNAME) = 64 Then
                    ' WinStr(2) to WinStr(4) are cleared, so the caller does not pick up a
                    ' customer code or number left over from an earlier use.
                    Cfg.WinStr(1) = CInt(ButtonType.btnNothing).ToString
                    Cfg.WinStr(2) = ""
                    Cfg.WinStr(3) = ""
                    Cfg.WinStr(4) = ""
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Case 5      '顧客検索
                St = 1
                ' The current text of box 1 is handed to Tks_Search, and whatever it returns
                ' replaces that text.
                TextBox(St).Text = Tks_Search(Me, TextBox(St).Text)
                TextBox(St).Focus()
        End Select
    End Sub

    Private Function TextBox(ByVal index As Integer) As TextBox
        ' Controls are looked up by the name "TextBox" followed by the index. If no control has
        ' that name, the lookup returns Nothing.
        Return CType(Me.Controls("TextBox" + index.ToString), TextBox)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SName As String = CType(sender, TextBox).Name
        ' The number after the "TextBox" prefix becomes St. A sender whose name has no number
        ' after the prefix makes CInt throw.
        St = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        TextBox(St).SelectAll()
        ' RGB builds a Win32 colour value, and FromWin32 turns it into a .NET Color.
        TextBox(St).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SName As String = CType(sender, TextBox).Name
        ' The index comes from the sender's own name rather than from St, so restoring the colour
        ' does not depend on which box GotFocus has recorded.
        Dim index As Integer = CInt(SName.Substring("TextBox".Length, SName.Length - "TextBox".Length))
        TextBox(index).BackColor = TxtBkColor(index)
    End Sub

End Class
