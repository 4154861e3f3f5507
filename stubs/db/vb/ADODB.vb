' ********************************************************************************
'   スタブ：ADODB（Microsoft ActiveX Data Objects、COM）の代わり
'   Windows 以外のビルドだけに含まれる。プログラムは名前空間を Imports するだけで、
'   メンバーは使わない。
' ********************************************************************************
Option Strict Off
Option Explicit On

Namespace Global.ADODB

End Namespace
