Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' コード・名称などを持つ一つの表のマスタ（来店動機・敬称・顧客分類・単位・売上分類・部門・技術分類・スタッフ・技術小分類）の登録・修正・削除。
''' 各マスタの画面はこれを継いで、Master_Init で表・列・見出し・３行目からの入力欄（AddRow、参照欄は AddPickRow）を、WndPos で画面位置の Cfg を、
''' SearchDialog で検索画面を、Data_ChkValue で足りない入力チェックを決める。Show(0,"") で新規、Show(1,Index) でその行を開く。
''' 検索画面の新規追加からは ShowDialog(Me) で開き、登録すると新しいコードを Cfg.WinStr(2) に入れて OK を返す。
''' </summary>
Public Class Wnd_MasterEdit

    ' 使用するテーブル
    Protected TABLENAME As String
    ''' <summary>
    ''' WNDNAME appears in the window title and message box caption, for example "APPNAME(単位)" for
    ''' the unit master, and in the delete prompt.
    ''' </summary>
    Protected WNDNAME As String

    ' 登録する列（テキストボックス 1～ の順）
    Protected TxtCols() As String

    ' 規定値の欄（0:なし）。1 を登録すると他の行の規定値を消す
    Protected DefaultBox As Integer

    ' コードを桁揃えして入れる列
    Protected IndexCols() As String = {"CODEINDEX"}

    ' 参照欄（AddPickRow）の検索画面と、コードから HLblN に出す名称
    Private PickDialog As New Dictionary(Of Integer, Func(Of DialogResult))
    ''' <summary>
    ''' Both dictionaries, PickName and PickDialog, are keyed by the box number N of a pick row.
    ''' TextBox_Change looks up PickName on every change to refresh HLblN, and RefarenceInput looks
    ''' up PickDialog.
    ''' </summary>
    Private PickName As New Dictionary(Of Integer, Func(Of String, String))

    ' タブストップ用BackColor格納配列
    Private TxtBkColor() As System.Drawing.Color

    ''' <summary>
    ''' St is the number of the current box, from 1 to TxtEnd. GotFocus updates it, and every key,
    ''' F4 and the error focus act on TextBox(St).
    ''' </summary>
    Private St As Integer                               'テキストボックスのカレント位置（添字）
    ''' <summary>
    ''' Any TextChanged sets EditFlag, including text written by Data_Init, Data_Set or a pick
    ''' dialog. Data_Init and Data_Set therefore clear it after filling the boxes.
    ''' </summary>
    Private EditFlag As Integer                         '編集されているか？（0:されていないとき、0以外:されているとき）

    ''' <summary>
    ''' These flags hold the modifiers of the last key event, so Down, Enter and Tab can test for
    ''' Shift or Alt. KeyDown, KeyUp and RefarenceInput reset them.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    ''' <summary>
    ''' TxtInitialize is the box that gets focus on open, on new entry and after a search.
    ''' </summary>
    Private TxtInitialize As Integer                    'テキストボックス初期化
    ''' <summary>
    ''' TxtStart to TxtEnd is set in Load to 1 to TxtCols.Length. It bounds cursor movement and the
    ''' save loop.
    ''' </summary>
    Private TxtStart As Integer                         'テキストボックス開始インデックス
    Private TxtEnd As Integer                           'テキストボックス終了インデックス
    ''' <summary>
    ''' TxtBeforeStr holds the text a box had when it got focus. Esc restores it, and LostFocus
    ''' compares against it.
    ''' </summary>
    Private TxtBeforeStr As String                      '変更前テキストボックスの文字列

    ' データのインデックス（SetNew -1:新規 0:既存の行）
    Private IndexCode As String
    ''' <summary>
    ''' SetNew is -1 while a new row is pending, which makes the save an INSERT. It is 0 for a
    ''' loaded or saved row, which makes the save an UPDATE and allows F3 delete.
    ''' </summary>
    Private SetNew As Integer
    ' 0:新規  1:OpenIndex の行を開く
    Private OpenMode As Integer
    ''' <summary>
    ''' OpenIndex is read only when OpenMode is 1 and the value is not empty.
    ''' </summary>
    Private OpenIndex As String

    ''' <summary>
    ''' Master_Init must run here, before Load, because Load wires up TextBox1 to TextBox(TxtEnd),
    ''' including the rows AddRow creates. Layout stays suspended while the rows are added.
    ''' </summary>
    Public Sub New()
        ' 行を足し終えてから画面の倍率をかける
        Me.SuspendLayout()
        InitializeComponent()
        Call Master_Init()
        Me.ResumeLayout(False)
    End Sub

    Private ReadOnly Property MSGBOXAPPNAME As String
        Get
            Return APPNAME & "(" & WNDNAME & ")"
        End Get
    End Property

    ''' <summary>
    ''' 表・列・見出しと３行目からの入力欄（AddRow）を決める
    ''' </summary>
    Protected Overridable Sub Master_Init()
    End Sub

    ''' <summary>
    ''' 画面位置を覚える Cfg
    ''' </summary>
    Protected Overridable Property WndPos As Point

    ''' <summary>
    ''' F5 で開く検索画面
    ''' </summary>
    Protected Overridable Function SearchDialog() As DialogResult
        ' This default returns Cancel, so on a master that does not override it, F5 only does the
        ' unsaved-change check and refocuses.
        Return DialogResult.Cancel
    End Function

    ''' <summary>
    ''' 新規入力の初期値
    ''' </summary>
    Protected Overridable Sub Data_InitValue()
    End Sub

    ''' <summary>
    ''' 名称と規定値の間の入力チェック（エラーは Abnm = -1、Err に文言、IdxBack に欄）
    ''' </summary>
    Protected Overridable Sub Data_ChkValue(ByRef Abnm As Integer, ByRef Err As String, ByRef IdxBack As Integer)
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：３行目からの入力欄（見出し LabelN・TextBoxN・説明 HLblN）を足し、ボタンと画面を１行（30）下げる
    '-------------------------------------------------------------------------------
    Protected Sub AddRow(ByVal Caption As String, ByVal Ime As ImeMode, ByVal MaxLen As Integer, ByVal Width As Integer, _
                         Optional ByVal Hint As String = "", Optional ByVal Align As HorizontalAlignment = HorizontalAlignment.Left)
        ' N counts every TextBox already on the form, so the new box is numbered one past the
        ' last. With the designer's TextBox1 and TextBox2, the first AddRow makes TextBox3.
        Dim N As Integer = Me.Controls.OfType(Of System.Windows.Forms.TextBox)().Count() + 1
        ' Rows are 30 apart. For N=3, Y=60, so the label sits at y 80 and the box at y 76.
        Dim Y As Integer = 30 * (N - 1)

        Me.Controls.Add(New Label With {.Name = "Label" & N, .AutoSize = False, .BackColor = Color.Transparent, .Font = Label1.Font, _
                                        .Location = New Point(16, 20 + Y), .Size = New Size(120, 16), .Text = Caption})
        Me.Controls.Add(New System.Windows.Forms.TextBox With {.Name = "TextBox" & N, .BackColor = Color.White, .BorderStyle = BorderStyle.FixedSingle, _
                                        .Font = TextBox1.Font, .ImeMode = Ime, .Location = New Point(140, 16 + Y), .MaxLength = MaxLen, _
                                        .Size = New Size(Width, 23), .TextAlign = Align})
        ' HLblN is created only for rows with a hint, placed 6 pixels right of the box. Rows
        ' without a hint have no such label.
        If Hint <> "" Then
            Me.Controls.Add(New Label With {.Name = "HLbl" & N, .AutoSize = False, .BackColor = Color.Transparent, .Font = Label1.Font, _
                                            .ForeColor = Color.Gray, .Location = New Point(146 + Width, 20 + Y), .Size = New Size(260, 16), .Text = Hint})
        End If
        ' Each row moves every function button down 30 and grows the client area by 30, so the
        ' buttons stay below the last row.
        For Each B As Button In {Button3, Button4, Button5, Button6, Button7, Button9}
            B.Top += 30
        Next
        Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height + 30)
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：コードを入れる参照欄（▼ Button1N・名称 HLblN つき）を足し、F4:参照 を出す
    '　　　　F4・Shift+↓・▼ で Dialog を開き、OK なら Cfg.WinStr(2) を入れる。名称は GetName(コード)
    '-------------------------------------------------------------------------------
    Protected Sub AddPickRow(ByVal Caption As String, ByVal Dialog As Func(Of DialogResult), ByVal GetName As Func(Of String, String))
        ' AddRow runs first so N counts the new box. For the category row in the subcategory
        ' master, N=4 and Y=90. The box spans x 140 to 220, so ▼ sits at 226 and the name label at
        ' 253.
        Call AddRow(Caption, ImeMode.Off, 10, 80, "", HorizontalAlignment.Right)
        Dim N As Integer = Me.Controls.OfType(Of System.Windows.Forms.TextBox)().Count()
        Dim Y As Integer = 30 * (N - 1)
        Dim B As New Button With {.Name = "Button1" & N, .Font = Button3.Font, .Location = New Point(226, 15 + Y), _
                                  .Size = New Size(23, 25), .Text = "▼", .UseVisualStyleBackColor = True}

        ' PickButton_Click recovers N from the name "Button1" & N; for N=4 the name is "Button14".
        AddHandler B.Click, AddressOf PickButton_Click
        Me.Controls.Add(B)
        Me.Controls.Add(New Label With {.Name = "HLbl" & N, .AutoSize = False, .BackColor = Color.Transparent, .Font = Label1.Font, _
                                        .ForeColor = Color.Gray, .Location = New Point(253, 20 + Y), .Size = New Size(260, 16)})
        PickDialog(N) = Dialog
        PickName(N) = GetName
        ' The F4 button is shown only on masters that have at least one pick row.
        Button4.Visible = True
    End Sub

    ''' <summary>
    ''' p1 = 0:新規  1:p2 の [Index] の行を表示
    ''' </summary>
    Public Overloads Sub Show(ByVal p1 As Integer, ByVal p2 As String)
        ' This overload is the only way to open a given row. ShowDialog leaves OpenMode at 0, so a
        ' modal open always starts as new entry.
        OpenMode = p1
        OpenIndex = p2
        MyBase.Show()
    End Sub

    Private Sub Wnd_MasterEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Which As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Text = MSGBOXAPPNAME
            Me.Icon = ProductMode_SetIcon()
            ' A saved position of (0,0) counts as never saved, and the window is centred instead.
            If WndPos.X = 0 And WndPos.Y = 0 Then
                Call WindowSetCenter(Me)
            Else
                Me.Location = WndPos
            End If
            Call WindowChkCenter(Me, 0)

            TxtStart = 1
            ' Each name in TxtCols needs a matching TextBoxN. If one is missing, TextBox(Which) is
            ' Nothing and the exception ends Load in the empty Catch.
            TxtEnd = TxtCols.Length
            TxtInitialize = 1
            ' The upper bound TxtEnd gives slots 0 to TxtEnd; slot 0 is unused.
            ReDim TxtBkColor(TxtEnd)

            Call SetWndTabs(Me)                         'すべてのテキストボックスにメソッドを設定
            For Which = TxtStart To TxtEnd
                AddHandler TextBox(Which).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Which).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Which).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Which).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                ' Each box's own colour is stored so LostFocus can restore it after the focus
                ' highlight.
                TxtBkColor(Which) = TextBox(Which).BackColor
            Next

            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)      'ファンクションボタンの設定

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            ' Focus is set before the row is loaded or cleared. Data_Init focuses the box again
            ' afterwards.
            Me.ActiveControl = TextBox(TxtInitialize)

            If OpenMode = 1 And OpenIndex <> "" Then
                Call Data_Set(OpenIndex)
            Else
                Call Data_Init()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_MasterEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Me.WindowState = FormWindowState.Normal Then
                ' Only the normal window state is saved, so minimised or maximised coordinates
                ' never reach Cfg.
                WndPos = Me.Location
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_MasterEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' RefarenceMoveChk becomes -1 when this key opened a pick dialog, so the modifier flags
        ' are then left cleared instead of being taken from this key.
        Dim RefarenceMoveChk As Integer
        RefarenceMoveChk = 0

        Select Case e.KeyCode
            Case Keys.Escape                            'ESC（入力前に戻す）
                ' Esc puts back the text the box had when it got focus.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            Case Keys.Up                                'カーソル移動
                Call RefarenceCursorMove(1)
                TextBox(St).Focus()
            Case Keys.Down
                ' Shift+Down works because pressing Shift alone already set Key_Shift=1 in the
                ' previous KeyDown. Down then opens the pick dialog instead of moving.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    RefarenceMoveChk = -1
                Else
                    Call RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            Case Keys.Enter
                If Key_Shift = 1 Then
                    Call RefarenceCursorMove(1)
                Else
                    Call RefarenceCursorMove(0)
                End If
                TextBox(St).Focus()
            Case Keys.F2                                '全選択・toggle()
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F3
                Call FunctionMenu(3)
            Case Keys.F4
                Call FunctionMenu(4)
                RefarenceMoveChk = -1
            Case Keys.F5
                Call FunctionMenu(5)
            Case Keys.F6
                Call FunctionMenu(6)
            Case Keys.F7
                Call FunctionMenu(7)
            Case Keys.F9
                ' Ctrl+Shift+F9 recentres the window; plain F9 closes it.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(9)
                End If
        End Select

        ' The flags are recomputed from this key's KeyData. A Shift press carries the Shift bit,
        ' so the next key sees Key_Shift=1.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If RefarenceMoveChk = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        End If
    End Sub

    Private Sub Wnd_MasterEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Esc characters are marked handled, so they do not reach the text box as typed
        ' characters.
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Releasing Shift gives KeyData without the Shift bit, which clears the flag.
    ''' </summary>
    Private Sub Wnd_MasterEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Select Case MoveKey
            Case 0
                ' Direction 0 moves forward (Down, Enter, Tab) and 1 moves back (Up, Shift+Enter,
                ' Shift+Tab), within TxtStart to TxtEnd.
                St = CursorMove(St, 0, TxtStart, TxtEnd)
            Case 1
                St = CursorMove(St, 1, TxtStart, TxtEnd)
        End Select
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            ' Boxes without a pick dialog ignore F4 and Shift+Down. An OK result writes
            ' Cfg.WinStr(2) into the box. That fires TextChanged, which refreshes the name label
            ' and marks the form edited.
            If PickDialog.ContainsKey(Index) Then
                If PickDialog(Index)() = DialogResult.OK Then
                    TextBox(Index).Text = Cfg.WinStr(2)
                End If
            End If
        Catch ex As Exception
        End Try
        ' The flags are cleared so a modifier that was held when the dialog opened does not count
        ' as still down afterwards.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub

#Region "データ処理"
    '-------------------------------------------------------------------------------
    '　機能：新規入力の状態にする
    '-------------------------------------------------------------------------------
    Private Sub Data_Init()
        Dim Which As Integer
        Try
            ' Clearing the boxes fires TextChanged for each one. Data_InitValue then writes the
            ' defaults, and EditFlag is reset last, so neither counts as an edit.
            For Which = TxtStart To TxtEnd
                TextBox(Which).Text = ""
            Next
            Call Data_InitValue()
            SetNew = -1
            IndexCode = ""
            ' The delete button stays off until a stored row is shown.
            Button3.Enabled = False
            EditFlag = 0
            St = TxtInitialize
            TextBox(St).Focus()
        Catch ex As Exception
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：[Index] の行を画面に読み込む
    '-------------------------------------------------------------------------------
    Private Sub Data_Set(ByVal Index As String)
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim Which As Integer
        Try
            cm = Db.CreateCommand
            ' The row is read by [Index]. TABLENAME comes from the subclass's Master_Init.
            cm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Index]=?"
            cm.Parameters.AddWithValue("?", Index)
            dr = cm.ExecuteReader
            ' If no row matches, the boxes and SetNew are left as they were; only EditFlag is
            ' cleared below.
            If dr.Read Then
                For Which = TxtStart To TxtEnd
                    ' Box numbers start at 1, so box N takes column TxtCols(N-1).
                    TextBox(Which).Text = SRtrim(dr.Item(TxtCols(Which - 1)))
                Next
                SetNew = 0
                IndexCode = Index
                Button3.Enabled = True
            End If
            dr.Close()
        Catch ex As Exception
        End Try
        ' This sits outside the Try, so EditFlag is cleared even when the read fails.
        EditFlag = 0
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：登録前の入力チェック
    '　Mode = -1 登録（F7）　Mode = 0 変更があれば登録するか聞く
    '　返値   0：正常（登録した・登録しない）　-1：異常（画面に残る）
    '-------------------------------------------------------------------------------
    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer
        ' IdxBack starts at the current box. Each failing check overwrites it, so focus goes to
        ' the last failing box, while every message is added to Err on its own line.
        Dim Abnm As Integer = 0
        Dim IdxBack As Integer = St
        Dim Err As String = ""
        Dim Result As Integer = 0

        ' With nothing edited, both modes return 0 without saving.
        If EditFlag <> 0 Then
            If Mode = 0 Then
                ' In Mode 0 a reply of 128 drops the changes and lets the caller go on. Any other
                ' reply validates and saves, as F7 does.
                If SX_Msgbox("入力内容が変更されています。登録しますか？", 17, MSGBOXAPPNAME) = 128 Then
                    EditFlag = 0
                    Return 0
                End If
            End If
            If TextBox(1).Text.Length = 0 Then
                Abnm = -1 : Err = Err & "コードが入力されていません" & vbCr : IdxBack = 1
            ElseIf CodeToIndex(TextBox(1).Text) <> "" And CodeToIndex(TextBox(1).Text) <> IndexCode Then
                Abnm = -1 : Err = Err & "このコードは既に使われています" & vbCr : IdxBack = 1
            End If
            If TextBox(2).Text.Length = 0 Then
                Abnm = -1 : Err = Err & Label2.Text & "が入力されていません" & vbCr : IdxBack = 2
            End If
            ' Subclass checks run after the code and name checks and before the default check;
            ' they append to the same Err.
            Call Data_ChkValue(Abnm, Err, IdxBack)
            ' The default box accepts only "" or "1".
            If DefaultBox > 0 AndAlso (TextBox(DefaultBox).Text <> "" And TextBox(DefaultBox).Text <> "1") Then
                Abnm = -1 : Err = Err & "規定値は 1 か空白で入力してください" & vbCr : IdxBack = DefaultBox
            End If
            If Abnm = 0 Then
                ' Data_Save has already shown its own message on failure. The -1 here keeps the
                ' form open with the input intact.
                If Data_Save() <> 0 Then Result = -1
            Else
                Call SX_Msgbox(Err, 8, MSGBOXAPPNAME)
                St = IdxBack
                TextBox(St).Focus()
                Result = -1
            End If
        End If
        Data_SaveChk = Result
    End Function

    '-------------------------------------------------------------------------------
    '　機能：登録（新規・修正）　返値 0:正常 -1:異常
    '-------------------------------------------------------------------------------
    Private Function Data_Save() As Integer
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim tr As OleDbTransaction = Nothing
        ' One timestamp is used for both the edit and add fields.
        Dim NowStr As String = DateTime.Now.ToString(TIMESTR1)
        Dim Which As Integer

        Data_Save = -1
        Try
            If SetNew = -1 Then
                '新しいIndex（最大＋１）
                cm = Db.CreateCommand
                ' The new index is the highest [Index] plus one, so a top value of 12 becomes 13,
                ' formatted with INDEXKETA. An empty table starts at 1. This read happens before
                ' the transaction begins.
                cm.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
                dr = cm.ExecuteReader
                IndexCode = (1).ToString(INDEXKETA)
                If dr.Read Then IndexCode = (Val(SRtrim(dr.Item("Index"))) + 1).ToString(INDEXKETA)
                dr.Close()
            End If

            tr = Db.BeginTransaction
            cm = Db.CreateCommand
            cm.Transaction = tr
            If SetNew = -1 Then
                ' The column list and the "?" list are built from the same arrays, so their counts
                ' match: TxtCols plus IndexCols plus 5. For the unit master that is 2+1+5=8.
                cm.CommandText = "INSERT INTO " & TABLENAME & "([" & String.Join("],[", TxtCols.Concat(IndexCols)) & "],[EDITCL],[EDITDateTime],[Index],[ADDCL],[ADDDateTime]) VALUES (" & String.Join(",", Enumerable.Repeat("?", TxtCols.Length + IndexCols.Length + 5).ToArray()) & ")"
            Else
                ' The UPDATE takes its parameters in the same order as the INSERT up to
                ' EDITDateTime, then [Index] for the WHERE. This lets the parameter code below
                ' serve both statements.
                cm.CommandText = "UPDATE " & TABLENAME & " SET [" & String.Join("]=?,[", TxtCols.Concat(IndexCols)) & "]=?,[EDITCL]=?,[EDITDateTime]=? WHERE [Index]=?"
            End If
            For Which = TxtStart To TxtEnd
                cm.Parameters.AddWithValue("?", TextBox(Which).Text)
            Next
            For Each Col As String In IndexCols
                ' Every index column gets Val of the code, formatted with INDEXKETA. A code that
                ' Val cannot read as a number gives 0.
                cm.Parameters.AddWithValue("?", Val(TextBox(1).Text).ToString(INDEXKETA))
            Next
            cm.Parameters.AddWithValue("?", Cfg.ClientNo)
            cm.Parameters.AddWithValue("?", NowStr)
            cm.Parameters.AddWithValue("?", IndexCode)
            If SetNew = -1 Then
                ' ADDCL and ADDDateTime are bound only for the INSERT, matching its last two
                ' placeholders.
                cm.Parameters.AddWithValue("?", Cfg.ClientNo)
                cm.Parameters.AddWithValue("?", NowStr)
            End If
            cm.ExecuteNonQuery()
            ' 規定値は１件だけ
            If DefaultBox > 0 AndAlso TextBox(DefaultBox).Text = "1" Then
                cm = Db.CreateCommand
                cm.Transaction = tr
                ' Inside the same transaction, [Default] is blanked on every other row, so only
                ' this row keeps "1". This needs a [Default] column whenever DefaultBox is set.
                cm.CommandText = "UPDATE " & TABLENAME & " SET [Default]=? WHERE [Index]<>?"
                cm.Parameters.AddWithValue("?", "")
                cm.Parameters.AddWithValue("?", IndexCode)
                cm.ExecuteNonQuery()
            End If
            tr.Commit()

            ' After the commit the row counts as stored. Cfg.WinStr(2) carries its code back to a
            ' caller that opened this form modally.
            SetNew = 0
            Cfg.WinStr(2) = TextBox(1).Text
            EditFlag = 0
            Data_Save = 0
        Catch ex As Exception
            Try
                ' tr is still Nothing if the failure came before BeginTransaction; the inner Try
                ' absorbs the resulting error.
                tr.Rollback()
            Catch ex2 As Exception
            End Try
            ' A freshly computed index is dropped so the next attempt computes it again.
            If SetNew = -1 Then IndexCode = ""
            Call SX_Msgbox("登録できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '　機能：表示中の行を削除　返値 0:正常 -1:異常
    '-------------------------------------------------------------------------------
    Private Function Data_Delete() As Integer
        Dim cm As OleDbCommand
        Dim tr As OleDbTransaction = Nothing

        Data_Delete = -1
        Try
            tr = Db.BeginTransaction
            cm = Db.CreateCommand
            cm.Transaction = tr
            cm.CommandText = "DELETE FROM " & TABLENAME & " WHERE [Index]=?"
            ' The shown row is deleted by IndexCode. FunctionMenu calls this only when SetNew is
            ' 0.
            cm.Parameters.AddWithValue("?", IndexCode)
            cm.ExecuteNonQuery()
            tr.Commit()
            Data_Delete = 0
        Catch ex As Exception
            Try
                tr.Rollback()
            Catch ex2 As Exception
            End Try
            Call SX_Msgbox("削除できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Function

    ' コードから [Index]（無いときは ""）
    Private Function CodeToIndex(ByVal Code As String) As String
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim RtnCode As String = ""
        Try
            cm = Db.CreateCommand
            ' The code is looked up in [Code], and the [Index] of the first matching row is
            ' returned. A query error returns "", the same as not found.
            cm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            cm.Parameters.AddWithValue("?", Code)
            dr = cm.ExecuteReader
            If dr.Read Then RtnCode = SRtrim(dr.Item("Index"))
            dr.Close()
        Catch ex As Exception
        End Try
        CodeToIndex = RtnCode
    End Function
#End Region

#Region "ファンクション"
    '-------------------------------------------------------------------------------
    '   F3 削除　F4 参照　F5 検索　F6 新規　F7 登録　F9 閉じる
    '-------------------------------------------------------------------------------
    Protected Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 3
                ' Delete applies only to a stored row. A reply of 64 goes ahead, and a successful
                ' delete returns the form to new entry.
                If SetNew = 0 Then
                    If SX_Msgbox("表示中の" & WNDNAME & "を削除します。よろしいですか？", 17, MSGBOXAPPNAME) = 64 Then
                        If Data_Delete() = 0 Then Call Data_Init()
                    End If
                End If
            Case 4
                Call RefarenceInput(St)
                TextBox(St).Focus()
            Case 5
                ' F5, F6 and F9 first run Data_SaveChk(0), which may save or discard changes. A
                ' search that returns OK leaves the chosen [Index] in Cfg.WinStr(1).
                If Data_SaveChk(0) = 0 Then
                    If SearchDialog() = DialogResult.OK Then
                        Call Data_Set(Cfg.WinStr(1))
                    End If
                    St = TxtInitialize
                    TextBox(St).Focus()
                End If
            Case 6
                If Data_SaveChk(0) = 0 Then Call Data_Init()
            Case 7
                If Data_SaveChk(-1) = 0 Then
                    ' When opened with ShowDialog, a successful save closes the form with OK.
                    ' Otherwise it clears the form for the next entry.
                    If Me.Modal Then
                        ' 検索画面の新規追加から：新しいコードは Cfg.WinStr(2)
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    Else
                        Call Data_Init()
                    End If
                End If
            Case 9
                If Data_SaveChk(0) = 0 Then
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call FunctionMenu(6)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(7)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(9)
    End Sub

    ' ▼：参照欄（Button1N の N）
    Private Sub PickButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' For "Button14" the text after "Button1" is "4". Focusing first lets GotFocus set St and
        ' TxtBeforeStr before the dialog opens.
        St = CInt(CType(sender, Button).Name.Substring("Button1".Length))
        TextBox(St).Focus()
        Call RefarenceInput(St)
        TextBox(St).Focus()
    End Sub
#End Region

#Region "テキストボックスのイベント処理"
    Protected Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' Boxes are found by name, so TextBoxN must be the exact name. An unknown number gives
        ' Nothing.
        Return CType(Me.Controls("TextBox" & index.ToString()), System.Windows.Forms.TextBox)
    End Function

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))

        Try
            EditFlag = -1
            ' Only pick rows refresh their name label, but EditFlag is set for every change,
            ' including changes made in code.
            If PickName.ContainsKey(Index) Then Me.Controls("HLbl" & Index).Text = PickName(Index)(TextBox(Index).Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))
        Try
            ' Only the focused box is a tab stop, because LostFocus clears TabStop. Tab itself is
            ' handled in PreviewKeyDown.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            TxtBeforeStr = TextBox(Index).Text
            ' This is the focus highlight colour; LostFocus restores the colour stored in
            ' TxtBkColor.
            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(Index).SelectAll()
            St = Index
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))

        TextBox(Index).BackColor = TxtBkColor(Index)
        TextBox(Index).TabStop = False

        Try
            ' 新規入力中に登録済みのコードを入れたら、その行を開く
            If Index = 1 And SetNew = -1 And TextBox(1).Text <> TxtBeforeStr Then
                If CodeToIndex(TextBox(1).Text) <> "" Then
                    If SX_Msgbox("このコードは登録済みです。表示しますか？", 17, MSGBOXAPPNAME) = 64 Then
                        Call Data_Set(CodeToIndex(TextBox(1).Text))
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        Try
            Select Case e.KeyCode
                ' Tab moves like Enter, and Shift+Tab moves back using the flag from the earlier
                ' Shift KeyDown.
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)
                    Else
                        Call RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
