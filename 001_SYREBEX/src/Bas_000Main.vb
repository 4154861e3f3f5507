' Holds the application's shared constants and global state (the Cfg settings record, the one Db
' connection and the print buffers) and runs startup. Main hands off to Main2. Main2 reads the
' per-user settings file and applies the product mode. It then checks the licence and shows the
' opening dialog, which reports back through Cfg.YesNo. If the user goes on, the licence key is
' stored, the main window runs, the database is closed and the repair window follows. Cfg is
' written back and the application quits on every path, so CfgRead must come before anything that
' reads Cfg.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module Bas_000Main

#Region "◆定数定義"
    '----------------------------------------------------------------
    '
    'app info
    '
    '----------------------------------------------------------------
    Public APPNAME As String = "MITEBEX Salon Manager Ver.6"

    '----------------------------------------------------------------
    '
    '料金プラン
    '
    '----------------------------------------------------------------
    Public Const PAYMODE As Integer = 0 '0：Creditcard　1:銀行振込 2:PayPal

    '----------------------------------------------------------------
    '
    'Version
    '
    '----------------------------------------------------------------
    Public Const APPVERSION As String = "6.041"
    Public Const SM5VERSIONNAME As String = "MITEBEX Salon Manager"
    Public Const PJVERSIONNAME As String = "PJ顧客管理"

    '----------------------------------------------------------------
    '
    'Version Up Index Page
    '
    '----------------------------------------------------------------
    Public INDEXVERSIONUPPAGE1 As String
    ''' <summary>
    ''' Each variable here with no suffix (INDEXVERSIONUPPAGE1, INDEXPAGE, PAYURL and the like) sits
    ''' beside a _SALON or _SALON5 constant and a _PJ constant. It is declared with no initial
    ''' value, so it stays Nothing until something assigns it.
    ''' </summary>
    Public Const INDEXVERSIONUPPAGE1_SALON As String = "http://shop.example/?pid=57037182"
    Public Const INDEXVERSIONUPPAGE1_PJ As String = "http://partner.example/kanri.html"
    Public INDEXVERSIONUPPAGE2 As String
    Public Const INDEXVERSIONUPPAGE2_SALON As String = "http://shop.example/?pid=57037300"
    Public Const INDEXVERSIONUPPAGE2_PJ As String = "http://partner.example/kanri.html"


    '----------------------------------------------------------------
    '
    'homepageURL
    '
    '----------------------------------------------------------------
    Public INDEXPAGE As String
    Public Const INDEXPAGE_SALON5 As String = "http://www.product.example/"
    Public Const INDEXPAGE_PJ As String = "http://partner.example/kanri.html"

    '----------------------------------------------------------------
    '
    'homepage manual URL
    '
    '----------------------------------------------------------------
    Public INDEXMANUALPAGE As String
    Public Const INDEXMANUALPAGE_SALON5 As String = "http://www.product.example/indexmanual.html"
    Public Const INDEXMANUALPAGE_PJ As String = "http://www.product.example/pj/manual.html"

    '----------------------------------------------------------------
    '
    'MarketInfoMatin
    '
    '----------------------------------------------------------------
    Public MARKETINFOMATINMAIL As String
    Public MARKETINFOMATINSUBJECT As String
    Public MARKETINFOMATINFROM As String

    Public Const MARKETINFOMATINMAIL_SALON As String = "marketing@product.example" 'salon
    Public Const MARKETINFOMATINSUBJECT_SALON As String = "【SALON6】"
    Public Const MARKETINFOMATINFROM_SALON As String = "NJCマーケティング情報"
    Public Const MARKETINFOMATINMAIL_PJ As String = "info@partner.example" 'pj
    Public Const MARKETINFOMATINSUBJECT_PJ As String = "【PJ顧客管理】"
    Public Const MARKETINFOMATINFROM_PJ As String = "PJマーティング情報"
    '----------------------------------------------------------------
    '
    'payURL
    '
    '----------------------------------------------------------------
    Public PAYURL As String
    Public Const PAYURL_SALON As String = "http://www.product.example/indexpaymentinit.html" ' salon
    Public Const PAYURL_PJ As String = "http://partner.example/kanri.html" 'pj
    '----------------------------------------------------------------
    '
    'DBfile
    '
    '----------------------------------------------------------------
    Public Const CFGFILENAME As String = "SYREBEX.ini"
    ''' <summary>
    ''' Jet creates a lock file named like the database, with the .LDB extension, in the same folder
    ''' while the .MDB is open. That is why both names are kept together.
    ''' </summary>
    Public Const DATABASEFILENAME As String = "SYREBEX.MDB"
    Public Const DATABASEFILENAMELDB As String = "SYREBEX.LDB"

    Public Const SCANDATAFOLDERNAME As String = "SCanData"
    Public Const RESERVEDATAFOLDERNAME As String = "Reserve"
    Public Const INITIALIZEIMGFOLDER As String = "ini"
    ' メール一斉の文面初期化
    Public Const SENDMAILFOLDER As String = "SendMail"
    Public Const INITIALIZEMAILFOLDER As String = "ini"
    Public Const INITIALIZESIGNFILE As String = "Sign.Txt"
    Public Const INITIALIZETENPLATEFILE As String = "Tenplate.Txt"
    Public Const BACKUPFOLDER As String = "HM5BACKUP"
    Public Const CLIENTNOFILE As String = "ClientNo.txt"


    ''' <summary>
    ''' Ends with "Data Source =", so the database path is simply concatenated on the end to form a
    ''' full connection string.
    ''' </summary>
    Public Const CONNECTIONSTR As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source ="


    ''' <summary>
    ''' One connection shared by the whole program. It is created when the module loads but not
    ''' opened here, and MDB_Close is what Main2 calls once the main window has closed.
    ''' </summary>
    Public Db As New System.Data.OleDb.OleDbConnection

    '----------------------------------------------------------------
    '
    'Config
    '
    '----------------------------------------------------------------
    Public Cfg As CFGTYPE

    '----------------------------------------------------------------
    '
    'StandardIndex = CODMST
    '
    '----------------------------------------------------------------
    Public Const STDINDEXFILEDNAME As String = ""
    ''' <summary>
    ''' Eight zeros work as a numeric Format pattern that pads to eight digits. For example, 42
    ''' formatted with it gives "00000042".
    ''' </summary>
    Public Const INDEXKETA As String = "00000000"
    Public Const C_D As String = "Code"

    Public Const STDINDEXFIELDNAME As String = "Index"

    '----------------------------------------------------------------
    '
    'TimeStrings
    '
    '----------------------------------------------------------------
    Public Const TIMESTR1 As String = "yyyy/MM/dd HH:mm:ss" 'DateTime ＋　時間
    Public Const TIMESTR2 As String = "yyyy/MM/dd"          'ＦＩＬＥ名変換名称用

    '----------------------------------------------------------------
    '
    'Textbox Selected BackcolorType
    '
    '----------------------------------------------------------------
    Public SELECTTXTBOXCOLOR As Single
    ''' <summary>
    ''' In decimal, &amp;HF0 is 240 and &amp;HD0 is 208, so each value fits in a single 0–255 colour
    ''' byte.
    ''' </summary>
    Public Const SELTXTBOXCOLOR1 As Integer = &HF0
    Public Const SELTXTBOXCOLOR2 As Integer = &HD0
    Public Const SELTXTBOXCOLOR3 As Integer = &HF0

    '----------------------------------------------------------------
    '
    '削除用パスワード
    '
    '----------------------------------------------------------------
    Public Const DELPASSDEFAULT As String = "99999"

    '----------------------------------------------------------------
    '
    'レジストリキー
    '
    '----------------------------------------------------------------
    Public Const H_REGKEY As String = "SOFTWARE\MITEBEX\HM6"

    '----------------------------------------------------------------
    '
    'Product Edition
    '
    '----------------------------------------------------------------
    Public Const EDITION_FREE As Integer = 0
    Public Const EDITION_LIGHT As Integer = 1
    Public Const EDITION_STANDARD As Integer = 2
    Public Const EDITION_PRO As Integer = 3

    Public Const EXPLIMITDATE As Integer = 30
    Public Const ZIPCODEURL As String = "http://www.post.japanpost.jp/zipcode/dl/kogaki/lzh/ken_all.lzh"

    ''' <summary>
    ''' The address or search text is appended directly after "q=", and MAPFUNURLBASE below works
    ''' the same way after "ADDR=".
    ''' </summary>
    Public Const GOOGLEMAPURLBASE As String = "http://maps.google.co.jp/maps?hl=ja&q="
    Public Const MAPFUNURLBASE As String = "http://www.mapfan.com/index.cgi?ADDR="

    '----------------------------------------------------------------
    '
    'Data for printing
    '
    '----------------------------------------------------------------
    Public CLWCONT(200) As CLW_CONT_TYPE
    ''' <summary>
    ''' Declared as (200), the array has indices 0 to 200, which is 201 slots. The Size field counts
    ''' how many of them are in use, and TKSDMLISTDATA(100000) likewise has 100001 slots with its
    ''' count starting at 0.
    ''' </summary>
    Public CLWCONTSize As Short
    Public TKSDMLISTDATA(100000) As TKSDMLISTDATATYPE
    Public TKSDMLISTDATASize As Integer = 0

#End Region

#Region "◆Main"

    'Main
    '
    '-------------------------------------------------------------------------------
    '   機能：     Main
    '   引数：     なし
    '   返送値：   なし
    '
    '   機能説明： 初期起動メニュー
    '
    '   備考：
    '-------------------------------------------------------------------------------
    <STAThread()>
    Public Sub Main()
        ' STAThread marks this as a single-threaded apartment entry point, which Windows Forms
        ' needs for modal dialogs. All startup work is forwarded to Main2.
        Main2()
    End Sub

    Private deftaxpar As String = ""
    'Main2
    '
    '-------------------------------------------------------------------------------
    '   機能：     Main
    '   引数：     なし
    '   返送値：   なし
    '
    '   機能説明： 初期起動メニュー
    '
    '   備考：
    '-------------------------------------------------------------------------------
    Public Sub Main2()
        ' All three windows are constructed before any check runs. Each one is later shown modally
        ' in turn, so only one is active at a time.
        Dim w1frm As New Wnd_MainOpening
        Dim w2frm As New Wnd_Main
        Dim w3frm As New Wnd_MainRepire

        ' Visual styles must be enabled before the first form is shown, or the controls draw in
        ' the classic style. DoEvents then processes any pending messages.
        Application.EnableVisualStyles()
        System.Windows.Forms.Application.DoEvents()
        ' The settings file sits beside the executable and is named per Windows user, with no
        ' separator: user "abc" reads "<startup folder>\abcSYREBEX.ini", so each user keeps separate
        ' settings.
        CfgRead(Application.StartupPath & "\" & GetUserName() & CFGFILENAME)
        'Ver4のデータがあった場合、Ver6でも使えるようＩＮＩファイルのコピー等の処理を行う
        ProductMode_Setting()
        '---------------------------------------------------------
        'ライセンス登録画面
        '---------------------------------------------------------
        Cfg.ClientNo = GetClientNo()
        ' Startup only continues when the check returns 0. Any other result skips the dialogs and
        ' goes straight to CfgWrite and quit.
        If ChkLicenceEnabled() = 0 Then
            ' YesNo is reset to 0 before the opening dialog so that a stale value cannot decide
            ' the branch. The dialog signals through this shared field, and leaving it at 0 means
            ' continue.
            Cfg.YesNo = 0
            w1frm.ShowDialog()
            If Cfg.YesNo = 0 Then
                ' The entry stored under the current Windows user name is deleted and then put
                ' again, so what remains for that name is Cfg.ClientLicenceKey as the opening
                ' dialog left it.
                LkeyDeleteUser(GetUserName())
                LkeyValuePut(Cfg.ClientLicenceKey, GetUserName())
                '動作モードに応じてＬicenceKeyとかのセット
                LicenceCLNOSet()
                ' 予約のマーク設定
                CTI_Read()
                '------------------
                'Wnd_mainへ
                '------------------
                w2frm.ShowDialog()
                ' The database is closed only after the main window has returned and before the
                ' repair window opens, so the repair window runs with the shared connection
                ' closed.
                w2frm.Dispose()
                MDB_Close()
                w3frm.ShowDialog()
                w3frm.Dispose()
            End If
            ' The opening window is disposed only inside the licensed branch, after the main and
            ' repair windows have finished.
            w1frm.Dispose()
        End If
        ' Runs on every path, including when the licence check fails, so the settings read at
        ' startup are always written back before HM6Quit ends the program.
        CfgWrite()
        Bas_999HM6.HM6Quit()
    End Sub

#End Region

End Module
