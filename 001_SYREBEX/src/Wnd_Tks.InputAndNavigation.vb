' Handles the input side of a form built from numbered text boxes: focus highlighting, reactions
' to edits in particular boxes, Tab handling and stepping through the rows of TABLENAME ordered by
' their Index column. GotFocus stores the focused box number in St, saves its text, clears the
' barcode buffer and colours the box, and LostFocus restores the colour from TxtBkColor.
' Textbox_ChangeSub turns the code typed into a given box into display: an age label, a
' highlighted option label or a looked-up name in a RefTxt box. The four RecMove methods read the
' table sorted by Index, load a row with Data_Set or clear the form with Data_Init depending on
' SetNew and IndexCode, and then put focus on box TxtInitialize. Two background workers show a
' waiting panel while InvokeCounter is zero and refresh the list view on the UI thread.
Partial Public Class Wnd_Tks
    Inherits System.Windows.Forms.Form

    Dim TABLENAME, MSGBOXAPPNAME As String
    ''' <summary>
    ''' Normal background colour of each box, indexed by box number; LostFocus restores from it, so
    ''' it needs an entry for every box that can take focus.
    ''' </summary>
    Dim TxtBkColor() As Color
    ''' <summary>
    ''' Index value of the displayed record; RecMovePrevious compares it as a string and RecMoveNext
    ''' compares it numerically through Val.
    ''' </summary>
    Dim IndexCode As String
    ''' <summary>
    ''' When -1, RecMovePrevious jumps to the highest Index row and RecMoveNext clears the form
    ''' instead of searching.
    ''' </summary>
    Dim SetNew As Integer
    ''' <summary>
    ''' St holds the number of the box that has focus, set by GotFocus and reset by the RecMove
    ''' methods; Key_Shift = 1 makes Tab move backward.
    ''' </summary>
    Dim St, Key_Shift As Integer
    Dim TxtInitialize As Integer

    Dim TxtBeforeStr As String
    Dim CEditFlag As Integer
    ''' <summary>
    ''' BackgroundWorker1 keeps the waiting panel visible for as long as this stays zero.
    ''' </summary>
    Dim InvokeCounter As Integer
    Dim BFocus As Integer
    Dim BarScanBuffer As String
    Dim BarTxtBeforeStr As String

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents RefTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents RefTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents RefTxt3 As System.Windows.Forms.TextBox
    Friend WithEvents RefTxt4 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label

    '参照共通コントロールのコンテンツ
    Private Sub Textbox_ChangeSub(ByVal Index As Integer)
        ' Called with the number of the box whose text changed; each case refreshes only the
        ' display that depends on that box.
        Dim MyName As String = ""
        Try
            Select Case Index
                Case 12, 13, 14 '年・月・日の変更による年齢の表示処理
                    ' Age comes from the year, month and day boxes together, so a change in any of
                    ' the three recomputes it; an empty result clears the label, and a result of
                    ' "42" shows as "(42歳)".
                    MyName = Tks_GetYearsOld(TextBox(12).Text, TextBox(13).Text, TextBox(14).Text)
                    If MyName.Length > 0 Then
                        Label35.Text = "(" & MyName & "歳)"
                    Else
                        Label35.Text = ""
                    End If
                Case 15 '性別
                    ' Both labels are reset first so that at most one stays highlighted; Val gives
                    ' 1 for Label16, 2 for Label17, and any other text, including empty (Val = 0),
                    ' leaves neither marked.
                    Label16.BackColor = Me.BackColor
                    Label16.BorderStyle = BorderStyle.None
                    Label17.BackColor = Me.BackColor
                    Label17.BorderStyle = BorderStyle.None
                    Select Case Val(TextBox(Index).Text)
                        Case 1
                            Label16.BackColor = Color.LightSkyBlue
                            Label16.BorderStyle = BorderStyle.FixedSingle
                        Case 2
                            Label17.BackColor = Color.Pink
                            Label17.BorderStyle = BorderStyle.FixedSingle
                    End Select
                Case 16
                    RefTxt1.Text = TksClass_GetName(TextBox(Index).Text)
                Case 17
                    RefTxt2.Text = TksClass_GetName(TextBox(Index).Text)
                Case 18
                    RefTxt3.Text = TksClass_GetName(TextBox(Index).Text)
                Case 19
                    RefTxt4.Text = Staff_GetName(TextBox(Index).Text)
                    ' The section name is found through the staff member's section code, so a
                    ' single staff code fills both RefTxt4 and RefTxt6.
                    RefTxt6.Text = Section_GetName(Staff_GetSection(TextBox(Index).Text))
                Case 22 '使用区分
                    ' Same reset-then-mark pattern as the gender labels: 1 marks Label12 in light
                    ' cyan, 2 marks Label11 in grey.
                    Label12.BackColor = Me.BackColor
                    Label12.BorderStyle = BorderStyle.None
                    Label11.BackColor = Me.BackColor
                    Label11.BorderStyle = BorderStyle.None
                    Select Case Val(TextBox(Index).Text)
                        Case 1
                            Label12.BackColor = ColorTranslator.FromWin32(RGB(192, 255, 255))
                            Label12.BorderStyle = BorderStyle.FixedSingle
                        Case 2
                            Label11.BackColor = Color.LightGray
                            Label11.BorderStyle = BorderStyle.FixedSingle
                    End Select
                Case 23 '登録可否
                    Label21.BackColor = Me.BackColor
                    Label21.BorderStyle = BorderStyle.None
                    Label20.BackColor = Me.BackColor
                    Label20.BorderStyle = BorderStyle.None
                    Select Case Val(TextBox(Index).Text)
                        Case 1
                            Label21.BackColor = ColorTranslator.FromWin32(RGB(192, 255, 255))
                            Label21.BorderStyle = BorderStyle.FixedSingle
                        Case 2
                            Label20.BackColor = Color.LightGray
                            Label20.BorderStyle = BorderStyle.FixedSingle
                    End Select
                Case 24 '優先度
                    Label38.BackColor = Me.BackColor
                    Label38.BorderStyle = BorderStyle.None
                    Label29.BackColor = Me.BackColor
                    Label29.BorderStyle = BorderStyle.None
                    Select Case Val(TextBox(Index).Text)
                        Case 1
                            Label38.BackColor = ColorTranslator.FromWin32(RGB(192, 255, 255))
                            Label38.BorderStyle = BorderStyle.FixedSingle
                        Case 2
                            Label29.BackColor = Color.LightGray
                            Label29.BorderStyle = BorderStyle.FixedSingle
                    End Select
                Case 25 '利用目的
                    RefTxt5.Text = TksMotive_GetName(TextBox(Index).Text)
            End Select
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myTBX As TextBox = CType(sender, TextBox)
        Dim myTBXname As String = myTBX.Name
        Dim baseName As String = "TextBox"
        ' The box number is the digits after "TextBox" in the control name, so "TextBox19" gives
        ' 19; this runs before the Try block, so a name without a numeric suffix raises an error
        ' here.
        Dim Index As Integer = CType(myTBXname.Substring(baseName.Length, myTBXname.Length - baseName.Length), Integer)

        'バーコード用バッファ
        BarScanBuffer = ""
        ' The barcode buffer starts empty on every focus change, with box 5's current text kept as
        ' its starting point.
        BarTxtBeforeStr = TextBox(5).Text

        BFocus = 0

        ' KeyPreview lets the form see key presses before the focused box does.
        Me.KeyPreview = True

        Try
            ' TabStop is on only while a box has focus, and LostFocus turns it off again, so Tab
            ' movement comes from PreviewKeyDown rather than from the normal tab order.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            Select Case Index
                Case 16, 17, 18
                    ' Boxes 16 to 19 and 25 hold codes, so entering one loads its matching
                    ' selection list.
                    TksClassSet(Index)
                Case 19
                    StaffSet()
                Case 25
                    TksMotiveSet()
            End Select
            ' The text on entry is kept and all of it is selected, so typing replaces the old
            ' value.
            TxtBeforeStr = TextBox(Index).Text
            TextBox(Index).SelectAll()
            St = Index

            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            CEditFlag = 0

        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myTBX As TextBox = CType(sender, TextBox)
        Dim myTBXname As String = myTBX.Name
        Dim baseName As String = "TextBox"
        Dim Index As Integer = CType(myTBXname.Substring(baseName.Length, myTBXname.Length - baseName.Length), Integer)

        TextBox(Index).BackColor = TxtBkColor(Index)
        TextBox(Index).TabStop = False

        Try
            If CEditFlag <> 0 Then
                Select Case Index
                End Select
            End If
        Catch ex As Exception
        End Try
        If CEditFlag <> 0 Then
        End If
    End Sub
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim myTBX As TextBox = CType(sender, TextBox)
        Dim myTBXname As String = myTBX.Name
        Dim baseName As String = "TextBox"
        Dim Index As Integer = CType(myTBXname.Substring(baseName.Length, myTBXname.Length - baseName.Length), Integer)
        Try
            ' On Tab, RefarenceCursorMove gets 1 when Shift is marked as held and 0 otherwise, and
            ' focus then goes to whichever box St names after that call.
            Select Case e.KeyCode
                Case Keys.Tab

                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                    Else
                        RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()

            End Select
        Catch ex As Exception

        End Try
    End Sub
    '移動処理1
    Private Sub RecMovePrevious()
        Dim MyCode As String
        Dim SeekFlg As Integer
        Dim MyPreCode As String
        SeekFlg = -1
        MyCode = ""
        Dim LoopCt As Integer = 0
        MyPreCode = ""
        Try
            ' With SetNew = -1 there is no current record, so the row with the highest Index is
            ' loaded.
            If SetNew = -1 Then
                Dim Cmd = Db.CreateCommand()
                Cmd.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
                Using DrT As OleDb.OleDbDataReader = Cmd.ExecuteReader()
                If DrT.Read = True Then
                    Data_Set(SRtrim(DrT("Index")))
                End If
                DrT.Close()
                End Using
                Exit Try
            End If

            Dim Cmd1 = Db.CreateCommand()
            Cmd1.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
            Using Dr1 As OleDb.OleDbDataReader = Cmd1.ExecuteReader()

            ' Rows come in descending order; once the row equal to IndexCode is found, the next
            ' row read is the previous record. For rows 5, 3, 1 and IndexCode "3", row 3 sets
            ' LoopCt and row 1 is loaded.
            While Dr1.Read = True
                If LoopCt = 0 Then
                    MyCode = SRtrim(Dr1("Index"))
                    If MyCode = IndexCode Then
                        LoopCt = -1
                    End If
                Else
                    Data_Set(SRtrim(Dr1("Index")))
                    SeekFlg = 0
                    Exit While
                End If
                MyPreCode = SRtrim(Dr1("Index"))
            End While
            ' SeekFlg stays -1 when IndexCode is the lowest row or is not found, and the user then
            ' sees the message.
            If SeekFlg = -1 Then
                SX_Msgbox("これ以上前のレコードはありません", 8, MSGBOXAPPNAME)
            End If
            Dr1.Close()
            End Using
        Catch ex As Exception
            SX_Msgbox(ex.Message, 8, MSGBOXAPPNAME)
        End Try
        ' Every outcome, including an error, ends with focus on the first input box.
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub
    Private Sub RecMoveNext()
        Dim NmKey As String
        Dim ws2_Str, ws_Str As String
        NmKey = -1
        Dim ChkFlg As Integer = 0
        ws_Str = ""
        ws2_Str = ""
        Try
            If SetNew = -1 Then
                Data_Init()
                Exit Try
            End If

            Dim Cmd1 = Db.CreateCommand()
            Cmd1.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
            Using Dr1 As OleDb.OleDbDataReader = Cmd1.ExecuteReader()
            ' Rows come in descending order, and ws2_Str trails one row behind, so it holds the
            ' next higher Index once a row at or below IndexCode is reached. For rows 5, 3, 1 and
            ' IndexCode 3, reading 3 sets NmKey and the next pass loads 5; for IndexCode 5 nothing
            ' is higher, so ws2_Str is empty and the form is cleared.
            While Dr1.Read = True
                If NmKey = 0 Then
                    If ws2_Str.Length = 0 Then
                        Data_Init()
                    Else
                        Data_Set(ws2_Str)
                    End If
                    ChkFlg = -1
                    Exit While
                End If
                ws2_Str = ws_Str
                ws_Str = SRtrim(Dr1("INDEX"))
                If Val(ws_Str) <= Val(IndexCode) Then
                    NmKey = 0
                End If
            End While
            Dr1.Close()
            End Using
            ' Covers a match on the last row read, where the loop ends before the next pass could
            ' load it: for rows 5, 3, 1 and IndexCode 2, row 1 matches and "3" is loaded here.
            If ChkFlg = 0 Then
                If ws2_Str.Length = 0 Then
                    Data_Init()
                Else
                    Data_Set(ws2_Str)
                End If
            End If
        Catch ex As Exception
        End Try
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub
    Private Sub RecMoveTop()
        Try
            Dim Cmd1 = Db.CreateCommand()
            ' Ascending order makes the first row read the lowest Index; an empty table leaves the
            ' form unchanged.
            Cmd1.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index]"
            Using Dr1 As OleDb.OleDbDataReader = Cmd1.ExecuteReader()
            If Dr1.Read = True Then
                Data_Set(SRtrim(Dr1("Index")))
            End If
            Dr1.Close()
            End Using
        Catch ex As Exception
        End Try
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub
    Private Sub RecMoveBottom()
        Try
            Dim Cmd1 = Db.CreateCommand()
            ' Descending order makes the first row read the highest Index.
            Cmd1.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
            Using Dr1 As OleDb.OleDbDataReader = Cmd1.ExecuteReader()
            If Dr1.Read = True Then
                Data_Set(SRtrim(Dr1("Index")))
            End If
            Dr1.Close()
            End Using
        Catch ex As Exception
        End Try
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub
    '検索画面処理
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' The half-second wait means the panel is shown only when InvokeCounter is still zero
            ' after that time.
            System.Threading.Thread.Sleep(500)
            If InvokeCounter = 0 Then
                ' Panel changes go through Invoke because a worker thread cannot touch controls
                ' directly; the panel stays visible until InvokeCounter becomes nonzero.
                Me.Invoke(New PanelTrue(AddressOf PanelTrueExecute))
                While InvokeCounter = 0
                    System.Windows.Forms.Application.DoEvents()
                End While
                Me.Invoke(New PanelTrue(AddressOf PanelFalseExecute))
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub PanelTrueExecute()
        Panel1.Visible = True
        Panel1.Refresh()
    End Sub
    '----
    Private Sub PanelFalseExecute()
        Panel1.Visible = False
        Panel1.Refresh()
    End Sub
    '----
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Try
            ' LV1View runs on the UI thread through Invoke, since it works on the form's controls.
            Me.Invoke(New LV1ViewExe(AddressOf LV1View))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Data_Init_Font_Size()
        Try
            ' Only font modes 9 to 12 change the list view font; any other value leaves it as it
            ' is.
            Select Case Cfg.FontMode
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
End Class
