' Exports the rows of ListView1 to a new file on the desktop, either as an Excel workbook filled
' cell by cell through late-bound COM automation or as a quoted CSV text file, and prints or
' previews the list through PrintDocument1 on A4 portrait paper. Both exports follow the same
' steps: they pick a file name from Mode, centre and show the Panel2 status overlay, and set up
' PB2. Then they walk every item, advancing the bar, pumping messages and stopping early once
' BunsekiStop becomes nonzero. Neither export writes column 0 of the list. ListPrn resets the Prn*
' fields before each run and hides the overlay once printing or preview returns.
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices.Marshal

Partial Public Class Wnd_UriMonitor_List
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' Button14 is hidden while the status panel is being laid out, and it is shown only once the
    ''' progress bar is ready, in both exports.
    ''' </summary>
    Friend WithEvents Button14 As System.Windows.Forms.Button
    ''' <summary>
    ''' PB2 is advanced by one step per exported row.
    ''' </summary>
    Friend WithEvents PB2 As System.Windows.Forms.ProgressBar

    '印刷制御用
    Private PrnLine As Integer
    ''' <summary>
    ''' ListPrn sets these before every run: the row cursor and row count, a page counter, and the
    ''' current and last column index.
    ''' </summary>
    Private PrnMax As Integer
    Private PrnPageCount As Integer
    Private PrnYokoLine As Integer
    Private PrnYokoLineMax As Integer

    ''' <summary>
    ''' Builds the sheet in bands. Row 1 holds the Label2 caption with a timestamp, row 2 holds the
    ''' column headers, and each later row holds one list item. With 4 list columns, the headers
    ''' land in columns 2 to 4 and the first item lands in row 3.
    ''' </summary>
    Private Sub ExcelOutput()
        Dim FileName As String
        Dim wbk As Object = Nothing
        Dim aXls As Object = Nothing

        FileName = ""
        ' Modes 1 and 2 name the file after the window caption, and modes 3 to 7 use fixed report
        ' names. Any other Mode leaves FileName as it was just set.
        Select Case Mode
            Case 1
                FileName = GetWriteFileName(DesktopFolder(), Me.Text, "xls")
            Case 2
                FileName = GetWriteFileName(DesktopFolder(), Me.Text, "xls")
            Case 3 '日計表
                FileName = GetWriteFileName(DesktopFolder(), "日計表", "xls")
            Case 4 '月報
                FileName = GetWriteFileName(DesktopFolder(), "月計表", "xls")
            Case 5
                FileName = GetWriteFileName(DesktopFolder(), "売上区分別", "xls")
            Case 6
                FileName = GetWriteFileName(DesktopFolder(), "売上分類別", "xls")
            Case 7
                FileName = GetWriteFileName(DesktopFolder(), "曜日別", "xls")
        End Select

        Try
            Label5.Text = "出力中・・・"
            ' Cleared before the loop, which checks it after each row so it can stop early.
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False

            ' Centres the status panel on the form. Refresh and DoEvents let the panel paint
            ' before the long export ties up the UI thread.
            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
            Panel2.Visible = True
            Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' The file is created on disk first because Workbooks.Open below loads it from
            ' FileName.
            Call ExcelOutPutCreateFile(FileName)

            ' Late binding through Object drives Excel without a compile-time interop reference.
            ' CreateObject needs Excel to be installed.
            aXls = CreateObject("Excel.Application")
            Dim exCell As Object
            Dim exApp As Object

            exApp = aXls.Application
            Dim fls As Object
            fls = aXls.Workbooks
            wbk = fls.Open(FileName)
            Dim sht As Object
            sht = wbk.worksheets
            Dim HInf As Object
            HInf = sht(1)
            exCell = HInf.cells
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Try
                ' Progress setup has its own Try, so a failed assignment here does not abort the
                ' export.
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try
            i = 1
            j = 1

            Try
                ' k is still 0 at this point, so the caption goes to column i + 0, which is column
                ' 1.
                exCell(j, i + k) = Label2.Text & "(" & Now().ToString("yyyy/MM/dd HH:mm:ss") & "作成)"

                j += 1
                For k = 1 To ListView1.Columns.Count - 1
                    exCell(j, i + k) = ListView1.Columns(k).Text
                Next
                j += 1

                ' The bar advances before each row and stops at Maximum. With 10 items, Maximum is
                ' 9, the bar climbs to 9 on the ninth row, and it stays there for the tenth.
                For k = 0 To ListView1.Items.Count - 1
                    Try
                        If PB2.Value < PB2.Maximum Then
                            PB2.Value += 1
                        End If
                    Catch ex As Exception
                    End Try

                    With ListView1.Items(k)
                        ' A failure inside a row is swallowed. Cells already written for that row
                        ' remain, and the loop moves on to the next item.
                        Try
                            For l As Integer = 1 To ListView1.Columns.Count - 1
                                exCell(j, i + l) = .SubItems(l).Text
                            Next
                        Catch ex As Exception

                        End Try
                    End With
                    j += 1

                    ' DoEvents keeps the window responsive between rows and lets BunsekiStop
                    ' change. The workbook is still saved when the loop is stopped.
                    Application.DoEvents()
                    If BunsekiStop <> 0 Then Exit For
                Next k
            Catch ex As Exception
                Throw
            End Try

            ' Alerts are switched off only around Save, so Excel raises no prompt that would block
            ' the automated session.
            exApp.DisplayAlerts = False
            wbk.Save()
            exApp.DisplayAlerts = True

            ' Each object obtained from Excel is passed to MRComObject, innermost first, before
            ' the workbook is closed and Excel quits. GC.Collect then runs so that any remaining
            ' wrappers are collected.
            Call MRComObject(exCell)
            Call MRComObject(HInf)
            Call MRComObject(sht)
            wbk.Close(False)
            Call MRComObject(wbk)
            wbk = Nothing
            Call MRComObject(fls)
            Call MRComObject(exApp)

            aXls.Quit()
            Call MRComObject(aXls)
            aXls = Nothing
            Try
                System.GC.Collect()
            Catch ex As Exception

            End Try
            Application.DoEvents()

            Panel2.Visible = False

            ' The same success message appears either way; a stop only adds a second line.
            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            ' On any failure the workbook is closed without saving and Excel is quit. Each call
            ' has its own Try, so one failing call does not skip the rest of the cleanup.
            If wbk IsNot Nothing Then
                Try
                    wbk.Close(False)
                Catch
                End Try
                Call MRComObject(wbk)
            End If
            If aXls IsNot Nothing Then
                Try
                    aXls.Quit()
                Catch
                End Try
                Call MRComObject(aXls)
            End If
            Call SX_Msgbox(ex.Message, 4, APPNAME)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one header line and one line per item, with every field wrapped in double quotes and
    ''' separated by commas. Column 0 is skipped here too.
    ''' </summary>
    Private Sub CSVOutput()
        Dim StrStream As StreamWriter = Nothing
        Dim FileName As String
        FileName = ""
        Select Case Mode
            Case 1
                FileName = GetWriteFileName(DesktopFolder(), Me.Text, "csv")
            Case 2
                FileName = GetWriteFileName(DesktopFolder(), Me.Text, "csv")
            Case 3 '日計表
                FileName = GetWriteFileName(DesktopFolder(), "日計表", "csv")
            Case 4 '月報
                FileName = GetWriteFileName(DesktopFolder(), "月計表", "csv")
            Case 5
                FileName = GetWriteFileName(DesktopFolder(), "売上区分別", "csv")
            Case 6
                FileName = GetWriteFileName(DesktopFolder(), "売上分類別", "csv")
            Case 7
                FileName = GetWriteFileName(DesktopFolder(), "曜日別", "csv")
        End Select

        Try
            Label5.Text = "出力中・・・"
            BunsekiStop = 0
            Button14.Visible = False
            PB2.Visible = False

            Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
            Panel2.Visible = True
            Refresh()
            System.Windows.Forms.Application.DoEvents()
            ' The writer opens in append mode with the system default encoding, so if a file of
            ' that name already exists, the new lines are added at its end.
            StrStream = New StreamWriter(FileName, True, Encoding.Default)
            Try
                PB2.Minimum = 0
                PB2.Maximum = ListView1.Items.Count - 1
                PB2.Value = 0
                PB2.Visible = True
                Button14.Visible = True
            Catch ex As Exception

            End Try

            Dim Buff As String
            Dim i As Integer
            Dim j As Integer

            Buff = ""
            ' The Buff.Length test puts a comma before every field except the first one on the
            ' line.
            For i = 1 To ListView1.Columns.Count - 1
                If Buff.Length > 0 Then
                    Buff = Buff & ","
                End If
                Buff = Buff & """" & ListView1.Columns(i).Text & """"
            Next i
            StrStream.WriteLine(Buff)
            For j = 0 To ListView1.Items.Count - 1
                Try
                    If PB2.Value < PB2.Maximum Then
                        PB2.Value += 1
                    End If
                Catch ex As Exception
                End Try
                ' If a row throws, its whole line is dropped, because WriteLine runs only after
                ' every field has been built.
                Try
                    With ListView1.Items(j)
                        Buff = ""
                        For i = 1 To ListView1.Columns.Count - 1
                            If Buff.Length > 0 Then
                                Buff = Buff & ","
                            End If
                            ' Line breaks are flattened first, then embedded quotes are doubled. A
                            ' cell holding say "hi" is written as "say ""hi""".
                            Buff = Buff & """" & CSVOutPutCC(.SubItems(i).Text).Replace("""", """""") & """"
                        Next i
                        StrStream.WriteLine(Buff)
                    End With
                Catch ex As Exception

                End Try
                Application.DoEvents()
                ' The stream is still closed and the message shown when the loop stops early, so
                ' the rows written so far are kept.
                If BunsekiStop <> 0 Then Exit For
            Next j
            StrStream.Close()

            Panel2.Visible = False
            If BunsekiStop = 0 Then
                SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました", 4, APPNAME)
            Else
                SX_Msgbox("デスクトップに[" & GetShortFileName(FileName) & "]を作成しました" & vbCr & "(中止しました)", 4, APPNAME)
            End If
        Catch ex As Exception
            ' The writer is closed on the error path so the partly written file is released before
            ' the message appears.
            If StrStream IsNot Nothing Then
                Try
                    StrStream.Close()
                Catch
                End Try
            End If
            Call SX_Msgbox("CSV作成エラー" & vbCr & ex.Message, 8, APPNAME)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Turns a cell into one line: each CR becomes an ideographic comma and each LF is dropped. So
    ''' "a" CR LF "b" becomes "a、b", and a lone LF simply joins the text.
    ''' </summary>
    Private Function CSVOutPutCC(ByVal Str As String) As String
        Dim Buff As String
        Dim Asc As String
        Dim i As Integer

        CSVOutPutCC = ""
        Buff = ""
        For i = 0 To Str.Length - 1
            Asc = Str.Substring(i, 1)
            Select Case Asc
                Case vbCr
                    Buff = Buff & "、"
                Case vbLf
                Case Else
                    Buff = Buff & Asc
            End Select
        Next
        CSVOutPutCC = Buff
    End Function
    ''' <summary>
    ''' PreViewMode 0 prints straight to the printer and 1 opens the preview dialog. Any other value
    ''' only shows and hides the status panel.
    ''' </summary>
    Private Sub ListPrn(ByVal PreViewMode As Integer)
        Dim p As System.Drawing.Printing.PaperSize
        Dim Pk As System.Drawing.Printing.PaperKind

        Label5.Text = "印刷中・・・"
        Button14.Visible = False
        PB2.Visible = False

        Panel2.Top = CInt(Me.Height / 2 - Panel2.Height / 2)
        Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)
        Panel2.Visible = True
        Refresh()
        System.Windows.Forms.Application.DoEvents()

        With PrintDocument1
            .PrinterSettings.PrinterName = PrnGetEnabledPrinter(Cfg.PrnPublic)
            Pk = Printing.PaperKind.A4
            ' Uses the printer's A4 entry when the driver lists one; otherwise the default paper
            ' size stays.
            For Each p In .PrinterSettings.PaperSizes
                If p.Kind = Pk Then
                    .DefaultPageSettings.PaperSize = p
                End If
            Next p

            .DefaultPageSettings.Landscape = False '横   True , '縦  False 
            .DefaultPageSettings.Margins.Top = CInt(Cfg.PrnPublicTopM)
            .DefaultPageSettings.Margins.Left = CInt(Cfg.PrnPublicLeftM)
            .PrinterSettings.Copies = 1
            ' The cursors are reset on every call, so each print or preview starts at the first
            ' item and at column index 2. PrnMax and PrnYokoLineMax give the row and column
            ' limits.
            PrnLine = 0
            PrnMax = ListView1.Items.Count
            PrnPageCount = 0
            PrnYokoLine = 2
            PrnYokoLineMax = ListView1.Columns.Count
            Select Case PreViewMode
                Case 0
                    .Print()
                Case 1
                    With PrintPreviewDialog1
                        .StartPosition = FormStartPosition.Manual
                        .Location = New Point(CInt(Cfg.PrnPreviewWndLeft), CInt(Cfg.PrnPreviewWndTop))
                        .Size = New System.Drawing.Size(CInt(Cfg.PrnPreviewWndWidth), CInt(Cfg.PrnPreviewWndHeight))

                        .PrintPreviewControl.Zoom = 1.0
                        .ShowIcon = False
                    End With
                    ' After the preview closes, its last position and size are written back to
                    ' Cfg, so the next preview reopens in the same place.
                    PrintPreviewDialog1.ShowDialog()
                    With PrintPreviewDialog1
                        Cfg.PrnPreviewWndTop = .Location.Y
                        Cfg.PrnPreviewWndLeft = .Location.X
                        Cfg.PrnPreviewWndHeight = .Size.Height
                        Cfg.PrnPreviewWndWidth = .Size.Width
                    End With
            End Select
        End With

        Panel2.Visible = False
        ' Only a direct print gets a completion message; closing the preview shows none.
        If PreViewMode = 0 Then
            Call SX_Msgbox("印刷しました", 4, APPNAME)
        End If

    End Sub


End Class
