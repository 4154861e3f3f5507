Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class Wnd_Tks
    Inherits System.Windows.Forms.Form

#Region "フィールド"
    Dim OpenMode As Integer                 '0=新規 1=修正 3=検索画面からの新規
    Dim DataSetIndex As String = ""         '表示する[Index]
    Dim imgPath1 As String = ""
    Dim imgPath2 As String = ""
    Dim imgPath3 As String = ""
    ''' <summary>
    ''' The array bound of 100000 gives elements 0 through 100000, so 100001 history rows fit;
    ''' LV1DataSize holds how many of them are in use.
    ''' </summary>
    Dim LV1Data(100000) As LV1TKSDATATYPE   '履歴リスト用
    Dim LV1DataSize As Integer
    ''' <summary>
    ''' Holds the rank codes and visit statistics of the shown customer; Data_Save writes back only
    ''' Lank1Code and Lank2Code, and it refreshes Resign after a save.
    ''' </summary>
    Dim TksDefData As TKS_DATA_FORMAT       '来店集計・ランク
    Dim ImgMode As Integer                  '1=写真表示
    Dim InvokeCounter2 As Integer
    Dim EditWndOpen As Integer              '予約編集画面の起動フラグ（0=非起動/1=起動中）
    ''' <summary>
    ''' Any TextBox change sets this to -1, and so do the rank buttons; Data_SaveChk returns 0 at
    ''' once when it is 0, so a record with no edits is never validated or written.
    ''' </summary>
    Dim EditFlag As Integer                 '変更フラグ（0=未変更/-1=変更あり）
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    ''' <summary>
    ''' Wnd_Tks_Load copies these into the phone fields 9 to 11 after loading, but only when they
    ''' are not empty.
    ''' </summary>
    Dim SetTel1 As String = ""              'CTIから渡された電話番号
    Dim SetTel2 As String = ""
    Dim SetTel3 As String = ""
    ''' <summary>
    ''' Bounds of the numbered input boxes TextBox1 to TextBox27; initialisation, event wiring and
    ''' cursor movement all loop over this range.
    ''' </summary>
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    ''' <summary>
    ''' PrnLine and PrnMax carry the history row position across PrintPage calls; DaicyoPrint resets
    ''' them before printing, and the last page resets them again.
    ''' </summary>
    Dim PrnLine As Integer                  '印刷済みの履歴の行（頁変え時に使用）
    Dim PrnMax As Integer                   '印刷する履歴の行数
    Dim PrnPageCount As Integer             '頁
