' Exports the in-memory customer list TKSDMLISTDATA to a new .xls workbook on the desktop, driving
' Excel through late-bound COM. A name dialog supplies the file name, and ExcelOutPutCreateFile
' makes the file. Excel then opens it, writes a header row and one row per record, saves it and
' releases every COM object it took. The shared BunsekiStop flag is checked after each row while
' DoEvents lets the form handle input, so the export can end early. Option Strict Off is what
' permits the late-bound calls on the Object variables.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class Wnd_TksDMList_List
    Inherits System.Windows.Forms.Form

#Region "クエリアナライズ用"
#End Region

    Private Sub ExcelOutput()
        Dim FILE_NAME As String
        Dim WS1 As String
        Dim Cn As Object
        Dim mBook As Object
        Dim WBS As Object
        Dim WB As Object
        Dim WSS As Object
        Dim WSH As Object
        Dim WS As Object

        ' The previously used file name seeds the dialog, and the name the user confirms is read
        ' back from Cfg.WinStr(2).
        WS1 = Cfg.TksDMListFNameXLS
        With New Wnd_TksDMList_FName

            If .ShowDialog(Me, 0, WS1) = System.Windows.Forms.DialogResult.OK Then
                'デスクトップにエクセルのＷＯＲＫｂｏｏｋを作る
                FILE_NAME = GetWriteFileName(DesktopFolder(), Cfg.WinStr(2), "xls")
                ' The chosen name is stored back so the dialog offers it again on the next export.
                Cfg.TksDMListFNameXLS = Cfg.WinStr(2)
                Try
                    Label5.Text = "出力中・・・"
                    Dim iCou As Integer
                    Dim iRow As Integer
                    Dim iIdx As Integer
                    ' The stop flag is cleared before work starts so a stop left over from an
                    ' earlier run does not end this export at once.
                    BunsekiStop = 0
                    Button14.Visible = False
                    PB2.Visible = False
                    ' The panel is centred on the form; for a form 600 high and a panel 100 high,
                    ' Top becomes 300 - 50 = 250.
                    Panel2.Top = Me.Height / 2 - Panel2.Height / 2
                    Panel2.Left = Me.Width / 2 - Panel2.Width / 2
                    Panel2.Visible = True
                    ' Repainting and pumping messages here makes the panel visible before the slow
                    ' Excel start-up blocks the UI thread.
                    Refresh()
                    System.Windows.Forms.Application.DoEvents()

                    Try
                        ' The workbook file is created first because Workbooks.Open below only
                        ' opens an existing file.
                        ExcelOutPutCreateFile(FILE_NAME)
                        Cn = CreateObject("Excel.Application")
                        mBook = Cn.Application
                        WBS = Cn.Workbooks
                        WB = WBS.Open(FILE_NAME)
                        WSS = WB.worksheets
                        ' WSH is the first worksheet, and WS is its Cells collection, indexed as
                        ' (row, column).
                        WSH = WSS(1)
                        WS = WSH.cells
                        Try
                            PB2.Minimum = 0
                            ' With zero records Maximum becomes -1, which is below Minimum and
                            ' throws. The empty Catch swallows this, so the bar and Button14 stay
                            ' hidden and the export still writes the header.
                            PB2.Maximum = TKSDMLISTDATASize - 1
                            PB2.Value = 0
                            PB2.Visible = True
                            Button14.Visible = True
                        Catch ex As Exception

                        End Try
                        ' iRow is the fixed first column, 1, and the +n offsets give columns 1 to
                        ' 41. iIdx is the sheet row, starting at the header row 1.
                        iRow = 1
                        iIdx = 1
                        WS(iIdx, iRow) = "コード"
                        WS(iIdx, iRow + 1) = "カルテNo"
                        WS(iIdx, iRow + 2) = "名前"
                        WS(iIdx, iRow + 3) = "ヨミカナ"
                        WS(iIdx, iRow + 4) = "敬称"
                        WS(iIdx, iRow + 5) = "性別"
                        WS(iIdx, iRow + 6) = "郵便番号"
                        WS(iIdx, iRow + 7) = "住所１"
                        WS(iIdx, iRow + 8) = "住所２"
                        WS(iIdx, iRow + 9) = "電話"
                        WS(iIdx, iRow + 10) = "FAX"
                        WS(iIdx, iRow + 11) = "携帯電話"
                        WS(iIdx, iRow + 12) = "PCﾒｰﾙｱﾄﾞﾚｽ"
                        WS(iIdx, iRow + 13) = "PCﾒｰﾙ送信"
                        WS(iIdx, iRow + 14) = "携帯ﾒｰﾙｱﾄﾞﾚｽ"
                        WS(iIdx, iRow + 15) = "携帯ﾒｰﾙ送信"
                        WS(iIdx, iRow + 16) = "DM送付"
                        WS(iIdx, iRow + 17) = "生年月日"
                        WS(iIdx, iRow + 18) = "年齢"
                        WS(iIdx, iRow + 19) = "主担当ｽﾀｯﾌｺｰﾄﾞ"
                        WS(iIdx, iRow + 20) = "主担当ｽﾀｯﾌ名"
                        WS(iIdx, iRow + 21) = "分類1ｺｰﾄﾞ"
                        WS(iIdx, iRow + 22) = "分類名1"
                        WS(iIdx, iRow + 23) = "分類2ｺｰﾄﾞ"
                        WS(iIdx, iRow + 24) = "分類名2"
                        WS(iIdx, iRow + 25) = "分類3ｺｰﾄﾞ"
                        WS(iIdx, iRow + 26) = "分類名3"
                        WS(iIdx, iRow + 27) = "来店ランク"
                        WS(iIdx, iRow + 28) = "金額ランク"
                        WS(iIdx, iRow + 29) = "初来店日"
                        WS(iIdx, iRow + 30) = "最終来店日"
                        WS(iIdx, iRow + 31) = "次回来店予想日"
                        WS(iIdx, iRow + 32) = "平均単価"
                        WS(iIdx, iRow + 33) = "平均施術時間"
                        WS(iIdx, iRow + 34) = "来店ペース"
                        WS(iIdx, iRow + 35) = "保有ポイント"
                        WS(iIdx, iRow + 36) = "来店動機ｺｰﾄﾞ"
                        WS(iIdx, iRow + 37) = "来店動機"
                        WS(iIdx, iRow + 38) = "来店動機メモ"
                        WS(iIdx, iRow + 39) = "備考"
                        WS(iIdx, iRow + 40) = "家族備考"
                        ' Data rows start at row 2, directly under the header.
                        iIdx = iIdx + 1
                        For iCou = 0 To TKSDMLISTDATASize - 1
                            Try
                                ' The guard keeps Value within Maximum. With 5 records, Maximum is
                                ' 4, so the bar reaches 4 on the fourth record and the fifth
                                ' increment is skipped.
                                If PB2.Value < PB2.Maximum Then PB2.Value += 1
                            Catch ex As Exception
                            End Try
                            WS(iIdx, iRow) = TKSDMLISTDATA(iCou).Code
                            WS(iIdx, iRow + 1) = TKSDMLISTDATA(iCou).KarteNo
                            WS(iIdx, iRow + 2) = TKSDMLISTDATA(iCou).Name
                            WS(iIdx, iRow + 3) = TKSDMLISTDATA(iCou).Kana
                            WS(iIdx, iRow + 4) = TKSDMLISTDATA(iCou).Keisyo
                            WS(iIdx, iRow + 5) = TKSDMLISTDATA(iCou).Sex
                            WS(iIdx, iRow + 6) = TKSDMLISTDATA(iCou).ZipCode
                            WS(iIdx, iRow + 7) = TKSDMLISTDATA(iCou).Addr1
                            WS(iIdx, iRow + 8) = TKSDMLISTDATA(iCou).Addr2
                            WS(iIdx, iRow + 9) = TKSDMLISTDATA(iCou).Tel
                            WS(iIdx, iRow + 10) = TKSDMLISTDATA(iCou).Fax
                            WS(iIdx, iRow + 11) = TKSDMLISTDATA(iCou).HandyPhone
                            WS(iIdx, iRow + 12) = TKSDMLISTDATA(iCou).Mail1
                            ' Val turns the stored flag into a number. Only 1 and 2 get text, so
                            ' any other value, including empty text (Val gives 0), leaves the cell
                            ' blank.
                            Select Case Val(TKSDMLISTDATA(iCou).Mail1Resign)
                                Case 1
                                    WS(iIdx, iRow + 13) = "する"
                                Case 2
                                    WS(iIdx, iRow + 13) = "しない"
                            End Select
                            WS(iIdx, iRow + 14) = TKSDMLISTDATA(iCou).Mail2
                            Select Case Val(TKSDMLISTDATA(iCou).Mail2Resign)
                                Case 1
                                    WS(iIdx, iRow + 15) = "する"
                                Case 2
                                    WS(iIdx, iRow + 15) = "しない"
                            End Select
                            Select Case Val(TKSDMLISTDATA(iCou).DMResign)
                                Case 1
                                    WS(iIdx, iRow + 16) = "する"
                                Case 2
                                    WS(iIdx, iRow + 16) = "しない"
                            End Select
                            WS(iIdx, iRow + 17) = TKSDMLISTDATA(iCou).BDay
                            WS(iIdx, iRow + 18) = TKSDMLISTDATA(iCou).BDayOld
                            WS(iIdx, iRow + 19) = TKSDMLISTDATA(iCou).StaffCode
                            ' Each code column is followed by a column holding the name looked up
                            ' from that code.
                            WS(iIdx, iRow + 20) = Staff_GetName(TKSDMLISTDATA(iCou).StaffCode)
                            WS(iIdx, iRow + 21) = TKSDMLISTDATA(iCou).Class1Code
                            WS(iIdx, iRow + 22) = TksClass_GetName(TKSDMLISTDATA(iCou).Class1Code)
                            WS(iIdx, iRow + 23) = TKSDMLISTDATA(iCou).Class2Code
                            WS(iIdx, iRow + 24) = TksClass_GetName(TKSDMLISTDATA(iCou).Class2Code)
                            WS(iIdx, iRow + 25) = TKSDMLISTDATA(iCou).Class3Code
                            WS(iIdx, iRow + 26) = TksClass_GetName(TKSDMLISTDATA(iCou).Class3Code)
                            ' Both rank columns hold the display character from Tks_GetLankChar
                            ' rather than the raw rank value.
                            WS(iIdx, iRow + 27) = Tks_GetLankChar(TKSDMLISTDATA(iCou).Lank1)
                            WS(iIdx, iRow + 28) = Tks_GetLankChar(TKSDMLISTDATA(iCou).Lank2)
                            WS(iIdx, iRow + 29) = TKSDMLISTDATA(iCou).FirstDate
                            WS(iIdx, iRow + 30) = TKSDMLISTDATA(iCou).LastDate
                            WS(iIdx, iRow + 31) = TKSDMLISTDATA(iCou).NextDate
                            WS(iIdx, iRow + 32) = TKSDMLISTDATA(iCou).AveTanka
                            WS(iIdx, iRow + 33) = TKSDMLISTDATA(iCou).AveWorkTime
                            WS(iIdx, iRow + 34) = TKSDMLISTDATA(iCou).AveTime
                            WS(iIdx, iRow + 35) = TKSDMLISTDATA(iCou).Point
                            WS(iIdx, iRow + 36) = TKSDMLISTDATA(iCou).MotiveCode
                            WS(iIdx, iRow + 37) = TksMotive_GetName(TKSDMLISTDATA(iCou).MotiveCode)
                            WS(iIdx, iRow + 38) = TKSDMLISTDATA(iCou).MotiveMemo
                            WS(iIdx, iRow + 39) = TKSDMLISTDATA(iCou).Bikou
                            WS(iIdx, iRow + 40) = TKSDMLISTDATA(iCou).FamilyBikou

                            iIdx = iIdx + 1
                            ' DoEvents lets the form process clicks and repaint between rows,
                            ' which is the only way BunsekiStop can change during the loop.
                            System.Windows.Forms.Application.DoEvents()
                            ' The check comes after the row is written, so a stopped export still
                            ' saves every row completed so far.
                            If BunsekiStop <> 0 Then Exit For
                        Next iCou
                        ' Alerts are turned off only around Save so Excel does not stop on a
                        ' dialog, then restored for the user's Excel settings.
                        mBook.DisplayAlerts = False
                        WB.Save()
                        mBook.DisplayAlerts = True
                        ' COM references are released from the innermost object outward. The
                        ' workbook is closed before its reference is released, and Excel is told
                        ' to Quit before the application reference goes.
                        MRComObject(WS)
                        MRComObject(WSH)
                        MRComObject(WSS)
                        WB.Close(False)
                        MRComObject(WB)
                        MRComObject(WBS)
                        MRComObject(mBook)
                        Cn.Quit()
                        MRComObject(Cn)
                        Try
                            ' Collecting garbage finalizes any leftover runtime wrappers, so no
                            ' hidden reference keeps the Excel process running.
                            GC.Collect()
                        Catch ex As Exception
                        End Try
                        System.Windows.Forms.Application.DoEvents()
                    Catch ex As Exception
                        ' On failure the workbook is closed without saving and Excel is quit, each
                        ' in its own Try, so one failing call does not skip the rest of the
                        ' cleanup.
                        Try
                            If WB IsNot Nothing Then WB.Close(False)
                        Catch
                        End Try
                        Try
                            If Cn IsNot Nothing Then Cn.Quit()
                        Catch
                        End Try
                        MRComObject(WS)
                        MRComObject(WSH)
                        MRComObject(WSS)
                        MRComObject(WB)
                        MRComObject(WBS)
                        MRComObject(mBook)
                        MRComObject(Cn)
                        GC.Collect()
                        ' The progress panel is hidden before rethrowing, because the normal hide
                        ' below is skipped on this path.
                        Panel2.Visible = False
                        ' Rethrowing passes the error to the outer Catch, which shows its message
                        ' to the user.
                        Throw
                    End Try
                    Panel2.Visible = False
                    ' The file exists in both cases, so both messages report it as created; a
                    ' stopped run adds a note that it was cancelled.
                    If BunsekiStop = 0 Then
                        SX_Msgbox("デスクトップに[" & GetShortFileName(FILE_NAME) & "]を作成しました", 4, APPNAME)
                    Else
                        SX_Msgbox("デスクトップに[" & GetShortFileName(FILE_NAME) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
                    End If
                Catch ex As Exception
                    ' Errors from the rest of the export, including the ones rethrown after Excel
                    ' cleanup, end up as a message box here instead of escaping the method.
                    SX_Msgbox(ex.Message, 4, APPNAME)
                End Try
            End If
        End With
    End Sub
End Class
