<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_Main_PrnTest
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_Main_PrnTest))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CLbl1 = New System.Windows.Forms.Label()
        Me.CLbl2 = New System.Windows.Forms.Label()
        Me.CLbl3 = New System.Windows.Forms.Label()
        Me.CLbl4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(406, 367)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(101, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "F9:閉じる"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Gray
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(-24, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(563, 32)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "周辺機器のテスト"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(717, 112)
        Me.TextBox1.MaxLength = 1
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(16, 23)
        Me.TextBox1.TabIndex = 321
        Me.TextBox1.Text = "********"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.MintCream
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(49, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(458, 41)
        Me.Label5.TabIndex = 403
        Me.Label5.Text = "バーコードスキャナを接続し、スキャンして下さい"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CLbl1
        '
        Me.CLbl1.BackColor = System.Drawing.Color.Cyan
        Me.CLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl1.Location = New System.Drawing.Point(147, 311)
        Me.CLbl1.Name = "CLbl1"
        Me.CLbl1.Size = New System.Drawing.Size(46, 23)
        Me.CLbl1.TabIndex = 404
        Me.CLbl1.Text = "顧客"
        Me.CLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CLbl2
        '
        Me.CLbl2.BackColor = System.Drawing.Color.LawnGreen
        Me.CLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl2.Location = New System.Drawing.Point(147, 311)
        Me.CLbl2.Name = "CLbl2"
        Me.CLbl2.Size = New System.Drawing.Size(46, 23)
        Me.CLbl2.TabIndex = 405
        Me.CLbl2.Text = "技術"
        Me.CLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CLbl3
        '
        Me.CLbl3.BackColor = System.Drawing.Color.Pink
        Me.CLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl3.Location = New System.Drawing.Point(147, 311)
        Me.CLbl3.Name = "CLbl3"
        Me.CLbl3.Size = New System.Drawing.Size(46, 23)
        Me.CLbl3.TabIndex = 406
        Me.CLbl3.Text = "ｽﾀｯﾌ"
        Me.CLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CLbl4
        '
        Me.CLbl4.BackColor = System.Drawing.Color.White
        Me.CLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl4.Location = New System.Drawing.Point(147, 311)
        Me.CLbl4.Name = "CLbl4"
        Me.CLbl4.Size = New System.Drawing.Size(46, 23)
        Me.CLbl4.TabIndex = 407
        Me.CLbl4.Text = "ほか"
        Me.CLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(147, 284)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(258, 23)
        Me.Label10.TabIndex = 408
        Me.Label10.Text = "ほか"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(51, 287)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 23)
        Me.Label13.TabIndex = 409
        Me.Label13.Text = "読み取り値"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(103, 314)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 23)
        Me.Label14.TabIndex = 410
        Me.Label14.Text = "内容"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(195, 314)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(210, 23)
        Me.Label6.TabIndex = 411
        Me.Label6.Text = "内容"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(46, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(243, 23)
        Me.Label1.TabIndex = 412
        Me.Label1.Text = "●キャッシュドロアのテスト"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(46, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(243, 23)
        Me.Label3.TabIndex = 413
        Me.Label3.Text = "●レシートプリンタのテスト"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(46, 217)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(261, 23)
        Me.Label4.TabIndex = 414
        Me.Label4.Text = "●バーコードスキャナのテスト"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(54, 152)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(358, 35)
        Me.Button1.TabIndex = 415
        Me.Button1.Text = "ドロアを開く"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(418, 152)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(89, 35)
        Me.Button3.TabIndex = 416
        Me.Button3.Text = "設定"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(418, 65)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(89, 35)
        Me.Button4.TabIndex = 418
        Me.Button4.Text = "設定"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(54, 65)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(358, 35)
        Me.Button5.TabIndex = 417
        Me.Button5.Text = "レシートを印刷"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(418, 281)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(89, 35)
        Me.Button6.TabIndex = 419
        Me.Button6.Text = "設定"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'PrintDocument1
        '
        '
        'Wnd_Main_PrnTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(527, 401)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CLbl4)
        Me.Controls.Add(Me.CLbl3)
        Me.Controls.Add(Me.CLbl2)
        Me.Controls.Add(Me.CLbl1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label13)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_Main_PrnTest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "周辺機器のテスト"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CLbl1 As System.Windows.Forms.Label
    Friend WithEvents CLbl2 As System.Windows.Forms.Label
    Friend WithEvents CLbl3 As System.Windows.Forms.Label
    Friend WithEvents CLbl4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents SerialPort2 As System.IO.Ports.SerialPort
End Class
