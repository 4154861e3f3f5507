' Imports customer records from a CSV, TXT or XLS file. The chosen file is read through OLE DB
' into the FData grid, and the user maps each target customer field to a source column using a
' scrolling column of combo boxes. The mapped rows are previewed in ListView1, and on confirmation
' each row is written into the Tks and memo tables through the shared Db connection. Load starts
' Timer1, whose single tick runs Data_Init. Every file choice runs OpenDB, SetDB, ReadLV1,
' Data_View and ModeDraw in that order. CCNum, Pt, Fx and CCPointer are shared between the
' handlers, and DataSet and ComboSet stop the preview from being rebuilt while combo boxes are
' being filled or selected in code.
Imports System.Data.OleDb

Public Class Wnd_SystemCSVInport
    ''' <summary>
    ''' Number of label/combo pairs in the mapping window. Loops look up ComboBox1..ComboBox14 and
    ''' CLbl1..CLbl14 by name, so this must match the controls on the form.
    ''' </summary>
    Dim COMBOSIZE As Integer = 14
    ''' <summary>
    ''' Used by the code lookup in ReadData and by GetNewIndex. The DELETE and INSERT statements
    ''' write the table name out directly.
    ''' </summary>
    Dim TABLENAME As String = "[Tks]"

    ''' <summary>
    ''' Holds the back colour each text box had at Load, so that TextBox_LostFocus can undo the
    ''' highlight that TextBox_GotFocus paints.
    ''' </summary>
    Dim TxtBkColor(50) As Color

    ''' <summary>
    ''' Set to -1 by Data_View while it selects combo items in code. While it is nonzero, ReadLV1
    ''' does nothing and TextBox_Change leaves EditFlag alone.
    ''' </summary>
    Dim DataSet As Integer
    ''' <summary>
    ''' Index of the first target field shown in the combo window, taken from VScrollBar1. Combo i
    ''' edits field Pt+i-1.
    ''' </summary>
    Dim Pt As Integer
    ''' <summary>
    ''' Number (1..3) of the text box that currently has focus. GotFocus, the click handlers and the
    ''' key navigation all update it.
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' Set to -1 by a text edit or a changed mapping, and to 0 at the end of Data_Init.
    ''' </summary>
    Dim EditFlag As Integer
    ''' <summary>
    ''' Each is 1 or 0, taken from the last key event. Together they choose the step size of
    ''' Button14/Button15 and the captions shown by RecordButtonView.
    ''' </summary>
    Dim Key_Shift As Integer, Key_Alt As Integer, Key_Ctrl As Integer

    ''' <summary>
    ''' TxtBeforeStr keeps the text a box had when it got focus, so Escape can put it back.
    ''' TxtStart..TxtEnd is the range of text boxes that keyboard navigation moves through.
    ''' </summary>
    Dim TxtInitialize As Integer, TxtStart As Integer, TxtEnd As Integer, TxtBeforeStr As String, wkBackColor As Color

    ''' <summary>
    ''' 0 until OpenDB has read at least one row without error, then 1. ModeDraw uses it to show or
    ''' hide the mapping controls.
    ''' </summary>
    Dim InportMode As Integer

    ''' <summary>
    ''' For each target field f, the 1-based number of the source column mapped to it, or 0 for
    ''' unassigned. This equals the combo SelectedIndex, because SetDB puts the placeholder at item
    ''' 0 and column k at item k.
    ''' </summary>
    Dim CCNum(100) As Integer
    ''' <summary>
    ''' Captions for the target fields, filled by Data_Init. Their positions must match the fixed
    ''' CCNum indexes that ReadData reads.
    ''' </summary>
    Dim CCStr(100) As String
    Dim CCSize As Integer

    Dim FileStr As String
    Dim FilePath As String

    Dim CCRecordSize As Integer
    ''' <summary>
    ''' Offset, counted after the skipped header row, of the sample row whose values fill the combo
    ''' lists. The row used is CCPointer+Fx.
    ''' </summary>
    Dim CCPointer As Integer

    ''' <summary>
    ''' Source cells indexed (column, row), with columns 0..500 and rows 0..30000. OpenDB stops at
    ''' the row upper bound, so at most 30001 rows are kept.
    ''' </summary>
    Dim FData(500, 30000) As String
    ''' <summary>
    ''' FDataSize is the number of rows stored in FData. FDataFieldSize is the largest column count
    ''' seen in any row.
    ''' </summary>
    Dim FDataSize As Integer
    Dim FDataFieldSize As Integer

    ''' <summary>
    ''' Set to 1 when the first file row is a header to skip, else 0. It follows the TextBox2 choice
    ''' and offsets the preview, the sample row, the import loop and the shown count.
    ''' </summary>
    Dim Fx As Integer
    ''' <summary>
    ''' Keyboard handler; KeyPreview is enabled in Load, so it also sees keys typed in the text
    ''' boxes. Up passes 1 and Down passes 0 to CursorMove, and Enter passes the Shift flag, so
    ''' Shift+Enter moves like Up. F4, Shift/Alt+Down and Shift+End open the file picker for the
    ''' focused box. F7 confirms the import and F9 cancels.
    ''' </summary>
    Private Sub Wnd_SystemCSVInport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim Dm As Integer

        Dm = 0

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Escape
                ' Puts back the text captured in TextBox_GotFocus and leaves the caret at the end
                ' with nothing selected.
                Me.TextBox(St).Text = TxtBeforeStr
                Me.TextBox(St).SelectionStart = TextBox(St).Text.Length
                Me.TextBox(St).SelectionLength = 0
            Case System.Windows.Forms.Keys.Up
                St = CursorMove(St, 1, TxtStart, TxtEnd)
                TextBox(St).Focus()
            Case System.Windows.Forms.Keys.Down
                ' The modifier flags are those stored by the previous key event. Pressing Shift
                ' first records Key_Shift=1, so the later Down press opens the picker instead of
                ' moving focus.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Dm = -1
                Else
                    St = CursorMove(St, 0, TxtStart, TxtEnd)
                    TextBox(St).Focus()
                End If
            Case System.Windows.Forms.Keys.Enter, Keys.Return
                St = CursorMove(St, Key_Shift, TxtStart, TxtEnd)
                TextBox(St).Focus()
            Case System.Windows.Forms.Keys.PageUp
            Case System.Windows.Forms.Keys.PageDown
            Case System.Windows.Forms.Keys.F1
            Case System.Windows.Forms.Keys.F2
            Case System.Windows.Forms.Keys.F3
            Case System.Windows.Forms.Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                Dm = -1
            Case System.Windows.Forms.Keys.F5
            Case System.Windows.Forms.Keys.F6
            Case System.Windows.Forms.Keys.F7
                FunctionMenu(1)
            Case System.Windows.Forms.Keys.F8
            Case System.Windows.Forms.Keys.F9
                FunctionMenu(2)
            Case System.Windows.Forms.Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    Dm = -1
                End If

        End Select

        ' After a picker was opened (Dm=-1) all flags are cleared. Otherwise they are read from
        ' this event's KeyData so that the next key sees them.
        If Dm = 0 Then
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            Key_Shift = 0
            Key_Alt = 0 : Key_Ctrl = 0
        End If

        ' Keeps the captions of the record buttons in step with the modifiers now held.
        RecordButtonView()

    End Sub
    ''' <summary>
    ''' Only box 1, the file path, has a picker; any other index does nothing. After OK, the full
    ''' reload runs in order: OpenDB fills FData, SetDB rebuilds the combo lists, ReadLV1 draws the
    ''' preview, Data_View restores the selections, and ModeDraw sets which controls are visible.
    ''' Exceptions are swallowed and the modifier flags are reset.
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Dim dlg As OpenFileDialog

        Try

            Select Case Index
                Case 1
                    dlg = OpenFileDialog1
                    dlg.InitialDirectory = DesktopFolder()
                    dlg.Filter = "読込可能なファイル(*.csv,*.txt,*.xls)|*.csv;*.txt;*.xls|All files (*.*)|*.*"
                    dlg.FilterIndex = 1
                    dlg.RestoreDirectory = True
                    dlg.FileName = ""

                    If dlg.ShowDialog() = DialogResult.OK Then
                        ' FilePath is stored before the box text is set. When TextBox1 later loses
                        ' focus, its text then equals FilePath and TextBox_LostFocus does not load
                        ' the file a second time.
                        FilePath = dlg.FileName
                        TextBox(1).Text = FilePath
                        OpenDB(FilePath)
                        SetDB()
                        ReadLV1()
                        Data_View()
                        ModeDraw()
                    End If

            End Select

        Catch ex As Exception
        End Try
        Key_Shift = 0 : Key_Alt = 0 : Key_Ctrl = 0

    End Sub

    ''' <summary>
    ''' Marks Enter and Escape as handled so they are not passed on as typed characters; KeyDown has
    ''' already acted on them.
    ''' </summary>
    Private Sub Wnd_SystemCSVInport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = vbCr Then e.Handled = True
        If e.KeyChar = Chr(&H1B) Then e.Handled = True

    End Sub
    ''' <summary>
    ''' Recomputes all three flags from the key that was released, so the record button captions
    ''' follow the modifiers as they change.
    ''' </summary>
    Private Sub Wnd_SystemCSVInport_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try

            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1

            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1

            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1

        Catch ex As Exception
        End Try

        RecordButtonView()

    End Sub

    ''' <summary>
    ''' Button1 and F7 both confirm the import through FunctionMenu(1).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    ''' <summary>
    ''' Button2 and F9 both cancel through FunctionMenu(2).
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    ''' <summary>
    ''' St is set to 1 first because RefarenceInput only opens the picker for index 1.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        St = 1
        TextBox(St).Focus()
        RefarenceInput(St)
    End Sub
    ''' <summary>
    ''' Index 1 confirms the import and index 2 closes the form with Cancel. For index 1 the prompt
    ''' text comes from the TextBox3 mode: 1 appends and 2 deletes everything first. A value other
    ''' than 1 or 2 leaves the prompt empty.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)
        Dim dm As Double
        Dim QDest As String

        QDest = ""

        Select Case Index
            Case 1
                dm = Val(TextBox(3).Text)

                If dm = 1 Then
                    QDest = "顧客データを追記して読込ます"
                ElseIf dm = 2 Then
                    QDest = "顧客データを全て削除してから追記します"
                End If

                ' Only a return of 64 from the type-5 prompt goes on to ReadData. Any other answer
                ' sends focus back to the current box.
                Select Case SX_Msgbox(QDest, 5, APPNAME)
                    Case 64
                        If ReadData() = 0 Then
                            ' The count shown leaves out the header row. For example, 120 stored
                            ' rows with Fx=1 reports 119.
                            SX_Msgbox((FDataSize - Fx).ToString & "件のデータを読込ました", 4, APPNAME)
                            DialogResult = Windows.Forms.DialogResult.OK
                            Close()
                        Else
                            TextBox(St).Focus()
                        End If
                    Case Else
                        TextBox(St).Focus()
                End Select
            Case 2
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            Case Else
        End Select


    End Sub

    ''' <summary>
    ''' Wires up TextBox1..TextBox3 and the combo boxes, records the default colours and lays out
    ''' the overlay panels. Data_Init is deferred to Timer1 so it runs after Load returns, once the
    ''' form can paint the busy overlay.
    ''' </summary>
    Private Sub Wnd_SystemCSVInport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            WindowSetCenter(Me)

            TxtStart = 1
            TxtEnd = 3
            TxtInitialize = 1
            SetWndTabs(Me)

            ' Handlers are attached in code and each handler finds its box number from the control
            ' name. Setting the text to empty and calling Textbox_ChangeSub clears the
            ' option-label highlights.
            For ii = TxtStart To TxtEnd
                AddHandler Me.TextBox(ii).TextChanged, AddressOf TextBox_Change
                AddHandler Me.TextBox(ii).GotFocus, AddressOf TextBox_GotFocus
                AddHandler Me.TextBox(ii).LostFocus, AddressOf TextBox_LostFocus
                AddHandler Me.TextBox(ii).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                TxtBkColor(ii) = Me.TextBox(ii).BackColor
                Me.TextBox(ii).Text = ""
                Textbox_ChangeSub(ii)
            Next

            For ii = 1 To COMBOSIZE
                AddHandler Me.ComboBox(ii).SelectedIndexChanged, AddressOf ComboBox_SelectedIndexChanged
            Next

            WindowExitDisable(Me)

            ' Panel1 covers the whole form as a busy overlay. PB1 sits 13 pixels above the
            ' vertical middle and is 51 pixels narrower than the panel. Label14 is centred
            ' horizontally, two label heights above the bar.
            Panel1.Size = Me.Size
            Panel1.Location = New Point(0, 0)
            PB1.Location = New Point(13, CInt(Me.Height / 2 - 13))
            PB1.Width = Panel1.Width - 51
            PB1.Visible = False
            Label14.Location = New Point(CInt(Panel1.Width / 2 - Label14.Width / 2), PB1.Top - Label14.Height * 2)
            Panel1.Visible = False

            ' Panel2 covers the mapping area while no file is loaded; ModeDraw toggles it.
            Panel2.Location = New Point(1, 69)
            Panel2.Size = New Size(879, 450)
            Panel2.Visible = False

            Me.Cursor = Cursors.Default

            Me.KeyPreview = True
            Me.ActiveControl = Me.TextBox(TxtInitialize)

            InportMode = 0

            ' A 10 ms one-shot timer. Its tick disables it and then runs Data_Init.
            Timer1.Interval = 10
            Timer1.Enabled = True

        Catch ex As Exception
            ' Breaks into the debugger only when one is attached; otherwise a failed Load
            ' continues silently.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Shows the overlay and forces a repaint before the slow initial setup in Data_Init.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Enabled = False

        Me.Label14.Text = "接続中・・・"
        Me.Panel1.Visible = True
        Me.Refresh()
        Application.DoEvents()

        Data_Init()

    End Sub

    ''' <summary>
    ''' The captions describe what Button14/Button15 will do under the current modifiers: Shift
    ''' steps 10 records, Alt or Ctrl jumps to the first or last record, and no modifier steps one.
    ''' This must stay in step with the branches in the two click handlers.
    ''' </summary>
    Private Sub RecordButtonView()


        If Key_Shift = 1 Then
            Button14.Text = "前のﾚｺｰﾄﾞx10" : Button15.Text = "後のﾚｺｰﾄﾞx10"
        ElseIf Key_Alt = 1 Or Key_Ctrl = 1 Then
            Button14.Text = "先頭のﾚｺｰﾄﾞ" : Button15.Text = "最後のﾚｺｰﾄﾞ"
        Else
            Button14.Text = "前のﾚｺｰﾄﾞ" : Button15.Text = "後のﾚｺｰﾄﾞ"
        End If

    End Sub
    ''' <summary>
    ''' Resets the form to its first state. Header mode is "1" (Fx=0) and import mode is "2"
    ''' (delete, then append). Setting these texts fires TextBox_Change, which updates the
    ''' option-label highlights.
    ''' </summary>
    Private Sub Data_Init()

        Try

            Me.Label14.Text = "準備中・・・"
            Me.Panel1.Visible = True
            Me.Refresh()
            Application.DoEvents()

            TextBox(1).Text = ""
            TextBox(2).Text = "1"
            TextBox(3).Text = "2"

            FilePath = ""

            ' ModeDraw still sees InportMode 0 from Load here, so Panel2 is shown and the record
            ' buttons are hidden.
            ModeDraw()

            CCStr(0) = "顧客コード"
            CCStr(1) = "カルテNo"
            CCStr(2) = "顧客名"
            CCStr(3) = "敬称"
            CCStr(4) = "ヨミカナ"
            CCStr(5) = "〒"
            CCStr(6) = "住所１"
            CCStr(7) = "住所２"
            CCStr(8) = "電話番号"
            CCStr(9) = "FAX番号"
            CCStr(10) = "携帯電話"
            CCStr(11) = "生年月日(西暦)"
            CCStr(12) = "性別(1:男 2:女)"
            CCStr(13) = "個人メール"
            CCStr(14) = "携帯メール"
            CCStr(15) = "主担当ｽﾀｯﾌｺｰﾄﾞ"
            CCStr(16) = "来店備考"
            CCStr(17) = "家族備考"
            CCStr(18) = "備考1"
            CCStr(19) = "備考2"
            CCStr(20) = "備考3"

            ' There are 21 target fields, indexed 0..20; ReadData reads CCNum(0) to CCNum(20) by
            ' fixed position.
            CCSize = 21

            For ii = 0 To CCSize - 1
                CCNum(ii) = 0
            Next

            ' A WinForms scrollbar can only reach Maximum-LargeChange+1. Here that is 20-14+1=7,
            ' so Pt runs from 0 to 7, and at Pt=7 the last combo shows field 20.
            Me.VScrollBar1.Minimum = 0
            Me.VScrollBar1.Maximum = CCSize - 1
            Me.VScrollBar1.SmallChange = 1
            Me.VScrollBar1.LargeChange = COMBOSIZE

            St = TxtInitialize
            Me.TextBox(St).Focus()
            Me.TextBox(St).SelectAll()

            ' Data_View runs before any file is open, so every combo is still empty. Its fallback
            ' sets SelectedIndex 0, which throws and is ignored.
            Data_View()

            Pt = 0
            CCPointer = 0

            ' OpenDB always sets FDataSize, FDataFieldSize and InportMode to zero first, so this
            ' call clears any data left from before.
            OpenDB(FilePath)
            SetDB()
            ReadLV1()

            RecordButtonView()

            EditFlag = 0

            Me.Panel1.Visible = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' With InportMode 0 (no rows loaded), the confirm button, the record buttons and the record
    ''' label are hidden and Panel2 covers the mapping area. Any other value reverses this.
    ''' </summary>
    Private Sub ModeDraw()

        Select Case InportMode
            Case 0
                Me.Button1.Visible = False

                Me.Button14.Visible = False
                Me.Button15.Visible = False

                Me.Label35.Visible = False

                Me.Panel2.Visible = True
            Case Else
                Me.Button1.Visible = True

                Me.Button14.Visible = True
                Me.Button15.Visible = True

                Me.Label35.Visible = True

                Me.Panel2.Visible = False
        End Select

    End Sub
    ''' <summary>
    ''' Rebuilds the preview from scratch, with one column per target field in CCStr order. It does
    ''' nothing while DataSet is nonzero, which is the case while Data_View selects combo items in
    ''' code.
    ''' </summary>
    Private Sub ReadLV1()
        Dim Bf As String
        Dim mp As Long
        Dim f1 As Integer

        If DataSet = 0 Then

            Dim ii As Short = 0

            Me.ListView1.BeginUpdate()     '再描画を止める（Visible を切り替えると Mono では見出しが消える）
            Me.Refresh()
            Application.DoEvents()

            Me.ListView1.Columns.Clear()
            Me.ListView1.FullRowSelect = True
            Me.ListView1.GridLines = True
            Me.ListView1.Sorting = Windows.Forms.SortOrder.None
            Me.ListView1.View = Windows.Forms.View.Details
            Me.ListView1.Font = New Font(Cfg.PrnGothicFontName, 11.0!)

            For f1 = 0 To CCSize - 1
                ListView1.Columns.Add(CCStr(f1), 100, HorizontalAlignment.Left)
            Next

            Me.ListView1.Items.Clear()

            ' File rows Fx..100 are shown, limited by FDataSize, so there are at most 101-Fx
            ' preview rows. For example, Fx=1 with 5000 rows shows rows 1..100. The counter ii
            ' numbers the list items separately from mp because the list starts at row Fx.
            For mp = Fx To 100
                If mp < FDataSize Then

                    ' An unassigned field (CCNum 0) shows an empty cell. Otherwise the cell shows
                    ' the value of column CCNum-1 in this row.
                    For f1 = 0 To CCSize - 1
                        If CCNum(f1) = 0 Then
                            Bf = ""
                        Else
                            Bf = FData(CCNum(f1) - 1, CInt(mp))
                        End If

                        ' Field 0 creates the list item and every later field adds a subitem, so
                        ' field 0 must come first in the loop.
                        Select Case f1
                            Case 0
                                ListView1.Items.Add(Bf)
                            Case Else
                                ListView1.Items(CType(ii, Integer)).SubItems.Add(Bf)
                        End Select
                    Next

                    ii += 1S

                End If
            Next

            Me.ListView1.EndUpdate()
        End If

    End Sub
    ''' <summary>
    ''' Finds the control whose name is "TextBox" plus the number among the form's direct child
    ''' controls. The other text-box, combo and label handlers rely on this lookup by name.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        Return CType(Me.Controls("TextBox" & index.ToString), System.Windows.Forms.TextBox)
    End Function
    Private Function ComboBox(ByVal index As Integer) As System.Windows.Forms.ComboBox
        Return CType(Me.Controls("ComboBox" & index.ToString), System.Windows.Forms.ComboBox)
    End Function
    Private Function CLbl(ByVal index As Integer) As Label
        Return CType(Me.Controls("CLbl" & index.ToString), Label)
    End Function
    ''' <summary>
    ''' The box number is the part of the control name after "TextBox"; for example, "TextBox3"
    ''' gives 3. The highlights are refreshed on every change, but EditFlag is marked only outside
    ''' Data_View.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Index As Integer

        Dim str As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim strHead As String = "TextBox"
        Index = CInt(str.Substring(strHead.Length, (str.Length - strHead.Length)))

        Try
            Select Case Index
                Case Else
                    Textbox_ChangeSub(Index)

                    If DataSet = 0 Then
                        EditFlag = -1
                    End If

            End Select

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Choosing "1" means no header row, so Fx=0 and the preview is rebuilt from row 0.
    ''' </summary>
    Private Sub Label20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label20.Click
        St = 2
        Me.TextBox(St).Text = "1"
        Me.TextBox(St).Focus()
        Fx = 0
        ReadLV1()
    End Sub

    ''' <summary>
    ''' Choosing "2" treats the first row as a header, so Fx=1 and the preview starts at row 1.
    ''' </summary>
    Private Sub Label21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label21.Click
        St = 2
        Me.TextBox(St).Text = "2"
        Me.TextBox(St).Focus()
        Fx = 1
        ReadLV1()
    End Sub

    ''' <summary>
    ''' Import mode 1: ReadData keeps the existing records and appends.
    ''' </summary>
    Private Sub Label23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label23.Click
        St = 3
        Me.TextBox(St).Text = "1"
        Me.TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' Import mode 2: any mode other than 1 makes ReadData empty Tks, TksMemo1 and TksMemo2 before
    ''' importing.
    ''' </summary>
    Private Sub Label24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label24.Click
        St = 3
        Me.TextBox(St).Text = "2"
        Me.TextBox(St).Focus()
    End Sub
    ''' <summary>
    ''' Highlights the option label that matches the box value. For box 2 it also sets Fx: "1" gives
    ''' 0, "2" gives 1, and any other value gives 0 with neither label highlighted. For box 3 it
    ''' changes only the display.
    ''' </summary>
    Private Sub Textbox_ChangeSub(ByVal Index As Integer)

        Try
            Select Case Index
                Case 2
                    Me.Label20.BackColor = Me.BackColor : Me.Label20.BorderStyle = Windows.Forms.BorderStyle.None
                    Me.Label21.BackColor = Me.BackColor : Me.Label21.BorderStyle = Windows.Forms.BorderStyle.None

                    Fx = 0
                    Select Case Val(Me.TextBox(Index).Text)
                        Case 1
                            Me.Label20.BackColor = Color.Aquamarine : Me.Label20.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                            Fx = 0

                        Case 2
                            Me.Label21.BackColor = Color.Aquamarine : Me.Label21.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                            Fx = 1

                    End Select
                Case 3
                    Me.Label23.BackColor = Me.BackColor : Me.Label23.BorderStyle = Windows.Forms.BorderStyle.None
                    Me.Label24.BackColor = Me.BackColor : Me.Label24.BorderStyle = Windows.Forms.BorderStyle.None

                    Select Case Val(Me.TextBox(Index).Text)
                        Case 1
                            Me.Label23.BackColor = Color.Lime : Me.Label23.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                        Case 2
                            Me.Label24.BackColor = Color.Gold : Me.Label24.BorderStyle = Windows.Forms.BorderStyle.FixedSingle

                    End Select
            End Select

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Makes the focused box the only tab stop, records its text for Escape, selects all of it,
    ''' sets St and paints the focus colour. RGB returns a Win32 BGR value, which is the form that
    ''' FromWin32 expects.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Index As Integer
        Dim str As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim strHead As String = "TextBox"
        Index = CInt(str.Substring(strHead.Length, (str.Length - strHead.Length)))

        Try
            Me.TextBox(Index).TabIndex = 0
            Me.TextBox(Index).TabStop = True

            TxtBeforeStr = Me.TextBox(Index).Text
            Me.TextBox(Index).SelectAll()
            St = Index

            Me.TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))

        Catch ex As Exception

        End Try
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Index As Integer

        Dim str As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim strHead As String = "TextBox"
        Index = CInt(str.Substring(strHead.Length, (str.Length - strHead.Length)))

        Me.TextBox(Index).BackColor = TxtBkColor(Index)
        ' Taking the box out of the tab order leaves Tab to TextBox_PreviewKeyDown and CursorMove.
        TextBox(Index).TabStop = False

        Try

            Select Case Index
                ' The file is reloaded only when the typed path differs from FilePath. A path set
                ' by the picker already matches, so it is not loaded twice.
                Case 1
                    If FilePath <> TextBox(1).Text Then
                        FilePath = TextBox(1).Text
                        OpenDB(FilePath)
                        SetDB()
                        ReadLV1()
                        Data_View()
                        ModeDraw()
                    End If
                Case 2
                    ' Fx is compared with the box value minus 1. Here any value other than 1 sets
                    ' Fx=1, and the preview is rebuilt only when Fx changes.
                    If Fx <> Val(TextBox(2).Text) - 1 Then
                        Select Case Val(TextBox(2).Text)
                            Case 1
                                Fx = 0
                            Case Else
                                Fx = 1
                        End Select
                        ReadLV1()
                    End If
            End Select

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Tab moves focus the same way Enter does, with Shift reversing the direction.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Dim str As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim strHead As String = "TextBox"
        Index = CInt(str.Substring(strHead.Length, (str.Length - strHead.Length)))

        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Tab
                    St = CursorMove(St, Key_Shift, TxtStart, TxtEnd)
                    TextBox(St).Focus()
            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Records the item chosen in slot Index as the source column for field Pt+Index-1. EditFlag is
    ''' marked only when the value really changes. ReadLV1 is skipped while SetDB is filling the
    ''' lists (ComboSet 1), and during Data_View ReadLV1 returns at once because DataSet is nonzero.
    ''' </summary>
    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        Dim Index As Integer
        Dim str As String = CType(sender, System.Windows.Forms.ComboBox).Name
        Dim strHead As String = "ComboBox"
        Index = CInt(str.Substring(strHead.Length, (str.Length - strHead.Length)))

        Dim Dm As Integer

        Try
            Dm = 0
            If CCNum(Pt + Index - 1) = Me.ComboBox(Index).SelectedIndex Then
                Dm = -1
            End If

            CCNum(Pt + Index - 1) = Me.ComboBox(Index).SelectedIndex

            If Dm = 0 Then
                EditFlag = -1
            End If

            If ComboSet = 0 Then
                ReadLV1()
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Shows the 14 fields starting at Pt and selects the stored column for each one. If the stored
    ''' column number is not below the item count, item 0 is selected. That fires
    ''' ComboBox_SelectedIndexChanged, which resets the field to unassigned. For example, a field
    ''' mapped to column 7 after loading a 5-column file gets 6 items and falls back to 0.
    ''' </summary>
    Private Sub Data_View()
        Dim ii As Integer

        DataSet = -1

        Try
            For ii = 1 To COMBOSIZE
                Me.CLbl(ii).Text = CCStr(Pt + ii - 1)

                If Me.ComboBox(ii).Items.Count > CCNum(Pt + ii - 1) Then
                    Me.ComboBox(ii).SelectedIndex = CCNum(Pt + ii - 1)
                Else
                    ' Setting index 0 throws when a combo has no items, as before the first SetDB;
                    ' the error is ignored.
                    Try
                        Me.ComboBox(ii).SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
            Next

        Catch ex As Exception
            ' Breaks into the debugger only when one is attached; otherwise the loop's failure is
            ' ignored and DataSet is still cleared below.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

        ' DataSet is cleared before the single preview rebuild, so the preview reflects the final
        ' selections.
        DataSet = 0
        ReadLV1()

    End Sub

    ''' <summary>
    ''' Scrolling moves the window of fields and refreshes the labels and selections.
    ''' </summary>
    Private Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        Try
            Pt = Me.VScrollBar1.Value
            Data_View()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads a file into FData. TXT and CSV use the OLE DB text driver with the folder as the data
    ''' source and the file name as the table. XLS uses the Excel 8.0 driver and the first table in
    ''' the schema. With HDR=NO the columns are named F1, F2 and so on. Errors are shown in a
    ''' message box and leave InportMode at 0.
    ''' </summary>
    Private Sub OpenDB(ByVal FName As String)

        Dim ConnectStr As String
        Dim DBTable As String
        Dim partno As Integer
        ' The extension is converted to upper case, so ".csv", ".Csv" and ".CSV" all choose the
        ' same driver.
        Dim FormatStr = StrConv(GetFileExp(FName), vbUpperCase)
        Dim con As New OleDbConnection
        Dim dt As DataTable
        Dim cm1 As OleDbCommand
        Dim rd1 As OleDbDataReader
        Dim Extendedpro As String
        Dim Q1, P1, P2 As Integer
        Dim dr As DataRow
        Dim strTmp2 As String

        partno = -1
        ConnectStr = ""
        DBTable = ""

        Label14.Text = "ファイルを開いています・・・"
        Label14.Location = New Point(CInt(Panel1.Width / 2 - Label14.Width / 2), PB1.Top - Label14.Height * 2)
        PB1.Visible = False
        Panel1.Visible = True
        Me.Refresh()
        Application.DoEvents()

        Me.InportMode = 0
        FDataSize = 0
        FDataFieldSize = 0
        Me.Label35.Text = ""

        Extendedpro = ""

        Select Case FormatStr
            Case "TXT"
                partno = 0
            Case "CSV"
                partno = 0

            Case "XLS"
                partno = 1
                Extendedpro = "8"
        End Select

        ' An unrecognised extension opens nothing, which leaves the counts at zero and CCPointer
        ' unchanged.
        If partno <> -1 Then

            Select Case partno
                Case 0
                    ConnectStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & GetFolderName(FName) & "\;Extended Properties=""Text;HDR=NO;FMT=Delimited"""
                    DBTable = GetShortFileName(FName)
                Case 1
                    ConnectStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & FName & ";Extended Properties=""Excel " & Extendedpro & ".0;HDR=NO;"""
                    DBTable = "Sheet1$"
            End Select

            Try

                con.ConnectionString = ConnectStr
                con.Open()

                If partno = 1 Then

                    ' The schema query is limited to objects of type TABLE. Item 2 of a schema row
                    ' is the table name, and the first name found replaces the default "Sheet1$".
                    dt = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

                    For Each dr In dt.Rows
                        DBTable = CStr(dr.Item(2))
                        Exit For
                    Next
                    dt.Dispose()
                End If

                Try

                    cm1 = New OleDbCommand("SELECT COUNT(*) FROM [" & DBTable & "]", con)
                    ' The row count only sizes the progress bar and decides whether to read at
                    ' all. FDataSize is replaced later by the number of rows actually stored.
                    FDataSize = CInt(cm1.ExecuteScalar)
                    If (FDataSize > 0) Then

                        Q1 = 0

                        PB1.Minimum = 0
                        PB1.Maximum = FDataSize - 1
                        PB1.Value = Q1
                        PB1.Visible = True
                        Me.Refresh()
                        Application.DoEvents()

                        Dim command As OleDbCommand = con.CreateCommand
                        command.CommandText = "SELECT * FROM [" & DBTable & "]"

                        rd1 = command.ExecuteReader()
                        P2 = 0

                        ' The bound is checked before Read, so no row is used once the last FData
                        ' row index is filled.
                        While P2 <= FData.GetUpperBound(1) AndAlso rd1.Read()
                            Q1 += 1
                            If Q1 <= PB1.Maximum Then PB1.Value = Q1

                            P1 = 0
                            ' Columns F1, F2 and so on are read until a name the reader does not
                            ' have throws, which ends the loop. P1 is then the number of columns
                            ' this row has, and FDataFieldSize keeps the largest such number over
                            ' all rows.
                            Try
                                For ii = 1 To 500
                                    strTmp2 = SRtrim(rd1("F" & ii.ToString))
                                    If ii > FDataFieldSize Then FDataFieldSize = ii
                                    P1 = ii
                                Next
                            Catch ex1 As Exception
                            End Try
                            ' Columns past P1 are blanked up to column 500 because FData is reused
                            ' between files. Without this, cells from an earlier, wider file would
                            ' remain.
                            Try
                                For ii = 1 To 500
                                    If ii <= P1 Then
                                        FData(ii - 1, P2) = SRtrim(rd1("F" & ii.ToString))
                                    Else
                                        FData(ii - 1, P2) = ""
                                    End If
                                Next
                            Catch ex2 As Exception
                            End Try
                            P2 += 1
                        End While
                        rd1.Close()
                        ' Only now, after the whole read, does InportMode become 1 and the mapping
                        ' controls appear.
                        FDataSize = P2
                        InportMode = 1

                    End If
                Catch ex As Exception
                    SX_Msgbox(ex.Message, 8, APPNAME)
                End Try
                con.Close()
                con.Dispose()

            Catch ex As Exception
                SX_Msgbox(ex.Message, 8, APPNAME)
            End Try

            ' CCPointer is reset for any recognised file, so the sample row goes back to the first
            ' data row.
            CCPointer = 0

        End If

        ' Shows the 1-based number of the sample row, counted after the header.
        Label35.Text = "現在のﾚｺｰﾄﾞ=" & (CCPointer + 1).ToString

        Panel1.Visible = False

    End Sub
    ''' <summary>
    ''' Set to 1 while SetDB fills the lists, so combo selection events do not rebuild the preview.
    ''' </summary>
    Private ComboSet As Integer = 0

    ''' <summary>
    ''' Fills every combo with item 0 as the "unset" placeholder, followed by one item for each
    ''' column, taken from sample row CCPointer+Fx. Item k therefore means column k. For example,
    ''' with Fx=1 and CCPointer=0 the values shown come from file row 1. Callers then run Data_View,
    ''' which selects each combo again from CCNum.
    ''' </summary>
    Private Sub SetDB()

        Dim strData As String

        ComboSet = 1
        For ii2 = 0 To COMBOSIZE - 1
            ComboBox(ii2 + 1).Items.Clear()
            ComboBox(ii2 + 1).Items.Add("-未設定-")
            Try
                For rd1 = 0 To FDataFieldSize - 1
                    strData = FData(rd1, CCPointer + Fx)
                    ComboBox(ii2 + 1).Items.Add(strData)
                Next
            Catch ex As Exception
            End Try
        Next
        ComboSet = 0

    End Sub
    ''' <summary>
    ''' Writes each row from Fx onward as a new customer and returns -1. MDBWriteWait and
    ''' MDBWriteWaitEnd wrap the whole pass. Each statement runs in its own transaction, so a failed
    ''' row does not undo rows already written.
    ''' </summary>
    Private Function ReadData() As Integer
        Dim ii, ff As Integer
        Dim ReadCount As Integer
        Dim TKSIndex As String, TKSCode As String, TksKarte As String, SectionCode As String, TksName As String, TksKeisyo As String, TksKana As String
        Dim TksPost As String, TksAddr1 As String, TksAddr2 As String
        Dim TksTel, TksFax, TksHandy As String
        Dim TksBDY, TksBDM, TksBDD As String
        Dim TksBD, TksSex As String
        Dim TksMail1, TksMail2 As String, StaffCode As String
        Dim StrZ1 As String, StrZ2 As String
        Dim MemoNo As Integer
        Dim Memo(2) As String

        ReadData = -1

        If FDataSize - Fx > 0 Then
            MDBWriteWait()
            Label14.Text = "ファイルを開いています・・・"
            Label14.Location = New Point(CInt(Panel1.Width / 2 - Label14.Width / 2), PB1.Top - Label14.Height * 2)
            PB1.Visible = False
            Panel1.Visible = True
            Me.Refresh()
            Application.DoEvents()

            ' In any mode other than 1, the customer table and both memo tables are emptied first.
            ' Each DELETE is committed on its own and its failure is ignored.
            If Val(TextBox(3).Text) <> 1 Then

                Try
                    Dim command As OleDbCommand = Db.CreateCommand
                    Dim tra As OleDbTransaction = Db.BeginTransaction()

                    command.Transaction = tra
                    command.CommandText = "DELETE FROM [Tks]"
                    command.ExecuteNonQuery()
                    tra.Commit()
                Catch ex As Exception
                End Try
                Try
                    Dim command As OleDbCommand = Db.CreateCommand
                    Dim tra As OleDbTransaction = Db.BeginTransaction()

                    command.Transaction = tra
                    command.CommandText = "DELETE FROM [TksMemo1]"
                    command.ExecuteNonQuery()
                    tra.Commit()
                Catch ex As Exception

                End Try
                Try
                    Dim command As OleDbCommand = Db.CreateCommand
                    Dim tra As OleDbTransaction = Db.BeginTransaction()

                    command.Transaction = tra
                    command.CommandText = "DELETE FROM [TksMemo2]"
                    command.ExecuteNonQuery()
                    tra.Commit()
                Catch ex As Exception

                End Try

            End If

            ii = 0

            PB1.Minimum = 0
            PB1.Maximum = FDataSize - 1
            PB1.Value = ii
            PB1.Visible = True
            Me.Refresh()
            Application.DoEvents()

            ReadCount = 0

            ' The progress bar runs over file row numbers, so with a header it starts at 1 instead
            ' of 0.
            For ff = Fx To FDataSize - 1

                ii = ff

                If ii <= PB1.Maximum Then PB1.Value = ii

                ' Field 0 (the code) must be mapped. When it is not, every row skips the whole
                ' block below and nothing is written.
                If CCNum(0) = 0 Then
                    TKSCode = ""
                Else
                    ' Each row starts from default values: the chart number copies the code, sex
                    ' is "2", and the staff comes from Staff_GetDefault together with its section.
                    ' Mapped fields then overwrite these defaults.
                    TKSCode = FData(CCNum(0) - 1, ff)
                    TksKarte = TKSCode
                    TksName = ""
                    TksKana = ""
                    TksKeisyo = ""
                    TksPost = ""
                    TksAddr1 = ""
                    TksAddr2 = ""
                    TksTel = ""
                    TksFax = ""
                    TksHandy = ""
                    TksBDY = ""
                    TksBDM = ""
                    TksBDD = ""
                    TksBD = ""
                    TksSex = "2"
                    TksMail1 = ""
                    TksMail2 = ""
                    StaffCode = Staff_GetDefault()
                    SectionCode = Staff_GetSection(StaffCode)
                    StrZ1 = ""
                    StrZ2 = ""
                    Memo(0) = ""
                    Memo(1) = ""
                    Memo(2) = ""

                    If CCNum(1) <> 0 Then
                        TksKarte = FData(CCNum(1) - 1, ff)
                    End If
                    If CCNum(2) <> 0 Then
                        TksName = FData(CCNum(2) - 1, ff)
                    End If
                    If CCNum(3) <> 0 Then
                        TksKeisyo = FData(CCNum(3) - 1, ff)
                        ' Any non-empty honorific is replaced by the one fixed honorific, and an
                        ' empty cell stays empty.
                        If TksKeisyo.Length > 0 Then TksKeisyo = "様"
                    End If
                    If CCNum(4) <> 0 Then
                        TksKana = FData(CCNum(4) - 1, ff)
                    End If
                    If CCNum(5) <> 0 Then
                        TksPost = PrnLeftStr(FData(CCNum(5) - 1, ff), 10)
                    End If
                    If CCNum(6) <> 0 Then
                        TksAddr1 = FData(CCNum(6) - 1, ff)
                    End If
                    If CCNum(7) <> 0 Then
                        TksAddr2 = FData(CCNum(7) - 1, ff)
                    End If
                    If CCNum(8) <> 0 Then
                        TksTel = FData(CCNum(8) - 1, ff)
                    End If

                    If CCNum(9) <> 0 Then
                        TksFax = FData(CCNum(9) - 1, ff)
                    End If

                    If CCNum(10) <> 0 Then
                        TksHandy = FData(CCNum(10) - 1, ff)
                    End If

                    If CCNum(11) <> 0 Then
                        ' The year, month and day are cut at offsets 0, 5 and 8 of the GetYYMMDD
                        ' result. Each cut has its own Try, so a shorter result fills only the
                        ' parts it reaches and leaves the rest empty.
                        TksBD = GetYYMMDD(FData(CCNum(11) - 1, ff), 0)
                        Try
                            TksBDY = TksBD.Substring(0, 4)
                        Catch ex As Exception
                        End Try
                        Try
                            TksBDM = TksBD.Substring(5, 2)
                        Catch ex As Exception
                        End Try
                        Try
                            TksBDD = TksBD.Substring(8, 2)
                        Catch ex As Exception
                        End Try
                    End If
                    If CCNum(12) <> 0 Then
                        ' The two sex words are turned into "1" and "2", and any other cell value
                        ' is stored unchanged.
                        TksSex = FData(CCNum(12) - 1, ff)
                        If TksSex = "男" Then TksSex = "1"
                        If TksSex = "女" Then TksSex = "2"
                    End If

                    If CCNum(13) <> 0 Then
                        TksMail1 = FData(CCNum(13) - 1, ff)
                    End If
                    If CCNum(14) <> 0 Then
                        TksMail2 = FData(CCNum(14) - 1, ff)
                    End If
                    ' A mapped staff code also replaces the section derived from the default
                    ' staff.
                    If CCNum(15) <> 0 Then
                        StaffCode = FData(CCNum(15) - 1, ff)
                        SectionCode = Staff_GetSection(StaffCode)
                    End If
                    If CCNum(16) <> 0 Then
                        StrZ1 = FData(CCNum(16) - 1, ff)
                    End If
                    If CCNum(17) <> 0 Then
                        StrZ2 = FData(CCNum(17) - 1, ff)
                    End If
                    If CCNum(18) <> 0 Then
                        Memo(0) = FData(CCNum(18) - 1, ff)
                    End If
                    If CCNum(19) <> 0 Then
                        Memo(1) = FData(CCNum(19) - 1, ff)
                    End If
                    If CCNum(20) <> 0 Then
                        Memo(2) = FData(CCNum(20) - 1, ff)
                    End If

                    ' When Tks_ChkEnabled returns True for the code, the record already holding
                    ' that code is found by its Index and removed, together with its memo rows.
                    ' The new row then replaces it instead of duplicating it.
                    If Tks_ChkEnabled(TKSCode) = True Then
                        TKSIndex = ""
                        Try
                            Dim command As OleDbCommand = Db.CreateCommand
                            command.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
                            command.Parameters.AddWithValue("@Code", If(TKSCode, ""))
                            Dim dataReader As OleDbDataReader = command.ExecuteReader()
                            If dataReader.Read() Then
                                TKSIndex = SRtrim(dataReader("Index"))
                            End If
                            dataReader.Close()
                        Catch ex As Exception
                        End Try
                        If TKSIndex.Length > 0 Then
                            Try
                                Dim command As OleDbCommand = Db.CreateCommand
                                Dim tra As OleDbTransaction = Db.BeginTransaction()

                                command.Transaction = tra
                                command.CommandText = "DELETE FROM [Tks] WHERE [Index]='" & TKSIndex & "'"
                                command.ExecuteNonQuery()
                                tra.Commit()
                            Catch ex As Exception

                            End Try
                            Try
                                Dim command As OleDbCommand = Db.CreateCommand
                                Dim tra As OleDbTransaction = Db.BeginTransaction()

                                command.Transaction = tra
                                ' Memo rows are keyed by the customer Index followed by an 8-digit
                                ' sequence, so this range covers every memo of that customer.
                                command.CommandText = "DELETE FROM [TksMemo1] WHERE [Index]>='" & TKSIndex & "00000000' AND [Index]<='" & TKSIndex & "99999999'"
                                command.ExecuteNonQuery()
                                tra.Commit()
                            Catch ex As Exception
                            End Try
                            Try
                                Dim command As OleDbCommand = Db.CreateCommand
                                Dim tra As OleDbTransaction = Db.BeginTransaction()

                                command.Transaction = tra
                                command.CommandText = "DELETE FROM [TksMemo2] WHERE [Index]>='" & TKSIndex & "00000000' AND [Index]<='" & TKSIndex & "99999999'"
                                command.ExecuteNonQuery()
                                tra.Commit()
                            Catch ex As Exception
                            End Try

                        End If

                    End If

                    ' GetNewIndex is called for every row, after the previous row's insert was
                    ' committed, so consecutive rows get consecutive indexes.
                    TKSIndex = GetNewIndex()
                    Dim traTks As OleDbTransaction = Nothing
                    Try
                        Dim command As OleDbCommand = Db.CreateCommand
                        Dim tra As OleDbTransaction = Db.BeginTransaction()
                        traTks = tra

                        command.Transaction = tra
                        ' Each ? is bound by position in the order the parameters are added below;
                        ' the parameter names play no part. Adding, removing or reordering a
                        ' column therefore needs the same change in the AddWithValue list.
                        ' CODEINDEX and VIEWINDEX hold the numeric code padded to eight digits;
                        ' for example, "123" becomes "00000123".
                        command.CommandText = "INSERT INTO [Tks](" & _
                                                "[Index],[Code],[KarteCode],[SectionCode]," & _
                                                "[Resign],[Name],[Kana],[Keisyo],[Post],[Addr1],[Addr2],[Tel],[Tel_NumOnly],[Tel_Last4],[Fax],[Fax_NumOnly],[Fax_Last4],[HandyPhone],[HandyPhone_NumOnly],[HandyPhone_Last4]," & _
                                                "[BDay_Year],[BDay_Month],[BDay_Day],[BDay],[Sex]," & _
                                                "[Mail1],[Mail1Resign],[Mail2],[Mail2Resign],[StaffCode],[Lank1],[Lank2],[DMResign],[MotiveCode],[MotiveMemo]," & _
                                                "[Class1Code],[Class2Code],[Class3Code],[PointMode],[Point],[TaxMode]," & _
                                                "[FirstDate],[LastDate],[TotalRaiten],[Kikanraiten],[AveDate],[AveYoubi],[AveTime],[AveWorkTime],[AveTanka],[TotalKingaku],[KikanKingaku],[NextDate],[NextTime],[NextWorkTime]," & _
                                                "[CODEINDEX],[VIEWINDEX]," & _
                                                "[ADDCL],[ADDDateTime],[EDITCL],[EDITDateTime])" & _
                                                " VALUES " & _
                                                "(" & _
                                                "'" & TKSIndex & "'" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",'1'" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",?" & _
                                                ",'" & "1" & "'" & _
                                                ",?" & _
                                                ",'" & "1" & "'" & _
                                                ",?" & _
                                                ",'" & "5" & "'" & _
                                                ",'" & "10" & "'" & _
                                                ",'" & "1" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",?" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "1" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "1" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & "" & "'" & _
                                                ",'" & Val(TKSCode).ToString("00000000") & "'" & _
                                                ",'" & Val(TKSCode).ToString("00000000") & "'" & _
                                                ",'" & Cfg.ClientNo & "'" & _
                                                ",'" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "'" & _
                                                ",'" & Cfg.ClientNo & "'" & _
                                                ",'" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "'" & _
                                                ")"
                        command.Parameters.AddWithValue("@Code", If(TKSCode, ""))
                        command.Parameters.AddWithValue("@KarteCode", If(TksKarte, ""))
                        command.Parameters.AddWithValue("@SectionCode", If(SectionCode, ""))
                        command.Parameters.AddWithValue("@Name", If(TksName, ""))
                        command.Parameters.AddWithValue("@Kana", If(TksKana, ""))
                        command.Parameters.AddWithValue("@Keisyo", If(TksKeisyo, ""))
                        command.Parameters.AddWithValue("@Post", If(TksPost, ""))
                        command.Parameters.AddWithValue("@Addr1", If(TksAddr1, ""))
                        command.Parameters.AddWithValue("@Addr2", If(TksAddr2, ""))
                        command.Parameters.AddWithValue("@Tel", If(TksTel, ""))
                        ' The number-only and last-four forms of phone, fax and mobile are derived
                        ' from the raw text with Tks_GetTelNum and Tks_GetTelNumLast4.
                        command.Parameters.AddWithValue("@Tel_NumOnly", If(Tks_GetTelNum(TksTel), ""))
                        command.Parameters.AddWithValue("@Tel_Last4", If(Tks_GetTelNumLast4(TksTel), ""))
                        command.Parameters.AddWithValue("@Fax", If(TksFax, ""))
                        command.Parameters.AddWithValue("@Fax_NumOnly", If(Tks_GetTelNum(TksFax), ""))
                        command.Parameters.AddWithValue("@Fax_Last4", If(Tks_GetTelNumLast4(TksFax), ""))
                        command.Parameters.AddWithValue("@HandyPhone", If(TksHandy, ""))
                        command.Parameters.AddWithValue("@HandyPhone_NumOnly", If(Tks_GetTelNum(TksHandy), ""))
                        command.Parameters.AddWithValue("@HandyPhone_Last4", If(Tks_GetTelNumLast4(TksHandy), ""))
                        command.Parameters.AddWithValue("@BDay_Year", If(TksBDY, ""))
                        command.Parameters.AddWithValue("@BDay_Month", If(TksBDM, ""))
                        command.Parameters.AddWithValue("@BDay_Day", If(TksBDD, ""))
                        command.Parameters.AddWithValue("@BDay", If(TksBD, ""))
                        command.Parameters.AddWithValue("@Sex", If(TksSex, ""))
                        command.Parameters.AddWithValue("@Mail1", If(TksMail1, ""))
                        command.Parameters.AddWithValue("@Mail2", If(TksMail2, ""))
                        command.Parameters.AddWithValue("@StaffCode", If(StaffCode, ""))
                        ' The value mapped to field 16 goes into the MotiveMemo column, and field
                        ' 17 goes into TksMemo2 below.
                        command.Parameters.AddWithValue("@MotiveMemo", If(StrZ1, ""))

                        command.ExecuteNonQuery()
                        tra.Commit()

                    Catch ex As Exception
                        ' A failed customer insert is rolled back and the row's memos and count
                        ' are skipped; traTks is set only once BeginTransaction has succeeded.
                        If traTks IsNot Nothing Then traTks.Rollback()
                        Continue For
                    End Try

                    Dim traMemo2 As OleDbTransaction = Nothing
                    Try
                        ' The second memo text, if any, is stored once under sequence 00000000.
                        If StrZ2.Length > 0 Then
                            Dim command As OleDbCommand = Db.CreateCommand
                            Dim tra As OleDbTransaction = Db.BeginTransaction()
                            traMemo2 = tra

                            command.Transaction = tra
                            command.CommandText = "INSERT INTO" & " [TksMemo2]([Index],[TksCode],[Str])" & " VALUES " & "('" & TKSIndex & "00000000" & "',?,?)"
                            command.Parameters.AddWithValue("@TksCode", If(TKSCode, ""))
                            command.Parameters.AddWithValue("@Str", If(StrZ2, ""))
                            command.ExecuteNonQuery()
                            tra.Commit()
                        End If

                    Catch ex As Exception
                        If traMemo2 IsNot Nothing Then traMemo2.Rollback()
                    End Try
                    ' Only non-empty memos are written, and they take consecutive sequences. For
                    ' example, an empty first memo and non-empty second and third memos get
                    ' 00000000 and 00000001.
                    MemoNo = 0

                    If Memo(0).Length > 0 Then
                        Dim traMemo1 As OleDbTransaction = Nothing
                        Try
                            Dim command As OleDbCommand = Db.CreateCommand
                            Dim tra As OleDbTransaction = Db.BeginTransaction()
                            traMemo1 = tra

                            command.Transaction = tra
                            command.CommandText = "INSERT INTO" & " [TksMemo1]([Index],[TksCode],[Str])" & " VALUES " & "('" & TKSIndex & MemoNo.ToString("00000000") & "',?,?)"
                            command.Parameters.AddWithValue("@TksCode", If(TKSCode, ""))
                            command.Parameters.AddWithValue("@Str", If(Memo(0), ""))
                            command.ExecuteNonQuery()
                            tra.Commit()
                            MemoNo += 1

                        Catch ex As Exception
                            If traMemo1 IsNot Nothing Then traMemo1.Rollback()
                        End Try
                    End If

                    If Memo(1).Length > 0 Then
                        Dim traMemo1 As OleDbTransaction = Nothing
                        Try
                            Dim command As OleDbCommand = Db.CreateCommand
                            Dim tra As OleDbTransaction = Db.BeginTransaction()
                            traMemo1 = tra

                            command.Transaction = tra
                            command.CommandText = "INSERT INTO" & " [TksMemo1]([Index],[TksCode],[Str])" & " VALUES " & "('" & TKSIndex & MemoNo.ToString("00000000") & "',?,?)"
                            command.Parameters.AddWithValue("@TksCode", If(TKSCode, ""))
                            command.Parameters.AddWithValue("@Str", If(Memo(1), ""))
                            command.ExecuteNonQuery()
                            tra.Commit()
                            MemoNo += 1

                        Catch ex As Exception
                            If traMemo1 IsNot Nothing Then traMemo1.Rollback()
                        End Try
                    End If

                    If Memo(2).Length > 0 Then
                        Dim traMemo1 As OleDbTransaction = Nothing
                        Try

                            Dim command As OleDbCommand = Db.CreateCommand
                            Dim tra As OleDbTransaction = Db.BeginTransaction()
                            traMemo1 = tra

                            command.Transaction = tra
                            command.CommandText = "INSERT INTO" & " [TksMemo1]([Index],[TksCode],[Str])" & " VALUES " & "('" & TKSIndex & MemoNo.ToString("00000000") & "',?,?)"
                            command.Parameters.AddWithValue("@TksCode", If(TKSCode, ""))
                            command.Parameters.AddWithValue("@Str", If(Memo(2), ""))
                            command.ExecuteNonQuery()
                            tra.Commit()
                            MemoNo += 1

                        Catch ex As Exception
                            If traMemo1 IsNot Nothing Then traMemo1.Rollback()
                        End Try
                    End If

                    ' Counts rows whose customer insert was committed, whether or not their memo
                    ' inserts succeeded.
                    ReadCount += 1
                End If
            Next

            MDBWriteWaitEnd()
            SX_Msgbox(ReadCount.ToString & "件読み込みました", 4, APPNAME)
            Panel1.Visible = False
        Else
            SX_Msgbox("データがありません", 8, APPNAME)
        End If

        ReadData = -1

    End Function
    ''' <summary>
    ''' Takes the first Index in descending order and adds 1, keeping eight-digit zero padding; for
    ''' example, "00000041" gives "00000042". An empty table or an error gives "00000000". Because
    ''' every index is padded to the same width, descending order puts the numerically largest
    ''' first.
    ''' </summary>
    Private Function GetNewIndex() As String

        Dim ret As String

        ret = "00000000"
        Try
            Dim command As OleDbCommand = Db.CreateCommand
            command.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"

            Dim dataReader As OleDbDataReader = command.ExecuteReader()
            If dataReader.Read() Then
                ret = (Val(SRtrim(dataReader("Index"))) + 1).ToString("00000000")
            End If
            dataReader.Close()
        Catch ex As Exception
        End Try

        GetNewIndex = ret

    End Function

    ''' <summary>
    ''' Moves the sample row back by 10, to the first row, or by 1, depending on the modifiers, and
    ''' stops at 0. It then repeats the full refresh chain so the combo lists show the new row.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If Key_Shift = 1 Then
            CCPointer -= 10
            If CCPointer < 0 Then CCPointer = 0
        ElseIf Key_Alt = 1 Or Key_Ctrl = 1 Then
            CCPointer = 0
        Else
            CCPointer -= 1
            If CCPointer < 0 Then CCPointer = 0
        End If
        SetDB()
        ReadLV1()
        Data_View()
        ModeDraw()
        Label35.Text = "現在のﾚｺｰﾄﾞ=" & (CCPointer + 1).ToString

    End Sub

    ''' <summary>
    ''' Moves the sample row forward by 10, to the last row, or by 1. For example, with 50 rows and
    ''' Fx=1, the last offset is 48, which is file row 49.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If Key_Shift = 1 Then
            CCPointer += 10
            ' The pointer is clamped so the sample row CCPointer+Fx stays at most FDataSize-1.
            If CCPointer > FDataSize - 1 - Fx Then CCPointer = FDataSize - 1 - Fx

        ElseIf Key_Alt = 1 Or Key_Ctrl = 1 Then
            CCPointer = FDataSize - 1 - Fx
        Else
            CCPointer += 1
            If CCPointer > FDataSize - 1 - Fx Then CCPointer = FDataSize - 1 - Fx
        End If
        ' SetDB must come before Data_View, so that the selections are restored onto the lists it
        ' has just rebuilt.
        SetDB()
        ReadLV1()
        Data_View()
        ModeDraw()
        Label35.Text = "現在のﾚｺｰﾄﾞ=" & (CCPointer + 1).ToString

    End Sub
End Class
