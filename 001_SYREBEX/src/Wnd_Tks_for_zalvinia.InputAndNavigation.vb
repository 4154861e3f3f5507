' Partial form class that handles the screen's numbered text boxes, record navigation and two
' background workers. Each text box handler takes the box number from the digits after "TextBox"
' in the control's Name and uses it to index the TextBox array. GotFocus stores that number in St,
' which Tab handling and every record move use to decide where focus goes. Record moves read the
' table in [Index] order, load a row through Data_Set or clear the screen through Data_Init, and
' use IndexCode and SetNew to tell where the screen currently stands.
Partial Public Class Wnd_Tks_for_zalvinia
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------------------------------------------

    'テーブル名定義（使用区分コード）

    'エラーメッセージボックスタイトル定義

    'TextBoxの背景色を設定する

    'キー項目
    Dim IndexCode As String

    'レコードの新規フラグ（0=既存/-1=新規）
    Dim SetNew As Integer

    ''' <summary>
    ''' Number of the text box that last got focus; record moves reset it to TxtInitialize before
    ''' refocusing.
    ''' </summary>
    Dim St As Integer
    ''' <summary>
    ''' Compared with 1 on Tab to choose the argument passed to RefarenceCursorMove.
    ''' </summary>
    Dim Key_Shift As Integer


    Dim TxtInitialize As Integer    '初期表示位置
    Dim TxtBeforeStr As String      'TextBoxに入っている文字を待避する
    Dim CEditFlag As Integer        '参照ウィンドウの起動フラグ（0=非起動/-1=起動中）

    'Alt+→、Alt+←送りをした後に文字列入力をしても文字が消えてしまう現象を回避する為
    Dim InvokeCounter As Integer   'スレッド起動と終了のタイミングを取る
    Dim BFocus As Integer   'バックグラウンドスレッドからのフォーカス移動エラー回避

    ''' <summary>
    ''' Shown and hidden from BackgroundWorker1 through Invoke.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView


#Region " フォーカスが移った時は、そのテキスト・ボックスのバックカラーを目立つ色にする "


    '----------------------------------------------------------------------------------------------------------------------

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'フォーカスが移ったテキスト・ボックスの末尾数字を取得
        Dim w_Focus As String
        Dim i As Integer
        Dim w As String
        w_Focus = DirectCast(sender, System.Windows.Forms.TextBox).Name

        w = "TextBox"
        ' "TextBox16" gives Substring(7, 2) = "16", so i = 16; a name without a numeric suffix
        ' throws here, outside the Try.
        i = CInt(w_Focus.Substring(w.Length, w_Focus.Length - w.Length))

        'バーコードｽｷｬﾝﾊﾞｯﾌｧを空にする
        BarScanBuffer = ""
        'BarScanBuffer へ変更代入の時にそれまで入っていた文字列を待避する
        BarTxtBeforeStr = TextBox(5).Text
        ' Only reset here; this handler never reads it.
        BFocus = 0

        'キー(Key_Down、Key_Up)を処理する為
        KeyPreview = True
        Try
            ' The focused box becomes a tab stop with TabIndex 0, and LostFocus clears TabStop
            ' again.
            TextBox(i).TabIndex = 0
            TextBox(i).TabStop = True
            ' Boxes 16 to 18, 19 and 25 run their setup routine before the text is saved, so
            ' TxtBeforeStr holds the text as it is after that call.
            Select Case i
                Case 16, 17, 18
                    Call TksClassSet(i)
                Case 19
                    Call StaffSet()
                Case 25
                    Call TksMotiveSet()
            End Select

            '----16/04/06 追加
            TxtBeforeStr = TextBox(i).Text
            TextBox(i).SelectAll()

            'フォーカスが移ったテキスト・ボックスのナンバーをStに待避する
            St = i

            ' The highlight color is RGB F0/D0/F0, converted from a Win32 color value; LostFocus
            ' puts back the box's own color from TxtBkColor.
            TextBox(i).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(&HF0, &HD0, &HF0))

            'TextBoxの内容を変更せず、フォーカスを出るフラグを立てる
            CEditFlag = 0
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'フォーカスが離れたテキスト・ボックスの末尾数字を取得
        Dim w_LostFocus As String
        Dim i As Integer
        Dim w As String
        w_LostFocus = DirectCast(sender, System.Windows.Forms.TextBox).Name

        w = "TextBox"
        i = CInt(w_LostFocus.Substring(w.Length, w_LostFocus.Length - w.Length))

        ' Each box gets back its own stored color, so boxes may differ in their normal background.
        TextBox(i).BackColor = TxtBkColor(i)
        TextBox(i).TabStop = False
        Try
            If CEditFlag Then
                Dim xx = i
            End If
        Catch ex As System.Exception
        End Try

        If CEditFlag Then
        End If
    End Sub


    ''' <summary>
    ''' Tab is caught here, before normal focus handling, and RefarenceCursorMove picks the next box
    ''' instead.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        Dim w_PreviewKeyDown As String
        Dim i As Integer
        Dim w As String
        w_PreviewKeyDown = DirectCast(sender, System.Windows.Forms.TextBox).Name

        w = "TextBox"
        i = CInt(w_PreviewKeyDown.Substring(w.Length, w_PreviewKeyDown.Length - w.Length))


        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Tab
                    If Key_Shift = 1 Then
                        Call RefarenceCursorMove(1)
                    Else
                        Call RefarenceCursorMove(0)
                    End If

                    ' Focus goes to whichever box St names after RefarenceCursorMove returns, not
                    ' to the box that raised the event.
                    TextBox(St).Focus()
                    Exit Sub

            End Select
        Catch ex As System.Exception
        End Try
    End Sub


