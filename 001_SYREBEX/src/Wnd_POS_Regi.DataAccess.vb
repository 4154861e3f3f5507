' Loads, checks, saves and deletes one sales slip on a POS register form through an OLE DB
' connection, with a header row in TABLENAME_MAIN and item lines in TABLENAME_SUB. Data_Set fills
' the text boxes, the ND line array and the Before* fields from a stored slip. Data_SaveChk
' validates the boxes and then calls Data_Save, which inserts a new header or updates the old one,
' rewrites the lines and refreshes customer totals. The Before* fields hold the values last loaded
' or saved, so Data_Save and Data_Delete can take the old slip's customer points and Cfg.PosChange
' effect back before anything new is applied. GetNewDenNum supplies a fresh slip number and index
' when a new insert fails, and the shared flags EditFlag, CEditFlag, gEditFlag and SetNew are
' reset after a load or a successful save.
Partial Public Class Wnd_POS_Regi
    Inherits System.Windows.Forms.Form


    '2017/04/25 ADD↑ VBアップグレードにより追加

    Private Sub AddTextParameter(ByVal Cmd As OleDb.OleDbCommand, ByVal Value As Object)
        ' Every value is bound as text under the positional name "?"; OLE DB binds by position, so
        ' callers must add values in the same order as the placeholders in CommandText.
        Cmd.Parameters.AddWithValue("?", Convert.ToString(Value))
    End Sub

    ''' <summary>
    ''' Returns the next slip number and, through ByRef IndexCode, the next eight-digit index. Both
    ''' start one above the values in the row with the highest Index, and each is then raised until
    ''' no header row holds it.
    ''' </summary>
    Private Function GetNewDenNum(ByRef IndexCode As String) As String

        Dim Cmd As OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim Index As Integer

        Try
            Cmd = Db.CreateCommand()
            ' Sorted descending, the first row read has the highest Index; its Code is the base
            ' for the slip number, even if another row has a higher Code.
            Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " ORDER BY [Index] DESC"
            Reader = Cmd.ExecuteReader()
            If Reader.Read = True Then
                ' Example: a top row with Code "57" and Index "00000123" gives Index 58 and
                ' IndexCode "00000124".
                Index = CInt(Val(SRtrim(Reader("Code"))) + 1)
                IndexCode = (Val(SRtrim(Reader("Index"))) + 1).ToString("00000000")
            Else
                Index = 1
                ' With an empty table, slip 1 and index "00000000" are the starting candidates.
                IndexCode = "00000000"
            End If
            Reader.Close()

            ' Probes upward from the candidate slip number until no header row has that Code, so a
            ' number already used by a lower-indexed row is skipped.
            Do
                ' データベース内の該当コードを検索
                Cmd = Db.CreateCommand()
                Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Code]='" & Index & "'"
                Reader = Cmd.ExecuteReader()
                If Reader.Read = False Then
                    Exit Do
                End If
                Reader.Close()
                Index += 1
            Loop

            ' Same probe for the index. If "00000124" is taken, "00000125" is tried next, and the
            ' zero padding is kept.
            Do
                ' データベース内の該当コードを検索
                Cmd = Db.CreateCommand()
                Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Index]='" & IndexCode & "'"
                Reader = Cmd.ExecuteReader()
                If Reader.Read = False Then
                    Exit Do
                End If
                Reader.Close()
                IndexCode = (Val(IndexCode) + 1).ToString("00000000")
            Loop

        Catch ex As Exception
            ' Any database error resets both outputs instead of passing the error on; the retry
            ' loop in Data_Save then uses these values.
            Index = 1
            IndexCode = "00000000"

        End Try
        ' The slip number is returned as plain digits with no padding, unlike IndexCode.
        GetNewDenNum = Index.ToString

    End Function

    ''' <summary>
    ''' Loads the slip whose header Index equals ID. Returns 0 when the header row was found and -1
    ''' otherwise. The line array is cleared first, then the header fields go into the shared slip
    ''' variables and text boxes, the lines are read, and the display and totals are refreshed.
    ''' Exceptions are caught and dropped, so the return value is the only sign of the outcome.
    ''' </summary>
    Private Function Data_Set(ByVal ID As String) As Integer
        Label14.Text = "準備中・・・"

        ' IndexCode is set before the query so that a later Data_Save writes back to this same
        ' index.
        IndexCode = ID
        Dim aRet As Integer = -1

        Try
            ' Resets all 1001 slots from 0 to 1000, so lines from an earlier slip cannot linger
            ' past NDSize.
            For i As Integer = 0 To 1000
                ND(i) = UriDInit()
            Next
            NDSize = 0

            Dim Cmd As OleDb.OleDbCommand
            Cmd = Db.CreateCommand()
            Cmd.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Index]=?"
            AddTextParameter(Cmd, ID)
            Dim Reader As OleDb.OleDbDataReader
            Reader = Cmd.ExecuteReader()
            If Reader.Read = True Then

                DenNum = SRtrim(Reader("Code"))
                Date1 = SRtrim(Reader("Date"))
                Genkin = SRtrim(Reader("Genkin"))
                UriClass = SRtrim(Reader("UriClass"))
                Azukari = SRtrim(Reader("AZukari"))
                Tsurisen = SRtrim(Reader("Tsurisen"))

                Label38.Text = DenNum
                Try
                    ' For a Date in "yyyy/MM/dd" form, Substring(2, 8) drops the first two year
                    ' digits and shows "yy/MM/dd". A shorter value throws, and the label then
                    ' keeps its previous text.
                    Label39.Text = Date1.Substring(2, 8)
                Catch ex As Exception

                End Try

                TextBox(1).Text = SRtrim(Reader("TksCode"))
                TextBox(2).Text = SRtrim(Reader("StaffCode"))

                Dim Sec As String
                ' HelpStaff stores staff names, not codes, so the codes are recovered by scanning
                ' the Staff table.
                Sec = SRtrim(Reader("HelpStaff"))
                Dim s1, s2 As String
                s1 = ""
                s2 = ""
                Dim Cnt As Integer
                Cnt = 0
                If Sec.Length > 0 Then
                    Dim Cmd3 As OleDb.OleDbCommand
                    Cmd3 = Db.CreateCommand()
                    Cmd3.CommandText = "SELECT * FROM [Staff]"

                    Dim Reader3 As OleDb.OleDbDataReader
                    Reader3 = Cmd3.ExecuteReader()
                    Do While Reader3.Read = True
                        ' This is a substring test. A name matches when it appears anywhere in the
                        ' stored text, matches are taken in Staff table order rather than stored
                        ' order, and the scan stops at the second match.
                        If Sec.Contains(SRtrim(Reader3("Name"))) Then


                            If Cnt = 0 Then
                                s1 = SRtrim(Reader3("Code"))
                                Cnt = 1
                            Else
                                s2 = SRtrim(Reader3("Code"))
                                Exit Do
                            End If

                        End If
                    Loop
                    Reader3.Close()
                End If
                TextBox(3).Text = s1
                TextBox(4).Text = s2

                TextBox(5).Text = SRtrim(Reader("WorkTime1_h"))
                TextBox(6).Text = SRtrim(Reader("WorkTime1_m"))
                TextBox(7).Text = SRtrim(Reader("WorkTime2_h"))
                TextBox(8).Text = SRtrim(Reader("WorkTime2_m"))

                ' These keep the stored values so that a later save or delete can reverse this
                ' slip's point and change effects.
                BeforeTksCode = SRtrim(Reader("TksCode"))
                BeforePoint = SRtrim(Reader("Point"))
                BeforeDate = SRtrim(Reader("Date"))
                BeforeAZukari = SRtrim(Reader("Azukari"))
                BeforeTsurisen = SRtrim(Reader("Tsurisen"))

                Dim Cmd2 As OleDb.OleDbCommand
                Cmd2 = Db.CreateCommand()
                ' Line rows use a 16-character Index: the header's eight digits followed by an
                ' eight-digit line number. This text range picks out all lines of one slip in line
                ' order. Example: header "00000124" covers "0000012400000000" to
                ' "0000012499999999".
                Cmd2.CommandText = "SELECT * FROM " & TABLENAME_SUB & " WHERE " & _
                                        "[Index]>=? AND [Index]<=? " & _
                                        "ORDER BY [Index]"
                AddTextParameter(Cmd2, ID & "00000000")
                AddTextParameter(Cmd2, ID & "99999999")

                Dim Reader2 As OleDb.OleDbDataReader
                Reader2 = Cmd2.ExecuteReader()
                Do While Reader2.Read = True
                    ' Each line row is read into the next ND slot, and NDSize counts the lines
                    ' loaded.
                    UriDRead(ND(NDSize), Reader2)
                    NDSize += 1

                Loop
                Reader2.Close()
                aRet = 0
            End If
            Reader.Close()

            Pt = 0

            DataViewSCR()
            DataView()
            DataViewColor()

            TotalCalc()

            ' A freshly loaded slip counts as unchanged and not new, so Data_SaveChk skips it and
            ' Data_Save would take the update branch.
            EditFlag = 0
            CEditFlag = 0
            gEditFlag = 0
            SetNew = 0

            AddNewLbl.Visible = False

            CommandButtonView()

        Catch ex As Exception

        End Try
        ' These two steps run even when loading failed or threw, because they sit outside the Try.
        BarScanBuffer = ""
        TxtBeforeStr = TextBox(St).Text


        Return aRet
    End Function
    ''' <summary>
    ''' Acts only when EditFlag is nonzero. With Mode 0 it first asks the user, and a reply of 128
    ''' drops the edit by clearing EditFlag without saving. Otherwise it checks the customer, staff,
    ''' help staff and the two times, saves if every check passes, and on failure shows all the
    ''' messages together.
    ''' </summary>
    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer

        ' Each failed check overwrites NewSt, so focus goes to the box of the last failure.
        ' Example: a bad customer together with a bad end time focuses box 7.
        Dim NewSt As Integer = St
        Dim RetNum As Integer = 0
        Dim ErrMsg As String = ""
        Dim Ret As Integer = 0

        If EditFlag <> 0 Then

            Dim Rc As Integer = 0

            If Mode = 0 Then
                If POSSX_Msgbox("データが変更されています。登録しますか？", 17, MSGBOXAPPNAME) = 128 Then
                    Rc = -1
                    EditFlag = 0
                End If
            End If

            If Rc = 0 Then
                If Tks_ChkEnabled(TextBox(1).Text) = False Then
                    RetNum = -1
                    ErrMsg &= "顧客コードが無効です" & Chr(13)
                    NewSt = 1
                End If
                If Staff_ChkEnabled(TextBox(2).Text) = False Then
                    RetNum = -1
                    ErrMsg &= "主担当コードが無効です" & Chr(13)
                    NewSt = 2
                End If
                ' Help staff boxes are optional. A blank box skips the check; only a filled-in
                ' code must be enabled.
                If TextBox(3).Text.Length > 0 Then
                    If Staff_ChkEnabled(TextBox(3).Text) = False Then
                        RetNum = -1
                        ErrMsg &= "ヘルプ１が無効です" & Chr(13)
                        NewSt = 3
                    End If
                End If
                If TextBox(4).Text.Length > 0 Then
                    If Staff_ChkEnabled(TextBox(4).Text) = False Then
                        RetNum = -1
                        ErrMsg &= "ヘルプ２が無効です" & Chr(13)
                        NewSt = 4
                    End If
                End If
                ' A time is checked when either its hour or its minute box is filled, and Val
                ' turns the empty part into 0. Today's date is added only so that IsDate can judge
                ' the time. Example: hour "25" gives "25:00:00" and fails, while "9" with a blank
                ' minute gives "09:00:00" and passes.
                If TextBox(5).Text.Length > 0 Or TextBox(6).Text.Length > 0 Then
                    If IsDate(DateTime.Now.ToString("yyyy/MM/dd") & " " & Val(TextBox(5).Text).ToString("00") & ":" & Val(TextBox(6).Text).ToString("00") & ":00") = False Then
                        RetNum = -1
                        ErrMsg &= "施術開始時間が無効です" & Chr(13)
                        NewSt = 5
                    End If
                End If
                If TextBox(7).Text.Length > 0 Or TextBox(8).Text.Length > 0 Then
                    If IsDate(DateTime.Now.ToString("yyyy/MM/dd") & " " & Val(TextBox(7).Text).ToString("00") & ":" & Val(TextBox(8).Text).ToString("00") & ":00") = False Then
                        RetNum = -1
                        ErrMsg &= "施術終了時間が無効です" & Chr(13)
                        NewSt = 7
                    End If
                End If

                ' The save runs only when every check above passed.
                If RetNum = 0 Then

                    Data_Save(IndexCode)
                    ' Data_Save clears EditFlag only once the slip is written.
                    If EditFlag <> 0 Then Return -1

                    CEditFlag = 0
                    EditFlag = 0
                    gEditFlag = 0

                Else

                    ' All messages collected above appear in one box, one per line.
                    POSSX_Msgbox(ErrMsg, 8, MSGBOXAPPNAME)
                    St = NewSt
                    Ret = -1
                    TextBox(St).Focus()

                End If

                Data_SaveChk = RetNum

            End If

        End If

        ' The result is -1 after failed validation or a failed save. A completed save, a declined
        ' prompt or an unedited slip returns 0.
        Data_SaveChk = Ret

    End Function
    ''' <summary>
    ''' Writes the slip under header index ID. A new slip (SetNew -1) is inserted, with a retry on
    ''' new numbers if the insert fails. An existing slip first has the old slip's points and change
    ''' reversed and is then updated in place. After that the new points are credited, the lines are
    ''' rewritten, customer totals are recalculated and the Before* fields take the saved values.
    ''' Any error rolls back, shows a message and leaves the edit flags set.
    ''' </summary>
    Private Sub Data_Save(ByVal ID As String)
        Dim Cmd As OleDb.OleDbCommand
        Dim ErrMsg As String = ""
        Dim Tran As OleDb.OleDbTransaction = Nothing
        Dim Code As String = ""
        Dim NewCode As Integer = SetNew
        Label14.Text = "登録中・・・"

        Try
            ' MDBWriteWait is paired with MDBWriteWaitEnd on both the success path and the error
            ' path.
            MDBWriteWait()

            ' Sec is the main staff member's section. Sec1 joins the names of the enabled help
            ' staff with a comma, which is the form Data_Set later matches against the Staff
            ' table.
            Dim Sec As String = Staff_GetSection(TextBox(2).Text)
            Dim Sec1 As String = ""
            If Staff_ChkEnabled(TextBox(3).Text) = True Then
                Sec1 &= Staff_GetName(TextBox(3).Text)
            End If
            If Staff_ChkEnabled(TextBox(4).Text) = True Then
                If Sec1.Length > 0 Then
                    Sec1 &= ","
                End If
                Sec1 &= Staff_GetName(TextBox(4).Text)
            End If

            If SetNew = -1 Then ' 新規登録

                ' Repeats until one insert commits. A failed insert, such as one with a duplicate
                ' key, is rolled back, and a new slip number and index are fetched before the next
                ' try.
                Do

                    Try
                        Cmd = Db.CreateCommand()
                        Tran = Db.BeginTransaction()
                        Cmd.Transaction = Tran

                        Cmd.CommandText = "INSERT INTO " & TABLENAME_MAIN & _
                                      "(" & _
                                            "[Index],[Code],[Date],[TksCode]," & _
                                            "[SectionCode],[StaffCode],[HelpStaff],[Genkin],[UriClass]," & _
                                            "[WorkTime1_h],[WorkTime1_m],[WorkTime2_h],[WorkTime2_m],[WorkTime]," & _
                                            "[MinTotal],[Nebiki1],[Tax],[Nebiki2],[Total]," & _
                                            "[Point],[Pos],[Azukari],[Tsurisen],[ADDCL],[ADDDateTime],[EDITCL],[EDITDateTime]" & _
                                        ") VALUES (" & _
                                            "?,?,?,?," & _
                                            "?,?,?,?,?," & _
                                            "?,?,?,?,?," & _
                                            "?,?,?,?,?," & _
                                            "?,'2',?,?,?,?,?,?" & _
                                        ")"
                        ' Val followed by the "00000000" format normalises the index, so "124" is
                        ' stored as "00000124".
                        AddTextParameter(Cmd, Val(ID).ToString("00000000"))
                        AddTextParameter(Cmd, DenNum)
                        AddTextParameter(Cmd, Date1)
                        AddTextParameter(Cmd, TextBox(1).Text)
                        AddTextParameter(Cmd, Sec)
                        AddTextParameter(Cmd, TextBox(2).Text)
                        AddTextParameter(Cmd, Sec1)
                        AddTextParameter(Cmd, Genkin)
                        AddTextParameter(Cmd, UriClass)
                        AddTextParameter(Cmd, TextBox(5).Text)
                        AddTextParameter(Cmd, TextBox(6).Text)
                        AddTextParameter(Cmd, TextBox(7).Text)
                        AddTextParameter(Cmd, TextBox(8).Text)
                        AddTextParameter(Cmd, GetWorkTime())
                        AddTextParameter(Cmd, MinTotalLbl.Text)
                        AddTextParameter(Cmd, Nebiki1Lbl.Text)
                        AddTextParameter(Cmd, TaxLbl.Text)
                        AddTextParameter(Cmd, Nebiki2Lbl.Text)
                        AddTextParameter(Cmd, TotalLbl.Text)
                        ' The Point column holds the net of points earned minus points used; 30
                        ' earned and 10 used store "20".
                        AddTextParameter(Cmd, (PointGet - PointUse).ToString)
                        AddTextParameter(Cmd, Azukari)
                        AddTextParameter(Cmd, Tsurisen)
                        ' ClientNo and the current time fill both the added-by and the edited-by
                        ' columns of a new row.
                        AddTextParameter(Cmd, Cfg.ClientNo)
                        AddTextParameter(Cmd, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
                        AddTextParameter(Cmd, Cfg.ClientNo)
                        AddTextParameter(Cmd, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
                        Try
                            Cmd.ExecuteNonQuery()
                            Tran.Commit()
                            Exit Do
                        Catch ex As Exception
                            Tran.Rollback()
                            '失敗した場合　別の番号を取得する
                            DenNum = GetNewDenNum(IndexCode)
                            ' ID takes the new index so that the header, the line rows and the
                            ' receipt below all use the same key.
                            ID = IndexCode
                        End Try

                    Catch ex As Exception
                        ' Errors outside the inner insert, such as a failure to begin the
                        ' transaction, leave the loop and reach the outer handler.
                        Throw

                    End Try
                Loop
                IndexCode = ID

            Else ' 修正書き込み

                ' Before the update, the old customer loses the old slip's points and
                ' Cfg.PosChange is moved by old change minus old amount received. If GetNumStr
                ' yields 500 and 2000 for those, PosChange changes by -1500.
                If DefPointMode <> 0 Then
                    Tks_PointMinus(BeforeTksCode, CInt(Val(BeforePoint)))
                End If
                Cfg.PosChange = CLng(Cfg.PosChange + Val(GetNumStr(BeforeTsurisen)) - Val(GetNumStr(BeforeAZukari)))

                '書き込み
                Cmd = Db.CreateCommand()
                Tran = Db.BeginTransaction()
                Cmd.Transaction = Tran

                Cmd.CommandText = "UPDATE " & TABLENAME_MAIN & _
                                    " SET" & _
                                        "[Code]=?," & _
                                        "[Date]=?," & _
                                        "[TksCode]=?," & _
                                        "[SectionCode]=?," & _
                                        "[StaffCode]=?," & _
                                        "[HelpStaff]=?," & _
                                        "[Genkin]=?," & _
                                        "[UriClass]=?," & _
                                        "[WorkTime1_h]=?," & _
                                        "[WorkTime1_m]=?," & _
                                        "[WorkTime2_h]=?," & _
                                        "[WorkTime2_m]=?," & _
                                        "[WorkTime]=?," & _
                                        "[MinTotal]=?," & _
                                        "[Nebiki1]=?," & _
                                        "[Tax]=?," & _
                                        "[Nebiki2]=?," & _
                                        "[Total]=?," & _
                                        "[Point]=?," & _
                                        "[Pos]='2'," & _
                                        "[Azukari]=?," & _
                                        "[Tsurisen]=?," & _
                                        "[EDITCL]=?," & _
                                        "[EDITDateTime]=?" & _
                                    " WHERE [Index]=?"
                AddTextParameter(Cmd, DenNum)
                AddTextParameter(Cmd, Date1)
                AddTextParameter(Cmd, TextBox(1).Text)
                AddTextParameter(Cmd, Sec)
                AddTextParameter(Cmd, TextBox(2).Text)
                AddTextParameter(Cmd, Sec1)
                AddTextParameter(Cmd, Genkin)
                AddTextParameter(Cmd, UriClass)
                AddTextParameter(Cmd, TextBox(5).Text)
                AddTextParameter(Cmd, TextBox(6).Text)
                AddTextParameter(Cmd, TextBox(7).Text)
                AddTextParameter(Cmd, TextBox(8).Text)
                AddTextParameter(Cmd, GetWorkTime())
                AddTextParameter(Cmd, MinTotalLbl.Text)
                AddTextParameter(Cmd, Nebiki1Lbl.Text)
                AddTextParameter(Cmd, TaxLbl.Text)
                AddTextParameter(Cmd, Nebiki2Lbl.Text)
                AddTextParameter(Cmd, TotalLbl.Text)
                AddTextParameter(Cmd, (PointGet - PointUse).ToString)
                AddTextParameter(Cmd, Azukari)
                AddTextParameter(Cmd, Tsurisen)
                AddTextParameter(Cmd, Cfg.ClientNo)
                AddTextParameter(Cmd, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
                ' The key is bound last because the WHERE clause follows SET in the text; moving
                ' it would shift every binding.
                AddTextParameter(Cmd, ID)
                Try
                    Cmd.ExecuteNonQuery()
                    Tran.Commit()
                Catch ex As Exception
                    ' The row still holds the old slip, so its points and change go back.
                    If DefPointMode <> 0 Then Tks_PointPlus(BeforeTksCode, CInt(Val(BeforePoint)))
                    Cfg.PosChange = CLng(Cfg.PosChange - Val(GetNumStr(BeforeTsurisen)) + Val(GetNumStr(BeforeAZukari)))
                    Throw
                End Try

            End If
            ' The current customer is credited with the net points only after the header is
            ' written, for inserts and updates alike.
            If DefPointMode <> 0 Then
                Tks_PointPlus(TextBox(1).Text, CInt(PointGet - PointUse))
            End If

            ' Runs before the lines are inserted again under the same header index.
            Data_Delete_LineMemo(ID)

            ' 行データ書き込み
            Dim NewNo As Integer = 0

            ' Each line commits in its own transaction. A failed line rolls back only itself,
            ' shows a message and lets the loop continue. NewNo does not advance on failure, so
            ' the next line reuses that number and the numbers stay gap-free.
            For i As Integer = 0 To NDSize - 1
                With ND(i)

                    Try
                        Cmd = Db.CreateCommand()
                        Tran = Db.BeginTransaction()
                        Cmd.Transaction = Tran
                        Cmd.CommandText = "INSERT INTO " & TABLENAME_SUB & _
                            "(" & _
                                  "[Index],[RefIndex],[Code],[Date],[TksCode]," & _
                                  "[SectionCode],[StaffCode],[HelpStaff],[Genkin],[UriClass],[Pos]," & _
                                  "[ItemCode],[ItemClass1Code],[ItemClass2Code],[Flag]," & _
                                  "[ZeiKubun],[PKubun],[P],[WariMode],[WariPar]," & _
                                  "[PointRiyou1],[PointRiyou2]," & _
                                  "[ItemName],[Suryo],[Point],[Unit],[Tanka],[Kingaku]" & _
                            ") VALUES (" & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?,'2'," & _
                                "?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?," & _
                                "?,?,?,?,?,?" & _
                            ")"
                        AddTextParameter(Cmd, Val(ID).ToString("00000000") & NewNo.ToString("00000000"))
                        AddTextParameter(Cmd, Val(ID).ToString("00000000"))
                        AddTextParameter(Cmd, DenNum)
                        AddTextParameter(Cmd, Date1)
                        AddTextParameter(Cmd, TextBox(1).Text)
                        AddTextParameter(Cmd, Sec)
                        AddTextParameter(Cmd, TextBox(2).Text)
                        AddTextParameter(Cmd, Sec1)
                        AddTextParameter(Cmd, Genkin)
                        AddTextParameter(Cmd, UriClass)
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
                        Tran.Commit()
                        NewNo += 1

                    Catch ex As Exception
                        Try : Tran.Rollback() : Catch ex2 As Exception : End Try
                        POSSX_Msgbox("登録できませんでした" & Chr(13) & ex.Message, 8, MSGBOXAPPNAME)
                    End Try
                End With
            Next

            ' Totals are recalculated for the customer and date held before the save. The Before*
            ' fields then move to the saved values, and the new customer and date are recalculated
            ' as well, so a change of customer or date updates both.
            UriCalcTks(BeforeTksCode, BeforeDate) '2015/06/23

            BeforeTksCode = TextBox(1).Text
            BeforeDate = Date1
            BeforePoint = (PointGet - PointUse).ToString
            BeforeAZukari = Azukari
            BeforeTsurisen = Tsurisen

            UriCalcTks(BeforeTksCode, BeforeDate) '2015/06/23

            MDBWriteWaitEnd()

            DefDate = Date1

            ' Reached only when no exception escaped. The handler below exits with these flags
            ' still set, and Data_SaveChk relies on that.
            EditFlag = 0
            CEditFlag = 0
            gEditFlag = 0
            SetNew = 0

        Catch ex As Exception
            ' Tran may be Nothing or already committed, so any error from the rollback itself is
            ' ignored.
            Try : Tran.Rollback() : Catch ex2 As Exception : End Try
            MDBWriteWaitEnd()
            POSSX_Msgbox("登録できませんでした" & Chr(13) & ex.Message, 8, MSGBOXAPPNAME)
            Exit Sub
        End Try

        AddNewLbl.Visible = False

        ' Runs only after a successful save. Receipt printing takes precedence, and the drawer is
        ' opened only when receipt printing is not set for this screen.
        If Cfg.ClientAllFunctionEnabled = 0 Or Cfg.ClientEditon = 3 Then
            If Cfg.ResheetPrn = 1 And Cfg.ResheetPrn_Pos = 1 Then
                ResheetRegi(ID)
            ElseIf Cfg.CashDrawer = 1 And Cfg.CashDrawer_Pos = 1 Then

                Call CashDrawerOpen(SerialPort2, Cfg.CashDrawer_Connect, Cfg.CashDrawer_Com, Cfg.CashDrawer_Baudrate, Cfg.CashDrawer_ParityBit, Cfg.CashDrawer_DataBit, Cfg.CashDrawer_StopBit, Cfg.CashDrawer_HandShake, Cfg.CashDrawer_Command, 1)

            End If
        End If

        BeforeAZukari = Azukari
        BeforeTsurisen = Tsurisen

    End Sub
    ''' <summary>
    ''' A slip that was never saved (SetNew -1) is only cleared. Otherwise its points and change are
    ''' taken back, the header and lines are deleted, and the old customer's totals are
    ''' recalculated. Either way the form is reset and focus returns to the TxtInitialize field,
    ''' unless the header delete fails: then the points and change go back and the slip stays shown.
    ''' </summary>
    Private Sub Data_Delete(ByVal ID As String)
        If SetNew <> -1 Then
            Dim Tran As OleDb.OleDbTransaction = Nothing
            Try
                If DefPointMode <> 0 Then
                    Tks_PointMinus(BeforeTksCode, CInt(Val(BeforePoint)))
                End If
                Cfg.PosChange = CLng(Cfg.PosChange + Val(GetNumStr(BeforeTsurisen)) - Val(GetNumStr(BeforeAZukari)))

                Dim Cmd As OleDb.OleDbCommand
                Cmd = Db.CreateCommand()
                Tran = Db.BeginTransaction()
                Cmd.Transaction = Tran
                ' The header is deleted in its own transaction, and the line rows are handled only
                ' after it commits.
                Cmd.CommandText = "DELETE FROM " & TABLENAME_MAIN & " WHERE [Index]=?"
                AddTextParameter(Cmd, ID)
                Cmd.ExecuteNonQuery()
                Tran.Commit()

                Data_Delete_LineMemo(ID)

            Catch ex As Exception
                ' The slip stays, so its points and change go back and the form keeps it.
                Try : Tran.Rollback() : Catch ex2 As Exception : End Try
                If DefPointMode <> 0 Then Tks_PointPlus(BeforeTksCode, CInt(Val(BeforePoint)))
                Cfg.PosChange = CLng(Cfg.PosChange - Val(GetNumStr(BeforeTsurisen)) + Val(GetNumStr(BeforeAZukari)))
                POSSX_Msgbox("削除できませんでした" & Chr(13) & ex.Message, 8, MSGBOXAPPNAME)
                Exit Sub
            End Try
            ' The deleted slip's customer and date are recalculated so that its amounts stop
            ' counting.
            UriCalcTks(BeforeTksCode, BeforeDate) '2015/06/23

            Data_Init()

        Else
            Data_Init()
        End If

        ' This runs on both branches, including the never-saved slip.
        St = TxtInitialize
        TextBox(St).Focus()

    End Sub

End Class
