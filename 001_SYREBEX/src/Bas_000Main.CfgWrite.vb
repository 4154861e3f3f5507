' Writes the settings held in the shared Cfg structure out through PutIni, one call per key, each
' naming a section, a key, the value as text and the same file path. The path is built once at the
' start from the application's startup folder, the value GetUserName returns and CFGFILENAME, so
' different GetUserName results lead to different files. Most values are converted with ToString
' before the call, while others are passed as they are. Array fields such as list column widths
' are written by loops that build numbered keys. A runtime error does not stop the routine, and
' besides writing it also clears one Cfg field in memory.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module Bas_000Main
    ''' <summary>
    ''' Takes no arguments and returns nothing. All input comes from Cfg and all output goes through
    ''' PutIni, so a caller must have the values it wants kept stored in Cfg before calling. The
    ''' calls run in the order shown, section by section, and nothing here reads the file back or
    ''' checks what was written.
    ''' </summary>
    Public Sub CfgWrite()
        '***************************************************************************
        'CFG FILE出力
        '***************************************************************************

        Dim wFPath As String 'データファイルパス

        ' With this in effect, any runtime error moves execution to the next statement. A PutIni
        ' call that fails, or an argument that cannot be evaluated (for example, an array index
        ' past the end of a Cfg array), skips only that one key, and the remaining keys are still
        ' written. The caller gets no error and no count of skipped keys.
        On Error Resume Next

        ' The parts are joined in this order: startup folder, a backslash, the GetUserName result,
        ' then CFGFILENAME. There is no separator between the last two, so the returned name
        ' becomes the front part of the file name itself. The path is computed once, so every key
        ' in this run goes to the same file.
        wFPath = Application.StartupPath & "\" & GetUserName() & CFGFILENAME

        'データファイルパス
        PutIni("DATAPATH", "PATH", Cfg.DataPath, wFPath)
        PutIni("DATAPATH", "BACKUP", Cfg.BackUpPath, wFPath)
        ' ToString turns non-text fields into the text PutIni receives. The path fields above are
        ' handed over unchanged.
        PutIni("DATAPATH", "BACKUPFLAG", Cfg.BackUpFlag.ToString(), wFPath)

        'フォント選択
        PutIni("FONT", "Mincyo", Cfg.PrnMincyoFontName, wFPath)
        PutIni("FONT", "Gothic", Cfg.PrnGothicFontName, wFPath)

        'メインウィンドウの座標
        PutIni("MAINWND", "TOP", Cfg.MainWndTop.ToString(), wFPath)
        PutIni("MAINWND", "LEFT", Cfg.MainWndLeft.ToString(), wFPath)

        'その他フラグ等
        PutIni("SYSTEM", "FONTMODE", Cfg.FontMode.ToString(), wFPath)
        PutIni("SYSTEM", "SENDMAILSETTING", Cfg.SendMailSetting.ToString(), wFPath)
        PutIni("SYSTEM", "SENDMAILNAME", Cfg.SendMailName, wFPath)
        PutIni("SYSTEM", "SENDMAILADDR", Cfg.SendMailAddr, wFPath)
        PutIni("SYSTEM", "SENDMAILSERVER", Cfg.SendMailServer, wFPath)
        PutIni("SYSTEM", "SENDMAILPORT", Cfg.SendMailPort.ToString(), wFPath)
        PutIni("SYSTEM", "SENDMAILACCEPT", Cfg.SendMailAccept.ToString(), wFPath)
        PutIni("SYSTEM", "SENDMAILUSER", Cfg.SendMailUserAccount, wFPath)
        PutIni("SYSTEM", "SENDMAILPASS", Cfg.SendMailPassword, wFPath)
        PutIni("SYSTEM", "PBSMAILACCEPT", Cfg.PBSMailAccept.ToString(), wFPath)
        PutIni("SYSTEM", "PBSMAILSERVER", Cfg.PBSMailServer, wFPath)
        PutIni("SYSTEM", "PBSMAILPORT", Cfg.PBSMailPort.ToString(), wFPath)
        PutIni("SYSTEM", "PBSMAILUSER", Cfg.PBSMailUserAccount, wFPath)
        PutIni("SYSTEM", "PBSMAILPASS", Cfg.PBSMailPassword, wFPath)
        ' SENDMAILIVT stores SendMailInterval. Key names and field names do not always match, so
        ' the key for a field has to be found in this routine rather than guessed from the field
        ' name.
        PutIni("SYSTEM", "SENDMAILIVT", Cfg.SendMailInterval.ToString(), wFPath)
        PutIni("SYSTEM", "USERNAME", Cfg.ClientUserName, wFPath)
        PutIni("SYSTEM", "USERNAME2", Cfg.ClientUserName2, wFPath)
        PutIni("SYSTEM", "PRODUCTKEY", Cfg.ClientLicenceKey, wFPath)
        PutIni("SYSTEM", "PRODUCTENABLED", Cfg.ClientProductEnabled.ToString(), wFPath)
        PutIni("SYSTEM", "FIRSTDATE", Cfg.ClientFirstDate, wFPath)
        PutIni("SYSTEM", "LASTDATE", Cfg.ClientLastDate, wFPath)
        PutIni("SYSTEM", "PRODUCTMODE", Cfg.ClientProductMode.ToString(), wFPath)

        ' The evaluation keys pair a mode key with lettered value keys. R_EVALUATE has three (A to
        ' C) and K_EVALUATE has nine (A to I). The key letter matches the field's final letter, so
        ' K_EVALUATEG holds TksKingakuEvaluteG.
        PutIni("SYSTEM", "EVALUATE", Cfg.TksEvaluate.ToString(), wFPath)
        PutIni("SYSTEM", "R_EVALUATE", Cfg.TksRaitenEvaluteMode.ToString(), wFPath)
        PutIni("SYSTEM", "R_EVALUATEA", Cfg.TksRaitenEvaluteA.ToString(), wFPath)
        PutIni("SYSTEM", "R_EVALUATEB", Cfg.TksRaitenEvaluteB.ToString(), wFPath)
        PutIni("SYSTEM", "R_EVALUATEC", Cfg.TksRaitenEvaluteC.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATE", Cfg.TksKingakuEvaluteMode.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATEA", Cfg.TksKingakuEvaluteA.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATEB", Cfg.TksKingakuEvaluteB.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATEC", Cfg.TksKingakuEvaluteC.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATED", Cfg.TksKingakuEvaluteD.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATEE", Cfg.TksKingakuEvaluteE.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATEF", Cfg.TksKingakuEvaluteF.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATEG", Cfg.TksKingakuEvaluteG.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATEH", Cfg.TksKingakuEvaluteH.ToString(), wFPath)
        PutIni("SYSTEM", "K_EVALUATEI", Cfg.TksKingakuEvaluteI.ToString(), wFPath)

        ' Here too the key names differ from the field names: FREETIME holds ClientFreeTimeEnd and
        ' ALC holds ClientFTPAcceptChk. Renaming either key would leave the old key in the file
        ' under its former name.
        PutIni("SYSTEM", "FREETIME", Cfg.ClientFreeTimeEnd.ToString(), wFPath)
        PutIni("SYSTEM", "ALC", Cfg.ClientFTPAcceptChk.ToString(), wFPath)
        PutIni("SYSTEM", "SEARCHREFRESH", Cfg.SearchWndRefreshMode.ToString(), wFPath)
        PutIni("SYSTEM", "PAYMODE", Cfg.ClientPayMode.ToString(), wFPath)

        'ショップ情報
        PutIni("SHOP", "NAME", Cfg.ShopName, wFPath)
        PutIni("SHOP", "ZIPCODE", Cfg.ShopZipCode, wFPath)
        PutIni("SHOP", "ADDR1", Cfg.ShopAddr1, wFPath)
        PutIni("SHOP", "ADDR2", Cfg.ShopAddr2, wFPath)
        PutIni("SHOP", "TEL", Cfg.ShopTel, wFPath)
        PutIni("SHOP", "FAX", Cfg.ShopFax, wFPath)
        PutIni("SHOP", "PRESIDENT", Cfg.ShopPresident, wFPath)
        PutIni("SHOP", "TDAY", Cfg.ShopShimebi, wFPath)
        PutIni("SHOP", "MONTH", Cfg.ShopNenShimebiMonth, wFPath)
        PutIni("SHOP", "DAY", Cfg.ShopNenShimebiDay, wFPath)
        PutIni("SHOP", "OPEN_H", Cfg.ShopOpenTimeh, wFPath)
        PutIni("SHOP", "OPEN_M", Cfg.ShopOpenTimem, wFPath)
        PutIni("SHOP", "CLOSE_H", Cfg.ShopCloseTimeh, wFPath)
        PutIni("SHOP", "CLOSE_M", Cfg.ShopCloseTimem, wFPath)

        '汎用プリンタ設定
        PutIni("PRINTER_PUBLIC", "NAME", Cfg.PrnPublic, wFPath)
        PutIni("PRINTER_PUBLIC", "TOPM", Cfg.PrnPublicTopM.ToString(), wFPath)
        PutIni("PRINTER_PUBLIC", "LEFTM", Cfg.PrnPublicLeftM.ToString(), wFPath)
        PutIni("PRINTER_PUBLIC", "LINEMAX", Cfg.PrnPublicLineMax.ToString(), wFPath)
        PutIni("PRINTER_PUBLIC", "FONTSIZE", Cfg.PrnPublicFontSize.ToString(), wFPath)

        'プレビューウィンドウ保存
        PutIni("PRINTER_PREVIEW", "TOP", Cfg.PrnPreviewWndTop.ToString(), wFPath)
        PutIni("PRINTER_PREVIEW", "LEFT", Cfg.PrnPreviewWndLeft.ToString(), wFPath)
        PutIni("PRINTER_PREVIEW", "WIDTH", Cfg.PrnPreviewWndWidth.ToString(), wFPath)
        PutIni("PRINTER_PREVIEW", "HEIGHT", Cfg.PrnPreviewWndHeight.ToString(), wFPath)

        'ハガキプリンタの設定
        PutIni("PRINTER_HAGAKI", "NAME", Cfg.PrnHagaki, wFPath)
        PutIni("PRINTER_HAGAKI", "SIZE", Cfg.PrnHagakiSize, wFPath)
        PutIni("PRINTER_HAGAKI", "PORT", Cfg.PrnHagakiPort.ToString(), wFPath)
        PutIni("PRINTER_HAGAKI", "TOPM", Cfg.PrnHagakiTopM.ToString(), wFPath)
        PutIni("PRINTER_HAGAKI", "LEFTM", Cfg.PrnHagakiLeftM.ToString(), wFPath)
        PutIni("PRINTER_HAGAKI", "TEMP", Cfg.PrnHagakiTmplate.ToString(), wFPath)
        PutIni("PRINTER_HAGAKI", "MOJIPORT", Cfg.PrnHagakiMojiPort.ToString(), wFPath)
        PutIni("PRINTER_HAGAKI", "FONT", Cfg.PrnHagakifont, wFPath)
        PutIni("PRINTER_HAGAKI", "SET", Cfg.PrnHagakiSetting.ToString(), wFPath)

        'カルテプリンタの設定
        PutIni("PRINTER_KARTE", "NAME", Cfg.PrnKarte, wFPath)
        PutIni("PRINTER_KARTE", "SIZE", Cfg.PrnKarteSize, wFPath)
        PutIni("PRINTER_KARTE", "PORT", Cfg.PrnKartePort.ToString(), wFPath)
        PutIni("PRINTER_KARTE", "TOPM", Cfg.PrnKarteTopM.ToString(), wFPath)
        PutIni("PRINTER_KARTE", "LEFTM", Cfg.PrnKarteLeftM.ToString(), wFPath)
        PutIni("PRINTER_KARTE", "MOJIPORT", Cfg.PrnKarteMojiPort.ToString(), wFPath)
        PutIni("PRINTER_KARTE", "SET", Cfg.PrnKarteSetting.ToString(), wFPath)
        'シールプリンタの設定
        PutIni("PRINTER_SEAL", "NAME", Cfg.PrnSeal, wFPath)
        PutIni("PRINTER_SEAL", "PORT", Cfg.PrnSealPort.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "TOPM", Cfg.PrnSealTopM.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "LEFTM", Cfg.PrnSealLeftM.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "WIDTH", Cfg.PrnSealWidth.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "HEIGHT", Cfg.PrnSealHeight.ToString(), wFPath)

        ' PSIZEYM and PSIZETM are separate keys in the same section as PSIZEW and PSIZEH. Each of
        ' the four reads its own Cfg field.
        PutIni("PRINTER_SEAL", "MOJIPORT", Cfg.PrnSealMojiPort.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "PSIZEW", Cfg.PrnSealPaperSizeW.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "PSIZEH", Cfg.PrnSealPaperSizeH.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "PSIZEYM", Cfg.PrnSealPaperSizeYM.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "PSIZETM", Cfg.PrnSealPaperSizeTM.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "COUNT", Cfg.PrnSealCount.ToString(), wFPath)
        PutIni("PRINTER_SEAL", "SET", Cfg.PrnSealSetting.ToString(), wFPath)

        'バーコードプリンタの設定
        PutIni("PRINTER_BAR", "NAME", Cfg.PrnBar, wFPath)
        PutIni("PRINTER_BAR", "TOPM", Cfg.PrnBarTopM.ToString(), wFPath)
        PutIni("PRINTER_BAR", "LEFTM", Cfg.PrnBarLeftM.ToString(), wFPath)
        PutIni("PRINTER_BAR", "COUNT", Cfg.PrnBarCount.ToString(), wFPath)
        PutIni("PRINTER_BAR", "NPMODE", Cfg.PrnBarNamePrnMode.ToString(), wFPath)

        'キャッシュドロアの設定
        PutIni("CASHDRAWER", "MODE", Cfg.CashDrawer.ToString(), wFPath)
        PutIni("CASHDRAWER", "MACHINENAME", Cfg.CashDrawer_Machine, wFPath)
        PutIni("CASHDRAWER", "MACHINENO", Cfg.CashDrawer_Machine_No.ToString(), wFPath)
        PutIni("CASHDRAWER", "CONNECT", Cfg.CashDrawer_Connect.ToString(), wFPath)
        PutIni("CASHDRAWER", "COM", Cfg.CashDrawer_Com.ToString(), wFPath)
        PutIni("CASHDRAWER", "BAUDRATE", Cfg.CashDrawer_Baudrate, wFPath)
        PutIni("CASHDRAWER", "PARITYBIT", Cfg.CashDrawer_ParityBit, wFPath)
        PutIni("CASHDRAWER", "DATABIT", Cfg.CashDrawer_DataBit, wFPath)
        PutIni("CASHDRAWER", "STOPBIT", Cfg.CashDrawer_StopBit, wFPath)
        PutIni("CASHDRAWER", "HANDSHAKE", Cfg.CashDrawer_HandShake, wFPath)
        PutIni("CASHDRAWER", "COMMAND", Cfg.CashDrawer_Command, wFPath)

        ' URI_MODE, POS_MODE and STARTCHECK also appear under PRINTER_RESHEET and BARSCAN. They
        ' stay distinct because the section name is part of each key's identity.
        PutIni("CASHDRAWER", "URI_MODE", Cfg.CashDrawer_Uri.ToString(), wFPath)
        PutIni("CASHDRAWER", "POS_MODE", Cfg.CashDrawer_Pos.ToString(), wFPath)

        PutIni("CASHDRAWER", "STARTCHECK", Cfg.CashDrawer_Start.ToString(), wFPath)

        'レシートプリンタの設定
        PutIni("PRINTER_RESHEET", "MODE", Cfg.ResheetPrn.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "MACHINENAME", Cfg.ResheetPrn_Machine, wFPath)
        PutIni("PRINTER_RESHEET", "MACHINENO", Cfg.ResheetPrn_Machine_No.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "PRINTER", Cfg.ResheetPrn_Printer, wFPath)
        PutIni("PRINTER_RESHEET", "TOPM", Cfg.ResheetPrn_TopM.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "LEFTM", Cfg.ResheetPrn_LeftM.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "MAXH", Cfg.ResheetPrn_MaxH.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "MAXL", Cfg.ResheetPrn_MaxL.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "CONNECT", Cfg.ResheetPrn_Connect.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "COM", Cfg.ResheetPrn_Com.ToString(), wFPath)
        ' IP holds the text of ResheetPrn_IPAddr as is, while PORT holds ResheetPrn_IPPort
        ' converted with ToString.
        PutIni("PRINTER_RESHEET", "IP", Cfg.ResheetPrn_IPAddr, wFPath)
        PutIni("PRINTER_RESHEET", "PORT", Cfg.ResheetPrn_IPPort.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "BAUDRATE", Cfg.ResheetPrn_Baudrate, wFPath)
        PutIni("PRINTER_RESHEET", "PARITYBIT", Cfg.ResheetPrn_ParityBit, wFPath)
        PutIni("PRINTER_RESHEET", "DATABIT", Cfg.ResheetPrn_DataBit, wFPath)
        PutIni("PRINTER_RESHEET", "STOPBIT", Cfg.ResheetPrn_StopBit, wFPath)
        PutIni("PRINTER_RESHEET", "HANDSHAKE", Cfg.ResheetPrn_HandShake, wFPath)
        PutIni("PRINTER_RESHEET", "IMGUSE", Cfg.ResheetPrn_ImageUse.ToString(), wFPath)
        ' Eleven text lines are written one by one rather than in a loop. Their suffixes run 0 to
        ' 9 then A, and each TEXTn key has a matching TEXTnMODE key. Adding a line means adding
        ' both keys here.
        PutIni("PRINTER_RESHEET", "TEXT0", Cfg.ResheetPrn_Text0, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT0MODE", Cfg.ResheetPrn_Text0Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT1", Cfg.ResheetPrn_Text1, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT1MODE", Cfg.ResheetPrn_Text1Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT2", Cfg.ResheetPrn_Text2, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT2MODE", Cfg.ResheetPrn_Text2Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT3", Cfg.ResheetPrn_Text3, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT3MODE", Cfg.ResheetPrn_Text3Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT4", Cfg.ResheetPrn_Text4, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT4MODE", Cfg.ResheetPrn_Text4Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT5", Cfg.ResheetPrn_Text5, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT5MODE", Cfg.ResheetPrn_Text5Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT6", Cfg.ResheetPrn_Text6, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT6MODE", Cfg.ResheetPrn_Text6Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT7", Cfg.ResheetPrn_Text7, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT7MODE", Cfg.ResheetPrn_Text7Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT8", Cfg.ResheetPrn_Text8, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT8MODE", Cfg.ResheetPrn_Text8Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXT9", Cfg.ResheetPrn_Text9, wFPath)
        PutIni("PRINTER_RESHEET", "TEXT9MODE", Cfg.ResheetPrn_Text9Mode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TEXTA", Cfg.ResheetPrn_TextA, wFPath)
        PutIni("PRINTER_RESHEET", "TEXTAMODE", Cfg.ResheetPrn_TextAMode.ToString(), wFPath)
        ' TKS, STAFF, DATETIME and POINT are converted with ToString, while FONT below is passed
        ' unchanged.
        PutIni("PRINTER_RESHEET", "TKS", Cfg.ResheetPrn_Tks.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "STAFF", Cfg.ResheetPrn_Staff.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "DATETIME", Cfg.ResheetPrn_DateTime.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "POINT", Cfg.ResheetPrn_Point.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "FONT", Cfg.ResheetPrn_Font, wFPath)

        PutIni("PRINTER_RESHEET", "URI_MODE", Cfg.ResheetPrn_Uri.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "POS_MODE", Cfg.ResheetPrn_Pos.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "STARTCHECK", Cfg.ResheetPrn_Start.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "CUTMODE", Cfg.ResheetPrn_CutMode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "REFLINE", Cfg.ResheetPrn_RefLine.ToString(), wFPath)
        ' PRNNAME is converted with ToString like the flags around it, unlike the PRINTER key in
        ' this same section, which takes ResheetPrn_Printer unchanged.
        PutIni("PRINTER_RESHEET", "PRNNAME", Cfg.ResheetPrn_PrnName.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "HANToZEN", Cfg.ResheetPrn_HANToZEN.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "TITLEPRNMODE", Cfg.ResheetPrn_TitlePrnMode.ToString(), wFPath)
        PutIni("PRINTER_RESHEET", "UMPRNMODE", Cfg.ResheetPrn_UriMeisaiPrnMode.ToString(), wFPath)

        'バーコードスキャン
        PutIni("BARSCAN", "MODE", Cfg.BarScan.ToString(), wFPath)
        PutIni("BARSCAN", "URI_MODE", Cfg.BarScan_Uri.ToString(), wFPath)
        PutIni("BARSCAN", "POS_MODE", Cfg.BarScan_Pos.ToString(), wFPath)
        PutIni("BARSCAN", "STARTCHECK", Cfg.BarScan_Start.ToString(), wFPath)

        ' Each list window has two sections: one for the window itself and one for its search
        ' window, each with TOP and LEFT.
        PutIni("SECTIONWND", "TOP", Cfg.SectionWndTop.ToString(), wFPath)
        PutIni("SECTIONWND", "LEFT", Cfg.SectionWndLeft.ToString(), wFPath)
        PutIni("SECTIONSEARCHWND", "TOP", Cfg.SectionSearchTop.ToString(), wFPath)
        PutIni("SECTIONSEARCHWND", "LEFT", Cfg.SectionSearchLeft.ToString(), wFPath)
        PutIni("TKSKEISYOWND", "TOP", Cfg.TksKeisyoWndTop.ToString(), wFPath)
        PutIni("TKSKEISYOWND", "LEFT", Cfg.TksKeisyoWndLeft.ToString(), wFPath)
        PutIni("TKSKEISYOSEARCHWND", "TOP", Cfg.TksKeisyoSearchTop.ToString(), wFPath)
        PutIni("TKSKEISYOSEARCHWND", "LEFT", Cfg.TksKeisyoSearchLeft.ToString(), wFPath)
        PutIni("STAFFWND", "TOP", Cfg.StaffWndTop.ToString(), wFPath)
        PutIni("STAFFWND", "LEFT", Cfg.StaffWndLeft.ToString(), wFPath)
        PutIni("STAFFSEARCHWND", "TOP", Cfg.StaffSearchTop.ToString(), wFPath)
        PutIni("STAFFSEARCHWND", "LEFT", Cfg.StaffSearchLeft.ToString(), wFPath)

        ' These calls are written after other sections, but the section argument decides where
        ' each key belongs. MODE and MODE2 go to STAFFSEARCHWND, and URIDAYS joins the STAFFWND
        ' keys written earlier.
        PutIni("STAFFSEARCHWND", "MODE", Cfg.StaffSearchCodeMode.ToString(), wFPath)
        PutIni("STAFFSEARCHWND", "MODE2", Cfg.StaffSearchCodeMode2.ToString(), wFPath)
        PutIni("STAFFWND", "URIDAYS", Cfg.StaffWndUriDays.ToString(), wFPath)

        ' The upper bound is inclusive, so EXPLIMITDATE + 1 keys are written. The "00" format pads
        ' the index to at least two digits: index 0 becomes LV1CLM00 and index 7 becomes LV1CLM07.
        For i As Short = 0 To EXPLIMITDATE
            PutIni("STAFFWND", "LV1CLM" & i.ToString("00"), Cfg.StaffWndLV1CLMSize(i).ToString(), wFPath)
        Next

        ' The TKSMOTIVE, TKSCLASS, URICLASS, ITEMUNIT, ITEMCLASS1, ITEMCLASS2 and ITEM groups
        ' below each follow one pattern. The window section gets TOP and LEFT, and its search
        ' section gets TOP, LEFT and MODE.
        PutIni("TKSMOTIVEWND", "TOP", Cfg.TksMotiveWndTop.ToString(), wFPath)
        PutIni("TKSMOTIVEWND", "LEFT", Cfg.TksMotiveWndLeft.ToString(), wFPath)
        PutIni("TKSMOTIVESEARCHWND", "TOP", Cfg.TksMotiveSearchTop.ToString(), wFPath)
        PutIni("TKSMOTIVESEARCHWND", "LEFT", Cfg.TksMotiveSearchLeft.ToString(), wFPath)
        PutIni("TKSMOTIVESEARCHWND", "MODE", Cfg.TksMotiveSearchCodeMode.ToString(), wFPath)

        PutIni("TKSCLASSWND", "TOP", Cfg.TksClassWndTop.ToString(), wFPath)
        PutIni("TKSCLASSWND", "LEFT", Cfg.TksClassWndLeft.ToString(), wFPath)
        PutIni("TKSCLASSSEARCHWND", "TOP", Cfg.TksClassSearchTop.ToString(), wFPath)
        PutIni("TKSCLASSSEARCHWND", "LEFT", Cfg.TksClassSearchLeft.ToString(), wFPath)
        PutIni("TKSCLASSSEARCHWND", "MODE", Cfg.TksClassSearchCodeMode.ToString(), wFPath)

        PutIni("URICLASSWND", "TOP", Cfg.UriClassWndTop.ToString(), wFPath)
        PutIni("URICLASSWND", "LEFT", Cfg.UriClassWndLeft.ToString(), wFPath)
        PutIni("URICLASSSEARCHWND", "TOP", Cfg.UriClassSearchTop.ToString(), wFPath)
        PutIni("URICLASSSEARCHWND", "LEFT", Cfg.UriClassSearchLeft.ToString(), wFPath)
        PutIni("URICLASSSEARCHWND", "MODE", Cfg.UriClassSearchCodeMode.ToString(), wFPath)

        PutIni("ITEMUNITWND", "TOP", Cfg.ItemUnitWndTop.ToString(), wFPath)
        PutIni("ITEMUNITWND", "LEFT", Cfg.ItemUnitWndLeft.ToString(), wFPath)
        PutIni("ITEMUNITSEARCHWND", "TOP", Cfg.ItemUnitSearchTop.ToString(), wFPath)
        PutIni("ITEMUNITSEARCHWND", "LEFT", Cfg.ItemUnitSearchLeft.ToString(), wFPath)
        PutIni("ITEMUNITSEARCHWND", "MODE", Cfg.ItemUnitSearchCodeMode.ToString(), wFPath)

        PutIni("ITEMCLASS1WND", "TOP", Cfg.ItemClass1WndTop.ToString(), wFPath)
        PutIni("ITEMCLASS1WND", "LEFT", Cfg.ItemClass1WndLeft.ToString(), wFPath)
        PutIni("ITEMCLASS1SEARCHWND", "TOP", Cfg.ItemClass1SearchTop.ToString(), wFPath)
        PutIni("ITEMCLASS1SEARCHWND", "LEFT", Cfg.ItemClass1SearchLeft.ToString(), wFPath)
        PutIni("ITEMCLASS1SEARCHWND", "MODE", Cfg.ItemClass1SearchCodeMode.ToString(), wFPath)

        PutIni("ITEMCLASS2WND", "TOP", Cfg.ItemClass2WndTop.ToString(), wFPath)
        PutIni("ITEMCLASS2WND", "LEFT", Cfg.ItemClass2WndLeft.ToString(), wFPath)
        PutIni("ITEMCLASS2SEARCHWND", "TOP", Cfg.ItemClass2SearchTop.ToString(), wFPath)
        PutIni("ITEMCLASS2SEARCHWND", "LEFT", Cfg.ItemClass2SearchLeft.ToString(), wFPath)
        PutIni("ITEMCLASS2SEARCHWND", "MODE", Cfg.ItemClass2SearchCodeMode.ToString(), wFPath)

        PutIni("ITEMWND", "TOP", Cfg.ItemWndTop.ToString(), wFPath)
        PutIni("ITEMWND", "LEFT", Cfg.ItemWndLeft.ToString(), wFPath)
        PutIni("ITEMSEARCHWND", "TOP", Cfg.ItemSearchTop.ToString(), wFPath)
        PutIni("ITEMSEARCHWND", "LEFT", Cfg.ItemSearchLeft.ToString(), wFPath)
        PutIni("ITEMSEARCHWND", "MODE", Cfg.ItemSearchCodeMode.ToString(), wFPath)

        ' The TKSWND section also stores size and SPWIDTH, so this window's dimensions are kept,
        ' not just its position.
        PutIni("TKSWND", "TOP", Cfg.TksWndTop.ToString(), wFPath)
        PutIni("TKSWND", "LEFT", Cfg.TksWndLeft.ToString(), wFPath)
        PutIni("TKSWND", "WIDTH", Cfg.TksWndWidth.ToString(), wFPath)
        PutIni("TKSWND", "HEIGHT", Cfg.TksWndHeight.ToString(), wFPath)
        PutIni("TKSWND", "SPWIDTH", Cfg.TksWndSpWidth.ToString(), wFPath)
        PutIni("TKSSEARCHWND", "TOP", Cfg.TksSearchTop.ToString(), wFPath)
        PutIni("TKSSEARCHWND", "LEFT", Cfg.TksSearchLeft.ToString(), wFPath)
        PutIni("TKSSEARCHWND", "MODE", Cfg.TksSearchCodeMode.ToString(), wFPath)
        ' DEFSEX is passed without ToString and lands in TKSWND, even though it sits between
        ' TKSSEARCHWND calls.
        PutIni("TKSWND", "DEFSEX", Cfg.TksDefaultSex, wFPath)

        ' MODE2 to MODE4 extend the TKSSEARCHWND section written above. The search window
        ' therefore keeps four separate code modes.
        PutIni("TKSSEARCHWND", "MODE2", Cfg.TksSearchCodeMode2.ToString(), wFPath)
        PutIni("TKSSEARCHWND", "MODE3", Cfg.TksSearchCodeMode3.ToString(), wFPath)
        PutIni("TKSSEARCHWND", "MODE4", Cfg.TksSearchCodeMode4.ToString(), wFPath)

        ' KARTECHK1 and KARTECHK2 take their fields unchanged. The KARTE position and size keys
        ' share the TKSWND section rather than having a section of their own.
        PutIni("TKSWND", "KARTECHK1", Cfg.TksKarteChk1, wFPath)
        PutIni("TKSWND", "KARTECHK2", Cfg.TksKarteChk2, wFPath)
        PutIni("TKSWND", "KARTETOP", Cfg.TksKarteWndTop.ToString(), wFPath)
        PutIni("TKSWND", "KARTELEFT", Cfg.TksKarteWndLeft.ToString(), wFPath)
        PutIni("TKSWND", "KARTEWIDTH", Cfg.TksKarteWndWidth.ToString(), wFPath)
        PutIni("TKSWND", "KARTEHEIGHT", Cfg.TksKarteWndHeight.ToString(), wFPath)

        ' This bound is the fixed number 50, not EXPLIMITDATE. The loop runs 51 times and writes
        ' KARTECLM00 through KARTECLM50.
        For i As Short = 0 To 50
            PutIni("TKSWND", "KARTECLM" & i.ToString("00"), Cfg.TksKarteWndCLMSize(i).ToString(), wFPath)
        Next

        ' These LV1CLM keys live in TKSWND, so they do not clash with the LV1CLM keys written
        ' under STAFFWND.
        For i As Short = 0 To EXPLIMITDATE
            PutIni("TKSWND", "LV1CLM" & i.ToString("00"), Cfg.TksWndLV1CLMSize(i).ToString(), wFPath)
        Next
        ' The LV1 flags stored after the column loop are URI, REV, MAIL and MODE.
        PutIni("TKSWND", "LV1URI", Cfg.TksWndLV1Uri.ToString(), wFPath)
        PutIni("TKSWND", "LV1REV", Cfg.TksWndLV1Rev.ToString(), wFPath)
        PutIni("TKSWND", "LV1MAIL", Cfg.TksWndLV1Mail.ToString(), wFPath)
        PutIni("TKSWND", "LV1MODE", Cfg.TksWndLV1Mode.ToString(), wFPath)

        ' The key is spelled TKSSPLITTERINITIALIZE, while the field name is TksSplitterInitiaLize.
        PutIni("TKSWND", "TKSSPLITTERINITIALIZE", Cfg.TksSplitterInitiaLize.ToString(), wFPath)

        ' DOUT1 and DOUT2 store the two TksDaicyoOutPutMode values.
        PutIni("TKSWND", "DOUT1", Cfg.TksDaicyoOutPutMode1.ToString(), wFPath)
        PutIni("TKSWND", "DOUT2", Cfg.TksDaicyoOutPutMode2.ToString(), wFPath)

        ' The DM list window keeps its full geometry before its column and text arrays.
        PutIni("TKSDMLISTWND", "TOP", Cfg.TksDMListWndTop.ToString(), wFPath)
        PutIni("TKSDMLISTWND", "LEFT", Cfg.TksDMListWndLeft.ToString(), wFPath)
        PutIni("TKSDMLISTWND", "WIDTH", Cfg.TksDMListWndWidth.ToString(), wFPath)
        PutIni("TKSDMLISTWND", "HEIGHT", Cfg.TksDMListWndHeight.ToString(), wFPath)

        ' This loop runs 101 times (0 to 100 inclusive) and writes two keys per pass, 202 keys in
        ' all. Because "00" only sets a minimum width, index 100 yields CLM100 and STR100, while
        ' index 5 yields CLM05 and STR05.
        For i As Short = 0 To 100
            PutIni("TKSDMLISTWND", "CLM" & i.ToString("00"), Cfg.TksDMListWndCLMSize(i).ToString(), wFPath)
            PutIni("TKSDMLISTWND", "STR" & i.ToString("00"), Cfg.TksDMListStr(i), wFPath)
        Next

        ' SORTMODE is written after the loop and shares the TKSDMLISTWND section with the 202
        ' numbered keys.
        PutIni("TKSDMLISTWND", "SORTMODE", Cfg.TksDMListWndSortMode.ToString(), wFPath)

        ' FNAME1 holds the XLS file name and FNAME2 the CSV file name. Both are passed unchanged.
        PutIni("TKSDMLISTWND", "FNAME1", Cfg.TksDMListFNameXLS, wFPath)
        PutIni("TKSDMLISTWND", "FNAME2", Cfg.TksDMListFNameCSV, wFPath)

        ' PNAME1 and PNAME2 are likewise passed as they stand.
        PutIni("TKSDMLISTWND", "PNAME1", Cfg.TksDMListPName1, wFPath)
        PutIni("TKSDMLISTWND", "PNAME2", Cfg.TksDMListPName2, wFPath)

        'ポイント表記
        PutIni("TKS", "POINTVIEW1", Cfg.TksPointViewStr1.ToString(), wFPath)
        PutIni("TKS", "POINTVIEW2", Cfg.TksPointViewStr2.ToString(), wFPath)
        PutIni("TKS", "POINTVIEWTOP", Cfg.TksPointViewTop.ToString(), wFPath)
        PutIni("TKS", "POINTVIEWLEFT", Cfg.TksPointViewLeft.ToString(), wFPath)
        PutIni("TKS", "POINTVIEWHEIGHT", Cfg.TksPointViewHeight.ToString(), wFPath)
        PutIni("TKS", "POINTVIEWWIDTH", Cfg.TksPointViewWidth.ToString(), wFPath)
        ' This loop writes POINTVIEWCLM00 up to the two-digit-or-wider form of EXPLIMITDATE, one
        ' key per index.
        For i As Short = 0 To EXPLIMITDATE
            PutIni("TKS", "POINTVIEWCLM" & i.ToString("00"), Cfg.TksPointViewCLMSize(i).ToString(), wFPath)
        Next

        ' URIWND and URISEARCHWND follow the window/search pattern. The search window also stores
        ' WIDTH and HEIGHT.
        PutIni("URIWND", "TOP", Cfg.UriWndTop.ToString(), wFPath)
        PutIni("URIWND", "LEFT", Cfg.UriWndLeft.ToString(), wFPath)
        PutIni("URISEARCHWND", "TOP", Cfg.UriSearchTop.ToString(), wFPath)
        PutIni("URISEARCHWND", "LEFT", Cfg.UriSearchLeft.ToString(), wFPath)

        PutIni("URISEARCHWND", "WIDTH", Cfg.UriSearchWidth.ToString(), wFPath)
        PutIni("URISEARCHWND", "HEIGHT", Cfg.UriSearchHeight.ToString(), wFPath)

        ' The fixed bound writes 51 keys, CLM00 to CLM50, in URISEARCHWND.
        For i As Short = 0 To 50
            PutIni("URISEARCHWND", "CLM" & i.ToString("00"), Cfg.UriSearchCLMSize(i).ToString(), wFPath)
        Next
        ' IMGINIFOLDER is a folder path passed unchanged. The image keys that follow are
        ' converted.
        PutIni("URIWND", "IMGINIFOLDER", Cfg.UriImgIniFolder, wFPath)

        ' IMGPEN, IMGCOLOR, IMGWIDE and IMGERACE store the image tool settings. IMG_TOP through
        ' IMG_HEIGHT store the image window's geometry.
        PutIni("URIWND", "IMGPEN", Cfg.UriImgPen.ToString(), wFPath)
        PutIni("URIWND", "IMGCOLOR", Cfg.UriImgColor.ToString(), wFPath)
        PutIni("URIWND", "IMGWIDE", Cfg.UriImgWide.ToString(), wFPath)
        PutIni("URIWND", "IMGERACE", Cfg.UriImgErace.ToString(), wFPath)
        PutIni("URIWND", "IMG_TOP", Cfg.UriImgTop.ToString(), wFPath)
        PutIni("URIWND", "IMG_LEFT", Cfg.UriImgLeft.ToString(), wFPath)
        PutIni("URIWND", "IMG_WIDTH", Cfg.UriImgWidth.ToString(), wFPath)
        PutIni("URIWND", "IMG_HEIGHT", Cfg.UriImgHeight.ToString(), wFPath)
        ' REGI stores UriReg, and ZATSUAUTO stores the auto-input flag. ZATSUAUTOCODE stores its
        ' code as text passed unchanged.
        PutIni("URIWND", "REGI", Cfg.UriReg.ToString(), wFPath)
        PutIni("URIWND", "ZATSUAUTO", Cfg.UriZatsuAutoInput.ToString(), wFPath)
        PutIni("URIWND", "ZATSUAUTOCODE", Cfg.UriZatsuAutoInputCode, wFPath)
        PutIni("URIWND", "WORKTIMEMODE", Cfg.UriWorkTimeMode.ToString(), wFPath)
        PutIni("URIWND", "DEFIMGINIT", Cfg.UriDefImgInitialize.ToString(), wFPath)
        ' URIMONITOR gets its position and size first, then five column arrays.
        PutIni("URIMONITOR", "TOP", Cfg.UriMonitorTop.ToString(), wFPath)
        PutIni("URIMONITOR", "LEFT", Cfg.UriMonitorLeft.ToString(), wFPath)
        PutIni("URIMONITOR", "HEIGHT", Cfg.UriMonitorHeight.ToString(), wFPath)
        PutIni("URIMONITOR", "WIDTH", Cfg.UriMonitorWidth.ToString(), wFPath)
        ' Each pass writes five keys, one per array. With i = 3 the keys are CLM1_03 through
        ' CLM5_03. The underscore keeps the array number apart from the index, so CLM1_10 cannot
        ' be confused with array 11 at index 0. In total 5 × (EXPLIMITDATE + 1) keys are written.
        For i As Short = 0 To EXPLIMITDATE
            PutIni("URIMONITOR", "CLM1_" & i.ToString("00"), Cfg.UriMonitorCLMSize1(i).ToString(), wFPath)
            PutIni("URIMONITOR", "CLM2_" & i.ToString("00"), Cfg.UriMonitorCLMSize2(i).ToString(), wFPath)
            PutIni("URIMONITOR", "CLM3_" & i.ToString("00"), Cfg.UriMonitorCLMSize3(i).ToString(), wFPath)
            PutIni("URIMONITOR", "CLM4_" & i.ToString("00"), Cfg.UriMonitorCLMSize4(i).ToString(), wFPath)
            PutIni("URIMONITOR", "CLM5_" & i.ToString("00"), Cfg.UriMonitorCLMSize5(i).ToString(), wFPath)
        Next
        ' NOMODE and SORTMODE go to URIMONITOR after its column keys.
        PutIni("URIMONITOR", "NOMODE", Cfg.UriMonitorNoMode.ToString(), wFPath)

        PutIni("URIMONITOR", "SORTMODE", Cfg.UriMonitorSortMode.ToString(), wFPath)

        'メール
        PutIni("SENDMAILWND", "TOP", Cfg.SendMailWndTop.ToString(), wFPath)
        PutIni("SENDMAILWND", "LEFT", Cfg.SendMailWndLeft.ToString(), wFPath)

        PutIni("SENDMAILWND", "WIDTH", Cfg.SendMailWndWidth.ToString(), wFPath)
        PutIni("SENDMAILWND", "HEIGHT", Cfg.SendMailWndHeight.ToString(), wFPath)

        'メニュー
        PutIni("KIHONWND", "TOP", Cfg.KihonWndTop.ToString(), wFPath)
        PutIni("KIHONWND", "LEFT", Cfg.KihonWndLeft.ToString(), wFPath)
        PutIni("SYSTEMWND", "TOP", Cfg.SystemWndTop.ToString(), wFPath)
        PutIni("SYSTEMWND", "LEFT", Cfg.SystemWndLeft.ToString(), wFPath)
        PutIni("MAILWND", "TOP", Cfg.MailWndTop.ToString(), wFPath)
        PutIni("MAILWND", "LEFT", Cfg.MailWndLeft.ToString(), wFPath)
        PutIni("MAILWND", "HEIGHT", Cfg.MailWndHeight.ToString(), wFPath)
        ' RESERVEWND holds the calendar window's geometry, view mode, font size and its list
        ' window's geometry and columns, all in one section.
        PutIni("RESERVEWND", "TOP", Cfg.ReserveWndTop.ToString(), wFPath)
        PutIni("RESERVEWND", "LEFT", Cfg.ReserveWndLeft.ToString(), wFPath)

        PutIni("RESERVEWND", "WIDTH", Cfg.ReserveWndWidth.ToString(), wFPath)
        PutIni("RESERVEWND", "HEIGHT", Cfg.ReserveWndHeight.ToString(), wFPath)

        PutIni("RESERVEWND", "VIEWMODE", Cfg.ReserveWndViewMode.ToString(), wFPath)
        PutIni("RESERVEWND", "FONTSIZE", Cfg.ReserveFontSize.ToString(), wFPath)

        ' The list window's keys carry a LIST prefix so they can share RESERVEWND with the main
        ' window's TOP and LEFT.
        PutIni("RESERVEWND", "LISTTOP", Cfg.ReserveListWndTop.ToString(), wFPath)
        PutIni("RESERVEWND", "LISTLEFT", Cfg.ReserveListWndLeft.ToString(), wFPath)
        PutIni("RESERVEWND", "LISTWIDTH", Cfg.ReserveListWndWidth.ToString(), wFPath)
        PutIni("RESERVEWND", "LISTHEIGHT", Cfg.ReserveListWndHeight.ToString(), wFPath)

        ' The list column widths use LISTCLM00 up to the index EXPLIMITDATE.
        For i As Short = 0 To EXPLIMITDATE
            PutIni("RESERVEWND", "LISTCLM" & i.ToString("00"), Cfg.ReserveListWndCLMSize(i).ToString(), wFPath)
        Next

        'カレンダープリンタの設定
        PutIni("PRINTER_RESERVE", "NAME", Cfg.PrnReserve, wFPath)
        PutIni("PRINTER_RESERVE", "TOPM", Cfg.PrnReserveTopM.ToString(), wFPath)
        PutIni("PRINTER_RESERVE", "LEFTM", Cfg.PrnReserveLeftM.ToString(), wFPath)

        'POS
        PutIni("POSWND", "TOP", Cfg.PosWndTop.ToString(), wFPath)
        PutIni("POSWND", "LEFT", Cfg.PosWndLeft.ToString(), wFPath)
        PutIni("POSWND", "HEIGHT", Cfg.PosWndHeight.ToString(), wFPath)
        PutIni("POSWND", "WIDTH", Cfg.PosWndWidth.ToString(), wFPath)
        PutIni("POSWND", "STATE", Cfg.PoSWndState.ToString(), wFPath)
        PutIni("POSWND", "COLOR", Cfg.PosWndColorFilter.ToString(), wFPath)

        ' This assignment changes Cfg itself and writes no key, so any code reading PosWndLevel
        ' after this routine sees 0.
        Cfg.PosWndLevel = 0
        ' CHANGE stores PosChange.
        PutIni("POSWND", "CHANGE", Cfg.PosChange.ToString(), wFPath)

        'モニタ2
        PutIni("MON2NEXT", "TOP", Cfg.Monitor2NextTop.ToString(), wFPath)
        PutIni("MON2NEXT", "HEIGHT", Cfg.Monitor2NextHeight.ToString(), wFPath)
        PutIni("MON2NEXT", "LEFT", Cfg.Monitor2NextLeft.ToString(), wFPath)
        PutIni("MON2NEXT", "WIDTH", Cfg.Monitor2NextWidth.ToString(), wFPath)
        ' The CLM keys here match those of the other MON2 groups by name. They stay separate only
        ' because each loop names its own section.
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON2NEXT", "CLM" & i.ToString("00"), Cfg.Monitor2NextCLMSize(i).ToString(), wFPath)
        Next
        ' The LOST group follows the same four-key-plus-loop layout.
        PutIni("MON2LOST", "TOP", Cfg.Monitor2LostTop.ToString(), wFPath)
        PutIni("MON2LOST", "HEIGHT", Cfg.Monitor2LostHeight.ToString(), wFPath)
        PutIni("MON2LOST", "LEFT", Cfg.Monitor2LostLeft.ToString(), wFPath)
        PutIni("MON2LOST", "WIDTH", Cfg.Monitor2LostWidth.ToString(), wFPath)
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON2LOST", "CLM" & i.ToString("00"), Cfg.Monitor2LostCLMSize(i).ToString(), wFPath)
        Next
        ' The NEW group follows the same layout.
        PutIni("MON2NEW", "TOP", Cfg.Monitor2NewTop.ToString(), wFPath)
        PutIni("MON2NEW", "HEIGHT", Cfg.Monitor2NewHeight.ToString(), wFPath)
        PutIni("MON2NEW", "LEFT", Cfg.Monitor2NewLeft.ToString(), wFPath)
        PutIni("MON2NEW", "WIDTH", Cfg.Monitor2NewWidth.ToString(), wFPath)
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON2NEW", "CLM" & i.ToString("00"), Cfg.Monitor2NewCLMSize(i).ToString(), wFPath)
        Next
        ' The REPEAT group follows the same layout.
        PutIni("MON2REPEAT", "TOP", Cfg.Monitor2RepeatTop.ToString(), wFPath)
        PutIni("MON2REPEAT", "HEIGHT", Cfg.Monitor2RepeatHeight.ToString(), wFPath)
        PutIni("MON2REPEAT", "LEFT", Cfg.Monitor2RepeatLeft.ToString(), wFPath)
        PutIni("MON2REPEAT", "WIDTH", Cfg.Monitor2RepeatWidth.ToString(), wFPath)
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON2REPEAT", "CLM" & i.ToString("00"), Cfg.Monitor2RepeatCLMSize(i).ToString(), wFPath)
        Next
        ' REPEATSTAFF is its own section, distinct from REPEAT, even though the name extends it.
        PutIni("MON2REPEATSTAFF", "TOP", Cfg.Monitor2RepeatStaffTop.ToString(), wFPath)
        PutIni("MON2REPEATSTAFF", "HEIGHT", Cfg.Monitor2RepeatStaffHeight.ToString(), wFPath)
        PutIni("MON2REPEATSTAFF", "LEFT", Cfg.Monitor2RepeatStaffLeft.ToString(), wFPath)
        PutIni("MON2REPEATSTAFF", "WIDTH", Cfg.Monitor2RepeatStaffWidth.ToString(), wFPath)
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON2REPEATSTAFF", "CLM" & i.ToString("00"), Cfg.Monitor2RepeatStaffCLMSize(i).ToString(), wFPath)
        Next

        ' LOSTMONTH is likewise separate from LOST.
        PutIni("MON2LOSTMONTH", "TOP", Cfg.Monitor2LostMonthTop.ToString(), wFPath)
        PutIni("MON2LOSTMONTH", "HEIGHT", Cfg.Monitor2LostMonthHeight.ToString(), wFPath)
        PutIni("MON2LOSTMONTH", "LEFT", Cfg.Monitor2LostMonthLeft.ToString(), wFPath)
        PutIni("MON2LOSTMONTH", "WIDTH", Cfg.Monitor2LostMonthWidth.ToString(), wFPath)
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON2LOSTMONTH", "CLM" & i.ToString("00"), Cfg.Monitor2LostMonthCLMSize(i).ToString(), wFPath)
        Next

        'Mon3

        PutIni("MON3TKS", "TOP", Cfg.Monitor3TksTop.ToString(), wFPath)
        ' The MON3 groups (TKS, ITEM, ITEMCLASS, STAFF) use the same layout as the MON2 groups.
        PutIni("MON3TKS", "HEIGHT", Cfg.Monitor3TksHeight.ToString(), wFPath)
        PutIni("MON3TKS", "LEFT", Cfg.Monitor3TksLeft.ToString(), wFPath)
        PutIni("MON3TKS", "WIDTH", Cfg.Monitor3TksWidth.ToString(), wFPath)
        ' These keys run from CLM00 to the index EXPLIMITDATE under MON3TKS.
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON3TKS", "CLM" & i.ToString("00"), Cfg.Monitor3TksCLMSize(i).ToString(), wFPath)
        Next

        ' The ITEM group uses the same four geometry keys and column loop.
        PutIni("MON3ITEM", "TOP", Cfg.Monitor3ItemTop.ToString(), wFPath)
        PutIni("MON3ITEM", "HEIGHT", Cfg.Monitor3ItemHeight.ToString(), wFPath)
        PutIni("MON3ITEM", "LEFT", Cfg.Monitor3ItemLeft.ToString(), wFPath)
        PutIni("MON3ITEM", "WIDTH", Cfg.Monitor3ItemWidth.ToString(), wFPath)
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON3ITEM", "CLM" & i.ToString("00"), Cfg.Monitor3ItemCLMSize(i).ToString(), wFPath)
        Next

        ' MON3ITEMCLASS is a separate section from MON3ITEM.
        PutIni("MON3ITEMCLASS", "TOP", Cfg.Monitor3ItemClassTop.ToString(), wFPath)
        PutIni("MON3ITEMCLASS", "HEIGHT", Cfg.Monitor3ItemClassHeight.ToString(), wFPath)
        PutIni("MON3ITEMCLASS", "LEFT", Cfg.Monitor3ItemClassLeft.ToString(), wFPath)
        PutIni("MON3ITEMCLASS", "WIDTH", Cfg.Monitor3ItemClassWidth.ToString(), wFPath)
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON3ITEMCLASS", "CLM" & i.ToString("00"), Cfg.Monitor3ItemClassCLMSize(i).ToString(), wFPath)
        Next

        ' The STAFF group is the last MON3 group and uses the same layout.
        PutIni("MON3STAFF", "TOP", Cfg.Monitor3StaffTop.ToString(), wFPath)
        PutIni("MON3STAFF", "HEIGHT", Cfg.Monitor3StaffHeight.ToString(), wFPath)
        PutIni("MON3STAFF", "LEFT", Cfg.Monitor3StaffLeft.ToString(), wFPath)
        PutIni("MON3STAFF", "WIDTH", Cfg.Monitor3StaffWidth.ToString(), wFPath)
        For i As Short = 0 To EXPLIMITDATE
            PutIni("MON3STAFF", "CLM" & i.ToString("00"), Cfg.Monitor3StaffCLMSize(i).ToString(), wFPath)
        Next

        'CTI
        PutIni("CTIWND", "TOP", Cfg.CTIWndTop.ToString(), wFPath)
        PutIni("CTIWND", "LEFT", Cfg.CTIWndLeft.ToString(), wFPath)
        PutIni("CTIWND", "WIDTH", Cfg.CTIWndWidth.ToString(), wFPath)
        PutIni("CTIWND", "HEIGHT", Cfg.CTIWndHeight.ToString(), wFPath)
        ' V1 to V6 each map to the matching CTIWndV field by number.
        PutIni("CTIWND", "V1", Cfg.CTIWndV1.ToString(), wFPath)
        PutIni("CTIWND", "V2", Cfg.CTIWndV2.ToString(), wFPath)
        PutIni("CTIWND", "V3", Cfg.CTIWndV3.ToString(), wFPath)
        PutIni("CTIWND", "V4", Cfg.CTIWndV4.ToString(), wFPath)
        PutIni("CTIWND", "V5", Cfg.CTIWndV5.ToString(), wFPath)
        PutIni("CTIWND", "V6", Cfg.CTIWndV6.ToString(), wFPath)
        PutIni("CTIWND", "FONTSIZEMODE", Cfg.CTIWndFontSizeMode.ToString(), wFPath)

        ' The template window and its search window store only TOP and LEFT. No MODE key is
        ' written for this search window.
        PutIni("SENDMAILTEMPLATEWND", "TOP", Cfg.SendMailTemplateWndTop.ToString(), wFPath)
        PutIni("SENDMAILTEMPLATEWND", "LEFT", Cfg.SendMailTemplateWndLeft.ToString(), wFPath)
        PutIni("SENDMAILTEMPLATESEARCHWND", "TOP", Cfg.SendMailTemplateSearchTop.ToString(), wFPath)
        PutIni("SENDMAILTEMPLATESEARCHWND", "LEFT", Cfg.SendMailTemplateSearchLeft.ToString(), wFPath)

        ' Both file viewer paths are passed without ToString into the TKSFILEVIEWERBASEPATH
        ' section.
        PutIni("TKSFILEVIEWERBASEPATH", "BASEPATH", Cfg.TksFileViewerBasePath, wFPath)
        PutIni("TKSFILEVIEWERBASEPATH", "OPENFILEPATH", Cfg.TksFileViewerOpenFilePath, wFPath)

        ' Key numbers follow field numbers: INFO01 holds MITEBEXInformation1, INFO05 holds
        ' MITEBEXInformation5, and so on. This routine writes only 1, 2, 5 and 6.
        PutIni("MITEBEX", "INFO01", Cfg.MITEBEXInformation1.ToString(), wFPath)
        PutIni("MITEBEX", "INFO02", Cfg.MITEBEXInformation2.ToString(), wFPath)
        PutIni("MITEBEX", "INFO05", Cfg.MITEBEXInformation5.ToString(), wFPath)
        PutIni("MITEBEX", "INFO06", Cfg.MITEBEXInformation6.ToString(), wFPath)

        ' The SM5 section holds the two use-info fields as their converted text.
        PutIni("SM5", "FIRSTUSE", Cfg.sm5FirstuseInfo.ToString(), wFPath)
        PutIni("SM5", "ENDUSE", Cfg.sm5EnduseInfo.ToString(), wFPath)

        ' This is the last write. The routine then ends without reporting anything, so a caller
        ' cannot tell from here whether any key was skipped.
        PutIni("URI", "BIRTHDAYVIEW", Cfg.UriBirthDayView.ToString(), wFPath)

    End Sub

End Module
