' 売上伝票の出力（Wnd_Uri の F1）と予約表の印刷（Wnd_Reserve の F1）
' 画面は本物を開き、非公開の FunctionMenu を呼ぶ。印刷は PreviewPrintController でページの絵に受けて見る。
' 出たメッセージボックスは文言を記録して閉じる。
Imports System.Drawing.Printing
Imports System.Reflection

<Collection("Database")>
Public Class SlipPrintTests
    Implements IDisposable

    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared Msgs As New List(Of String)
    Private Shared Dialogs As New Queue(Of Action(Of Form))  'モーダル画面が開くたびに先頭を一度呼ぶ
    Private Shared WithEvents Closer As Timer

    Private Shared Function Run(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return O.GetType().GetMethod(Name, NP).Invoke(O, Args)
    End Function

    ' 画面の PrintDocument1 を紙に出さずにページの絵に受ける
    Private Shared Function Preview(ByVal F As Form) As PreviewPrintController
        Dim P As New PreviewPrintController
        CType(F.GetType().GetField("_PrintDocument1", NP).GetValue(F), PrintDocument).PrintController = P
        Return P
    End Function

    Private Shared Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf F Is Wnd_SX_MsgboXWnd Then
                Msgs.Add(SXMGX.Msg)
                SXMGX.YesNo = 0
                F.Close()
            ElseIf F.Modal AndAlso F.Visible AndAlso F.Tag Is Nothing AndAlso Dialogs.Count > 0 Then
                F.Tag = "done"
                Dialogs.Dequeue()(F)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Closer IsNot Nothing Then Closer.Stop()
        Closer = Nothing
        Dialogs.Clear()
        EndTest()
    End Sub

    ' 新しいデータベースと設定、顧客1・担当1・商品1（外税1000）・商品2（内税1100）
    Private Shared Sub NewDb()
        CfgRead(Path.GetTempFileName())
        Cfg.DataPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Cfg.DataPath)
        MDB_Create()
        Assert.Equal(0, MDB_Open(Nothing))
        Msgs.Clear()
        Dialogs.Clear()
        If Closer Is Nothing Then
            Closer = New Timer With {.Interval = 50}
            Closer.Start()
        End If
        Sql("INSERT INTO [Tks]([Index],[Code],[Name],[Kana],[Point]) VALUES ('00000001','1','山田','ﾔﾏﾀﾞ','0')")
        Sql("INSERT INTO [Staff]([Index],[Code],[Name],[SectionCode]) VALUES ('00000001','1','佐藤','1')")
        Sql("INSERT INTO [Item]([Index],[Code],[Name],[ShortName],[Flag],[TaxMode],[PointMode],[Tanka1],[Unit],[WEnabled]) VALUES ('00000001','1','カット','カット','1','1','1','1000','回','1')")
        Sql("INSERT INTO [Item]([Index],[Code],[Name],[ShortName],[Flag],[TaxMode],[PointMode],[Tanka1],[Unit],[WEnabled]) VALUES ('00000002','2','シャンプー','シャンプー','1','2','1','1100','回','1')")
        SystemValuePut("初期値_税率", "10")
        SystemValuePut("初期値_税計算", "1")
        SystemValuePut("売価連動モード", "3")
    End Sub

    Private Shared Function Sql(ByVal Q As String, ParamArray P() As String) As Object
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = Q
        For Each V As String In P
            Cmd.Parameters.AddWithValue("?", V)
        Next
        If Q.StartsWith("SELECT") Then Return Cmd.ExecuteScalar()
        Return Cmd.ExecuteNonQuery()
    End Function

    ' X1 より右で上から数えた文字の行の数（黒っぽい点のある行が続くところを一つと数える）
    Private Shared Function TextLines(ByVal B As Bitmap, ByVal X1 As Integer) As Integer
        Dim Count As Integer = 0
        Dim Before As Boolean = False
        For Y As Integer = 0 To B.Height - 1
            Dim Ink As Boolean = False
            For X As Integer = X1 To B.Width - 1
                If B.GetPixel(X, Y).R < 128 Then Ink = True : Exit For
            Next
            If Ink And Not Before Then Count += 1
            Before = Ink
        Next
        Return Count
    End Function

    ' F2 の売上伝票：登録前の F1 は出さない。顧客と２品で登録すると F1 で１枚、金額の欄（左余白 72pt＋302pt より右）に明細の２行
    <Fact>
    Public Sub SavedSlipPrinted()
        NewDb()
        Dim W As New Wnd_Uri
        W.Show(0, "", "")
        Application.DoEvents()
        W.Controls("TextBox3").Text = "1"
        W.Controls("TextBox4").Text = "1"
        W.Controls("TextBox12").Text = "1"
        W.Controls("TextBox17").Text = "2"
        Dim P As PreviewPrintController = Preview(W)
        Run(W, "FunctionMenu", 1)
        Assert.Empty(P.GetPreviewPageInfo())

        Dialogs.Enqueue(Sub(F) Run(F, "FunctionMenu", 2))     '精算は閉じるだけ
        Run(W, "FunctionMenu", 7)
        Assert.Equal("2,200", Sql("SELECT [Total] FROM [Uri_Main]"))
        Run(W, "FunctionMenu", 1)
        Assert.Empty(Msgs)
        Dim Pages() As PreviewPageInfo = P.GetPreviewPageInfo()
        Assert.Single(Pages)
        Dim B As Bitmap = CType(Pages(0).Image, Bitmap)
        Assert.Equal(2, TextLines(B, 360))
        W.Close()
    End Sub

    ' F6 の予約：編集画面で登録して閉じると（予約表が Activated を受けなくても）予約表に入り、F1 でその枠が１枚に印刷される
    <Fact>
    Public Sub ReservationPrinted()
        NewDb()
        Dim R As New Wnd_Reserve
        R.Show()
        Application.DoEvents()
        Dim E As New Wnd_Reserve_Edit
        E.Show(R, 0, "", Date.Today.ToString("yyyy/MM/dd"), "10:00", "11:00", "1", "", "1", "", "")
        R.GetType().GetField("EditWndOpen", NP).SetValue(R, 1)
        Run(E, "FunctionMenu", 1)
        Assert.Equal("10:00", Sql("SELECT [Time] FROM [Reserve]"))

        Dim P As PreviewPrintController = Preview(R)
        Run(R, "FunctionMenu", 3)
        Assert.Equal({"印刷しました"}, Msgs.ToArray)
        Dim Pages() As PreviewPageInfo = P.GetPreviewPageInfo()
        Assert.Single(Pages)
        Dim B As Bitmap = CType(Pages(0).Image, Bitmap)
        Dim Box As Boolean = False                          '予約の枠（担当の１色目の DarkCyan）
        For X As Integer = 0 To B.Width - 1 Step 2
            For Y As Integer = 0 To B.Height - 1
                If B.GetPixel(X, Y).ToArgb = Color.DarkCyan.ToArgb Then Box = True : Exit For
            Next
            If Box Then Exit For
        Next
        Assert.True(Box)
        R.Close()
    End Sub

End Class
