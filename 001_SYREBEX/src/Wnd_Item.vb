Option Strict Off
Option Explicit On

Imports System
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Threading
Imports SYREBEX.IMEComp

Partial Public Class Wnd_Item
    Inherits System.Windows.Forms.Form

#Region "メンバー定数、変数"
    ' 使用するテーブルの読み込み
    Private TABLENAME As String
    ' マスタのウィンドウタイトルバー
    Private MSGBOXAPPNAME As String
    ' タブストップ用BackColor格納配列
    Dim TxtBkColor() As System.Drawing.Color
    ' データのインデックス
    Dim IndexCode As String
    ''' <summary>
    ''' SetNew is -1 while the form holds a new, unsaved entry (set by Data_Init) and 0 once a
    ''' record has been loaded or saved. Record moves, delete and save all branch on it.
    ''' </summary>
    Dim SetNew As Integer
    ''' <summary>
    ''' St is the number of the TextBox treated as current. Key, button and cursor-move handlers
    ''' change it and then focus TextBox(St).
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' Key_Shift is 1 when Shift was held in the last key event the form handled. The Tab, Enter
    ''' and Down handlers read it to choose the direction or action.
    ''' </summary>
    Dim Key_Shift As Integer
    ''' <summary>
    ''' TxtInitialize is the TextBox number that gets focus after a record move, a new entry or a
    ''' search. Load sets it to 1.
    ''' </summary>
    Dim TxtInitialize As Integer
    ''' <summary>
    ''' TxtBeforeStr keeps the text of the current box as it was when the box got focus, so Escape
    ''' can put it back.
    ''' </summary>
    Dim TxtBeforeStr As String
    ' 編集モード：CEditFlag（0/1）
    Dim CEditFlag As Integer
    ''' <summary>
    ''' InvokeCounter is the signal between OutputExecute and BackgroundWorker1. It is 0 while
    ''' output is running and nonzero once the wait panel must go away or must not appear.
    ''' </summary>
    Dim InvokeCounter As Integer
    ''' <summary>
    ''' D receives the rows collected by OutputDataList for the list output. Load sizes it once.
    ''' </summary>
    Dim D() As OUTPUT
    Dim BFocus As Integer
    Dim BarScanBuffer As String
    Dim BarTxtBeforeStr1 As String
    Dim BarTxtBeforeStr2 As String
    ''' <summary>
    ''' Panel1 is the wait panel that BackgroundWorker1 shows and hides through PanelTrueExecute and
    ''' PanelFalseExecute. Load starts it hidden.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
#End Region

#Region "テキストボックスのイベント処理"
    ''' <summary>
    ''' Load attaches this handler to every TextBox from 1 to 22. It records the starting text,
    ''' makes the box the current one in St and highlights it.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim str As String
        Dim tgt As String

        ' フォーカスのあったテキストボックスのインデックスを求める
        str = CType(sender, System.Windows.Forms.TextBox).Name
        tgt = "TextBox"
        ' The control name must be "TextBox" followed by an integer, for example "TextBox12" gives
        ' 12. Any other name throws before the Try.
        Index = CInt(str.Substring(tgt.Length, str.Length - tgt.Length))

        BarScanBuffer = ""
        TxtBeforeStr = TextBox(Index).Text

        ' The texts of TextBox(6) and TextBox(20) are captured on every focus change, whichever
        ' box gained focus.
        BarTxtBeforeStr1 = TextBox(6).Text
        BarTxtBeforeStr2 = TextBox(20).Text

        BFocus = 0
        ' KeyPreview is set again on each focus so that the form's KeyDown, KeyPress and KeyUp
        ' handlers see keys before the TextBox does.
        KeyPreview = True

        Try
            ' Only the focused box is a tab stop, because LostFocus clears TabStop again. Tab
            ' movement is therefore driven by the PreviewKeyDown handler.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' The IME mode of the two class-code boxes is applied on every entry, so a change to
            ' the configured search-code mode takes effect the next time the box is focused.
            Select Case Index
                Case 2
                    ItemClass1Set()
                Case 3
                    ItemClass2Set()
            End Select
            ' The text is taken again after the IME setup, so Escape restores exactly what the box
            ' held once it became current.
            TxtBeforeStr = TextBox(Index).Text

            TextBox(Index).SelectAll()
            St = Index
            ' RGB packs the colour as a Win32 value in the form 0x00BBGGRR, which FromWin32
            ' expects.
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))

            ' GotFocus clears CEditFlag and TextBox_Change sets it. At LostFocus it therefore
            ' tells whether this box was edited during this visit.
            CEditFlag = 0
        Catch ex As System.Exception
        End Try

    End Sub

    ''' <summary>
    ''' This undoes what GotFocus did: the colour saved in Load comes back and the tab stop is
    ''' removed.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim str As String
        Dim tgt As String

        ' フォーカスのあったテキストボックスのインデックスを求める
        str = CType(sender, System.Windows.Forms.TextBox).Name
        tgt = "TextBox"
        Index = CInt(str.Substring(tgt.Length, str.Length - tgt.Length))

        ' TxtBkColor must have an entry for every TextBox index used, or the highlight cannot be
        ' restored.
        TextBox(Index).BackColor = TxtBkColor(Index)
        TextBox(Index).TabStop = False

        Try
            ' Say the user types a code into TextBox(3) and leaves: CEditFlag is -1, so the class
            ' data is copied into the dependent fields. Tabbing through TextBox(3) without typing
            ' leaves those fields untouched.
            If CEditFlag <> 0 Then
                Select Case Index
                    Case 3
                        ' 技術小分類から種別・税区分・ポイント・割引を引き継ぐ
                        ItemClassDataSet()
                    Case Else
                End Select
            End If
        Catch ex As System.Exception
        End Try

        If CEditFlag <> 0 Then
        End If

    End Sub

    ''' <summary>
    ''' The next box is computed here from TxtOrder. Tab does not go through the normal focus chain.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim Index As Integer
        Dim str As String
        Dim tgt As String

        ' フォーカスのあったテキストボックスのインデックスを求める
        str = CType(sender, System.Windows.Forms.TextBox).Name
        tgt = "TextBox"
        Index = CInt(str.Substring(tgt.Length, str.Length - tgt.Length))

        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Tab
                    ' Key_Shift here comes from the earlier Shift key-down, because the form's
                    ' KeyDown sets the modifier flags only after it has handled a key.
                    If Key_Shift = 1 Then '　↑キーシフト
                        RefarenceCursorMove(1)
                    Else '　↓キーシフト
                        RefarenceCursorMove(0)
                    End If
                    ' Focus goes to TextBox(St) after the move. If St is left unchanged, the
                    ' current box keeps focus.
                    TextBox(St).Focus()
            End Select
        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region "レコード移動ロジック"
    '-------------------------------------------------------------------------------
    '　機能：１つ前の見出単位レコードを読込む
    '-------------------------------------------------------------------------------
    '
    '-------------------------------------------------------------------------------
    Private Sub RecMovePrevious()
        Dim str2 As String
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim FFLAG As Integer

        ' FFLAG stays -1 until the scan meets the current IndexCode. The code after the loop uses
        ' it to tell whether a load has already happened.
        FFLAG = -1
        str2 = ""
        Try
            ' When SetNew is -1, "previous" means the last record by [Index], and "next" just
            ' clears the form.
            If SetNew = -1 Then
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
                dr = cm.ExecuteReader
                If dr.Read Then
                    Data_Set(SRtrim(dr.Item("Index")))
                End If
                dr.Close()
            Else
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index]"
                dr = cm.ExecuteReader
                ' str2 ends up holding the Index read just before the one equal to IndexCode,
                ' which is its predecessor in [Index] order. An empty str2 means the current
                ' record is the first one.
                While dr.Read
                    If SRtrim(dr.Item("Index")) = IndexCode Then
                        If str2.Length = 0 Then
                            SX_Msgbox("これ以上前のレコードはありません", 8, MSGBOXAPPNAME)
                        Else
                            Data_Set(str2)
                        End If
                        FFLAG = 0
                        Exit While
                    End If
                    str2 = SRtrim(dr.Item("Index"))
                End While
                ' If IndexCode is not found, str2 is left holding the last row, so the last record
                ' is loaded. It stays empty only when the table has no rows.
                If FFLAG = -1 Then
                    If str2.Length = 0 Then
                        SX_Msgbox("これ以上前のレコードはありません", 8, MSGBOXAPPNAME)
                    Else
                        Data_Set(str2)
                    End If
                End If
                dr.Close()
            End If
        Catch ex As System.Exception
            ' This stops only in an attached debugger. Otherwise the error is swallowed and focus
            ' still moves.
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        End Try

        ' After any record move, focus returns to the first input field.
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：１つ後の見出単位レコードを読込む
    '-------------------------------------------------------------------------------
    '
    '-------------------------------------------------------------------------------
    Private Sub RecMoveNext()
        Dim str2, str As String
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim FindFlag As String
        Dim FFLAG As Integer

        ' FindFlag is a String, so with Option Strict Off the -1 is stored as "-1" and the test
        ' against 0 converts it back to a number.
        FindFlag = -1
        ' FFLAG turns -1 once the deferred load inside the loop has run, so the code after the
        ' loop knows whether it still has to load a record.
        FFLAG = 0
        str = ""
        str2 = ""
        Try
            If SetNew = -1 Then
                Data_Init()
            Else
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
                dr = cm.ExecuteReader
                ' The rows are read in descending order, with str2 trailing one row behind str.
                ' Take Indexes 5, 3, 1 and IndexCode 3: reading 3 sets the flag while str2 is 5,
                ' and the next read loads 5. With IndexCode 5 the match comes on the first row,
                ' str2 is empty, and the form is cleared instead.
                While dr.Read
                    If FindFlag = 0 Then
                        If str2.Length = 0 Then
                            Data_Init()
                        Else
                            Data_Set(str2)
                        End If
                        FFLAG = -1
                        Exit While
                    End If
                    str2 = str
                    str = SRtrim(dr.Item("INDEX"))
                    ' Here Index values are matched numerically with Val, so "03" and "3" are the
                    ' same record. RecMovePrevious matches them as trimmed strings.
                    If Val(str) <= Val(IndexCode) Then
                        FindFlag = 0
                    End If
                End While
                dr.Close()
                ' This handles a match on the lowest row, where the loop ends before the deferred
                ' load can run. In that case str2 still holds the next higher Index.
                If FFLAG = 0 Then
                    If FindFlag <> 0 Then
                        str2 = str
                    End If
                    If str2.Length = 0 Then
                        Data_Init()
                    Else
                        Data_Set(str2)
                    End If
                End If
            End If
        Catch ex As System.Exception
        End Try

        St = TxtInitialize
        TextBox(St).Focus()
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：最初のレコードを読込む
    '-------------------------------------------------------------------------------
    '
    '-------------------------------------------------------------------------------
    Private Sub RecMoveTop()
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader

        Try
            cm = Db.CreateCommand
            cm.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index]"
            dr = cm.ExecuteReader
            ' On an empty table nothing is loaded, and the form keeps whatever it was showing.
            If dr.Read Then
                Data_Set(SRtrim(dr.Item("Index")))
            End If
            dr.Close()
        Catch ex As System.Exception
        End Try

        St = TxtInitialize
        TextBox(St).Focus()
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：最後のレコードを読込む
    '-------------------------------------------------------------------------------
    '
    '-------------------------------------------------------------------------------
    Private Sub RecMoveBottom()
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader

        Try

            cm = Db.CreateCommand
            cm.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
            dr = cm.ExecuteReader
            ' The first row in descending order is the highest [Index]. An empty table leaves the
            ' form as it is.
            If dr.Read Then
                Data_Set(SRtrim(dr.Item("Index")))
            End If
            dr.Close()
        Catch ex As System.Exception
        End Try

        St = TxtInitialize
        TextBox(St).Focus()
    End Sub
#End Region

    ''' <summary>
    ''' DoWork runs on a worker thread. Panel1 belongs to the UI thread, so every change to it goes
    ''' through Invoke.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' The panel only appears when the work has not set InvokeCounter to nonzero within 500
            ' ms. Shorter operations never show it.
            System.Threading.Thread.Sleep(500)
            If InvokeCounter = 0 Then
                ' One PanelTrue delegate type serves both to show the panel and, later, to hide
                ' it.
                Invoke(New PanelTrue(AddressOf PanelTrueExecute))
                ' This loop only ends once InvokeCounter becomes nonzero, so every operation that
                ' starts this worker must set it.
                While InvokeCounter = 0
                    System.Windows.Forms.Application.DoEvents()
                End While
                Invoke(New PanelTrue(AddressOf PanelFalseExecute))
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub PanelTrueExecute()
        Panel1.Visible = True
        ' Refresh repaints the panel at once instead of waiting for the next paint message.
        Panel1.Refresh()
    End Sub

    Private Sub PanelFalseExecute()
        Panel1.Visible = False
        Panel1.Refresh()
    End Sub

    Private Sub clsFurigana_Converted(ByVal sender As Object, ByVal e As SYREBEX.IMEComp.ConvertedEventArgs)
        ' Furigana is appended to TextBox(6) only when FuriganaIsNarrow accepts it.
        If FuriganaIsNarrow(e.FuriganaString) Then
            ' The text is appended, so successive conversions build up the reading in TextBox(6).
            TextBox(6).Text &= e.FuriganaString
        End If
    End Sub

    Private Sub ItemClass1Set()
        ' A search-code mode of 1 turns the IME off. Any other value switches to half-width
        ' katakana input.
        If Cfg.ItemClass1SearchCodeMode = 1 Then
            TextBox(2).ImeMode = System.Windows.Forms.ImeMode.Off
        Else
            TextBox(2).ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        End If
    End Sub

    Private Sub ItemClass2Set()
        ' The rule is the same as in ItemClass1Set, but it reads the class-2 setting and applies
        ' it to TextBox(3).
        If Cfg.ItemClass2SearchCodeMode = 1 Then
            TextBox(3).ImeMode = System.Windows.Forms.ImeMode.Off
        Else
            TextBox(3).ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        End If
    End Sub


    Private Sub ItemClassDataSet()
        ' Flag, TaxMode, Pointmode and WEnabled are taken from the ItemClass2 row for TextBox(3),
        ' or else from the ItemClass1 row for TextBox(2). They are written into TextBoxes 4, 7, 14
        ' and 21.
        Dim flagCode As String = ""
        Dim cm, cm2 As OleDbCommand
        Dim dr, dr2 As OleDbDataReader
        ' The tax default is the system's initial tax setting, so a class that cannot be found
        ' still leaves a usable TextBox(7).
        Dim TaxModecode As String = SystemValueGet("初期値_税計算")
        Dim senjutsu As String = "1"
        Dim waribiki As String = "1"

        Try
            ' With TextBox(3) empty no table is read at all, even if TextBox(2) is filled. The
            ' defaults then stand and the flag is cleared.
            If TextBox(3).Text.Length > 0 Then
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM [ItemClass2] WHERE [Code]=?"
                ' OleDb binds parameters by position, so the name given here is ignored and the
                ' value fills the single ? in order.
                cm.Parameters.AddWithValue("@Code", TextBox(3).Text)
                dr = cm.ExecuteReader
                If dr.Read Then
                    flagCode = SRtrim(dr.Item("Flag"))
                    TaxModecode = SRtrim(dr.Item("TaxMode"))
                    senjutsu = SRtrim(dr.Item("Pointmode"))
                    waribiki = SRtrim(dr.Item("WEnabled"))
                    ' Val gives 0 for blank or non-numeric text too, so every such WEnabled
                    ' becomes "1". Pointmode and TaxMode are copied as read, even when blank.
                    If Val(waribiki) = 0 Then
                        waribiki = "1"
                    End If
                    ' A found ItemClass2 overwrites TextBox(2) with its own ItemClass1Code, which
                    ' keeps the two class codes consistent.
                    If TextBox(2).Text <> SRtrim(dr.Item("ItemClass1Code")) Then
                        ' Changing TextBox(2) fires TextBox_Change, which also refreshes HLbl2
                        ' with the class name.
                        TextBox(2).Text = SRtrim(dr.Item("ItemClass1Code"))
                    End If
                Else
                    ' ItemClass1 is looked up by TextBox(2) only when TextBox(3) holds a code that
                    ' is not in ItemClass2.
                    Try
                        cm2 = Db.CreateCommand
                        cm2.CommandText = "SELECT * FROM [ItemClass1] WHERE [Code]=?"
                        cm2.Parameters.AddWithValue("@Code", TextBox(2).Text)
                        dr2 = cm2.ExecuteReader
                        If dr2.Read Then
                            flagCode = SRtrim(dr2.Item("Flag"))
                            TaxModecode = SRtrim(dr2.Item("TaxMode"))
                            senjutsu = SRtrim(dr2.Item("Pointmode"))
                            waribiki = SRtrim(dr2.Item("WEnabled"))
                            If Val(waribiki) = 0 Then
                                waribiki = "1"
                            End If
                        End If
                        dr2.Close()
                    Catch ex As System.Exception
                    End Try

                End If
                dr.Close()
            Else
                flagCode = ""
            End If
        Catch ex As System.Exception
        End Try

        ' These fields are written even after a failed lookup, in which case they receive the
        ' defaults set above.
        TextBox(4).Text = flagCode
        TextBox(7).Text = TaxModecode
        TextBox(14).Text = senjutsu
        TextBox(21).Text = waribiki
        ' This refreshes which fields are enabled for the flag now in TextBox(4), and which point
        ' fields are visible.
        FlagModeView()

    End Sub

    Dim DSize As Integer
    Private Sub OutputDataList()
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader

        ' DSize is reset so that each call rebuilds the list from the start of D and overwrites
        ' older entries.
        DSize = 0
        Try
            cm = Db.CreateCommand
            cm.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [CODEINDEX]"
            dr = cm.ExecuteReader
            While dr.Read
                ' D must already hold at least as many elements as the table has rows. DSize
                ' counts the filled entries.
                With D(DSize)
                    .Code = SRtrim(dr.Item("Code"))
                    .ItemClass1Code = SRtrim(dr.Item("ItemClass1Code"))
                    .ItemClass2Code = SRtrim(dr.Item("ItemClass2Code"))
                    ' Flag 2 rows keep only NebikiMode and Nebiki1, and Flag 3 rows keep only
                    ' Nebiki2 and Nebiki3. All other rows carry the price, tax and point columns.
                    Select Case Val(SRtrim(dr.Item("Flag")))
                        Case 2
                            .Flag = "割引"
                            .TaxMode = ""
                            .Tanka1 = ""
                            .Tanka2 = ""
                            .Tanka3 = ""
                            .Tanka4 = ""
                            .Tanka5 = ""
                            .Unit = ""
                            .PointMode = ""
                            .Point = ""
                            ' NebikiMode 1 prints as 別 and 2 as 込, anything else as blank. TaxMode
                            ' below maps 1, 2 and 3 the same way, with 非 for 3.
                            Select Case Val(SRtrim(dr.Item("NebikiMode")))
                                Case 1
                                    .NebikiMode = "別"
                                Case 2
                                    .NebikiMode = "込"
                                Case Else
                                    .NebikiMode = ""
                            End Select
                            .Nebiki1 = SRtrim(dr.Item("Nebiki1"))
                            .Nebiki2 = ""
                            .Nebiki3 = ""
                            .WMode = ""
                        Case 3
                            .Flag = "Ｐ利用"
                            .TaxMode = ""
                            .TaxMode = ""
                            .Tanka1 = ""
                            .Tanka2 = ""
                            .Tanka3 = ""
                            .Tanka4 = ""
                            .Tanka5 = ""
                            .Unit = ""
                            .PointMode = ""
                            .Point = ""
                            .NebikiMode = ""
                            .Nebiki1 = ""
                            .Nebiki2 = SRtrim(dr.Item("Nebiki2"))
                            .Nebiki3 = SRtrim(dr.Item("Nebiki3"))
                            .WMode = ""
                        Case Else
                            .Flag = ""
                            Select Case Val(SRtrim(dr.Item("TaxMode")))
                                Case 1
                                    .TaxMode = "別"
                                Case 2
                                    .TaxMode = "込"
                                Case 3
                                    .TaxMode = "非"
                                Case Else
                                    .TaxMode = ""
                            End Select
                            .Tanka1 = SRtrim(dr.Item("Tanka1"))
                            .Tanka2 = SRtrim(dr.Item("Tanka2"))
                            .Tanka3 = SRtrim(dr.Item("Tanka3"))
                            .Tanka4 = SRtrim(dr.Item("Tanka4"))
                            .Tanka5 = SRtrim(dr.Item("Tanka5"))
                            .Unit = SRtrim(dr.Item("Unit"))
                            ' PointMode 1 prints as ○ and 2 as ×. Any other value prints as blank.
                            Select Case Val(SRtrim(dr.Item("PointMode")))
                                Case 1
                                    .PointMode = "○"
                                Case 2
                                    .PointMode = "×"
                                Case Else
                                    .PointMode = ""
                            End Select
                            .Point = SRtrim(dr.Item("Point"))
                            .NebikiMode = ""
                            .Nebiki1 = ""
                            .Nebiki2 = ""
                            .Nebiki3 = ""
                            ' Any WEnabled value other than 2 prints as ○, which matches the
                            ' default of 1 used in ItemClassDataSet.
                            Select Case Val(SRtrim(dr.Item("WEnabled")))
                                Case 1
                                    .WMode = "○"
                                Case 2
                                    .WMode = "×"
                                Case Else
                                    .WMode = "○"
                            End Select
                    End Select
                    .Name = SRtrim(dr.Item("Name"))
                    .Kana = SRtrim(dr.Item("Kana"))
                    ' The sort compares this whole key as one string. It groups by class 1, then
                    ' class 2, then code, only if each PrnRightStr part comes out at a fixed width
                    ' of 30.
                    .SortIndex = PrnRightStr(.ItemClass1Code, 30) & PrnRightStr(.ItemClass2Code, 30) & PrnRightStr(.Code, 30)
                    DSize = DSize + 1
                End With
            End While
        Catch ex As System.Exception

        End Try

        ' The rows are read in [CODEINDEX] order, but the printed order is set by SortIndex. A
        ' sort is needed only when there are two or more rows.
        If DSize > 1 Then
            OutputDataListSort(0, DSize - 1)
        End If
    End Sub

    ''' <summary>
    ''' This is a recursive in-place quicksort of D(L..R) by SortIndex. Take keys C, A, B with L=0
    ''' and R=2: the pivot is A, and C and A are swapped. The scans then cross with i=1 and J=0, so
    ''' only the range 1..2 recurses, and it ends as A, B, C.
    ''' </summary>
    Private Sub OutputDataListSort(ByVal L As Long, ByVal R As Long)
        Dim i As Long
        Dim J As Long
        Dim X As String
        Dim SPos As OUTPUT

        Try
            ' The pivot is the key of the middle element. Both scans stop at an element equal to
            ' it, so neither can run past L or R.
            X = D(CInt((L + R) \ 2)).SortIndex
            i = L
            J = R

            Do
                ' String < and > follow the Option Compare setting in effect for this file.
                Do While D(CInt(i)).SortIndex < X
                    i = i + 1
                Loop

                Do While D(CInt(J)).SortIndex > X
                    J = J - 1
                Loop

                ' Elements equal to the pivot are swapped as well, which keeps the two partitions
                ' balanced when many keys repeat.
                If i >= J Then Exit Do
                SPos = D(CInt(i))
                D(CInt(i)) = D(CInt(J))
                D(CInt(J)) = SPos

                i = i + 1
                J = J - 1

            Loop
            ' Recursion happens only for ranges of two or more elements, and each call works on a
            ' strictly smaller range than its caller.
            If L < i - 1 Then OutputDataListSort(L, i - 1)
            If R > J + 1 Then OutputDataListSort(J + 1, R)
        Catch ex As System.Exception
        End Try

    End Sub

#Region "画面の表示・初期処理"
    ' テキストボックス開始・終了インデックス
    Dim TxtStart As Integer
    ''' <summary>
    ''' TxtEnd, together with TxtStart, bounds every loop over TextBox 1–22. TxtCols and TxtBkColor
    ''' are indexed against the same numbers.
    ''' </summary>
    Dim TxtEnd As Integer
    ' 編集されているか？（0:されていないとき、0以外:されているとき）
    Dim EditFlag As Integer
    ''' <summary>
    ''' Key_Alt and Key_Ctrl are kept the same way as Key_Shift. Alt changes what Down, PageUp and
    ''' PageDown do.
    ''' </summary>
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    ' 0:新規  1:OpenIndex の商品を開く
    Dim OpenMode As Integer
    ''' <summary>
    ''' OpenIndex is the [Index] passed to Show. Load opens it only when OpenMode is 1 and OpenIndex
    ''' is not empty.
    ''' </summary>
    Dim OpenIndex As String

    ' カーソルの移動順（使えない項目は飛ばす）
    Private ReadOnly TxtOrder() As Integer = {1, 2, 3, 4, 5, 6, 20, 7, 8, 9, 10, 11, 12, 13, 14, 15, 21, 22, 16, 17, 18, 19}

    ' 登録する列（テキストボックス 1～22 の順）
    Private ReadOnly TxtCols() As String = {"Code", "ItemClass1Code", "ItemClass2Code", "Flag", "Name", "Kana", "TaxMode", "Tanka1", "Tanka2", "Tanka3", "Tanka4", "Tanka5", "Unit", "PointMode", "Point", "NebikiMode", "Nebiki1", "Nebiki2", "Nebiki3", "ShortName", "WEnabled", "WorkTime"}

    ''' <summary>
    ''' 商品マスタを開く。p1 = 0:新規  1:p2 の [Index] の商品を表示
    ''' </summary>
    Public Overloads Sub Show(ByVal p1 As Integer, ByVal p2 As String)
        ' Both values must be stored before MyBase.Show, because the Load event that reads them is
        ' raised during the first Show.
        OpenMode = p1
        OpenIndex = p2
        MyBase.Show()
    End Sub

    Private Sub Wnd_Item_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Which As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            TABLENAME = "[Item]"
            WNDNAME = "技術(商品)"
            MSGBOXAPPNAME = APPNAME & "(" & WNDNAME & ")"
            Me.Text = MSGBOXAPPNAME
            Me.Icon = ProductMode_SetIcon()

            ' A saved position of 0,0 is taken as never saved, and the window is centred instead.
            If Cfg.ItemWndLeft = 0 And Cfg.ItemWndTop = 0 Then
                Call WindowSetCenter(Me)
            Else
                Me.Location = New Point(Cfg.ItemWndLeft, Cfg.ItemWndTop)
            End If
            ' WindowChkCenter runs on both paths, after the position has been chosen.
            Call WindowChkCenter(Me, 0)

            ' ポイントの項目（初期値_P 1:金額に応じて 2:商品ごと 3:付与しない）
            PointEnabled = 1
            ' Val turns a blank or non-numeric system value into 0. FlagModeView then shows both
            ' point fields, just as it does for 2.
            PointP1 = Val(SystemValueGet("初期値_P"))

            TxtStart = 1
            TxtEnd = 22
            TxtInitialize = 1
            ' ReDim with TxtEnd gives slots 0 to 22. Slot 0 is unused, so TextBox n uses slot n.
            ReDim TxtBkColor(TxtEnd)
            ' The upper bound of 100000 gives D 100001 entries, numbered from 0.
            ReDim D(100000)

            Call SetWndTabs(Me)                         'すべてのテキストボックスにメソッドを設定
            For Which = TxtStart To TxtEnd
                AddHandler TextBox(Which).TextChanged, AddressOf TextBox_Change
                AddHandler TextBox(Which).GotFocus, AddressOf TextBox_GotFocus
                AddHandler TextBox(Which).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(Which).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                ' The colours are captured before any box has had focus, so these are the designer
                ' colours that LostFocus restores.
                TxtBkColor(Which) = TextBox(Which).BackColor
            Next

            ' 商品名の読みをフリガナ欄へ
            clsTextBox5Furi = New SYREBEX.IMEComp.Furigana(TextBox(5))
            ' Converted events from the IME component on TextBox(5) are handled by
            ' clsFurigana_Converted.
            AddHandler clsTextBox5Furi.Converted, AddressOf clsFurigana_Converted

            Panel1.Visible = False

            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)      'ファンクションボタンの設定

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
            ' ActiveControl is used because the form is not yet visible during Load, so Focus
            ' could not take effect.
            Me.ActiveControl = TextBox(TxtInitialize)

            ' In VB, comparing Nothing with "" counts as equal, so a missing OpenIndex also leads
            ' to a blank new entry.
            If OpenMode = 1 And OpenIndex <> "" Then
                Call Data_Set(OpenIndex)
            Else
                Call Data_Init()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wnd_Item_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The position is stored only in the Normal state, so minimized or maximized
            ' coordinates are not reused on the next opening.
            If Me.WindowState = FormWindowState.Normal Then
                Cfg.ItemWndLeft = Me.Left
                Cfg.ItemWndTop = Me.Top
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function TextBox(ByVal index As Integer) As System.Windows.Forms.TextBox
        ' The lookup is by name among the form's direct child controls. A name that is not there
        ' gives Nothing, and the caller fails at its first member access.
        Return CType(Me.Controls("TextBox" & index.ToString()), System.Windows.Forms.TextBox)
    End Function
