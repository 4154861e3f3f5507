' Shows a multi-column list of records in a ListView and routes keys, buttons and double-clicks to
' numbered FunctionMenu codes. Show(p2) fills the form's own buffer D from
' Bas_000Main.TKSDMLISTDATA and records AddMode before the form loads. Load positions the window,
' copies Cfg.TksDMListStr into a working array and starts a 10 ms timer. On its first tick the
' timer rebuilds the columns in Data_Init and then calls DataGet, DataNarrowDown or DataInport
' according to AddMode. Modifier-key state is kept in fields refreshed on every KeyDown and KeyUp,
' and MemSize runs whenever the form closes.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Partial Public Class Wnd_TksDMList_List
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument4 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents PB2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button15 As System.Windows.Forms.Button

    ''' <summary>
    ''' Reset to 0 each time Data_Init rebuilds the columns.
    ''' </summary>
    Dim EditFlag As Integer

    ''' <summary>
    ''' Each of these three flags holds 1 if its modifier was held at the last KeyDown or KeyUp, and
    ''' 0 otherwise.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    ''' <summary>
    ''' Load sets these to 1, 2 and 1.
    ''' </summary>
    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer

    ''' <summary>
    ''' Set to 1 by BunsekiStopExe when the user confirms the prompt; nothing in this file clears
    ''' it.
    ''' </summary>
    Dim BunsekiStop As Integer
    ''' <summary>
    ''' VB array bounds are inclusive, so arrays sized with this constant have indexes 0 to 100,
    ''' which is 101 slots.
    ''' </summary>
    Const TKSDMLISTCNT As Integer = 100     'Cfg.TksDMListStr の上限
    ''' <summary>
    ''' Record buffer with indexes 0 to 100000; only entries 0 to DSize-1 hold data copied in Show.
    ''' </summary>
    Dim D(100000) As Bas_000Main.TKSDMLISTDATATYPE
    Dim DSize As Integer
    ''' <summary>
    ''' Reset to 0 by Data_Init.
    ''' </summary>
    Dim DBakSize As Integer
    ''' <summary>
    ''' Chooses the loader on the first timer tick: 0 or 1 calls DataGet, 2 calls DataNarrowDown and
    ''' 3 calls DataInport; any other value loads nothing.
    ''' </summary>
    Dim AddMode As Integer
    ''' <summary>
    ''' Working copy of Cfg.TksDMListStr, filled by Load.
    ''' </summary>
    Dim tmpTksDMListStr(TKSDMLISTCNT) As String

    ''' <summary>
    ''' AddMode and D are set before MyBase.Show, so the values are ready when Load runs and the
    ''' timer fires. Example: with p2 = 2 and TKSDMLISTDATASize = 3, D(0..2) are copied, DSize
    ''' becomes 3 and the tick calls DataNarrowDown.
    ''' </summary>
    Public Overloads Sub Show(ByVal p2 As Integer)
        Dim i As Integer

        Me.DSize = 0
        If p2 <> 0 Then
            For i = 0 To Bas_000Main.TKSDMLISTDATASize - 1
                ' With p2 = 0 nothing is copied and DSize stays 0.
                Me.D(Me.DSize) = Bas_000Main.TKSDMLISTDATA(i)
                Me.DSize = Me.DSize + 1
            Next
        End If

        Me.AddMode = p2
        Call MyBase.Show()
    End Sub
    ''' <summary>
    ''' Runs on every close and never cancels it.
    ''' </summary>
    Private Sub Wnd_TksDMList_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Call MemSize()

    End Sub
    ''' <summary>
    ''' Enter and F7 both give code 1. F1 gives 3, F2 gives 9, F3 gives 4, F4 gives 5, F5 gives 6,
    ''' F6 gives 7 and F8 gives 8. F9 gives 2 unless Shift and Ctrl are held with it. Escape, the
    ''' arrow keys and the page keys match a case but do nothing. KeyPreview, set in Load, lets
    ''' these events arrive even while the ListView has focus.
    ''' </summary>
    Private Sub Wnd_TksDMList_List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Escape

            Case System.Windows.Forms.Keys.Up

            Case System.Windows.Forms.Keys.Down

            Case System.Windows.Forms.Keys.Enter
                Call FunctionMenu(1)
            Case System.Windows.Forms.Keys.PageUp

            Case System.Windows.Forms.Keys.PageDown

            Case System.Windows.Forms.Keys.F1
                Call FunctionMenu(3)
            Case System.Windows.Forms.Keys.F2
                Call FunctionMenu(9)
            Case System.Windows.Forms.Keys.F3
                Call FunctionMenu(4)
            Case System.Windows.Forms.Keys.F4
                Call FunctionMenu(5)
            Case System.Windows.Forms.Keys.F5
                Call FunctionMenu(6)
            Case System.Windows.Forms.Keys.F6
                Call FunctionMenu(7)
            Case System.Windows.Forms.Keys.F7
                Call FunctionMenu(1)
            Case System.Windows.Forms.Keys.F8
                Call FunctionMenu(8)
            Case System.Windows.Forms.Keys.F9
                ' KeyCode carries no modifier bits, so Shift+Ctrl is tested on KeyData.
                If CBool(e.KeyData And System.Windows.Forms.Keys.Shift) = True And CBool(e.KeyData And System.Windows.Forms.Keys.Control) = True Then '2015/05/08 タブレット対応
                    '画面サイズ初期化（通常サイズ,中央寄せ）
                    Call WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
        End Select

        ' The flags are updated only after the dispatch above, so a FunctionMenu call made here
        ' still sees the modifiers from the previous key event.
        Me.Key_Shift = 0
        If CBool(e.KeyData And System.Windows.Forms.Keys.Shift) = True Then
            Me.Key_Shift = 1
        End If
        Me.Key_Alt = 0
        If CBool(e.KeyData And System.Windows.Forms.Keys.Alt) = True Then
            Me.Key_Alt = 1
        End If
        Me.Key_Ctrl = 0
        If CBool(e.KeyData And System.Windows.Forms.Keys.Control) = True Then
            Me.Key_Ctrl = 1
        End If
    End Sub

    ''' <summary>
    ''' Every Index falls into the empty Case Else, so the call returns with no effect, and any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Dim ErrorMessage As Exception

        Try
            Select Case Index
                Case Else

            End Select

        Catch ErrorMessage

        End Try
    End Sub

    ''' <summary>
    ''' Marking Enter (13) and Esc (&amp;H1B) as handled stops these characters from being processed
    ''' further by the focused control; Enter's action already ran in KeyDown.
    ''' </summary>
    Private Sub Wnd_TksDMList_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(&H1B) Then           'ESC
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the modifier flags in the same way as KeyDown, ignoring any exception.
    ''' </summary>
    Private Sub Wnd_TksDMList_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            Me.Key_Shift = 0
            If CBool(e.KeyData And System.Windows.Forms.Keys.Shift) = True Then
                Me.Key_Shift = 1
            End If
            Me.Key_Alt = 0
            If CBool(e.KeyData And System.Windows.Forms.Keys.Alt) = True Then
                Me.Key_Alt = 1
            End If
            Me.Key_Ctrl = 0
            If CBool(e.KeyData And System.Windows.Forms.Keys.Control) = True Then
                Me.Key_Ctrl = 1
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' If any step throws, the empty Catch skips everything after it, including starting Timer1, so
    ''' no data is ever loaded.
    ''' </summary>
    Private Sub Wnd_TksDMList_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim ErrorMessage As Exception
        Dim P As Object

        Try
            Me.Cursor = Cursors.WaitCursor

            'ウィンドウのアイコン設定
            Me.Icon = ProductMode_SetIcon()

            'ウィンドウの配置
            Me.Location = New Point(Cfg.TksDMListWndLeft, Cfg.TksDMListWndTop)
            ' 初回（保存値なし）はデザイナのサイズのまま（幅0で一覧が描けなくなるため）
            If Cfg.TksDMListWndWidth > 0 And Cfg.TksDMListWndHeight > 0 Then Me.Size = New Size(Cfg.TksDMListWndWidth, Cfg.TksDMListWndHeight)
            '同一ウィンドウがある時スライドする
            For Each P In System.Windows.Forms.Application.OpenForms
                ' P is late-bound (declared As Object), so Handle, Name, Left and Top are resolved
                ' at run time. Every other open form with the same Name shifts this one 20 px
                ' right and down from that form, and the last match wins; for example, a copy at
                ' (100, 50) puts this form at (120, 70).
                If P.Handle <> Me.Handle Then
                    If P.Name = Me.Name Then
                        Me.Location = New Point(P.Left + 20, P.Top + 20)
                    End If
                End If
            Next P

            '画面初期化(マウスチェンジ有り）
            WindowChkCenter((Me), 1)

            TxtStart = 1
            TxtEnd = 2
            TxtInitialize = 1

            '各テキストのデフォルト処理
            For i = 0 To TKSDMLISTCNT
                Me.tmpTksDMListStr(i) = Cfg.TksDMListStr(i)
            Next i

            'TABキー設定
            Call SetWndTabs((Me))

            'システム終了ボタンを表示させなくする(非動作)
            Call WindowExitDisable((Me))

            '各ボタン非表示処理
            WndButtonInitialize(Me, 1)

            ' The cursor is restored only when no earlier step threw.
            Me.Cursor = Cursors.Default
            Me.KeyPreview = True            ' キーのイベントを受け取る

            ' Cfg.YesNo is shared state, reset to -1 each time this form loads. The 10 ms timer
            ' lets the form finish showing before the list is built.
            Panel2.Visible = False
            Cfg.YesNo = -1
            Timer1.Interval = 10
            Timer1.Enabled = True

        Catch ErrorMessage

        End Try
    End Sub

    ''' <summary>
    ''' The timer is disabled first so its work runs once per load. Data_Init must rebuild the
    ''' columns before any loader runs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Enabled = False
        Call Data_Init()

        Select Case Me.AddMode
            Case 0, 1
                Call DataGet()
            Case 2
                Call DataNarrowDown()
            Case 3
                Call DataInport()
        End Select


    End Sub

    ''' <summary>
    ''' Label2 copies the window title onto Panel1, and Refresh paints that panel before the column
    ''' work starts. Column widths come from Cfg.TksDMListWndCLMSize(1..25).
    ''' </summary>
    Private Sub Data_Init()
        Dim ErrorMessage As Exception

        Me.Label2.Text = Me.Text

        Try
            Me.PB1.Visible = False
            Me.Panel1.Visible = True
            Me.Refresh()

            ' Clearing first means repeated calls do not duplicate columns.
            Me.ListView1.Columns.Clear()

            Me.ListView1.FullRowSelect = True
            Me.ListView1.HideSelection = False
            Me.ListView1.GridLines = True
            Me.ListView1.Sorting = System.Windows.Forms.SortOrder.None
            Me.ListView1.View = System.Windows.Forms.View.Details
            Me.ListView1.MultiSelect = True

            Call Data_Init_Font_Size()

            ' This zero-width leading column makes each later column's position equal its index in
            ' TksDMListWndCLMSize.
            Me.ListView1.Columns.Add("", 0, System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("コード", Cfg.TksDMListWndCLMSize(1), System.Windows.Forms.HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("ｶﾙﾃNo", Cfg.TksDMListWndCLMSize(2), System.Windows.Forms.HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("顧客名", Cfg.TksDMListWndCLMSize(3), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("生年月日", Cfg.TksDMListWndCLMSize(4), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("年齢", Cfg.TksDMListWndCLMSize(5), System.Windows.Forms.HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("性別", Cfg.TksDMListWndCLMSize(6), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("主担当", Cfg.TksDMListWndCLMSize(7), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("分類1", Cfg.TksDMListWndCLMSize(8), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("分類2", Cfg.TksDMListWndCLMSize(9), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("分類3", Cfg.TksDMListWndCLMSize(10), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("最終来店日", Cfg.TksDMListWndCLMSize(11), System.Windows.Forms.HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("次回来店予想", Cfg.TksDMListWndCLMSize(12), System.Windows.Forms.HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("平均単価", Cfg.TksDMListWndCLMSize(13), System.Windows.Forms.HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("平均施術時間", Cfg.TksDMListWndCLMSize(14), System.Windows.Forms.HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("来店周期", Cfg.TksDMListWndCLMSize(15), System.Windows.Forms.HorizontalAlignment.Right)
            ' When the points column is hidden, a zero-width blank column still takes its place,
            ' so columns 17 to 25 keep the same positions. A saved width of 0 is replaced with 100
            ' in Cfg so the column is visible.
            If Cfg.ClientAllFunctionEnabled = 0 Or Cfg.ClientEditon = 3 Then
                If Cfg.TksDMListWndCLMSize(16) = 0 Then
                    Cfg.TksDMListWndCLMSize(16) = 100
                End If
                Me.ListView1.Columns.Add("保有P", Cfg.TksDMListWndCLMSize(16), System.Windows.Forms.HorizontalAlignment.Right)
            Else
                Me.ListView1.Columns.Add("", 0, System.Windows.Forms.HorizontalAlignment.Right)
            End If
            Me.ListView1.Columns.Add("来店ランク", Cfg.TksDMListWndCLMSize(17), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("金額ランク", Cfg.TksDMListWndCLMSize(18), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("初来店日", Cfg.TksDMListWndCLMSize(19), System.Windows.Forms.HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("TEL", Cfg.TksDMListWndCLMSize(20), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("携帯電話", Cfg.TksDMListWndCLMSize(21), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("〒", Cfg.TksDMListWndCLMSize(22), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("住所1", Cfg.TksDMListWndCLMSize(23), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("住所2", Cfg.TksDMListWndCLMSize(24), System.Windows.Forms.HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("備考", Cfg.TksDMListWndCLMSize(25), System.Windows.Forms.HorizontalAlignment.Left)

            Me.DBakSize = 0


        Catch ErrorMessage

        End Try

        ' These two lines sit outside the Try, so they run even if building the columns failed.
        Me.EditFlag = 0

        Me.Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' FontMode 9 to 12 selects that point size in Cfg.PrnGothicFontName; any other value leaves
    ''' the current font unchanged.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        Dim ErrorMessage As Exception

        Try
            Select Case Cfg.FontMode
                Case 12
                    Me.ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 12)
                Case 11
                    Me.ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 11)
                Case 10
                    Me.ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 10)
                Case 9
                    Me.ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 9)
                Case Else
            End Select
        Catch ErrorMessage

        End Try

    End Sub

    ''' <summary>
    ''' Button1 gives the same code, 1, as Enter, F7 and a double-click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    ''' <summary>
    ''' Button2, Button9 and Button14 all give code 2, the same as plain F9.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Call FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' Button7 matches F1 (code 3).
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(3)
    End Sub
    ''' <summary>
    ''' Button8 matches F3 (code 4).
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Call FunctionMenu(4)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' Buttons 6, 5, 4 and 3 store FontMode 9, 10, 11 and 12 in the shared Cfg and apply it to the
    ''' list at once.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Cfg.FontMode = 9
        Call Data_Init_Font_Size()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Cfg.FontMode = 10
        Call Data_Init_Font_Size()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Cfg.FontMode = 11
        Call Data_Init_Font_Size()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Cfg.FontMode = 12
        Call Data_Init_Font_Size()
    End Sub
    ''' <summary>
    ''' Sets the flag only when SX_Msgbox returns 64; any other result leaves BunsekiStop unchanged.
    ''' </summary>
    Private Sub BunsekiStopExe()
        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            Me.BunsekiStop = 1
        End If
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call FunctionMenu(1)
    End Sub
    ''' <summary>
    ''' Button10 matches F8 (code 8).
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call FunctionMenu(8)
    End Sub
    ''' <summary>
    ''' Button11 matches F4 (code 5).
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Call FunctionMenu(5)
    End Sub
    ''' <summary>
    ''' Button12 matches F5 (code 6).
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Call FunctionMenu(6)
    End Sub
    ''' <summary>
    ''' Button13 matches F6 (code 7).
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Call FunctionMenu(7)
    End Sub

    ''' <summary>
    ''' Button15 matches F2 (code 9).
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Call FunctionMenu(9)
    End Sub
End Class
