' Partial form class whose designer part releases the component container on disposal and whose
' field block sets up the state used by the register-style entry window: bracketed table-name
' strings, a message box title, key-modifier and edit flags, and layout data for resizing controls
' against a base window rectangle. It also holds a fixed buffer of detail records with a separate
' count, and point and tax settings. The constructor only builds the designer controls, so this
' state is filled by code that runs later.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_POS_Regi
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone and only the base class cleans up.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'Windowの定数
    Private WNDNAME As String = "売上入力(レジバージョン)"                             'ウィンドウタイトル
    ''' <summary>
    ''' The square brackets are part of each stored name, so the strings can be placed directly into
    ''' SQL text as delimited identifiers without adding quoting.
    ''' </summary>
    Private TABLENAME_MAIN As String = "[Uri_Main]"       'テーブル名
    Private TABLENAME_SUB As String = "[Uri_Sub]"       'テーブル名
    Private TABLENAME_MEMO As String = "[Uri_Memo]"       'テーブル名
    ''' <summary>
    ''' The concatenation is evaluated once per instance while the form is constructed, before
    ''' InitializeComponent runs in New.
    ''' </summary>
    Private MSGBOXAPPNAME As String = APPNAME & "(POS)"   'MsgBoxタイトル名(共通)
    Private DATALINEMAX As Integer = 4        'データ表示画面の行数
    '----------------------------------------------------------------------------------------------------------------------------------------------

    '表示色用定数
    Private TxtBkColor(300) As Color                    'テキストBOXのバックカラー
    Private IndexCode As String                         '現在のデータのインデックス
    Private SetNew As Integer                           '新規データセット時
    '---　（打込み用） -------------------------------------------------
    Private St As Integer = 1                              'コントロールのフォーカス移動用(0のときはフォーカス制御非動作
    Private Pt As Integer                                'ひょうたにの色を戻すため使用する
    ''' <summary>
    ''' These flags are Integers, so assigning True stores -1, not 1; tests must compare with True
    ''' or -1, or check for nonzero.
    ''' </summary>
    Private EditFlag As Integer                         '編集中にTrue
    Private gEditFlag As Integer                        '編集完了時にTrue
    Private Key_Shift As Integer                        'シフトキーオンで1
    Private Key_Alt As Integer                          'Altキーオンで1
    Private Key_Ctrl As Integer                         'Ctrlキーオンで1
    Private TxtInitialize As Integer                    'WindowKeyDownでFalseにする
    Private TxtStart As Integer                         '選択テキスト開始位置
    Private TxtEnd As Integer                           '選択テキスト終了位置
    Private TxtBeforeStr As String                      '前回操作時の文字列
    Private DataSet As Integer
    Private CEditFlag As Integer
    Private DOffset As Integer                          'データsetのオフセット
    Private DFields As Integer                          'デばブるコントロールのとき２
    Private MoveCounter As Integer                      'フォーカス移動用
    Private DataSetIndex As String                      '移行先データインデックス
    Private PointEnabled As Integer
    Private PointP1 As Integer
    Private ViewMode As Integer                     'ビューモード中はー１
    ''' <summary>
    ''' Both start at -1 rather than 0, so the initialisation-time branches are active until code
    ''' resets these values.
    ''' </summary>
    Private ControlsInit As Integer = -1                  '-1のときの処理有り
    Private ControlsInitView As Integer = -1            'コントロール初期中に-2
    '======================================================================================================================
    Private THaba1 As Integer = 0                       'ListBoxの幅（20091030時点で必要？）
    Private THaba2 As Integer = 0                       'ListBoxの幅
    Private THaba3 As Integer = 0                       'ListBoxの幅
    Private THaba4 As Integer = 0                       'ListBoxの幅
    '======================================================================================================================
    Private DefDate As String                           'デフォルト日付
    Private DefPointMode As Integer                     'ポイント機能利用時
    Private TaxFrec As Integer                          '消費税
    Private PointYen As Double                          '円計算する場合の単位
    Private PointPoint As Integer                       '１Ｐ分のポイント
    Private PointZeiMode As Integer                     '消費税変換モード
    Private TankaRendo As Integer                                                       '単価連動モード(0=単価連動ＯＮ，1=単価連動ＯＦＦ)
    Private BeforePoint As String                       '編集中ポイントデータの保持用
    Private BeforeTksCode As String
    Private BeforeDate As String
    Private BeforeAZukari As String
    Private BeforeTsurisen As String
    Private BarScanBuffer As String = ""

    '-　（コントロール制御用）------------------------------------------
    Private CWidth As Integer                           'コントロールの幅
    Private CHeight As Integer                          'コントロールの高さ
    ''' <summary>
    ''' The position, size and font arrays are declared without bounds and stay Nothing until they
    ''' are ReDim'd, so indexing them earlier throws NullReferenceException.
    ''' </summary>
    Private CObject() As Object                         'コントロールオブジェクト
    Private Cx1() As Integer                            'コントロール位置
    Private Cx2() As Integer
    Private Cy1() As Integer
    Private Cy2() As Integer
    Private CFont() As Font
    Private ObjectSize As Integer
    Private Color_A As Color = Color.White
    Private Color_B As Color = Color.Black

    '-------------------------------------------------------------------
    Private DenNum As String
    Private Date1 As String
    Private Genkin As String
    Private UriClass As String
    Private Azukari As String
    Private Tsurisen As String
    ''' <summary>
    ''' Fixed capacity of 1001 records, indices 0 to 1000; NDSize is kept separately, so only the
    ''' leading entries up to that count hold live rows.
    ''' </summary>
    Private ND(1000) As URIDENTYPE                      '明細データ用
    Private NDSize As Integer
    Private TksDataSet As URIDENTKSTYPE                 '明細データ用　取引先データ用

    ''' <summary>
    ''' Point values are Single, so fractional points survive arithmetic but are subject to
    ''' floating-point rounding.
    ''' </summary>
    Private PointNow As Single = 0                      '現在のポイント数
    Private PointGet As Single = 0                      '今回得たポイント数
    Private PointUse As Single = 0                      '今回使ったポイント数
    Private BeforeStatus As Integer                     '前回のStatus

    Private BTop As Integer                             '基準画面位置(Top)
    Private BLeft As Integer                            '                (Left)
    Private BWidth As Integer                           '                (Width)
    Private BHeight As Integer                          '                (Height)
    ''' <summary>
    ''' Starts at 1, so any size scaled by this ratio stays unchanged until a real ratio is computed
    ''' from the base window dimensions.
    ''' </summary>
    Private BWndPar As Single = 1                       '基準画面に対する比率
    Private DousaMode As Integer = 0                    '入力中、、タイプ０　　選択リスト表示中、、、タイプ１

    ''' <summary>
    ''' Field initializers above have already run when InitializeComponent executes, so designer
    ''' code can rely on those defaults.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
