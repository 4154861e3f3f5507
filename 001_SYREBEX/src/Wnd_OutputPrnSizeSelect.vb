' Shows a modal dialog that lists the paper sizes of a chosen printer and stores the one the user
' picks. The ShowDialog overload resolves the printer and default paper name first, Load shows a
' covering panel and starts a short timer, and the timer's tick fills the list and hides the
' panel. Enter, F7, the first button and a double-click confirm. Escape, F9 and the second button
' cancel. Confirming writes the selected name to Cfg.WinStr(2) and closes with OK.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic.FileIO.FileSystem

Imports SYREBEX.Bas_000Main
Imports SYREBEX.Bas_010OEM
Imports SYREBEX.Bas_ApplCollection
Imports SYREBEX.Bas_500Print

Public Class Wnd_OutputPrnSizeSelect

    Private WNDNAME As String = "プリンタの選択"
    Private MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    Dim TxtBkColor(100) As System.Drawing.Color

    Dim St As Integer

    Dim EditFlag As Integer

    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String
    Dim DataSet As Integer
    Dim CEditFlag As Integer
    Dim DefaultSelect As String
    Dim SetPrn As String

    ''' <summary>
    ''' Both SetPrn and DefaultSelect must be set before the base ShowDialog runs, because Data_Init
    ''' reads them once the form has loaded; calling the parameterless ShowDialog leaves them
    ''' Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p1 As String, ByVal p2 As String)
        SetPrn = PrnGetEnabledPrinter(p1)
        ' ページサイズをデフォルト化
        DefaultSelect = PrnGetEnabledHagakiSize(p1, p2)
        Return Me.ShowDialog(Owner)
    End Function

    Private Sub Wnd_OutputPrnSizeSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyFind As Integer
        KeyFind = 0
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
                ' Ctrl+Shift+F9 recenters the window and leaves it open; F9 alone, or with only
                ' one of those modifiers, cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.End
                ' Key_Shift holds the state saved by the previous KeyDown or KeyUp, not this
                ' event's KeyData. For example, pressing Shift stores 1, so a following End counts
                ' as Shift+End.
                If Key_Shift = 1 Then
                    'Shift+End
                    RefarenceInput(St)
                    KeyFind = -1
                End If
        End Select
        'キーダウン イベント プロシージャでテキスト ボックスの
        'e.KeyCodeプロパティは不要なキーを上書きするためなくて下さい。 
        'テキスト ボックスは,キーダウンイベントから新しい文字列を受けいれてしまうので、
        'あたかも全てのキーが効いているかのように動作してしまいます。
        If KeyFind = 0 Then
            'キーの押し下げを記憶（KeyPressには渡されない）
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            ' After Shift+End the flags are cleared instead of re-read, so the next End is not
            ' treated as Shift+End until another key event stores Shift again.
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If

    End Sub

    ''' <summary>
    ''' Only copies Index into a local and clears the three modifier flags; nothing else on the form
    ''' changes.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Dim StartIndex As Integer
            StartIndex = Index
        Catch ex As Exception
        End Try
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub

    Private Sub Wnd_OutputPrnSizeSelect_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marks Enter and Escape as handled so the focused control does not process them again;
        ' KeyDown has already acted on them.
        If e.KeyChar = ChrW(13) Then e.Handled = True
        If e.KeyChar = ChrW(27) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Re-reads the modifiers on release, so letting go of Shift sets Key_Shift back to 0 before
    ''' the next KeyDown checks it.
    ''' </summary>
    Private Sub Wnd_OutputPrnSizeSelect_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            'キーの押し下げを記憶（KeyPressには渡されない）
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' 1 confirms and 2 cancels; all buttons, keys and the double-click go through here.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1 '"はい"
                ' With no selection, confirming does nothing and the dialog stays open.
                If ListBox1.SelectedItems.Count = 0 Then Exit Select
                ' Cfg.WinStr(2) carries the chosen paper name back to the caller; it is written
                ' only on OK.
                Cfg.WinStr(2) = CStr(ListBox1.SelectedItems(0))
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2 '"いいえ"
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                ' ウインドウを閉じる
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Printer enumeration is not done here; Panel1 covers the form while the timer defers that
    ''' work.
    ''' </summary>
    Private Sub Wnd_OutputPrnSizeSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim flg As Boolean
        Try

            'ウェイトカーソル
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' タイトルバーアイコン
            Me.Icon = ProductMode_SetIcon()

            'ウインドウ初期サイズの変更(変更前)
            DataSet = 0

            SetWndTabs(Me)
            WindowExitDisable(Me)

            ' ProgressBarの配置
            Panel1.Size = Me.Size
            Panel1.Location = New System.Drawing.Point(0, 0)
            ' The bar sits 13 pixels above the vertical middle and leaves a 51-pixel margin, e.g.
            ' a 300-pixel-high form puts its top at 137; the label is centred two label heights
            ' above it.
            PB1.Location = New System.Drawing.Point(13, CInt(Me.Height / 2 - 13))
            PB1.Width = Panel1.Width - 51
            PB1.Visible = False
            Label14.Location = New System.Drawing.Point(CInt(Panel1.Width / 2 - Label14.Width / 2), PB1.Top - Label14.Height * 2)
            Panel1.Visible = True

            WndButtonInitialize(Me, 1)

            'ウェイトカーソル
            Me.Cursor = System.Windows.Forms.Cursors.Default

            Me.KeyPreview = True

            ' リストボックスにフォーカス
            Me.ActiveControl = ListBox1

            ' 用紙サイズリストの初期化[低速処理対応]
            Timer1.Interval = 10
            ' After Load returns and the form can paint, the tick fires about 10 ms later.
            Timer1.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim flg As Boolean
        Dim Index As Short
        Dim KeyFind As Integer
        ' Disabling the timer first makes the list load only once.
        Timer1.Enabled = False
        Data_Init()

    End Sub

    ''' <summary>
    ''' Fills ListBox1 and preselects DefaultSelect, then hides the covering panel whether or not an
    ''' error occurs.
    ''' </summary>
    Private Sub Data_Init()
        Dim i As Integer

        Dim ps As New System.Drawing.Printing.PageSettings
        Dim PrintToPrinter As String
        Dim PrinterEnabled As String

        Dim flg As Boolean
        Dim Buff As String

        Try

            ' 用紙サイズリストの初期化
            ListBox1.Items.Clear()

            ' デフォルト設定のプリンタを取得
            PrinterEnabled = PrnGetEnabledPrinter(SetPrn)

            ' Setting PrinterName makes PaperSizes list that printer's paper sizes; the
            ' PrintDocument is disposed after enumeration.
            Using pd As New System.Drawing.Printing.PrintDocument()
                pd.PrinterSettings.PrinterName = PrinterEnabled
                For Each sz As System.Drawing.Printing.PaperSize In pd.PrinterSettings.PaperSizes
                    ' 総用紙サイズを列挙します。
                    ListBox1.Items.Add(sz.PaperName)
                    ' Matching is exact string equality; if no name equals DefaultSelect, nothing
                    ' is selected and the user must pick one before confirming.
                    If sz.PaperName = DefaultSelect Then
                        ListBox1.SelectedItem = sz.PaperName
                        i = -1
                    End If
                Next
            End Using

            ' txtに設定された後にEditFlagの初期化が必要
            EditFlag = 0

            ' Reached only when no exception occurred. On failure the handler below hides the panel
            ' and the list may be partly filled.
            ListBox1.Focus()
            'ProgressBarの削除
            Panel1.Visible = False

        Catch ex As Exception
            ' Hiding the panel here keeps the form usable after a printer error, with an empty or
            ' partial list.
            Panel1.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' A double-click confirms the current selection, the same as Enter.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        FunctionMenu(1)
    End Sub

End Class
