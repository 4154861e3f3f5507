' ********************************************************************************
'   スタブ：ADODB（Microsoft ActiveX Data Objects、COM）の代わり
'   Windows 以外のビルドだけに含まれる。プログラムは名前空間を Imports し、ADOX の
'   Catalog.ActiveConnection を閉じるだけ。
' ********************************************************************************
Option Strict Off
Option Explicit On

Namespace Global.ADODB

    Public Class Connection
        Public Sub Close()
        End Sub
    End Class

End Namespace
