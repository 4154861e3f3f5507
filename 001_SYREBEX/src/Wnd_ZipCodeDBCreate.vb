' Builds a Jet database file next to the application from the postal-code CSV file named by
' ZIPCODEFILENAME, showing progress while it works. ShowDialog stores a window position, Load
' applies it and starts a 10 ms one-shot timer, and Timer1_Tick does the real work after the form
' is on screen. The tick deletes any old database file, waits up to 30 seconds for it to vanish,
' calls ZP_Create to build an empty ZipCodeJP table, then copies every CSV row into it. Failures
' are reported by message box, and the dialog closes with OK either way.
Option Strict Off
Option Explicit On

Imports ADOX

Public Class Wnd_ZipCodeDBCreate
    ' ********************************************************************************
    ' * TITLE : 郵便番号簿MDBファイル作成Form
    ' * PROGRAM NAME:Wnd_ZipCodeDBCreate.frm
    ' ********************************************************************************

    '------------------------------------------------------------------------
    '   変数定義
    '------------------------------------------------------------------------
    Dim _p2 As Integer          ' Wnd_ZipCodeDBCreateのLeftに代わる値
    Dim _p3 As Integer          ' Wnd_ZipCodeDBCreateのTopに代わる値
#Region "フォームローディングに代わるインターフェース"
    ''' <summary>
    ''' The coordinates must be stored before the base ShowDialog call, because the Load handler
    ''' runs inside that call and reads _p2 and _p3.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, _
                                          ByVal p2 As Integer, ByVal p3 As Integer) As System.Windows.Forms.DialogResult
        ' ********************************************************************************
        '   機能：フォームローディングに代わるインターフェース
        '   引数：Owner         : オーナーフォーム
        '         p2            : 表示位置座標（保存された左座標）
        '         p3            : 表示位置座標（保存された上座標）
        '   復帰値: なし
        ' ********************************************************************************
        _p2 = p2
        _p3 = p3

        '-----------------------------------------------------------------------
        '   継承元を実行
        '-----------------------------------------------------------------------
        'ShowDialogの実行
        Return MyBase.ShowDialog(Owner)
    End Function
#End Region

#Region "郵便番号簿データYubinbng.mdb作成処理"
    ''' <summary>
    ''' Returns 0 when the file and table were created and -1 on any exception. A partly created
    ''' file is not removed here.
    ''' </summary>
    Private Function ZP_Create(ByVal Path As String) As Short
        ' ********************************************************************************
        '   郵便番号簿作成
        '   引数　Path　（フルパス）
        ' ********************************************************************************

        Try

            ' データベース
            Dim cat As ADOX.Catalog
            ' テーブル
            Dim tbl As ADOX.Table
            ' プロバイダ
            Dim pro_yd As String

            ' データベース作成
            pro_yd = "Provider=Microsoft.Jet.OLEDB.4.0; " + "Data Source =" & Path & "; Jet OLEDB:Engine Type= 5"

            cat = New ADOX.Catalog
            ' Create makes the new file itself. Engine Type 5 selects the Jet 4.0 format, so the
            ' call fails if the path already exists, which is why Timer1_Tick deletes the old file
            ' first.
            cat.Create(pro_yd)
            ' The catalog needs an open connection to the new file before Tables.Append can write
            ' the table definition into it.
            cat.let_ActiveConnection(pro_yd)

            ' テーブル定義作成
            ' 郵便番号簿
            tbl = New ADOX.Table
            ' F3 becomes the primary key, so each postal code can be stored once. A later CSV row
            ' with a repeated F3 fails its INSERT, and Timer1_Tick skips that row without a
            ' message.
            With tbl
                .Name = "ZipCodeJP"
                .ParentCatalog = cat
                tblAppend(tbl, "F1", 10)      '全国地方公共団体コード	半角数字(JIS X 0401、X 0402)     ／／　＊＊　４桁目まで
                tblAppend(tbl, "F2", 10)      '(旧)郵便番号		5桁	 7桁	半角数字	 (郵便番号)	  半角数字
                tblAppend(tbl, "F3", 10)      '郵便番号	5桁	 7桁	半角数字	（Index）
                tblAppend(tbl, "F4", 50)      '都道府県名	半角カタカナ	 (コード順に掲載)	 (「)」 (「ノ」及び「ケ」)
                tblAppend(tbl, "F5", 50)      '市区町村名	半角カタカナ	 (コード順に掲載)		
                tblAppend(tbl, "F6", 50)      '町域名	半角カタカナ	 (五十音順に掲載)	 (「(」及び「)」	
                tblAppend(tbl, "F7", 100)     '都道府県名	漢字	 (コード順に掲載)	 (政令指定都市以外は掲載なし)	 (1)
                tblAppend(tbl, "F8", 100)     '市区町村名	漢字	 (コード順に掲載)	 (政令指定都市以外は掲載なし)	 (2)
                tblAppend(tbl, "F9", 100)     '町域名	漢字	 (五十音順に掲載)	 (「(」及び「)」	 (3)
                tblAppend(tbl, "F10", 10)     '一町域が二以上の郵便番号で表される場合の表示	 (注3)	 (「1」は該当、「0」は该当せず)
                tblAppend(tbl, "F11", 10)     '小字毎に番地が起番されている町域の表示	 (注4)	 (「1」は該当、「0」は该当せず)
                tblAppend(tbl, "F12", 10)     '丁目を有する町域の場合の表示	 (「1」は該当、「0」は该当せず)
                tblAppend(tbl, "F13", 10)     '一つの郵便番号で二以上の町域を表す場合の表示	 (注5)	 (「1」は該当、「0」は该当せず)
                tblAppend(tbl, "F14", 10)     '更新の表示	 (注6)	 (「0」は変更なし、「1」は変更あり、「2」廃止(廃止データのみ使用))
                tblAppend(tbl, "F15", 10)     '変更理由	（「0」は変更なし、「1」市政・区政・町政・分区・政令指定都市施行、「2」住居表示の実施、「3」区画整理、「5」、「6」郵便区調整等、「6」訂正、「8」廃止（廃止データのみ使用））

                '   フィールドにインデックスを設定
                .Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "F3")
            End With
            '   テーブル添付
            cat.Tables.Append(tbl)
            ' Closing the catalog connection releases the file so Timer1_Tick can open it again
            ' through OleDb.
            cat.ActiveConnection.Close()

            'オブジェクトの破棄
            tbl = Nothing
            cat = Nothing
            ZP_Create = 0
        Catch ex As Exception
            ZP_Create = -1
        Finally
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Position comes from ShowDialog's arguments. The short timer lets Load return so the form
    ''' paints before the long import blocks the UI thread.
    ''' </summary>
    Private Sub Wnd_ZipCodeDBCreate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Top = _p3
        Me.Left = _p2
        'アイコンの取得
        Me.Icon = ProductMode_SetIcon()

        ' The progress bar stays hidden until the row count is known.
        PB1.Visible = False

        ' タイマー開始
        Timer1.Interval = 10
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs once per dialog. It reads the CSV through the Jet text driver, recreates the database,
    ''' and inserts row by row, then always closes the form.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' ********************************************************************************
        '   機能：郵便番号マスターを更新処理
        '   引数: なし
        '   復帰値: なし
        ' ********************************************************************************
        Dim i As Integer

        '   テキストファイルADO設定
        Dim cn As New System.Data.OleDb.OleDbConnection()
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim cmd2 As System.Data.OleDb.OleDbCommand
        Dim dataReader As System.Data.OleDb.OleDbDataReader
        '   郵便番号マスターType_ZipCodeJPのADO設定
        Dim cn3 As New System.Data.OleDb.OleDbConnection()
        Dim msg As String
        Dim cmd3 As System.Data.OleDb.OleDbCommand

        msg = "郵便番号簿の更新に失敗しました"

        ' Disabled first so the tick cannot fire again while DoEvents is pumping messages during
        ' the import.
        Timer1.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '   郵便番号簿ファイルを読込む
        Dim Path As String = Application.StartupPath

        ' 読込ファイル有り
        If LenDir(Path & "\" & ZIPCODEFILENAME) Then
            ' With the Text driver, the folder acts as the database and each file as a table.
            ' HDR=NO makes the driver name the columns F1, F2 and so on, which the INSERT loop
            ' relies on.
            Try
                ' テキストファイルADO設定
                '  CSVファイルに関するデータ接続プロパティ指定
                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path & "\;Extended Properties=" & Chr(34) & "Text;HDR=NO;FMT=Delimited" & Chr(34)
                'CSVファイルへの接続を開く
                cn.Open()

                ' ﾃﾞｰﾀファイルが更新直後で使用中になっていると無限ループ？
                ' 旧ファイルが有ればこの段階で一旦削除する
                Kill(Path & "\" & ZIPCODEMDBFILENAME)
                ' dw marks the start of the wait. For example, if dn is 31 s later, dw minus dn is
                ' -31, its absolute value 31 exceeds 30, and the loop gives up.
                Dim dw As DateTime, dn As DateTime '最初、今
                dw = DateTime.Now
                ' MDBは削除しても直後は消えないので
                While LenDir(Path & "\" & ZIPCODEMDBFILENAME) '参照をループ
                    dn = DateTime.Now
                    If Math.Abs(Val(dw.Subtract(dn).TotalSeconds)) > 30 Then
                        Exit While
                    End If

                    ' DoEvents keeps the form responsive while polling for the deleted file to
                    ' disappear.
                    Application.DoEvents()
                End While

                ' If the old file still exists after the wait, creation is not attempted and only
                ' the generic failure message is shown.
                If Not (LenDir(Path & "\" & ZIPCODEMDBFILENAME)) Then
                    If (ZP_Create(Path & "\" & ZIPCODEMDBFILENAME) = 0) Then   '作成
                        Try
                            ' テキストファイルの処理終了時にDBファイル保存
                            '   郵便番号マスターType_ZipCodeJPのADO設定
                            cn3.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; " & "Data Source =" & Chr(34) & Path & "\" & ZIPCODEMDBFILENAME & Chr(34) & ";" ' データベース名称指定

                            ' サーバーのデータベース接続を開く
                            cn3.Open()

                            ' The CSV file name serves as the table name for the text connection.
                            ' The count sets the progress bar's range.
                            cmd2 = New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM " & ZIPCODEFILENAME, cn)

                            Dim Cnt As Integer = CInt(cmd2.ExecuteScalar)

                            ' With zero rows the empty table is kept and no reader is opened.
                            If Cnt > 0 Then
                                ' プログレスバー
                                PB1.Minimum = 0
                                PB1.Maximum = Cnt
                                i = 0
                                PB1.Value = i
                                PB1.Visible = True
                                Me.Refresh()
                                Application.DoEvents()

                                cmd = cn.CreateCommand()
                                cmd.CommandText = "SELECT * FROM " & ZIPCODEFILENAME
                                dataReader = cmd.ExecuteReader()

                                Do Until dataReader.Read() = False
                                    i = i + 1
                                    'プログレスバーの設定
                                    If i <= PB1.Maximum Then
                                        PB1.Value = i
                                    End If

                                    Try
                                        ' A fresh command is built for each row. OleDb binds ?
                                        ' placeholders by position, so the F1 to F15 order of
                                        ' AddWithValue must match the column list.
                                        cmd3 = cn3.CreateCommand()
                                        cmd3.CommandText = "INSERT INTO [ZipCodeJP] ([F1],[F2],[F3]" &
                                                            ",[F4],[F5],[F6],[F7],[F8],[F9]" &
                                                            ",[F10],[F11],[F12],[F13],[F14],[F15]) " &
                                                            "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                        For col As Integer = 1 To 15
                                            ' Each CSV column value passes through SRtrim before
                                            ' being bound.
                                            cmd3.Parameters.AddWithValue("@F" & col, SRtrim(dataReader.Item("F" & col)))
                                        Next
                                        ' Errors for a single row, such as a duplicate F3, are
                                        ' caught and ignored, so the import continues with the
                                        ' next row.
                                        cmd3.ExecuteNonQuery()
                                    Catch ex As Exception
                                    End Try
                                    'レコードセットの移動
                                Loop
                                dataReader.Close()
                            End If

                            cn3.Close()
                            cn3.Dispose()
                        Catch ex As Exception
                            ' dataReader is still Nothing if the failure happened before
                            ' ExecuteReader, hence the check.
                            If dataReader IsNot Nothing Then dataReader.Close()
                            cn3.Close()
                            cn3.Dispose()
                            SX_Msgbox(msg & "(DBｵｰﾌﾟﾝ)", 8, APPNAME)
                        End Try
                    Else
                        SX_Msgbox(msg & "(DB新規作成)", 8, APPNAME)
                    End If
                Else
                    SX_Msgbox(msg, 8, APPNAME)
                End If

                ' テキストファイル終了
                cn.Close()
                cn.Dispose()
            Catch ex As Exception
                cn.Close()
                cn.Dispose()
                SX_Msgbox(msg, 8, APPNAME)
            End Try

        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' OK is returned whether or not the import succeeded, and also when the CSV file was not
        ' found.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
