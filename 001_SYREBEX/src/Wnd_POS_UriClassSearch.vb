' Runs a modal search over the UriClass table that lists up to eight code/name rows and hands the
' chosen code back to the caller. Load records the designed layout, wires the text box handlers,
' clears the input and then runs DBOpen and DataView, so the first list is unfiltered. DBOpen
' counts the matching rows and opens a reader, and DBRead pulls rows one at a time into
' UriClassData, which DataView copies into the numbered labels. Keypad buttons and keys all route
' through FunctionMenu, which edits the code, reruns the search or cancels. Clicking a row label
' calls SelFunc, which stores the code in Cfg.WinStr(2) and closes with OK; Paint rescales every
' control from the recorded layout.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb.OleDbDataReader

Public Class Wnd_POS_UriClassSearch
    ''' <summary>
    ''' Number of result rows on screen; the labels NameLbl1..8 and CodeLbl1..8 and their click
    ''' handlers are fixed at eight, so a new value needs matching controls.
    ''' </summary>
    Private DATALINEMAX As Integer = 8
    Private TABLENAME As String = "[UriClass]"
    ''' <summary>
    ''' 0 while the reader still has rows to hand out; -1 once it reached the end or the form
    ''' closed, which turns DBRead into a no-op.
    ''' </summary>
    Private DBEnabled As Integer
    ''' <summary>
    ''' Index of the text box that last gained focus; Escape, F2, F4 and Shift+End act on this box.
    ''' </summary>
    Private St As Integer
    ''' <summary>
    ''' Set to -1 by TextBox_Change and reset to 0 by DBOpen and Data_Init.
    ''' </summary>
    Private EditFlag As Integer
    ''' <summary>
    ''' Modifier flags, 1 while held, refreshed at the end of KeyDown and on KeyUp; Key_Shift gates
    ''' the End key.
    ''' </summary>
    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    ' フォームに組み込まれているTextBoxコントロールの開始、終了数とイニシャライズポイント
    Private TxtInitialize As Integer '1=カーソル１
    ''' <summary>
    ''' Range of TextBoxN controls that get focus/change handlers; Load sets both to 1, so only
    ''' TextBox1 takes part.
    ''' </summary>
    Private TxtStart As Integer, TxtEnd As Integer
    ''' <summary>
    ''' Text captured when focus arrives from a different box; Escape puts it back.
    ''' </summary>
    Private TxtBeforeStr As String

    ''' <summary>
    ''' Original back color per text box index, saved in Load and restored on LostFocus after the
    ''' focus highlight.
    ''' </summary>
    Private wkBackColor(30) As Color

    'こうしたことでDesignerと干渉せずに元のレイアウトを維持できる
    Private CWidth As Integer, CHeight As Integer
    ''' <summary>
    ''' Parallel arrays indexed by the order Load enumerates Me.Controls; DrawControlsForm always
    ''' scales from these design-time values, so repeated resizes don't compound rounding.
    ''' </summary>
    Private CObject() As Object
    Private Cx1() As Integer, Cx2() As Integer, Cy1() As Integer, Cy2() As Integer
    Private CFont() As System.Drawing.Font
    Private ObjectSize As Integer

    ''' <summary>
    ''' Color_B becomes the form back color in Load and is replaced by the color passed to the
    ''' ShowDialog overload.
    ''' </summary>
    Private Color_A As Color = Color.White
    Private Color_B As Color = Color.Black

    ' 処理対象コード
    Dim CodeNo As String = ""

    ''' <summary>
    ''' One result row: the trimmed Code column and the Name column.
    ''' </summary>
    Public Structure UriClassSearchType
        Public Code As String
        Public UriClassName As String
    End Structure
    ''' <summary>
    ''' Result buffer filled from slot 0 upward by DBRead; DataView only reads the first DATALINEMAX
    ''' slots.
    ''' </summary>
    Private UriClassData(300000) As UriClassSearchType
    ''' <summary>
    ''' Rows actually read into UriClassData so far, as opposed to UriClassDataSize, the COUNT(*) of
    ''' all matching rows.
    ''' </summary>
    Private UriClassReadDataSize As Long
    Private UriClassDataSize As Long

    Private DbReader As System.Data.OleDb.OleDbDataReader
    Private BarScanBuffer As String = ""

    Private BeforeStatus As Integer
    Private BTop As Integer, BLeft As Integer, BWidth As Integer, BHeight As Integer
    ''' <summary>
    ''' Fraction of the owner area's height given to this dialog.
    ''' </summary>
    Private BWndPar As Single = 0.9
    ''' <summary>
    ''' Sizes the dialog to 90% of the given height, keeps the designed aspect ratio and centers it
    ''' in the given rectangle; e.g. _Height 800 gives BHeight 720, and a form designed 500 wide by
    ''' 600 high gets BWidth 500*1.2=600, with BTop=_Top+40. Load applies these bounds.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
                                         ByVal _Top As Integer, ByVal _Left As Integer, _
                                         ByVal _Height As Integer, ByVal _Width As Integer, _
                                         ByVal _ColorB As System.Drawing.Color) _
                                    As System.Windows.Forms.DialogResult
        BHeight = _Height * BWndPar
        BWidth = Me.Width * (BHeight / Me.Height)
        BTop = _Top + (_Height / 2 - BHeight / 2)
        BLeft = _Left + (_Width / 2 - BWidth / 2)
        Color_B = _ColorB
        Return Me.ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' Reruns the search from TextBox1: closes any previous reader, resets both counts, counts the
    ''' matches, opens an ordered reader and prefetches one screen of rows.
    ''' </summary>
    Private Sub DBOpen()
        Dim OleDbComm As OleDb.OleDbCommand
        Dim OleDbComm1 As OleDb.OleDbCommand
        '2011.03.20
        Dim i As Long
        Dim Index As String
        Dim SelectWhere As String, wCode As String
        Dim SetBarCode As Double

        Try
            ' On the first call DbReader is Nothing; the empty Catch absorbs that.
            DbReader.Close()
        Catch ex As Exception
        End Try

        UriClassReadDataSize = 0
        UriClassDataSize = 0

        Try

            ' Rows whose [Index] is '*' are always left out, with or without a code filter.
            SelectWhere = "[Index]<>'*'"
            wCode = TextBox(1).Text
            ' A code of 13 or more characters starting with 3 is treated as a scanned barcode: the
            ' 8 characters after the first are read as a number, e.g. "3000001234567" gives
            ' Val("00000123")=123, so wCode is "123".
            If TextBox(1).Text.Length >= 13 Then
                If Val(TextBox(1).Text.Substring(0, 1)) = 3 Then
                    SetBarCode = Val(TextBox(1).Text.Substring(1, ("00000000").Length))
                    wCode = SetBarCode.ToString
                End If
            End If
            If TextBox(1).Text.Length > 0 Then
                ' OleDb binds ? placeholders by position, not by name, so the text value must be
                ' added before wCode on both commands below.
                SelectWhere = GetSQLand(SelectWhere) & "([Code]=? OR [Code]=?)"
            End If

            '2011.03.15

            '件数取得
            OleDbComm1 = New OleDb.OleDbCommand("SELECT COUNT(*) FROM " & TABLENAME & " WHERE " & SelectWhere, Db)
            If TextBox(1).Text.Length > 0 Then
                OleDbComm1.Parameters.AddWithValue("@Code1", TextBox(1).Text)
                OleDbComm1.Parameters.AddWithValue("@Code2", wCode)
            End If
            ' With Option Strict Off the scalar count converts implicitly; it decides how many
            ' label rows DataView fills.
            UriClassDataSize = OleDbComm1.ExecuteScalar

            OleDbComm = Db.CreateCommand
            Index = "CODEINDEX"

            OleDbComm.CommandText = "SELECT * " & _
                                   "FROM " & TABLENAME & " " & _
                                   "WHERE " & SelectWhere & " " & _
                                   "ORDER BY [" & Index & "]"
            If TextBox(1).Text.Length > 0 Then
                OleDbComm.Parameters.AddWithValue("@Code1", TextBox(1).Text)
                OleDbComm.Parameters.AddWithValue("@Code2", wCode)
            End If

            DbReader = OleDbComm.ExecuteReader()
            ' Arms DBRead for the new reader.
            DBEnabled = 0


            ' Prefetches up to DATALINEMAX rows; when fewer exist DBRead closes the reader early
            ' and later calls do nothing.
            For i = 0 To DATALINEMAX - 1
                DBRead()
            Next


            ' When the barcode was converted, the input is cleared; this raises TextChanged, which
            ' is why EditFlag is reset again afterwards.
            If wCode <> TextBox(1).Text Then
                TextBox(1).Text = ""
            End If

        Catch ex As Exception
        End Try
        EditFlag = 0
    End Sub

    ''' <summary>
    ''' Copies the reader's next row into slot UriClassReadDataSize and advances it; at end of data
    ''' closes the reader and sets DBEnabled to -1 so further calls are ignored.
    ''' </summary>
    Private Sub DBRead()
        If DBEnabled = 0 Then
            Try
                If DbReader.Read() Then
                    With UriClassData(UriClassReadDataSize)
                        .Code = SRtrim(DbReader("Code"))
                        .UriClassName = SRtrim(DbReader("Name"))
                        UriClassReadDataSize = UriClassReadDataSize + 1
                    End With
                Else
                    DbReader.Close()
                    DBEnabled = -1
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Looks a row label up by name, e.g. index 3 gives NameLbl3; a missing name yields Nothing and
    ''' the caller's Try absorbs the failure.
    ''' </summary>
    Private Function NameLbl(ByVal index As Integer) As Label
        Return DirectCast(Me.Controls("NameLbl" & index.ToString), Label)
    End Function

    Private Function CodeLbl(ByVal index As Integer) As Label
        Return DirectCast(Me.Controls("CodeLbl" & index.ToString), Label)
    End Function

    ''' <summary>
    ''' Fills the eight label rows: slot i shows UriClassData(i-1) when i-1 is below the matching
    ''' count, otherwise it is blanked; with no matches every row is blanked.
    ''' </summary>
    Private Sub DataView()

        Dim i As Integer
        Dim wkint As Long
        Try

            If UriClassDataSize > 0 Then
                For i = 1 To DATALINEMAX
                    NameLbl(i).Visible = True

                    If i - 1 < UriClassDataSize Then
                        ' 空いているところを読む
                        If i > UriClassReadDataSize Then
                            For wkint = UriClassReadDataSize To i
                                DBRead()
                            Next
                        End If

                        CodeLbl(i).Text = UriClassData(i - 1).Code
                        NameLbl(i).Text = UriClassData(i - 1).UriClassName
                    Else
                        NameLbl(i).Text = ""
                        CodeLbl(i).Text = ""
                    End If
                Next i
            Else
                For i = 1 To DATALINEMAX
                    NameLbl(i).Text = ""
                    CodeLbl(i).Text = ""
                Next i
            End If
        Catch ex As Exception
        End Try

    End Sub

#Region "キー制御"
    ''' <summary>
    ''' KeyPreview is set in Load, so these keys reach the form before the text box. Down, Enter and
    ''' F7 rerun the search, PageUp/PageDown jump to the first/last text box, and F9 cancels unless
    ''' Shift+Ctrl are held, which recenters the window instead.
    ''' </summary>
    Private Sub Wnd_POS_UriClassSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyExit As Integer = 0


        Select Case e.KeyCode
            Case Keys.Escape
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up
                'テンキーだけを残すならここで処理する

            Case Keys.Down
                'テンキーだけを残すならここで処理する
                FunctionMenu(90)

            Case Keys.Enter
                FunctionMenu(90)

            Case Keys.PageUp
                TextBox(TxtStart).Focus()

            Case Keys.PageDown
                TextBox(TxtEnd).Focus()

            ' F2 toggles between selecting all text and a caret at the end.
            Case Keys.F2
                With TextBox(St)
                    If .SelectionLength = 0 Then
                        .SelectAll()
                    Else
                        .SelectionLength = 0
                        .SelectionStart = VB.Len(.Text)
                    End If
                End With

                '=================================================


            Case Keys.F7
                FunctionMenu(90)

            Case Keys.F9
                If (e.KeyData And Keys.Shift) = Keys.Shift And _
                   (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    FunctionMenu(99)
                End If

            Case Keys.F4
                RefarenceInput(St)
                TextBox(St).Focus()
                KeyExit = -1

            Case Keys.End
                ' Key_Shift holds the state stored by the previous key event, so Shift must
                ' already be down when End arrives.
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    KeyExit = -1

                End If
        End Select

        ' After F4 or Shift+End the modifier flags are cleared, so another End needs Shift
        ' recorded again.
        If KeyExit = 0 Then
            '押されているキーのステータス
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            '
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            '
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0

        End If
    End Sub

#Region "照会入力"
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            Select Case Index
                Case 1


            End Select


        Catch ex As Exception

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Marks Enter and Esc characters handled so the text box doesn't receive them; their actions
    ''' run in KeyDown.
    ''' </summary>
    Private Sub Wnd_POS_UriClassSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then ' Enter
            e.Handled = True
        End If

        If e.KeyChar = Chr(27) Then ' Esc
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the modifier flags on release so Key_Shift drops back to 0 once Shift is let go.
    ''' </summary>
    Private Sub Wnd_POS_UriClassSearch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            '
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            '
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Order matters: the designed layout is recorded before WndButtonPOSInitialize and the resize
    ''' to the ShowDialog bounds, so Paint later scales from the designed sizes.
    ''' </summary>
    Private Sub Wnd_POS_UriClassSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cCtl As System.Windows.Forms.Control
        Dim CountIndex As Integer
        Dim i As Integer

        Try
            Me.Text = "miniPOS for " & APPNAME & " 6.041"

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()


            Me.BackColor = Color_B
            CWidth = Me.Width
            CHeight = Me.Height

            ' Arrays get Count+1 slots; the loop fills indexes 0 to Count-1 in enumeration order.
            ObjectSize = Me.Controls.Count
            ReDim CObject(ObjectSize)
            ReDim Cx1(ObjectSize), Cx2(ObjectSize), Cy1(ObjectSize), Cy2(ObjectSize), CFont(ObjectSize)
            CountIndex = 0

            Try
                For Each cCtl In Me.Controls


                    CObject(CountIndex) = cCtl

                    Try
                        Cx1(CountIndex) = cCtl.Left
                        Cy1(CountIndex) = cCtl.Top
                        Cx2(CountIndex) = cCtl.Width
                        Cy2(CountIndex) = cCtl.Height
                        CFont(CountIndex) = cCtl.Font
                    Catch ex As Exception
                    End Try

                    'コントロールの色をかえよう
                    If (TypeOf cCtl Is Label) Then
                        ' Labels whose names start with L, NAME or CODE get a fore color chosen by
                        ' Cfg.PosWndColorFilter: gray when it is 0, white otherwise.
                        If StrConv(cCtl.Name.Substring(0, 1), vbUpperCase) = "L" Or StrConv(cCtl.Name.Substring(0, 4), vbUpperCase) = "NAME" Or StrConv(cCtl.Name.Substring(0, 4), vbUpperCase) = "CODE" Then
                            If Cfg.PosWndColorFilter = 0 Then
                                cCtl.ForeColor = Color.Gray
                            Else
                                cCtl.ForeColor = Color.White
                            End If
                        End If
                    End If

                    CountIndex = CountIndex + 1
                Next
            Catch ex As Exception
                If System.Diagnostics.Debugger.IsAttached Then Stop
            End Try

            Me.SetStyle(ControlStyles.ResizeRedraw, True)

            Call WndButtonPOSInitialize(Me, 1)

            ' Applies the bounds computed in the ShowDialog overload.
            Me.Location = New System.Drawing.Point(BLeft, BTop)
            Me.Size = New System.Drawing.Size(BWidth, BHeight)

            TxtStart = 1
            TxtEnd = 1
            TxtInitialize = 1

            Call SetWndTabs(Me)

            ' Each text box in range gets focus/change handlers and its original back color saved,
            ' then starts empty.
            For i = TxtStart To TxtEnd
                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                wkBackColor(i) = TextBox(i).BackColor
                TextBox(i).Text = ""
                Call TextBox_ChangeSub(i)
            Next

            ' MainLogic
            Call Data_Init()
            ' Data_Init has just cleared TextBox1, so this first search has no code filter.
            Call DBOpen()
            Call DataView()

            Call WindowExitDisable(Me)

            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.KeyPreview = True

            Me.ActiveControl = TextBox(TxtInitialize)

        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Closes the reader and sets DBEnabled to -1 so no later DBRead touches it.
    ''' </summary>
    Private Sub Wnd_POS_UriClassSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            DbReader.Close()
            DBEnabled = -1
        Catch ex As Exception
        End Try
    End Sub

#Region "Data"
    ''' <summary>
    ''' Empties the code box; the resulting TextChanged sets EditFlag, which is reset afterwards.
    ''' </summary>
    Private Sub Data_Init()

        Try
            TextBox(1).Text = ""
            EditFlag = 0
        Catch ex As Exception

        End Try
        EditFlag = 0
    End Sub
#End Region

#Region "Button"
    ''' <summary>
    ''' Keypad mapping: Button12..Button9 send 0 to 3, Button8..Button6 send 4 to 6,
    ''' Button3..Button5 send 7 to 9, Button13 clears, Button1 searches and Button2 cancels.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(90)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(99)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(7)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(8)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call FunctionMenu(9)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(5)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call FunctionMenu(6)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Call FunctionMenu(0)
    End Sub


    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Call FunctionMenu(11)
    End Sub
#End Region

#Region "フォーム制御"
    ''' <summary>
    ''' Central action switch: 0-9 append that digit to the code without searching, 11 clears it, 90
    ''' reruns DBOpen and DataView, 99 closes with Cancel.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Integer)

        Select Case Index
            Case 0 To 9
                TextBox(1).Text = TextBox(1).Text & Index.ToString
                TextBox(1).Focus()

            Case 11
                TextBox(1).Text = ""
                TextBox(1).Focus()

            Case 90 'find_date
                Call DBOpen()
                Call DataView()
                TextBox(1).Focus()

            Case 99 '終了
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()

        End Select

    End Sub
#End Region

#Region "TextBox制御"

    ''' <summary>
    ''' Looks a text box up by name, e.g. 1 gives TextBox1.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return DirectCast(Me.Controls("TextBox" & index.ToString), TextBox)
    End Function

    ''' <summary>
    ''' The index is the name's suffix after "TextBox", converted to Integer implicitly under Option
    ''' Strict Off.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Dim pos As String = DirectCast(sender, TextBox).Name
        Dim fix As String = "TextBox"
        Index = pos.Substring(fix.Length, pos.Length - fix.Length)

        Try
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' Saves the text only when focus comes from a different box, so refocusing the same
            ' box after a keypad press keeps the earlier text for Escape to restore.
            If St <> Index Then
                TxtBeforeStr = TextBox(Index).Text
            End If

            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240)) ' 選択行の色指定
            TextBox(Index).SelectAll()

            ' Later key handling uses St to find the box that has focus.
            St = Index

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Dim pos As String = DirectCast(sender, TextBox).Name
        Dim fix As String = "TextBox"
        Index = pos.Substring(fix.Length, pos.Length - fix.Length)

        Try
            Select Case Index
                Case Else
                    Call TextBox_ChangeSub(Index)
            End Select
            EditFlag = -1
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Integer)

    End Sub

    ''' <summary>
    ''' Restores the saved color and drops the tab stop, so only the focused box is a tab stop.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        Dim pos As String = DirectCast(sender, TextBox).Name
        Dim fix As String = "TextBox"
        Index = pos.Substring(fix.Length, pos.Length - fix.Length)
        TextBox(Index).BackColor = wkBackColor(Index)
        TextBox(Index).TabStop = False
    End Sub

