<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_TksLankRaitenSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_TksLankRaitenSearch))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.NameLbl1 = New System.Windows.Forms.Label()
        Me.NameLbl2 = New System.Windows.Forms.Label()
        Me.NameLbl3 = New System.Windows.Forms.Label()
        Me.NameLbl4 = New System.Windows.Forms.Label()
        Me.NameLbl5 = New System.Windows.Forms.Label()
        Me.DTxt = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(175, 110)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(79, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "F9:中止"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(95, 110)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(79, 25)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "F7:決定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'NameLbl1
        '
        Me.NameLbl1.BackColor = System.Drawing.Color.White
        Me.NameLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl1.Location = New System.Drawing.Point(5, 6)
        Me.NameLbl1.Name = "NameLbl1"
        Me.NameLbl1.Size = New System.Drawing.Size(248, 21)
        Me.NameLbl1.TabIndex = 37
        Me.NameLbl1.Text = "得意先名"
        Me.NameLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl2
        '
        Me.NameLbl2.BackColor = System.Drawing.Color.White
        Me.NameLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl2.Location = New System.Drawing.Point(5, 26)
        Me.NameLbl2.Name = "NameLbl2"
        Me.NameLbl2.Size = New System.Drawing.Size(248, 21)
        Me.NameLbl2.TabIndex = 38
        Me.NameLbl2.Text = "得意先名"
        Me.NameLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl3
        '
        Me.NameLbl3.BackColor = System.Drawing.Color.White
        Me.NameLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl3.Location = New System.Drawing.Point(5, 46)
        Me.NameLbl3.Name = "NameLbl3"
        Me.NameLbl3.Size = New System.Drawing.Size(248, 21)
        Me.NameLbl3.TabIndex = 39
        Me.NameLbl3.Text = "得意先名"
        Me.NameLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl4
        '
        Me.NameLbl4.BackColor = System.Drawing.Color.White
        Me.NameLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl4.Location = New System.Drawing.Point(5, 66)
        Me.NameLbl4.Name = "NameLbl4"
        Me.NameLbl4.Size = New System.Drawing.Size(248, 21)
        Me.NameLbl4.TabIndex = 40
        Me.NameLbl4.Text = "得意先名"
        Me.NameLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl5
        '
        Me.NameLbl5.BackColor = System.Drawing.Color.White
        Me.NameLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl5.Location = New System.Drawing.Point(5, 86)
        Me.NameLbl5.Name = "NameLbl5"
        Me.NameLbl5.Size = New System.Drawing.Size(248, 21)
        Me.NameLbl5.TabIndex = 41
        Me.NameLbl5.Text = "得意先名"
        Me.NameLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTxt
        '
        Me.DTxt.BackColor = System.Drawing.Color.White
        Me.DTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTxt.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTxt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DTxt.Location = New System.Drawing.Point(342, 44)
        Me.DTxt.MaxLength = 10
        Me.DTxt.Name = "DTxt"
        Me.DTxt.Size = New System.Drawing.Size(42, 23)
        Me.DTxt.TabIndex = 300
        Me.DTxt.Text = "999-9999"
        '
        'Wnd_TksLankRaitenSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(257, 141)
        Me.Controls.Add(Me.DTxt)
        Me.Controls.Add(Me.NameLbl5)
        Me.Controls.Add(Me.NameLbl4)
        Me.Controls.Add(Me.NameLbl3)
        Me.Controls.Add(Me.NameLbl2)
        Me.Controls.Add(Me.NameLbl1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_TksLankRaitenSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "来店ランクの指定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents NameLbl1 As System.Windows.Forms.Label
    Friend WithEvents NameLbl2 As System.Windows.Forms.Label
    Friend WithEvents NameLbl3 As System.Windows.Forms.Label
    Friend WithEvents NameLbl4 As System.Windows.Forms.Label
    Friend WithEvents NameLbl5 As System.Windows.Forms.Label
    Friend WithEvents DTxt As System.Windows.Forms.TextBox
End Class