#End Region

#Region " 各種クリック処理 "

    '----------------------------------------------------------------------------------------------------------------
    '   一つ前
    '   

    Private Sub RecMovePrevious()
        Dim wIndexCode As String
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim rd As System.Data.OleDb.OleDbDataReader

        Dim FindFlg As Integer
        Dim wCount As Integer

        Dim prevIndex As String

        FindFlg = -1
        wIndexCode = ""
        wCount = 0
        prevIndex = ""

        Try
            ' While a new record is on screen, moving back shows the record with the highest
            ' Index, which is the first row in descending order.
            If SetNew = -1 Then
                cmd = Db.CreateCommand
                cmd.CommandText = "SELECT * FROM " & TABLENAME & _
                                  " ORDER BY [Index] DESC"

                rd = cmd.ExecuteReader()
                If rd.Read Then
                    Call Data_Set(SRtrim(rd("Index")))
                End If
                rd.Close()

            Else
                cmd = Db.CreateCommand
                cmd.CommandText = "SELECT * FROM " & TABLENAME & _
                                  " ORDER BY [Index] DESC"
                rd = cmd.ExecuteReader()
                ' Rows come in descending order. With rows 30, 20, 10 and IndexCode "20", row 30
                ' is skipped, row 20 sets wCount, and row 10 is loaded.
                Do While rd.Read
                    If wCount = 0 Then
                        wIndexCode = SRtrim(rd("Index"))
                        ' The match is by string after SRtrim, so IndexCode must equal the stored
                        ' key exactly.
                        If wIndexCode = IndexCode Then
                            wCount = -1
                        End If
                    Else
                        Call Data_Set(SRtrim(rd("Index")))
                        FindFlg = 0
                        Exit Do
                    End If
                    prevIndex = SRtrim(rd("Index"))
                Loop
                ' FindFlg is still -1 when the current key is the lowest one or when it is not
                ' found at all.
                If FindFlg = -1 Then
                    Call SX_Msgbox("これ以上前のレコードはありません", 8, MSGBOXAPPNAME)
                End If
                rd.Close()
            End If


        Catch ex As System.Exception
            ' The reader is closed before the message box opens, so the connection is not left
            ' with an open reader.
            If rd IsNot Nothing AndAlso Not rd.IsClosed Then rd.Close()
            Call SX_Msgbox(ex.Message, 8, MSGBOXAPPNAME)
        End Try
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    '   次のレコードを表示する
    '   

    Private Sub RecMoveNext()
        Dim nextIndex As String
        Dim currentIndex, prevIndex As String

        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim rd As System.Data.OleDb.OleDbDataReader

        ' nextIndex is a String holding "-1", and it is compared with 0 through implicit numeric
        ' conversion, so it acts as a found flag.
        nextIndex = -1
        Dim FindFlg As Integer = 0
        prevIndex = ""
        currentIndex = ""

        Try

            ' From a new record there is no later record, so the screen is cleared instead.
            If SetNew = -1 Then
                Call Data_Init()
                Exit Try
            End If

            cmd = Db.CreateCommand
            cmd.CommandText = "SELECT * FROM " & TABLENAME & _
                              " ORDER BY [Index] DESC"
            rd = cmd.ExecuteReader

            ' prevIndex trails currentIndex by one row, so it holds the next higher key once a row
            ' <= IndexCode has been seen.
            Do While rd.Read
                ' This check runs on the row after the match, before prevIndex shifts. With rows
                ' 30, 20, 10 and IndexCode 20, the third pass loads 30. With IndexCode 30,
                ' prevIndex is still "" and the screen is cleared.
                If nextIndex = 0 Then
                    If prevIndex.Length = 0 Then
                        '最終レコードだった場合
                        Call Data_Init()
                    Else
                        Call Data_Set(prevIndex)
                    End If
                    FindFlg = -1
                    Exit Do
                End If
                prevIndex = currentIndex
                currentIndex = SRtrim(rd("INDEX"))
                ' Keys are compared numerically with Val here, unlike the string match in
                ' RecMovePrevious.
                If Val(currentIndex) <= Val(IndexCode) Then
                    nextIndex = 0
                End If
            Loop
            rd.Close()
            ' Handles a match on the final row, for example IndexCode 10 with rows 30, 20, 10
            ' loads 20. An empty table leaves prevIndex empty and clears the screen.
            If FindFlg = 0 Then
                If prevIndex.Length = 0 Then
                    '最終レコードだった場合
                    Call Data_Init()
                Else
                    Call Data_Set(prevIndex)
                End If
            End If

        Catch ex As System.Exception
            If rd IsNot Nothing AndAlso Not rd.IsClosed Then rd.Close()
            Call SX_Msgbox(ex.Message, 8, MSGBOXAPPNAME)
        End Try
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub
    '----------------------------------------------------------------------------------------------------------------
    '   一番前を表示
    '   

    Private Sub RecMoveTop()
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim rd As System.Data.OleDb.OleDbDataReader

        Try

            cmd = Db.CreateCommand
            cmd.CommandText = "SELECT * FROM " & TABLENAME & _
                              " ORDER BY [Index]"

            rd = cmd.ExecuteReader()
            ' On an empty table nothing is loaded and the screen keeps its current contents;
            ' errors are ignored without a message.
            If rd.Read Then
                Call Data_Set(SRtrim(rd("Index")))
            End If
            rd.Close()

        Catch ex As System.Exception
        End Try
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub
    '----------------------------------------------------------------------------------------------------------------
    '   一番後ろを表示
    '  

    Private Sub RecMoveBottom()
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim rd As System.Data.OleDb.OleDbDataReader

        Try

            cmd = Db.CreateCommand
            cmd.CommandText = "SELECT * FROM " & TABLENAME & _
                              " ORDER BY [Index] DESC"

            rd = cmd.ExecuteReader()
            ' The first row in descending order is the highest Index.
            If rd.Read Then
                Call Data_Set(SRtrim(rd("Index")))
            End If
            rd.Close()

        Catch ex As System.Exception
        End Try
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub

