''' <summary>
''' 技術バーコードの印刷。画面と処理は Wnd_OutputPrnSetting_Bar、バーコードは 2＋コード（[Item]）。
''' </summary>
Public Class Wnd_OutputPrnSetting_Bar2
    Inherits Wnd_OutputPrnSetting_Bar

    Public Sub New()
        SetKind("2", "[Item]", "技術")
    End Sub
End Class
