''' <summary>
''' 顧客バーコードの印刷。画面と処理は Wnd_OutputPrnSetting_Bar、バーコードは 1＋コード（[Tks]）。
''' </summary>
Public Class Wnd_OutputPrnSetting_Bar1
    Inherits Wnd_OutputPrnSetting_Bar

    Public Sub New()
        SetKind("1", "[Tks]", "顧客")
    End Sub
End Class
