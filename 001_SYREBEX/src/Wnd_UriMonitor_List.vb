' Shows a sales list window whose title, column set and widths depend on settings in
' Cfg.UriMonitorStr, with index 11 choosing one of seven modes and index 12 the tax display. Load
' restores position and size, copies the settings into mstr and starts Timer1. The single tick of
' Timer1 runs Data_Init to build the category list and the columns, then calls DataGet. Column
' widths come from one of five Cfg.UriMonitorCLMSize arrays picked by mode, and MemSize writes
' them back into the same array on closing, so the mode mapping in both methods must stay in step.
' Keys and buttons call FunctionMenu with fixed numbers, and four buttons switch the list font
' size.
Imports System.Data.OleDb

Partial Public Class Wnd_UriMonitor_List
    Inherits System.Windows.Forms.Form

#Region "メンバー変数宣言"
    Private EditFlag As Integer
    ''' <summary>
    ''' Key_Shift, Key_Alt and Key_Ctrl hold 1 when the matching modifier was part of the last
    ''' KeyDown or KeyUp event, else 0.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    Private TxtInitialize As Integer
    Private TxtStart As Integer
    Private TxtEnd As Integer


    ''' <summary>
    ''' Copy of Cfg.UriMonitorStr indices 0 to 30 taken on Load, so 31 slots are used.
    ''' </summary>
    Private mstr(30) As String
    ''' <summary>
    ''' Parallel arrays indexed together: ItemClassList holds the category codes that become column
    ''' groups, and the other three hold per-category values; each has slots 0 to 1000.
    ''' </summary>
    Private ItemClassList(1000) As String
    Private ItemClassRaiten(1000) As Double
    Private ItemClassTotal(1000) As Double          '売上金額
    Private ItemClassNinzu(1000) As Double          '人数

    ''' <summary>
    ''' Number of used slots in the ItemClass arrays, counting the closing "**" entry; Data_Init
    ''' resets it to 0 before refilling.
    ''' </summary>
    Private ItemClassListSize As Integer

    ''' <summary>
    ''' Read from Cfg.UriMonitorStr(12); 1 gives tax-excluded amount headers, any other value gives
    ''' tax-included ones.
    ''' </summary>
    Private ZeiMode As Integer
    ''' <summary>
    ''' Read from Cfg.UriMonitorStr(11); values 1 to 7 pick a layout, and any other value leaves
    ''' only the hidden first column.
    ''' </summary>
    Private Mode As Integer
    ''' <summary>
    ''' Set to 1 for the slip-line layouts (modes 1 and 3) and to 2 for the summary layouts (modes 2
    ''' and 4 to 7).
    ''' </summary>
    Private PrintMode As Integer
#End Region

    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Saving runs on FormClosing, while the ListView columns and the window bounds still hold
    ''' their current values.
    ''' </summary>
    Private Sub Wnd_UriMonitor_List_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call MemSize()
    End Sub
    Private Sub MemSize()
        '**********************************************************************************
        '   機能：ウインドウの位置・サイズと列幅を保存（列幅はモード別の配列へ）
        '**********************************************************************************
        Dim i As Integer
        ' W refers to the same array object as the chosen Cfg field, so writing W(i) changes the
        ' stored widths directly.
        Dim W() As Integer
        Try
            ' Only the normal state is saved, so minimized or maximized bounds never overwrite the
            ' remembered layout.
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.UriMonitorTop = Me.Top
                Cfg.UriMonitorLeft = Me.Left
                Cfg.UriMonitorWidth = Me.Width
                Cfg.UriMonitorHeight = Me.Height

                ' Same mapping as Data_Init: modes 1 and 3 share one array, 2 and 4 another, and
                ' 5, 6 and 7 have one each. For any other mode the position and size are still
                ' saved, but the widths are not.
                Select Case (Mode)
                    Case 1, 3
                        W = Cfg.UriMonitorCLMSize1
                    Case 2, 4
                        W = Cfg.UriMonitorCLMSize2
                    Case 5
                        W = Cfg.UriMonitorCLMSize3
                    Case 6
                        W = Cfg.UriMonitorCLMSize4
                    Case 7
                        W = Cfg.UriMonitorCLMSize5
                    Case Else
                        Exit Sub
                End Select
                ' Starts at 1 because column 0 is the zero-width spacer, and column index equals
                ' array index since Data_Init reads width i for column i. Example: mode 5 with
                ' three codes plus "**" has 11 columns, so W(1) to W(10) are written. The UBound
                ' check stops at the end of the array.
                For i = 1 To Me.ListView1.Columns.Count - 1
                    If i > UBound(W) Then Exit For
                    W(i) = Me.ListView1.Columns(i).Width
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_UriMonitor_List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown



        ' KeyPreview is set in Load, so these keys reach the form even when ListView1 has focus.
        ' Enter and F7 both call FunctionMenu(1), the same call Button1 makes.
        Select Case (e.KeyCode)
            Case Keys.Escape
            Case Keys.Up
            Case Keys.Down

            Case Keys.Enter
                FunctionMenu(1)
            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F1
                FunctionMenu(3)
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
                FunctionMenu(7)
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F8
                FunctionMenu(4)
            Case Keys.F9
                ' Shift+Ctrl+F9 recenters the window. Plain F9 calls FunctionMenu(2), the same
                ' call as Button2 and Button9.
                If (e.KeyData And Keys.Shift) = (Keys.Shift) And (e.KeyData And Keys.Control) = (Keys.Control) Then
                    WindowSetCenter_List(Me)
                Else
                    '元に戻す
                    FunctionMenu(2)
                End If
            Case Keys.F10
            Case Keys.F11
            Case Keys.F12

            Case Else

        End Select

        ' Modifier flags are updated only after the dispatch above has run.
        Key_Shift = 0
        If (e.KeyData And Keys.Shift) = (Keys.Shift) Then
            Key_Shift = 1
        End If
        Key_Alt = 0
        If (e.KeyData And Keys.Alt) = (Keys.Alt) Then
            Key_Alt = 1
        End If

        Key_Ctrl = 0
        If (e.KeyData And Keys.Control) = (Keys.Control) Then
            Key_Ctrl = 1
        End If
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)

        Try

            Dim SelIndex As Integer = Index

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Wnd_UriMonitor_List_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Marking Enter and Escape as handled stops the character from being passed on to the
        ' focused control.
        If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
            e.Handled = True
        End If

        If e.KeyChar = ChrW(System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
        End If
    End Sub



    ''' <summary>
    ''' Recomputes the same three modifier flags as KeyDown, this time from the key-up event.
    ''' </summary>
    Private Sub Wnd_UriMonitor_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = (Keys.Shift) Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = (Keys.Alt) Then
                Key_Alt = 1
            End If

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = (Keys.Control) Then
                Key_Ctrl = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_UriMonitor_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer

        Try

            Cursor = Cursors.WaitCursor

            Icon = ProductMode_SetIcon()

            ' Position and size start from the values MemSize stored at the last close.
            Location = New Point(CInt(Cfg.UriMonitorLeft), CInt(Cfg.UriMonitorTop))
            Size = New Size(CInt(Cfg.UriMonitorWidth), CInt(Cfg.UriMonitorHeight))

            ' If another open form has the same Name, this one is placed 20 pixels right of and
            ' below it, so the two windows don't sit exactly on top of each other. With several
            ' matches, the last one in OpenForms decides.
            For Each F As Form In Application.OpenForms
                If F.Handle <> Me.Handle Then
                    If F.Name = Name Then
                        Location = New Point(CInt(F.Left + 20), CInt(F.Top + 20))
                    End If
                End If
            Next

            WindowChkCenter(Me, 1)


            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1


            SetWndTabs(Me)


            WindowExitDisable(Me)


            WndButtonInitialize(Me, 1)

            Cursor = Cursors.Default

            KeyPreview = True

            Panel2.Visible = False

            Cfg.YesNo = -1

            ' Copies all 31 settings into mstr. If Cfg.UriMonitorStr has fewer entries, the Catch
            ' below takes over.
            For I = 0 To 30

                mstr(I) = Cfg.UriMonitorStr(I)
            Next

            ' Loading is deferred to Timer1 so Load can return and the window can show before the
            ' database work starts. The Catch also starts the timer, so data still loads if an
            ' earlier step throws.
            Timer1.Interval = 10
            Timer1.Enabled = True


        Catch ex As Exception
            Cursor = Cursors.Default
            Timer1.Interval = 10
            Timer1.Enabled = True
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes the tick one-shot. Data_Init runs first and sets Mode,
        ' ZeiMode, the category arrays and the columns.
        Timer1.Enabled = False

        Data_Init()
        DataGet()

    End Sub
    Private Sub Data_Init()
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader = Nothing
        Dim J As Integer
        Dim ID As Integer
        Dim Wk As String

        Try


            ' Panel1 is shown and the form repainted before the queries start, so it is visible
            ' while the readers run. It is hidden again after the Try block, on error too.
            PB1.Visible = False
            Panel1.Visible = True
            Me.Refresh()

            ' Columns are cleared so that each call rebuilds the layout from scratch.
            ListView1.Columns.Clear()
            ListView1.FullRowSelect = True
            ListView1.HideSelection = False
            ListView1.GridLines = True
            ListView1.Sorting = SortOrder.None
            ListView1.View = View.Details
            ListView1.MultiSelect = False

            Data_Init_Font_Size()


            ' Val turns a blank or non-numeric setting into 0. No layout case matches 0, so the
            ' form then gets only the spacer column.
            ItemClassListSize = 0
            Mode = CInt(Val(Cfg.UriMonitorStr(11)))
            ZeiMode = CInt(Val(Cfg.UriMonitorStr(12)))


            ' The category list is built for every mode. Mode 5 uses the fixed codes "1" to "3",
            ' mode 6 reads UriClass, and all other modes read ItemClass1; both tables are read in
            ' CODEINDEX order and each code is trimmed with SRtrim.
            Select Case (Mode)
                Case 5           '売上区分
                    For J = 0 To 2
                        ItemClassList(J) = CStr(J + 1)
                        ItemClassTotal(J) = 0
                        ItemClassRaiten(J) = 0
                        ItemClassNinzu(J) = 0
                        ItemClassListSize = ItemClassListSize + 1
                    Next J

                Case 6           '売上分類

                    cm = Db.CreateCommand
                    cm.CommandText = "SELECT * FROM [UriClass]" & " ORDER BY[CODEINDEX]"
                    dr = cm.ExecuteReader

                    While dr.Read
                        ItemClassList(ItemClassListSize) = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Code"))
                        ItemClassTotal(ItemClassListSize) = 0
                        ItemClassRaiten(ItemClassListSize) = 0
                        ItemClassNinzu(ItemClassListSize) = 0
                        ItemClassListSize = ItemClassListSize + 1
                    End While
                    ' The reader is closed before later lookups run on Db. If Read throws, the
                    ' Catch closes it instead.
                    dr.Close()



                Case Else           '商品
                    cm = Db.CreateCommand
                    cm.CommandText = "SELECT * FROM [ItemClass1]" & " ORDER BY[CODEINDEX]"
                    dr = cm.ExecuteReader

                    While dr.Read
                        ItemClassList(ItemClassListSize) = Bas_900VB6ConvenienceModule.SRtrim(dr.Item("Code"))
                        ItemClassTotal(ItemClassListSize) = 0
                        ItemClassRaiten(ItemClassListSize) = 0
                        ItemClassNinzu(ItemClassListSize) = 0
                        ItemClassListSize = ItemClassListSize + 1
                    End While
                    dr.Close()

            End Select

            ' A "**" entry is always added last, and the column loops turn it into the grand-total
            ' pair. Example: two ItemClass1 codes give an ItemClassListSize of 3.
            ItemClassList(ItemClassListSize) = "**"
            ItemClassRaiten(ItemClassListSize) = 0
            ItemClassTotal(ItemClassListSize) = 0
            ItemClassNinzu(ItemClassListSize) = 0
            ItemClassListSize = ItemClassListSize + 1

            ' Column 0 has width 0 and no header, so data columns start at index 1, matching the
            ' indices of the width arrays.
            ListView1.Columns.Add("", 0, HorizontalAlignment.Left)

            ' The title suffix starts with the last 8 characters of the start and end settings
            ' joined by ～. It shrinks to a single value when both strings are equal.
            Wk = RightStr(Cfg.UriMonitorStr(1), 8) & "～" & RightStr(Cfg.UriMonitorStr(2), 8)


            If Cfg.UriMonitorStr(1) = Cfg.UriMonitorStr(2) Then
                Wk = RightStr(Cfg.UriMonitorStr(1), 8)
            End If

            ' Each filter adds a bracketed part only when its check function accepts the setting.
            ' Section, staff, sales class and Tks add their looked-up names.
            If Section_ChkEnabled(Cfg.UriMonitorStr(3)) Then

                Wk = Wk & "[" & Section_GetName(Cfg.UriMonitorStr(3)) & "]"

            End If

            If Staff_ChkEnabled(Cfg.UriMonitorStr(4)) Then

                Wk = Wk & "[" & Staff_GetName(Cfg.UriMonitorStr(4)) & "]"

            End If

            ' Payment type 1 to 3 adds a label; 0 or any other value adds nothing.
            Select Case (CDbl(Val(Cfg.UriMonitorStr(5))))
                Case 1      '現金
                    Wk = Wk & "[現金]"
                Case 2      '掛売
                    Wk = Wk & "[掛売]"
                Case 3      'ｸﾚｶ
                    Wk = Wk & "[ｸﾚｶ]"
            End Select

            If UriClass_ChkEnabled(Cfg.UriMonitorStr(6)) Then
                Wk = Wk & "[" & UriClass_GetName(Cfg.UriMonitorStr(6)) & "]"
            End If


            If Tks_ChkEnabled(Cfg.UriMonitorStr(7)) Then
                Wk = Wk & "[" & Tks_GetName(Cfg.UriMonitorStr(7)) & "]"
            End If

            ' The age bounds are settings 8 and 9, and either may be blank. Example: only 8 set to
            ' 20 gives "[年齢20歳～]", and only 9 set to 60 gives "[年齢～60歳]".
            If Cfg.UriMonitorStr(8).Length > 0 Or Cfg.UriMonitorStr(9).Length > 0 Then
                Wk = Wk & "[年齢"
                If Cfg.UriMonitorStr(8).Length > 0 Then
                    Wk = Wk & Cfg.UriMonitorStr(8) & "歳～"
                Else
                    Wk = Wk & "～"
                End If
                If Cfg.UriMonitorStr(9).Length > 0 Then
                    Wk = Wk & Cfg.UriMonitorStr(9) & "歳"
                End If
                Wk = Wk & "]"
            End If


            ' Sex 1 or 2 adds a label; other values add nothing.
            Select Case (CDbl(Val(Cfg.UriMonitorStr(10))))
                Case 1      '男性
                    Wk = Wk & "[男]"
                Case 2      '女性
                    Wk = Wk & "[女]"
            End Select

            ' The tax label reads setting 12 directly, the same source as ZeiMode.
            Select Case (CDbl(Val(Cfg.UriMonitorStr(12))))
                Case 1      '税別
                    Wk = Wk & "[税別]"
                Case 2      '税込
                    Wk = Wk & "[税込]"

            End Select

            Select Case (Mode)

                ' Modes 1 and 3 list individual lines in 13 fixed columns plus a zero-width ID
                ' column. A stored width of 0 becomes 100 first, so columns whose width was never
                ' saved are still visible.
                Case 1
                    Label2.Text = "売上モニタ(" & Wk & ")"
                    For J = 1 To 13
                        If Cfg.UriMonitorCLMSize1(J) = 0 Then Cfg.UriMonitorCLMSize1(J) = 100
                    Next J
                    ListView1.Columns.Add("日付", (Cfg.UriMonitorCLMSize1(1)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("伝票番号", (Cfg.UriMonitorCLMSize1(2)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("区分", (Cfg.UriMonitorCLMSize1(3)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("分類", (Cfg.UriMonitorCLMSize1(4)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("部門", (Cfg.UriMonitorCLMSize1(5)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("スタッフ", (Cfg.UriMonitorCLMSize1(6)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("顧客CD", (Cfg.UriMonitorCLMSize1(7)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("ｶﾙﾃNo", (Cfg.UriMonitorCLMSize1(8)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("顧客", (Cfg.UriMonitorCLMSize1(9)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("技術・商品", (Cfg.UriMonitorCLMSize1(10)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("数量", (Cfg.UriMonitorCLMSize1(11)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("単価", (Cfg.UriMonitorCLMSize1(12)), HorizontalAlignment.Right)

                    Select Case (ZeiMode)
                        Case 1      '税別
                            ListView1.Columns.Add("売上金額(税別)", (Cfg.UriMonitorCLMSize1(13)), HorizontalAlignment.Right)
                        Case Else   '税込
                            ListView1.Columns.Add("売上金額(税込)", (Cfg.UriMonitorCLMSize1(13)), HorizontalAlignment.Right)
                    End Select


                    ' The ID column sits at index 14 and has width 0, so it never shows.
                    ListView1.Columns.Add("ID", 0, HorizontalAlignment.Right)

                    Button1.Text = "F7:伝票"
                    Button1.Visible = True

                    PrintMode = 1

                Case 2
                    Label2.Text = "売上モニタ(" & Wk & ")"
                    ListView1.Columns.Add("日付", (Cfg.UriMonitorCLMSize2(1)), HorizontalAlignment.Right)

                    ' Summary layout: after the date column, each category adds an amount column
                    ' and a count column, with widths taken from consecutive slots starting at 2.
                    ' Example: codes A and B plus "**" use slots 2-3, 4-5 and 6-7, and 客単価 uses
                    ' slot 8. Unlike modes 1 and 3, a stored width of 0 is used as is.
                    ID = 2
                    For J = 0 To ItemClassListSize - 1
                        ' "**" gets the fixed total and head-count headers. Every other code gets
                        ' its looked-up name, plus the same name with 人数 appended.
                        If ItemClassList(J) = "**" Then
                            Select Case (ZeiMode)
                                Case 1      '税別
                                    ListView1.Columns.Add("*売上合計(税別)", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                                Case Else   '税込
                                    ListView1.Columns.Add("*売上合計(税込)", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                            End Select

                            ID = ID + 1
                            ListView1.Columns.Add("*人数", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                        Else
                            ListView1.Columns.Add(ItemClass1_GetName(ItemClassList(J)), (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                            ID = ID + 1
                            ListView1.Columns.Add(ItemClass1_GetName(ItemClassList(J)) & "人数", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                        End If
                        ID = ID + 1
                    Next J

                    ' The unit-price column takes the slot after the last pair, so the width array
                    ' needs an index of at least 2 × ItemClassListSize + 2. Otherwise the access
                    ' throws and the Catch ends the layout early.
                    ListView1.Columns.Add("*客単価", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)

                    Button1.Text = "F7:日計"
                    Button1.Visible = True

                    PrintMode = 2
                Case 3
                    ' Mode 3 builds the same columns as mode 1 under a different title, so both
                    ' share one width array and PrintMode 1.
                    Label2.Text = "日計表(" & Wk & ")"
                    For J = 1 To 13
                        If Cfg.UriMonitorCLMSize1(J) = 0 Then Cfg.UriMonitorCLMSize1(J) = 100
                    Next J
                    ListView1.Columns.Add("日付", (Cfg.UriMonitorCLMSize1(1)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("伝票番号", (Cfg.UriMonitorCLMSize1(2)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("区分", (Cfg.UriMonitorCLMSize1(3)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("分類", (Cfg.UriMonitorCLMSize1(4)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("部門", (Cfg.UriMonitorCLMSize1(5)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("スタッフ", (Cfg.UriMonitorCLMSize1(6)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("顧客CD", (Cfg.UriMonitorCLMSize1(7)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("ｶﾙﾃNo", (Cfg.UriMonitorCLMSize1(8)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("顧客", (Cfg.UriMonitorCLMSize1(9)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("技術・商品", (Cfg.UriMonitorCLMSize1(10)), HorizontalAlignment.Left)
                    ListView1.Columns.Add("数量", (Cfg.UriMonitorCLMSize1(11)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("単価", (Cfg.UriMonitorCLMSize1(12)), HorizontalAlignment.Right)

                    Select Case (ZeiMode)
                        Case 1      '税別
                            ListView1.Columns.Add("売上金額(税別)", (Cfg.UriMonitorCLMSize1(13)), HorizontalAlignment.Right)
                        Case Else   '税込
                            ListView1.Columns.Add("売上金額(税込)", (Cfg.UriMonitorCLMSize1(13)), HorizontalAlignment.Right)
                    End Select


                    ListView1.Columns.Add("ID", 0, HorizontalAlignment.Right)

                    Button1.Text = "F7:伝票"
                    Button1.Visible = True

                    PrintMode = 1


                Case 4
                    ' Mode 4 repeats the columns of mode 2 with a different title and the same
                    ' width array.
                    Label2.Text = "月計表(" & Wk & ")"
                    ListView1.Columns.Add("日付", (Cfg.UriMonitorCLMSize2(1)), HorizontalAlignment.Right)

                    ID = 2
                    For J = 0 To ItemClassListSize - 1
                        If ItemClassList(J) = "**" Then
                            Select Case (ZeiMode)
                                Case 1      '税別
                                    ListView1.Columns.Add("*売上合計(税別)", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                                Case Else   '税込
                                    ListView1.Columns.Add("*売上合計(税込)", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                            End Select
                            ID = ID + 1
                            ListView1.Columns.Add("*人数", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                        Else
                            ListView1.Columns.Add(ItemClass1_GetName(ItemClassList(J)), (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                            ID = ID + 1
                            ListView1.Columns.Add(ItemClass1_GetName(ItemClassList(J)) & "人数", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)
                        End If
                        ID = ID + 1
                    Next J

                    ListView1.Columns.Add("*客単価", (Cfg.UriMonitorCLMSize2(ID)), HorizontalAlignment.Right)

                    Button1.Text = "F7:日計"
                    Button1.Visible = True

                    PrintMode = 2

                ' Mode 5 uses the fixed codes "1" to "3", gets their names through UriFlag_GetName
                ' and has its own width array.
                Case 5
                    Label2.Text = "売上区分別(" & Wk & ")"
                    ListView1.Columns.Add("日付", (Cfg.UriMonitorCLMSize3(1)), HorizontalAlignment.Right)

                    ID = 2
                    For J = 0 To ItemClassListSize - 1
                        If ItemClassList(J) = "**" Then
                            Select Case (ZeiMode)
                                Case 1      '税別
                                    ListView1.Columns.Add("*売上合計(税別)", (Cfg.UriMonitorCLMSize3(ID)), HorizontalAlignment.Right)
                                Case Else   '税込
                                    ListView1.Columns.Add("*売上合計(税込)", (Cfg.UriMonitorCLMSize3(ID)), HorizontalAlignment.Right)
                            End Select
                            ID = ID + 1
                            ListView1.Columns.Add("*人数", (Cfg.UriMonitorCLMSize3(ID)), HorizontalAlignment.Right)
                        Else
                            ListView1.Columns.Add(UriFlag_GetName(ItemClassList(J)), (Cfg.UriMonitorCLMSize3(ID)), HorizontalAlignment.Right)
                            ID = ID + 1
                            ListView1.Columns.Add(UriFlag_GetName(ItemClassList(J)) & "人数", (Cfg.UriMonitorCLMSize3(ID)), HorizontalAlignment.Right)
                        End If
                        ID = ID + 1
                    Next J

                    ListView1.Columns.Add("*客単価", (Cfg.UriMonitorCLMSize3(ID)), HorizontalAlignment.Right)

                    Button1.Text = "F7:日計"
                    Button1.Visible = True

                    PrintMode = 2
                ' Mode 6 names the UriClass codes with UriClass_GetName and uses the fourth width
                ' array.
                Case 6
                    Label2.Text = "売上分類別(" & Wk & ")"
                    ListView1.Columns.Add("日付", (Cfg.UriMonitorCLMSize4(1)), HorizontalAlignment.Right)

                    ID = 2
                    For J = 0 To ItemClassListSize - 1
                        If ItemClassList(J) = "**" Then
                            Select Case (ZeiMode)
                                Case 1      '税別
                                    ListView1.Columns.Add("*売上合計(税別)", (Cfg.UriMonitorCLMSize4(ID)), HorizontalAlignment.Right)
                                Case Else   '税込
                                    ListView1.Columns.Add("*売上合計(税込)", (Cfg.UriMonitorCLMSize4(ID)), HorizontalAlignment.Right)
                            End Select

                            ID = ID + 1
                            ListView1.Columns.Add("*人数", (Cfg.UriMonitorCLMSize4(ID)), HorizontalAlignment.Right)
                        Else
                            ListView1.Columns.Add(UriClass_GetName(ItemClassList(J)), (Cfg.UriMonitorCLMSize4(ID)), HorizontalAlignment.Right)
                            ID = ID + 1
                            ListView1.Columns.Add(UriClass_GetName(ItemClassList(J)) & "人数", (Cfg.UriMonitorCLMSize4(ID)), HorizontalAlignment.Right)
                        End If
                        ID = ID + 1
                    Next J

                    ListView1.Columns.Add("*客単価", (Cfg.UriMonitorCLMSize4(ID)), HorizontalAlignment.Right)

                    Button1.Text = "F7:日計"
                    Button1.Visible = True
                    PrintMode = 2
                ' Mode 7 ignores the category list and shows four fixed columns. Button1 is
                ' hidden, so only Enter and F7 still reach FunctionMenu(1).
                Case 7
                    Label2.Text = "曜日別(" & Wk & ")"
                    ListView1.Columns.Add("曜日", (Cfg.UriMonitorCLMSize5(1)), HorizontalAlignment.Right)

                    Select Case (ZeiMode)
                        Case 1      '税別
                            ListView1.Columns.Add("*売上合計(税別)", (Cfg.UriMonitorCLMSize5(2)), HorizontalAlignment.Right)
                        Case Else   '税込
                            ListView1.Columns.Add("*売上合計(税込)", (Cfg.UriMonitorCLMSize5(2)), HorizontalAlignment.Right)
                    End Select

                    ListView1.Columns.Add("*人数", (Cfg.UriMonitorCLMSize5(3)), HorizontalAlignment.Right)
                    ListView1.Columns.Add("*客単価", (Cfg.UriMonitorCLMSize5(4)), HorizontalAlignment.Right)

                    Button1.Visible = False

                    PrintMode = 2

            End Select


            ' Label4 is placed 10 pixels right of the right edge of Label2, after the title has
            ' been set.
            Label4.Left = Label2.Left + Label2.Width + 10


        Catch ex As Exception
            ' On error the reader is closed if it was opened; columns added up to that point
            ' remain.
            If dr IsNot Nothing Then dr.Close()
        End Try


        ' Runs after the Try block, so the busy panel is hidden on success and on failure alike.
        Panel1.Visible = False
        EditFlag = 0

    End Sub
    ''' <summary>
    ''' Only sizes 9 to 12 change the font; any other FontMode leaves the current ListView1 font in
    ''' place.
    ''' </summary>
    Private Sub Data_Init_Font_Size()
        Try
            Select Case (Cfg.FontMode)
                Case 12
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 12)
                Case 11
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 11)
                Case 10
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 10)
                Case 9
                    ListView1.Font = New Font(Cfg.PrnGothicFontName, 9)
            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Same action as Enter and F7.
        FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Same action as F1.
        FunctionMenu(3)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(2)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Buttons 3 to 6 store the size in Cfg.FontMode, which Data_Init reuses on its next run,
        ' and apply the new size at once.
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
End Class
