Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class Wnd_Uri

    ''' <summary>
    ''' Slip number written to the Code column and shown in TextBox(1). It is kept apart from
    ''' IndexCode, which is the eight-digit key that the line and memo rows hang off.
    ''' </summary>
    Private DenNum As String                            '伝票番号
    ''' <summary>
    ''' Customer's stored point balance. TotalCalc uses it as the base for PointNow, adding PointGet
    ''' and subtracting PointUse.
    ''' </summary>
    Private TksPoint As Single = 0                      '顧客の登録済みポイント
    ''' <summary>
    ''' Recalculated by every TotalCalc call. Data_Save stores the net value PointGet - PointUse in
    ''' the slip's Point column and adds it to the customer's balance.
    ''' </summary>
    Private PointGet As Single = 0                      '今回付与ポイント
    ''' <summary>
    ''' Sum of the Suryo values of the point-use lines (Flag 3). TotalCalc resets it to 0 on each
    ''' run before summing.
    ''' </summary>
    Private PointUse As Single = 0                      '今回利用ポイント
    ''' <summary>
    ''' Balance after this slip. When a saved slip is reopened for the same customer, the points it
    ''' granted earlier are taken back out so they are not counted twice.
    ''' </summary>
    Private PointNow As Single = 0                      '登録後のポイント
    ''' <summary>
    ''' Declared WithEvents so that PrintDocument1_PrintPage runs when UriPrn calls Print.
    ''' </summary>
    Private WithEvents PrintDocument1 As New System.Drawing.Printing.PrintDocument

#Region "データ読み込み"

    ''' <summary>
    ''' OleDb binds "?" placeholders by position, so callers must add values in exactly the order of
    ''' the placeholders. Every value goes in as text: Convert.ToString turns Nothing into an empty
    ''' string and a number into its decimal text.
    ''' </summary>
    Private Sub AddTextParameter(ByVal Cmd As OleDbCommand, ByVal Value As Object)
        Cmd.Parameters.AddWithValue("?", Convert.ToString(Value))
    End Sub

    '新しい伝票番号（Code）を返し、空いている８桁の Index を IndexCode に入れる
    Private Function GetNewDenNum(ByRef IndexCode As String) As String
        Dim Cmd As OleDbCommand
        Dim Reader As OleDbDataReader
        Dim Index As Integer
        Try
            Cmd = Db.CreateCommand()
            ' Reads the row with the highest Index to seed both counters. With a last row of Code
            ' "1205" and Index "00000042", the next values are Index 1206 and IndexCode
            ' "00000043". On an empty table they are 1 and "00000000".
            Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " ORDER BY [Index] DESC"
            Reader = Cmd.ExecuteReader()
            If Reader.Read = True Then
                ' Val reads the leading number of the trimmed Code, so a non-numeric Code counts
                ' as 0 and gives 1.
                Index = CInt(Val(SRtrim(Reader("Code"))) + 1)
                IndexCode = (Val(SRtrim(Reader("Index"))) + 1).ToString("00000000")
            Else
                Index = 1
                IndexCode = "00000000"
            End If
            Reader.Close()
            ' Probes until neither the candidate Code nor the candidate Index exists. Both
            ' counters advance together on each collision. The Code is compared as unpadded number
            ' text.
            Do
                Cmd = Db.CreateCommand()
                Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Code]=? OR [Index]=?"
                AddTextParameter(Cmd, Index)
                AddTextParameter(Cmd, IndexCode)
                Reader = Cmd.ExecuteReader()
                If Reader.Read = False Then
                    Reader.Close()
                    Exit Do
                End If
                Reader.Close()
                Index += 1
                IndexCode = (Val(IndexCode) + 1).ToString("00000000")
            Loop
        Catch ex As Exception
            ' Any database error falls back to the first values. Because IndexCode is ByRef, the
            ' caller's variable receives this fallback too.
            Index = 1
            IndexCode = "00000000"
        End Try
        ' The Code is returned unpadded, unlike IndexCode.
        Return Index.ToString
    End Function

    '品物情報を取得（単価は売価連動モード 1:ランク1 2:ランク2 それ以外:単価1）
    Private Sub GetSyohin(ByVal Code As String, ByVal N As Integer)
        Dim Cm As OleDbCommand = Db.CreateCommand
        Cm.CommandText = "SELECT * FROM [Item] WHERE [Code]=?"
        ' The "@Code" name has no effect under OleDb. Only the position matters, and a Nothing
        ' code is sent as an empty string.
        Cm.Parameters.AddWithValue("@Code", If(Code, ""))
        Dim Dr As OleDbDataReader = Cm.ExecuteReader()
        ' Starts from a fresh line record, so an unknown item code still stores an empty
        ' initialised line in ND(N).
        Dim wk As URIDENTYPE = UriDInit()
        If Dr.Read() Then
            With wk
                .ItemCode = Code
                .ItemClass1Code = SRtrim(Dr("ItemClass1Code"))
                .ItemClass2Code = SRtrim(Dr("ItemClass2Code"))
                .Flag = SRtrim(Dr("Flag"))
                .ZeiKubun = SRtrim(Dr("TaxMode"))
                .PKubun = SRtrim(Dr("PointMode"))
                .ItemName = SRtrim(Dr("ShortName"))
                ' Uses the short name when there is one, otherwise the full name.
                If .ItemName.Length = 0 Then .ItemName = SRtrim(Dr("Name"))
                ' Flag 2 is a percentage discount/surcharge line, Flag 3 is a point-use line, and
                ' anything else is a normal item line. Each case fills a different set of fields.
                Select Case Val(.Flag)
                    Case 2  '割引・割増
                        .WariMode = SRtrim(Dr("NebikiMode"))
                        .WariPar = SRtrim(Dr("Nebiki1"))
                    Case 3  'ポイント利用（Nebiki2 ポイントで Nebiki3 円）
                        .P1 = SRtrim(Dr("Nebiki2"))
                        .P2 = SRtrim(Dr("Nebiki3"))
                        .Suryo = .P1
                        .Unit = "Ｐ"
                        ' A point-use line stores the points as its quantity and the yen value as
                        ' a negative price, and Kingaku is not multiplied by Suryo. For example,
                        ' Nebiki2 "100" and Nebiki3 "500" give Suryo "100", Tanka "-500" and
                        ' Kingaku "-500".
                        .Tanka = (Val(GetNumStr(.P2)) * -1).ToString
                        .Kingaku = .Tanka
                    Case Else
                        .P = SRtrim(Dr("Point"))
                        .WariMode = SRtrim(Dr("WEnabled"))
                        .Suryo = "1"
                        .Unit = SRtrim(Dr("Unit"))
                        Select Case TankaRendo
                            Case 1
                                Select Case Val(TksDataSet.Lank1)
                                    Case 1 To 4
                                        ' Customer rank 1 to 4 picks the price column of the same
                                        ' number (Tanka1 to Tanka4). Any other rank, including 0
                                        ' or blank, falls back to Tanka5.
                                        .Tanka = SRtrim(Dr("Tanka" & Val(TksDataSet.Lank1).ToString))
                                    Case Else
                                        .Tanka = SRtrim(Dr("Tanka5"))
                                End Select
                            Case 2
                                Select Case Val(TksDataSet.Lank2)
                                    Case 1 To 8
                                        ' Ranks 1 to 8 are mapped in pairs onto four price
                                        ' columns: 1 and 2 map to Tanka1, 3 and 4 to Tanka2, and
                                        ' so on. For example, rank 5 gives Fix(6 / 2) = 3, which
                                        ' is Tanka3.
                                        .Tanka = SRtrim(Dr("Tanka" & Fix((Val(TksDataSet.Lank2) + 1) / 2).ToString))
                                    Case Else
                                        .Tanka = SRtrim(Dr("Tanka5"))
                                End Select
                            Case Else
                                .Tanka = SRtrim(Dr("Tanka1"))
                        End Select
                        ' The price is normalised to number text before Kingaku is calculated from
                        ' it.
                        .Tanka = GetNumStr(.Tanka)
                        .Kingaku = (Val(.Suryo) * Val(.Tanka)).ToString
                End Select
            End With
        End If
        Dr.Close()
        ' Overwrites the slot whether or not the item was found.
        ND(N) = wk
    End Sub

    Private Sub Data_Init()
        ' DataSet is held at 1 while the form is refilled and put back to 0 afterwards. DataView
        ' raises the same flag while it writes the grid.
        Label14.Text = "準備中・・・"
        DataSet = 1
        Try
            ' GetNewDenNum also fills IndexCode through its ByRef argument, so both keys for the
            ' new slip are set here.
            DenNum = GetNewDenNum(IndexCode)
            TextBox(1).Text = DenNum
            TextBox(2).Text = DefDate
            ' Clears every field from the customer code up to TxtEnd, which includes the grid
            ' boxes starting at DOffset.
            For i As Integer = 3 To TxtEnd
                TextBox(i).Text = ""
            Next
            ' Sales mode starts at 1. Data_SaveChk accepts only 1 to 3.
            TextBox(6).Text = "1"
            TextBox(7).Text = UriClass_GetDefault()
            Bikou1.Text = ""
            ' Resets all 1001 slots. LineEditInsert allows at most 1000 lines, and shifting them
            ' down can write into slot 1000.
            For i As Integer = 0 To 1000
                ND(i) = UriDInit()
            Next
            NDSize = 0
            Pt = 0
            ' Empty Before* values mean that a new slip has no earlier points or customer totals
            ' to reverse.
            BeforeTksCode = ""
            BeforeDate = ""
            BeforePoint = ""
            Azukari = ""
            Tsurisen = ""
            StatusLbl.Text = ""
            PosLbl.Text = "売伝"
        Catch ex As Exception
        End Try
        DataSet = 0
        ' Runs the change handling for header fields 2 to 7 once DataSet is back to 0, then
        ' redraws the grid and totals.
        For i As Integer = 2 To 7
            Textbox_ChangeSub(i)
        Next
        DataViewSCR()
        DataView()
        TotalCalc()

        EditFlag = 0
        CEditFlag = 0
        gEditFlag = 0
        ' SetNew -1 marks an unsaved new slip. Data_Save, Regi, RecMove and the buttons all branch
        ' on it.
        SetNew = -1
        AddNewLbl.Visible = True
        CommandButtonView()
        Panel1.Visible = False
        BarScanBuffer = ""
        Lb1.Invalidate()
        Lb2.Invalidate()
        Lb3.Invalidate()
        St = TxtInitialize
        TextBox(St).Focus()
        TxtBeforeStr = TextBox(St).Text
    End Sub

    ''' <summary>
    ''' 伝票 ID を読み込む。見つかれば 0、無ければ -1（画面は新規のまま）。
    ''' </summary>
    Private Function Data_Set(ByVal ID As String) As Integer
        ' Stays -1 unless the header row is found. A missing ID or any error leaves the screen and
        ' SetNew as they were.
        Dim aRet As Integer = -1
        Dim Cmd As OleDbCommand
        Dim Reader As OleDbDataReader
        Label14.Text = "準備中・・・"
        DataSet = 1
        Try
            Cmd = Db.CreateCommand()
            ' Looks the slip up by its eight-digit Index key, not by the slip number.
            Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Index]=?"
            AddTextParameter(Cmd, ID)
            Reader = Cmd.ExecuteReader()
            If Reader.Read = True Then
                IndexCode = ID
                For i As Integer = 0 To 1000
                    ND(i) = UriDInit()
                Next
                NDSize = 0
                Pt = 0
                DenNum = SRtrim(Reader("Code"))
                TextBox(1).Text = DenNum
                TextBox(2).Text = SRtrim(Reader("Date"))
                TextBox(3).Text = SRtrim(Reader("TksCode"))
                TextBox(4).Text = SRtrim(Reader("StaffCode"))
                TextBox(5).Text = SRtrim(Reader("HelpStaff"))
                TextBox(6).Text = SRtrim(Reader("Genkin"))
                TextBox(7).Text = SRtrim(Reader("UriClass"))
                TextBox(8).Text = SRtrim(Reader("WorkTime1_h"))
                TextBox(9).Text = SRtrim(Reader("WorkTime1_m"))
                TextBox(10).Text = SRtrim(Reader("WorkTime2_h"))
                TextBox(11).Text = SRtrim(Reader("WorkTime2_m"))
                Azukari = SRtrim(Reader("Azukari"))
                Tsurisen = SRtrim(Reader("Tsurisen"))
                ' The values as loaded are remembered so that Data_Save and Data_Delete can take
                ' back these points and recalculate this customer and date even if the fields are
                ' edited later.
                BeforeTksCode = SRtrim(Reader("TksCode"))
                BeforePoint = SRtrim(Reader("Point"))
                BeforeDate = SRtrim(Reader("Date"))
                StatusLbl.Text = "登録CL" & SRtrim(Reader("ADDCL"))
                ' A stored Pos of "2" shows the POS label. Anything else shows the sales slip
                ' label.
                PosLbl.Text = If(SRtrim(Reader("Pos")) = "2", "POS", "売伝")

                Dim Cmd2 As OleDbCommand = Db.CreateCommand()
                ' Line rows are keyed by the slip ID followed by an eight-digit line number, so a
                ' text range selects exactly this slip's rows in line order. For example, ID
                ' "00000043" gives the range "0000004300000000" to "0000004399999999".
                Cmd2.CommandText = "SELECT * FROM " & TABLENAME_SUB & " WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
                AddTextParameter(Cmd2, ID & "00000000")
                AddTextParameter(Cmd2, ID & "99999999")
                Dim Reader2 As OleDbDataReader = Cmd2.ExecuteReader()
                Do While Reader2.Read = True
                    ' Each row is read into the next slot, so NDSize ends up as the number of
                    ' lines.
                    UriDRead(ND(NDSize), Reader2)
                    NDSize += 1
                Loop
                Reader2.Close()

                Dim Memo As String = ""
                Cmd2 = Db.CreateCommand()
                Cmd2.CommandText = "SELECT * FROM " & TABLENAME_MEMO & " WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
                AddTextParameter(Cmd2, ID & "00000000")
                AddTextParameter(Cmd2, ID & "99999999")
                Reader2 = Cmd2.ExecuteReader()
                Do While Reader2.Read = True
                    ' Memo rows are joined with CRLF, which is the reverse of the split Data_Save
                    ' uses when it writes them.
                    If Memo.Length > 0 Then Memo &= vbCrLf
                    Memo &= SRtrim(Reader2("Str"))
                Loop
                Reader2.Close()
                Bikou1.Text = Memo
                aRet = 0
            End If
            Reader.Close()
        Catch ex As Exception
        End Try
        DataSet = 0
        ' The form is refreshed and switched to edit mode only when the slip was loaded.
        If aRet = 0 Then
            For i As Integer = 2 To 7
                Textbox_ChangeSub(i)
            Next
            SetNew = 0
            DataViewSCR()
            DataView()
            TotalCalc()
            EditFlag = 0
            CEditFlag = 0
            gEditFlag = 0
            AddNewLbl.Visible = False
            CommandButtonView()
            Lb1.Invalidate()
            Lb2.Invalidate()
            Lb3.Invalidate()
        End If
        BarScanBuffer = ""
        TxtBeforeStr = TextBox(St).Text
        Return aRet
    End Function

#End Region

#Region "登録・削除"

    ''' <summary>
    ''' 編集中でなければ何もせず 0。Mode 0 は登録するかを尋ね、「いいえ」なら編集を捨てて 0。
    ''' 入力に誤りがあればメッセージを出して -1。
    ''' </summary>
    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer
        Dim NewSt As Integer = 0
        Dim ErrMsg As String = ""

        ' When nothing is edited, Mode 0 returns at once. Any other Mode validates and saves even
        ' an unchanged slip.
        If EditFlag = 0 And Mode = 0 Then Return 0
        If Mode = 0 Then
            ' A reply of 128 discards the edits without saving. Any other reply goes on to
            ' validation.
            Select Case SX_Msgbox("データが変更されています。登録しますか？", 17, MSGBOXAPPNAME)
                Case 128
                    EditFlag = 0
                    Return 0
            End Select
        End If

        ' Each failed check adds a line to the message. NewSt keeps the index of the first failing
        ' field so that focus goes there.
        If IsDate(TextBox(2).Text) = False Then
            ErrMsg &= "売上日が無効です" & Chr(13)
            NewSt = 2
        End If
        If Tks_ChkEnabled(TextBox(3).Text) = False Then
            ErrMsg &= "顧客コードが無効です" & Chr(13)
            If NewSt = 0 Then NewSt = 3
        End If
        If Staff_ChkEnabled(TextBox(4).Text) = False Then
            ErrMsg &= "主担当コードが無効です" & Chr(13)
            If NewSt = 0 Then NewSt = 4
        End If
        If Val(TextBox(6).Text) < 1 Or Val(TextBox(6).Text) > 3 Then
            ErrMsg &= "売上区分は1～3です" & Chr(13)
            If NewSt = 0 Then NewSt = 6
        End If
        ' An empty sales class is allowed. Only a non-empty one is checked.
        If TextBox(7).Text.Length > 0 AndAlso UriClass_ChkEnabled(TextBox(7).Text) = False Then
            ErrMsg &= "売上分類が無効です" & Chr(13)
            If NewSt = 0 Then NewSt = 7
        End If
        ' Checks the two hour/minute pairs, boxes 8 and 9 and boxes 10 and 11, and only when
        ' either box of the pair is filled. A blank box counts as 0 and passes.
        For i As Integer = 8 To 10 Step 2
            If TextBox(i).Text.Length > 0 Or TextBox(i + 1).Text.Length > 0 Then
                If Val(TextBox(i).Text) < 0 Or Val(TextBox(i).Text) > 23 Or Val(TextBox(i + 1).Text) < 0 Or Val(TextBox(i + 1).Text) > 59 Then
                    ErrMsg &= "施術時間が無効です" & Chr(13)
                    If NewSt = 0 Then NewSt = i
                End If
            End If
        Next
        If NDSize = 0 Then
            ErrMsg &= "明細がありません" & Chr(13)
            ' DOffset is the code box of the first grid line.
            If NewSt = 0 Then NewSt = DOffset
        End If

        If NewSt <> 0 Then
            SX_Msgbox(ErrMsg, 8, MSGBOXAPPNAME)
            St = NewSt
            TextBox(St).Focus()
            Return -1
        End If

        ' Returns 0 whether or not Data_Save succeeds, because Data_Save reports its own errors in
        ' a message box.
        Data_Save(IndexCode)
        Return 0
    End Function

    ''' <summary>
    ''' 新規（SetNew -1）は INSERT、訂正は前回の付与ポイントを戻してから UPDATE。
    ''' 明細とメモは消して書き直し、顧客の集計を前後の顧客・日付で計算し直す。
    ''' </summary>
    Private Sub Data_Save(ByVal ID As String)
        Dim Cmd As OleDbCommand
        Dim Tran As OleDbTransaction = Nothing
        ' CDate throws on a bad date. Data_SaveChk checks IsDate before calling this method.
        Dim Date1 As String = CDate(TextBox(2).Text).ToString("yyyy/MM/dd")
        Dim Sec As String = Staff_GetSection(TextBox(4).Text)
        Dim WorkTime As String = ""
        Label14.Text = "登録中・・・"
        TextBox(2).Text = Date1
        ' Recalculates before saving, because the total labels and the point fields are written to
        ' the slip as they stand.
        TotalCalc()
        If TextBox(8).Text.Length > 0 And TextBox(10).Text.Length > 0 Then
            ' Minutes between start and end, wrapped past midnight. For example, start 22:30 and
            ' end 01:15 give (75 - 1350 + 1440) Mod 1440 = 165. The value is stored only when both
            ' hour boxes are filled.
            WorkTime = (((Val(TextBox(10).Text) * 60 + Val(TextBox(11).Text)) - (Val(TextBox(8).Text) * 60 + Val(TextBox(9).Text)) + 1440) Mod 1440).ToString
        End If

        ' MDBWriteWait and MDBWriteWaitEnd bracket all the writes. MDBWriteWaitEnd runs on both
        ' success and failure.
        MDBWriteWait()
        Try
            ' Another client may have used this number since the form was prepared. The check
            ' therefore covers both the key and the slip number, and new values are drawn when
            ' either is taken.
            If SetNew = -1 Then
                ' 別の端末が同じ番号を使ったときは番号を取り直す
                Cmd = Db.CreateCommand()
                Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Index]=? OR [Code]=?"
                AddTextParameter(Cmd, ID)
                AddTextParameter(Cmd, DenNum)
                Dim Reader As OleDbDataReader = Cmd.ExecuteReader()
                Dim Used As Boolean = Reader.Read()
                Reader.Close()
                If Used Then
                    DenNum = GetNewDenNum(IndexCode)
                    ' Every row written below uses ID, so the replacement key has to be copied
                    ' into it here.
                    ID = IndexCode
                    DataSet = 1
                    TextBox(1).Text = DenNum
                    DataSet = 0
                End If
            ElseIf DefPointMode <> 0 Then
                ' On a correction, the points granted when the slip was last saved are taken back
                ' from that customer before anything is written. This happens outside the
                ' transaction.
                Tks_PointMinus(BeforeTksCode, CInt(Val(BeforePoint)))
            End If

            ' The header is written in its own transaction, which is committed before the lines
            ' are replaced.
            Tran = Db.BeginTransaction()
            Cmd = Db.CreateCommand()
            Cmd.Transaction = Tran
            If SetNew = -1 Then
                ' Pos is a literal '1', not a placeholder. The INSERT has 27 columns but only 26
                ' parameters, and the UPDATE does not touch Pos, ADDCL or ADDDateTime.
                Cmd.CommandText = "INSERT INTO " & TABLENAME_MAIN &
                    "([Code],[Date],[TksCode],[SectionCode],[StaffCode],[HelpStaff],[Genkin],[UriClass]," &
                    "[WorkTime1_h],[WorkTime1_m],[WorkTime2_h],[WorkTime2_m],[WorkTime]," &
                    "[MinTotal],[Nebiki1],[Tax],[Nebiki2],[Total],[Point],[Pos],[Azukari],[Tsurisen]," &
                    "[ADDCL],[ADDDateTime],[EDITCL],[EDITDateTime],[Index]" &
                    ") VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,'1',?,?,?,?,?,?,?)"
            Else
                Cmd.CommandText = "UPDATE " & TABLENAME_MAIN & " SET " &
                    "[Code]=?,[Date]=?,[TksCode]=?,[SectionCode]=?,[StaffCode]=?,[HelpStaff]=?,[Genkin]=?,[UriClass]=?," &
                    "[WorkTime1_h]=?,[WorkTime1_m]=?,[WorkTime2_h]=?,[WorkTime2_m]=?,[WorkTime]=?," &
                    "[MinTotal]=?,[Nebiki1]=?,[Tax]=?,[Nebiki2]=?,[Total]=?,[Point]=?,[Azukari]=?,[Tsurisen]=?," &
                    "[EDITCL]=?,[EDITDateTime]=? WHERE [Index]=?"
            End If
            ' The order of these calls must follow the column order of both statements above.
            AddTextParameter(Cmd, DenNum)
            AddTextParameter(Cmd, Date1)
            AddTextParameter(Cmd, TextBox(3).Text)
            AddTextParameter(Cmd, Sec)
            AddTextParameter(Cmd, TextBox(4).Text)
            AddTextParameter(Cmd, TextBox(5).Text)
            AddTextParameter(Cmd, TextBox(6).Text)
            AddTextParameter(Cmd, TextBox(7).Text)
            AddTextParameter(Cmd, TextBox(8).Text)
            AddTextParameter(Cmd, TextBox(9).Text)
            AddTextParameter(Cmd, TextBox(10).Text)
            AddTextParameter(Cmd, TextBox(11).Text)
            AddTextParameter(Cmd, WorkTime)
            AddTextParameter(Cmd, MinTotalLbl.Text)
            AddTextParameter(Cmd, Nebiki1Lbl.Text)
            AddTextParameter(Cmd, TaxLbl.Text)
            AddTextParameter(Cmd, Nebiki2Lbl.Text)
            AddTextParameter(Cmd, TotalLbl.Text)
            AddTextParameter(Cmd, (PointGet - PointUse).ToString)
            AddTextParameter(Cmd, Azukari)
            AddTextParameter(Cmd, Tsurisen)
            ' The two creation values are bound only for an INSERT, which keeps the later
            ' parameters in their positions.
            If SetNew = -1 Then
                AddTextParameter(Cmd, Cfg.ClientNo)
                AddTextParameter(Cmd, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
            End If
            AddTextParameter(Cmd, Cfg.ClientNo)
            AddTextParameter(Cmd, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
            ' ID is bound last. It is the Index column of the INSERT or the WHERE key of the
            ' UPDATE.
            AddTextParameter(Cmd, ID)
            Cmd.ExecuteNonQuery()
            Tran.Commit()

            If DefPointMode <> 0 Then
                ' Adds the net points to the current customer. CInt rounds any fraction.
                Tks_PointPlus(TextBox(3).Text, CInt(PointGet - PointUse))
            End If

            ' The old lines and memos are deleted outside any transaction, and the full set is
            ' then inserted again.
            Data_Delete_LineMemo(ID)

            ' 明細
            Tran = Db.BeginTransaction()
            For i As Integer = 0 To NDSize - 1
                With ND(i)
                    Cmd = Db.CreateCommand()
                    Cmd.Transaction = Tran
                    Cmd.CommandText = "INSERT INTO " & TABLENAME_SUB &
                        "([Index],[RefIndex],[Code],[Date],[TksCode],[SectionCode],[StaffCode],[HelpStaff],[Genkin],[UriClass],[Pos]," &
                        "[ItemCode],[ItemClass1Code],[ItemClass2Code],[Flag],[ZeiKubun],[PKubun],[P],[WariMode],[WariPar]," &
                        "[PointRiyou1],[PointRiyou2],[ItemName],[Suryo],[Point],[Unit],[Tanka],[Kingaku]" &
                        ") VALUES (?,?,?,?,?,?,?,?,?,?,'1',?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    ' The key is ID plus the zero-padded position, which matches the range query
                    ' in Data_Set and keeps the grid order.
                    AddTextParameter(Cmd, ID & i.ToString("00000000"))
                    AddTextParameter(Cmd, ID)
                    AddTextParameter(Cmd, DenNum)
                    AddTextParameter(Cmd, Date1)
                    AddTextParameter(Cmd, TextBox(3).Text)
                    AddTextParameter(Cmd, Sec)
                    AddTextParameter(Cmd, TextBox(4).Text)
                    AddTextParameter(Cmd, TextBox(5).Text)
                    AddTextParameter(Cmd, TextBox(6).Text)
                    AddTextParameter(Cmd, TextBox(7).Text)
                    AddTextParameter(Cmd, .ItemCode)
                    AddTextParameter(Cmd, .ItemClass1Code)
                    AddTextParameter(Cmd, .ItemClass2Code)
                    AddTextParameter(Cmd, .Flag)
                    AddTextParameter(Cmd, .ZeiKubun)
                    AddTextParameter(Cmd, .PKubun)
                    AddTextParameter(Cmd, .P)
                    AddTextParameter(Cmd, .WariMode)
                    AddTextParameter(Cmd, .WariPar)
                    AddTextParameter(Cmd, .P1)
                    AddTextParameter(Cmd, .P2)
                    AddTextParameter(Cmd, .ItemName)
                    AddTextParameter(Cmd, .Suryo)
                    AddTextParameter(Cmd, .Point)
                    AddTextParameter(Cmd, .Unit)
                    AddTextParameter(Cmd, .Tanka)
                    AddTextParameter(Cmd, .Kingaku)
                    Cmd.ExecuteNonQuery()
                End With
            Next
            ' 備考は１行100文字ずつ
            Dim No As Integer = 0
            ' Each memo line is split into chunks of at most 100 characters, and the row number
            ' keeps counting across lines. A 250-character line becomes rows of 100, 100 and 50
            ' characters. An empty line still writes one empty row, because the loop tests its
            ' condition after the first pass.
            For Each L As String In Bikou1.Text.Replace(vbCrLf, vbLf).Split(vbLf)
                Do
                    Cmd = Db.CreateCommand()
                    Cmd.Transaction = Tran
                    Cmd.CommandText = "INSERT INTO " & TABLENAME_MEMO & "([Index],[IndexCode],[Str]) VALUES (?,?,?)"
                    AddTextParameter(Cmd, ID & No.ToString("00000000"))
                    AddTextParameter(Cmd, ID)
                    AddTextParameter(Cmd, Strings.Left(L, 100))
                    Cmd.ExecuteNonQuery()
                    No += 1
                    ' Mid returns an empty string once fewer than 101 characters remain, which
                    ' ends the loop.
                    L = Mid(L, 101)
                Loop While L.Length > 0
            Next
            Tran.Commit()
            ' Cleared after the commit so that a later failure does not try to roll back this
            ' transaction.
            Tran = Nothing

            ' Recalculates the totals for the customer and date the slip had before saving, then
            ' for the current ones. When both are the same, the same recalculation runs twice.
            UriCalcTks(BeforeTksCode, BeforeDate)
            BeforeTksCode = TextBox(3).Text
            BeforeDate = Date1
            ' Updated so that the next save or delete reverses exactly what this save granted.
            BeforePoint = (PointGet - PointUse).ToString
            UriCalcTks(BeforeTksCode, BeforeDate)

            IndexCode = ID
            DefDate = Date1
            EditFlag = 0
            CEditFlag = 0
            gEditFlag = 0
            SetNew = 0
            AddNewLbl.Visible = False
            StatusLbl.Text = "登録CL" & Cfg.ClientNo
        Catch ex As Exception
            Try
                ' Only the transaction still open is rolled back. The inner Try swallows a
                ' rollback that itself fails, for example on a transaction that has already been
                ' committed.
                If Tran IsNot Nothing Then Tran.Rollback()
            Catch ex2 As Exception
            End Try
            SX_Msgbox("登録できませんでした" & Chr(13) & ex.Message, 8, MSGBOXAPPNAME)
        End Try
        MDBWriteWaitEnd()

        ' TksView is called while DataSet is 1.
        DataSet = 1
        TksView()
        DataSet = 0
        TotalCalc()
        CommandButtonView()
    End Sub

    ''' <summary>
    ''' 精算（Wnd_Uri_Regi）：レシートとドロアは精算画面が行い、預り金・釣銭を伝票に書く。
    ''' </summary>
    Private Sub Regi(ByVal ID As String)
        Dim W As New Wnd_Uri_Regi
        Dim PMode As Integer = 0
        ' Settlement is only for a saved slip.
        If SetNew <> 0 Then Exit Sub
        ' PMode -1 is passed when points are switched off.
        If DefPointMode = 0 Then PMode = -1
        ' The balance before this slip is derived by reversing TotalCalc: PointNow - PointGet +
        ' PointUse.
        If W.ShowDialog(Me, ID, TextBox(6).Text, Azukari, Tsurisen, TotalLbl.Text, PMode,
                        (PointNow - PointGet + PointUse).ToString, PointUse.ToString, PointGet.ToString, PointNow.ToString) = Windows.Forms.DialogResult.OK Then
            ' The settlement window returns the amount received and the change through Cfg.WinStr
            ' slots 0 and 1.
            Azukari = GetNumStr(Cfg.WinStr(0))
            Tsurisen = GetNumStr(Cfg.WinStr(1))
            MDBWriteWait()
            Try
                Dim Cmd As OleDbCommand = Db.CreateCommand()
                ' Only the amount received and the change are written. Any database error is
                ' ignored.
                Cmd.CommandText = "UPDATE " & TABLENAME_MAIN & " SET [Azukari]=?,[Tsurisen]=? WHERE [Index]=?"
                AddTextParameter(Cmd, Azukari)
                AddTextParameter(Cmd, Tsurisen)
                AddTextParameter(Cmd, ID)
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            MDBWriteWaitEnd()
        End If
    End Sub

    ''' <summary>
    ''' 伝票を削除：付与ポイントを戻し、見出し・明細・メモを消して顧客の集計を計算し直す。
    ''' </summary>
    Private Sub Data_Delete(ByVal ID As String)
        ' An unsaved slip has nothing to delete and is just reset.
        If SetNew = 0 Then
            MDBWriteWait()
            Try
                ' Points are reversed before the rows go, using the customer and amount remembered
                ' at load or last save.
                If DefPointMode <> 0 Then Tks_PointMinus(BeforeTksCode, CInt(Val(BeforePoint)))
                Dim Cmd As OleDbCommand = Db.CreateCommand()
                Cmd.CommandText = "DELETE FROM " & TABLENAME_MAIN & " WHERE [Index]=?"
                AddTextParameter(Cmd, ID)
                Cmd.ExecuteNonQuery()
                Data_Delete_LineMemo(ID)
                ' Recalculates the totals for the customer and date the slip belonged to.
                UriCalcTks(BeforeTksCode, BeforeDate)
            Catch ex As Exception
            End Try
            MDBWriteWaitEnd()
        End If
        ' Always leaves the form on a fresh new slip.
        Data_Init()
    End Sub

    '伝票の明細とメモを削除する
    Private Sub Data_Delete_LineMemo(ByVal ID As String)
        Dim Cmd As OleDbCommand
        Cmd = Db.CreateCommand()
        ' Lines are matched on RefIndex and memos on IndexCode, rather than on Index ranges.
        ' Neither delete runs inside a transaction.
        Cmd.CommandText = "DELETE FROM " & TABLENAME_SUB & " WHERE [RefIndex]=?"
        AddTextParameter(Cmd, ID)
        Cmd.ExecuteNonQuery()
        Cmd = Db.CreateCommand()
        Cmd.CommandText = "DELETE FROM " & TABLENAME_MEMO & " WHERE [IndexCode]=?"
        AddTextParameter(Cmd, ID)
        Cmd.ExecuteNonQuery()
    End Sub

    '10:先頭 11:前 12:次 13:最後（伝票の Index 順。新規からの「前」は最後の伝票）
    Private Sub RecMove(ByVal Index As Integer)
        Dim ID As String = ""
        Dim Cmd As OleDbCommand = Db.CreateCommand()
        ' Codes 10 to 13 select the first, previous, next and last slip. The eight-digit
        ' zero-padded keys sort the same as text and as numbers.
        Select Case Index
            Case 10
                Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " ORDER BY [Index]"
            Case 11
                ' From a new slip, "previous" means the last saved slip.
                If SetNew = 0 Then
                    Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Index]<? ORDER BY [Index] DESC"
                    AddTextParameter(Cmd, IndexCode)
                Else
                    Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " ORDER BY [Index] DESC"
                End If
            Case 12
                ' "Next" has no meaning for a new slip.
                If SetNew <> 0 Then Exit Sub
                Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Index]>? ORDER BY [Index]"
                AddTextParameter(Cmd, IndexCode)
            Case 13
                Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " ORDER BY [Index] DESC"
        End Select
        Dim Reader As OleDbDataReader = Cmd.ExecuteReader()
        If Reader.Read() Then ID = SRtrim(Reader("Index"))
        Reader.Close()
        If ID.Length > 0 Then
            Data_Set(ID)
        ElseIf Index = 12 Then
            Data_Init()
        Else
            ' Every other miss, including first or last on an empty table, shows the "no earlier
            ' data" message.
            SX_Msgbox("これ以上前のデータはありません", 8, MSGBOXAPPNAME)
        End If
    End Sub

#End Region

#Region "明細表示"

    Private Sub DataViewSCR()
        Try
            ' The grid needs NDSize + 1 rows, one extra for the blank entry row. The scroll bar
            ' appears only when that does not fit.
            If NDSize + 1 > DATALINEMAX Then
                VScrollBar1.Minimum = 0
                VScrollBar1.SmallChange = 1
                VScrollBar1.LargeChange = DATALINEMAX
                VScrollBar1.Maximum = NDSize
                ' Clamps Pt after lines are deleted, so that it never scrolls past the blank row.
                If Pt > NDSize + 1 - DATALINEMAX Then Pt = NDSize + 1 - DATALINEMAX
                VScrollBar1.Value = Pt
                VScrollBar1.Visible = True
            Else
                Pt = 0
                VScrollBar1.Value = 0
                VScrollBar1.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataView()
        Dim N As Integer
        Dim C As Integer
        ' The caller's DataSet value is restored at the end rather than forced to 0.
        Dim Old As Integer = DataSet
        DataSet = 1
        Try
            For i As Integer = 0 To DATALINEMAX - 1
                N = Pt + i
                ' C is the first text box of the screen row. Each row has DFields boxes: code,
                ' name, quantity, unit and price.
                C = DOffset + i * DFields
                If N < NDSize Then
                    With ND(N)
                        SetText(C, .ItemCode)
                        SetText(C + 1, .ItemName)
                        SetText(C + 2, .Suryo)
                        SetText(C + 3, .Unit)
                        NLbl(i + 1).Text = (N + 1).ToString
                        KLbl(i + 1).Text = Format(Val(.Kingaku), "#,##0")
                        Select Case Val(.Flag)
                            Case 2
                                ZLbl(i + 1).Text = ""
                                ' Discount lines show their percentage here and leave the price
                                ' box empty.
                                PLbl(i + 1).Text = Val(.WariPar).ToString & "%ｵﾌ"
                                SetText(C + 4, "")
                            Case 3
                                ZLbl(i + 1).Text = ""
                                PLbl(i + 1).Text = "P利用"
                                SetText(C + 4, Format(Val(.Tanka), "#,##0"))
                            Case Else
                                ZLbl(i + 1).Text = ZeiKubunStr(.ZeiKubun)
                                PLbl(i + 1).Text = If(Val(.PKubun) = 1, "P対象", "")
                                SetText(C + 4, Format(Val(.Tanka), "#,##0"))
                        End Select
                        For j As Integer = 0 To DFields - 1
                            TextBox(C + j).ReadOnly = False
                        Next
                        ' 割引行は数量・単価なし、ポイント利用行は単価なし
                        TextBox(C + 2).ReadOnly = (Val(.Flag) = 2)
                        TextBox(C + 4).ReadOnly = (Val(.Flag) = 2 Or Val(.Flag) = 3)
                    End With
                Else
                    For j As Integer = 0 To DFields - 1
                        SetText(C + j, "")
                        TextBox(C + j).ReadOnly = True
                    Next
                    ' 最終行の次の１行だけコードを入力できる
                    TextBox(C).ReadOnly = (N > NDSize)
                    NLbl(i + 1).Text = ""
                    KLbl(i + 1).Text = ""
                    ZLbl(i + 1).Text = ""
                    PLbl(i + 1).Text = ""
                End If
            Next
        Catch ex As Exception
        End Try
        DataSet = Old
    End Sub

    Private Sub SetText(ByVal Index As Integer, ByVal S As String)
        ' Unchanged boxes are not reassigned.
        If TextBox(Index).Text <> S Then TextBox(Index).Text = S
    End Sub

    '課税区分の表示（1:別 2:込 3:非）
    Private Function ZeiKubunStr(ByVal ZeiKubun As String) As String
        Select Case Val(ZeiKubun)
            Case 1
                Return "別"
            Case 2
                Return "込"
            Case 3
                Return "非"
        End Select
        Return ""
    End Function

    Private Sub DataViewColor()
        Dim YPos As Integer = -1
        ' YPos is the screen row of the focused grid box, or -1 when focus is in the header, so no
        ' line number is highlighted.
        If St >= DOffset And St <= TxtEnd Then YPos = Fix((St - DOffset) / DFields)
        For i As Integer = 0 To DATALINEMAX - 1
            NLbl(i + 1).BackColor = If(i = YPos, Color.Aqua, Color.Transparent)
        Next
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：伝票の合計を計算する（Wnd_POS_Regi と同じ規則）
    '　　小計＝通常行の金額計
    '　　値引１＝税区分「別」の割引行（割引可の行の計に対する％）、値引２＝「込」の割引行とポイント利用行
    '　　外税＝(外税行の計－値引１)×税率、内税は(内税行の計)×税率／(1＋税率)で（ ）書き
    '　　合計＝小計－値引１＋外税－値引２
    '-------------------------------------------------------------------------------
    Private Sub TotalCalc()
        ' The tax rate is taken for the slip date, as a percentage turned into a fraction.
        Dim Ritsu As Double = Val(GetZeiritsu(TextBox(2).Text)) / 100
        Dim DefZei As Integer = Val(SystemValueGet("初期値_税計算"))
        Dim MinTotal As Double = 0
        Dim Soto As Double = 0
        Dim Uchi As Double = 0
        Dim WariBase As Double = 0
        Dim PBase As Double = 0
        Dim PSoto As Double = 0
        Dim PUchi As Double = 0
        Dim PItem As Double = 0
        Dim Nebiki1 As Double = 0
        Dim Nebiki2 As Double = 0
        Dim Tax As Double
        Dim UchiTax As Double
        Dim W As Double

        PointUse = 0
        Try
            For i As Integer = 0 To NDSize - 1
                With ND(i)
                    ' First pass over normal lines: Kingaku is recalculated, and the bases that
                    ' the discount, tax and point lines need are built up.
                    If Val(.Flag) <> 2 And Val(.Flag) <> 3 Then
                        W = Val(GetNumStr(.Suryo)) * Val(GetNumStr(.Tanka))
                        .Kingaku = W.ToString
                        MinTotal += W
                        ' Non-taxable lines (mode 3) count in the subtotal but in neither tax
                        ' base.
                        Select Case ZeiMode(.ZeiKubun, DefZei)
                            Case 1
                                Soto += W
                                If Val(.PKubun) = 1 Then PSoto += W
                            Case 2
                                Uchi += W
                                If Val(.PKubun) = 1 Then PUchi += W
                        End Select
                        ' Lines with WariMode 2 are left out of the base that percentage discounts
                        ' apply to.
                        If Val(.WariMode) <> 2 Then WariBase += W
                        If Val(.PKubun) = 1 Then
                            PBase += W
                            ' Per-item points are multiplied by quantity. They are used only in
                            ' point mode 2.
                            PItem += Val(GetNumStr(.P)) * Val(GetNumStr(.Suryo))
                        End If
                    End If
                End With
            Next

            ' Second pass, run after WariBase is complete, because every discount line depends on
            ' it.
            For i As Integer = 0 To NDSize - 1
                With ND(i)
                    Select Case Val(.Flag)
                        Case 2
                            ' For example, WariBase 10000 and WariPar 10 give a rounded discount
                            ' of 1000, and the line's Kingaku becomes -1000. WariMode 1 adds to
                            ' Nebiki1, anything else to Nebiki2.
                            W = TaxHasu(WariBase * Val(GetNumStr(.WariPar)) / 100)
                            .Kingaku = (W * -1).ToString
                            If Val(.WariMode) = 1 Then Nebiki1 += W Else Nebiki2 += W
                        Case 3
                            ' Point-use lines hold negative amounts, so negating them adds a
                            ' positive value to Nebiki2.
                            Nebiki2 += Val(GetNumStr(.Kingaku)) * -1
                            PointUse += Val(GetNumStr(.Suryo))
                    End Select
                End With
            Next

            ' Nebiki1 first reduces the external-tax base, and any remainder comes off the
            ' internal-tax base, which never goes below 0. For example, Soto 3000, Uchi 5000 and
            ' Nebiki1 4000 leave Soto 0 and Uchi 4000.
            If Nebiki1 <= Soto Then
                Soto -= Nebiki1
            Else
                Uchi -= Nebiki1 - Soto
                Soto = 0
                If Uchi < 0 Then Uchi = 0
            End If
            Tax = TaxHasu(Soto * Ritsu)
            UchiTax = TaxHasu(Uchi * Ritsu / (1 + Ritsu))

            MinTotalLbl.Text = Format(MinTotal, "#,##0")
            Nebiki1Lbl.Text = Format(Nebiki1, "#,##0")
            ' External tax is shown when there is an external base or no internal tax. Otherwise
            ' the internal tax is shown in brackets. Only the external tax is added into the
            ' total.
            If Soto > 0 Or UchiTax = 0 Then
                TaxLbl.Text = Format(Tax, "#,##0")
            Else
                TaxLbl.Text = "(" & Format(UchiTax, "#,##0") & ")"
            End If
            Nebiki2Lbl.Text = Format(Nebiki2, "#,##0")
            ' For example, a subtotal of 10000, all external, with Nebiki1 1000 at 10% tax and
            ' Nebiki2 500, gives tax 900 and a total of 9400.
            TotalLbl.Text = Format(MinTotal - Nebiki1 + Tax - Nebiki2, "#,##0")

            'ポイント（1:金額に応じて付与  2:商品ごとの付与ポイント）
            '　金額の対象はポイント区分１の行。初期値_P3が1なら税抜額、それ以外は税込額
            PointGet = 0
            ' Points are granted only when points are enabled and a customer has been loaded.
            If DefPointMode <> 0 And TksDataSet.Name.Length > 0 Then
                If DefPointMode = 1 Then
                    ' PointZeiMode 1 takes the internal tax out of the point base. Any other value
                    ' adds external tax to it.
                    If PointZeiMode = 1 Then
                        PBase -= TaxHasu(PUchi * Ritsu / (1 + Ritsu))
                    Else
                        PBase += TaxHasu(PSoto * Ritsu)
                    End If
                    ' For example, a base of 2580, PointYen 100 and PointPoint 1 give Fix(25.8) ×
                    ' 1 = 25 points. A PointYen of 0 or less grants none.
                    If PointYen > 0 Then PointGet = Fix(PBase / PointYen) * PointPoint
                Else
                    PointGet = PItem
                End If
            End If
            PointNow = TksPoint + PointGet - PointUse
            ' 訂正中の伝票は前回付与分を差し引いて表示
            If SetNew <> -1 And BeforeTksCode = TextBox(3).Text Then PointNow -= Val(BeforePoint)
            PfLbl.Text = PointGet.ToString
            Label53.Text = PointUse.ToString
            Label49.Text = PointNow.ToString & "Ｐ"
            ' The caution label shows when the balance would go negative.
            PCautinLbl.Visible = (PointNow < 0)
            Label44.Visible = (DefPointMode <> 0)
        Catch ex As Exception
        End Try
    End Sub

    '行の税区分（1:外税 2:内税 3:非課税、未設定は初期値_税計算 1:外税 それ以外:内税）
    Private Function ZeiMode(ByVal ZeiKubun As String, ByVal DefZei As Integer) As Integer
        Select Case Val(ZeiKubun)
            Case 1, 2, 3
                ' Explicit modes 1 to 3 are kept as they are. Blank or unknown values follow the
                ' default tax setting.
                Return Val(ZeiKubun)
        End Select
        If DefZei = 1 Then Return 1
        Return 2
    End Function

    '消費税端数処理（1:四捨五入  2:切上げ  その他:切捨て）
    Private Function TaxHasu(ByVal D As Double) As Double
        Select Case TaxFrec
            Case 1
                Return Math.Round(D, MidpointRounding.AwayFromZero)
            Case 2
                ' The small offset stops floating-point noise from pushing a whole value up or
                ' down. For example, 12.0000000001 rounds up to 12 rather than 13, and
                ' 899.99999999 truncates to 900.
                Return Math.Ceiling(D - 0.0000001)
        End Select
        Return Fix(D + 0.0000001)
    End Function

#End Region

#Region "行編集"

    Private Sub LineEditDelete()
        Dim N As Integer
        ' Works only when focus is in the grid.
        If St < DOffset Or St > TxtEnd Then Exit Sub
        N = Pt + Fix((St - DOffset) / DFields)
        ' The blank entry row and the rows after it have no line to delete.
        If N >= NDSize Then Exit Sub
        For i As Integer = N To NDSize - 2
            ND(i) = ND(i + 1)
        Next
        NDSize -= 1
        ' Clears the slot left free at the end, so the stale copy of the last line does not stay
        ' behind.
        ND(NDSize) = UriDInit()
        LineEditView()
    End Sub

    Private Sub LineEditInsert()
        Dim N As Integer
        If St < DOffset Or St > TxtEnd Then Exit Sub
        N = Pt + Fix((St - DOffset) / DFields)
        ' Inserts only above an existing line, and only while fewer than 1000 lines exist.
        If N >= NDSize Or NDSize >= 1000 Then Exit Sub
        ' Shifts lines down from the end. The highest slot it writes is NDSize, which is at most
        ' 999 here.
        For i As Integer = NDSize To N + 1 Step -1
            ND(i) = ND(i - 1)
        Next
        ND(N) = UriDInit()
        NDSize += 1
        LineEditView()
    End Sub

    Private Sub LineEditView()
        DataViewSCR()
        DataView()
        DataViewColor()
        TotalCalc()
        ' Marks the slip as edited. Save prompts and button states depend on this.
        EditFlag = -1
        CommandButtonView()
        TextBox(St).Focus()
    End Sub

    ''' <summary>
    ''' 新規・訂正と編集中かどうかでボタンを切り替える。
    ''' </summary>
    Private Sub CommandButtonView()
        Button1.Visible = (SetNew = 0 And EditFlag = 0)
        Button3.Visible = (SetNew = 0 Or EditFlag <> 0)
        Button3.Text = If(EditFlag = 0, "F3:削除", "F3:中止")
        Button5.Visible = (EditFlag = 0)
        Button6.Visible = (EditFlag = 0 And SetNew = 0)
        Button7.Text = If(EditFlag = 0 And SetNew = 0, "F7:精算", "F7:登録")
        Button8.Visible = (SetNew = 0 And EditFlag = 0)
        ' Button10 to Button13 are hidden while editing.
        For i As Integer = 10 To 13
            Controls("Button" & i.ToString).Visible = (EditFlag = 0)
        Next
    End Sub

