' Holds a Windows Forms search screen's state as fields: the input and selection state,
' modifier-key flags, text-edit markers, a large record array with its two size counters, an OLE
' DB data reader, a barcode scan buffer and phonetic-reading button labels. Only construction and
' disposal have code here.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Wnd_TksSearch
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Private DATALINEMAX As Integer = 15
    Private TABLENAME As String = "[Tks]"

    '-------------- DB関連の定義 ----------------

    ''DBでのデータと編集データを保持するための
    Dim DBEnabled As Integer
    '-------------------------------------------
    '入力状態と選択状態を保持
    Dim St As Integer 'StateState
    Dim SSt As Integer 'SubState
    Dim Pt As Integer '選択行
    Dim EditFlag As Integer
    Dim CEditFlag As Integer
    '左Ctrl,Shift,Alt キー入力状態
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    'テキスト入力初期化状態
    Dim TxtInitialize As Integer
    'テキスト入力時選択先頭位置(0〜)
    Dim TxtStart As Integer
    'テキスト入力時選択文字数(1〜)
    Dim TxtEnd As Integer
    'テキスト入力初期化時に表示していた文字列を保持
    Dim TxtBeforeStr As String
    Dim wkBackColor As Color
    Dim DataViewMode As Integer '表示モードを保持
    Dim NewAddMode As Integer '新規追加確認モードを保持

    '----データ保持用配列----
    Private TksData(300000) As TksSearchType
    Private TksReadDataSize As Long 'Readリクエストで読み込み申請したデータ
    Private TksDataSize As Long 'データベースから読み出して確定したデータのサイズ
    Private DbReader As OleDbDataReader
    Private BarScanBuffer As String = "" 'バーコードスキャン入力バッファ
    ''' <summary>
    ''' A VB array bound is the upper index, so this holds 11 labels, indexes 0 through 10.
    ''' </summary>
    Private FuriKanaButton(10) As String 'フリガナボタン情報を保持
    Private FurikanaButtonNum As Integer = 0
    Private _p3 As String
    Private _p4 As String

    ''' <summary>
    ''' Field initializers such as DATALINEMAX = 15 run before this body, so they are already set
    ''' when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form release its resources even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is not touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
