Option Explicit On

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Text
Public Class Wnd_Monitor3_Tks_List

#Region "定数、変数、構造体定義エリア"

    ''' <summary>
    ''' Holds a status code, where 0 is normal and 1 is adding or updating. CSVOutput declares a
    ''' local variable with the same name, and that local hides this field inside it.
    ''' </summary>
    Private St As Integer  'システムステータス(0:通常、1:データ追加、更新 )

    ''' <summary>
    ''' Data_Init resets this edit mode flag to 0 each time the list is rebuilt.
    ''' </summary>
    Private EditFlag As Integer      'データ編集フラグ(0:新規、1:更新 )
    ''' <summary>
    ''' Set to 1 or 0 on every KeyDown and KeyUp, from the Shift bit in KeyData. The Alt and Ctrl
    ''' flags below follow the same rule.
    ''' </summary>
    Private Key_Shift As Integer       'シフトキーコードの記憶
    Private Key_Alt As Integer       'Altキーコードの記憶
    Private Key_Ctrl As Integer       'Ctrlキーコードの記憶
    Private TxtInitialize As Integer    'テキストボックス初期化処理
    Private TxtStart As Integer
    Private TxtEnd As Integer
    Private TxtBeforeStr As String
    Private wkBackColor As Color         '変更前の色

    ''' <summary>
    ''' Cancel flag shared by the loading loop and the output loops. DataGet, ExcelOutput, CSVOutput
    ''' and ListPrn each reset it to 0 when they start. BunsekiStopExe sets it to 1. The loops check
    ''' it once per row and leave early when it is not 0.
    ''' </summary>
    Private BunsekiStop As Integer

    ''' <summary>
    ''' Working copy of the 31 condition strings (indexes 0 to 30) from Cfg.Monitor3TksStr. It is
    ''' handed to the condition dialog and copied again from Cfg after that dialog closes.
    ''' </summary>
    Private mstr(30) As String

    ''' <summary>
    ''' One row per distinct customer code. It collects the number of qualifying sales and the
    ''' summed amount across every sale DataGet reads.
    ''' </summary>
    Public Structure DTYPE
        ''' <summary>
        ''' Fixed-width key that DataSort orders ascending so that the best customer comes first.
        ''' DataGet rebuilds it after each sale is added to the row.
        ''' </summary>
        Dim SortIndex1 As String
        Dim TksCode As String
        Dim KarteNo As String
        Dim TksName As String
        Dim Lank As String
        Dim Kaisu As Integer
        Dim Kingaku As Double
        Dim ID As String
    End Structure
    ''' <summary>
    ''' Filled from index 0 up to DSize - 1. DataGet resizes it to 100001 slots before reading, and
    ''' resets DSize to 0 so that earlier results are dropped.
    ''' </summary>
    Dim D() As DTYPE
    Dim DSize As Integer

    Private ZeiMode As Integer

    ''' <summary>
    ''' Print position that must survive between PrintPage calls. PrnLine is the next ListView row
    ''' to print, PrnMax is the row count, and PrnPageCount is the page number shown in each header.
    ''' ListPrn sets them, and PrintPage resets them once every row has printed.
    ''' </summary>
    Private PrnLine As Integer
    Private PrnMax As Integer
    Private PrnPageCount As Integer
    Private PrnYokoLine As Integer
    Private PrnYokoLineMax As Integer

#End Region

#Region "画面閉じる時"

    ''' <summary>
    ''' Saves the window bounds and column widths before the form closes, so the next Load can
    ''' restore them.
    ''' </summary>
    Private Sub Wnd_Monitor3_Tks_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MemSize()
    End Sub
    ''' <summary>
    ''' Writes the bounds only in the Normal state, so a maximized or minimized size is never
    ''' stored. Column widths are saved by index, including the zero-width columns 0 and 8.
    ''' Data_Init reads back indexes 1 to 7 of the same array.
    ''' </summary>
    Private Sub MemSize()
        Dim i As Integer

        Try
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.Monitor3TksTop = Me.Top
                Cfg.Monitor3TksLeft = Me.Left
                Cfg.Monitor3TksWidth = Me.Width
                Cfg.Monitor3TksHeight = Me.Height
                For i = 0 To Me.ListView1.Columns.Count - 1
                    Cfg.Monitor3TksCLMSize(i) = ListView1.Columns(i).Width
                Next
            End If
        Catch ex As Exception
            ' Any failure breaks into an attached debugger and is otherwise ignored.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub

#End Region

