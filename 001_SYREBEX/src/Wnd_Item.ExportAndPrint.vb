' Exports the item list into an Excel workbook or a CSV file on the desktop, and prints or
' previews the same list on landscape A4. Each path first calls OutputDataList and then walks D(0)
' through D(DSize - 1). The two file formats share one column layout, in which PointEnabled and
' PointP1 decide whether the point-mode and point columns appear. ListPrn applies the printer
' settings and resets the PrnLine, PrnMax and PrnPageCount counters before it starts a print or a
' preview.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.IO
Imports VB = Microsoft.VisualBasic

Partial Public Class Wnd_Item
    Inherits System.Windows.Forms.Form

    Private PrnLine As Integer
    Private PrnMax As Integer
    Private PrnPageCount As Integer

    ''' <summary>
    ''' When PointEnabled is 0 or PointP1 is 3, no point columns are written. When PointP1 is 1,
    ''' only the point-mode column is written. Any other value writes both the point-mode and the
    ''' point columns.
    ''' </summary>
    Private PointEnabled As Integer
    Private PointP1 As Integer

    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog

#Region "File - Excel"
    ''' <summary>
    ''' Creates the file with ExcelOutPutCreateFile, then opens it through late-bound COM
    ''' automation, which Option Strict Off permits. It writes a header in row 1 and one item per
    ''' row from row 2, then saves, closes and releases every automation object.
    ''' </summary>
    Private Sub ExcelOutput(ByVal FNameBase As String)
        Dim FileName As String
        Dim i As Integer
        Dim C As Integer
        Dim J As Integer
        Dim E As Integer

        Dim objApp As Object
        Dim objBook As Object
        Dim objBooks As Object
        Dim objCells As Object
        Dim objExcel As Object
        Dim objSheet As Object
        Dim objSheets As Object

        FileName = GetWriteFileName(DesktopFolder, FNameBase, "xls")

        Try
            ExcelOutPutCreateFile(FileName)

            ' If Excel cannot be created, this throws, and the outer Catch shows the message
            ' instead of creating a file.
            objExcel = CreateObject("Excel.Application")
            objApp = objExcel.Application

            objBooks = objExcel.Workbooks

            objBook = objBooks.Open(FileName)

            objSheets = objBook.worksheets
            objSheet = objSheets(1)
            objCells = objSheet.cells

            ' J is the first column and E is the current row. Excel cells are 1-based, so the
            ' header lands in cell (1,1).
            J = 1
            E = 1

            ' Any error while filling cells is caught here, so the workbook is still saved and
            ' Excel is still shut down with the rows written so far.
            Try
                OutputDataList()

                objCells(E, J + 0) = "技術(商品)コード"
                objCells(E, J + 1) = "技術分類"
                objCells(E, J + 2) = "技術小分類"
                objCells(E, J + 3) = "種別"

                objCells(E, J + 4) = "技術(商品)名"
                objCells(E, J + 5) = "フリガナ"
                objCells(E, J + 6) = "消費税区分"
                objCells(E, J + 7) = "売単価A"
                objCells(E, J + 8) = "売単価B"
                objCells(E, J + 9) = "売単価C"
                objCells(E, J + 10) = "売単価D"
                objCells(E, J + 11) = "売単価E"
                objCells(E, J + 12) = "単位"
                objCells(E, J + 13) = "割引区分"

                ' Example: with PointEnabled 1 and PointP1 2, columns 15 and 16 hold the point
                ' fields, C ends at 16, and the discount headers go to columns 17 to 20. With
                ' PointP1 1, C ends at 15. With points disabled, C stays 14 and the discounts
                ' occupy columns 15 to 18.
                C = 14
                If PointEnabled = 0 Or PointP1 = 3 Then
                Else
                    objCells(E, J + C) = "ポイントモード"
                    C = C + 1
                    If PointP1 <> 1 Then
                        objCells(E, J + C) = "付与ポイント"
                        C = C + 1
                    End If
                End If

                objCells(E, J + C) = "割引方法"
                objCells(E, J + C + 1) = "割引率"
                objCells(E, J + C + 2) = "値引Ｐ"
                objCells(E, J + C + 3) = "値引金額"

                E = E + 1

                For i = 0 To DSize - 1
                    With D(i)
                        objCells(E, J + 0) = .Code
                        objCells(E, J + 1) = ItemClass1_GetName(.ItemClass1Code)
                        objCells(E, J + 2) = ItemClass2_GetName(.ItemClass2Code)
                        objCells(E, J + 3) = .Flag
                        objCells(E, J + 4) = .Name
                        objCells(E, J + 5) = .Kana
                        objCells(E, J + 6) = .TaxMode
                        objCells(E, J + 7) = .Tanka1
                        objCells(E, J + 8) = .Tanka2
                        objCells(E, J + 9) = .Tanka3
                        objCells(E, J + 10) = .Tanka4
                        objCells(E, J + 11) = .Tanka5
                        objCells(E, J + 12) = .Unit
                        objCells(E, J + 13) = .WMode

                        ' C is reset for every row and advanced by the same rule as the header, so
                        ' each data cell stays under its heading.
                        C = 14

                        If PointEnabled = 0 Or PointP1 = 3 Then
                        Else
                            objCells(E, J + C) = .PointMode
                            C = C + 1
                            If PointP1 <> 1 Then
                                objCells(E, J + C) = .Point
                                C = C + 1
                            End If
                        End If

                        objCells(E, J + C) = .NebikiMode
                        objCells(E, J + C + 1) = .Nebiki1
                        objCells(E, J + C + 2) = .Nebiki2
                        objCells(E, J + C + 3) = .Nebiki3
                    End With
                    E = E + 1
                Next
            Catch ex As Exception
            End Try

            ' Alerts are turned off only around Save, so that saving does not stop on a
            ' confirmation dialog.
            objApp.DisplayAlerts = False
            objBook.Save()
            objApp.DisplayAlerts = True

            ' References are released from the cells up to the application. The book is closed
            ' before its own release, and Excel is quit before the last reference is dropped.
            MRComObject(objCells)
            MRComObject(objSheet)
            MRComObject(objSheets)
            objBook.Close(False)
            MRComObject(objBook)
            MRComObject(objBooks)
            MRComObject(objApp)
            objExcel.Quit()
            MRComObject(objExcel)

            Try
                ' A forced collection lets any remaining COM wrappers be finalized before the
                ' completion message appears.
                GC.Collect()
            Catch ex As Exception
            End Try
            System.Windows.Forms.Application.DoEvents()

            SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました", 4, MSGBOXAPPNAME)

        Catch ex As Exception
            SX_Msgbox(ex.Message, 4, MSGBOXAPPNAME)
        End Try
    End Sub