#End Region

#Region "Draw Control"
    Private Sub Wnd_POS_UriClassSearch_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' 大きさが前回と同じなら配置し直さない（配置し直すと再描画が続き、描画が止まらない）
        If Me.Size = DrawnSize Then Exit Sub
        ' The size is stored before redrawing, so the next Paint at the same size exits at once.
        DrawnSize = Me.Size
        Call DrawControlsForm()
    End Sub

    Private DrawnSize As Size                           '前回配置したときの画面の大きさ
    ''' <summary>
    ''' Positions and sizes scale by the width and height ratios separately, while fonts use the
    ''' smaller ratio so text fits both ways; e.g. designed 400x300 now 800x450 gives 2 and 1.5, so
    ''' a control at (10,20) sized 100x30 moves to (20,30) sized 200x45 and a 12pt font becomes
    ''' 18pt.
    ''' </summary>
    Private Sub DrawControlsForm()
        Dim vRatioX As Single
        Dim vRatioY As Single
        Dim vRatio As Single

        Dim wx1 As Integer, wx2 As Integer, wy1 As Integer, wy2 As Integer, i As Integer
        Dim wf As System.Drawing.Font

        vRatioX = Me.Width / CWidth
        vRatioY = Me.Height / CHeight

        vRatio = vRatioX
        If vRatioX > vRatioY Then
            vRatio = vRatioY
        End If

        ' Only the controls present during Load are rescaled.
        For i = 0 To ObjectSize - 1
            Try
                wx1 = Cx1(i) * vRatioX
                wx2 = Cx2(i) * vRatioX
                wy1 = Cy1(i) * vRatioY
                wy2 = Cy2(i) * vRatioY

                wf = New System.Drawing.Font(CFont(i).Name, CFont(i).Size * vRatio)

                CObject(i).Left = wx1
                CObject(i).Top = wy1
                CObject(i).Width = wx2
                CObject(i).Height = wy2
                Try
                    Dim OldFont As Font = CObject(i).Font
                    CObject(i).font = wf
                    ' The old font is disposed unless it is the design-time font in CFont, which
                    ' must stay alive as the base for later rescales; if assigning fails, the new
                    ' font is disposed instead.
                    If OldFont IsNot CFont(i) Then OldFont.Dispose()
                Catch ex As Exception
                    wf.Dispose()
                End Try

                ' Buttons get a rounded clip region with 20-pixel corner arcs, rebuilt on each
                ' resize because it depends on the new size; the replaced region is disposed.
                If TypeOf CObject(i) Is Button Then

                    Dim ROUNDNESS As Integer = 20 '丸み
                    Dim path As New System.Drawing.Drawing2D.GraphicsPath()
                    path.StartFigure()
                    path.AddArc(New Rectangle(0, 0, ROUNDNESS, ROUNDNESS), 180, 90)
                    path.AddLine(ROUNDNESS, 0, CObject(i).Width - ROUNDNESS, 0)
                    path.AddArc(New Rectangle(CObject(i).Width - ROUNDNESS, 0, ROUNDNESS, ROUNDNESS), -90, 90)
                    path.AddLine(CObject(i).Width, ROUNDNESS, CObject(i).Width, CObject(i).Height - ROUNDNESS)
                    path.AddArc(New Rectangle(CObject(i).Width - ROUNDNESS, CObject(i).Height - ROUNDNESS, ROUNDNESS, ROUNDNESS), 0, 90)
                    path.AddLine(CObject(i).Width - ROUNDNESS, CObject(i).Height, ROUNDNESS, CObject(i).Height)
                    path.AddArc(New Rectangle(0, CObject(i).Height - ROUNDNESS, ROUNDNESS, ROUNDNESS), 90, 90)
                    path.CloseFigure()
                    Dim OldRegion As Region = CObject(i).Region
                    CObject(i).Region = New Region(path)
                    path.Dispose()
                    If OldRegion IsNot Nothing Then OldRegion.Dispose()

                End If
            Catch ex As Exception
            End Try
        Next

    End Sub