#End Region

#Region " スレッドでラベルを表示 "

    '----------------------------------------------------------------------------

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            ' The panel appears only if InvokeCounter is still 0 after half a second, so short
            ' operations never show it.
            System.Threading.Thread.Sleep(500)
            If InvokeCounter = 0 Then
                Me.Invoke( _
                CType( _
                New PanelTrue(AddressOf PanelTrueExecute), _
                PanelTrue))

                ' The worker waits here until other code sets InvokeCounter to a non-zero value;
                ' if that never happens, the panel stays visible and the worker never finishes.
                Do While (InvokeCounter = 0)
                    System.Windows.Forms.Application.DoEvents()
                Loop

                ' The hide call reuses the PanelTrue delegate type, because PanelFalseExecute has
                ' the same signature.
                Me.Invoke( _
                CType( _
                New PanelTrue(AddressOf PanelFalseExecute), _
                PanelTrue))
            End If
        Catch ex As System.Exception
        End Try
    End Sub
    Private Sub PanelTrueExecute()
        Panel1.Visible = True
        ' Refresh repaints at once, so the panel is drawn even while the UI thread is busy.
        Panel1.Refresh()
    End Sub
    Private Sub PanelFalseExecute()
        Panel1.Visible = False
        Panel1.Refresh()
    End Sub
#End Region

#Region " スレッドでListView1表示 "

    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            ' LV1View runs on the UI thread through Invoke, which is needed because the worker
            ' thread may not touch ListView1 directly.
            Me.Invoke( _
                CType( _
                New LV1ViewExe(AddressOf LV1View), _
                LV1ViewExe))
        Catch ex As System.Exception
        End Try

    End Sub

#End Region

#Region " ListView用データフォントサイズ設定"

    Private Sub Data_Init_Font_Size()

        Try
            ' FontMode 9 to 12 sets the same point size; any other value leaves ListView1's font
            ' unchanged.
            Select Case Cfg.FontMode
                Case 12
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 12)
                Case 11
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 11)
                Case 10
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 10)
                Case 9
                    ListView1.Font = New System.Drawing.Font(Cfg.PrnGothicFontName, 9)
            End Select
        Catch ex As System.Exception
        End Try

    End Sub
#End Region

End Class