#End Region

#Region "File - CSV"
    ''' <summary>
    ''' Writes the same columns as ExcelOutput, but without a header row. Every field is wrapped in
    ''' double quotes and separated by a comma.
    ''' </summary>
    Private Sub CSVOutput(ByVal FNameBase As String)
        Dim I As Integer
        Dim L As String
        Dim FileName As String

        Dim F As StreamWriter

        FileName = GetWriteFileName(DesktopFolder, FNameBase, "csv")

        Try
            OutputDataList()

            ' The second argument True opens the file in append mode, so rows are added to the end
            ' of an existing file. Encoding.Default uses the system's ANSI code page.
            F = New StreamWriter(FileName, True, Encoding.Default)

            For I = 0 To DSize - 1
                With D(I)
                    L = ""
                    L = L & """" & .Code & ""","
                    L = L & """" & ItemClass1_GetName(.ItemClass1Code) & ""","
                    L = L & """" & ItemClass2_GetName(.ItemClass2Code) & ""","
                    L = L & """" & .Flag & ""","
                    L = L & """" & .Name & ""","
                    L = L & """" & .Kana & ""","
                    L = L & """" & .TaxMode & ""","
                    L = L & """" & .Tanka1 & ""","
                    L = L & """" & .Tanka2 & ""","
                    L = L & """" & .Tanka3 & ""","
                    L = L & """" & .Tanka4 & ""","
                    L = L & """" & .Tanka5 & ""","
                    L = L & """" & .Unit & ""","
                    L = L & """" & .WMode & ""","

                    ' This uses the same point-column rule as the Excel export, so both formats
                    ' line up column for column.
                    If PointEnabled = 0 Or PointP1 = 3 Then
                    Else
                        L = L & """" & .PointMode & ""","
                        If PointP1 <> 1 Then
                            L = L & """" & .Point & ""","
                        End If
                    End If

                    L = L & """" & .NebikiMode & ""","
                    L = L & """" & .Nebiki1 & ""","
                    L = L & """" & .Nebiki2 & ""","
                    ' The last field has no trailing comma, so each line ends cleanly at the
                    ' closing quote.
                    L = L & """" & .Nebiki3 & """"

                End With

                F.WriteLine(L)
            Next
            F.Close()

            SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました", 4, MSGBOXAPPNAME)

        Catch ex As Exception
            SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, 8, MSGBOXAPPNAME)
        End Try
    End Sub
