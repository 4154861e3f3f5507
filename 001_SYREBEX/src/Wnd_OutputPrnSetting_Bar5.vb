''' <summary>
''' 顧客バーコードの印刷（顧客リストから）。画面と処理は Wnd_OutputPrnSetting_Bar、バーコードは 1＋コード、顧客はリストの全件（TKSDMLISTDATA）。
''' コードの範囲の欄はなく、プリンタから下の欄をその２行分上に寄せる。
''' </summary>
Public Class Wnd_OutputPrnSetting_Bar5
    Inherits Wnd_OutputPrnSetting_Bar

    ''' <summary>
    ''' This flag makes NoRange run once, whether ScaleControl triggers it during the base
    ''' constructor or New does afterwards. The field has no initializer, and that matters: a value
    ''' set while the base constructor runs is kept, whereas an initializer would run later and
    ''' reset it.
    ''' </summary>
    Dim NoRangeDone As Boolean                          '範囲の欄を除いたか（InitializeComponent の中の ScaleControl で済むことがある）

    Public Sub New()
        SetTitle("顧客バーコードの印刷(リスト)")
        Me.Name = "Wnd_OutputPrnSetting_Bar5"
        ' The shift happens here only when scaling did not already do it.
        If NoRangeDone = False Then Call NoRange()
    End Sub

    ''' <summary>
    ''' 字の大きさに合わせた拡大（InitializeComponent の中）は、範囲の欄を除いて寄せてから（設計の位置で寄せる）
    ''' </summary>
    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
        If NoRangeDone = False Then Call NoRange()
        MyBase.ScaleControl(factor, specified)
    End Sub

    ''' <summary>
    ''' コードの範囲の欄を隠し、プリンタから下の欄と画面の高さをその２行分詰める
    ''' </summary>
    Private Sub NoRange()
        ' The gap is measured before anything moves. Example: TextBox1.Top 40 and PrnLbl.Top 100
        ' give Up 60, so the lower controls rise by 60 and the height shrinks by 60.
        Dim Up As Integer = PrnLbl.Top - TextBox1.Top

        NoRangeDone = True
        For Each C As Control In New Control() {Label2, TextBox1, Label3, TextBox2}
            C.Visible = False
        Next
        For Each C As Control In Me.Controls
            If C.Top >= PrnLbl.Top Then C.Top -= Up
        Next
        Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height - Up)
    End Sub

    ''' <summary>
    ''' 顧客リストから開く。p2 は使わない（顧客はリストの全件）。
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As String) As DialogResult
        ' DefaultCode is never set here, so the hidden range boxes stay empty and AddLabel applies
        ' no bounds.
        Return Me.ShowDialog(Owner)
    End Function

    '-------------------------------------------------------------------------------
    '　フォーム起動（入力は印字の調整(上)から）
    '-------------------------------------------------------------------------------
    Private Sub Wnd_OutputPrnSetting_Bar5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This moves the focus to the first visible box, since TextBox1 is hidden by NoRange.
        Me.ActiveControl = TextBox3
    End Sub

    ''' <summary>
    ''' リストの顧客を AddLabel でバーコードにする（範囲の欄は空）
    ''' </summary>
    Protected Overrides Sub Data_Get()
        Dim I As Integer

        ' & "" turns a Nothing code into an empty string, which AddLabel's length check then drops
        ' instead of failing on it.
        For I = 0 To TKSDMLISTDATASize - 1
            Call AddLabel(TKSDMLISTDATA(I).Code & "", TKSDMLISTDATA(I).Name)
        Next
    End Sub

End Class