#End Region

#Region "キー処理"
    ''' <summary>
    ''' The modifier flags are rebuilt after the Select Case, so inside it they still hold the
    ''' previous key's state. For example, pressing Shift and then Enter: Shift's own KeyDown sets
    ''' Key_Shift to 1, and Enter then moves up.
    ''' </summary>
    Private Sub Wnd_Item_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim RefarenceMoveChk As Integer
        RefarenceMoveChk = 0

        Select Case e.KeyCode
            Case Keys.Escape                            'ESC（入力前に戻す）
                ' Escape undoes every edit made since focus entered the box and puts the caret at
                ' the end.
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0
            Case Keys.Up                                'カーソル移動
                Call RefarenceCursorMove(1)
                TextBox(St).Focus()
            Case Keys.Down
                ' Shift+Down or Alt+Down opens the reference dialog for the current box, the same
                ' as F4.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    Call RefarenceInput(St)
                    TextBox(St).Focus()
                    ' RefarenceMoveChk being -1 leaves the flags cleared after a dialog, so the
                    ' modifiers used to open it do not carry into the next key.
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
            ' Alt+PageUp jumps to the first record and PageUp alone to the previous one. PageDown
            ' does the same for the last and the next record.
            Case Keys.PageUp
                If Key_Alt = 1 Then
                    Call FunctionMenu(10)
                Else
                    Call FunctionMenu(11)
                End If
            Case Keys.PageDown
                If Key_Alt = 1 Then
                    Call FunctionMenu(13)
                Else
                    Call FunctionMenu(12)
                End If
            Case Keys.F1
                Call FunctionMenu(1)
            Case Keys.F2                                '全選択・toggle()
                ' F2 toggles: with no selection it selects everything, otherwise it drops the
                ' selection and puts the caret at the end.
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
                ' Ctrl+Shift+F9 re-centres the window instead of running the close action.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    Call FunctionMenu(9)
                End If
        End Select

        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
        If RefarenceMoveChk = 0 Then
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        End If
    End Sub

    Private Sub Wnd_Item_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape are marked handled so that the TextBox does not receive them after
        ' KeyDown has already acted on them.
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
        If e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub Wnd_Item_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' The flags follow the modifier bits of the key being released, so releasing Shift
            ' brings Key_Shift back to 0.
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' カーソル移動　0:下　1:上（TxtOrder の順に、使えない項目は飛ばす）
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Integer)
        Dim Pos As Integer
        Dim N As Integer

        ' IndexOf returns -1 when St is not in TxtOrder. A downward move then starts at the first
        ' entry, and an upward move stops at once.
        Pos = Array.IndexOf(TxtOrder, St)
        ' The loop runs at most once per entry and stops at either end. If no usable box is found,
        ' St is left unchanged.
        For N = 1 To TxtOrder.Length
            If MoveKey = 0 Then
                If Pos >= TxtOrder.Length - 1 Then Exit For
                Pos = Pos + 1
            Else
                If Pos <= 0 Then Exit For
                Pos = Pos - 1
            End If
            ' For example, with TextBox(4) = 2 and St = 20, moving down skips 7–15, 21 and 22
            ' because they are disabled, and lands on 16.
            If TextBox(TxtOrder(Pos)).Enabled And TextBox(TxtOrder(Pos)).Visible Then
                St = TxtOrder(Pos)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' 参照（F4・▼）：技術分類・技術小分類・単位を検索画面から選ぶ
    ''' </summary>
    Private Sub RefarenceInput(ByVal Index As Integer)
        Try
            ' Only boxes 2, 3 and 13 have a lookup. For any other index this only clears the
            ' modifier flags.
            Select Case Index
                Case 2
                    Dim f1 As New Wnd_ItemClass1Search
                    If f1.ShowDialog(Me, 0, "") = DialogResult.OK Then
                        ' The search dialog returns the chosen code in Cfg.WinStr(2).
                        TextBox(2).Text = Cfg.WinStr(2)
                    End If
                Case 3
                    Dim f2 As New Wnd_ItemClass2Search
                    ' The current class code in TextBox(2) is passed as the last argument to the
                    ' class-2 search.
                    If f2.ShowDialog(Me, 0, "", TextBox(2).Text) = DialogResult.OK Then
                        TextBox(3).Text = Cfg.WinStr(2)
                        ' This is called directly so that the inherited fields appear at once,
                        ' without waiting for LostFocus.
                        Call ItemClassDataSet()
                    End If
                Case 13
                    Dim f3 As New Wnd_ItemUnitSearch
                    If f3.ShowDialog(Me, 0) = DialogResult.OK Then
                        ' The unit box holds the unit name, not the code. An unknown code gives
                        ' "".
                        TextBox(13).Text = UnitName(Cfg.WinStr(2))
                    End If
            End Select
        Catch ex As Exception
        End Try
        ' The flags are cleared so that the modifiers held while opening the dialog do not affect
        ' the next key.
        Key_Shift = 0
        Key_Alt = 0
        Key_Ctrl = 0
    End Sub

    ' 単位マスタのコードから単位名（商品は単位名を持つ）
    Private Function UnitName(ByVal Code As String) As String
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim RtnStr As String = ""
        Try
            cm = Db.CreateCommand
            cm.CommandText = "SELECT * FROM [Unit] WHERE [Code]=?"
            cm.Parameters.AddWithValue("?", Code)
            dr = cm.ExecuteReader
            If dr.Read Then RtnStr = SRtrim(dr.Item("Name"))
            dr.Close()
        Catch ex As Exception
        End Try
        ' The result is "" when the code is not found or the query fails.
        UnitName = RtnStr
    End Function

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer
        ' The name is parsed the same way as in the focus handlers: the digits after "TextBox".
        Index = CInt(CType(sender, System.Windows.Forms.TextBox).Name.Substring("TextBox".Length))

        Try
            ' Every text change marks the form edited, including those made by Data_Set and
            ' Data_Init. Those two reset EditFlag once they have filled the boxes.
            EditFlag = -1
            CEditFlag = -1
            Select Case Index
                Case 2
                    ' The class names shown beside boxes 2 and 3 follow every change to the codes.
                    HLbl2.Text = ItemClass1_GetName(TextBox(2).Text)
                Case 3
                    HLbl3.Text = ItemClass2_GetName(TextBox(3).Text)
                Case 4
                    Call FlagModeView()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 種別（1:通常 2:割引 3:Ｐ利用）とポイントの設定で、使う項目だけを入力できるようにする
    ''' </summary>
    Private Sub FlagModeView()
        Dim Which As Integer
        ' Val gives 0 for a blank flag, which enables the normal fields just as 1 does.
        Dim Flag As Integer = Val(TextBox(4).Text)

        ' TextBox(20) falls under no case, so it stays enabled for every flag and its label is
        ' never recoloured. Every other number from 7 to 22 needs a matching Label control.
        For Which = 7 To 22
            Select Case Which
                Case 7 To 15, 21, 22
                    ' Flag 1 enables 7–15, 21 and 22 and disables 16–19. Flag 3 leaves only 18 and
                    ' 19 enabled among these.
                    TextBox(Which).Enabled = (Flag <> 2 And Flag <> 3)
                Case 16, 17
                    TextBox(Which).Enabled = (Flag = 2)
                Case 18, 19
                    TextBox(Which).Enabled = (Flag = 3)
            End Select
            If Which <> 20 Then
                Me.Controls("Label" & Which).ForeColor = IIf(TextBox(Which).Enabled, Color.Black, Color.Silver)
            End If
        Next
        ' ポイント：付与しないときは項目なし、金額に応じてのときは付与ポイントなし
        TextBox(14).Visible = Not (PointEnabled = 0 Or PointP1 = 3)
        Label14.Visible = TextBox(14).Visible
        HLbl14.Visible = TextBox(14).Visible
        ' With PointP1 = 1, TextBox(14) is shown but TextBox(15) is hidden. With PointP1 = 3, both
        ' are hidden.
        TextBox(15).Visible = TextBox(14).Visible And PointP1 <> 1
        Label15.Visible = TextBox(15).Visible
        HLbl15.Visible = TextBox(15).Visible
    End Sub
#End Region

#Region "データ処理"
    '-------------------------------------------------------------------------------
    '　機能：新規入力の状態にする
    '-------------------------------------------------------------------------------
    Private Sub Data_Init()
        Dim Which As Integer
        Try
            ' Clearing fires TextBox_Change for each box. EditFlag is set back to 0 further down.
            For Which = TxtStart To TxtEnd
                TextBox(Which).Text = ""
            Next
            ' The defaults are flag 1, point mode 1, NebikiMode 1 and WEnabled 1. Tax mode comes
            ' from the system's initial value.
            TextBox(4).Text = "1"
            TextBox(7).Text = SystemValueGet("初期値_税計算")
            TextBox(14).Text = "1"
            TextBox(16).Text = "1"
            TextBox(21).Text = "1"
            SetNew = -1
            IndexCode = ""
            ' Button3 runs the delete action, which has no stored record to act on while the entry
            ' is new.
            Button3.Enabled = False
            Call FlagModeView()
            EditFlag = 0
            St = TxtInitialize
            TextBox(St).Focus()
        Catch ex As Exception
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：[Index] の商品を画面に読み込む
    '-------------------------------------------------------------------------------
    Private Sub Data_Set(ByVal Index As String)
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim Which As Integer
        Try
            cm = Db.CreateCommand
            cm.CommandText = "SELECT * FROM " & TABLENAME & " WHERE [Index]=?"
            cm.Parameters.AddWithValue("?", Index)
            dr = cm.ExecuteReader
            ' TextBox n receives column TxtCols(n-1), so the order of the array must match the box
            ' numbers. If no row matches, the boxes, SetNew and IndexCode stay as they were, yet
            ' EditFlag is still cleared.
            If dr.Read Then
                For Which = TxtStart To TxtEnd
                    TextBox(Which).Text = SRtrim(dr.Item(TxtCols(Which - 1)))
                Next
                SetNew = 0
                IndexCode = Index
                Button3.Enabled = True
            End If
            dr.Close()
        Catch ex As Exception
        End Try
        Call FlagModeView()
        EditFlag = 0
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：登録前の入力チェック
    '　Mode = -1 登録（F7）　Mode = 0 変更があれば登録するか聞く
    '　返値   0：正常（登録した・登録しない）　-1：異常（画面に残る）
    '-------------------------------------------------------------------------------
    Private Function Data_SaveChk(ByVal Mode As Integer) As Integer
        Dim Abnm As Integer = 0
        ' IdxBack starts at the current box, and each failing check overwrites it, so focus goes
        ' to the last failing field in check order. For example, with both code and name empty,
        ' focus goes to TextBox(5).
        Dim IdxBack As Integer = St
        Dim Err As String = ""
        Dim Result As Integer = 0

        ' With no edits nothing is checked and 0 is returned, so the caller goes ahead.
        If EditFlag <> 0 Then
            If Mode = 0 Then
                ' A result of 128 returns 0 without saving and clears EditFlag, so the question is
                ' not asked again. Any other answer goes on to the checks and the save.
                If SX_Msgbox("入力内容が変更されています。登録しますか？", 17, MSGBOXAPPNAME) = 128 Then
                    EditFlag = 0
                    Return 0
                End If
            End If
            If TextBox(1).Text.Length = 0 Then
                Abnm = -1 : Err = Err & "コードが入力されていません" & vbCr : IdxBack = 1
            ElseIf Item_ChkEnabled(TextBox(1).Text) And Item_GetIndex(TextBox(1).Text) <> IndexCode Then
                Abnm = -1 : Err = Err & "このコードは既に使われています" & vbCr : IdxBack = 1
            End If
            If TextBox(2).Text.Length > 0 And Not ItemClass1_ChkEnabled(TextBox(2).Text) Then
                Abnm = -1 : Err = Err & "技術分類が登録されていません" & vbCr : IdxBack = 2
            End If
            If TextBox(3).Text.Length > 0 And Not ItemClass2_ChkEnabled(TextBox(3).Text) Then
                Abnm = -1 : Err = Err & "技術小分類が登録されていません" & vbCr : IdxBack = 3
            End If
            ' For example, "0" or "4" is rejected, while a blank flag passes.
            If TextBox(4).Text.Length > 0 And (Val(TextBox(4).Text) < 1 Or Val(TextBox(4).Text) > 3) Then
                Abnm = -1 : Err = Err & "種別は 1～3 で入力してください" & vbCr : IdxBack = 4
            End If
            If TextBox(5).Text.Length = 0 Then
                Abnm = -1 : Err = Err & "技術(商品)名が入力されていません" & vbCr : IdxBack = 5
            End If
            If Abnm = 0 Then
                ' Data_Save shows its own message on failure, so only the result is passed on
                ' here.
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
        Dim NowStr As String = DateTime.Now.ToString(TIMESTR1)
        Dim Which As Integer

        Data_Save = -1
        ' 略称が空のときは商品名（レシート・POS の表示名）
        If TextBox(20).Text.Length = 0 Then TextBox(20).Text = TextBox(5).Text
        Try
            If SetNew = -1 Then
                '新しいIndex（最大＋１）
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM " & TABLENAME & " ORDER BY [Index] DESC"
                dr = cm.ExecuteReader
                ' For example, if the highest Index read is 12, the new IndexCode is 13 in
                ' INDEXKETA format. An empty table gives 1.
                IndexCode = (1).ToString(INDEXKETA)
                If dr.Read Then IndexCode = (Val(SRtrim(dr.Item("Index"))) + 1).ToString(INDEXKETA)
                dr.Close()
            End If

            tr = Db.BeginTransaction
            cm = Db.CreateCommand
            cm.Transaction = tr
            ' The ? placeholders are positional, so the parameters below must follow this column
            ' order. The INSERT has 32 of them: 22 field values, five common columns and five used
            ' only for a new record.
            If SetNew = -1 Then
                ' 税率・端数処理は初期値
                cm.CommandText = "INSERT INTO " & TABLENAME & "([" & String.Join("],[", TxtCols) & "],[CODEINDEX],[VIEWINDEX],[EDITCL],[EDITDateTime],[Index],[TaxPar],[TaxFrac],[PEnabled],[ADDCL],[ADDDateTime]) VALUES (" & String.Join(",", Enumerable.Repeat("?", TxtCols.Length + 10).ToArray()) & ")"
            Else
                ' The UPDATE has 27 placeholders: the 22 fields, four audit columns, and the Index
                ' in WHERE, which takes the fifth common parameter.
                cm.CommandText = "UPDATE " & TABLENAME & " SET [" & String.Join("]=?,[", TxtCols) & "]=?,[CODEINDEX]=?,[VIEWINDEX]=?,[EDITCL]=?,[EDITDateTime]=? WHERE [Index]=?"
            End If
            For Which = TxtStart To TxtEnd
                cm.Parameters.AddWithValue("?", TextBox(Which).Text)
            Next
            ' CODEINDEX and VIEWINDEX both come from Val of the code, so a non-numeric code is
            ' stored as 0 formatted. OutputDataList orders its rows by CODEINDEX.
            cm.Parameters.AddWithValue("?", Val(TextBox(1).Text).ToString(INDEXKETA))
            cm.Parameters.AddWithValue("?", Val(TextBox(1).Text).ToString(INDEXKETA))
            cm.Parameters.AddWithValue("?", Cfg.ClientNo)
            cm.Parameters.AddWithValue("?", NowStr)
            cm.Parameters.AddWithValue("?", IndexCode)
            If SetNew = -1 Then
                cm.Parameters.AddWithValue("?", SystemValueGet("初期値_税率"))
                cm.Parameters.AddWithValue("?", SystemValueGet("初期値_税端数処理"))
                cm.Parameters.AddWithValue("?", "1")
                cm.Parameters.AddWithValue("?", Cfg.ClientNo)
                cm.Parameters.AddWithValue("?", NowStr)
            End If
            cm.ExecuteNonQuery()
            tr.Commit()

            SetNew = 0
            Cfg.WinStr(2) = TextBox(1).Text
            EditFlag = 0
            Data_Save = 0
        Catch ex As Exception
            Try
                ' tr is still Nothing if the failure came before BeginTransaction. The inner Try
                ' absorbs that case.
                tr.Rollback()
            Catch ex2 As Exception
            End Try
            ' For a new entry IndexCode is cleared while SetNew stays -1, so the next attempt
            ' computes a fresh Index.
            If SetNew = -1 Then IndexCode = ""
            Call SX_Msgbox("登録できませんでした" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '　機能：表示中の商品を削除　返値 0:正常 -1:異常
    '-------------------------------------------------------------------------------
    Private Function Data_Delete() As Integer
        Dim cm As OleDbCommand
        Dim tr As OleDbTransaction = Nothing

        ' The result stays -1 unless the commit is reached. FunctionMenu calls this only while
        ' SetNew is 0, so IndexCode names a loaded record.
        Data_Delete = -1
        Try
            tr = Db.BeginTransaction
            cm = Db.CreateCommand
            cm.Transaction = tr
            cm.CommandText = "DELETE FROM " & TABLENAME & " WHERE [Index]=?"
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
#End Region

#Region "ファンクション"
    '-------------------------------------------------------------------------------
    '   F1 出力　F3 削除　F4 参照　F5 検索　F6 新規　F7 登録　F9 終了
    '   10 最初　11 前　12 次　13 最後
    '-------------------------------------------------------------------------------
    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1
                ' Every action that leaves the current entry goes through Data_SaveChk(0) first. A
                ' result of -1 keeps the user on the form with the entry as it is.
                If Data_SaveChk(0) = 0 Then
                    Dim f As New Wnd_OutputSel
                    If f.ShowDialog(Me, Me.Top, Me.Left, WNDNAME) = DialogResult.OK Then
                        Call OutputExecute(Val(Cfg.WinStr(4)))
                    End If
                    TextBox(St).Focus()
                End If
            Case 3
                If SetNew = 0 Then
                    ' Deleting is offered only while a stored record is shown. A result of 64 goes
                    ' ahead with the delete and then clears the form.
                    If SX_Msgbox("表示中の" & WNDNAME & "を削除します。よろしいですか？", 17, MSGBOXAPPNAME) = 64 Then
                        If Data_Delete() = 0 Then Call Data_Init()
                    End If
                End If
            Case 4
                Call RefarenceInput(St)
                TextBox(St).Focus()
            Case 5
                If Data_SaveChk(0) = 0 Then
                    Dim f As New Wnd_ItemSearch
                    If f.ShowDialog(Me, 0, "", 0) = DialogResult.OK Then
                        Call Data_Set(Cfg.WinStr(1))
                    End If
                    St = TxtInitialize
                    TextBox(St).Focus()
                End If
            Case 6
                If Data_SaveChk(0) = 0 Then Call Data_Init()
            Case 7
                ' F7 checks with Mode -1, which saves without asking first.
                If Data_SaveChk(-1) = 0 Then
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
                    ' Cancel tells a modal caller that nothing was added.
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()
                End If
            Case 10 To 13
                If Data_SaveChk(0) = 0 Then
                    Select Case Index
                        Case 10 : Call RecMoveTop()
                        Case 11 : Call RecMovePrevious()
                        Case 12 : Call RecMoveNext()
                        Case 13 : Call RecMoveBottom()
                    End Select
                End If
        End Select
    End Sub

    ''' <summary>
    ''' 一覧の出力（Wnd_OutputSel の Cfg.WinStr(4) 0:印刷 1:プレビュー 2:Excel 3:CSV）。
    ''' 時間がかかるときは BackgroundWorker1 が Panel1 を出す
    ''' </summary>
    Private Sub OutputExecute(ByVal Kind As Integer)
        InvokeCounter = 0
        ' If the worker is still busy from an earlier run, it is not started again.
        If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()
        Try
            Select Case Kind
                Case 0
                    Call ListPrn(0)
                Case 1
                    ' Preview sets the counter before ListPrn, so the wait panel does not appear
                    ' over the preview.
                    InvokeCounter = 1
                    Call ListPrn(1)
                Case 2
                    Call ExcelOutput(WNDNAME & "リスト")
                Case 3
                    Call CSVOutput(WNDNAME & "リスト")
            End Select
        Catch ex As Exception
            SX_Msgbox(ex.Message, 8, MSGBOXAPPNAME)
        End Try
        ' This runs after the Try, so it is also reached after an error and the worker's wait loop
        ' always ends.
        InvokeCounter = 1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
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

    ' |< < > >|：10 最初　11 前　12 次　13 最後
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click, Button11.Click, Button12.Click, Button13.Click
        ' The numbers 10 to 13 come straight from the button names.
        Call FunctionMenu(CInt(CType(sender, Button).Name.Substring("Button".Length)))
    End Sub

    ' ▼：技術分類(2)・技術小分類(3)・単位(13)
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click, Button15.Click, Button16.Click
        Select Case CType(sender, Button).Name
            ' St is set first, so GotFocus, the lookup and the final Focus all use the field that
            ' belongs to the button.
            Case "Button14" : St = 2
            Case "Button15" : St = 3
            Case Else : St = 13
        End Select
        ' Focusing before the dialog runs GotFocus, which takes the Escape snapshot and sets the
        ' IME mode. The Focus after the dialog brings focus back to the field.
        TextBox(St).Focus()
        Call RefarenceInput(St)
        TextBox(St).Focus()
    End Sub
#End Region

End Class
