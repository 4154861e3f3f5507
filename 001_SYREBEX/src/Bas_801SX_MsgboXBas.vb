Option Strict Off
Option Explicit On

''' <summary>
''' Shows the program's own message boxes (Wnd_SX_MsgboXWnd, and Wnd_POS_SX_MsgboXWnd for the POS
''' screens) and returns 64 for the first button (OK or yes), 128 for the second (no) and 256 for
''' the third (cancel).
''' </summary>
Module Bas_801SX_MsgboXBas

    ''**********************************************************
    ''Function   SX_Msgbox
    ''Private    -
    ''Public     SX_Msgbox, POSSX_Msgbox
    ''Parameters Msg       表示文字列（CRで改行）
    ''           Style     4:情報 5:確認(はい/いいえ) 8:エラー
    ''                     その他はVBのMsgBoxStyleの値（17,32,33,36など）
    ''           TitleStr  タイトル
    ''**********************************************************

    ''' <summary>
    ''' The message box windows read Msg, TitleStr, ButtonMode, Marking, Color1 and Color2, and write
    ''' the pressed button minus one into YesNo.
    ''' </summary>
    Public Structure SX_MSGBOXTYPE
        Dim Msg As String
        Dim TitleStr As String
        Dim ButtonMode As Integer       '0:OK 1:はい/いいえ 2:はい/いいえ/ｷｬﾝｾﾙ
        Dim Marking As Integer          '-1:なし 0:情報 1:確認 2:注意 3:エラー
        Dim Color1 As Integer           'タイトルの背景色（Win32）
        Dim Color2 As Integer           '文字色（Win32）
        Dim YesNo As Integer            '押されたボタン 0,1,2
    End Structure

    Public SXMGX As SX_MSGBOXTYPE

    ''' <summary>
    ''' Set by Wnd_POS whenever it moves, so the POS message box is centred on the POS screen.
    ''' </summary>
    Public POSNowTop As Integer
    Public POSNowLeft As Integer
    Public POSNowWidth As Integer
    Public POSNowHeight As Integer

    ''' <summary>
    ''' The same values as the VB MsgBoxStyle constants, so they combine and map like them.
    ''' </summary>
    Public Enum SX_MsgBoxStyle As Integer
        YesNo = 4
        Question = 32
        Exclamation = 48
        Information = 64
    End Enum

    Public Enum SX_MsgBoxResult As Integer
        Yes = 64
    End Enum

    Public Function SX_Msgbox(ByVal Msg As String, ByVal Style As Integer, ByVal TitleStr As String) As Integer

        Call SX_MsgboxSet(Msg, Style, TitleStr)

        Using Wnd As New Wnd_SX_MsgboXWnd
            Wnd.ShowDialog()
        End Using

        SX_Msgbox = SX_MsgboxGetResult()

    End Function

    Public Function POSSX_Msgbox(ByVal Msg As String, ByVal Style As Integer, ByVal TitleStr As String) As Integer

        Call SX_MsgboxSet(Msg, Style, TitleStr)

        Using Wnd As New Wnd_POS_SX_MsgboXWnd
            Wnd.ShowDialog()
        End Using

        POSSX_Msgbox = SX_MsgboxGetResult()

    End Function

    ''' <summary>
    ''' Styles 4 and 8 are the program's own one-button info and error boxes, and 5 its plain yes/no
    ''' question. Every other value is read as a VB MsgBoxStyle: its low bits give the buttons
    ''' (OKCancel, YesNo and RetryCancel two, AbortRetryIgnore and YesNoCancel three) and
    ''' 16/32/48/64 the mark.
    ''' </summary>
    Private Sub SX_MsgboxSet(ByVal Msg As String, ByVal Style As Integer, ByVal TitleStr As String)

        With SXMGX
            .Msg = Msg & ""
            .TitleStr = TitleStr & ""

            Select Case Style
                Case 4      '情報
                    .ButtonMode = 0
                    .Marking = 0
                Case 5      '確認
                    .ButtonMode = 1
                    .Marking = 1
                Case 8      'エラー
                    .ButtonMode = 0
                    .Marking = 3
                Case Else
                    Select Case Style And 7
                        Case 1, 4, 5
                            .ButtonMode = 1
                        Case 2, 3
                            .ButtonMode = 2
                        Case Else
                            .ButtonMode = 0
                    End Select
                    Select Case Style And &H70
                        Case 64
                            .Marking = 0
                        Case 32
                            .Marking = 1
                        Case 48
                            .Marking = 2
                        Case 16
                            .Marking = 3
                        Case Else
                            .Marking = -1
                    End Select
            End Select

            ' マークごとのタイトル色
            Select Case .Marking
                Case 0
                    .Color1 = RGB(0, 102, 204)
                    .Color2 = RGB(0, 0, 0)
                Case 1
                    .Color1 = RGB(0, 128, 96)
                    .Color2 = RGB(0, 0, 0)
                Case 2
                    .Color1 = RGB(224, 128, 0)
                    .Color2 = RGB(0, 0, 0)
                Case 3
                    .Color1 = RGB(192, 0, 0)
                    .Color2 = RGB(192, 0, 0)
                Case Else
                    .Color1 = RGB(128, 128, 128)
                    .Color2 = RGB(0, 0, 0)
            End Select

            ' ボタンを押さずに閉じられたときは最後のボタン（いいえ、ｷｬﾝｾﾙ）とする
            .YesNo = .ButtonMode
        End With

    End Sub

    ''' <summary>
    ''' YesNo 0, 1 and 2 give 64, 128 and 256.
    ''' </summary>
    Private Function SX_MsgboxGetResult() As Integer

        Select Case SXMGX.YesNo
            Case 1
                SX_MsgboxGetResult = 128
            Case 2
                SX_MsgboxGetResult = 256
            Case Else
                SX_MsgboxGetResult = 64
        End Select

    End Function

End Module
