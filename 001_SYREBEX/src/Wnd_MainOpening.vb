Option Strict Off
Option Explicit On

''' <summary>
''' Start-up window shown before the main window. On a first run (no SYREBEX.MDB under Cfg.DataPath)
''' it creates the database with MDB_Create, then opens it with MDB_Open. Cfg.YesNo is left at 0 when
''' start-up may go on and set to -1 when the database cannot be opened.
''' </summary>
Public Class Wnd_MainOpening
    ' ********************************************************************************
    ' * TITLE : 起動画面
    ' * PROGRAM NAME:Wnd_MainOpening
    ' ********************************************************************************

    Private Sub Wnd_MainOpening_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'アイコン・起動画像の取得
        Me.Icon = ProductMode_SetIcon()
        PictureBox1.Image = ProductMode_SetOpenningImg()
        Me.Text = APPNAME
        Label1.Text = ""

        ' タイマー開始
        Timer1.Interval = 10
        ' The work runs from the timer so that the window is painted first.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' ********************************************************************************
        '   機能：データベースの作成（初回起動時）と接続
        '   引数: なし
        '   復帰値: Cfg.YesNo　0:接続  -1:接続できない
        ' ********************************************************************************
        Timer1.Enabled = False
        Cfg.YesNo = -1
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()
        Application.DoEvents()

        ' 初回起動時はデータパスが無いのでプログラムフォルダを使う
        If Len(Cfg.DataPath) = 0 Then
            Cfg.DataPath = Application.StartupPath & "\"
        End If

        ' データベースが無ければ作成する
        If LenDir(Cfg.DataPath & DATABASEFILENAME) = False Then
            Label1.Text = "データベースを作成しています・・・"
            Me.Refresh()
            Application.DoEvents()
            If LenDirFolder(Cfg.DataPath) = False Then Call MkDirX(Cfg.DataPath)
            Call MDB_Create()
            ' 予約メモ・スキャン画像・メール文面のフォルダ
            Call MkDir(Cfg.DataPath & RESERVEDATAFOLDERNAME)
            Call MkDir(Cfg.DataPath & SCANDATAFOLDERNAME)
            Call MkDir(Cfg.DataPath & SENDMAILFOLDER)
            Call MkDir(Cfg.DataPath & SCANDATAFOLDERNAME & "\" & INITIALIZEIMGFOLDER)
            Call MkDir(Cfg.DataPath & SENDMAILFOLDER & "\" & INITIALIZEMAILFOLDER)
        End If

        ' データベースに接続
        Label1.Text = "データベースに接続しています・・・"
        Me.Refresh()
        Application.DoEvents()
        If MDB_Open(Me) = 0 Then
            Cfg.YesNo = 0
        Else
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Call SX_Msgbox("データベースと接続できません" & vbCr & "[" & Cfg.DataPath & DATABASEFILENAME & "]", 8, APPNAME)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Close()
    End Sub

End Class
