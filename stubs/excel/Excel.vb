' ********************************************************************************
'   スタブ：Excel（COM の Excel.Application）の代わり
'   Windows 以外のビルドだけに含まれる。CreateObject("Excel.Application") はこの
'   ProgId のクラスを返し、プログラムが遅延バインディングで呼ぶメンバーだけを持つ。
'   ブックの読み書きは ClosedXML が行う。保存するファイルは拡張子（.xls でも）に
'   かかわらず xlsx 形式になる。
' ********************************************************************************
Option Strict Off
Option Explicit On

Imports System.IO
Imports ClosedXML.Excel

Namespace Global.ExcelStub

    ''' <summary>
    ''' Excel.Application：Workbooks、Application、Visible、DisplayAlerts、Quit
    ''' </summary>
    <ProgId("Excel.Application")>
    Public Class Application

        Public Property Visible As Boolean = False
        ''' <summary>
        ''' Visible and DisplayAlerts are only stored: nothing is shown, and Save overwrites an
        ''' existing file without asking, whatever DisplayAlerts holds.
        ''' </summary>
        Public Property DisplayAlerts As Boolean = True

        Private ReadOnly BooksObj As New Workbooks()

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return BooksObj
            End Get
        End Property

        '開いているブックを保存せずに閉じる
        Public Sub Quit()
            BooksObj.CloseAll()
        End Sub

    End Class

    ''' <summary>
    ''' Workbooks：Add（空のブック、Sheet1 が１枚）、Open（既存のファイル）
    ''' </summary>
    Public Class Workbooks

        Private ReadOnly Books As New List(Of Workbook)

        Public Function Add() As Workbook
            Dim B As New XLWorkbook()
            B.Worksheets.Add("Sheet1")
            Return Keep(New Workbook(Me, B, ""))
        End Function

        Public Function Open(ByVal Filename As String) As Workbook
            'ClosedXML は保存のときにも読んだストリームを使うので、メモリーに読んで持っておく
            Return Keep(New Workbook(Me, New XLWorkbook(New MemoryStream(File.ReadAllBytes(Filename))), Filename))
        End Function

        Private Function Keep(ByVal B As Workbook) As Workbook
            Books.Add(B)
            Return B
        End Function

        Friend Sub Remove(ByVal B As Workbook)
            Books.Remove(B)
        End Sub

        Friend Sub CloseAll()
            For Each B As Workbook In Books.ToArray()
                B.Close(False)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Workbook：Worksheets、Save、SaveAs、Close
    ''' </summary>
    Public Class Workbook

        Private ReadOnly Owner As Workbooks
        Private ReadOnly Book As XLWorkbook
        Private Path As String
        Private ReadOnly SheetsObj As Worksheets

        Friend Sub New(ByVal O As Workbooks, ByVal B As XLWorkbook, ByVal P As String)
            Owner = O
            Book = B
            Path = P
            SheetsObj = New Worksheets(B)
        End Sub

        Public ReadOnly Property Worksheets As Worksheets
            Get
                Return SheetsObj
            End Get
        End Property

        Public Sub Save()
            Using FS As New FileStream(Path, FileMode.Create, FileAccess.ReadWrite)
                Book.SaveAs(FS)
            End Using
        End Sub

        'FileFormat などの指定は受け取るだけ（いつも xlsx 形式で書く）
        Public Sub SaveAs(ByVal Filename As String, Optional ByVal FileFormat As Object = Nothing,
                          Optional ByVal Password As Object = Nothing, Optional ByVal WriteResPassword As Object = Nothing,
                          Optional ByVal ReadOnlyRecommended As Object = Nothing, Optional ByVal CreateBackup As Object = Nothing)
            Path = Filename
            Save()
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Boolean = False)
            If SaveChanges Then Save()
            Owner.Remove(Me)
            Book.Dispose()
        End Sub

    End Class

    ''' <summary>
    ''' Worksheets：既定の Item（１から数える番号）
    ''' </summary>
    Public Class Worksheets

        Private ReadOnly Book As XLWorkbook

        Friend Sub New(ByVal B As XLWorkbook)
            Book = B
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Worksheet
            Get
                ' Only a number is accepted, whereas Excel also takes a sheet name.
                Return New Worksheet(Book.Worksheet(Index))
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Worksheet：Cells
    ''' </summary>
    Public Class Worksheet

        Private ReadOnly Sheet As IXLWorksheet

        Friend Sub New(ByVal S As IXLWorksheet)
            Sheet = S
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Cells：既定の Item(行, 列) に値を入れる（Cells(r, c) = v）
    ''' </summary>
    Public Class Range

        Private ReadOnly Sheet As IXLWorksheet

        Friend Sub New(ByVal S As IXLWorksheet)
            Sheet = S
        End Sub

        ''' <summary>
        ''' Write-only in this stub, so reading Cells(r, c) fails, unlike Excel, where it returns a
        ''' Range.
        ''' </summary>
        Default Public WriteOnly Property Item(ByVal Row As Integer, ByVal Column As Integer) As Object
            Set(ByVal value As Object)
                Sheet.Cell(Row, Column).Value = value
            End Set
        End Property

    End Class

End Namespace
