' テストの後始末：画面を開くテストは終わるたびに（Dispose で）EndTest を呼び、メッセージボックスを閉じるタイマーを止める。
' 一つのプロセスで続けて走るので、残ったタイマーや画面があると次のテストのメッセージボックスを取ってしまう。
' 画面を開くテストは StartCloser でタイマーを始め、出たメッセージボックスの文言を Msgs に記録して閉じる。
Public Module TestEnd

    ''' <summary>
    ''' Holds the message box texts in the order they were closed. StartCloser clears it.
    ''' </summary>
    Public Msgs As New List(Of String)
    Public YesToAll As Boolean                  'True=はい（1番目のボタン）で閉じる
    Private OnModal As Action(Of Form)          'メッセージボックスでないモーダル画面に呼ぶ
    ''' <summary>
    ''' WithEvents wires each new Timer assigned here to Closer_Tick, so only the current timer is
    ''' handled.
    ''' </summary>
    Private WithEvents Closer As Timer

    ' 一時フォルダに新しい設定とデータベースを作って開く
    Public Sub OpenNewDatabase()
        ' GetTempFileName creates an empty file, so CfgRead starts with no stored values.
        CfgRead(Path.GetTempFileName())
        Cfg.DataPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Cfg.DataPath)
        MDB_Create()
        Assert.Equal(0, MDB_Open(Nothing))
    End Sub

    ' Msgs を空にしてタイマーを始める。タイマーは画面を開くスレッドで作る
    Public Sub StartCloser(Optional ByVal Modal As Action(Of Form) = Nothing)
        ' Any earlier timer is disposed, so only one closer runs at a time.
        If Closer IsNot Nothing Then Closer.Dispose()
        Msgs.Clear()
        YesToAll = False
        OnModal = Modal
        Closer = New Timer With {.Interval = 50}
        Closer.Start()
    End Sub

    ' モーダル画面が開いたら Dialogs の先頭を True を返すまで呼ぶ
    Public Sub StartCloser(ByVal Dialogs As Queue(Of Func(Of Form, Boolean)))
        StartCloser(Sub(F As Form)
                        If F.Visible AndAlso F.Tag Is Nothing AndAlso Dialogs.Count > 0 Then
                            ' The tag marks the form while the function runs, because a nested
                            ' dialog it opens lets the timer tick again. False clears the tag so
                            ' the form is retried on a later tick. True leaves it set, so the form
                            ' is not handled again.
                            F.Tag = "busy"
                            If Dialogs.Peek()(F) Then
                                Dialogs.Dequeue()
                            Else
                                F.Tag = Nothing
                            End If
                        End If
                    End Sub)
    End Sub

    ' モーダル画面が開くたびに Dialogs の先頭を一度呼ぶ
    Public Sub StartCloser(ByVal Dialogs As Queue(Of Action(Of Form)))
        StartCloser(Sub(F As Form)
                        If F.Visible AndAlso F.Tag Is Nothing AndAlso Dialogs.Count > 0 Then
                            ' The tag is permanent, so each modal form gets at most one action.
                            F.Tag = "done"
                            Dim A As Action(Of Form) = Dialogs.Dequeue()
                            ' 入れ子の ShowDialog でタイマーを止めないように後から呼ぶ
                            F.BeginInvoke(Sub() A(F))
                        End If
                    End Sub)
    End Sub

    ' メッセージボックスは一つにつき一度だけ記録して閉じる（閉じても ShowDialog から戻るまでは OpenForms に残る）
    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        ' A copy is iterated because closing or disposing forms changes OpenForms.
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf F Is Wnd_SX_MsgboXWnd OrElse TypeOf F Is Wnd_POS_SX_MsgboXWnd Then
                If F.Tag Is Nothing Then
                    F.Tag = "closed"
                    Msgs.Add(SXMGX.Msg)
                    ' When YesToAll is False, SXMGX.YesNo is left as it is.
                    If YesToAll Then SXMGX.YesNo = 0
                    F.Close()
                End If
            ElseIf F.Modal AndAlso OnModal IsNot Nothing Then
                OnModal(F)
            End If
        Next
    End Sub

    ' タイマーを止め、開いたまま残った画面を閉じる（Close の確認は出さずに破棄する）
    Public Sub EndTest()
        If Closer IsNot Nothing Then Closer.Dispose()
        Closer = Nothing
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            F.Dispose()
        Next
    End Sub

End Module
