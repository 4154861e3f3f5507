' Loads the application's settings from the INI-style file whose path is passed in, filling the
' shared Cfg structure and the SELECTTXTBOXCOLOR value that other code reads. CfgRead first
' re-allocates every column-width and column-string array, then reads scalar settings section by
' section through GetIni, and then fills the width arrays in loops that build numbered keys. Each
' GetIni call carries a default as its third argument, and numeric settings go through Val, so an
' empty default or non-numeric text becomes 0. Some defaults depend on values read earlier (the
' Mincyo font name, the hagaki and karte printer names, the preview size and DataPath), so those
' reads must keep their order. The whole body runs under On Error Resume Next, so a failing
' statement is skipped and loading continues with the next one.
Partial Module Bas_000Main
    ''' <summary>
    ''' F is the settings file path and is passed unchanged to every GetIni call. The ReDim
    ''' statements have no Preserve, so they replace the arrays: a second call discards any widths
    ''' or strings held in memory and reloads them from the file. Code that indexes these Cfg arrays
    ''' therefore needs this method to have run first. Fields such as ClientProductEnabled,
    ''' CTIWndEnabled and PosTimeSPAN are also reset to fixed values on every call, whatever the
    ''' file holds.
    ''' </summary>
    Public Sub CfgRead(ByVal F As String)
        ' wHeight, wTop and wLeft hold screen-based defaults for the print preview window, and
        ' each is computed before the read that uses it.
        Dim wHeight As Single
        Dim wTop As Single
        Dim wWidth As Single
        Dim wLeft As Single
        ' K is the index for the column-width and string loops. K.ToString("00") pads it to at
        ' least two digits, so K = 7 builds the key "LV1CLM07" and K = 100 builds "CLM100".
        Dim K As Short

        wWidth = Screen.PrimaryScreen.Bounds.Width * 0.7
        ' Seventy percent of the primary screen height, used below as the default preview height;
        ' a 1080-pixel-high screen gives 756. It is measured once per call, so a change of screen
        ' shows up only at the next load.
        wHeight = Screen.PrimaryScreen.Bounds.Height * 0.7

        'ini ファイルが無い場合でも続行
        On Error Resume Next

        '## 07/28 ADD START
        ReDim Cfg.WinStr(30)                         'スプレッドカラム状態を保存するためのスペース

        '## 08/01 ADD START
        ReDim Cfg.TksKarteWndCLMSize(50)
        ' ReDim with an upper bound of 50 gives 51 slots, indices 0 to 50, which is exactly the
        ' range the sales-search width loop writes. Raising that loop's bound requires raising
        ' this bound too.
        ReDim Cfg.UriSearchCLMSize(50)
        ' Arrays sized 30 have indices 0 to 30, and the loops that fill them run from 0 to
        ' EXPLIMITDATE, so EXPLIMITDATE must not exceed 30. A larger index raises an error that
        ' Resume Next skips, and that slot is not stored.
        ReDim Cfg.ReserveListWndCLMSize(30)
        
        ' TksWndLV1CLMSize and StaffWndLV1CLMSize are read with the same LV1CLM key names but from
        ' different INI sections, so the two windows keep separate widths.
        ReDim Cfg.TksWndLV1CLMSize(30)
        ReDim Cfg.StaffWndLV1CLMSize(30)

        ' 101 slots, indices 0 to 100; the DM list width loop writes all of them, reading keys
        ' CLM00 through CLM100.
        ReDim Cfg.TksDMListWndCLMSize(100)
        ' Also 101 slots, but the string loop below reads only indices 0 to 50, so entries 51 to
        ' 100 remain Nothing after this method.
        ReDim Cfg.TksDMListStr(100)

        ' Point-view widths use the shared bound of 30 and are filled up to EXPLIMITDATE, like the
        ' monitor arrays.
        ReDim Cfg.TksPointViewCLMSize(30)
        ' The five sales-monitor width arrays are filled by a single loop below, so they must keep
        ' the same bound.
        ReDim Cfg.UriMonitorCLMSize1(30)
        ReDim Cfg.UriMonitorCLMSize2(30)
        ReDim Cfg.UriMonitorCLMSize3(30)
        ReDim Cfg.UriMonitorCLMSize4(30)
        ReDim Cfg.UriMonitorCLMSize5(30)
        ' UriMonitorStr, UriSearchStr, every Monitor2 and Monitor3 Str array, ReserveWndStr and
        ' WinStr are only allocated in this method; no key is read into them, so each of their
        ' elements starts as Nothing.
        ReDim Cfg.UriMonitorStr(30)
        ReDim Cfg.UriSearchStr(30)
        ' Each Monitor2 view has a width array and a string array of equal size. Adding a view
        ' means adding both ReDims and a matching width loop.
        ReDim Cfg.Monitor2NextCLMSize(30)
        ReDim Cfg.Monitor2NextStr(30)
        ReDim Cfg.Monitor2LostCLMSize(30)
        ReDim Cfg.Monitor2LostStr(30)
        ReDim Cfg.Monitor2NewCLMSize(30)
        ReDim Cfg.Monitor2NewStr(30)
        ReDim Cfg.Monitor2RepeatCLMSize(30)
        ReDim Cfg.Monitor2RepeatStr(30)
        ReDim Cfg.Monitor2RepeatStaffCLMSize(30)
        ReDim Cfg.Monitor2RepeatStaffStr(30)
        ReDim Cfg.Monitor2LostMonthCLMSize(30)
        ReDim Cfg.Monitor2LostMonthStr(30)
        ' The Monitor3 arrays follow the same pairing and bound as the Monitor2 arrays above.
        ReDim Cfg.Monitor3TksCLMSize(30)
        ReDim Cfg.Monitor3TksStr(30)
        ReDim Cfg.Monitor3ItemCLMSize(30)
        ReDim Cfg.Monitor3ItemStr(30)
        ReDim Cfg.Monitor3ItemClassCLMSize(30)
        ReDim Cfg.Monitor3ItemClassStr(30)
        ReDim Cfg.Monitor3StaffCLMSize(30)
        ReDim Cfg.Monitor3StaffStr(30)
        ReDim Cfg.ReserveWndStr(30)
        '## 08/01 ADD END

        SELECTTXTBOXCOLOR = RGB(SELTXTBOXCOLOR2, 160, SELTXTBOXCOLOR2) '## 08/06 ADD

        '### 08/09 ADD START
        'データパス
        Cfg.DataPath = GetIni("DATAPATH", "PATH", "", F)
        'バックアップ先
        Cfg.BackUpPath = GetIni("DATAPATH", "BACKUP", "", F)
        'バックアップ用フラグ
        Cfg.BackUpFlag = Val(GetIni("DATAPATH", "BACKUPFLAG", "1", F))
        '### 08/08 ADD END

        'Fornt
        Cfg.PrnMincyoFontName = GetIni("FONT", "Mincyo", "ＭＳ 明朝", F)
        ' Only the Mincyo name read just above is reused later as a default, for the hagaki font
        ' and ResheetPrn_Font. The Gothic name is not referenced again in this method.
        Cfg.PrnGothicFontName = GetIni("FONT", "Gothic", "ＭＳ ゴシック", F)

        'メインウィンドウ表示位置
        Cfg.MainWndTop = Val(GetIni("MAINWND", "TOP", "0", F))
        ' Window positions go through Val, so a missing key falls back to the "0" default. Text
        ' such as "abc" also yields 0, while "120px" yields 120 because Val stops at the first
        ' character it cannot parse.
        Cfg.MainWndLeft = Val(GetIni("MAINWND", "LEFT", "0", F))

        'フォントモード
        Cfg.FontMode = Val(GetIni("SYSTEM", "FONTMODE", "12", F))

        'メール送信方式
        Cfg.SendMailSetting = Val(GetIni("SYSTEM", "SENDMAILSETTING", "0", F))

        '名前
        Cfg.SendMailName = GetIni("SYSTEM", "SENDMAILNAME", "お店の名前", F)
        '差出人
        Cfg.SendMailAddr = GetIni("SYSTEM", "SENDMAILADDR", "xxx@yyy.zz.jp", F)
        'サーバー名
        Cfg.SendMailServer = GetIni("SYSTEM", "SENDMAILSERVER", "", F)
        'サーバーポート
        Cfg.SendMailPort = Val(GetIni("SYSTEM", "SENDMAILPORT", "587", F))
        '認証方式
        Cfg.SendMailAccept = Val(GetIni("SYSTEM", "SENDMAILACCEPT", "2", F))
        'ユーザーアカウント
        Cfg.SendMailUserAccount = GetIni("SYSTEM", "SENDMAILUSER", "", F)
        'パスワード
        Cfg.SendMailPassword = GetIni("SYSTEM", "SENDMAILPASS", "", F)
        '送信間隔
        Cfg.SendMailInterval = Val(GetIni("SYSTEM", "SENDMAILIVT", "1000", F))

        '認証方式 POP before SMTP
        Cfg.PBSMailAccept = Val(GetIni("SYSTEM", "PBSMAILACCEPT", "1", F))
        'サーバー
        Cfg.PBSMailServer = GetIni("SYSTEM", "PBSMAILSERVER", "", F)
        'ポート
        Cfg.PBSMailPort = Val(GetIni("SYSTEM", "PBSMAILPORT", "110", F))
        'ユーザーアカウント
        Cfg.PBSMailUserAccount = GetIni("SYSTEM", "PBSMAILUSER", "", F)
        'パスワード
        Cfg.PBSMailPassword = GetIni("SYSTEM", "PBSMAILPASS", "", F)

        '店舗名
        Cfg.ShopName = GetIni("SHOP", "NAME", "", F)
        '郵便番号
        Cfg.ShopZipCode = GetIni("SHOP", "ZIPCODE", "", F)
        '所在地１
        Cfg.ShopAddr1 = GetIni("SHOP", "ADDR1", "", F)
        '所在地２
        Cfg.ShopAddr2 = GetIni("SHOP", "ADDR2", "", F)
        'ＴＥＬ
        Cfg.ShopTel = GetIni("SHOP", "TEL", "", F)
        'ＦＡＸ
        Cfg.ShopFax = GetIni("SHOP", "FAX", "", F)
        '代表者名
        Cfg.ShopPresident = GetIni("SHOP", "PRESIDENT", "", F)
        '締め日
        Cfg.ShopShimebi = GetIni("SHOP", "TDAY", "31", F)
        '決算月 # -
        Cfg.ShopNenShimebiMonth = GetIni("SHOP", "MONTH", "12", F)
        '決算日 # -
        Cfg.ShopNenShimebiDay = GetIni("SHOP", "DAY", "31", F)

        '営業時間 # 12/15 ADD
        '開店時間 Start 時
        Cfg.ShopOpenTimeh = GetIni("SHOP", "OPEN_H", "10", F)
        '開店時間 Start 分
        Cfg.ShopOpenTimem = GetIni("SHOP", "OPEN_M", "00", F)
        '閉店時間 End 時
        Cfg.ShopCloseTimeh = GetIni("SHOP", "CLOSE_H", "19", F)
        '閉店時間 End 分
        Cfg.ShopCloseTimem = GetIni("SHOP", "CLOSE_M", "00", F)

        'ユーザー名
        Cfg.ClientUserName = GetIni("SYSTEM", "USERNAME", "", F)
        ' Unlike most settings, the user names and licence key are kept as raw strings with no Val
        ' conversion.
        Cfg.ClientUserName2 = GetIni("SYSTEM", "USERNAME2", "", F)
        'ライセンスキー
        Cfg.ClientLicenceKey = GetIni("SYSTEM", "PRODUCTKEY", "", F)
        ' From here through ClientProductMode the values are fixed or computed, not read from F,
        ' so editing such keys in the file has no effect on them.
        Cfg.ClientProductEnabled = 1
        ' -1 rather than the 1 used just above; in VB, True converts to the integer -1 and False
        ' to 0.
        Cfg.ClientAllFunctionEnabled = -1
        ' Cleared to an empty string on every load.
        Cfg.ClientStoreName = ""
        ' Taken from ProductMode_GetNumber at load time. Any error it raises is skipped by Resume
        ' Next, which leaves the field's previous value in place.
        Cfg.ClientProductMode = ProductMode_GetNumber()

        'フリータイム
        Cfg.ClientFreeTimeEnd = Val(GetIni("SYSTEM", "FREETIME", "0", F))
        ' Reset to an empty string on every load instead of being read from the file.
        Cfg.ClientFirstDate = ""    '初回起動日
        ' GetTimeFromNTP is called on every configuration load, so its delay is part of the load
        ' time. If it throws, Resume Next skips the assignment and ClientLastDate keeps whatever
        ' it held before.
        Cfg.ClientLastDate = GetTimeFromNTP()   '最終起動日

        '来店マーク判定日数
        Cfg.TksEvaluate = Val(GetIni("SYSTEM", "EVALUATE", "712", F))
        ' R_EVALUATE selects a mode, and the three keys after it are thresholds with descending
        ' defaults of 10, 6 and 3. The values are taken from the file as they are, with no
        ' ordering check here.
        Cfg.TksRaitenEvaluteMode = Val(GetIni("SYSTEM", "R_EVALUATE", "1", F))
        Cfg.TksRaitenEvaluteA = Val(GetIni("SYSTEM", "R_EVALUATEA", "10", F))
        Cfg.TksRaitenEvaluteB = Val(GetIni("SYSTEM", "R_EVALUATEB", "6", F))
        Cfg.TksRaitenEvaluteC = Val(GetIni("SYSTEM", "R_EVALUATEC", "3", F))

        '来客金額
        Cfg.TksKingakuEvaluteMode = Val(GetIni("SYSTEM", "K_EVALUATE", "1", F))
        ' Nine amount thresholds, A to I, with defaults falling from 300000 to 3000. As with the
        ' visit thresholds, any stored order is kept as it is.
        Cfg.TksKingakuEvaluteA = Val(GetIni("SYSTEM", "K_EVALUATEA", "300000", F))
        Cfg.TksKingakuEvaluteB = Val(GetIni("SYSTEM", "K_EVALUATEB", "200000", F))
        Cfg.TksKingakuEvaluteC = Val(GetIni("SYSTEM", "K_EVALUATEC", "100000", F))
        Cfg.TksKingakuEvaluteD = Val(GetIni("SYSTEM", "K_EVALUATED", "50000", F))
        Cfg.TksKingakuEvaluteE = Val(GetIni("SYSTEM", "K_EVALUATEE", "20000", F))
        Cfg.TksKingakuEvaluteF = Val(GetIni("SYSTEM", "K_EVALUATEF", "10000", F))
        Cfg.TksKingakuEvaluteG = Val(GetIni("SYSTEM", "K_EVALUATEG", "8000", F))
        Cfg.TksKingakuEvaluteH = Val(GetIni("SYSTEM", "K_EVALUATEH", "5000", F))
        Cfg.TksKingakuEvaluteI = Val(GetIni("SYSTEM", "K_EVALUATEI", "3000", F))

        '支払方法
        Cfg.ClientPayMode = Val(GetIni("SYSTEM", "PAYMODE", 0, F))
        
        'ＦＴＰ
        Cfg.ClientFTPAcceptChk = Val(GetIni("SYSTEM", "ALC", "0", F))
        '検索ウィンドウＥｘｉｔ時に再表示するかのフラグをロードする
        Cfg.SearchWndRefreshMode = Val(GetIni("SYSTEM", "SEARCHREFRESH", "0", F))

        '選択プリンタ：公用
        Cfg.PrnPublic = GetIni("PRINTER_PUBLIC", "NAME", PrnGetEnabledPrinter(""), F)
        'マージン上：公用
        Cfg.PrnPublicTopM = Val(GetIni("PRINTER_PUBLIC", "TOPM", "0", F))
        'マージン左：公用
        Cfg.PrnPublicLeftM = Val(GetIni("PRINTER_PUBLIC", "LEFTM", "0", F))
        '行数：公用
        Cfg.PrnPublicLineMax = Val(GetIni("PRINTER_PUBLIC", "LINEMAX", "0", F))
        'フォントサイズ：公用
        Cfg.PrnPublicFontSize = Val(GetIni("PRINTER_PUBLIC", "FONTSIZE", 12.ToString, F))
        '選択プリンタ：ハガキ
        Cfg.PrnHagaki = GetIni("PRINTER_HAGAKI", "NAME", PrnGetEnabledPrinter(""), F)
        'ハガキサイズ
        Cfg.PrnHagakiSize = GetIni("PRINTER_HAGAKI", "SIZE", PrnGetEnabledHagakiSize(Cfg.PrnHagaki, ""), F)
        'ポート：ハガキ
        Cfg.PrnHagakiPort = Val(GetIni("PRINTER_HAGAKI", "PORT", "1", F))
        'マージン上：ハガキ
        Cfg.PrnHagakiTopM = Val(GetIni("PRINTER_HAGAKI", "TOPM", "0", F))
        'マージン左：ハガキ
        Cfg.PrnHagakiLeftM = Val(GetIni("PRINTER_HAGAKI", "LEFTM", "0", F))
        'テンプレート：ハガキ
        Cfg.PrnHagakiTmplate = Val(GetIni("PRINTER_HAGAKI", "TEMP", "1", F))

        'ポート：ハガキ印刷文字
        Cfg.PrnHagakiMojiPort = Val(GetIni("PRINTER_HAGAKI", "MOJIPORT", "1", F))
        'ハガキフォント
        Cfg.PrnHagakifont = GetIni("PRINTER_HAGAKI", "FONT", Cfg.PrnMincyoFontName, F)
        ' Each printer's SET key is read with a "0" default, so a missing entry and an explicit 0
        ' look the same to later code.
        Cfg.PrnHagakiSetting = Val(GetIni("PRINTER_HAGAKI", "SET", "0", F))


        '選択プリンタ：カルテ
        Cfg.PrnKarte = GetIni("PRINTER_KARTE", "NAME", PrnGetEnabledPrinter(""), F)
        'カルテサイズ
        Cfg.PrnKarteSize = GetIni("PRINTER_KARTE", "SIZE", PrnGetEnabledKarteSize(Cfg.PrnKarte, ""), F)
        'ポート：カルテ
        Cfg.PrnKartePort = Val(GetIni("PRINTER_KARTE", "PORT", "2", F))
        'マージン上：カルテ
        Cfg.PrnKarteTopM = Val(GetIni("PRINTER_KARTE", "TOPM", "0", F))
        'マージン左：カルテ
        Cfg.PrnKarteLeftM = Val(GetIni("PRINTER_KARTE", "LEFTM", "0", F))
        '(文字)ポート：カルテ
        Cfg.PrnKarteMojiPort = Val(GetIni("PRINTER_KARTE", "MOJIPORT", "2", F))
        ' The karte port and character port both default to 2, while the hagaki ones default to 1.
        Cfg.PrnKarteSetting = Val(GetIni("PRINTER_KARTE", "SET", "0", F))


        ' 04/02 INSERT START
        '選択プリンタ：シール
        Cfg.PrnSeal = GetIni("PRINTER_SEAL", "NAME", PrnGetEnabledPrinter(""), F)
        'ポート：シール
        Cfg.PrnSealPort = Val(GetIni("PRINTER_SEAL", "PORT", "1", F))
        'マージン上：シール
        Cfg.PrnSealTopM = Val(GetIni("PRINTER_SEAL", "TOPM", "0", F))
        'マージン左：シール
        Cfg.PrnSealLeftM = Val(GetIni("PRINTER_SEAL", "LEFTM", "0", F))
        '幅：シール
        Cfg.PrnSealWidth = Val(GetIni("PRINTER_SEAL", "WIDTH", "2", F))
        '高さ：シール
        Cfg.PrnSealHeight = Val(GetIni("PRINTER_SEAL", "HEIGHT", "5", F))
        'ポート：シール
        Cfg.PrnSealMojiPort = Val(GetIni("PRINTER_SEAL", "MOJIPORT", "2", F))
        '用紙サイズ：シール
        Cfg.PrnSealPaperSizeW = Val(GetIni("PRINTER_SEAL", "PSIZEW", "210", F))
        '用紙サイズ：シール
        Cfg.PrnSealPaperSizeH = Val(GetIni("PRINTER_SEAL", "PSIZEH", "297", F))
        '用紙サイズ：シール
        Cfg.PrnSealPaperSizeYM = Val(GetIni("PRINTER_SEAL", "PSIZEYM", "18.6", F))    'ヨコマージン
        '用紙サイズ：シール
        Cfg.PrnSealPaperSizeTM = Val(GetIni("PRINTER_SEAL", "PSIZETM", "21.2", F))    'タテマージン
        '発行枚数：シール
        Cfg.PrnSealCount = Val(GetIni("PRINTER_SEAL", "COUNT", "1", F))
        '設定：シール
        Cfg.PrnSealSetting = Val(GetIni("PRINTER_SEAL", "SET", "0", F))

        '選択プリンタ：バーコード
        Cfg.PrnBar = GetIni("PRINTER_BAR", "NAME", PrnGetEnabledPrinter(""), F)
        'マージン上：バーコード
        Cfg.PrnBarTopM = Val(GetIni("PRINTER_BAR", "TOPM", "0", F))
        'マージン左：バーコード
        Cfg.PrnBarLeftM = Val(GetIni("PRINTER_BAR", "LEFTM", "0", F))
        '発行枚数：バーコード
        Cfg.PrnBarCount = Val(GetIni("PRINTER_BAR", "COUNT", "1", F))
        '名入れの設定：モード
        Cfg.PrnBarNamePrnMode = Val(GetIni("PRINTER_BAR", "NPMODE", "2", F))

        'プレビューウインドサイズ：Ｗｉｄｔｈ
        Cfg.PrnPreviewWndWidth = Val(GetIni("PRINTER_PREVIEW", "WIDTH", (Screen.PrimaryScreen.Bounds.Width * 0.5).ToString, F))
        'プレビューウインドサイズ：Ｈｅｉｇｈｔ
        Cfg.PrnPreviewWndHeight = Val(GetIni("PRINTER_PREVIEW", "HEIGHT", wHeight.ToString, F))
        ' The default preview position centres the preview, at the size just read, on the primary
        ' screen. Example: a 1920x1080 screen and a size of 960x756 give top 540 - 378 = 162 and
        ' left 960 - 480 = 480.
        wTop = (Screen.PrimaryScreen.Bounds.Height / 2) - (Cfg.PrnPreviewWndHeight / 2)
        ' A stored preview size larger than the screen gives a negative position: a width of 2000
        ' on a 1920-wide screen gives left 960 - 1000 = -40. These computed values are turned into
        ' text with ToString and then read back through Val as the TOP and LEFT defaults.
        wLeft = (Screen.PrimaryScreen.Bounds.Width / 2) - (Cfg.PrnPreviewWndWidth / 2)
        'プレビューウインド位置：Ｔｏｐ
        Cfg.PrnPreviewWndTop = Val(GetIni("PRINTER_PREVIEW", "TOP", wTop.ToString, F))
        'プレビューウインド位置：Ｌｅｆｔ
        Cfg.PrnPreviewWndLeft = Val(GetIni("PRINTER_PREVIEW", "LEFT", wLeft.ToString, F))
        'Set
        Cfg.CashDrawer = Val(GetIni("CASHDRAWER", "MODE", "2", F))
        ' CashDrawerDeFaultMachineName supplies the machine name when the key is absent.
        Cfg.CashDrawer_Machine = GetIni("CASHDRAWER", "MACHINENAME", CashDrawerDeFaultMachineName, F)
        ' The default number comes from CashDrawerGetNo applied to the default machine name, not
        ' to the name read just above. The default argument is evaluated before GetIni runs, so
        ' CashDrawerGetNo is called on every load even when MACHINENO exists.
        Cfg.CashDrawer_Machine_No = Val(GetIni("CASHDRAWER", "MACHINENO", CashDrawerGetNo(CashDrawerDeFaultMachineName).ToString, F))
        Cfg.CashDrawer_Connect = Val(GetIni("CASHDRAWER", "CONNECT", "1", F))
        ' The empty default makes a missing COM key yield 0 through Val.
        Cfg.CashDrawer_Com = Val(GetIni("CASHDRAWER", "COM", "", F))
        ' Baud rate, parity, data bits, stop bits, handshake and command are stored as strings
        ' without Val. Parity and handshake default to the Japanese word for none, so code that
        ' parses them must accept that text.
        Cfg.CashDrawer_Baudrate = GetIni("CASHDRAWER", "BAUDRATE", "9600", F)
        Cfg.CashDrawer_ParityBit = GetIni("CASHDRAWER", "PARITYBIT", "なし", F)
        Cfg.CashDrawer_DataBit = GetIni("CASHDRAWER", "DATABIT", "8", F)
        Cfg.CashDrawer_StopBit = GetIni("CASHDRAWER", "STOPBIT", "2", F)
        Cfg.CashDrawer_HandShake = GetIni("CASHDRAWER", "HANDSHAKE", "なし", F)
        Cfg.CashDrawer_Command = GetIni("CASHDRAWER", "COMMAND", "7", F)
        ' URI_MODE, POS_MODE and STARTCHECK form a trio that is repeated for the cash drawer, the
        ' ResheetPrn printer and the bar scanner, each defaulting to 1.
        Cfg.CashDrawer_Uri = Val(GetIni("CASHDRAWER", "URI_MODE", "1", F))
        Cfg.CashDrawer_Pos = Val(GetIni("CASHDRAWER", "POS_MODE", "1", F))
        Cfg.CashDrawer_Start = Val(GetIni("CASHDRAWER", "STARTCHECK", "1", F))

        'Set
        Cfg.ResheetPrn = Val(GetIni("PRINTER_RESHEET", "MODE", "2", F))
        ' Same pattern as the cash drawer: a mode defaulting to 2, a machine name, and a number
        ' derived from RSP_DeFaultMachineName.
        Cfg.ResheetPrn_Machine = GetIni("PRINTER_RESHEET", "MACHINENAME", RSP_DeFaultMachineName, F)
        ' RSP_GetNo runs on every load to build the default, whatever MACHINENO holds.
        Cfg.ResheetPrn_Machine_No = Val(GetIni("PRINTER_RESHEET", "MACHINENO", RSP_GetNo(RSP_DeFaultMachineName).ToString, F))
        
        ' The printer name defaults to a fixed model string and is stored without conversion.
        Cfg.ResheetPrn_Printer = GetIni("PRINTER_RESHEET", "PRINTER", "SANEI BL2-58", F)
        Cfg.ResheetPrn_TopM = Val(GetIni("PRINTER_RESHEET", "TOPM", "0", F))
        Cfg.ResheetPrn_LeftM = Val(GetIni("PRINTER_RESHEET", "LEFTM", "0", F))
        Cfg.ResheetPrn_MaxH = Val(GetIni("PRINTER_RESHEET", "MAXH", "32", F))
        Cfg.ResheetPrn_MaxL = Val(GetIni("PRINTER_RESHEET", "MAXL", "42", F))
        Cfg.ResheetPrn_Connect = Val(GetIni("PRINTER_RESHEET", "CONNECT", "1", F))
        '接続ポート
        Cfg.ResheetPrn_Com = Val(GetIni("PRINTER_RESHEET", "COM", "", F))
        '接続IP
        Cfg.ResheetPrn_IPAddr = GetIni("PRINTER_RESHEET", "IP", "", F)
        '接続PORT
        Cfg.ResheetPrn_IPPort = Val(GetIni("PRINTER_RESHEET", "PORT", "", F))
        ' The serial parameters for this printer use the same defaults as the cash drawer's (9600,
        ' none, 8, 2, none), all kept as text.
        Cfg.ResheetPrn_Baudrate = GetIni("PRINTER_RESHEET", "BAUDRATE", "9600", F)
        Cfg.ResheetPrn_ParityBit = GetIni("PRINTER_RESHEET", "PARITYBIT", "なし", F)
        Cfg.ResheetPrn_DataBit = GetIni("PRINTER_RESHEET", "DATABIT", "8", F)
        Cfg.ResheetPrn_StopBit = GetIni("PRINTER_RESHEET", "STOPBIT", "2", F)
        Cfg.ResheetPrn_HandShake = GetIni("PRINTER_RESHEET", "HANDSHAKE", "なし", F)

        ' Eleven text lines follow, TEXT0 to TEXT9 and then TEXTA, each with a companion TEXTnMODE
        ' number read through Val. TEXT7 onward default to empty strings.
        Cfg.ResheetPrn_ImageUse = Val(GetIni("PRINTER_RESHEET", "IMGUSE", "2", F))
        ' TEXT0 is the only mode that defaults to 3 and TEXT2 the only one that defaults to 4; the
        ' other modes default to 1.
        Cfg.ResheetPrn_Text0 = GetIni("PRINTER_RESHEET", "TEXT0", "お買上票", F)
        Cfg.ResheetPrn_Text0Mode = Val(GetIni("PRINTER_RESHEET", "TEXT0MODE", "3", F))
        Cfg.ResheetPrn_Text1 = GetIni("PRINTER_RESHEET", "TEXT1", "お店名1(美容室)", F)
        Cfg.ResheetPrn_Text1Mode = Val(GetIni("PRINTER_RESHEET", "TEXT1MODE", "1", F))
        Cfg.ResheetPrn_Text2 = GetIni("PRINTER_RESHEET", "TEXT2", "お店名2(サンプルサロン)", F)
        Cfg.ResheetPrn_Text2Mode = Val(GetIni("PRINTER_RESHEET", "TEXT2MODE", "4", F))
        Cfg.ResheetPrn_Text3 = GetIni("PRINTER_RESHEET", "TEXT3", "所在地", F)
        Cfg.ResheetPrn_Text3Mode = Val(GetIni("PRINTER_RESHEET", "TEXT3MODE", "1", F))
        Cfg.ResheetPrn_Text4 = GetIni("PRINTER_RESHEET", "TEXT4", "TEL/FAX", F)
        Cfg.ResheetPrn_Text4Mode = Val(GetIni("PRINTER_RESHEET", "TEXT4MODE", "1", F))
        Cfg.ResheetPrn_Text5 = GetIni("PRINTER_RESHEET", "TEXT5", "ご来店ありがとうございました。", F)
        Cfg.ResheetPrn_Text5Mode = Val(GetIni("PRINTER_RESHEET", "TEXT5MODE", "1", F))
        Cfg.ResheetPrn_Text6 = GetIni("PRINTER_RESHEET", "TEXT6", "またのお越しをお待ちしています。", F)
        Cfg.ResheetPrn_Text6Mode = Val(GetIni("PRINTER_RESHEET", "TEXT6MODE", "1", F))
        Cfg.ResheetPrn_Text7 = GetIni("PRINTER_RESHEET", "TEXT7", "", F)
        Cfg.ResheetPrn_Text7Mode = Val(GetIni("PRINTER_RESHEET", "TEXT7MODE", "1", F))
        Cfg.ResheetPrn_Text8 = GetIni("PRINTER_RESHEET", "TEXT8", "", F)
        Cfg.ResheetPrn_Text8Mode = Val(GetIni("PRINTER_RESHEET", "TEXT8MODE", "1", F))
        Cfg.ResheetPrn_Text9 = GetIni("PRINTER_RESHEET", "TEXT9", "", F)
        Cfg.ResheetPrn_Text9Mode = Val(GetIni("PRINTER_RESHEET", "TEXT9MODE", "1", F))
        ' The key TEXTA follows TEXT9, so the eleventh entry is named with a letter rather than
        ' "10". Keep that key name when reading or writing the file.
        Cfg.ResheetPrn_TextA = GetIni("PRINTER_RESHEET", "TEXTA", "", F)
        Cfg.ResheetPrn_TextAMode = Val(GetIni("PRINTER_RESHEET", "TEXTAMODE", "1", F))

        Cfg.ResheetPrn_Tks = Val(GetIni("PRINTER_RESHEET", "TKS", "2", F))
        Cfg.ResheetPrn_Staff = Val(GetIni("PRINTER_RESHEET", "STAFF", "2", F))
        Cfg.ResheetPrn_DateTime = Val(GetIni("PRINTER_RESHEET", "DATETIME", "1", F))
        Cfg.ResheetPrn_Point = Val(GetIni("PRINTER_RESHEET", "POINT", "2", F))
        ' Falls back to the Mincyo name loaded near the top, so that read must stay before this
        ' one.
        Cfg.ResheetPrn_Font = GetIni("PRINTER_RESHEET", "FONT", Cfg.PrnMincyoFontName, F)

        Cfg.ResheetPrn_Uri = Val(GetIni("PRINTER_RESHEET", "URI_MODE", "1", F))
        Cfg.ResheetPrn_Pos = Val(GetIni("PRINTER_RESHEET", "POS_MODE", "1", F))
        Cfg.ResheetPrn_Start = Val(GetIni("PRINTER_RESHEET", "STARTCHECK", "1", F))
        Cfg.ResheetPrn_CutMode = Val(GetIni("PRINTER_RESHEET", "CUTMODE", "1", F))
        Cfg.ResheetPrn_RefLine = Val(GetIni("PRINTER_RESHEET", "REFLINE", "4", F))

        Cfg.ResheetPrn_PrnName = Val(GetIni("PRINTER_RESHEET", "PRNNAME", "1", F))
        Cfg.ResheetPrn_HANToZEN = Val(GetIni("PRINTER_RESHEET", "HANToZEN", "2", F)) '## 12/14 ADD
        Cfg.ResheetPrn_TitlePrnMode = Val(GetIni("PRINTER_RESHEET", "TITLEPRNMODE", "1", F)) ' 2017/01/25 INSERT
        Cfg.ResheetPrn_UriMeisaiPrnMode = Val(GetIni("PRINTER_RESHEET", "UMPRNMODE", "1", F)) '## 2017/07/03 # INSERT

        ' The bar scanner section has the same mode default of 2 and the same trio of flags as the
        ' cash drawer.
        Cfg.BarScan = Val(GetIni("BARSCAN", "MODE", "2", F))
        Cfg.BarScan_Uri = Val(GetIni("BARSCAN", "URI_MODE", "1", F))
        Cfg.BarScan_Pos = Val(GetIni("BARSCAN", "POS_MODE", "1", F))
        Cfg.BarScan_Start = Val(GetIni("BARSCAN", "STARTCHECK", "1", F))

        'セクションウィンドウ表示位置
        Cfg.SectionWndTop = Val(GetIni("SECTIONWND", "TOP", "0", F))
        Cfg.SectionWndLeft = Val(GetIni("SECTIONWND", "LEFT", "0", F))
        'セクション検索ウィンドウ表示位置
        Cfg.SectionSearchTop = Val(GetIni("SECTIONSEARCHWND", "TOP", "0", F))
        Cfg.SectionSearchLeft = Val(GetIni("SECTIONSEARCHWND", "LEFT", "0", F))
        'スタッフウィンドウ表示位置
        Cfg.StaffWndTop = Val(GetIni("STAFFWND", "TOP", "0", F))
        Cfg.StaffWndLeft = Val(GetIni("STAFFWND", "LEFT", "0", F))

        'スタッフ検索ウィンドウ表示位置 (スタッフウインドウから呼ばれた時の 表示場所
        Cfg.StaffSearchTop = Val(GetIni("STAFFSEARCHWND", "TOP", "0", F))
        Cfg.StaffSearchLeft = Val(GetIni("STAFFSEARCHWND", "LEFT", "0", F))
        ' MODE and MODE2 default to 1 and 0. Each search-window section has its own MODE key, read
        ' separately per section.
        Cfg.StaffSearchCodeMode = Val(GetIni("STAFFSEARCHWND", "MODE", "1", F))
        Cfg.StaffSearchCodeMode2 = Val(GetIni("STAFFSEARCHWND", "MODE2", "0", F))
        'スタッフウインドウ：売上集計日数
        Cfg.StaffWndUriDays = Val(GetIni("STAFFWND", "URIDAYS", "90", F))

        'スタッフ一覧表データ幅
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Reads EXPLIMITDATE + 1 widths, indices 0 to EXPLIMITDATE. With EXPLIMITDATE = 20 it
            ' reads LV1CLM00 to LV1CLM20 and leaves indices 21 to 30 at their ReDim default. Each
            ' missing key gives 150.
            Cfg.StaffWndLV1CLMSize(K) = Val(GetIni("STAFFWND", "LV1CLM" + K.ToString("00"), "150", F))
        Next K

        '接客メニュー設定ウィンドウ表示位置
        Cfg.TksKeisyoWndTop = Val(GetIni("TKSKEISYOWND", "TOP", "0", F))
        Cfg.TksKeisyoWndLeft = Val(GetIni("TKSKEISYOWND", "LEFT", "0", F))
        '接客検索メニュー設定ウィンドウ表示位置
        Cfg.TksKeisyoSearchTop = Val(GetIni("TKSKEISYOSEARCHWND", "TOP", "0", F))
        Cfg.TksKeisyoSearchLeft = Val(GetIni("TKSKEISYOSEARCHWND", "LEFT", "0", F))

        '来客動機メニュー設定ウィンドウ表示位置
        Cfg.TksMotiveWndTop = Val(GetIni("TKSMOTIVEWND", "TOP", "0", F))
        Cfg.TksMotiveWndLeft = Val(GetIni("TKSMOTIVEWND", "LEFT", "0", F))
        '来客動機検索メニュー設定ウィンドウ表示位置
        Cfg.TksMotiveSearchTop = Val(GetIni("TKSMOTIVESEARCHWND", "TOP", "0", F))
        Cfg.TksMotiveSearchLeft = Val(GetIni("TKSMOTIVESEARCHWND", "LEFT", "0", F))
        ' The search sections for visit motive, visit class, sales class, unit and both item
        ' classes each add a MODE key defaulting to 1. The keisyo search section reads no MODE.
        Cfg.TksMotiveSearchCodeMode = Val(GetIni("TKSMOTIVESEARCHWND", "MODE", "1", F))

        '来客分類ウィンドウ表示位置
        Cfg.TksClassWndTop = Val(GetIni("TKSCLASSWND", "TOP", "0", F))
        Cfg.TksClassWndLeft = Val(GetIni("TKSCLASSWND", "LEFT", "0", F))
        '来客分類検索ウィンドウ表示位置
        Cfg.TksClassSearchTop = Val(GetIni("TKSCLASSSEARCHWND", "TOP", "0", F))
        Cfg.TksClassSearchLeft = Val(GetIni("TKSCLASSSEARCHWND", "LEFT", "0", F))
        Cfg.TksClassSearchCodeMode = Val(GetIni("TKSCLASSSEARCHWND", "MODE", "1", F))

        '売上分類ウィンドウ表示位置
        Cfg.UriClassWndTop = Val(GetIni("URICLASSWND", "TOP", "0", F))
        Cfg.UriClassWndLeft = Val(GetIni("URICLASSWND", "LEFT", "0", F))
        '売上分類検索ウィンドウ表示位置
        Cfg.UriClassSearchTop = Val(GetIni("URICLASSSEARCHWND", "TOP", "0", F))
        Cfg.UriClassSearchLeft = Val(GetIni("URICLASSSEARCHWND", "LEFT", "0", F))
        Cfg.UriClassSearchCodeMode = Val(GetIni("URICLASSSEARCHWND", "MODE", "1", F))

        '単位ウィンドウ表示位置
        Cfg.ItemUnitWndTop = Val(GetIni("ITEMUNITWND", "TOP", "0", F))
        Cfg.ItemUnitWndLeft = Val(GetIni("ITEMUNITWND", "LEFT", "0", F))
        '単位検索ウィンドウ表示位置
        Cfg.ItemUnitSearchTop = Val(GetIni("ITEMUNITSEARCHWND", "TOP", "0", F))
        Cfg.ItemUnitSearchLeft = Val(GetIni("ITEMUNITSEARCHWND", "LEFT", "0", F))
        Cfg.ItemUnitSearchCodeMode = Val(GetIni("ITEMUNITSEARCHWND", "MODE", "1", F))

        '商品分類１ウィンドウ表示位置
        Cfg.ItemClass1WndTop = Val(GetIni("ITEMCLASS1WND", "TOP", "0", F))
        Cfg.ItemClass1WndLeft = Val(GetIni("ITEMCLASS1WND", "LEFT", "0", F))
        '商品分類１検索ウィンドウ表示位置
        Cfg.ItemClass1SearchTop = Val(GetIni("ITEMCLASS1SEARCHWND", "TOP", "0", F))
        Cfg.ItemClass1SearchLeft = Val(GetIni("ITEMCLASS1SEARCHWND", "LEFT", "0", F))
        Cfg.ItemClass1SearchCodeMode = Val(GetIni("ITEMCLASS1SEARCHWND", "MODE", "1", F))

        '商品分類２ウィンドウ表示位置
        Cfg.ItemClass2WndTop = Val(GetIni("ITEMCLASS2WND", "TOP", "0", F))
        Cfg.ItemClass2WndLeft = Val(GetIni("ITEMCLASS2WND", "LEFT", "0", F))
        '商品分類２検索ウィンドウ表示位置
        Cfg.ItemClass2SearchTop = Val(GetIni("ITEMCLASS2SEARCHWND", "TOP", "0", F))
        Cfg.ItemClass2SearchLeft = Val(GetIni("ITEMCLASS2SEARCHWND", "LEFT", "0", F))
        Cfg.ItemClass2SearchCodeMode = Val(GetIni("ITEMCLASS2SEARCHWND", "MODE", "1", F))

        '商品ウィンドウ表示位置
        Cfg.ItemWndTop = Val(GetIni("ITEMWND", "TOP", "0", F))
        Cfg.ItemWndLeft = Val(GetIni("ITEMWND", "LEFT", "0", F))
        '商品検索ウィンドウ表示位置
        Cfg.ItemSearchTop = Val(GetIni("ITEMSEARCHWND", "TOP", "0", F))
        Cfg.ItemSearchLeft = Val(GetIni("ITEMSEARCHWND", "LEFT", "0", F))
        Cfg.ItemSearchCodeMode = Val(GetIni("ITEMSEARCHWND", "MODE", "1", F))

        '顧客ウィンドウ:Top
        Cfg.TksWndTop = Val(GetIni("TKSWND", "TOP", "0", F))
        '顧客ウィンドウ:Left
        Cfg.TksWndLeft = Val(GetIni("TKSWND", "LEFT", "0", F))
        '顧客ウィンドウ:Width
        Cfg.TksWndWidth = Val(GetIni("TKSWND", "WIDTH", "0", F))
        '顧客ウィンドウ:Height
        Cfg.TksWndHeight = Val(GetIni("TKSWND", "HEIGHT", "0", F))

        ' The splitter width defaults to 85, unlike the 0 defaults of the window geometry just
        ' above.
        Cfg.TksWndSpWidth = Val(GetIni("TKSWND", "SPWIDTH", "85", F)) '# 2017/08/03


        '顧客検索ウィンドウ:Top
        Cfg.TksSearchTop = Val(GetIni("TKSSEARCHWND", "TOP", "0", F))
        '顧客検索ウィンドウ:Left
        Cfg.TksSearchLeft = Val(GetIni("TKSSEARCHWND", "LEFT", "0", F))
        Cfg.TksSearchCodeMode = Val(GetIni("TKSSEARCHWND", "MODE", "1", F))
        ' DEFSEX is read from the TKSWND section although it sits among search settings, and it is
        ' stored as a string, default "2".
        Cfg.TksDefaultSex = GetIni("TKSWND", "DEFSEX", "2", F)


        ' MODE2 to MODE4 default to 0.
        Cfg.TksSearchCodeMode2 = Val(GetIni("TKSSEARCHWND", "MODE2", "0", F))
        Cfg.TksSearchCodeMode3 = Val(GetIni("TKSSEARCHWND", "MODE3", "0", F))
        Cfg.TksSearchCodeMode4 = Val(GetIni("TKSSEARCHWND", "MODE4", "0", F))

        'カルテチェック用データー１ (来店日)
        Cfg.TksKarteChk1 = GetIni("TKSWND", "KARTECHK1", "1", F)
        ' Both karte check values stay strings, so code that uses them as numbers must convert
        ' them.
        Cfg.TksKarteChk2 = GetIni("TKSWND", "KARTECHK2", "3000", F)   'カルテチェック用データー２ (来店日数

        '顧客カルテウィンドウ:Top
        Cfg.TksKarteWndTop = Val(GetIni("TKSWND", "KARTETOP", "", F))

        '顧客カルテウィンドウ:Left
        Cfg.TksKarteWndLeft = Val(GetIni("TKSWND", "KARTELEFT", "", F))

        '顧客カルテウィンドウ:Height
        Cfg.TksKarteWndHeight = Val(GetIni("TKSWND", "KARTEHEIGHT", "", F))

        '顧客カルテウィンドウ:Width
        Cfg.TksKarteWndWidth = Val(GetIni("TKSWND", "KARTEWIDTH", "", F))


        ' This loop has a fixed bound of 50 instead of EXPLIMITDATE and fills every slot of the
        ' 51-slot array allocated at the top, using keys KARTECLM00 to KARTECLM50.
        For K = 0 To 50 '## 08/01
            Cfg.TksKarteWndCLMSize(K) = Val(GetIni("TKSWND", "KARTECLM" + K.ToString("00"), "150", F))
        Next K

        '## 08/01 ADD START
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Uses the same keys as the staff list widths but in the TKSWND section, so each
            ' window keeps its own widths.
            Cfg.TksWndLV1CLMSize(K) = Val(GetIni("TKSWND", "LV1CLM" + K.ToString("00"), "150", F))

        Next K
        '## 08/01 ADD END

        Cfg.TksWndLV1Uri = Val(GetIni("TKSWND", "LV1URI", "0", F))
        ' The four LV1 flags default to 0.
        Cfg.TksWndLV1Rev = Val(GetIni("TKSWND", "LV1REV", "0", F))
        Cfg.TksWndLV1Mail = Val(GetIni("TKSWND", "LV1MAIL", "0", F))
        Cfg.TksWndLV1Mode = Val(GetIni("TKSWND", "LV1MODE", "0", F))

        ' Read from the key TKSSPLITTERINITIALIZE with a default of 0; DOUT1 and DOUT2 default to
        ' 1.
        Cfg.TksSplitterInitiaLize = Val(GetIni("TKSWND", "TKSSPLITTERINITIALIZE", "0", F))
        Cfg.TksDaicyoOutPutMode1 = Val(GetIni("TKSWND", "DOUT1", "1", F))
        Cfg.TksDaicyoOutPutMode2 = Val(GetIni("TKSWND", "DOUT2", "1", F))

        '顧客ＤＭウィンドウ:Top
        Cfg.TksDMListWndTop = Val(GetIni("TKSDMLISTWND", "TOP", "", F))
        '顧客ＤＭウィンドウ:Left
        Cfg.TksDMListWndLeft = Val(GetIni("TKSDMLISTWND", "LEFT", "", F))

        '顧客ＤＭウィンドウ:Width
        Cfg.TksDMListWndWidth = Val(GetIni("TKSDMLISTWND", "WIDTH", "", F))

        '顧客ＤＭウィンドウ:Height
        Cfg.TksDMListWndHeight = Val(GetIni("TKSDMLISTWND", "HEIGHT", "", F))

        'スプレッドDataFot CLM　Start
        For K = 0 To 100
            ' K runs to 100 here, and ToString("00") gives "100" for the last entry, so the keys
            ' are CLM00 to CLM99 and then CLM100.
            Cfg.TksDMListWndCLMSize(K) = Val(GetIni("TKSDMLISTWND", "CLM" + K.ToString("00"), "150", F))
        Next K

        '項目ソート：ソートモード（０＝ソートなし １＝コード順 ２＝フリガナ順
        Cfg.TksDMListWndSortMode = Val(GetIni("TKSDMLISTWND", "SORTMODE", "0", F))

        ' Reads only STR00 to STR50, although the array has 101 slots.
        For K = 0 To 50
            Cfg.TksDMListStr(K) = GetIni("TKSDMLISTWND", "STR" + K.ToString("00"), "", F)

        Next K
        ' The export and print names default to fixed Japanese titles; the XLS and CSV names share
        ' the same default.
        Cfg.TksDMListFNameXLS = GetIni("TKSDMLISTWND", "FNAME1", "顧客リスト", F)
        Cfg.TksDMListFNameCSV = GetIni("TKSDMLISTWND", "FNAME2", "顧客リスト", F)
        Cfg.TksDMListPName1 = GetIni("TKSDMLISTWND", "PNAME1", "顧客リスト", F)
        Cfg.TksDMListPName2 = GetIni("TKSDMLISTWND", "PNAME2", "顧客住所録", F)

        'スプレッドDataFot CLM　End
        Cfg.TksPointViewStr1 = Val(GetIni("TKS", "POINTVIEW1", "2", F))
        ' Both point-view flags default to 2 and are converted with Val despite the Str in their
        ' names.
        Cfg.TksPointViewStr2 = Val(GetIni("TKS", "POINTVIEW2", "2", F))
        '顧客ポイントビュー:Top
        Cfg.TksPointViewTop = Val(GetIni("TKS", "POINTVIEWTOP", "", F))
        '顧客ポイントビュー:Left
        Cfg.TksPointViewLeft = Val(GetIni("TKS", "POINTVIEWLEFT", "", F))
        '顧客ポイントビュー:Width
        Cfg.TksPointViewWidth = Val(GetIni("TKS", "POINTVIEWWIDTH", "", F))
        '顧客ポイントビュー:Height　ファイルがない場合は　デフォルト値 0
        Cfg.TksPointViewHeight = Val(GetIni("TKS", "POINTVIEWHEIGHT", "", F))


        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Point-view widths are read from the TKS section with keys POINTVIEWCLM00 onward,
            ' bounded by EXPLIMITDATE.
            Cfg.TksPointViewCLMSize(K) = Val(GetIni("TKS", "POINTVIEWCLM" + K.ToString("00"), "150", F))
        Next K

        'メールウィンドウ表示位置
        Cfg.SendMailWndTop = Val(GetIni("SENDMAILWND", "TOP", "0", F))
        Cfg.SendMailWndLeft = Val(GetIni("SENDMAILWND", "LEFT", "0", F))
        Cfg.SendMailWndWidth = Val(GetIni("SENDMAILWND", "WIDTH", "0", F))
        Cfg.SendMailWndHeight = Val(GetIni("SENDMAILWND", "HEIGHT", "0", F))
        ' The viewer flag is reset to 0 on every load and is not read from the file.
        Cfg.SendMailViewer = 0

        '顧客売り上げウィンドウ:Top
        Cfg.UriWndTop = Val(GetIni("URIWND", "TOP", "0", F))
        '顧客売り上げウィンドウ:Left
        Cfg.UriWndLeft = Val(GetIni("URIWND", "LEFT", "0", F))

        '売上検索ウィンドウ表示位置
        Cfg.UriSearchTop = Val(GetIni("URISEARCHWND", "TOP", "0", F))
        Cfg.UriSearchLeft = Val(GetIni("URISEARCHWND", "LEFT", "0", F))
        ' Width and height default to 0, like the positions.
        Cfg.UriSearchWidth = Val(GetIni("URISEARCHWND", "WIDTH", "0", F))
        Cfg.UriSearchHeight = Val(GetIni("URISEARCHWND", "HEIGHT", "0", F))

        '売上検索ウィンドウ：列幅
        For K = 0 To 50
            ' The fixed bound of 50 matches the 51-slot array. The keys CLM00 to CLM50 are in
            ' URISEARCHWND, so they do not clash with the CLM keys of other sections.
            Cfg.UriSearchCLMSize(K) = Val(GetIni("URISEARCHWND", "CLM" + K.ToString("00"), "150", F))
        Next K

        '売上画像
        Cfg.UriImgIniFolder = GetIni("URIWND", "IMGINIFOLDER", "", F)
        ' Image settings: pen and colour default to 0, and width and erase default to 1.
        Cfg.UriImgPen = Val(GetIni("URIWND", "IMGPEN", "0", F))
        Cfg.UriImgColor = Val(GetIni("URIWND", "IMGCOLOR", "0", F))
        Cfg.UriImgWide = Val(GetIni("URIWND", "IMGWIDE", "1", F))
        Cfg.UriImgErace = Val(GetIni("URIWND", "IMGERACE", "1", F))
        ' The image window geometry uses IMG_-prefixed keys in the URIWND section, so it does not
        ' clash with that window's own TOP and LEFT.
        Cfg.UriImgTop = Val(GetIni("URIWND", "IMG_TOP", "0", F))
        Cfg.UriImgLeft = Val(GetIni("URIWND", "IMG_LEFT", "0", F))
        Cfg.UriImgWidth = Val(GetIni("URIWND", "IMG_WIDTH", "0", F))
        Cfg.UriImgHeight = Val(GetIni("URIWND", "IMG_HEIGHT", "0", F))

        Cfg.UriReg = Val(GetIni("URIWND", "REGI", "2", F))
        Cfg.UriZatsuAutoInput = Val(GetIni("URIWND", "ZATSUAUTO", "1", F))
        ' ZATSUAUTOCODE stays a string with default "1", while its ZATSUAUTO switch goes through
        ' Val.
        Cfg.UriZatsuAutoInputCode = GetIni("URIWND", "ZATSUAUTOCODE", "1", F)
        Cfg.UriWorkTimeMode = Val(GetIni("URIWND", "WORKTIMEMODE", "1", F))
        ' An empty default means a missing key yields 0.
        Cfg.UriDefImgInitialize = Val(GetIni("URIWND", "DEFIMGINIT", "", F))

        '売上モニター
        Cfg.UriMonitorTop = Val(GetIni("URIMONITOR", "TOP", "", F))
        ' Monitor geometry uses empty defaults, so every missing value becomes 0.
        Cfg.UriMonitorLeft = Val(GetIni("URIMONITOR", "LEFT", "", F))
        Cfg.UriMonitorHeight = Val(GetIni("URIMONITOR", "HEIGHT", "", F))
        Cfg.UriMonitorWidth = Val(GetIni("URIMONITOR", "WIDTH", "", F))

        ' One loop fills all five width arrays with keys CLM1_00 to CLM5_nn. With EXPLIMITDATE =
        ' 10 that is 11 keys per array, 55 reads in all.
        For K = 0 To (EXPLIMITDATE + 1) - 1
            Cfg.UriMonitorCLMSize1(K) = Val(GetIni("URIMONITOR", "CLM1_" + K.ToString("00"), "150", F))
            Cfg.UriMonitorCLMSize2(K) = Val(GetIni("URIMONITOR", "CLM2_" + K.ToString("00"), "150", F))
            Cfg.UriMonitorCLMSize3(K) = Val(GetIni("URIMONITOR", "CLM3_" + K.ToString("00"), "150", F))
            Cfg.UriMonitorCLMSize4(K) = Val(GetIni("URIMONITOR", "CLM4_" + K.ToString("00"), "150", F))
            Cfg.UriMonitorCLMSize5(K) = Val(GetIni("URIMONITOR", "CLM5_" + K.ToString("00"), "150", F))
        Next K
        ' The number mode and sort mode both default to 1.
        Cfg.UriMonitorNoMode = Val(GetIni("URIMONITOR", "NOMODE", "1", F))
        Cfg.UriMonitorSortMode = Val(GetIni("URIMONITOR", "SORTMODE", "1", F))

        '基本ウィンドウ表示位置
        Cfg.KihonWndTop = Val(GetIni("KIHONWND", "TOP", "0", F))
        Cfg.KihonWndLeft = Val(GetIni("KIHONWND", "LEFT", "0", F))
        'システムウィンドウ表示位置
        Cfg.SystemWndTop = Val(GetIni("SYSTEMWND", "TOP", "0", F))
        Cfg.SystemWndLeft = Val(GetIni("SYSTEMWND", "LEFT", "0", F))

        'メールウィンドウ表示位置
        Cfg.MailWndTop = Val(GetIni("MAILWND", "TOP", "0", F))
        Cfg.MailWndLeft = Val(GetIni("MAILWND", "LEFT", "0", F))
        ' Only the height is read for the mail window; there is no width key.
        Cfg.MailWndHeight = Val(GetIni("MAILWND", "HEIGHT", "0", F))
        '予約ウィンドウ:Top
        Cfg.ReserveWndTop = Val(GetIni("RESERVEWND", "TOP", "0", F))
        '予約ウィンドウ:Left
        Cfg.ReserveWndLeft = Val(GetIni("RESERVEWND", "LEFT", "0", F))

        '予約ウィンドウ：ウィンドウサイズ：Width
        Cfg.ReserveWndWidth = Val(GetIni("RESERVEWND", "WIDTH", "0", F))
        '予約ウィンドウ：ウィンドウサイズ：Height
        Cfg.ReserveWndHeight = Val(GetIni("RESERVEWND", "HEIGHT", "0", F))

        'リザーブスプレットシートの切り替え
        Cfg.ReserveWndViewMode = Val(GetIni("RESERVEWND", "VIEWMODE", "0", F))  '2015-5-18

        'リザーブスプレットシートのフォント
        Cfg.ReserveFontSize = Val(GetIni("RESERVEWND", "FONTSIZE", "12", F))

        '予約リストウィンドウ：ウィンドウサイズ：Top
        Cfg.ReserveListWndTop = Val(GetIni("RESERVEWND", "LISTTOP", "0", F))
        '予約リストウィンドウ：ウィンドウサイズ：Left
        Cfg.ReserveListWndLeft = Val(GetIni("RESERVEWND", "LISTLEFT", "0", F))
        '予約リストウィンドウ：ウィンドウサイズ：Width
        Cfg.ReserveListWndWidth = Val(GetIni("RESERVEWND", "LISTWIDTH", "0", F))
        '予約リストウィンドウ：ウィンドウサイズ：Height
        Cfg.ReserveListWndHeight = Val(GetIni("RESERVEWND", "LISTHEIGHT", "0", F))

        '予約ウィンドウ：列幅
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Reservation list widths come from RESERVEWND with the LISTCLM prefix and are bounded
            ' by EXPLIMITDATE.
            Cfg.ReserveListWndCLMSize(K) = Val(GetIni("RESERVEWND", "LISTCLM" + K.ToString("00"), "150", F))
        Next K
        ' As in every other printer section, PrnGetEnabledPrinter("") is called to build the
        ' default even when NAME is present.
        Cfg.PrnReserve = GetIni("PRINTER_RESERVE", "NAME", PrnGetEnabledPrinter(""), F)
        'マージン上：予約カルテ
        Cfg.PrnReserveTopM = Val(GetIni("PRINTER_RESERVE", "TOPM", "0", F))
        'マージン左：予約カルテ
        Cfg.PrnReserveLeftM = Val(GetIni("PRINTER_RESERVE", "LEFTM", "0", F))
        'ＰＯＳウィンドウ：Top 
        Cfg.PosWndTop = Val(GetIni("POSWND", "TOP", "", F))
        'ＰＯＳウィンドウ：Left
        Cfg.PosWndLeft = Val(GetIni("POSWND", "LEFT", "", F))
        'ＰＯＳウィンドウ：Height
        Cfg.PosWndHeight = Val(GetIni("POSWND", "HEIGHT", "", F))
        'ＰＯＳウィンドウ：Width
        Cfg.PosWndWidth = Val(GetIni("POSWND", "WIDTH", "", F))

        'ＰＯＳウィンドウ：windowState
        Cfg.PoSWndState = Val(GetIni("POSWND", "STATE", "0", F))
        'ＰＯＳウィンドウ：Color 1.白 2.黒色
        Cfg.PosWndColorFilter = Val(GetIni("POSWND", "COLOR", "1", F))

        '伝票表示間隔
        Cfg.PosTimeSPAN = 0

        '前回保持していた表示期間
        Cfg.PosChange = Val(GetIni("POSWND", "CHANGE", "", F))

        '初期化メニュー　モニタ－２　  未来店客ウインドウ
        'Next:Top
        Cfg.Monitor2NextTop = Val(GetIni("MON2NEXT", "TOP", "", F))
        'Next:Left
        Cfg.Monitor2NextLeft = Val(GetIni("MON2NEXT", "LEFT", "", F))
        'Next:Height
        Cfg.Monitor2NextHeight = Val(GetIni("MON2NEXT", "HEIGHT", "", F))
        'Next:Width
        Cfg.Monitor2NextWidth = Val(GetIni("MON2NEXT", "WIDTH", "", F))


        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' The Monitor2 and Monitor3 loops all use keys of the form CLMnn, kept apart only by
            ' section name, and each width defaults to 150.
            Cfg.Monitor2NextCLMSize(K) = Val(GetIni("MON2NEXT", "CLM" + K.ToString("00"), "150", F))
        Next K

        '未来店客
        'Lost:Top
        Cfg.Monitor2LostTop = Val(GetIni("MON2LOST", "TOP", "", F))
        'Lost:Left
        Cfg.Monitor2LostLeft = Val(GetIni("MON2LOST", "LEFT", "", F))

        'Lost:Height
        Cfg.Monitor2LostHeight = Val(GetIni("MON2LOST", "HEIGHT", "", F))
        'Lost:Width
        Cfg.Monitor2LostWidth = Val(GetIni("MON2LOST", "WIDTH", "", F))

        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Lost-view widths, using the same scheme as the Next view.
            Cfg.Monitor2LostCLMSize(K) = Val(GetIni("MON2LOST", "CLM" + K.ToString("00"), "150", F))
        Next K

        '新規来客
        'New:Top
        Cfg.Monitor2NewTop = Val(GetIni("MON2NEW", "TOP", "", F))
        'New:Left
        Cfg.Monitor2NewLeft = Val(GetIni("MON2NEW", "LEFT", "", F))

        'New:Height
        Cfg.Monitor2NewHeight = Val(GetIni("MON2NEW", "HEIGHT", "", F))
        'New:Width
        Cfg.Monitor2NewWidth = Val(GetIni("MON2NEW", "WIDTH", "", F))

        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' New-view widths, using the same scheme.
            Cfg.Monitor2NewCLMSize(K) = Val(GetIni("MON2NEW", "CLM" + K.ToString("00"), "150", F))
        Next K

        '来客回数
        'Repeat:Top
        Cfg.Monitor2RepeatTop = Val(GetIni("MON2REPEAT", "TOP", "", F))
        'Repeat:Left
        Cfg.Monitor2RepeatLeft = Val(GetIni("MON2REPEAT", "LEFT", "", F))

        'Repeat:Height
        Cfg.Monitor2RepeatHeight = Val(GetIni("MON2REPEAT", "HEIGHT", "", F))
        'Repeat:Width
        Cfg.Monitor2RepeatWidth = Val(GetIni("MON2REPEAT", "WIDTH", "", F))

        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Repeat-view widths, using the same scheme.
            Cfg.Monitor2RepeatCLMSize(K) = Val(GetIni("MON2REPEAT", "CLM" + K.ToString("00"), "150", F))
        Next K

        '来客回数(スタッフ別)
        'RepeatStaff:Top
        Cfg.Monitor2RepeatStaffTop = Val(GetIni("MON2REPEATSTAFF", "TOP", "", F))
        'RepeatStaff:Left
        Cfg.Monitor2RepeatStaffLeft = Val(GetIni("MON2REPEATSTAFF", "LEFT", "", F))

        'RepeatStaff:Height
        Cfg.Monitor2RepeatStaffHeight = Val(GetIni("MON2REPEATSTAFF", "HEIGHT", "", F))
        'RepeatStaff:Width
        Cfg.Monitor2RepeatStaffWidth = Val(GetIni("MON2REPEATSTAFF", "WIDTH", "", F))

        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Per-staff repeat-view widths, from section MON2REPEATSTAFF.
            Cfg.Monitor2RepeatStaffCLMSize(K) = Val(GetIni("MON2REPEATSTAFF", "CLM" + K.ToString("00"), "150", F))
        Next K


        '休眠客
        '休眠客Top
        Cfg.Monitor2LostMonthTop = Val(GetIni("MON2LOSTMONTH", "TOP", "", F))
        '休眠客Left
        Cfg.Monitor2LostMonthLeft = Val(GetIni("MON2LOSTMONTH", "LEFT", "", F))

        '休眠客Height
        Cfg.Monitor2LostMonthHeight = Val(GetIni("MON2LOSTMONTH", "HEIGHT", "", F))
        '休眠客Width
        Cfg.Monitor2LostMonthWidth = Val(GetIni("MON2LOSTMONTH", "WIDTH", "", F))


        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Widths for the MON2LOSTMONTH view, using the same scheme.
            Cfg.Monitor2LostMonthCLMSize(K) = Val(GetIni("MON2LOSTMONTH", "CLM" + K.ToString("00"), "150", F))
        Next K

        'モニター３
        'Tks:Top
        Cfg.Monitor3TksTop = Val(GetIni("MON3TKS", "TOP", "", F))
        'Tks:Left
        Cfg.Monitor3TksLeft = Val(GetIni("MON3TKS", "LEFT", "", F))

        'Tks:Height
        Cfg.Monitor3TksHeight = Val(GetIni("MON3TKS", "HEIGHT", "", F))
        'Tks:Width
        Cfg.Monitor3TksWidth = Val(GetIni("MON3TKS", "WIDTH", "", F))


        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Monitor3 customer widths. Like Monitor2, the Monitor3 sections use empty geometry
            ' defaults, so missing values become 0.
            Cfg.Monitor3TksCLMSize(K) = Val(GetIni("MON3TKS", "CLM" + K.ToString("00"), "150", F))
        Next K

        'Item:Top
        Cfg.Monitor3ItemTop = Val(GetIni("MON3ITEM", "TOP", "", F))
        'Item:Left
        Cfg.Monitor3ItemLeft = Val(GetIni("MON3ITEM", "LEFT", "", F))

        'Item:Height
        Cfg.Monitor3ItemHeight = Val(GetIni("MON3ITEM", "HEIGHT", "", F))
        'Item:Width
        Cfg.Monitor3ItemWidth = Val(GetIni("MON3ITEM", "WIDTH", "", F))


        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Monitor3 item widths, from section MON3ITEM.
            Cfg.Monitor3ItemCLMSize(K) = Val(GetIni("MON3ITEM", "CLM" + K.ToString("00"), "150", F))
        Next K


        'ItemClass:Top
        Cfg.Monitor3ItemClassTop = Val(GetIni("MON3ITEMCLASS", "TOP", "", F))
        'ItemClass:Left
        Cfg.Monitor3ItemClassLeft = Val(GetIni("MON3ITEMCLASS", "LEFT", "", F))

        'ItemClass:Height
        Cfg.Monitor3ItemClassHeight = Val(GetIni("MON3ITEMCLASS", "HEIGHT", "", F))
        'ItemClass:Width
        Cfg.Monitor3ItemClassWidth = Val(GetIni("MON3ITEMCLASS", "WIDTH", "", F))
        
        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Monitor3 item-class widths, from section MON3ITEMCLASS.
            Cfg.Monitor3ItemClassCLMSize(K) = Val(GetIni("MON3ITEMCLASS", "CLM" + K.ToString("00"), "150", F))
        Next K

        'Staff:Top
        Cfg.Monitor3StaffTop = Val(GetIni("MON3STAFF", "TOP", "", F))
        'Staff:Left
        Cfg.Monitor3StaffLeft = Val(GetIni("MON3STAFF", "LEFT", "", F))

        'Staff:Height
        Cfg.Monitor3StaffHeight = Val(GetIni("MON3STAFF", "HEIGHT", "", F))
        'Staff:Width
        Cfg.Monitor3StaffWidth = Val(GetIni("MON3STAFF", "WIDTH", "", F))

        'スプレッドDataFot CLM　Start
        For K = 0 To (EXPLIMITDATE + 1) - 1
            ' Monitor3 staff widths, from section MON3STAFF.
            Cfg.Monitor3StaffCLMSize(K) = Val(GetIni("MON3STAFF", "CLM" + K.ToString("00"), "150", F))
        Next K

        '接客

        'CTI:Top
        Cfg.CTIWndTop = Val(GetIni("CTIWND", "TOP", "", F))
        'CTI:Left
        Cfg.CTIWndLeft = Val(GetIni("CTIWND", "LEFT", "", F))

        'CTI:Width
        Cfg.CTIWndWidth = Val(GetIni("CTIWND", "WIDTH", "581", F))
        'CTI:Height
        Cfg.CTIWndHeight = Val(GetIni("CTIWND", "HEIGHT", "673", F))

        ' V1 to V5 default to empty and so become 0, while V6 defaults to 2.
        Cfg.CTIWndV1 = Val(GetIni("CTIWND", "V1", "", F))
        Cfg.CTIWndV2 = Val(GetIni("CTIWND", "V2", "", F))
        Cfg.CTIWndV3 = Val(GetIni("CTIWND", "V3", "", F))
        Cfg.CTIWndV4 = Val(GetIni("CTIWND", "V4", "", F))
        Cfg.CTIWndV5 = Val(GetIni("CTIWND", "V5", "", F))
        Cfg.CTIWndV6 = Val(GetIni("CTIWND", "V6", "2", F))

        ' The enabled, data, redraw and open-flag fields are reset on every load. Among these
        ' CTIWnd fields, only FONTSIZEMODE comes from the file, with a default of 4.
        Cfg.CTIWndEnabled = 0
        Cfg.CTIWndData = ""
        Cfg.CTIWndReDraw = 0
        Cfg.CTIWndFontSizeMode = Val(GetIni("CTIWND", "FONTSIZEMODE", "4", F))
        Cfg.CTIWndOpenFlag = 0

        'アドレス検索0157 ADD START
        'メール送信テンプレートウィンドウ表示位置
        Cfg.SendMailTemplateWndTop = Val(GetIni("SENDMAILTEMPLATEWND", "TOP", "0", F))
        ' The template window and its search window both default to position 0.
        Cfg.SendMailTemplateWndLeft = Val(GetIni("SENDMAILTEMPLATEWND", "LEFT", "0", F))

        'メール送信テンプレート検索ウィンドウ表示位置
        Cfg.SendMailTemplateSearchTop = Val(GetIni("SENDMAILTEMPLATESEARCHWND", "TOP", "0", F))
        Cfg.SendMailTemplateSearchLeft = Val(GetIni("SENDMAILTEMPLATESEARCHWND", "LEFT", "0", F))
        'アドレス検索0157 ADD END
        'ファイルビューアーパス
        Cfg.TksFileViewerBasePath = GetIni("TKSFILEVIEWERBASEPATH", "BASEPATH", Cfg.DataPath + "TKSFILE", F)
        ' The base path just above is built by plain concatenation, so DataPath must end with a
        ' separator: C:\Data\ gives C:\Data\TKSFILE, while C:\Data gives C:\DataTKSFILE. After the
        ' remaining reads, On Error GoTo 0 ends the Resume Next handling before the method
        ' returns.
        Cfg.TksFileViewerOpenFilePath = GetIni("TKSFILEVIEWERBASEPATH", "OPENFILEPATH", "", F)

        'インフォメーション 1
        Cfg.MITEBEXInformation1 = Val(GetIni("MITEBEX", "INFO01", "", F))

        'インフォメーション　２
        Cfg.MITEBEXInformation2 = Val(GetIni("MITEBEX", "INFO02", "", F))

        'インフォメーション　5
        Cfg.MITEBEXInformation5 = Val(GetIni("MITEBEX", "INFO05", "", F))

        'インフォメーション　6
        Cfg.MITEBEXInformation6 = Val(GetIni("MITEBEX", "INFO06", "", F))

        'friestuse
        Cfg.sm5FirstuseInfo = Val(GetIni("SM5", "FIRSTUSE", "", F))

        'enduse
        Cfg.sm5EnduseInfo = Val(GetIni("SM5", "ENDUSE", "", F))
        '初期状態
        Cfg.UriBirthDayView = Val(GetIni("URI", "BIRTHDAYVIEW", "1", F))


        'error off
        On Error GoTo 0
    End Sub



End Module
