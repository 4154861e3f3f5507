' テストの後始末：画面を開くテストは終わるたびに（Dispose で）自分のタイマーを止めてから EndTest を呼ぶ。
' 一つのプロセスで続けて走るので、残ったタイマーや画面があると次のテストのメッセージボックスを取ってしまう。
Public Module TestEnd

    ' 開いたまま残った画面を閉じる（Close の確認は出さずに破棄する）
    Public Sub EndTest()
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            F.Dispose()
        Next
    End Sub

End Module