#End Region

    ''' <summary>
    ''' Looks the box up by the name "TextBox" plus the number, so index 7 finds TextBox7; a string
    ''' key on Controls searches only the form's direct children, so each numbered box must sit
    ''' directly on the form.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return Me.Controls("TextBox" & index.ToString)
    End Function

    Private Sub Wnd_Tks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Try
            Me.Cursor = Cursors.WaitCursor

            'アイコンの設定
            Me.Icon = ProductMode_SetIcon()

            ' Sets the shared table name and message box title that the SQL text and every
            ' SX_Msgbox call in this class use; they must be set before any data method runs.
            TABLENAME = "[Tks]"
            MSGBOXAPPNAME = APPNAME & "(顧客マスタ)"

            TxtStart = 1
            TxtEnd = 27
            TxtInitialize = 1
            ' Each field's starting back colour is saved before the focus handlers are attached;
            ' the array is sized 100, which covers indexes 1 to 27.
            ReDim TxtBkColor(100)

            ' Wires the change, focus and key handlers to every numbered box, so the loading of
            ' data below already fires TextBox_Change.
            For i = TxtStart To TxtEnd
                TxtBkColor(i) = TextBox(i).BackColor
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            Next

            '名前の読みをフリガナへ
            clsTextBox1Furi = New SYREBEX.IMEComp.Furigana(TextBox(3))

            'ウィンドウサイズ
            If Cfg.TksWndWidth > 0 And Cfg.TksWndHeight > 0 Then
                Me.StartPosition = FormStartPosition.Manual
                Me.Top = Cfg.TksWndTop
                Me.Left = Cfg.TksWndLeft
                Me.Height = Cfg.TksWndHeight
                Me.Width = Cfg.TksWndWidth
            End If
            WindowChkCenter(Me, 1)
            ' Every column except the last takes its saved width when that width is positive; the
            ' last column is then set to width 0, which hides it on screen.
            For i = 0 To ListView1.Columns.Count - 2
                If Cfg.TksWndLV1CLMSize(i) > 0 Then ListView1.Columns(i).Width = Cfg.TksWndLV1CLMSize(i)
            Next
            ListView1.Columns(ListView1.Columns.Count - 1).Width = 0

            SetWndTabs(Me)
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 1)
            Data_Init_Font_Size()

            ImgMode = 1

            ' Only OpenMode 1 loads an existing record, taken from DataSetIndex; new entry and new
            ' entry opened from the search screen both start blank through Data_Init.
            Select Case OpenMode
                Case 1
                    Data_Set(DataSetIndex)
                Case Else
                    Data_Init()
            End Select
            'CTIからの電話番号（既存顧客では修正になる）
            If SetTel1.Length > 0 Then TextBox(9).Text = SetTel1
            If SetTel2.Length > 0 Then TextBox(10).Text = SetTel2
            If SetTel3.Length > 0 Then TextBox(11).Text = SetTel3
            If OpenMode <> 1 Then EditFlag = 0

            ' The resize handler is called directly so the layout is set for the restored window
            ' size before the form is first shown.
            Wnd_Tks_Resize(Me, Nothing)

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            ' St tracks the current field number; focus starts on field TxtInitialize, which is 1.
            St = TxtInitialize
            Me.ActiveControl = TextBox(St)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Gets the field number from the control name; "TextBox12" gives 12. The number is passed to
    ''' Textbox_ChangeSub, and both the form-level and the shared edit flags are then marked.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Tmp As String = DirectCast(sender, System.Windows.Forms.TextBox).Name
        Dim Index As Integer = CInt(Tmp.Substring("TextBox".Length))
        Textbox_ChangeSub(Index)
        EditFlag = -1
        ' CEditFlag is set alongside EditFlag here and cleared alongside it in Data_Init, Data_Set
        ' and Data_Save.
        CEditFlag = -1
    End Sub

    '画面項目の初期化（新規）
    Private Sub Data_Init()
        Dim i As Integer
        Try
            For i = TxtStart To TxtEnd
                TextBox(i).Text = ""
            Next
            Bikou1.Text = ""
            Bikou2.Text = ""
            ' Clearing the fields first fires TextChanged on each box; EditFlag and CEditFlag are
            ' reset at the end, so these default values do not count as edits.
            TextBox(1).Text = GetNewCode()
            TextBox(4).Text = "様"
            TextBox(15).Text = Cfg.TksDefaultSex
            TextBox(22).Text = "1"
            TextBox(23).Text = "1"
            TextBox(24).Text = "1"
            TextBox(27).Text = "1"

            ' A fresh structure clears the visit statistics of any customer shown before; the rank
            ' codes 5 and 10 are the starting ranks of a new customer.
            TksDefData = New TKS_DATA_FORMAT
            TksDefData.Lank1Code = "5"
            TksDefData.Lank2Code = "10"
            DataViewLank()

            ' An empty IndexCode together with SetNew = -1 marks the record as unsaved; TksCodeChk
            ' then treats every existing row with the same code as a clash, and Data_Save takes
            ' the INSERT path.
            IndexCode = ""
            SetNew = -1
            StatusLbl.Text = "新規登録"
            LV1ReView()

            EditFlag = 0
            CEditFlag = 0
        Catch ex As Exception
        End Try
    End Sub

    '[Tks]の1件を画面へ
    Private Sub Data_Set(ByVal Index As String)
        Dim Cmd As OleDbCommand
        Dim Rd As OleDbDataReader
        Dim Flg As Integer = 0
        Try
            Cmd = Db.CreateCommand
            Cmd.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Index]=?"
            ' If(Index, "") turns Nothing into an empty string, because OleDb cannot send Nothing
            ' as a parameter value.
            Cmd.Parameters.AddWithValue("@Index", If(Index, ""))
            Rd = Cmd.ExecuteReader()
            ' Reads only the first matching row. Each column is right-trimmed through SRtrim and
            ' placed in a fixed box number; this mapping must agree with the parameter list in
            ' Data_Save.
            If Rd.Read() = True Then
                TextBox(1).Text = SRtrim(Rd("Code"))
                TextBox(2).Text = SRtrim(Rd("KarteCode"))
                TextBox(3).Text = SRtrim(Rd("Name"))
                TextBox(4).Text = SRtrim(Rd("Keisyo"))
                TextBox(5).Text = SRtrim(Rd("Kana"))
                TextBox(6).Text = SRtrim(Rd("Post"))
                TextBox(7).Text = SRtrim(Rd("Addr1"))
                TextBox(8).Text = SRtrim(Rd("Addr2"))
                TextBox(9).Text = SRtrim(Rd("Tel"))
                TextBox(10).Text = SRtrim(Rd("Fax"))
                TextBox(11).Text = SRtrim(Rd("HandyPhone"))
                TextBox(12).Text = SRtrim(Rd("BDay_Year"))
                TextBox(13).Text = SRtrim(Rd("BDay_Month"))
                TextBox(14).Text = SRtrim(Rd("BDay_Day"))
                TextBox(15).Text = SRtrim(Rd("Sex"))
                TextBox(16).Text = SRtrim(Rd("Class1Code"))
                TextBox(17).Text = SRtrim(Rd("Class2Code"))
                TextBox(18).Text = SRtrim(Rd("Class3Code"))
                TextBox(19).Text = SRtrim(Rd("StaffCode"))
                TextBox(20).Text = SRtrim(Rd("Mail1"))
                TextBox(21).Text = SRtrim(Rd("Mail2"))
                TextBox(22).Text = SRtrim(Rd("DMResign"))
                TextBox(23).Text = SRtrim(Rd("Mail1Resign"))
                TextBox(24).Text = SRtrim(Rd("Mail2Resign"))
                TextBox(25).Text = SRtrim(Rd("MotiveCode"))
                TextBox(26).Text = SRtrim(Rd("MotiveMemo"))
                TextBox(27).Text = SRtrim(Rd("Resign"))

                ' The statistics columns are kept only in TksDefData and are not shown in numbered
                ' boxes; DataViewLank displays them.
                TksDefData = New TKS_DATA_FORMAT
                With TksDefData
                    .Resign = SRtrim(Rd("Resign"))
                    .Lank1Code = SRtrim(Rd("Lank1"))
                    .Lank2Code = SRtrim(Rd("Lank2"))
                    .FirstDate = SRtrim(Rd("FirstDate"))
                    .LastDate = SRtrim(Rd("LastDate"))
                    .TotalRaiten = SRtrim(Rd("TotalRaiten"))
                    .AveDate = SRtrim(Rd("AveDate"))
                    .AveYoubi = SRtrim(Rd("AveYoubi"))
                    .AveTime = SRtrim(Rd("AveTime"))
                    .AveWorkTime = SRtrim(Rd("AveWorkTime"))
                    .AveTanka = SRtrim(Rd("AveTanka"))
                    .TotalKingaku = SRtrim(Rd("TotalKingaku"))
                    .KikanKingaku = SRtrim(Rd("KikanKingaku"))
                    .NextDate = SRtrim(Rd("NextDate"))
                    .NextTime = SRtrim(Rd("NextTime"))
                    .NextWorkTime = SRtrim(Rd("NextWorkTime"))
                End With
                ' IndexCode is the row key; Data_Save's UPDATE, MemoWrite and Data_Delete all use
                ' it.
                IndexCode = SRtrim(Rd("Index"))
                Flg = -1
            End If
            Rd.Close()

            ' When no row matches, the form falls back to a blank new record instead of keeping
            ' stale fields.
            If Flg = 0 Then
                Data_Init()
                Exit Sub
            End If

            '備考（1行1レコード）
            Bikou1.Text = MemoRead("[TksMemo1]", IndexCode)
            Bikou2.Text = MemoRead("[TksMemo2]", IndexCode)

            DataViewLank()
            SetNew = 0
            StatusLbl.Text = ""
            LV1ReView()

            EditFlag = 0
            CEditFlag = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Function MemoRead(ByVal Table As String, ByVal Index As String) As String
        Dim Ret As String = ""
        Try
            Dim Cmd As OleDbCommand = Db.CreateCommand
            ' Memo rows are keyed by the customer Index followed by 8 digits. For Index "00000042"
            ' the range is "0000004200000000" to "0000004299999999", and string order returns the
            ' lines in the order they were written.
            Cmd.CommandText = "SELECT * FROM " & Table & " WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
            Cmd.Parameters.AddWithValue("@IndexFrom", Index & "00000000")
            Cmd.Parameters.AddWithValue("@IndexTo", Index & "99999999")
            Dim Rd As OleDbDataReader = Cmd.ExecuteReader()
            Do While Rd.Read()
                ' A CRLF is placed only between rows, so a single row gives no line break, and no
                ' rows or an error give an empty string.
                If Ret.Length > 0 Then Ret = Ret & vbCrLf
                Ret = Ret & SRtrim(Rd("Str"))
            Loop
            Rd.Close()
        Catch ex As Exception
        End Try
        Return Ret
    End Function

    '履歴リストの再表示
    Private Sub LV1ReView()
        Try
            ' Asks the history worker to stop and pumps messages until it is no longer busy, so
            ' the list is not refilled while the old run is still posting rows; DoEvents also lets
            ' other UI events run during this wait.
            BackgroundWorker2.CancelAsync()
            Do While BackgroundWorker2.IsBusy
                Application.DoEvents()
            Loop
        Catch ex As Exception
        End Try
        ' Resets the counter the worker's UI callbacks rely on before the history list is rebuilt,
        ' and then the image area is redrawn.
        InvokeCounter2 = 0
        LV1View()
        imgRedraw()
    End Sub

    '新しい顧客コード（最大コード＋１）
    Private Function GetNewCode() As String
        Dim Ret As Integer = 1
        Try
            Dim Cmd As OleDbCommand = Db.CreateCommand
            ' CODEINDEX is stored as the code padded to 8 digits, so a text sort in descending
            ' order puts the largest number first. Example: the top row is "00000125", so 126 is
            ' returned. An empty table or an error returns 1.
            Cmd.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [CODEINDEX] DESC"
            Dim Rd As OleDbDataReader = Cmd.ExecuteReader()
            If Rd.Read() = True Then
                ' Val ignores any trailing non-numeric text, and CInt then rounds the result.
                Ret = CInt(Val(SRtrim(Rd("CODEINDEX")))) + 1
            End If
            Rd.Close()
        Catch ex As Exception
        End Try
        Return Ret.ToString
    End Function

    Private Function GetNewIndex() As String
        Dim Ret As String = "00000000"
        Try
            Dim Cmd As OleDbCommand = Db.CreateCommand
            ' Same pattern as GetNewCode for the row key. Top row "00000041" gives "00000042"; an
            ' empty table gives "00000000". Data_Save calls this inside its write transaction,
            ' right before the INSERT.
            Cmd.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
            Dim Rd As OleDbDataReader = Cmd.ExecuteReader()
            If Rd.Read() = True Then
                Ret = (Val(SRtrim(Rd("Index"))) + 1).ToString("00000000")
            End If
            Rd.Close()
        Catch ex As Exception
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' 変更があれば項目を確認して保存する。Mode 0 は保存するか先に尋ねる。
    ''' 0=保存した/変更なし/保存しない -1=入力エラー
    ''' </summary>
    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer
        ' NewSt starts at the current field and is overwritten by each failing check, so the focus
        ' goes to the last failing field in check order. Example: an empty code and an empty name
        ' together send the focus to field 3.
        Dim NewSt As Integer = St
        Dim RetNum As Integer = 0
        Dim ErrMsg As String = ""

        If EditFlag = 0 Then Return 0

        If Mode = 0 Then
            ' When the prompt returns 128, the edits are dropped without being saved: the flag is
            ' cleared and 0 is returned, so the caller goes on with its move or close.
            If SX_Msgbox("データが変更されています。登録しますか？", 5, MSGBOXAPPNAME) = 128 Then
                EditFlag = 0
                Return 0
            End If
        End If

        ' Each failed check adds one line to ErrMsg, so all the problems appear in a single
        ' message box rather than one at a time.
        If TextBox(1).Text.Length = 0 Then
            RetNum = -1
            ErrMsg &= "顧客コードが入力されていません" & Chr(13)
            NewSt = 1
        ElseIf TksCodeChk(TextBox(1).Text) = False Then
            RetNum = -1
            ErrMsg &= "顧客コードが重複しています" & Chr(13)
            NewSt = 1
        End If
        If TextBox(3).Text.Trim.Length = 0 Then
            RetNum = -1
            ErrMsg &= "名前が入力されていません" & Chr(13)
            NewSt = 3
        End If
        ' The birth date is checked only when year, month and day are all filled. A partial date
        ' passes, and Data_Save then stores an empty BDay.
        If TextBox(12).Text.Length > 0 And TextBox(13).Text.Length > 0 And TextBox(14).Text.Length > 0 Then
            If IsDate(TextBox(12).Text & "/" & TextBox(13).Text & "/" & TextBox(14).Text) = False Then
                RetNum = -1
                ErrMsg &= "生年月日が無効です" & Chr(13)
                NewSt = 12
            End If
        End If
        Dim i As Integer
        ' Fields 16 to 18 are the three class codes; i - 15 gives the class number 1 to 3 used in
        ' the message.
        For i = 16 To 18
            If TextBox(i).Text.Length > 0 Then
                If TksClass_ChkEnabled(TextBox(i).Text) = False Then
                    RetNum = -1
                    ErrMsg &= "分類" & (i - 15).ToString & "のコードが無効です" & Chr(13)
                    NewSt = i
                End If
            End If
        Next
        If TextBox(19).Text.Length > 0 Then
            If Staff_ChkEnabled(TextBox(19).Text) = False Then
                RetNum = -1
                ErrMsg &= "主担当コードが無効です" & Chr(13)
                NewSt = 19
            End If
        End If

        ' Data_Save reports its own database errors, so a failed write still returns 0 here.
        If RetNum = 0 Then
            Data_Save()
        Else
            SX_Msgbox(ErrMsg, 8, MSGBOXAPPNAME)
            St = NewSt
            TextBox(St).Focus()
        End If

        Return RetNum
    End Function

    '顧客コードが他の顧客と重ならないか
    Private Function TksCodeChk(ByVal Code As String) As Boolean
        ' Only another row with the same code counts as a clash; the record's own row is skipped
        ' by comparing its Index with IndexCode. If the query throws, the initial True is
        ' returned.
        Dim Ret As Boolean = True
        Try
            Dim Cmd As OleDbCommand = Db.CreateCommand
            Cmd.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            Cmd.Parameters.AddWithValue("@Code", Code)
            Dim Rd As OleDbDataReader = Cmd.ExecuteReader()
            Do While Rd.Read()
                If SRtrim(Rd("Index")) <> IndexCode Then Ret = False
            Loop
            Rd.Close()
        Catch ex As Exception
        End Try
        Return Ret
    End Function

    '保存
    Private Sub Data_Save()
        Dim Cmd As OleDbCommand
        Dim Tran As OleDbTransaction = Nothing
        Dim Code As String = TextBox(1).Text
        Dim BDay As String = ""
        ' One timestamp is used for the edit time and, on insert, for the add time as well, so
        ' both are identical for a new row.
        Dim NowStr As String = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")

        ' BDay stays empty unless the three parts form a valid date. Example: "1980", "5", "3" is
        ' stored as "1980/05/03".
        If IsDate(TextBox(12).Text & "/" & TextBox(13).Text & "/" & TextBox(14).Text) = True Then
            BDay = CDate(TextBox(12).Text & "/" & TextBox(13).Text & "/" & TextBox(14).Text).ToString("yyyy/MM/dd")
        End If

        Try
            ' MDBWriteWait and MDBWriteWaitEnd enclose the write; both the success path and the
            ' error path call MDBWriteWaitEnd.
            MDBWriteWait()
            Tran = Db.BeginTransaction()
            Cmd = Db.CreateCommand
            Cmd.Transaction = Tran
            If SetNew = -1 Then '新規登録
                ' The new key is taken just before the INSERT and stays in IndexCode, so MemoWrite
                ' below and any later save use it; the next save then takes the UPDATE path.
                IndexCode = GetNewIndex()
                ' There are 41 field placeholders, then Index. PointMode and TaxMode get '1' and
                ' Point gets ''. The statistics columns from FirstDate onward are inserted as
                ' empty strings. The last two placeholders are ADDCL and ADDDateTime, for 44
                ' parameters in all.
                Cmd.CommandText = "INSERT INTO " & TABLENAME & "(" & _
                    "[Code],[KarteCode],[SectionCode],[Resign],[Name],[Kana],[Keisyo],[Post],[Addr1],[Addr2]," & _
                    "[Tel],[Tel_NumOnly],[Tel_Last4],[Fax],[Fax_NumOnly],[Fax_Last4],[HandyPhone],[HandyPhone_NumOnly],[HandyPhone_Last4]," & _
                    "[BDay_Year],[BDay_Month],[BDay_Day],[BDay],[Sex],[Mail1],[Mail1Resign],[Mail2],[Mail2Resign],[StaffCode]," & _
                    "[Lank1],[Lank2],[DMResign],[MotiveCode],[MotiveMemo],[Class1Code],[Class2Code],[Class3Code]," & _
                    "[CODEINDEX],[VIEWINDEX],[EDITCL],[EDITDateTime]," & _
                    "[Index],[PointMode],[Point],[TaxMode]," & _
                    "[FirstDate],[LastDate],[TotalRaiten],[KikanRaiten],[AveDate],[AveYoubi],[AveTime],[AveWorkTime],[AveTanka],[TotalKingaku],[KikanKingaku],[NextDate],[NextTime],[NextWorkTime]," & _
                    "[ADDCL],[ADDDateTime])" & _
                    " VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?," & _
                    "?,'1','','1','','','','','','','','','','','','','','',?,?)"
            Else                '上書き保存
                ' The UPDATE sets the same 41 columns in the same order, and its WHERE placeholder
                ' is the 42nd; the statistics and point columns are not changed.
                Cmd.CommandText = "UPDATE " & TABLENAME & " SET " & _
                    "[Code]=?,[KarteCode]=?,[SectionCode]=?,[Resign]=?,[Name]=?,[Kana]=?,[Keisyo]=?,[Post]=?,[Addr1]=?,[Addr2]=?," & _
                    "[Tel]=?,[Tel_NumOnly]=?,[Tel_Last4]=?,[Fax]=?,[Fax_NumOnly]=?,[Fax_Last4]=?,[HandyPhone]=?,[HandyPhone_NumOnly]=?,[HandyPhone_Last4]=?," & _
                    "[BDay_Year]=?,[BDay_Month]=?,[BDay_Day]=?,[BDay]=?,[Sex]=?,[Mail1]=?,[Mail1Resign]=?,[Mail2]=?,[Mail2Resign]=?,[StaffCode]=?," & _
                    "[Lank1]=?,[Lank2]=?,[DMResign]=?,[MotiveCode]=?,[MotiveMemo]=?,[Class1Code]=?,[Class2Code]=?,[Class3Code]=?," & _
                    "[CODEINDEX]=?,[VIEWINDEX]=?,[EDITCL]=?,[EDITDateTime]=?" & _
                    " WHERE [Index]=?"
            End If
            ' 「?」は位置で結び付くので、並びはSQLの順と同じにすること
            With Cmd.Parameters
                ' @Index is added right after @EDITDateTime, so one parameter list fits both
                ' statements: it is the 42nd value, the Index column on INSERT and the WHERE key
                ' on UPDATE.
                .AddWithValue("@Code", Code)
                .AddWithValue("@KarteCode", TextBox(2).Text)
                ' The section code is taken from the chosen staff member; If(..., "") turns a
                ' Nothing result into an empty string, so a parameter value is always set.
                .AddWithValue("@SectionCode", If(Staff_GetSection(TextBox(19).Text), ""))
                .AddWithValue("@Resign", TextBox(27).Text)
                .AddWithValue("@Name", TextBox(3).Text)
                .AddWithValue("@Kana", TextBox(5).Text)
                .AddWithValue("@Keisyo", TextBox(4).Text)
                .AddWithValue("@Post", TextBox(6).Text)
                .AddWithValue("@Addr1", TextBox(7).Text)
                .AddWithValue("@Addr2", TextBox(8).Text)
                .AddWithValue("@Tel", TextBox(9).Text)
                ' Each phone number is stored three ways: as typed, as Tks_GetTelNum returns it,
                ' and as Tks_GetTelNumLast4 returns it.
                .AddWithValue("@Tel_NumOnly", If(Tks_GetTelNum(TextBox(9).Text), ""))
                .AddWithValue("@Tel_Last4", If(Tks_GetTelNumLast4(TextBox(9).Text), ""))
                .AddWithValue("@Fax", TextBox(10).Text)
                .AddWithValue("@Fax_NumOnly", If(Tks_GetTelNum(TextBox(10).Text), ""))
                .AddWithValue("@Fax_Last4", If(Tks_GetTelNumLast4(TextBox(10).Text), ""))
                .AddWithValue("@HandyPhone", TextBox(11).Text)
                .AddWithValue("@HandyPhone_NumOnly", If(Tks_GetTelNum(TextBox(11).Text), ""))
                .AddWithValue("@HandyPhone_Last4", If(Tks_GetTelNumLast4(TextBox(11).Text), ""))
                .AddWithValue("@BDay_Year", TextBox(12).Text)
                .AddWithValue("@BDay_Month", TextBox(13).Text)
                .AddWithValue("@BDay_Day", TextBox(14).Text)
                .AddWithValue("@BDay", BDay)
                .AddWithValue("@Sex", TextBox(15).Text)
                .AddWithValue("@Mail1", TextBox(20).Text)
                .AddWithValue("@Mail1Resign", TextBox(23).Text)
                .AddWithValue("@Mail2", TextBox(21).Text)
                .AddWithValue("@Mail2Resign", TextBox(24).Text)
                .AddWithValue("@StaffCode", TextBox(19).Text)
                .AddWithValue("@Lank1", If(TksDefData.Lank1Code, ""))
                .AddWithValue("@Lank2", If(TksDefData.Lank2Code, ""))
                .AddWithValue("@DMResign", TextBox(22).Text)
                .AddWithValue("@MotiveCode", TextBox(25).Text)
                .AddWithValue("@MotiveMemo", TextBox(26).Text)
                .AddWithValue("@Class1Code", TextBox(16).Text)
                .AddWithValue("@Class2Code", TextBox(17).Text)
                .AddWithValue("@Class3Code", TextBox(18).Text)
                ' CODEINDEX and VIEWINDEX hold the code padded to 8 digits, for example "125"
                ' becomes "00000125", which keeps GetNewCode's text sort numeric; a non-numeric
                ' code is stored as "00000000".
                .AddWithValue("@CODEINDEX", Val(Code).ToString("00000000"))
                .AddWithValue("@VIEWINDEX", Val(Code).ToString("00000000"))
                .AddWithValue("@EDITCL", Cfg.ClientNo)
                .AddWithValue("@EDITDateTime", NowStr)
                .AddWithValue("@Index", IndexCode)
                ' These two extra values exist only for INSERT; adding them for UPDATE would leave
                ' unused parameters after the WHERE key.
                If SetNew = -1 Then
                    .AddWithValue("@ADDCL", Cfg.ClientNo)
                    .AddWithValue("@ADDDateTime", NowStr)
                End If
            End With
            Cmd.ExecuteNonQuery()

            '備考は書き直す
            MemoWrite(Tran, "[TksMemo1]", Bikou1.Text, Code)
            MemoWrite(Tran, "[TksMemo2]", Bikou2.Text, Code)

            Tran.Commit()
            MDBWriteWaitEnd()
            'この番号の着信履歴をこの顧客へ
            CTI_TksDataSet(Code, TextBox(9).Text, TextBox(10).Text, TextBox(11).Text)

            SetNew = 0
            EditFlag = 0
            CEditFlag = 0
            StatusLbl.Text = ""
            ' Keeps the in-memory resign value equal to what was just saved.
            TksDefData.Resign = TextBox(27).Text
        Catch ex As Exception
            ' Rollback sits in its own Try, so a failure there does not hide the original error,
            ' which is shown to the user.
            Try
                Tran.Rollback()
            Catch ex2 As Exception
            End Try
            MDBWriteWaitEnd()
            SX_Msgbox("登録できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Sub

    ' 備考は1行（100文字まで）を1レコードにして [Index]＋8桁 で保存する
    Private Sub MemoWrite(ByVal Tran As OleDbTransaction, ByVal Table As String, ByVal Str As String, ByVal Code As String)
        Dim Cmd As OleDbCommand = Db.CreateCommand
        Cmd.Transaction = Tran
        ' The delete range uses IndexCode, not Code, so IndexCode must be set before this is
        ' called; an empty Str stops after the delete, which is how Data_Delete clears the memos.
        Cmd.CommandText = "DELETE FROM " & Table & " WHERE [Index]>=? AND [Index]<=?"
        Cmd.Parameters.AddWithValue("@IndexFrom", IndexCode & "00000000")
        Cmd.Parameters.AddWithValue("@IndexTo", IndexCode & "99999999")
        Cmd.ExecuteNonQuery()
        If Str.Length = 0 Then Exit Sub

        Dim No As Integer = 0
        ' CRLF is first reduced to LF so that a single split handles both line endings.
        For Each L As String In Str.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            ' The insert runs at least once for each line, so a blank line is stored as an empty
            ' record and keeps its place. No keeps counting across all lines. Example: lines of
            ' 250 and 10 characters give 5 records, numbered 00000000 to 00000004.
            Do
                Cmd = Db.CreateCommand
                Cmd.Transaction = Tran
                Cmd.CommandText = "INSERT INTO " & Table & "([Index],[TksCode],[Str]) VALUES (?,?,?)"
                Cmd.Parameters.AddWithValue("@Index", IndexCode & No.ToString("00000000"))
                Cmd.Parameters.AddWithValue("@TksCode", Code)
                Cmd.Parameters.AddWithValue("@Str", Strings.Left(L, 100))
                Cmd.ExecuteNonQuery()
                No += 1
                ' The text past 100 characters is kept for the next pass, so a 250-character line
                ' becomes 100, 100 and 50.
                L = If(L.Length > 100, L.Substring(100), "")
            Loop While L.Length > 0
        Next
    End Sub

    '削除
    Private Sub Data_Delete()
        ' An unsaved new record has no row to delete. Any prompt result other than 64 cancels.
        If SetNew = -1 Then Exit Sub
        If SX_Msgbox("この顧客を削除しますか？" & vbCr & TextBox(1).Text & " " & TextBox(3).Text, 5, MSGBOXAPPNAME) <> 64 Then Exit Sub
        Dim Tran As OleDbTransaction = Nothing
        Try
            MDBWriteWait()
            Tran = Db.BeginTransaction()
            Dim Cmd As OleDbCommand = Db.CreateCommand
            Cmd.Transaction = Tran
            Cmd.CommandText = "DELETE FROM " & TABLENAME & " WHERE [Index]=?"
            Cmd.Parameters.AddWithValue("@Index", IndexCode)
            Cmd.ExecuteNonQuery()
            ' Passing an empty text makes MemoWrite only delete the memo rows under IndexCode; the
            ' code argument is not used in that case.
            MemoWrite(Tran, "[TksMemo1]", "", "")
            MemoWrite(Tran, "[TksMemo2]", "", "")
            Tran.Commit()
            MDBWriteWaitEnd()
        Catch ex As Exception
            Try
                Tran.Rollback()
            Catch ex2 As Exception
            End Try
            MDBWriteWaitEnd()
            SX_Msgbox("削除できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
            Exit Sub
        End Try
        ' After a delete, EditFlag is cleared so that the move to the next record does not ask to
        ' save the deleted one.
        EditFlag = 0
        RecMoveNext()
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1  '出力
                Dim Wnd As New Wnd_TksOutputSel
                ' Output needs a saved record: pending edits must save cleanly, and a record that
                ' was never saved stops here.
                If Data_SaveChk(0) <> 0 Then Exit Sub
                If SetNew = -1 Then Exit Sub
                ' The choice slot is cleared before the dialog, so a cancelled or blank choice
                ' cannot repeat an earlier selection; the chosen number is read back from
                ' Cfg.WinStr(4).
                Cfg.WinStr(4) = ""
                If Wnd.ShowDialog(Me, Me.Top, Me.Left, Me.Height) = Windows.Forms.DialogResult.OK Then
                    Select Case Val(Cfg.WinStr(4))
                        Case 1  '顧客台帳（カルテ）
                            DaicyoPrint()
                        Case 2  'メイン画面の F4 と同じ
                            Dim Cond As New Wnd_TksDMList
                            If Cond.ShowDialog(Me, 0) = Windows.Forms.DialogResult.OK Then
                                Dim List As New Wnd_TksDMList_List
                                List.Show(0)
                            End If
                        Case 3
                            Dim Seal As New Wnd_OutputPrnSeal
                            Seal.ShowDialog(Me, IndexCode)
                        Case 4
                            HagakiPrint()
                        Case 5
                            KartePrint()
                        Case 6  'この顧客のバーコード
                            Dim Bar As New Wnd_OutputPrnSetting_Bar1
                            Bar.ShowDialog(Me, TextBox(1).Text)
                        Case 7  'メイン画面の F3 → 保有ポイント一覧表と同じ
                            Dim Cond As New Wnd_TksPointList
                            If Cond.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                Dim List As New Wnd_TksPointList_List
                                List.Show()
                            End If
                    End Select
                End If
            Case 3  '削除
                Data_Delete()
            Case 5  '検索
                If Data_SaveChk(0) <> 0 Then Exit Sub
                Dim Wnd As New Wnd_TksSearch
                If Wnd.ShowDialog(Me, 0, "", "") = Windows.Forms.DialogResult.OK Then
                    ' The search dialog returns the Index of the chosen record in Cfg.WinStr(1).
                    Data_Set(Cfg.WinStr(1))
                End If
            Case 6  '新規
                If Data_SaveChk(0) <> 0 Then Exit Sub
                Data_Init()
            Case 7  '登録
                ' A new record with no edits is forced to count as changed, so that Data_SaveChk
                ' validates and saves it rather than returning early; mode 1 skips the
                ' confirmation prompt.
                If EditFlag = 0 And SetNew = -1 Then EditFlag = -1
                If Data_SaveChk(1) = 0 Then
                    '検索画面からの新規は登録したコードを返して閉じる
                    If OpenMode = 3 And SetNew = 0 Then
                        Cfg.WinStr(2) = TextBox(1).Text
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                        Exit Sub
                    End If
                    LV1ReView()
                End If
            Case 9  '終了
                If Data_SaveChk(0) <> 0 Then Exit Sub
                ' On close, a record opened from search returns OK only if it was saved; otherwise
                ' the dialog result stays as it was.
                If OpenMode = 3 And SetNew = 0 Then
                    Cfg.WinStr(2) = TextBox(1).Text
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
                Me.Close()
                Exit Sub
            ' Keys 10 to 13 move to the first, previous, next and last record, each only after
            ' pending edits have been handled.
            Case 10
                If Data_SaveChk(0) <> 0 Then Exit Sub
                RecMoveTop()
            Case 11
                If Data_SaveChk(0) <> 0 Then Exit Sub
                RecMovePrevious()
            Case 12
                If Data_SaveChk(0) <> 0 Then Exit Sub
                RecMoveNext()
            Case 13
                If Data_SaveChk(0) <> 0 Then Exit Sub
                RecMoveBottom()
        End Select
        ' Focus is returned to the current field; the Try keeps a failed focus from raising an
        ' error.
        Try
            TextBox(St).Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim Index As Integer

        '入力値の確定
        Select Case St
            Case 16, 17, 18
                If Cfg.TksClassSearchCodeMode = 0 Then
                    TextBox(St).Text = TksClass_Search(Me, TextBox(St).Text)
                End If
            Case 19
                If Cfg.StaffSearchCodeMode = 0 Then
                    TextBox(St).Text = Staff_Search(Me, TextBox(St).Text)
                End If
            Case 25
                If Cfg.TksMotiveSearchCodeMode = 0 Then
                    TextBox(St).Text = TksMotive_Search(Me, TextBox(St).Text)
                End If
        End Select

        Index = St
        ' A MoveKey of 0 or 1 is passed to CursorMove, which stays within the range TxtStart to
        ' TxtEnd; any other value keeps St where it is.
        Select Case MoveKey
            Case 0
                Index = CursorMove(Index, 0, TxtStart, TxtEnd)
            Case 1
                Index = CursorMove(Index, 1, TxtStart, TxtEnd)
        End Select
        St = Index
    End Sub

    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                ' The karte number comes from two dialogs in sequence; the second opens only if
                ' the first returns OK, and the value comes back in Cfg.WinStr(2).
                Case 2
                    Dim Wnd As New Wnd_TksKarteAkiban
                    If Wnd.ShowDialog(Me, Me.Left + 120, Me.Top + 60) = Windows.Forms.DialogResult.OK Then
                        Dim Sel As New Wnd_TksKarteAkiban_Select
                        If Sel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            TextBox(Index).Text = Cfg.WinStr(2)
                        End If
                    End If
                Case 16, 17, 18
                    Dim Wnd As New Wnd_TksClassSearch
                    If Wnd.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                Case 19
                    Dim Wnd As New Wnd_StaffSearch
                    If Wnd.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
                Case 20, 21
                    '個別のメール送信（20=PCﾒｰﾙ 21=携帯ﾒｰﾙ）
                    If TextBox(Index).Text.Contains("@") = False Then Exit Sub
                    If Data_SaveChk(0) <> 0 Then Exit Sub
                    If SetNew = -1 Then Exit Sub
                    Dim Send As New Wnd_TksSendMail
                    Send.Show(Me.Left + 20, Me.Top + 20, 1, New String() {TextBox(1).Text}, 1, TextBox(Index).Text, Index - 19)
                Case 25
                    Dim Wnd As New Wnd_TksMOtiveSearch
                    If Wnd.ShowDialog(Me, 1, "") = Windows.Forms.DialogResult.OK Then
                        TextBox(Index).Text = Cfg.WinStr(2)
                    End If
            End Select
            ' The field text is selected after any lookup; errors in the lookup dialogs are
            ' ignored.
            TextBox(Index).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

#Region "ボタン・ラベル"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        RefarenceInput(St)
        ' For the mail fields focus is not taken back, so the send window opened by RefarenceInput
        ' stays in front.
        If St <> 20 And St <> 21 Then TextBox(St).Focus()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        FunctionMenu(5)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(7)
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        FunctionMenu(8)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(9)
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        FunctionMenu(10)
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        FunctionMenu(11)
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        FunctionMenu(12)
    End Sub
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        FunctionMenu(13)
    End Sub

    '来店動機の参照
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ' St is set and the field focused before RefarenceInput, because RefarenceInput writes its
        ' result into the field given by St.
        St = 25
        TextBox(St).Focus()
        RefarenceInput(St)
        TextBox(St).Focus()
    End Sub

    '来店ランクの選択
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Dim Wnd As New Wnd_TksLankRaitenSearch
        ' The current rank is passed in, and the chosen code comes back in Cfg.WinStr(2). EditFlag
        ' is set directly because no TextBox changes.
        If Wnd.ShowDialog(Me, Me.Left + 420, Me.Top + 160, TksDefData.Lank1Code) = Windows.Forms.DialogResult.OK Then
            TksDefData.Lank1Code = Cfg.WinStr(2)
            DataViewLank()
            EditFlag = -1
        End If
        TextBox(St).Focus()
    End Sub

    '金額ランクの選択
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        Dim Wnd As New Wnd_TksLankKingakuSearch
        If Wnd.ShowDialog(Me, Me.Left + 420, Me.Top + 150, TksDefData.Lank2Code) = Windows.Forms.DialogResult.OK Then
            TksDefData.Lank2Code = Cfg.WinStr(2)
            DataViewLank()
            EditFlag = -1
        End If
        TextBox(St).Focus()
    End Sub

    'カルテNoの空番
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        ' Same pattern as Button24, for the karte number field 2.
        St = 2
        TextBox(St).Focus()
        RefarenceInput(St)
        TextBox(St).Focus()
    End Sub

    'ハガキ宛名印刷
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        HagakiPrint()
        TextBox(St).Focus()
    End Sub

    'カルテ頭書き印刷
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        KartePrint()
        TextBox(St).Focus()
    End Sub

    '電話発信
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        DialSend(TextBox(9).Text)
    End Sub
    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        DialSend(TextBox(10).Text)
    End Sub
    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        DialSend(TextBox(11).Text)
    End Sub

    Private Sub DialSend(ByVal Tel As String)
        ' Nothing is sent unless CTI_ChkProcess passes and GetNumStr2 returns a non-empty string.
        ' The SM5CTI client mode gets a DAL command written to SM5CTI.TXT in the startup folder;
        ' every other mode gets the number through PutMMF.
        If CTI_ChkProcess() = False Then Exit Sub
        If GetNumStr2(Tel).Length > 0 Then
            If Cfg.ClientProductMode = ClientName.ClientNameSM5CTI Then
                CTI_SendMessage("DAL:""" & GetNumStr2(Tel) & """", Application.StartupPath & "\SM5CTI.TXT")
            Else
                PutMMF("HM5CTIDIAL", GetNumStr2(Tel))
            End If
        End If
    End Sub

    '区分ラベル（1/2 をテキストへ）
    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        ' Each label writes its fixed value into a choice field; the Text change fires
        ' TextBox_Change, so a click counts as an edit. Labels 16 and 17 set field 15, 12 and 11
        ' set 22, 21 and 20 set 23, 38 and 29 set 24.
        St = 15 : TextBox(St).Text = "1" : TextBox(St).Focus()
    End Sub
    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        St = 15 : TextBox(St).Text = "2" : TextBox(St).Focus()
    End Sub
    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        St = 22 : TextBox(St).Text = "1" : TextBox(St).Focus()
    End Sub
    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        St = 22 : TextBox(St).Text = "2" : TextBox(St).Focus()
    End Sub
    Private Sub Label21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label21.Click
        St = 23 : TextBox(St).Text = "1" : TextBox(St).Focus()
    End Sub
    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click
        St = 23 : TextBox(St).Text = "2" : TextBox(St).Focus()
    End Sub
    Private Sub Label38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label38.Click
        St = 24 : TextBox(St).Text = "1" : TextBox(St).Focus()
    End Sub
    Private Sub Label29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label29.Click
        St = 24 : TextBox(St).Text = "2" : TextBox(St).Focus()
    End Sub
#End Region

#Region "印刷"
    Private Sub HagakiPrint()
        ' If printing is not set up, the settings dialog is opened and the flag checked again;
        ' printing goes ahead only when the dialog has set it.
        If Cfg.PrnHagakiSetting = 0 Then
            SX_Msgbox("ハガキ印刷の設定を行って下さい", 4, MSGBOXAPPNAME)
            Dim wind As New Wnd_OutputPrnSetting_Hagaki
            wind.ShowDialog()
        End If
        If Cfg.PrnHagakiSetting = 0 Then Exit Sub
        If SX_Msgbox("ハガキ宛名印刷を行います。" & vbCr & "プリンタに用紙をセットしてください", 5, MSGBOXAPPNAME) <> 64 Then Exit Sub
        Try
            Dim pd As PrintDocument = PrintDocument2
            ' The printer and paper come from the postcard settings. Paper is matched by name, so
            ' when no name matches, the printer's default size stays; when several match, the last
            ' one is used.
            pd.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnHagaki)
            Dim CMPSZ As String = PrnGetEnabledHagakiSize(Cfg.PrnHagaki, Cfg.PrnHagakiSize)
            For Each PDSZ As PaperSize In pd.PrinterSettings.PaperSizes
                If PDSZ.PaperName = CMPSZ Then pd.DefaultPageSettings.PaperSize = PDSZ
            Next
            ' Landscape is used for every port value except 1. Margins on DefaultPageSettings are
            ' in hundredths of an inch.
            pd.DefaultPageSettings.Landscape = (Val(Cfg.PrnHagakiPort) <> 1)
            pd.DefaultPageSettings.Margins.Top = Cfg.PrnHagakiTopM
            pd.DefaultPageSettings.Margins.Left = Cfg.PrnHagakiLeftM
            pd.PrinterSettings.Copies = 1
            pd.Print()
        Catch ex As Exception
            SX_Msgbox("印刷できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Sub

    Private Sub KartePrint()
        ' Same flow as HagakiPrint, using the karte heading settings and PrintDocument3.
        If Cfg.PrnKarteSetting = 0 Then
            SX_Msgbox("カルテ頭書き印刷の設定を行って下さい", 4, MSGBOXAPPNAME)
            Dim wind As New Wnd_OutputPrnSetting_Karte
            wind.ShowDialog()
        End If
        If Cfg.PrnKarteSetting = 0 Then Exit Sub
        If SX_Msgbox("カルテ頭書き印刷を行います。" & vbCr & "プリンタに用紙をセットしてください", 5, MSGBOXAPPNAME) <> 64 Then Exit Sub
        Try
            Dim pd As PrintDocument = PrintDocument3
            pd.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnKarte)
            Dim CMPSZ As String = PrnGetEnabledKarteSize(Cfg.PrnKarte, Cfg.PrnKarteSize)
            For Each PDSZ As PaperSize In pd.PrinterSettings.PaperSizes
                If PDSZ.PaperName = CMPSZ Then pd.DefaultPageSettings.PaperSize = PDSZ
            Next
            pd.DefaultPageSettings.Landscape = (Val(Cfg.PrnKartePort) <> 1)
            pd.DefaultPageSettings.Margins.Top = Cfg.PrnKarteTopM
            pd.DefaultPageSettings.Margins.Left = Cfg.PrnKarteLeftM
            pd.PrinterSettings.Copies = 1
            pd.Print()
        Catch ex As Exception
            SX_Msgbox("印刷できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Sub

    '顧客台帳（カルテ）の印刷（公用印刷のプリンタ、A4タテ）
    Private Sub DaicyoPrint()
        Try
            Dim pd As PrintDocument = PrintDocument1
            pd.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)
            ' A4 is picked by paper kind instead of by name, and the page is always portrait.
            For Each PDSZ As PaperSize In pd.PrinterSettings.PaperSizes
                If PDSZ.Kind = PaperKind.A4 Then pd.DefaultPageSettings.PaperSize = PDSZ
            Next
            pd.DefaultPageSettings.Landscape = False
            pd.DefaultPageSettings.Margins.Top = Cfg.PrnPublicTopM
            pd.DefaultPageSettings.Margins.Left = Cfg.PrnPublicLeftM
            pd.PrinterSettings.Copies = 1
            ' Resets the state PrintDocument1_PrintPage pages through; PrnMax takes the history
            ' rows as shown in ListView1 at this moment.
            PrnLine = 0
            PrnMax = ListView1.Items.Count
            PrnPageCount = 0
            pd.Print()
        Catch ex As Exception
            SX_Msgbox("印刷できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Sub

    ''' <summary>
    ''' 顧客台帳：１頁目に画面の顧客の項目、続けて履歴リスト（画面の表示のまま）を頁に分けて
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Dim pn As New Pen(Color.Black, 0.2)
        Dim f As New Font(Cfg.PrnGothicFontName, PrnGetValueFontStr(Cfg.PrnPublicFontSize, 12))
        Dim br As Brush = Brushes.Black
        Dim LineBrush As Brush = Brushes.Gainsboro
        ' Column X runs from Clm(X) to Clm(X+1), and its text width is Clm(X+1) - Clm(X) - 1.
        ' Example: column 0 gets 6 - 1 - 1 = 4, and column 3 gets 28 - 13 - 1 = 14. The ten values
        ' give the nine columns plus the right edge.
        Dim Clm() As Integer = {1, 6, 13, 28, 37, 46, 67, 72, 81, 89}  '履歴の縦罫線（列 0～8 の左端と右端）
        Dim N As Integer
        Dim X As Integer
        Dim Str As String

        ' Millimetres are set as the page unit for every page, since the Graphics object is given
        ' anew on each PrintPage call.
        g.PageUnit = GraphicsUnit.Millimeter
        ' The page count goes up on each call, and the customer block below prints only while it
        ' equals 1.
        PrnPageCount = PrnPageCount + 1

        '見出し
        Prn2g(2, 0, "顧客台帳  " & TextBox(1).Text & "  " & TextBox(3).Text, e, g, f, br)
        Prn2g(72, 0, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), e, g, f, br)
        Prn2g(80, 1, "Page = " & PrnPageCount, e, g, f, br)
        N = 2

        '顧客の項目（１頁目のみ）
        If PrnPageCount = 1 Then
            Prn2g(2, N, "顧客コード", e, g, f, br) : Prn2g(13, N, TextBox(1).Text, e, g, f, br)
            Prn2g(46, N, "カルテNo", e, g, f, br) : Prn2g(57, N, TextBox(2).Text, e, g, f, br)
            N = N + 1
            Prn2g(2, N, "名前", e, g, f, br) : Prn2g(13, N, PrnLeftStr(TextBox(3).Text & " " & TextBox(4).Text, 32), e, g, f, br)
            Prn2g(46, N, "フリガナ", e, g, f, br) : Prn2g(57, N, PrnLeftStr(TextBox(5).Text, 32), e, g, f, br)
            N = N + 1
            Prn2g(2, N, "郵便番号", e, g, f, br) : Prn2g(13, N, TextBox(6).Text, e, g, f, br)
            Prn2g(46, N, "生年月日", e, g, f, br)
            If (TextBox(12).Text & TextBox(13).Text & TextBox(14).Text).Length > 0 Then
                Prn2g(57, N, TextBox(12).Text & "/" & TextBox(13).Text & "/" & TextBox(14).Text & " " & Label35.Text, e, g, f, br)
            End If
            N = N + 1
            Prn2g(2, N, "住所１", e, g, f, br) : Prn2g(13, N, PrnLeftStr(TextBox(7).Text, 76), e, g, f, br)
            N = N + 1
            Prn2g(2, N, "住所２", e, g, f, br) : Prn2g(13, N, PrnLeftStr(TextBox(8).Text, 76), e, g, f, br)
            N = N + 1
            Prn2g(2, N, "電話", e, g, f, br) : Prn2g(13, N, TextBox(9).Text, e, g, f, br)
            Prn2g(46, N, "FAX", e, g, f, br) : Prn2g(57, N, TextBox(10).Text, e, g, f, br)
            N = N + 1
            Prn2g(2, N, "携帯電話", e, g, f, br) : Prn2g(13, N, TextBox(11).Text, e, g, f, br)
            Prn2g(46, N, "主担当", e, g, f, br) : Prn2g(57, N, PrnLeftStr(TextBox(19).Text & " " & RefTxt4.Text, 32), e, g, f, br)
            N = N + 1
            Prn2g(2, N, "PCﾒｰﾙ", e, g, f, br) : Prn2g(13, N, PrnLeftStr(TextBox(20).Text, 76), e, g, f, br)
            N = N + 1
            Prn2g(2, N, "携帯ﾒｰﾙ", e, g, f, br) : Prn2g(13, N, PrnLeftStr(TextBox(21).Text, 76), e, g, f, br)
            N = N + 1
            Prn2g(2, N, "分類１", e, g, f, br) : Prn2g(13, N, PrnLeftStr(TextBox(16).Text & " " & RefTxt1.Text, 32), e, g, f, br)
            Prn2g(46, N, "来店ランク", e, g, f, br) : Prn2g(57, N, PrnLeftStr(LankTxt1.Text, 32), e, g, f, br)
            N = N + 1
            Prn2g(2, N, "分類２", e, g, f, br) : Prn2g(13, N, PrnLeftStr(TextBox(17).Text & " " & RefTxt2.Text, 32), e, g, f, br)
            Prn2g(46, N, "金額ランク", e, g, f, br) : Prn2g(57, N, PrnLeftStr(LankTxt2.Text, 32), e, g, f, br)
            N = N + 1
            Prn2g(2, N, "分類３", e, g, f, br) : Prn2g(13, N, PrnLeftStr(TextBox(18).Text & " " & RefTxt3.Text, 32), e, g, f, br)
            N = N + 1
            N = DaicyoPrintMemo("備考", Bikou1, N, e, g, f, br)
            N = DaicyoPrintMemo("家族・関連", Bikou2, N, e, g, f, br)
            N = N + 1
        End If

        '履歴の見出し
        PrnL3gBox(1, N, 89, N + 1, e, g, f, LineBrush)
        For X = 0 To 8
            Prn2g(Clm(X) + 1, N, ListView1.Columns(X).Text, e, g, f, br)
        Next
        For X = 0 To 9
            PrnL3g(Clm(X), N, Clm(X), N + 1, e, g, f, pn)
        Next
        PrnL3g(1, N, 89, N, e, g, f, pn)
        PrnL3g(1, N + 1, 89, N + 1, e, g, f, pn)
        N = N + 1

        '履歴（数量・金額は右寄せ）
        Do While N < PrnGetValueLineMax(Cfg.PrnPublicLineMax, 60) And PrnLine < PrnMax
            For X = 0 To 8
                Str = ListView1.Items(PrnLine).SubItems(X).Text
                ' The alignment of each list column decides whether PrnRightStr or PrnLeftStr fits
                ' the text into that column's width.
                If ListView1.Columns(X).TextAlign = HorizontalAlignment.Right Then
                    Prn2g(Clm(X) + 1, N, PrnRightStr(Str, Clm(X + 1) - Clm(X) - 1), e, g, f, br)
                Else
                    Prn2g(Clm(X) + 1, N, PrnLeftStr(Str, Clm(X + 1) - Clm(X) - 1), e, g, f, br)
                End If
            Next
            For X = 0 To 9
                PrnL3g(Clm(X), N, Clm(X), N + 1, e, g, f, pn)
            Next
            PrnL3g(1, N + 1, 89, N + 1, e, g, f, pn)
            N = N + 1
            PrnLine = PrnLine + 1
        Loop
        ' The pen and font are created in this handler and disposed here; the brushes are shared
        ' system brushes and are not disposed.
        pn.Dispose()
        f.Dispose()

        ' More pages are requested while history rows remain. After the last page the counters are
        ' reset, so the next print starts again at page 1.
        e.HasMorePages = (PrnLine < PrnMax)
        If e.HasMorePages = False Then
            PrnLine = 0
            PrnPageCount = 0
        End If
    End Sub

    '顧客台帳の備考欄：N 行目から見出しと各行（幅で折り返す）を書き、次の行を返す。空の欄は１行とる
    Private Function DaicyoPrintMemo(ByVal Title As String, ByVal Memo As TextBox, ByVal N As Integer,
                                     ByVal e As PrintPageEventArgs, ByVal g As Graphics, ByVal f As Font, ByVal br As Brush) As Integer
        Prn2g(2, N, Title, e, g, f, br)
        ' Each memo line is printed in pieces of up to 76 width, one row per piece, and the text
        ' left after each printed piece goes on the next row. A blank line still takes one row,
        ' because the Do body runs once.
        For Each Str As String In Memo.Lines
            Do
                Prn2g(13, N, PrnLeftStr(Str, 76), e, g, f, br)
                N = N + 1
                Str = Str.Substring(PrnLeftStr(Str, 76).Length)
            Loop While Str.Length > 0
        Next
        If Memo.Lines.Length = 0 Then N = N + 1
        Return N
    End Function
#End Region

End Class