#Region "キーイベント処理"

    ''' <summary>
    ''' Because KeyPreview is on, the form sees keys before ListView1. Enter and F7 open the
    ''' selected customer (1), F1 opens the output choice (3), F8 opens the condition dialog (4),
    ''' and F9 cancels or closes (2).
    ''' </summary>
    Private Sub Wnd_Monitor3_Tks_List_KeyDown( _
    ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
                Call FunctionMenu(1)
            Case Keys.Prior
            Case Keys.Next
            Case Keys.F1
                Call FunctionMenu(3)
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
                Call FunctionMenu(7)
            Case Keys.F7
                Call FunctionMenu(1)
            Case Keys.F8
                Call FunctionMenu(4)
            Case Keys.F9
                ' F9 together with Shift and Ctrl centres the window instead of closing it. The
                ' modifier bits are tested inside KeyData because KeyCode alone carries only F9.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter_List(Me)
                Else
                    Call FunctionMenu(2)
                End If
            Case Else
        End Select

        ' The modifier flags are updated after the key has been dispatched. This means a handler
        ' started by this key still sees the values from the previous key event.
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
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                Case Else
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks the Enter and Escape characters as handled, so the focused control does no default
    ''' processing for them. Their actions happen in KeyDown.
    ''' </summary>
    Private Sub Wnd_Monitor3_Tks_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_Monitor3_Tks_List_KeyUp( _
    ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyUp

        Try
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

#End Region

#Region "画面ロード～画面表示まで"

    ''' <summary>
    ''' Restores the last saved bounds. It then defers the query to Timer1, so the window can appear
    ''' and paint before the slow read starts.
    ''' </summary>
    Private Sub Wnd_Monitor3_Tks_List_Load( _
    ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Load

        Dim MDIChild As Object
        Dim i As Integer

        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = Bas_010OEM.ProductMode_SetIcon()

            '前回サイズにする
            Me.Location = New Point(CInt(Cfg.Monitor3TksLeft), CInt(Cfg.Monitor3TksTop))
            Me.Size = New Size(CInt(Cfg.Monitor3TksWidth), CInt(Cfg.Monitor3TksHeight))

            '重なっていれば少しずらす
            For Each MDIChild In System.Windows.Forms.Application.OpenForms
                ' Compares handles so the form skips itself. Any other open form with the same
                ' Name shifts this one 20 px right and down. With several copies, each match is
                ' based on that other form's own position, and the last match wins.
                If CType(MDIChild.Handle, IntPtr) <> Me.Handle Then
                    If MDIChild.Name = Me.Name Then
                        Me.Location = New Point(CInt(MDIChild.Left + 20), CInt(MDIChild.Top + 20))
                    End If
                End If
            Next

            'タイトルバーの宣言
            WindowChkCenter(Me, 1)

            TxtStart = 1
            TxtEnd = 1

            TxtInitialize = 1

            '動的ファンクションキー＆テキストボックス宣言
            SetWndTabs(Me)

            'EXITボタン使用不可
            WindowExitDisable(Me)

            'ボタン宣言
            WndButtonInitialize(Me, 1)

            Me.Cursor = Cursors.Default

            ' Without this, ListView1 would take the function keys and the form's KeyDown handler
            ' would never see them.
            Me.KeyPreview = True

            Panel2.Visible = False

            Cfg.YesNo = -1

            ' Copies all 31 condition strings, indexes 0 to 30, which is the full size of mstr.
            For i = 0 To 30
                mstr(i) = Cfg.Monitor3TksStr(i)
            Next i

            ' A 10 ms one-shot timer. Timer1_Tick switches itself off before it loads, so the
            ' query runs only once per Load.
            Timer1.Interval = 10
            Timer1.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

        Data_Init()
        DataGet()
    End Sub

    ''' <summary>
    ''' Rebuilds the columns and the title that describes the active conditions, using
    ''' Cfg.Monitor3TksStr. Slot 1 and 2 are the date range, 3 the section, 4 the staff, 5 and 6 the
    ''' age range, 7 the sex, 8 the customer class, 9 item class 1, and 10 the sort order. Panel1
    ''' covers the form while this runs.
    ''' </summary>
    Private Sub Data_Init()
        Dim S1 As String
        Dim v As Double

        Try

            Me.Text = "顧客別順位表"
            PB1.Visible = False
            Panel1.Visible = True
            Me.Refresh()

            ListView1.Columns.Clear()
            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True
            ListView1.Sorting = SortOrder.None

            ListView1.View = View.Details
            ListView1.MultiSelect = False

            Data_Init_Font_Size()

            ' Column 0 has zero width, so the visible list starts at column 1. The ID column added
            ' last also has zero width. FunctionMenu(1) reads the ID from that hidden column.
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)

            ' Shows the last 8 characters of each date string. When the from and to strings are
            ' equal, only one date is shown instead of a range.
            S1 = RightStr(Cfg.Monitor3TksStr(1), 8) & "～" & RightStr(Cfg.Monitor3TksStr(2), 8)
            If Cfg.Monitor3TksStr(1) = Cfg.Monitor3TksStr(2) Then S1 = RightStr(Cfg.Monitor3TksStr(1), 8)

            If Section_ChkEnabled(Cfg.Monitor3TksStr(3)) = True Then
                S1 = S1 & "[" & Section_GetName(Cfg.Monitor3TksStr(3)) & "]"
            End If

            If Staff_ChkEnabled(Cfg.Monitor3TksStr(4)) = True Then
                S1 = S1 & "[" & Staff_GetName(Cfg.Monitor3TksStr(4)) & "]"
            End If

            ' Either age bound may be empty. For example, a minimum of 20 and an empty maximum
            ' gives "[年齢20歳～]", while an empty minimum and a maximum of 29 gives "[年齢～29歳]".
            If Cfg.Monitor3TksStr(5).Length > 0 Or Cfg.Monitor3TksStr(6).Length > 0 Then
                S1 = S1 & "[年齢"
                If Cfg.Monitor3TksStr(5).Length > 0 Then
                    S1 = S1 & Cfg.Monitor3TksStr(5) & "歳～"
                Else
                    S1 = S1 & "～"
                End If
                If Cfg.Monitor3TksStr(6).Length > 0 Then
                    S1 = S1 & Cfg.Monitor3TksStr(6) & "歳"
                End If
                S1 = S1 & "]"
            End If

            ' Val turns an empty or non-numeric slot into 0, and 0 adds no tag. Only 1 (男) and 2
            ' (女) change the title.
            v = Val(Cfg.Monitor3TksStr(7))
            If v = 1 Then
                S1 = S1 & "[男]"
            ElseIf v = 2 Then
                S1 = S1 & "[女]"
            End If

            If TksClass_ChkEnabled(Cfg.Monitor3TksStr(8)) = True Then
                S1 = S1 & "[" & TksClass_GetName(Cfg.Monitor3TksStr(8)) & "]"
            End If

            If ItemClass1_ChkEnabled(Cfg.Monitor3TksStr(9)) = True Then
                S1 = S1 & "[" & ItemClass1_GetName(Cfg.Monitor3TksStr(9)) & "]"
            End If

            ' The same slot 10 also decides, in DataGet, whether the sort key and the rank letter
            ' are based on amount (1) or on visits (any other value).
            v = Val(Cfg.Monitor3TksStr(10))
            If v = 1 Then
                S1 = S1 & "[金額順]"
            ElseIf v = 2 Then
                S1 = S1 & "[来店回数順]"
            End If

            Me.Label2.Text = "顧客別売上順位表(" & S1 & ")"

            ' Widths come from the same Cfg.Monitor3TksCLMSize indexes that MemSize saves, so
            ' user-resized columns keep their size between sessions.
            ListView1.Columns.Add("順位", Cfg.Monitor3TksCLMSize(1), HorizontalAlignment.Right)
            ListView1.Columns.Add("コード", Cfg.Monitor3TksCLMSize(2), HorizontalAlignment.Right)
            ListView1.Columns.Add("カルテNo", Cfg.Monitor3TksCLMSize(3), HorizontalAlignment.Right)
            ListView1.Columns.Add("顧客名", Cfg.Monitor3TksCLMSize(4), HorizontalAlignment.Left)
            ListView1.Columns.Add("ランク", Cfg.Monitor3TksCLMSize(5), HorizontalAlignment.Left)
            ListView1.Columns.Add("来店回数", Cfg.Monitor3TksCLMSize(6), HorizontalAlignment.Right)
            ListView1.Columns.Add("売上金額", Cfg.Monitor3TksCLMSize(7), HorizontalAlignment.Right)
            ListView1.Columns.Add("ID", 0, HorizontalAlignment.Right)

            Button1.Text = "F7:マスタ"
            Button1.Visible = True

            ' Places the count label 10 px to the right of the title, measured after the title
            ' text has been set.
            Label4.Left = Label2.Left + Label2.Width + 10

            Panel1.Visible = False

        Catch ex As Exception
        End Try

        EditFlag = 0

    End Sub
    ''' <summary>
    ''' Applies only the sizes 9, 10, 11 and 12. Any other FontMode leaves the list font as it is.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        Try
            Select Case Cfg.FontMode
                Case 12
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 12)
                Case 11
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 11)
                Case 10
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 10)
                Case 9
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 9)
                Case Else
            End Select
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "画面ボタン処理"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(2)
    End Sub


    ''' <summary>
    ''' Each size button stores its size in Cfg.FontMode and applies it straight away. Data_Init
    ''' applies the stored size again each time the list is rebuilt.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Cfg.FontMode = 9
        Data_Init_Font_Size()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Cfg.FontMode = 10
        Data_Init_Font_Size()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Cfg.FontMode = 11
        Data_Init_Font_Size()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Cfg.FontMode = 12
        Data_Init_Font_Size()
    End Sub

    ''' <summary>
    ''' The flag is set only when SX_Msgbox returns 64. The running loop notices it on its next row.
    ''' </summary>
    Private Sub BunsekiStopExe()
        If SX_Msgbox("中止しますか？", 17, APPNAME) = 64 Then
            BunsekiStop = 1
        End If
    End Sub

    ''' <summary>
    ''' A double-click does the same as Enter or F7: it opens the selected customer.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call FunctionMenu(1)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Central dispatcher for keys and buttons. 1 opens the customer master, 2 cancels or closes, 3
    ''' outputs the list, and 4 edits the conditions. Any other index does nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim S As String
        Dim I As Integer
        Dim I2 As Integer
        Dim ExistIndex As Integer
        Dim v As Double

        Select Case Index
            Case 1
                If Button1.Visible = True Then
                    Try
                        ' SubItems(8) is the hidden ID column. With no selection, SelectedItems(0)
                        ' throws and the Catch ignores it. The blank, total and average rows have
                        ' an empty ID, so the length check also stops them.
                        S = ListView1.SelectedItems(0).SubItems(8).Text
                        If S.Length >= "00000000".Length Then
                            Call Bas_010OEM.ProductMode_Wnd_Tks_Show(1, S.Substring(0, "00000000".Length), "", "", "")
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Case 2
                ' While Panel1 (loading) or Panel2 (output) is showing, F9 and the cancel buttons
                ' ask whether to stop, instead of closing the form.
                If Panel1.Visible = True Then
                    BunsekiStopExe()
                ElseIf Panel2.Visible = True Then
                    BunsekiStopExe()
                Else
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case 3
                Dim dlg As New Wnd_UriMonitor_OutputSel
                If dlg.ShowDialog(Me, Me.Top, Me.Left, Me.Height, Me.Width, 0) = System.Windows.Forms.DialogResult.OK Then

                    ' An empty result shows a message and returns focus to the list, and nothing
                    ' is written.
                    If DSize > 0 Then
                        ' Reads the output type from Cfg.WinStr(4): 1 prints, 2 previews, 3 writes
                        ' Excel, 4 writes CSV, and 5 passes the customer codes on to
                        ' Wnd_TksDMList_List.
                        v = Val(Cfg.WinStr(4))
                        If v = 1 Then
                            ListPrn(0)
                        ElseIf v = 2 Then
                            ListPrn(1)
                        ElseIf v = 3 Then
                            ExcelOutput()
                        ElseIf v = 4 Then
                            CSVOutput()
                        ElseIf v = 5 Then

                            ' Builds TKSDMLISTDATA from the sorted customer rows, keeping the
                            ' first copy of each code. The top-N limit in slot 11 is counted on
                            ' codes added, so with "10" it stops after ten codes, the same cut
                            ' DataView applies on screen.
                            TKSDMLISTDATASize = 0

                            For I = 0 To DSize - 1
                                ExistIndex = 0
                                For I2 = 0 To TKSDMLISTDATASize - 1
                                    If TKSDMLISTDATA(I2).Code = D(I).TksCode Then
                                        ExistIndex = -1
                                        Exit For
                                    End If
                                Next I2
                                If ExistIndex = 0 Then
                                    TKSDMLISTDATA(TKSDMLISTDATASize).Code = D(I).TksCode
                                    TKSDMLISTDATASize = TKSDMLISTDATASize + 1

                                    If Val(Cfg.Monitor3TksStr(11)) > 0 Then
                                        If TKSDMLISTDATASize >= Val(Cfg.Monitor3TksStr(11)) Then
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next I

                            Dim wFORM As New Wnd_TksDMList_List
                            wFORM.Show(3)

                        End If

                    Else
                        SX_Msgbox("出力可能なﾃﾞｰﾀがありません", 8, APPNAME)
                        ListView1.Focus()
                    End If

                End If

            Case 4
                ' After OK the list is rebuilt with the new conditions. Then mstr is copied again
                ' from Cfg.Monitor3TksStr, whether or not the dialog returned OK.
                Dim dlg As New Wnd_Monitor3_Tks
                If dlg.ShowDialog(Me, 1, mstr) = Windows.Forms.DialogResult.OK Then

                    Call Data_Init()
                    Call DataGet()

                End If

                For I = 0 To 30
                    mstr(I) = Cfg.Monitor3TksStr(I)
                Next I

                Exit Sub

        End Select
    End Sub

