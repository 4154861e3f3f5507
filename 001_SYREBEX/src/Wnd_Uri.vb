' Declares the window's half of a Windows Forms partial class: a constructor, the disposal
' override, one WithEvents field per control or component on the form, and the private settings
' and state fields for the sales-entry screen. The constructor runs InitializeComponent, which in
' a designer-generated form creates the controls and assigns them to these fields, so the fields
' are Nothing until that call returns. The state fields are private instance fields. Each form
' instance therefore keeps its own edit mode, input position, buffer of up to 1001 ND entries,
' point settings and image paths. Besides the UI controls, the form holds a timer, a background
' worker, a serial port and an open-file dialog.
Imports System.IO.Ports
Imports System.Threading
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Wnd_Uri
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must stay the first call, because any code placed after it can rely on
    ''' every WithEvents control field being set. Code placed before it would see those fields as
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the component container
        ' throws, so the form's own window handle and child controls are still released.
        Try
            ' Managed components are disposed only when disposing is True, which means a call from
            ' Dispose() rather than from the finalizer. The Nothing check covers a form whose
            ' designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The disposing flag is passed on unchanged so the base Form applies the same
            ' managed/unmanaged split.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' In VB, assigning a control to a WithEvents field automatically attaches every handler
    ''' declared with a Handles clause for that field. Reassigning the field detaches the old
    ''' control's handlers and attaches the new one's.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch controls
    ''' directly. Ticks stop arriving while that thread is busy.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents StatusLbl As System.Windows.Forms.Label
    Friend WithEvents AddNewLbl As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' DoWork runs on a thread-pool thread and must not touch controls directly. ProgressChanged
    ''' and RunWorkerCompleted are raised on the thread that started the worker, normally the UI
    ''' thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents RefTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Bikou1 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents RefTxt4 As System.Windows.Forms.TextBox
    Friend WithEvents RefTxt7 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents RefTxt5 As System.Windows.Forms.TextBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents RefTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents RefTxt3 As System.Windows.Forms.TextBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RefTxt6 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Bikou2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    ''' <summary>
    ''' From here the fields repeat in six row groups numbered 1 to 6: ZLbl, PLbl, KLbl and later
    ''' NLbl labels, each with its surrounding text boxes and buttons. Six is the same count as
    ''' DATALINEMAX.
    ''' </summary>
    Friend WithEvents ZLbl1 As System.Windows.Forms.Label
    Friend WithEvents PLbl1 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents KLbl1 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents ZLbl2 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents PLbl2 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents KLbl2 As System.Windows.Forms.Label
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents ZLbl3 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents PLbl3 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents KLbl3 As System.Windows.Forms.Label
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents ZLbl4 As System.Windows.Forms.Label
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents PLbl4 As System.Windows.Forms.Label
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents KLbl4 As System.Windows.Forms.Label
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents ZLbl5 As System.Windows.Forms.Label
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents PLbl5 As System.Windows.Forms.Label
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents KLbl5 As System.Windows.Forms.Label
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents ZLbl6 As System.Windows.Forms.Label
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents PLbl6 As System.Windows.Forms.Label
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents KLbl6 As System.Windows.Forms.Label
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents NLbl1 As System.Windows.Forms.Label
    Friend WithEvents NLbl2 As System.Windows.Forms.Label
    Friend WithEvents NLbl3 As System.Windows.Forms.Label
    Friend WithEvents NLbl4 As System.Windows.Forms.Label
    Friend WithEvents NLbl5 As System.Windows.Forms.Label
    Friend WithEvents NLbl6 As System.Windows.Forms.Label
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    ''' <summary>
    ''' These totals are Labels, not TextBoxes, so the user cannot type into them. Only code that
    ''' sets Text changes what they show.
    ''' </summary>
    Friend WithEvents TotalLbl As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Nebiki2Lbl As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TaxLbl As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Nebiki1Lbl As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents MinTotalLbl As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents PfLbl As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents PCautinLbl As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    ''' <summary>
    ''' Lb1, Lb2 and Lb3 are PictureBox controls despite the Lb prefix used elsewhere for labels.
    ''' </summary>
    Friend WithEvents Lb1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lb2 As System.Windows.Forms.PictureBox
    Friend WithEvents Lb3 As System.Windows.Forms.PictureBox
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PosLbl As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    ''' <summary>
    ''' SerialPort raises DataReceived on a secondary thread. A handler that updates controls from
    ''' it has to marshal through Invoke or BeginInvoke on the form.
    ''' </summary>
    Friend WithEvents SerialPort2 As System.IO.Ports.SerialPort
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label

    '---------------------------------------------------------------------------
    '   各種定数設定
    '---------------------------------------------------------------------------
    Private WNDNAME As String = "売上入力"      '画面識別名称
    ''' <summary>
    ''' Each table name includes its square brackets, which are SQL bracket-delimited identifiers.
    ''' The string can be dropped straight into query text, and the brackets must stay if the name
    ''' is changed.
    ''' </summary>
    Private TABLENAME_MAIN As String = "[Uri_Main]"             'ＳＱＬテーブル名
    Private TABLENAME_SUB As String = "[Uri_Sub]"               'ＳＱＬテーブル名
    Private TABLENAME_MEMO As String = "[Uri_Memo]"             'ＳＱＬテーブル名

    ''' <summary>
    ''' VB runs field initializers in declaration order, so WNDNAME is already set here. For
    ''' example, if APPNAME were "A", this gives "A(売上入力)". If this line were moved above WNDNAME,
    ''' the concatenation would see Nothing and yield "A()".
    ''' </summary>
    Private MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    ''' <summary>
    ''' This should stay equal to the number of per-row control groups declared above (ZLbl1 to
    ''' ZLbl6 and their companions). Otherwise the row count and the controls would disagree.
    ''' </summary>
    Private DATALINEMAX As Integer = 6     'データグリッド表示行数

    ''' <summary>
    ''' A VB array bound is the upper index, so this holds 301 colours, indices 0 to 300. Every
    ''' element starts as the default empty Color.
    ''' </summary>
    Private TxtBkColor(300) As System.Drawing.Color

    '伝票番号を保存する
    Private IndexCode As String

    '-----------------
    '入力画面編集用
    '-----------------
    Dim SetNew As Integer           ' 0:登録  1:訂正  2:削除
    ''' <summary>
    ''' Dim at class level declares a Private instance field. St starts at 1, while the other
    ''' Integer fields below start at 0 and the String fields start as Nothing.
    ''' </summary>
    Dim St As Integer = 1           ' 入力開始位置
    Dim Pt As Integer               ' 入力位置
    Dim EditFlag As Integer         ' 編集フラグ (0:新規  1:編集)
    ''' <summary>
    ''' gEditFlag shares EditFlag's documented encoding but is a separate field, so setting one does
    ''' not change the other.
    ''' </summary>
    Dim gEditFlag As Integer        ' 編集フラグ (0:新規  1:編集)
    Dim Key_Shift As Integer        ' SHIFT Keyフラグ
    Dim Key_Alt As Integer          ' ALT Keyフラグ
    Dim Key_Ctrl As Integer         ' CTRL Keyフラグ
    Dim TxtInitialize As Integer    ' TextBox初期設定完了フラグ＆ｲﾍﾞﾝﾄ起動抑止
    Dim TxtStart As Integer         ' 数項目TextBox初期化開始位置
    Dim TxtEnd As Integer           ' 数項目TextBox初期化終了位置
    Dim TxtBeforeStr As String      ' 前回のTextBox入力文字列

    ''' <summary>
    ''' A field named DataSet hides any imported type of the same name inside this class. A
    ''' reference to the ADO.NET DataSet type from here has to be written as System.Data.DataSet.
    ''' </summary>
    Dim DataSet As Integer
    Dim CEditFlag As Integer         ' CTRL Keyフラグ
    Dim DOffset As Integer
    Dim DFields As Integer
    Dim OpenMode As Integer          ' 0:無し  1:検索  2:削除  3:複写
    Dim InvokeCounter As Integer
    Dim MoveCounter As Integer
    Dim DataSetIndex As String

    Dim PointEnabled As Integer      ' ポイント参照可能時は１
    Dim PointP1 As Integer           ' ポイント対象時は１

    '-----------------
    '画面表示用
    '-----------------
    Dim ViewMode As Integer         ' 表示モード  0:通常
    Dim BFocus As Integer           ' フォーカス制御ビット

    '画面設定
    Dim DefDate As String           ' 編集中売上日付
    '編集用バッファ 
    Dim ND(1000) As URIDENTYPE      ' ファイル用データエリア
    ''' <summary>
    ''' NDSize records how many ND slots are in use. Slots beyond it keep whatever values they last
    ''' held, because nothing here clears them.
    ''' </summary>
    Dim NDSize As Integer           ' バッファデータ数
    '設定用バッファ 
    Dim TksDataSet As URIDENTKSTYPE       ' 得意先情報

    '設定条件
    Dim DefPointMode As Integer
    ''' <summary>
    ''' These settings start at zero until assigned. PointYen is a Double so it can carry a
    ''' fractional ratio, while PointPoint and the mode fields are whole numbers.
    ''' </summary>
    Dim TaxFrec As Integer
    Dim PointYen As Double
    Dim PointPoint As Integer
    Dim PointZeiMode As Integer
    Dim TankaRendo As Integer

    ''' <summary>
    ''' These strings are Nothing until first assigned. VB's = operator on strings treats Nothing as
    ''' equal to "", so a comparison against an empty string succeeds before assignment.
    ''' </summary>
    Dim BeforePoint As String
    Dim BeforeTksCode As String
    Dim BeforeDate As String

    Dim ImgMode As Integer

    ''' <summary>
    ''' The image path fields are Nothing until assigned. Path.Combine or file calls given Nothing
    ''' would throw, so they must be filled before use.
    ''' </summary>
    Dim ImgtmpPath As String
    Dim ImgimgPath As String
    Dim ImginiFolder As String
    Dim imgDataPath As String
    ''' <summary>
    ''' Azukari and Tsurisen are stored as String, not as numbers. Any arithmetic on them needs an
    ''' explicit conversion first.
    ''' </summary>
    Dim Azukari As String
    Dim Tsurisen As String

    Dim DefTksCode As String
    ''' <summary>
    ''' BarScanBuffer starts as an empty string rather than Nothing, so members such as Length or
    ''' Substring can be called on it before anything has been appended.
    ''' </summary>
    Dim BarScanBuffer As String = ""

End Class