#End Region

#Region "印刷"

    'F1:売上伝票を共通プリンタに印刷
    Private Sub UriPrn()
        Try
            ' Picks the printer from the shared printer setting before printing.
            PrintDocument1.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)
            PrintDocument1.Print()
        Catch ex As Exception
            SX_Msgbox("印刷できませんでした" & Chr(13) & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim F As New Font(Cfg.PrnGothicFontName, 10)
        ' ポイントで描く（Mono の印刷は文字の位置をポイントで扱う）。余白は 1/100 インチなので 0.72 倍、行の高さは 72dpi で
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim X As Single = e.MarginBounds.Left * 0.72F
        Dim Y As Single = e.MarginBounds.Top * 0.72F
        Dim H As Single = F.GetHeight(72) * 1.3F
        e.Graphics.DrawString("売上伝票  No." & DenNum & "  " & TextBox(2).Text, F, Brushes.Black, X, Y) : Y += H
        e.Graphics.DrawString(RefTxt1.Text & "(" & TextBox(3).Text & ")  担当:" & RefTxt4.Text, F, Brushes.Black, X, Y) : Y += H * 1.5F
        For i As Integer = 0 To NDSize - 1
            With ND(i)
                e.Graphics.DrawString(.ItemName, F, Brushes.Black, X, Y)
                ' The columns sit 216 points (3 inches) and 302 points to the right of the left
                ' margin.
                e.Graphics.DrawString(.Suryo & .Unit, F, Brushes.Black, X + 216, Y)
                e.Graphics.DrawString(Format(Val(.Kingaku), "#,##0"), F, Brushes.Black, X + 302, Y)
            End With
            Y += H
        Next
        Y += H * 0.5F
        e.Graphics.DrawString("小計 " & MinTotalLbl.Text & "  ▲" & Nebiki1Lbl.Text & "  税 " & TaxLbl.Text & "  ▲" & Nebiki2Lbl.Text & "  計 " & TotalLbl.Text, F, Brushes.Black, X, Y)
        ' Everything is drawn on one page.
        e.HasMorePages = False
    End Sub

#End Region

End Class
