<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_DBWaitWnd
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NLbl1 = New System.Windows.Forms.Label()
        Me.NLbl2 = New System.Windows.Forms.Label()
        Me.NLbl3 = New System.Windows.Forms.Label()
        Me.NLbl4 = New System.Windows.Forms.Label()
        Me.NLbl5 = New System.Windows.Forms.Label()
        Me.CLbl1 = New System.Windows.Forms.Label()
        Me.CLbl2 = New System.Windows.Forms.Label()
        Me.CLbl3 = New System.Windows.Forms.Label()
        Me.CLbl4 = New System.Windows.Forms.Label()
        Me.CLbl5 = New System.Windows.Forms.Label()
        Me.ILbl1 = New System.Windows.Forms.Label()
        Me.ILbl2 = New System.Windows.Forms.Label()
        Me.ILbl3 = New System.Windows.Forms.Label()
        Me.ILbl4 = New System.Windows.Forms.Label()
        Me.ILbl5 = New System.Windows.Forms.Label()
        Me.TLbl1 = New System.Windows.Forms.Label()
        Me.TLbl2 = New System.Windows.Forms.Label()
        Me.TLbl3 = New System.Windows.Forms.Label()
        Me.TLbl4 = New System.Windows.Forms.Label()
        Me.TLbl5 = New System.Windows.Forms.Label()
        Me.VScroll1 = New System.Windows.Forms.VScrollBar()
        Me.CMD = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(5, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(199, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ＤＢ排他Wait・・・"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(5, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(475, 115)
        Me.Label2.TabIndex = 1
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NLbl1
        '
        Me.NLbl1.BackColor = System.Drawing.SystemColors.Highlight
        Me.NLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl1.ForeColor = System.Drawing.Color.White
        Me.NLbl1.Location = New System.Drawing.Point(12, 44)
        Me.NLbl1.Name = "NLbl1"
        Me.NLbl1.Size = New System.Drawing.Size(36, 22)
        Me.NLbl1.TabIndex = 2
        Me.NLbl1.Text = "000"
        '
        'NLbl2
        '
        Me.NLbl2.BackColor = System.Drawing.SystemColors.Highlight
        Me.NLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl2.ForeColor = System.Drawing.Color.White
        Me.NLbl2.Location = New System.Drawing.Point(12, 66)
        Me.NLbl2.Name = "NLbl2"
        Me.NLbl2.Size = New System.Drawing.Size(36, 22)
        Me.NLbl2.TabIndex = 3
        Me.NLbl2.Text = "000"
        '
        'NLbl3
        '
        Me.NLbl3.BackColor = System.Drawing.SystemColors.Highlight
        Me.NLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl3.ForeColor = System.Drawing.Color.White
        Me.NLbl3.Location = New System.Drawing.Point(12, 88)
        Me.NLbl3.Name = "NLbl3"
        Me.NLbl3.Size = New System.Drawing.Size(36, 22)
        Me.NLbl3.TabIndex = 4
        Me.NLbl3.Text = "000"
        '
        'NLbl4
        '
        Me.NLbl4.BackColor = System.Drawing.SystemColors.Highlight
        Me.NLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl4.ForeColor = System.Drawing.Color.White
        Me.NLbl4.Location = New System.Drawing.Point(12, 110)
        Me.NLbl4.Name = "NLbl4"
        Me.NLbl4.Size = New System.Drawing.Size(36, 22)
        Me.NLbl4.TabIndex = 5
        Me.NLbl4.Text = "000"
        '
        'NLbl5
        '
        Me.NLbl5.BackColor = System.Drawing.SystemColors.Highlight
        Me.NLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl5.ForeColor = System.Drawing.Color.White
        Me.NLbl5.Location = New System.Drawing.Point(12, 132)
        Me.NLbl5.Name = "NLbl5"
        Me.NLbl5.Size = New System.Drawing.Size(36, 22)
        Me.NLbl5.TabIndex = 6
        Me.NLbl5.Text = "000"
        '
        'CLbl1
        '
        Me.CLbl1.BackColor = System.Drawing.SystemColors.Highlight
        Me.CLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl1.ForeColor = System.Drawing.Color.White
        Me.CLbl1.Location = New System.Drawing.Point(48, 44)
        Me.CLbl1.Name = "CLbl1"
        Me.CLbl1.Size = New System.Drawing.Size(114, 22)
        Me.CLbl1.TabIndex = 7
        Me.CLbl1.Text = "CLIENT XXXX"
        '
        'CLbl2
        '
        Me.CLbl2.BackColor = System.Drawing.SystemColors.Highlight
        Me.CLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl2.ForeColor = System.Drawing.Color.White
        Me.CLbl2.Location = New System.Drawing.Point(48, 66)
        Me.CLbl2.Name = "CLbl2"
        Me.CLbl2.Size = New System.Drawing.Size(114, 22)
        Me.CLbl2.TabIndex = 8
        Me.CLbl2.Text = "CLIENT XXXX"
        '
        'CLbl3
        '
        Me.CLbl3.BackColor = System.Drawing.SystemColors.Highlight
        Me.CLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl3.ForeColor = System.Drawing.Color.White
        Me.CLbl3.Location = New System.Drawing.Point(48, 88)
        Me.CLbl3.Name = "CLbl3"
        Me.CLbl3.Size = New System.Drawing.Size(114, 22)
        Me.CLbl3.TabIndex = 9
        Me.CLbl3.Text = "CLIENT XXXX"
        '
        'CLbl4
        '
        Me.CLbl4.BackColor = System.Drawing.SystemColors.Highlight
        Me.CLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl4.ForeColor = System.Drawing.Color.White
        Me.CLbl4.Location = New System.Drawing.Point(48, 110)
        Me.CLbl4.Name = "CLbl4"
        Me.CLbl4.Size = New System.Drawing.Size(114, 22)
        Me.CLbl4.TabIndex = 10
        Me.CLbl4.Text = "CLIENT XXXX"
        '
        'CLbl5
        '
        Me.CLbl5.BackColor = System.Drawing.SystemColors.Highlight
        Me.CLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl5.ForeColor = System.Drawing.Color.White
        Me.CLbl5.Location = New System.Drawing.Point(48, 132)
        Me.CLbl5.Name = "CLbl5"
        Me.CLbl5.Size = New System.Drawing.Size(114, 22)
        Me.CLbl5.TabIndex = 11
        Me.CLbl5.Text = "CLIENT XXXX"
        '
        'ILbl1
        '
        Me.ILbl1.BackColor = System.Drawing.SystemColors.Highlight
        Me.ILbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ILbl1.ForeColor = System.Drawing.Color.White
        Me.ILbl1.Location = New System.Drawing.Point(155, 44)
        Me.ILbl1.Name = "ILbl1"
        Me.ILbl1.Size = New System.Drawing.Size(189, 22)
        Me.ILbl1.TabIndex = 12
        Me.ILbl1.Text = "12345678912345678900"
        '
        'ILbl2
        '
        Me.ILbl2.BackColor = System.Drawing.SystemColors.Highlight
        Me.ILbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ILbl2.ForeColor = System.Drawing.Color.White
        Me.ILbl2.Location = New System.Drawing.Point(155, 66)
        Me.ILbl2.Name = "ILbl2"
        Me.ILbl2.Size = New System.Drawing.Size(189, 22)
        Me.ILbl2.TabIndex = 13
        Me.ILbl2.Text = "12345678912345678900"
        '
        'ILbl3
        '
        Me.ILbl3.BackColor = System.Drawing.SystemColors.Highlight
        Me.ILbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ILbl3.ForeColor = System.Drawing.Color.White
        Me.ILbl3.Location = New System.Drawing.Point(155, 88)
        Me.ILbl3.Name = "ILbl3"
        Me.ILbl3.Size = New System.Drawing.Size(189, 22)
        Me.ILbl3.TabIndex = 14
        Me.ILbl3.Text = "12345678912345678900"
        '
        'ILbl4
        '
        Me.ILbl4.BackColor = System.Drawing.SystemColors.Highlight
        Me.ILbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ILbl4.ForeColor = System.Drawing.Color.White
        Me.ILbl4.Location = New System.Drawing.Point(155, 110)
        Me.ILbl4.Name = "ILbl4"
        Me.ILbl4.Size = New System.Drawing.Size(189, 22)
        Me.ILbl4.TabIndex = 15
        Me.ILbl4.Text = "12345678912345678900"
        '
        'ILbl5
        '
        Me.ILbl5.BackColor = System.Drawing.SystemColors.Highlight
        Me.ILbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ILbl5.ForeColor = System.Drawing.Color.White
        Me.ILbl5.Location = New System.Drawing.Point(155, 132)
        Me.ILbl5.Name = "ILbl5"
        Me.ILbl5.Size = New System.Drawing.Size(189, 22)
        Me.ILbl5.TabIndex = 16
        Me.ILbl5.Text = "12345678912345678900"
        '
        'TLbl1
        '
        Me.TLbl1.BackColor = System.Drawing.SystemColors.Highlight
        Me.TLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TLbl1.ForeColor = System.Drawing.Color.White
        Me.TLbl1.Location = New System.Drawing.Point(340, 44)
        Me.TLbl1.Name = "TLbl1"
        Me.TLbl1.Size = New System.Drawing.Size(140, 22)
        Me.TLbl1.TabIndex = 17
        Me.TLbl1.Text = "99/99/99 99:99"
        '
        'TLbl2
        '
        Me.TLbl2.BackColor = System.Drawing.SystemColors.Highlight
        Me.TLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TLbl2.ForeColor = System.Drawing.Color.White
        Me.TLbl2.Location = New System.Drawing.Point(340, 66)
        Me.TLbl2.Name = "TLbl2"
        Me.TLbl2.Size = New System.Drawing.Size(140, 22)
        Me.TLbl2.TabIndex = 18
        Me.TLbl2.Text = "99/99/99 99:99"
        '
        'TLbl3
        '
        Me.TLbl3.BackColor = System.Drawing.SystemColors.Highlight
        Me.TLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TLbl3.ForeColor = System.Drawing.Color.White
        Me.TLbl3.Location = New System.Drawing.Point(340, 88)
        Me.TLbl3.Name = "TLbl3"
        Me.TLbl3.Size = New System.Drawing.Size(140, 22)
        Me.TLbl3.TabIndex = 19
        Me.TLbl3.Text = "99/99/99 99:99"
        '
        'TLbl4
        '
        Me.TLbl4.BackColor = System.Drawing.SystemColors.Highlight
        Me.TLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TLbl4.ForeColor = System.Drawing.Color.White
        Me.TLbl4.Location = New System.Drawing.Point(340, 110)
        Me.TLbl4.Name = "TLbl4"
        Me.TLbl4.Size = New System.Drawing.Size(140, 22)
        Me.TLbl4.TabIndex = 20
        Me.TLbl4.Text = "99/99/99 99:99"
        '
        'TLbl5
        '
        Me.TLbl5.BackColor = System.Drawing.SystemColors.Highlight
        Me.TLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TLbl5.ForeColor = System.Drawing.Color.White
        Me.TLbl5.Location = New System.Drawing.Point(340, 132)
        Me.TLbl5.Name = "TLbl5"
        Me.TLbl5.Size = New System.Drawing.Size(140, 22)
        Me.TLbl5.TabIndex = 21
        Me.TLbl5.Text = "99/99/99 99:99"
        '
        'VScroll1
        '
        Me.VScroll1.Location = New System.Drawing.Point(474, 39)
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(20, 115)
        Me.VScroll1.TabIndex = 22
        '
        'CMD
        '
        Me.CMD.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CMD.Location = New System.Drawing.Point(296, 157)
        Me.CMD.Name = "CMD"
        Me.CMD.Size = New System.Drawing.Size(198, 29)
        Me.CMD.TabIndex = 23
        Me.CMD.Text = "  強制的に処理を続ける"
        Me.CMD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CMD.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label3.Location = New System.Drawing.Point(210, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(284, 32)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "処理中。しばらくお待ちください。"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Wnd_DBWaitWnd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(501, 192)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CMD)
        Me.Controls.Add(Me.VScroll1)
        Me.Controls.Add(Me.TLbl5)
        Me.Controls.Add(Me.TLbl4)
        Me.Controls.Add(Me.TLbl3)
        Me.Controls.Add(Me.TLbl2)
        Me.Controls.Add(Me.TLbl1)
        Me.Controls.Add(Me.ILbl5)
        Me.Controls.Add(Me.ILbl4)
        Me.Controls.Add(Me.ILbl3)
        Me.Controls.Add(Me.ILbl2)
        Me.Controls.Add(Me.ILbl1)
        Me.Controls.Add(Me.CLbl5)
        Me.Controls.Add(Me.CLbl4)
        Me.Controls.Add(Me.CLbl3)
        Me.Controls.Add(Me.CLbl2)
        Me.Controls.Add(Me.CLbl1)
        Me.Controls.Add(Me.NLbl5)
        Me.Controls.Add(Me.NLbl4)
        Me.Controls.Add(Me.NLbl3)
        Me.Controls.Add(Me.NLbl2)
        Me.Controls.Add(Me.NLbl1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Wnd_DBWaitWnd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NLbl1 As System.Windows.Forms.Label
    Friend WithEvents NLbl2 As System.Windows.Forms.Label
    Friend WithEvents NLbl3 As System.Windows.Forms.Label
    Friend WithEvents NLbl4 As System.Windows.Forms.Label
    Friend WithEvents NLbl5 As System.Windows.Forms.Label
    Friend WithEvents CLbl1 As System.Windows.Forms.Label
    Friend WithEvents CLbl2 As System.Windows.Forms.Label
    Friend WithEvents CLbl3 As System.Windows.Forms.Label
    Friend WithEvents CLbl4 As System.Windows.Forms.Label
    Friend WithEvents CLbl5 As System.Windows.Forms.Label
    Friend WithEvents ILbl1 As System.Windows.Forms.Label
    Friend WithEvents ILbl2 As System.Windows.Forms.Label
    Friend WithEvents ILbl3 As System.Windows.Forms.Label
    Friend WithEvents ILbl4 As System.Windows.Forms.Label
    Friend WithEvents ILbl5 As System.Windows.Forms.Label
    Friend WithEvents TLbl1 As System.Windows.Forms.Label
    Friend WithEvents TLbl2 As System.Windows.Forms.Label
    Friend WithEvents TLbl3 As System.Windows.Forms.Label
    Friend WithEvents TLbl4 As System.Windows.Forms.Label
    Friend WithEvents TLbl5 As System.Windows.Forms.Label
    Friend WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Friend WithEvents CMD As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
End Class
