''' <summary>
''' スタッフバーコードの印刷。画面と処理は Wnd_OutputPrnSetting_Bar、バーコードは 3＋コード（[Staff]）。
''' </summary>
Public Class Wnd_OutputPrnSetting_Bar3
    Inherits Wnd_OutputPrnSetting_Bar

    Public Sub New()
        SetKind("3", "[Staff]", "スタッフ")
    End Sub
End Class