#End Region

#Region "印刷"
    'ListPrn ... PreViewMode - 0はプレビュー無し(すぐ印刷),1はプレビュー有り
    Private Sub ListPrn(ByVal PreViewMode As Integer)
        ' The target printer name comes from PrnGetEnabledPrinter, based on the configured public
        ' printer.
        PrintDocument1.PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)

        Dim PS As System.Drawing.Printing.PaperSize
        Dim PC As System.Drawing.Printing.PaperKind = Printing.PaperKind.A4

        ' Every paper size reported as A4 is assigned. If the printer lists none, its default
        ' paper size stays in place.
        For Each PS In PrintDocument1.PrinterSettings.PaperSizes
            If (PS.Kind = PC) Then
                PrintDocument1.DefaultPageSettings.PaperSize = PS
            End If
        Next PS

        PrintDocument1.DefaultPageSettings.Landscape = True
        ' PrintDocument margins are measured in hundredths of an inch, so the configured values
        ' are read in that unit.
        PrintDocument1.DefaultPageSettings.Margins.Top = CInt(Cfg.PrnPublicTopM)
        PrintDocument1.DefaultPageSettings.Margins.Left = CInt(Cfg.PrnPublicLeftM)
        PrintDocument1.PrinterSettings.Copies = 1

        OutputDataList()

        'PrnLine - 現在の印刷済み行カウント(頁変え時に使用)
        'PrnMax - 印刷する最大行数
        'PrnPageCount - 総頁

        PrnLine = 0
        ' PrnMax is the number of item rows, so an empty list gives 0 lines to print.
        PrnMax = DSize
        PrnPageCount = 0

        Select Case PreViewMode
            Case 0
                ' With mode 0, printing starts at once with no preview. Any value other than 0 or
                ' 1 only applies the settings above.
                PrintDocument1.Print()

            Case 1
                'プレビュー表示
                With PrintPreviewDialog1
                    .StartPosition = FormStartPosition.Manual
                    .Location = New System.Drawing.Point(CInt(Cfg.PrnPreviewWndLeft), CInt(Cfg.PrnPreviewWndTop))
                    .Size = New System.Drawing.Size(CInt(Cfg.PrnPreviewWndWidth), CInt(Cfg.PrnPreviewWndHeight))
                    ' A zoom of 1.0 shows the page at 100 percent.
                    .PrintPreviewControl.Zoom = 1.0
                    .ShowIcon = False
                End With

                ' ShowDialog blocks until the preview closes. Its final position and size are then
                ' written back to Cfg, so the next preview reopens in the same place.
                PrintPreviewDialog1.ShowDialog()

                With PrintPreviewDialog1
                    Cfg.PrnPreviewWndTop = .Location.Y
                    Cfg.PrnPreviewWndLeft = .Location.X
                    Cfg.PrnPreviewWndHeight = .Size.Height
                    Cfg.PrnPreviewWndWidth = .Size.Width
                End With

        End Select

    End Sub
#End Region
End Class
