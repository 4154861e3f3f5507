' Declares the controls and the per-instance working state of a Windows Forms data-entry window
' tied to three tables (main, sub and memo). Every control is a Friend WithEvents field, so event
' handlers can bind to it with Handles clauses and code in the same assembly can reach it
' directly. When an instance is created, the field initializers below run first and the
' constructor then calls InitializeComponent, so these values are already set when the controls
' are built. Dispose frees the components container and then always hands off to the base Form.
Imports System.Drawing.Imaging
Imports System
Imports System.Runtime.InteropServices
Imports System.Buffer        'Blockコピーで使用
Imports System.IO.Ports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Wnd_Uri_for_zalvinia
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form is disposed even if disposing the container
        ' throws, so window handles and child controls are still released.
        Try
            ' disposing is False on the finalizer path, where other managed objects may already be
            ' gone, so the container is touched only on an explicit Dispose; components stays
            ' Nothing when no container-based component was ever added.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container also disposes every component registered in it, such as
                ' timers and dialogs created with it.
                components.Dispose()
            End If
        Finally
            ' Runs last so the Form tears down its own handle and child controls after the
            ' container's components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles stay attached even if the field is later
    ''' given a new instance, because reassignment rewires them automatically.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly, but a long-running handler blocks the window.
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
    ''' DoWork runs on a thread-pool thread and must not touch controls; ProgressChanged and
    ''' RunWorkerCompleted come back on the UI thread when the worker is started from it.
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
    ''' <summary>
    ''' There are six numbered control groups (ZLbl1–ZLbl6, PLbl1–PLbl6, KLbl1–KLbl6, NLbl1–NLbl6),
    ''' so a scroll bar is needed to reach lines beyond what is shown at once.
    ''' </summary>
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents NLbl1 As System.Windows.Forms.Label
    Friend WithEvents NLbl2 As System.Windows.Forms.Label
    Friend WithEvents NLbl3 As System.Windows.Forms.Label
    Friend WithEvents NLbl4 As System.Windows.Forms.Label
    Friend WithEvents NLbl5 As System.Windows.Forms.Label
    Friend WithEvents NLbl6 As System.Windows.Forms.Label
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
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
    ''' Although the Lb prefix suggests a label, Lb1 through Lb4 are PictureBox controls.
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
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user picks a file; on Cancel, FileName
    ''' keeps whatever value it held before.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PosLbl As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    ''' <summary>
    ''' SerialPort raises DataReceived on a secondary thread, so any handler that updates controls
    ''' has to marshal onto the UI thread with Invoke or BeginInvoke.
    ''' </summary>
    Friend WithEvents SerialPort2 As System.IO.Ports.SerialPort
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Lb4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button

    ''' <summary>
    ''' Used to build MSGBOXAPPNAME below, so changing it also changes every message box caption
    ''' built from that field.
    ''' </summary>
    Dim WNDNAME As String = "売上入力"
    ''' <summary>
    ''' The names carry square brackets so they can be placed straight into SQL text as
    ''' bracket-quoted identifiers; adding the brackets again would break the statement.
    ''' </summary>
    Dim TABLENAME_MAIN As String = "[Uri_Main]"
    Dim TABLENAME_SUB As String = "[Uri_Sub]"
    Dim TABLENAME_MEMO As String = "[Uri_Memo]"
    ''' <summary>
    ''' Evaluated once per instance, before the constructor body runs, so APPNAME must already hold
    ''' its value when the form is created, and later changes to APPNAME are not reflected here; the
    ''' result is APPNAME followed by "(売上入力)".
    ''' </summary>
    Dim MSGBOXAPPNAME As String = APPNAME & "(" & WNDNAME & ")"

    ''' <summary>
    ''' Matches the six numbered control groups declared above, so raising this value alone does not
    ''' add rows on screen.
    ''' </summary>
    Dim DATALINEMAX As Integer = 6

    ''' <summary>
    ''' A VB array bound is the highest index, so this holds 301 colors indexed 0 to 300, all
    ''' starting as Color.Empty until assigned.
    ''' </summary>
    Dim TxtBkColor(300) As Color

    ''' <summary>
    ''' Like the other String fields left without an initializer, this starts as Nothing; VB's =
    ''' operator treats Nothing as equal to "", but calling a member such as Length on it would
    ''' throw.
    ''' </summary>
    Dim IndexCode As String            'Record Set Primary Key
    ''' <summary>
    ''' The Integer fields below start at 0 and are used as numeric flags and counters rather than
    ''' Booleans, so any code testing them must compare against numbers.
    ''' </summary>
    Dim SetNew As Integer
    Dim St As Integer = 1              '位置Base(1スタートの場合１．0スタートの場合０)
    Dim Pt As Integer
    Dim EditFlag As Integer
    Dim gEditFlag As Integer
    ''' <summary>
    ''' The modifier-key states are kept as Integer fields rather than read from
    ''' Control.ModifierKeys at each use.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer

    Dim TxtInitialize As Integer
    Dim TxtStart As Integer
    Dim TxtEnd As Integer
    Dim TxtBeforeStr As String

    ''' <summary>
    ''' Despite the name, this is an Integer and not a System.Data.DataSet.
    ''' </summary>
    Dim DataSet As Integer
    Dim CEditFlag As Integer
    Dim DOffset As Integer           'データセットのページ数
    Dim DFields As Integer
    Dim OpenMode As Integer
    Dim InvokeCounter As Integer     '一覧表示等の呼出し時の呼出し元を記憶（最大１０）
    Dim MoveCounter As Integer
    Dim DataSetIndex As String


    Dim PointEnabled As Integer
    Dim PointP1 As Integer           'ポイント計算後の正味売上額（消費税なし）

    Dim ViewMode As Integer
    Dim BFocus As Integer
    Dim DefDate As String

    Dim ND(1000) As URIDENTYPE
    Dim NDSize As Integer

    Dim TksDataSet As URIDENTKSTYPE

    Dim DefPointMode As Integer
    Dim TaxFrec As Integer
    ''' <summary>
    ''' Double, unlike the Integer point counts beside it, so a yen amount per point can hold a
    ''' fraction.
    ''' </summary>
    Dim PointYen As Double
    Dim PointPoint As Integer
    Dim PointZeiMode As Integer
    Dim TankaRendo As Integer

    ''' <summary>
    ''' Kept as String, like the date and customer code below, so earlier values can be compared
    ''' with the current text of a control.
    ''' </summary>
    Dim BeforePoint As String
    Dim BeforeTksCode As String
    Dim BeforeDate As String

    ''' <summary>
    ''' The image fields start as 0 and Nothing, so any code that builds a path from them needs them
    ''' set before use.
    ''' </summary>
    Dim ImgMode As Integer
    Dim ImgtmpPath As String
    Dim ImgimgPath As String
    Dim ImginiFolder As String
    Dim imgDataPath As String

    Dim Azukari As String
    Dim Tsurisen As String

    Dim DefTksCode As String

    ''' <summary>
    ''' Initialized to "" rather than left as Nothing, so appending characters and reading Length
    ''' work from the first use.
    ''' </summary>
    Dim BarScanBuffer As String = ""

    ''' <summary>
    ''' The field initializers above have already run when this body starts; InitializeComponent
    ''' must run before any control field is used, because until then those fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
