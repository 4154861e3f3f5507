<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_SX_MsgboXWnd
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_SX_MsgboXWnd))
        Me.TitleHeaderLbl = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.MarkImg = New System.Windows.Forms.PictureBox()
        CType(Me.MarkImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TitleHeaderLbl
        '
        Me.TitleHeaderLbl.BackColor = System.Drawing.Color.Gray
        Me.TitleHeaderLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleHeaderLbl.ForeColor = System.Drawing.Color.White
        Me.TitleHeaderLbl.Location = New System.Drawing.Point(-3, -2)
        Me.TitleHeaderLbl.Name = "TitleHeaderLbl"
        Me.TitleHeaderLbl.Size = New System.Drawing.Size(117, 30)
        Me.TitleHeaderLbl.TabIndex = 1
        Me.TitleHeaderLbl.Text = "Label1"
        Me.TitleHeaderLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(157, 194)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 41)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(285, 200)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(130, 29)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "F9:いいえ"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(435, 200)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 29)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'MarkImg
        '
        Me.MarkImg.BackColor = System.Drawing.Color.Transparent
        Me.MarkImg.ErrorImage = Nothing
        Me.MarkImg.Image = CType(resources.GetObject("MarkImg.Image"), System.Drawing.Image)
        Me.MarkImg.InitialImage = Nothing
        Me.MarkImg.Location = New System.Drawing.Point(24, 60)
        Me.MarkImg.Name = "MarkImg"
        Me.MarkImg.Size = New System.Drawing.Size(90, 91)
        Me.MarkImg.TabIndex = 0
        Me.MarkImg.TabStop = False
        '
        'Wnd_SX_MsgboXWnd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(662, 250)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TitleHeaderLbl)
        Me.Controls.Add(Me.MarkImg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "Wnd_SX_MsgboXWnd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.MarkImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MarkImg As System.Windows.Forms.PictureBox
    Friend WithEvents TitleHeaderLbl As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
