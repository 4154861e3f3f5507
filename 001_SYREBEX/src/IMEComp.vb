Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Namespace IMEComp

    ''' <summary>
    ''' Watches one TextBox and, each time the input method finishes a conversion in it, raises
    ''' Converted with the reading the input method gives for the converted text (GCS_RESULTREADSTR,
    ''' half-width kana with the Japanese IME). Only a Windows host gives an IME composition; elsewhere
    ''' (X11 under Mono) nothing is watched and nothing is raised.
    ''' </summary>
    Public Class Furigana
        Inherits System.Windows.Forms.NativeWindow

        Public Event Converted(ByVal sender As Object, ByVal e As ConvertedEventArgs)

        Private Const WM_IME_COMPOSITION As Integer = &H10F
        Private Const GCS_RESULTREADSTR As Integer = &H200

        Private Declare Function ImmGetContext Lib "imm32.dll" (ByVal hWnd As IntPtr) As IntPtr
        Private Declare Function ImmReleaseContext Lib "imm32.dll" (ByVal hWnd As IntPtr, ByVal hIMC As IntPtr) As Integer
        Private Declare Unicode Function ImmGetCompositionString Lib "imm32.dll" Alias "ImmGetCompositionStringW" (ByVal hIMC As IntPtr, ByVal dwIndex As Integer, ByVal lpBuf As Byte(), ByVal dwBufLen As Integer) As Integer

        Private WithEvents TargetBox As System.Windows.Forms.TextBox

        Public Sub New(ByVal Target As System.Windows.Forms.TextBox)
            ' IMEの変換結果が届くのはWindowsのみ
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Exit Sub
            TargetBox = Target
            If TargetBox.IsHandleCreated Then AssignHandle(TargetBox.Handle)
        End Sub

        Private Sub TargetBox_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TargetBox.HandleCreated
            AssignHandle(TargetBox.Handle)
        End Sub

        Private Sub TargetBox_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TargetBox.HandleDestroyed
            ReleaseHandle()
        End Sub

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            Dim Yomi As String = ""

            ' 確定した文字列の読みを、テキストボックスが受け取る前に取り出す
            If m.Msg = WM_IME_COMPOSITION AndAlso (m.LParam.ToInt64 And GCS_RESULTREADSTR) <> 0 Then
                Yomi = GetResultReadStr(m.HWnd)
            End If

            MyBase.WndProc(m)

            If Yomi.Length > 0 Then
                RaiseEvent Converted(TargetBox, New ConvertedEventArgs(Yomi))
            End If
        End Sub

        Private Function GetResultReadStr(ByVal hWnd As IntPtr) As String
            Dim hIMC As IntPtr
            Dim Size As Integer
            Dim Buf() As Byte

            GetResultReadStr = ""
            hIMC = ImmGetContext(hWnd)
            If hIMC = IntPtr.Zero Then Exit Function
            Try
                ' 1回目でバイト数を、2回目で文字列を受け取る
                Size = ImmGetCompositionString(hIMC, GCS_RESULTREADSTR, Nothing, 0)
                If Size > 0 Then
                    ReDim Buf(Size - 1)
                    ImmGetCompositionString(hIMC, GCS_RESULTREADSTR, Buf, Size)
                    GetResultReadStr = System.Text.Encoding.Unicode.GetString(Buf)
                End If
            Finally
                ImmReleaseContext(hWnd, hIMC)
            End Try
        End Function

    End Class

    ''' <summary>
    ''' FuriganaString is the reading of the text just converted.
    ''' </summary>
    Public Class ConvertedEventArgs
        Inherits System.EventArgs

        Private _FuriganaString As String

        Public Sub New(ByVal FuriganaString As String)
            _FuriganaString = FuriganaString
        End Sub

        Public ReadOnly Property FuriganaString() As String
            Get
                Return _FuriganaString
            End Get
        End Property

    End Class

End Namespace
