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
    Dim SetNew As Integer
    Dim St As Integer
    Dim Key_Shift As Integer
    Dim TxtInitialize As Integer
    Dim TxtBeforeStr As String
    ' 編集モード：CEditFlag（0/1）
    Dim CEditFlag As Integer
    Dim InvokeCounter As Integer
    Dim D() As OUTPUT
    Dim BFocus As Integer
    Dim BarScanBuffer As String
    Dim BarTxtBeforeStr1 As String
    Dim BarTxtBeforeStr2 As String
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
#End Region

#Region "テキストボックスのイベント処理"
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

        BarTxtBeforeStr1 = TextBox(6).Text
        BarTxtBeforeStr2 = TextBox(20).Text

        BFocus = 0
        KeyPreview = True

        Try
            ' Only the focused box is a tab stop, because LostFocus clears TabStop again. Tab
            ' movement is therefore driven by the PreviewKeyDown handler.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            Select Case Index
                Case 2
                    ItemClass1Set()
                Case 3
                    ItemClass2Set()
            End Select
            TxtBeforeStr = TextBox(Index).Text

            TextBox(Index).SelectAll()
            St = Index
            ' RGB packs the colour as a Win32 value in the form 0x00BBGGRR, which FromWin32
            ' expects.
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))

            CEditFlag = 0
        Catch ex As System.Exception
        End Try

    End Sub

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
            If CEditFlag <> 0 Then
                Select Case Index
                    Case Else
                End Select
            End If
        Catch ex As System.Exception
        End Try

        If CEditFlag <> 0 Then
        End If

    End Sub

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
            System.Diagnostics.Debugger.Break()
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

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' The panel only appears when the work has not set InvokeCounter to nonzero within 500
            ' ms. Shorter operations never show it.
            System.Threading.Thread.Sleep(500)
            If InvokeCounter = 0 Then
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
        Panel1.Refresh()
    End Sub

    Private Sub PanelFalseExecute()
        Panel1.Visible = False
        Panel1.Refresh()
    End Sub

    Private Sub clsFurigana_Converted(ByVal sender As Object, ByVal e As SYREBEX.IMEComp.ConvertedEventArgs)
        ' Furigana is appended to TextBox(6) only when FuriganaIsNarrow accepts it.
        If FuriganaIsNarrow(e.FuriganaString) Then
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
        If Cfg.ItemClass2SearchCodeMode = 1 Then
            TextBox(3).ImeMode = System.Windows.Forms.ImeMode.Off
        Else
            TextBox(3).ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        End If
    End Sub


    Private Sub ItemClassDataSet()
        Dim flagCode As String = ""
        Dim cm, cm2 As OleDbCommand
        Dim dr, dr2 As OleDbDataReader
        Dim TaxModecode As String = SystemValueGet("初期値_税計算")
        Dim senjutsu As String = "1"
        Dim waribiki As String = "1"

        Try
            ' With TextBox(3) empty no table is read at all, even if TextBox(2) is filled. The
            ' defaults then stand and the flag is cleared.
            If TextBox(3).Text.Length > 0 Then
                cm = Db.CreateCommand
                cm.CommandText = "SELECT * FROM [ItemClass2] WHERE [Code]=?"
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
        FlagModeView()

    End Sub

    Dim DSize As Integer
    Private Sub OutputDataList()
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader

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
            If L < i - 1 Then OutputDataListSort(L, i - 1)
            If R > J + 1 Then OutputDataListSort(J + 1, R)
        Catch ex As System.Exception
        End Try

    End Sub

End Class
