' Handles the actions, control lookups and input events of a search form that filters database
' records and hands a chosen code back to its caller. The edit boxes and result-row labels are
' reached by building a control name from a number, and each event handler recovers that number
' from the sender's name. Most actions change shared state (the current box St, the selected row
' SSt, the top row Pt, box text or Cfg flags) and then call DBOpen to requery and DataView to
' redraw. A selection is returned through Cfg.WinStr(2) and Cfg.WinStr(1) with DialogResult OK,
' and leaving returns DialogResult Cancel. A row of kana buttons builds the reading filter in box
' 2 by clicking, paged through five vowel rows.
Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class Wnd_TksSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups the text fields of one search result row, all held as strings.
    ''' </summary>
    Public Structure TksSearchType
        Dim Code As String
        Dim KarteNo As String
        Dim Class1 As String
        Dim Class2 As String
        Dim Class3 As String
        Dim TksName As String
        Dim TelStr As String
        Dim HPStr As String
        Dim AddrStr As String
        Dim PCMailStr As String
        Dim HPMailStr As String
    End Structure

    '送り仮名表示中のカナボタン列

    Private Sub FunctionMenu(ByVal Index As Integer)

        '処理の元となったバーコードバッファをクリア
        BarScanBuffer = ""

        ' Index picks the action: 1 returns the selected code, 2 cancels, 3 opens the add dialog
        ' and 97 clears the filters; any other value only clears the barcode buffer.
        Select Case Index
            Case 1    '選択
                ' An empty SelTxt1 means nothing is selected, so the form stays open and focus
                ' goes back to the box last entered (St).
                If SelTxt1.Text.Length > 0 Then
                    Cfg.WinStr(2) = SelTxt1.Text
                    ' The code is stored in WinStr(2) first because ToIndex is then given that
                    ' entry; WinStr(1) receives the matching record's Index column, or an empty
                    ' string when no row matches.
                    Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    TextBox(St).Focus()
                End If

            Case 2    '終了
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()

            Case 3    '新規
                ' When NewAddMode is anything other than 1, the new action does nothing.
                If NewAddMode = 1 Then
                    If ProductMode_Wnd_Tks_ShowDialog(Me, 3, "") = Windows.Forms.DialogResult.OK Then      '新規追加
                        ' After the add dialog returns OK, the Index is looked up for whatever
                        ' code Cfg.WinStr(2) holds at that moment, and this form closes as if that
                        ' record had been chosen.
                        Cfg.WinStr(1) = ToIndex(Cfg.WinStr(2))
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        ' On cancel the list is requeried and redrawn and the search form stays
                        ' open.
                        Call DBOpen()
                        Call DataView()
                    End If
                End If

            Case 97    'リセット
                Dim i As Integer
                ' Only boxes TxtStart to TxtEnd are cleared, and the requery that follows runs
                ' with those boxes empty.
                For i = TxtStart To TxtEnd
                    TextBox(i).Text = ""
                Next
                Call DBOpen()
                Call DataView()
                TextBox(St).Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Returns the Index column, passed through SRtrim, of the first row whose Code equals the
    ''' given code. A Nothing code is searched as an empty string; no match or any error yields an
    ''' empty string. OleDb binds the ? placeholder by position, so the parameter name is only a
    ''' label.
    ''' </summary>
    Private Function ToIndex(ByVal Code As String)
        Dim cmd3 As OleDb.OleDbCommand
        Dim rd3 As OleDb.OleDbDataReader
        Dim aaa As String = ""

        Try
            cmd3 = Db.CreateCommand
            cmd3.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Code]=?"
            cmd3.Parameters.AddWithValue("@Code", If(Code, ""))
            rd3 = cmd3.ExecuteReader
            If rd3.Read Then
                aaa = SRtrim(rd3("Index"))
            End If
            rd3.Close()

        Catch ex As Exception

        End Try

        ToIndex = aaa
    End Function

    ''' <summary>
    ''' Finds the form's direct child control named TextBox plus the number, e.g. 5 gives TextBox5;
    ''' the string indexer of Controls gives Nothing when no control has that name.
    ''' </summary>
    Private Function TextBox(ByVal index As Integer) As TextBox
        Return Me.Controls("TextBox" & index.ToString)
    End Function

    ''' <summary>
    ''' Same name-built lookup for the result-row labels; CodeLbl1 is the top row, which the click
    ''' handlers map to SSt 0.
    ''' </summary>
    Private Function CodeLbl(ByVal index As Integer) As Label
        Return Me.Controls("CodeLbl" & index.ToString)
    End Function

    Private Function Cod2Lbl(ByVal index As Integer) As Label
        Return Me.Controls("Cod2Lbl" & index.ToString)
    End Function

    Private Function NameLbl(ByVal index As Integer) As Label
        Return Me.Controls("NameLbl" & index.ToString)
    End Function

    Private Function DataLbl(ByVal index As Integer) As Label
        Return Me.Controls("DataLbl" & index.ToString)
    End Function
    Private Function DatbLbl(ByVal index As Integer) As Label
        Return Me.Controls("DatbLbl" & index.ToString)
    End Function

    Private Function DatcLbl(ByVal index As Integer) As Label
        Return Me.Controls("DatcLbl" & index.ToString)
    End Function

    Private Function TelpLbl(ByVal index As Integer) As Label
        Return Me.Controls("TelpLbl" & index.ToString)
    End Function

    Private Function AddrLbl(ByVal index As Integer) As Label
        Return Me.Controls("AddrLbl" & index.ToString)
    End Function

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrlName As String
        Dim indexStr As String
        Dim index As Integer
        Dim tmpString As String

        ctrlName = DirectCast(sender, TextBox).Name
        indexStr = "TextBox"
        ' The box number is the text after the TextBox prefix, e.g. TextBox5 gives "5", converted
        ' implicitly to Integer; this runs before the Try, so a name without a numeric suffix
        ' throws here.
        index = ctrlName.Substring(indexStr.Length, ctrlName.Length - indexStr.Length)
        Try
            ' Only box 5 reacts to typing: its text is resolved through TksClass_GetName and the
            ' result shown in RefTxt1.
            Select Case index
                Case 5
                    '名前)
                    RefTxt1.Text = TksClass_GetName(TextBox(index).Text)
            End Select
            ' -1 marks both flags as edited; GotFocus resets CEditFlag to 0, so it reads -1 only
            ' after the text changed since the box was entered.
            EditFlag = -1
            CEditFlag = -1
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Number of the box that last received focus, so GotFocus can tell a return to the same box
    ''' from a move to another one.
    ''' </summary>
    Dim GotFocusSt As Integer
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrlName As String
        Dim indexStr As String
        Dim index As Integer
        Dim tmpString As String

        ctrlName = DirectCast(sender, TextBox).Name
        indexStr = "TextBox"
        index = ctrlName.Substring(indexStr.Length, ctrlName.Length - indexStr.Length)

        ' Entering any box discards partly scanned barcode input.
        BarScanBuffer = ""

        Try
            ' The entered box is a tab stop only while it has focus; LostFocus turns TabStop off
            ' again.
            TextBox(index).TabIndex = 0
            TextBox(index).TabStop = True
            Select Case index
                Case 5
                    TksClassSet()
            End Select
            ' The original text and colour are captured only on a move to a different box;
            ' otherwise re-entering the same box would save the highlight colour as the colour
            ' LostFocus restores.
            If GotFocusSt <> index Then
                TxtBeforeStr = TextBox(index).Text
                wkBackColor = TextBox(index).BackColor
            End If
            ' RGB packs red into the low byte as Win32 expects, so FromWin32 yields the highlight
            ' colour 240,208,240.
            TextBox(index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240))
            TextBox(index).SelectAll()

            ' St is the current box, which most other handlers use when they put focus back.
            St = index
            GotFocusSt = index
            CEditFlag = 0
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrlName As String
        Dim indexStr As String
        Dim index As Integer
        Dim tmpString As String

        Dim k() As String
        Dim i As Integer
        Dim j As Integer

        ctrlName = DirectCast(sender, TextBox).Name
        indexStr = "TextBox"
        index = ctrlName.Substring(indexStr.Length, ctrlName.Length - indexStr.Length)

        ' Restores the colour saved on entry and takes the box out of the tab order again.
        TextBox(index).BackColor = wkBackColor
        TextBox(index).TabStop = False
        Try
            If CEditFlag <> 0 Then

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim ctrlName As String
        Dim indexStr As String
        Dim index As Integer
        Dim tmpString As String

        ctrlName = DirectCast(sender, TextBox).Name
        indexStr = "TextBox"
        index = ctrlName.Substring(indexStr.Length, ctrlName.Length - indexStr.Length)

        Try
            ' Tab is intercepted: RefarenceCursorMove is called with 1 when Key_Shift is 1 and
            ' with 0 otherwise, and focus then goes to the box St names after that call.
            Select Case e.KeyCode
                Case Keys.Tab
                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                        TextBox(St).Focus()
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
            End Select
        Catch ex As Exception
            ' Errors break into an attached debugger and are otherwise ignored.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try

    End Sub

    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            ' Pt is the first row shown; DataView redraws starting from it.
            Pt = VScroll1.Value
            Call DataView()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' The timer disables itself first, so each enabling gives exactly one requery and
            ' redraw.
            Timer1.Enabled = False
            Call DBOpen()
            Call DataView()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting VScroll1.Value from the mouse wheel handler also raises this event, so wheel and
    ''' scroll bar share this redraw path.
    ''' </summary>
    Private Sub VScroll1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        Try
            Pt = VScroll1.Value
            Call DataView()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CodeLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim tmp1 As String
        Dim tmp2 As String

        tmp1 = DirectCast(sender, Label).Name
        tmp2 = "CodeLbl"
        ' Label numbers start at 1 and SSt at 0, so clicking CodeLbl3 selects SSt 2.
        Index = tmp1.Substring(tmp2.Length, tmp1.Length - tmp2.Length)

        Try
            Application.DoEvents()

            ' Colours are redrawn only when the selection moves; clicking the row already selected
            ' changes nothing.
            If SSt <> Index - 1 Then
                SSt = Index - 1
                Call DataViewColor()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CodeLbl_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim tmp1 As String
        Dim tmp2 As String

        tmp1 = DirectCast(sender, Label).Name
        tmp2 = "CodeLbl"
        Index = tmp1.Substring(tmp2.Length, tmp1.Length - tmp2.Length)

        ' SSt is set without the change check and the list fully redrawn before FunctionMenu(1)
        ' reads SelTxt1.Text to return the choice.
        SSt = Index - 1
        Call DataView()
        Call FunctionMenu(1)

    End Sub

    Private Sub Wnd_TksSearch_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If VScroll1.Visible Then
            If Key_Shift = 0 Then
                ' A common notch gives Delta 120, so Pt moves by 120/150 = 0.8 rows without Shift
                ' and 120/15 = 8 rows with Shift, before conversion to Pt's type; wheeling up
                ' gives a positive Delta and lowers Pt.
                Pt = Pt - e.Delta() / 150
            Else
                Pt = Pt - e.Delta() / 15
            End If
            ' Pt is clamped to 0 and VScroll1.Maximum because a scroll bar throws on a Value
            ' outside its range; the assignment then raises ValueChanged, which redraws.
            If Pt < 0 Then Pt = 0
            If Pt > VScroll1.Maximum Then Pt = VScroll1.Maximum
            VScroll1.Value = Pt
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Call FunctionMenu(1)

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' Requeries and redraws with the current filters, leaving the form open.
        Call DBOpen()
        Call DataView()
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' Box 5 (class) is made current before RefarenceInput, which receives that index.
        St = 5
        TextBox(St).Focus()

        Call RefarenceInput(St)

    End Sub

    Private Sub TksClassSet()
        ' Box 5 takes input with the IME off when TksClassSearchCodeMode is 1, and in half-width
        ' katakana otherwise.
        If Cfg.TksClassSearchCodeMode = 1 Then
            TextBox(5).ImeMode = ImeMode.Off
        Else
            TextBox(5).ImeMode = ImeMode.KatakanaHalf
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The check state is kept in Cfg.TksSearchCodeMode2 as 1 or 0, and the list is requeried
        ' under it.
        Select Case CheckBox1.Checked
            Case True
                Cfg.TksSearchCodeMode2 = 1
            Case Else
                Cfg.TksSearchCodeMode2 = 0
        End Select
        Call DBOpen()
        Call DataView()
    End Sub

    Private Sub SetFuriKanaButtonText()

        ' FurikanaButtonNum 0 to 4 picks one vowel row of the kana table across the ten column
        ' buttons 8-12 and 15-19; columns with no kana in that row get empty text, which the click
        ' handlers skip, and any other value leaves the captions unchanged.
        Select Case FurikanaButtonNum

            Case 0
                Button8.Text = "あ"
                Button9.Text = "か"
                Button10.Text = "さ"
                Button11.Text = "た"
                Button12.Text = "な"

                Button15.Text = "は"
                Button16.Text = "ま"
                Button17.Text = "や"
                Button18.Text = "ら"
                Button19.Text = "わ"

            Case 1
                Button8.Text = "い"
                Button9.Text = "き"
                Button10.Text = "し"
                Button11.Text = "ち"
                Button12.Text = "に"

                Button15.Text = "ひ"
                Button16.Text = "み"
                Button17.Text = ""
                Button18.Text = "り"
                Button19.Text = ""

            Case 2
                Button8.Text = "う"
                Button9.Text = "く"
                Button10.Text = "す"
                Button11.Text = "つ"
                Button12.Text = "ぬ"

                Button15.Text = "ふ"
                Button16.Text = "む"
                Button17.Text = "ゆ"
                Button18.Text = "る"
                Button19.Text = "ん"

            Case 3
                Button8.Text = "え"
                Button9.Text = "け"
                Button10.Text = "せ"
                Button11.Text = "て"
                Button12.Text = "ね"

                Button15.Text = "へ"
                Button16.Text = "め"
                Button17.Text = ""
                Button18.Text = "れ"
                Button19.Text = ""

            Case 4
                Button8.Text = "お"
                Button9.Text = "こ"
                Button10.Text = "そ"
                Button11.Text = "と"
                Button12.Text = "の"

                Button15.Text = "ほ"
                Button16.Text = "も"
                Button17.Text = "よ"
                Button18.Text = "ろ"
                Button19.Text = "を"


        End Select

    End Sub

    '送り仮名ボタン処理  Start
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Dim FuriKanaText As String

        ' The caption is the kana to append; empty captions, the gaps in rows 1 and 3, are
        ' ignored.
        FuriKanaText = Button8.Text
        If FuriKanaText.Length > 0 Then

            ' When box 2 already had the focus, GotFocus sees no change of box and keeps the
            ' TxtBeforeStr and wkBackColor already saved.
            St = 2
            ' Hiragana is converted to katakana and then to half-width, e.g. か becomes カ and then
            ' ｶ, before being appended to reading box 2.
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            ' Each click requeries at once, so the list narrows with every kana added.
            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            ' Focus runs GotFocus, which selects all text; moving the caret to the end cancels
            ' that selection so typed text is appended rather than replacing the box.
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Dim FuriKanaText As String

        FuriKanaText = Button9.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            ' Same conversion, append and requery as Button8_Click, for this column's kana.
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Dim FuriKanaText As String

        FuriKanaText = Button10.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        Dim FuriKanaText As String

        FuriKanaText = Button11.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        Dim FuriKanaText As String

        FuriKanaText = Button12.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        Dim FuriKanaText As String

        FuriKanaText = Button15.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        Dim FuriKanaText As String

        FuriKanaText = Button16.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        Dim FuriKanaText As String

        FuriKanaText = Button17.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        Dim FuriKanaText As String

        FuriKanaText = Button18.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub

    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        Dim FuriKanaText As String

        FuriKanaText = Button19.Text
        If FuriKanaText.Length > 0 Then

            St = 2
            TextBox(St).Text += StrConv(StrConv(FuriKanaText, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If
    End Sub
    '送り仮名ボタン処理  End

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        St = 2
        TextBox(St).Focus()

        ' Focus comes before clearing, so if box 2 was newly entered, GotFocus saves its old text
        ' as TxtBeforeStr before it is erased.
        TextBox(St).Text = ""

        Call DBOpen()
        Call DataView()

        TextBox(St).Focus()
        TextBox(St).SelectionStart = TextBox(St).Text.Length
        TextBox(St).SelectionLength = 0

    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim SText As String

        St = 2
        TextBox(St).Focus()

        SText = TextBox(St).Text
        ' Backspace for box 2: an empty box is left as it is with no requery; otherwise the last
        ' character is dropped, e.g. ｶﾀ becomes ｶ, and the list is requeried.
        If SText.Length > 0 Then

            TextBox(St).Text = SText.Substring(0, SText.Length - 1)

            Call DBOpen()
            Call DataView()
            TextBox(St).Focus()
            TextBox(St).SelectionStart = TextBox(St).Text.Length
            TextBox(St).SelectionLength = 0
        End If

    End Sub

    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        ' Steps to the previous vowel row, wrapping from 0 round to 4.
        FurikanaButtonNum -= 1
        If FurikanaButtonNum < 0 Then
            FurikanaButtonNum = 4
        End If

        SetFuriKanaButtonText()
        ' Focus goes back to the current box so the button does not keep it.
        TextBox(St).Focus()

    End Sub

    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        ' Steps to the next vowel row, wrapping from 4 back to 0.
        FurikanaButtonNum += 1
        If FurikanaButtonNum > 4 Then
            FurikanaButtonNum = 0
        End If

        SetFuriKanaButtonText()
        TextBox(St).Focus()

    End Sub
End Class