#End Region
    ''' <summary>
    ''' n is the 0-based row slot; slots at or beyond the match count are ignored. If
    ''' UriClass_ChkEnabled accepts the code it goes to Cfg.WinStr(2) and the dialog closes with OK;
    ''' otherwise the dialog stays open.
    ''' </summary>
    Private Sub SelFunc(ByVal n As Integer)
        If n >= UriClassDataSize Then Exit Sub
        If UriClass_ChkEnabled(UriClassData(n).Code) Then
            Cfg.WinStr(2) = UriClassData(n).Code
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Label k, name or code, selects slot k-1, so both labels of a row pick the same code.
    ''' </summary>
    Private Sub NameLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl1.Click
        Call SelFunc(0)
    End Sub

    Private Sub NameLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl2.Click
        Call SelFunc(1)
    End Sub

    Private Sub NameLbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl3.Click
        Call SelFunc(2)
    End Sub

    Private Sub NameLbl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl4.Click
        Call SelFunc(3)
    End Sub

    Private Sub NameLbl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl5.Click
        Call SelFunc(4)
    End Sub

    Private Sub NameLbl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl6.Click
        Call SelFunc(5)
    End Sub

    Private Sub NameLbl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl7.Click
        Call SelFunc(6)
    End Sub

    Private Sub NameLbl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLbl8.Click
        Call SelFunc(7)
    End Sub

    Private Sub CodeLbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl1.Click
        Call SelFunc(0)
    End Sub

    Private Sub CodeLbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl2.Click
        Call SelFunc(1)
    End Sub

    Private Sub CodeLbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl3.Click
        Call SelFunc(2)
    End Sub

    Private Sub CodeLbl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl4.Click
        Call SelFunc(3)
    End Sub

    Private Sub CodeLbl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl5.Click
        Call SelFunc(4)
    End Sub

    Private Sub CodeLbl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl6.Click
        Call SelFunc(5)
    End Sub

    Private Sub CodeLbl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl7.Click
        Call SelFunc(6)
    End Sub

    Private Sub CodeLbl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLbl8.Click
        Call SelFunc(7)
    End Sub
End Class
