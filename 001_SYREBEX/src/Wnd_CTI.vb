' Designer-side partial class of a Windows Forms window that declares seven event-bound buttons
' and several per-instance fields, whose constructor runs InitializeComponent.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Wnd_CTI
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Contained components are released only on explicit disposal, not from a finalizer,
            ' and the Nothing check covers a form with no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally guarantees the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Button62 As System.Windows.Forms.Button

    ''' <summary>
    ''' Both limits start at 30 and are instance fields.
    ''' </summary>
    Private DATALINEMAX As Integer = 30
    Private VIEWDATALINEMAX As Integer = 30
    Private TABLENAME As String = "[CTI]"
    Private SSt As Integer
    Private Pt As Integer

    Private Key_Shift As Integer
    Private Key_Alt As Integer
    Private Key_Ctrl As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
