Option Strict Off
Option Explicit On

''' <summary>
''' 共通部品集。Imports SYREBEX.Bas_ApplCollection（Wnd_OutputPrnSizeSelect）で参照される。
''' 現在、ここから使われている部品はない。
''' </summary>
Module Bas_ApplCollection

End Module
