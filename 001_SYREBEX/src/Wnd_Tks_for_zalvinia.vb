' Holds the window's name, table name and message-box caption with fixed-size buffers, and on
' disposal releases the designer components before the base form.
Partial Public Class Wnd_Tks_for_zalvinia
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private WNDNAME As String = "顧客マスタ"
    Private TABLENAME As String = "[Tks]"
    ''' <summary>
    ''' Field initializers run in declaration order, so WNDNAME already holds its value when this
    ''' caption is built.
    ''' </summary>
    Private MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    Dim TxtBkColor(100) As System.Drawing.Color
    ''' <summary>
    ''' The bound is an upper index, so this holds 100001 elements, 0 through 100000.
    ''' </summary>
    Dim D(100000) As OUTPUT
    Dim imgPath1 As String = ""
    Dim imgPath2 As String = ""
    Dim imgPath3 As String = ""
    Dim imgPath4 As String = ""

    Dim LV1Data(100000) As LV1TKSDATATYPE
    Dim BarScanBuffer As String = ""
    Dim BarTxtBeforeStr As String = ""

    Dim EditWndOpen As Integer = 0
    Private SetTel1 As String = ""
    Private SetTel2 As String = ""
    Private SetTel3 As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even if releasing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
