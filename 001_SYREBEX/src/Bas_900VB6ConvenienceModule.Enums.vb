''' <summary>
''' Enumerations of Bas_900VB6ConvenienceModule that the windows pass to its helpers or compare
''' with Cfg values.
''' </summary>
Partial Module Bas_900VB6ConvenienceModule

    ''' <summary>
    ''' CursorMove takes 1 to move up and 0 to move down.
    ''' </summary>
    Public Enum cursorMoveState As Integer
        Down = 0
        Up = 1
    End Enum

    ''' <summary>
    ''' WndButtonInitialize modes: 0 paints through WndButtonPaint, 1 through WndButtonPaint1.
    ''' </summary>
    Public Enum FunctionEntryType As Integer
        LicenceWnd = 0          'ライセンス画面（Wnd_Accept1,2と同じ）
    End Enum

    Public Enum SXF_DispMode As Integer
        SXF_DispNormal = 1      '通常画面
    End Enum

    ''' <summary>
    ''' Values of Cfg.ClientProductMode. Mode 4 dials through the NJCCTI helper.
    ''' </summary>
    Public Enum ClientName As Integer
        ClientNameSM5CTI = 4
    End Enum

    ''' <summary>
    ''' Cfg.WinStr(1) after Wnd_CTI_TksSetSel: new customer or delete the call. Any other value picks
    ''' the existing customer in WinStr(2).
    ''' </summary>
    Public Enum ButtonType As Integer
        btnIndex = 1            '新規登録
        btnNothing = 2          '着信履歴を削除
    End Enum

End Module
