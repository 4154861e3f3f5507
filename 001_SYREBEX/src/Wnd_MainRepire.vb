Option Strict Off
Option Explicit On

''' <summary>
''' Exit window shown after the main window has closed and the database connection is closed. It
''' compacts and repairs SYREBEX.MDB the way RepireMDB and Wnd_BackUp5 do: the old file is kept as
''' DB2.MDB, JetComp writes DB1.MDB, and DB1.MDB replaces SYREBEX.MDB. Nothing is shown on failure.
''' </summary>
Public Class Wnd_MainRepire
    ' ********************************************************************************
    ' * TITLE : 終了画面（データベースの最適化）
    ' * PROGRAM NAME:Wnd_MainRepire
    ' ********************************************************************************

    Private Sub Wnd_MainRepire_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'アイコン・終了画像の取得
        Me.Icon = ProductMode_SetIcon()
        PictureBox1.Image = ProductMode_SetEndingImg()
        Me.Text = APPNAME
        Label1.Text = "データベースを最適化しています・・・"

        ' タイマー開始
        Timer1.Interval = 10
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' ********************************************************************************
        '   機能：データベースの最適化（修復）
        '   引数: なし
        '   復帰値: なし
        ' ********************************************************************************
        Dim startTime As DateTime
        Dim endTime As DateTime

        Timer1.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()
        Application.DoEvents()

        If LenDir(Cfg.DataPath & DATABASEFILENAME) Then
            ' 他の端末が使用中（ロックファイルが消えない）なら何もしない
            Kill(Cfg.DataPath & DATABASEFILENAMELDB)
            startTime = DateTime.Now
            Do While LenDir(Cfg.DataPath & DATABASEFILENAMELDB)
                endTime = DateTime.Now
                If Math.Abs(Val(startTime.Subtract(endTime).TotalSeconds)) > 10 Then Exit Do
                Application.DoEvents()
            Loop
            If Not LenDir(Cfg.DataPath & DATABASEFILENAMELDB) Then
                ' DB2.MDB に最適化前のデータベースを残す
                Kill(Cfg.DataPath & "DB2.MDB")
                FileCopy(Cfg.DataPath & DATABASEFILENAME, Cfg.DataPath & "DB2.MDB")
                Kill(Cfg.DataPath & "DB1.MDB")
                startTime = DateTime.Now
                Do While LenDir(Cfg.DataPath & "DB1.MDB")
                    endTime = DateTime.Now
                    If Math.Abs(Val(startTime.Subtract(endTime).TotalSeconds)) > 30 Then Exit Do
                    Application.DoEvents()
                Loop
                If Not LenDir(Cfg.DataPath & "DB1.MDB") Then
                    Try
                        JetComp(Cfg.DataPath & DATABASEFILENAME, Cfg.DataPath & "DB1.MDB")
                        ' 最適化できた時だけ置き換える
                        If LenDir(Cfg.DataPath & "DB1.MDB") Then
                            Kill(Cfg.DataPath & DATABASEFILENAME)
                            FileCopy(Cfg.DataPath & "DB1.MDB", Cfg.DataPath & DATABASEFILENAME)
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Close()
    End Sub

End Class