#End Region

#Region "リサイズ"

    ''' <summary>
    ''' Lays out the controls with fixed pixel offsets from the form size. It does nothing while
    ''' minimized, when those sizes would be too small to use.
    ''' </summary>
    Private Sub Wnd_Monitor3_Tks_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Try
            If Me.WindowState <> FormWindowState.Minimized Then
                ListView1.Width = CInt(Me.Width - 39)
                ListView1.Height = CInt(Me.Height - 100)

                Button7.Top = CInt(Me.Height - 73)
                Button7.Left = 12

                Button2.Top = CInt(Me.Height - 73)
                Button2.Left = CInt(Me.Width - 131)

                Button10.Top = CInt(Me.Height - 73)
                Button10.Left = CInt(Button2.Left - 73)

                Button1.Top = CInt(Me.Height - 73)
                Button1.Left = CInt(Button2.Left - 159)

                Panel1.Top = 0
                Panel1.Left = 0
                Panel1.Width = Me.Width
                Panel1.Height = Me.Height

                ' Centres the progress bar vertically on Panel1, with its caption label two
                ' label-heights above it.
                PB1.Location = New Point(13, CInt(Me.Height / 2 - 13))
                PB1.Width = Panel1.Width - 39
                Label1.Location = New Point(CInt(Panel1.Width / 2 - Label1.Width / 2), CInt(PB1.Top - (Label1.Height * 2)))

                '中止ボタン
                Button9.Top = CInt(Panel1.Height - 81)
                Button9.Left = CInt(Panel1.Width - 125)

                Button6.Top = 7
                Button6.Left = CInt(Button2.Left + Button2.Width + Button6.Width - 77)
                Button5.Top = CInt(Button6.Top)
                Button5.Left = CInt(Button6.Left - 40)
                Button4.Top = CInt(Button6.Top)
                Button4.Left = CInt(Button6.Left - 80)
                Button3.Top = CInt(Button6.Top)
                Button3.Left = CInt(Button6.Left - 120)

            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "データ取得"

    ''' <summary>
    ''' Loads the ranking. It builds a filtered WHERE clause, counts the matching sales to size PB1,
    ''' reads every sale in [index] order, and adds the qualifying ones into D by customer. It then
    ''' sorts D and fills ListView1 through DataView. Panel1 covers the form during the read, and a
    ''' cancel ends the read early.
    ''' </summary>
    Private Sub DataGet()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader = Nothing
        Dim idx As Integer
        Dim Cnt As Integer
        Dim I As Integer
        Dim TksKarteNo As String
        Dim ExistIndex As Integer
        Dim LNG As Double
        Dim UriJyoken As String
        Dim UriParams As New List(Of String)
        Dim TksCode As String
        Dim URID As URIDENCALCDATATYPE
        Dim v As Double
        Dim TKSCONDITIONRD As Integer

        BunsekiStop = 0
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        Application.DoEvents()

        Try
            DSize = 0

            UriJyoken = ""
            ' OleDb placeholders are positional. Each "?" is appended in the same order its value
            ' is added to UriParams, and both commands add them in that order. An empty slot adds
            ' neither.
            If Cfg.Monitor3TksStr(1).Length > 0 Then
                If UriJyoken.Length > 0 Then UriJyoken = UriJyoken & " AND "
                UriJyoken = UriJyoken & "[Date]>=?"
                UriParams.Add(Cfg.Monitor3TksStr(1))
            End If
            If Cfg.Monitor3TksStr(2).Length > 0 Then
                If UriJyoken.Length > 0 Then UriJyoken = UriJyoken & " AND "
                UriJyoken = UriJyoken & "[Date]<=?"
                UriParams.Add(Cfg.Monitor3TksStr(2))
            End If
            If Cfg.Monitor3TksStr(3).Length > 0 Then
                If UriJyoken.Length > 0 Then UriJyoken = UriJyoken & " AND "
                UriJyoken = UriJyoken & "[SectionCode]=?"
                UriParams.Add(Cfg.Monitor3TksStr(3))
            End If
            If Cfg.Monitor3TksStr(4).Length > 0 Then
                If UriJyoken.Length > 0 Then UriJyoken = UriJyoken & " AND "
                UriJyoken = UriJyoken & "[StaffCode]=?"
                UriParams.Add(Cfg.Monitor3TksStr(4))
            End If
            If UriJyoken.Length > 0 Then UriJyoken = " WHERE " & UriJyoken

            cmd = New OleDbCommand("SELECT COUNT(*) FROM [Uri_Main]" & UriJyoken, Db)
            For Each UriParam As String In UriParams
                cmd.Parameters.AddWithValue("?", UriParam)
            Next
            ' The count sets PB1's range, for example 500 sales gives Maximum 499. When the count
            ' is 0, D and DSize stay empty and DataView shows "0件".
            idx = CInt(CLng(cmd.ExecuteScalar()))
            If idx > 0 Then

                ' Room for 100001 distinct customers. DSize, not the array length, marks how many
                ' are filled.
                ReDim D(100000)

                Cnt = 0
                PB1.Minimum = 0
                PB1.Maximum = idx - 1
                PB1.Value = Cnt
                PB1.Visible = True
                Me.Refresh()
                Application.DoEvents()

                cmd = Db.CreateCommand

                cmd.CommandText = "SELECT * FROM [Uri_Main] " & UriJyoken & " ORDER BY [index]"
                For Each UriParam As String In UriParams
                    cmd.Parameters.AddWithValue("?", UriParam)
                Next
                dr = cmd.ExecuteReader()

                Do While dr.Read()
                    ' The guard keeps PB1.Value within the range set from the count.
                    ' Application.DoEvents lets the cancel button be clicked while the read runs.
                    If Cnt <= PB1.Maximum Then
                        PB1.Value = Cnt
                        PB1.Refresh()
                        Application.DoEvents()
                    End If
                    LNG = 0
                    ' UriCalcRead fills URID with the detail lines of this sale, using the tax
                    ' rate that GetZeiritsu returns for the sale's date. LNG then sums only the
                    ' lines whose item class 1 matches slot 9, or every line when slot 9 is empty.
                    UriCalcRead(dr, URID, Val(GetZeiritsu(SRtrim(dr("Date")))))
                    For I = 0 To URID.DSize - 1
                        TKSCONDITIONRD = 0
                        If Cfg.Monitor3TksStr(9).Length > 0 Then
                            If Cfg.Monitor3TksStr(9) <> URID.D(I).ItemClass1Code Then
                                TKSCONDITIONRD = -1
                            End If
                        End If
                        If TKSCONDITIONRD = 0 Then
                            LNG = LNG + Val(GetNumStr(URID.D(I).Kingaku))
                        End If
                    Next I

                    TksCode = SRtrim(dr("TksCode"))
                    TKSCONDITIONRD = 0
                    If Cfg.Monitor3TksStr(5).Length > 0 Or Cfg.Monitor3TksStr(6).Length > 0 Then
                        ' TksKarteNo holds the age here, not a chart number. The bounds are
                        ' inclusive. With a minimum of 20 and a maximum of 29, an age of 20 or 29
                        ' is kept and an age of 30 is rejected.
                        TksKarteNo = Tks_GetYearsOld2(TksCode)
                        If Cfg.Monitor3TksStr(5).Length > 0 Then
                            If Val(Cfg.Monitor3TksStr(5)) > Val(TksKarteNo) Then
                                TKSCONDITIONRD = -1
                            End If
                        End If
                        If Cfg.Monitor3TksStr(6).Length > 0 Then
                            If Val(Cfg.Monitor3TksStr(6)) < Val(TksKarteNo) Then
                                TKSCONDITIONRD = -1
                            End If
                        End If
                    End If

                    v = Val(Cfg.Monitor3TksStr(7))
                    If v = 1 Then
                        If Val(Tks_GetSex(TksCode)) <> 1 Then
                            TKSCONDITIONRD = -1
                        End If
                    ElseIf v = 2 Then
                        If Val(Tks_GetSex(TksCode)) <> 2 Then
                            TKSCONDITIONRD = -1
                        End If
                    End If

                    If Cfg.Monitor3TksStr(8).Length > 0 Then
                        If Tks_GetClassCheck(TksCode, Cfg.Monitor3TksStr(8)) = False Then
                            TKSCONDITIONRD = -1
                        End If
                    End If

                    ' A sale whose filtered amount is 0 is skipped completely, so it adds neither
                    ' a visit nor an amount. For example, a sale with no detail lines in the
                    ' chosen item class is not counted.
                    If LNG = 0 Then
                        TKSCONDITIONRD = -1
                    End If

                    If TKSCONDITIONRD = 0 Then

                        ' Linear search by customer code, so every sale compares against up to
                        ' DSize existing rows.
                        ExistIndex = -1
                        For I = 0 To DSize - 1
                            If TksCode = D(I).TksCode Then
                                ExistIndex = I
                                Exit For
                            End If
                        Next I

                        If ExistIndex = -1 Then

                            ' First sale of a new customer. The customer's details are looked up
                            ' once here, and the totals start at 0 before the shared addition
                            ' below.
                            With D(DSize)
                                .TksCode = TksCode
                                ' When Tks_GetResign does not return 1, the chart column shows
                                ' "[失客]" instead of the chart number.
                                If Val(Tks_GetResign(.TksCode)) <> 1 Then
                                    .KarteNo = "[失客]"
                                Else
                                    .KarteNo = Tks_GetKarteNo(.TksCode)
                                End If
                                .TksName = Tks_GetName(.TksCode)

                                v = Val(Cfg.Monitor3TksStr(10))
                                ' The rank letter comes from the amount-based rank when ordering
                                ' by amount, and from the visit-based rank otherwise.
                                If v = 1 Then
                                    .Lank = Tks_GetLankChar(Tks_GetLankKingaku(.TksCode))
                                Else
                                    .Lank = Tks_GetLankChar(Tks_GetLankRaiten(.TksCode))
                                End If
                                .Kaisu = 0
                                .Kingaku = 0
                                .ID = Tks_GetIndex(.TksCode)
                                ExistIndex = DSize
                                DSize = DSize + 1
                            End With

                        End If

                        With D(ExistIndex)
                            .Kaisu = .Kaisu + 1
                            .Kingaku = .Kingaku + (LNG)

                            v = Val(Cfg.Monitor3TksStr(10))
                            If v = 1 Then
                                If .Kingaku >= 0 Then
                                    ' Subtracting from 99999999 makes a larger total produce a
                                    ' smaller key. For example, 12345 gives "0" & "99987654" & ID,
                                    ' which sorts before 100 at "0" & "99999899" & ID. The key has
                                    ' a fixed width only for totals between 0 and 99999999. The
                                    ' appended ID breaks ties.
                                    .SortIndex1 = "0" & (99999999 - .Kingaku).ToString("00000000") & .ID
                                Else
                                    ' A negative total gets the prefix "1", so it sorts after
                                    ' every non-negative total. Among negatives, -100 ("1" &
                                    ' "00000100") comes before -500.
                                    .SortIndex1 = "1" & (0 - .Kingaku).ToString("00000000") & .ID
                                End If
                            Else
                                If .Kaisu >= 0 Then
                                    .SortIndex1 = "0" & (99999999 - .Kaisu).ToString("00000000") & .ID
                                Else
                                    .SortIndex1 = "1" & (0 - .Kaisu).ToString("00000000") & .ID
                                End If
                            End If
                        End With

                    End If

                    Cnt = Cnt + 1

                    ' Checked after each sale is counted, so rows that were already added stay and
                    ' are still sorted and shown.
                    If BunsekiStop <> 0 Then
                        Exit Do
                    End If
                Loop
                dr.Close()
            End If

        Catch ex As Exception
            ' Any error while reading is reported with its description. Whatever was added to D
            ' before the error is still sorted and shown.
            SX_Msgbox("エラーが発生しました" & vbCr & Err.Description, 8, APPNAME)
        Finally
            ' Runs on every path, including after an error, so the reader is always closed.
            If dr IsNot Nothing Then dr.Close()
        End Try

        ' Sorts every filled row in place. With 0 or 1 rows there is nothing to order.
        If DSize > 1 Then
            DataSort(0, DSize - 1)
        End If

        Call DataView()

        Panel1.Visible = False
        Me.Refresh()
        Application.DoEvents()

        ListView1.Focus()
        Me.ActiveControl = ListView1

        ' After a cancel, the partial list is shown first, then the user is told, and then the
        ' form closes.
        If BunsekiStop <> 0 Then
            SX_Msgbox("ユーザー操作により中止しました", 4, APPNAME)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Recursive quicksort over D(L) to D(R) inclusive, ordering SortIndex1 ascending. The pivot is
    ''' the key of the middle element. The two scans swap elements that are on the wrong side until
    ''' they cross, and each side is then sorted if it holds more than one element.
    ''' </summary>
    Private Sub DataSort(ByVal L As Integer, ByVal R As Integer)
        Dim T As DTYPE
        Dim BaseS As String
        Dim I As Long
        Dim J As Long

        BaseS = ""
        Try
            BaseS = D((L + R) \ 2).SortIndex1

            I = L
            J = R
            Do
                While (D(CInt(I)).SortIndex1 < BaseS) : I = I + 1 : End While
                While (D(CInt(J)).SortIndex1 > BaseS) : J = J - 1 : End While
                If I >= J Then Exit Do
                T = D(CInt(I))
                D(CInt(I)) = D(CInt(J))
                D(CInt(J)) = T
                I = I + 1
                J = J - 1
            Loop
            If L < (I - 1) Then DataSort(L, CInt(I - 1))
            If R > (J + 1) Then DataSort(CInt(J + 1), R)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "データ画面表示"

    ''' <summary>
    ''' Fills ListView1 from D in sorted order, applying the top-N limit from slot 11. It then adds
    ''' a blank row, a total row and an average-per-visit row. The printer, Excel and CSV outputs
    ''' all read these same rows, summary rows included.
    ''' </summary>
    Private Sub DataView()
        Dim I As Integer
        Dim LIndex As Integer
        Dim DCnt As Integer
        Dim TKingaku As Double
        Dim TKaisu As Integer

        DCnt = 0
        TKingaku = 0
        TKaisu = 0

        Try
            ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            ListView1.Items.Clear()

            LIndex = 0
            If DSize > 0 Then
                For I = 0 To DSize - 1
                    With D(I)
                        ListView1.Items.Add("", LIndex)
                        ' The rank is the position after sorting, so customers with equal totals
                        ' still get consecutive ranks, ordered by ID.
                        ListView1.Items(LIndex).SubItems.Add((I + 1).ToString)
                        ListView1.Items(LIndex).SubItems.Add(.TksCode)
                        ListView1.Items(LIndex).SubItems.Add(.KarteNo)
                        ListView1.Items(LIndex).SubItems.Add(.TksName)
                        ListView1.Items(LIndex).SubItems.Add(.Lank)
                        ListView1.Items(LIndex).SubItems.Add(.Kaisu.ToString & "回")
                        ListView1.Items(LIndex).SubItems.Add(SetNumStringTxt(.Kingaku.ToString))
                        ListView1.Items(LIndex).SubItems.Add(.ID)
                        LIndex = LIndex + 1

                        DCnt = DCnt + 1
                        TKingaku = TKingaku + Val(GetNumStr(CStr(.Kingaku)))
                        TKaisu = CInt(TKaisu + Val(GetNumStr(CStr(.Kaisu))))

                        ' A limit of 0 or an empty slot 11 shows every customer. With "10", only
                        ' the first ten rows are listed and totalled.
                        If Val(Cfg.Monitor3TksStr(11)) > 0 Then
                            If DCnt >= Val(Cfg.Monitor3TksStr(11)) Then
                                Exit For
                            End If
                        End If

                    End With
                Next I

                Me.Label4.Text = DCnt.ToString & "件"

                ListView1.Items.Add("", LIndex)
                LIndex = LIndex + 1

                ListView1.Items.Add("", LIndex)
                ListView1.Items(LIndex).SubItems.Add("**")
                ListView1.Items(LIndex).SubItems.Add("")
                ListView1.Items(LIndex).SubItems.Add("")
                ListView1.Items(LIndex).SubItems.Add("**合計")
                ListView1.Items(LIndex).SubItems.Add("")
                ListView1.Items(LIndex).SubItems.Add(TKaisu.ToString & "回")
                ListView1.Items(LIndex).SubItems.Add(SetNumStringTxt(TKingaku.ToString))
                ListView1.Items(LIndex).SubItems.Add("")
                LIndex = LIndex + 1

                ListView1.Items.Add("", LIndex)
                ListView1.Items(LIndex).SubItems.Add("**")
                ListView1.Items(LIndex).SubItems.Add("")
                ListView1.Items(LIndex).SubItems.Add("")
                ListView1.Items(LIndex).SubItems.Add("**客単価")
                ListView1.Items(LIndex).SubItems.Add("")
                ListView1.Items(LIndex).SubItems.Add("")
                ' The average is the amount divided by visits, converted with CInt. For example,
                ' 150000 over 30 visits gives 5000. When there are no visits it shows "0" and
                ' avoids dividing by zero.
                If TKaisu <> 0 Then
                    ListView1.Items(LIndex).SubItems.Add(SetNumStringTxt((CInt(TKingaku / TKaisu)).ToString))
                Else
                    ListView1.Items(LIndex).SubItems.Add("0")
                End If
                ListView1.Items(LIndex).SubItems.Add("")
            Else
                Me.Label4.Text = "0件"
            End If

            ListView1.EndUpdate()

        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "基本処理"
    ''' <summary>
    ''' Writes the ListView contents into a workbook on the desktop through late-bound Excel COM.
    ''' ExcelOutPutCreateFile creates the file first, Excel opens it, rows are written cell by cell,
    ''' and the file is saved. Each COM reference is then passed to MRComObject and Excel is quit.
    ''' </summary>
    Private Sub ExcelOutput()
        Dim XA As Object = Nothing
        Dim Book As Object
        Dim Sheets As Object
        Dim Sheet As Object
        Dim Cells As Object
        Dim bk As Object
        Dim ws As Object = Nothing
        Dim I As Integer
        Dim J As Integer
        Dim LColumn As Integer
        Dim JNo As Integer
        Dim FPath As String

        FPath = GetWriteFileName(DesktopFolder(), Me.Text, "xls")

        Try
            Me.Label5.Text = "出力中・・・"

            BunsekiStop = 0
            Me.Button14.Visible = False
            Me.PB2.Visible = False

            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)

            Panel2.Visible = True
            Me.Refresh()
            Application.DoEvents()

            ' The workbook file is created before Excel starts, because Workbooks.Open below needs
            ' an existing file.
            ExcelOutPutCreateFile(FPath)

            XA = CreateObject("Excel.Application")
            bk = XA.Application
            Book = XA.Workbooks
            ws = Book.Open(FPath)
            Sheets = ws.worksheets
            Sheet = Sheets(1)
            Cells = Sheet.cells

            Try
                Me.PB2.Minimum = 0
                Me.PB2.Maximum = ListView1.Items.Count - 1
                Me.PB2.Value = 0
                Me.PB2.Visible = True
                Me.Button14.Visible = True
            Catch ex As Exception

            End Try

            LColumn = 1
            JNo = 1
            Try
                Cells(JNo, LColumn + I) = Label2.Text & "(" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "作成)"
                JNo = JNo + 1
                For I = 1 To CInt(ListView1.Columns.Count - 1)
                    Cells(JNo, LColumn + I) = ListView1.Columns(I).Text
                Next
                JNo = JNo + 1
                For J = 0 To ListView1.Items.Count - 1
                    Try
                        ' The bar advances by at most one step per row and stops at Maximum, so it
                        ' never goes out of range.
                        If PB2.Value < PB2.Maximum Then
                            Me.PB2.Value = Me.PB2.Value + 1
                        End If
                    Catch ex As Exception

                    End Try


                    With ListView1.Items(J)
                        Try
                            For I = 1 To CInt(ListView1.Columns.Count - 1)
                                Cells(JNo, LColumn + I) = .SubItems(I).Text
                            Next
                        Catch ex As Exception

                        End Try
                    End With
                    JNo = JNo + 1

                    Application.DoEvents()

                    If BunsekiStop <> 0 Then
                        Exit For
                    End If

                Next J
            Catch ex As Exception

            End Try

            ' Alerts are switched off only around Save, so Excel does not stop to ask a question
            ' while saving.
            bk.DisplayAlerts = False
            ws.Save()
            bk.DisplayAlerts = True

            ' References are released from the innermost outward. The workbook is closed without
            ' saving again before its reference is released, and Excel is quit last.
            MRComObject(Cells)
            MRComObject(Sheet)
            MRComObject(Sheets)
            ws.Close(False)
            MRComObject(ws)
            MRComObject(Book)
            MRComObject(bk)
            XA.Quit()
            MRComObject(XA)
            XA = Nothing

            Try
                System.GC.Collect()
            Catch ex As Exception
            End Try
            Application.DoEvents()

            Panel2.Visible = False

            ' Even after a cancel, the rows written so far have been saved, so the message still
            ' names the file and adds a cancelled note.
            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(FPath) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(FPath) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If


        Catch ex As Exception
            ' On failure, it tries to close the workbook without saving and quit Excel. Each step
            ' has its own Try, so one failure does not skip the others.
            If XA IsNot Nothing Then
                Try
                    If ws IsNot Nothing Then ws.Close(False)
                Catch
                End Try
                Try
                    XA.Quit()
                Catch
                End Try
                MRComObject(XA)
                XA = Nothing
                System.GC.Collect()
            End If
            SX_Msgbox(ex.Message, 4, APPNAME)
        End Try

    End Sub

    ''' <summary>
    ''' Writes a quoted CSV of the visible columns, plus the hidden ID column, to the desktop. It
    ''' uses the system default encoding and opens the writer in append mode. The rows written
    ''' before a cancel are kept.
    ''' </summary>
    Private Sub CSVOutput()
        Dim I As Integer
        Dim J As Integer
        Dim Str As String
        Dim St As System.IO.StreamWriter
        Dim FPath As String

        FPath = GetWriteFileName(DesktopFolder(), Me.Text, "csv")

        Try
            Me.Label5.Text = "出力中・・・"

            BunsekiStop = 0
            Me.Button14.Visible = False
            Me.PB2.Visible = False

            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)

            Panel2.Visible = True
            Me.Refresh()
            Application.DoEvents()

            St = New System.IO.StreamWriter(FPath, True, System.Text.Encoding.Default)

            Try
                Me.PB2.Minimum = 0
                Me.PB2.Maximum = ListView1.Items.Count - 1
                Me.PB2.Value = 0
                Me.PB2.Visible = True
                Me.Button14.Visible = True
            Catch ex As Exception

            End Try

            Str = ""
            ' The header quotes each column title as it is. Data cells are cleaned first and then
            ' have their quotes doubled.
            For I = 1 To CInt(ListView1.Columns.Count - 1)
                If Str.Length > 0 Then Str = Str & ","
                Str = Str & Chr(34) & ListView1.Columns(I).Text & Chr(34)
            Next
            St.WriteLine(Str)

            For I = 0 To ListView1.Items.Count - 1
                Try
                    If PB2.Value < PB2.Maximum Then
                        Me.PB2.Value = Me.PB2.Value + 1
                    End If
                Catch ex As Exception

                End Try

                Try
                    With ListView1.Items(I)
                        Str = ""
                        For J = 1 To CInt(ListView1.Columns.Count - 1)
                            If Str.Length > 0 Then Str = Str & ","
                            ' Line breaks are flattened first, then any embedded double quote is
                            ' doubled. For example, a"b becomes "a""b".
                            Str = Str & Chr(34) & CSVOutPutCC(.SubItems(J).Text).Replace("""", """""") & Chr(34)
                        Next J
                        St.WriteLine(Str)
                    End With
                Catch ex As Exception

                End Try

                Application.DoEvents()

                If BunsekiStop <> 0 Then
                    Exit For
                End If

            Next I


            Call St.Close()

            Panel2.Visible = False

            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(FPath) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(FPath) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If

        Catch ex As Exception
            SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, 8, APPNAME)
        End Try
    End Sub

    ''' <summary>
    ''' Flattens one cell so that a CSV row stays on one line. CR becomes "、" and LF is dropped. For
    ''' example, "a" CR LF "b" becomes "a、b", and a lone LF simply joins the two parts.
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim Str2 As String
        Dim Str3 As String
        Dim I As Integer
        '改行文字削除
        Str2 = ""
        For I = 0 To Str.Length - 1
            Str3 = Str.Substring(I, 1)
            Select Case Str3
                Case Chr(13)
                    Str2 = Str2 & ("、")
                Case Chr(10)
                Case Else
                    Str2 = Str2 & Str3
            End Select
        Next I
        CSVOutPutCC = Str2
    End Function

    ''' <summary>
    ''' Sets up PrintDocument1 for A4 portrait with the configured printer and margins, then resets
    ''' the print position. Mode 0 prints straight away and mode 1 opens PrintPreviewDialog1. Either
    ''' way, PrintPage is then called once per page.
    ''' </summary>
    Private Sub ListPrn(ByVal PreViewMode As Integer)
        Dim Doc_Print As PrintDocument
        Dim PKConfig As System.Drawing.Printing.PaperSize
        Dim PSize As System.Drawing.Printing.PaperKind

        Me.Label5.Text = "印刷中・・・"

        BunsekiStop = 0
        Me.Button14.Visible = False
        Me.PB2.Visible = False

        Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
        Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)

        Panel2.Visible = True
        Me.Refresh()
        Application.DoEvents()

        Doc_Print = Me.PrintDocument1
        Doc_Print.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)

        PSize = Printing.PaperKind.A4
        ' Every A4 entry the printer reports is applied in turn, so the last one wins. If there is
        ' none, the printer's default paper size stays.
        For Each PKConfig In Doc_Print.PrinterSettings.PaperSizes
            If PKConfig.Kind = PSize Then
                Doc_Print.DefaultPageSettings.PaperSize = PKConfig
            End If
        Next PKConfig

        Doc_Print.DefaultPageSettings.Landscape = False
        Doc_Print.DefaultPageSettings.Margins.Top = CInt(Cfg.PrnPublicTopM)
        Doc_Print.DefaultPageSettings.Margins.Left = CInt(Cfg.PrnPublicLeftM)
        Doc_Print.PrinterSettings.Copies = 1
        PrnLine = 0
        PrnMax = ListView1.Items.Count
        PrnPageCount = 0
        PrnYokoLine = 2
        ' PrnYokoLine and PrnYokoLineMax are set here and reset at the end of a print run.
        ' PrintPage does not read them.
        PrnYokoLineMax = ListView1.Columns.Count

        Select Case PreViewMode
            Case 0
                Doc_Print.Print()
            Case 1
                With PrintPreviewDialog1
                    .StartPosition = System.Windows.Forms.FormStartPosition.Manual
                    .Location = New System.Drawing.Point(CInt(Cfg.PrnPreviewWndLeft), CInt(Cfg.PrnPreviewWndTop))
                    .Size = New Size(CInt(Cfg.PrnPreviewWndWidth), CInt(Cfg.PrnPreviewWndHeight))
                    .PrintPreviewControl.Zoom = 1
                    .ShowIcon = False
                End With
                ' The preview window's position and size are saved after it closes, so the next
                ' preview opens in the same place.
                Call PrintPreviewDialog1.ShowDialog()
                With PrintPreviewDialog1
                    Cfg.PrnPreviewWndTop = .Location.Y
                    Cfg.PrnPreviewWndLeft = .Location.X
                    Cfg.PrnPreviewWndHeight = .Size.Height
                    Cfg.PrnPreviewWndWidth = .Size.Width
                End With
        End Select

        Doc_Print = Nothing
        Panel2.Visible = False

        If PreViewMode = 0 Then
            SX_Msgbox("印刷しました", 4, APPNAME)
        End If

    End Sub

    ''' <summary>
    ''' Draws one page each time it is called. It prints a header with the title, time and page
    ''' number, then ListView rows starting at PrnLine, until the page's line limit is reached or no
    ''' rows are left. PrnLine is what carries the position from page to page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage( _
    ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
    Handles PrintDocument1.PrintPage

        Dim G As Graphics
        Dim P As Pen
        Dim MS_Gothic As Font
        Dim MS_Mincho As Font
        Dim BrushB As Brush
        Dim Brush_Gainsboro As Brush

        G = e.Graphics
        P = New Pen(Color.Black, 0.2!)
        MS_Gothic = New System.Drawing.Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        MS_Mincho = New System.Drawing.Font(Cfg.PrnMincyoFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        BrushB = Brushes.Black
        Brush_Gainsboro = Brushes.Gainsboro

        Dim Page_Cnt As Integer
        Dim Lin As Integer
        Dim LineCnt As Integer

        Page_Cnt = 0

        G.PageUnit = System.Drawing.GraphicsUnit.Millimeter
        e.HasMorePages = False
        LineCnt = 0

        Lin = 0
        Do While Lin < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60)
            ' If every row is already printed when the loop starts, no header is drawn and no
            ' further page is requested.
            If PrnLine < PrnMax Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Exit Do
            End If

            '巨大罫線
            If Page_Cnt = 0 Then
                PrnPageCount = PrnPageCount + 1
                Call Prn2g(2, 0, Me.Label2.Text, e, G, MS_Gothic, BrushB)
                Call Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, G, MS_Gothic, BrushB)
                Call Prn2g(80, 1, "Page = " & PrnPageCount, e, G, MS_Gothic, BrushB)
                Lin = 2
                Call PrnL3gBox(1, Lin, 71, Lin + 1, e, G, MS_Gothic, Brush_Gainsboro)
                Call Prn2g(2, Lin, "順位", e, G, MS_Gothic, BrushB)
                Call Prn2g(8, Lin, "コード", e, G, MS_Gothic, BrushB)
                Call Prn2g(15, Lin, "ｶﾙﾃNo", e, G, MS_Gothic, BrushB)
                Call Prn2g(22, Lin, "顧客名", e, G, MS_Gothic, BrushB)
                Call Prn2g(42, Lin, "ランク", e, G, MS_Gothic, BrushB)
                Call Prn2g(49, Lin, "来店回数", e, G, MS_Gothic, BrushB)
                Call Prn2g(58, Lin, "売上金額", e, G, MS_Gothic, BrushB)

                Call PrnL3g(1, Lin, 1, Lin + 1, e, G, MS_Gothic, P)
                Call PrnL3g(7, Lin, 7, Lin + 1, e, G, MS_Gothic, P)
                Call PrnL3g(14, Lin, 14, Lin + 1, e, G, MS_Gothic, P)
                Call PrnL3g(21, Lin, 21, Lin + 1, e, G, MS_Gothic, P)
                Call PrnL3g(41, Lin, 41, Lin + 1, e, G, MS_Gothic, P)
                Call PrnL3g(48, Lin, 48, Lin + 1, e, G, MS_Gothic, P)
                Call PrnL3g(57, Lin, 57, Lin + 1, e, G, MS_Gothic, P)
                Call PrnL3g(71, Lin, 71, Lin + 1, e, G, MS_Gothic, P)

                Call PrnL3g(1, Lin, 71, Lin, e, G, MS_Gothic, P)
                Call PrnL3g(1, Lin + 1, 71, Lin + 1, e, G, MS_Gothic, P)

                Lin = Lin + 1
                Page_Cnt = 1
            End If

            If PrnLine < PrnMax Then

                With ListView1.Items(PrnLine)
                    Try
                        ' Each cell is cut or padded to a fixed width for its column. Errors are
                        ' ignored, so the summary rows from DataView still print their grid lines.
                        Call Prn2g(2, Lin, PrnRightStr(.SubItems(1).Text, 4), e, G, MS_Gothic, BrushB)
                        Call Prn2g(8, Lin, PrnRightStr(.SubItems(2).Text, 6), e, G, MS_Gothic, BrushB)
                        Call Prn2g(15, Lin, PrnRightStr(.SubItems(3).Text, 6), e, G, MS_Gothic, BrushB)
                        Call Prn2g(22, Lin, PrnLeftStr(.SubItems(4).Text, 20), e, G, MS_Gothic, BrushB)
                        Call Prn2g(44, Lin, .SubItems(5).Text, e, G, MS_Gothic, BrushB)
                        Call Prn2g(49, Lin, PrnRightStr(.SubItems(6).Text, 8), e, G, MS_Gothic, BrushB)
                        Call Prn2g(58, Lin, PrnRightStr(.SubItems(7).Text, 12), e, G, MS_Gothic, BrushB)
                    Catch ex As Exception

                    End Try
                    Call PrnL3g(1, Lin, 1, Lin + 1, e, G, MS_Gothic, P)
                    Call PrnL3g(7, Lin, 7, Lin + 1, e, G, MS_Gothic, P)
                    Call PrnL3g(14, Lin, 14, Lin + 1, e, G, MS_Gothic, P)
                    Call PrnL3g(21, Lin, 21, Lin + 1, e, G, MS_Gothic, P)
                    Call PrnL3g(41, Lin, 41, Lin + 1, e, G, MS_Gothic, P)
                    Call PrnL3g(48, Lin, 48, Lin + 1, e, G, MS_Gothic, P)
                    Call PrnL3g(57, Lin, 57, Lin + 1, e, G, MS_Gothic, P)
                    Call PrnL3g(71, Lin, 71, Lin + 1, e, G, MS_Gothic, P)

                    Call PrnL3g(1, Lin + 1, 71, Lin + 1, e, G, MS_Gothic, P)
                End With

                PrnLine = PrnLine + 1

            End If

            Lin = Lin + 1
        Loop
        ' Set after the loop. When the last row exactly fills the page, this stops an extra blank
        ' page being printed.
        e.HasMorePages = (PrnLine < PrnMax)

        P.Dispose()
        MS_Gothic.Dispose()
        MS_Mincho.Dispose()

        ' Once every row has printed, the position is reset to the top. A later run, such as
        ' printing from the preview, then starts again from row 0 and page 1.
        If PrnLine >= PrnMax Then
            PrnLine = 0
            PrnPageCount = 0
            PrnYokoLine = 2
        End If

    End Sub

#End Region

End Class
