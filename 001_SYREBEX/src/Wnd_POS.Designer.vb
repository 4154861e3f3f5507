<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_POS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_POS))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.StatusBarScanLbl = New System.Windows.Forms.Label()
        Me.StatusPrnLbl = New System.Windows.Forms.Label()
        Me.StatusDrawerLbl = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SColorLbl1 = New System.Windows.Forms.Label()
        Me.SColorLbl2 = New System.Windows.Forms.Label()
        Me.SColorLbl4 = New System.Windows.Forms.Label()
        Me.SColorLbl5 = New System.Windows.Forms.Label()
        Me.SColorLbl6 = New System.Windows.Forms.Label()
        Me.SColorLbl8 = New System.Windows.Forms.Label()
        Me.SColorLbl3 = New System.Windows.Forms.Label()
        Me.SColorLbl7 = New System.Windows.Forms.Label()
        Me.SColorLbl9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button5 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(328, 275)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(239, 54)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "  miniPOS終了"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 312)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "チェック範囲"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(475, 215)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(92, 23)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "9999/99/99"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StatusBarScanLbl
        '
        Me.StatusBarScanLbl.BackColor = System.Drawing.Color.CornflowerBlue
        Me.StatusBarScanLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusBarScanLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusBarScanLbl.ForeColor = System.Drawing.Color.White
        Me.StatusBarScanLbl.Location = New System.Drawing.Point(328, 9)
        Me.StatusBarScanLbl.Name = "StatusBarScanLbl"
        Me.StatusBarScanLbl.Size = New System.Drawing.Size(79, 23)
        Me.StatusBarScanLbl.TabIndex = 24
        Me.StatusBarScanLbl.Text = "ﾊﾞｰｺｰﾄﾞ"
        Me.StatusBarScanLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusPrnLbl
        '
        Me.StatusPrnLbl.BackColor = System.Drawing.Color.CornflowerBlue
        Me.StatusPrnLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusPrnLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusPrnLbl.ForeColor = System.Drawing.Color.White
        Me.StatusPrnLbl.Location = New System.Drawing.Point(408, 9)
        Me.StatusPrnLbl.Name = "StatusPrnLbl"
        Me.StatusPrnLbl.Size = New System.Drawing.Size(79, 23)
        Me.StatusPrnLbl.TabIndex = 25
        Me.StatusPrnLbl.Text = "ﾚｼｰﾄ"
        Me.StatusPrnLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusDrawerLbl
        '
        Me.StatusDrawerLbl.BackColor = System.Drawing.Color.CornflowerBlue
        Me.StatusDrawerLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusDrawerLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusDrawerLbl.ForeColor = System.Drawing.Color.White
        Me.StatusDrawerLbl.Location = New System.Drawing.Point(488, 9)
        Me.StatusDrawerLbl.Name = "StatusDrawerLbl"
        Me.StatusDrawerLbl.Size = New System.Drawing.Size(79, 23)
        Me.StatusDrawerLbl.TabIndex = 26
        Me.StatusDrawerLbl.Text = "ﾄﾞﾛｱ"
        Me.StatusDrawerLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(328, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(239, 54)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "  釣り銭投入"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(328, 91)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(239, 54)
        Me.Button3.TabIndex = 28
        Me.Button3.Text = "  レジ開始"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(328, 147)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(239, 54)
        Me.Button4.TabIndex = 29
        Me.Button4.Text = "  釣り銭回収"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.UseVisualStyleBackColor = True
        '
        'SColorLbl1
        '
        Me.SColorLbl1.BackColor = System.Drawing.Color.Gainsboro
        Me.SColorLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl1.ForeColor = System.Drawing.Color.White
        Me.SColorLbl1.Location = New System.Drawing.Point(12, 9)
        Me.SColorLbl1.Name = "SColorLbl1"
        Me.SColorLbl1.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl1.TabIndex = 30
        Me.SColorLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SColorLbl2
        '
        Me.SColorLbl2.BackColor = System.Drawing.Color.Navy
        Me.SColorLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl2.ForeColor = System.Drawing.Color.White
        Me.SColorLbl2.Location = New System.Drawing.Point(47, 9)
        Me.SColorLbl2.Name = "SColorLbl2"
        Me.SColorLbl2.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl2.TabIndex = 31
        Me.SColorLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SColorLbl4
        '
        Me.SColorLbl4.BackColor = System.Drawing.Color.Purple
        Me.SColorLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl4.ForeColor = System.Drawing.Color.White
        Me.SColorLbl4.Location = New System.Drawing.Point(118, 9)
        Me.SColorLbl4.Name = "SColorLbl4"
        Me.SColorLbl4.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl4.TabIndex = 32
        Me.SColorLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SColorLbl5
        '
        Me.SColorLbl5.BackColor = System.Drawing.Color.Maroon
        Me.SColorLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl5.ForeColor = System.Drawing.Color.White
        Me.SColorLbl5.Location = New System.Drawing.Point(152, 9)
        Me.SColorLbl5.Name = "SColorLbl5"
        Me.SColorLbl5.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl5.TabIndex = 33
        Me.SColorLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SColorLbl6
        '
        Me.SColorLbl6.BackColor = System.Drawing.Color.Olive
        Me.SColorLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl6.ForeColor = System.Drawing.Color.White
        Me.SColorLbl6.Location = New System.Drawing.Point(186, 9)
        Me.SColorLbl6.Name = "SColorLbl6"
        Me.SColorLbl6.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl6.TabIndex = 34
        Me.SColorLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SColorLbl8
        '
        Me.SColorLbl8.BackColor = System.Drawing.Color.DarkGreen
        Me.SColorLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl8.ForeColor = System.Drawing.Color.White
        Me.SColorLbl8.Location = New System.Drawing.Point(254, 9)
        Me.SColorLbl8.Name = "SColorLbl8"
        Me.SColorLbl8.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl8.TabIndex = 35
        Me.SColorLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SColorLbl3
        '
        Me.SColorLbl3.BackColor = System.Drawing.Color.Indigo
        Me.SColorLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl3.ForeColor = System.Drawing.Color.White
        Me.SColorLbl3.Location = New System.Drawing.Point(83, 9)
        Me.SColorLbl3.Name = "SColorLbl3"
        Me.SColorLbl3.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl3.TabIndex = 36
        Me.SColorLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SColorLbl7
        '
        Me.SColorLbl7.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.SColorLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl7.ForeColor = System.Drawing.Color.White
        Me.SColorLbl7.Location = New System.Drawing.Point(220, 9)
        Me.SColorLbl7.Name = "SColorLbl7"
        Me.SColorLbl7.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl7.TabIndex = 37
        Me.SColorLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SColorLbl9
        '
        Me.SColorLbl9.BackColor = System.Drawing.Color.Black
        Me.SColorLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SColorLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SColorLbl9.ForeColor = System.Drawing.Color.White
        Me.SColorLbl9.Location = New System.Drawing.Point(288, 9)
        Me.SColorLbl9.Name = "SColorLbl9"
        Me.SColorLbl9.Size = New System.Drawing.Size(30, 23)
        Me.SColorLbl9.TabIndex = 38
        Me.SColorLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(50, 147)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 37)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "2001/10/10"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(100, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 37)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "10:20"
        '
        'Timer1
        '
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(328, 203)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(239, 54)
        Me.Button5.TabIndex = 41
        Me.Button5.Text = "  入力日付の設定"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Wnd_POS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(579, 337)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SColorLbl9)
        Me.Controls.Add(Me.SColorLbl7)
        Me.Controls.Add(Me.SColorLbl3)
        Me.Controls.Add(Me.SColorLbl8)
        Me.Controls.Add(Me.SColorLbl6)
        Me.Controls.Add(Me.SColorLbl5)
        Me.Controls.Add(Me.SColorLbl4)
        Me.Controls.Add(Me.SColorLbl2)
        Me.Controls.Add(Me.SColorLbl1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.StatusDrawerLbl)
        Me.Controls.Add(Me.StatusPrnLbl)
        Me.Controls.Add(Me.StatusBarScanLbl)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(595, 375)
        Me.Name = "Wnd_POS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MITEBEX Hair Manager miniPOS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents StatusBarScanLbl As System.Windows.Forms.Label
    Friend WithEvents StatusPrnLbl As System.Windows.Forms.Label
    Friend WithEvents StatusDrawerLbl As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents SColorLbl1 As System.Windows.Forms.Label
    Friend WithEvents SColorLbl2 As System.Windows.Forms.Label
    Friend WithEvents SColorLbl4 As System.Windows.Forms.Label
    Friend WithEvents SColorLbl5 As System.Windows.Forms.Label
    Friend WithEvents SColorLbl6 As System.Windows.Forms.Label
    Friend WithEvents SColorLbl8 As System.Windows.Forms.Label
    Friend WithEvents SColorLbl3 As System.Windows.Forms.Label
    Friend WithEvents SColorLbl7 As System.Windows.Forms.Label
    Friend WithEvents SColorLbl9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button5 As System.Windows.Forms.Button
End Class
