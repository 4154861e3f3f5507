<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_POS_TksSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_POS_TksSearch))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.NameLbl1 = New System.Windows.Forms.Label()
        Me.NameLbl2 = New System.Windows.Forms.Label()
        Me.NameLbl3 = New System.Windows.Forms.Label()
        Me.NameLbl4 = New System.Windows.Forms.Label()
        Me.NameLbl8 = New System.Windows.Forms.Label()
        Me.NameLbl7 = New System.Windows.Forms.Label()
        Me.NameLbl6 = New System.Windows.Forms.Label()
        Me.NameLbl5 = New System.Windows.Forms.Label()
        Me.CodeLbl1 = New System.Windows.Forms.Label()
        Me.CodeLbl2 = New System.Windows.Forms.Label()
        Me.CodeLbl3 = New System.Windows.Forms.Label()
        Me.CodeLbl4 = New System.Windows.Forms.Label()
        Me.CodeLbl5 = New System.Windows.Forms.Label()
        Me.CodeLbl8 = New System.Windows.Forms.Label()
        Me.CodeLbl7 = New System.Windows.Forms.Label()
        Me.CodeLbl6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(449, 283)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(117, 48)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "F9:中止"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(331, 283)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(117, 48)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "F7:検索"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(-10, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(590, 27)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "顧客の検索入力"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(12, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(264, 21)
        Me.Label13.TabIndex = 578
        Me.Label13.Text = "コード/カルテNo/電話"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(390, 64)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 52)
        Me.Button3.TabIndex = 585
        Me.Button3.Text = "７"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(449, 64)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(58, 52)
        Me.Button4.TabIndex = 586
        Me.Button4.Text = "８"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(508, 64)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(58, 52)
        Me.Button5.TabIndex = 587
        Me.Button5.Text = "９"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.Location = New System.Drawing.Point(390, 117)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(58, 52)
        Me.Button8.TabIndex = 588
        Me.Button8.Text = "４"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(449, 117)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 52)
        Me.Button7.TabIndex = 589
        Me.Button7.Text = "５"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(508, 117)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(58, 52)
        Me.Button6.TabIndex = 590
        Me.Button6.Text = "６"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(390, 171)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(58, 52)
        Me.Button11.TabIndex = 591
        Me.Button11.Text = "１"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(449, 171)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(58, 52)
        Me.Button10.TabIndex = 592
        Me.Button10.Text = "２"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(508, 171)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(58, 52)
        Me.Button9.TabIndex = 593
        Me.Button9.Text = "３"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(390, 225)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(58, 52)
        Me.Button12.TabIndex = 594
        Me.Button12.Text = "０"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(508, 225)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(58, 52)
        Me.Button13.TabIndex = 595
        Me.Button13.Text = "C"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(253, 30)
        Me.TextBox1.MaxLength = 100
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(313, 28)
        Me.TextBox1.TabIndex = 597
        Me.TextBox1.Text = "********"
        '
        'NameLbl1
        '
        Me.NameLbl1.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl1.ForeColor = System.Drawing.Color.Black
        Me.NameLbl1.Location = New System.Drawing.Point(167, 66)
        Me.NameLbl1.Name = "NameLbl1"
        Me.NameLbl1.Size = New System.Drawing.Size(217, 27)
        Me.NameLbl1.TabIndex = 598
        Me.NameLbl1.Text = "NameLbl"
        Me.NameLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl2
        '
        Me.NameLbl2.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl2.ForeColor = System.Drawing.Color.Black
        Me.NameLbl2.Location = New System.Drawing.Point(167, 92)
        Me.NameLbl2.Name = "NameLbl2"
        Me.NameLbl2.Size = New System.Drawing.Size(217, 27)
        Me.NameLbl2.TabIndex = 599
        Me.NameLbl2.Text = "コード/カルテNo/電話"
        Me.NameLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl3
        '
        Me.NameLbl3.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl3.ForeColor = System.Drawing.Color.Black
        Me.NameLbl3.Location = New System.Drawing.Point(167, 118)
        Me.NameLbl3.Name = "NameLbl3"
        Me.NameLbl3.Size = New System.Drawing.Size(217, 27)
        Me.NameLbl3.TabIndex = 600
        Me.NameLbl3.Text = "コード/カルテNo/電話"
        Me.NameLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl4
        '
        Me.NameLbl4.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl4.ForeColor = System.Drawing.Color.Black
        Me.NameLbl4.Location = New System.Drawing.Point(167, 143)
        Me.NameLbl4.Name = "NameLbl4"
        Me.NameLbl4.Size = New System.Drawing.Size(217, 27)
        Me.NameLbl4.TabIndex = 601
        Me.NameLbl4.Text = "コード/カルテNo/電話"
        Me.NameLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl8
        '
        Me.NameLbl8.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl8.ForeColor = System.Drawing.Color.Black
        Me.NameLbl8.Location = New System.Drawing.Point(167, 246)
        Me.NameLbl8.Name = "NameLbl8"
        Me.NameLbl8.Size = New System.Drawing.Size(217, 27)
        Me.NameLbl8.TabIndex = 605
        Me.NameLbl8.Text = "コード/カルテNo/電話"
        Me.NameLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl7
        '
        Me.NameLbl7.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl7.ForeColor = System.Drawing.Color.Black
        Me.NameLbl7.Location = New System.Drawing.Point(167, 221)
        Me.NameLbl7.Name = "NameLbl7"
        Me.NameLbl7.Size = New System.Drawing.Size(217, 27)
        Me.NameLbl7.TabIndex = 604
        Me.NameLbl7.Text = "コード/カルテNo/電話"
        Me.NameLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl6
        '
        Me.NameLbl6.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl6.ForeColor = System.Drawing.Color.Black
        Me.NameLbl6.Location = New System.Drawing.Point(167, 195)
        Me.NameLbl6.Name = "NameLbl6"
        Me.NameLbl6.Size = New System.Drawing.Size(217, 27)
        Me.NameLbl6.TabIndex = 603
        Me.NameLbl6.Text = "コード/カルテNo/電話"
        Me.NameLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl5
        '
        Me.NameLbl5.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl5.ForeColor = System.Drawing.Color.Black
        Me.NameLbl5.Location = New System.Drawing.Point(167, 169)
        Me.NameLbl5.Name = "NameLbl5"
        Me.NameLbl5.Size = New System.Drawing.Size(217, 27)
        Me.NameLbl5.TabIndex = 602
        Me.NameLbl5.Text = "コード/カルテNo/電話"
        Me.NameLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CodeLbl1
        '
        Me.CodeLbl1.BackColor = System.Drawing.Color.Transparent
        Me.CodeLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl1.ForeColor = System.Drawing.Color.Black
        Me.CodeLbl1.Location = New System.Drawing.Point(12, 66)
        Me.CodeLbl1.Name = "CodeLbl1"
        Me.CodeLbl1.Size = New System.Drawing.Size(156, 27)
        Me.CodeLbl1.TabIndex = 606
        Me.CodeLbl1.Text = "99999(99999)"
        Me.CodeLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl2
        '
        Me.CodeLbl2.BackColor = System.Drawing.Color.Transparent
        Me.CodeLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl2.ForeColor = System.Drawing.Color.Black
        Me.CodeLbl2.Location = New System.Drawing.Point(12, 92)
        Me.CodeLbl2.Name = "CodeLbl2"
        Me.CodeLbl2.Size = New System.Drawing.Size(156, 27)
        Me.CodeLbl2.TabIndex = 607
        Me.CodeLbl2.Text = "99999(99999)"
        Me.CodeLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl3
        '
        Me.CodeLbl3.BackColor = System.Drawing.Color.Transparent
        Me.CodeLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl3.ForeColor = System.Drawing.Color.Black
        Me.CodeLbl3.Location = New System.Drawing.Point(12, 117)
        Me.CodeLbl3.Name = "CodeLbl3"
        Me.CodeLbl3.Size = New System.Drawing.Size(156, 27)
        Me.CodeLbl3.TabIndex = 608
        Me.CodeLbl3.Text = "99999(99999)"
        Me.CodeLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl4
        '
        Me.CodeLbl4.BackColor = System.Drawing.Color.Transparent
        Me.CodeLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl4.ForeColor = System.Drawing.Color.Black
        Me.CodeLbl4.Location = New System.Drawing.Point(12, 143)
        Me.CodeLbl4.Name = "CodeLbl4"
        Me.CodeLbl4.Size = New System.Drawing.Size(156, 27)
        Me.CodeLbl4.TabIndex = 609
        Me.CodeLbl4.Text = "99999(99999)"
        Me.CodeLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl5
        '
        Me.CodeLbl5.BackColor = System.Drawing.Color.Transparent
        Me.CodeLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl5.ForeColor = System.Drawing.Color.Black
        Me.CodeLbl5.Location = New System.Drawing.Point(12, 169)
        Me.CodeLbl5.Name = "CodeLbl5"
        Me.CodeLbl5.Size = New System.Drawing.Size(156, 27)
        Me.CodeLbl5.TabIndex = 610
        Me.CodeLbl5.Text = "99999(99999)"
        Me.CodeLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl8
        '
        Me.CodeLbl8.BackColor = System.Drawing.Color.Transparent
        Me.CodeLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl8.ForeColor = System.Drawing.Color.Black
        Me.CodeLbl8.Location = New System.Drawing.Point(12, 246)
        Me.CodeLbl8.Name = "CodeLbl8"
        Me.CodeLbl8.Size = New System.Drawing.Size(156, 27)
        Me.CodeLbl8.TabIndex = 613
        Me.CodeLbl8.Text = "99999(99999)"
        Me.CodeLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl7
        '
        Me.CodeLbl7.BackColor = System.Drawing.Color.Transparent
        Me.CodeLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl7.ForeColor = System.Drawing.Color.Black
        Me.CodeLbl7.Location = New System.Drawing.Point(12, 221)
        Me.CodeLbl7.Name = "CodeLbl7"
        Me.CodeLbl7.Size = New System.Drawing.Size(156, 27)
        Me.CodeLbl7.TabIndex = 612
        Me.CodeLbl7.Text = "99999(99999)"
        Me.CodeLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl6
        '
        Me.CodeLbl6.BackColor = System.Drawing.Color.Transparent
        Me.CodeLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl6.ForeColor = System.Drawing.Color.Black
        Me.CodeLbl6.Location = New System.Drawing.Point(12, 195)
        Me.CodeLbl6.Name = "CodeLbl6"
        Me.CodeLbl6.Size = New System.Drawing.Size(156, 27)
        Me.CodeLbl6.TabIndex = 611
        Me.CodeLbl6.Text = "99999(99999)"
        Me.CodeLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Wnd_POS_TksSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 336)
        Me.Controls.Add(Me.CodeLbl8)
        Me.Controls.Add(Me.CodeLbl7)
        Me.Controls.Add(Me.CodeLbl6)
        Me.Controls.Add(Me.CodeLbl5)
        Me.Controls.Add(Me.CodeLbl4)
        Me.Controls.Add(Me.CodeLbl3)
        Me.Controls.Add(Me.CodeLbl2)
        Me.Controls.Add(Me.CodeLbl1)
        Me.Controls.Add(Me.NameLbl8)
        Me.Controls.Add(Me.NameLbl7)
        Me.Controls.Add(Me.NameLbl6)
        Me.Controls.Add(Me.NameLbl5)
        Me.Controls.Add(Me.NameLbl4)
        Me.Controls.Add(Me.NameLbl3)
        Me.Controls.Add(Me.NameLbl2)
        Me.Controls.Add(Me.NameLbl1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label13)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_POS_TksSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "レジ精算"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents NameLbl1 As System.Windows.Forms.Label
    Friend WithEvents NameLbl2 As System.Windows.Forms.Label
    Friend WithEvents NameLbl3 As System.Windows.Forms.Label
    Friend WithEvents NameLbl4 As System.Windows.Forms.Label
    Friend WithEvents NameLbl8 As System.Windows.Forms.Label
    Friend WithEvents NameLbl7 As System.Windows.Forms.Label
    Friend WithEvents NameLbl6 As System.Windows.Forms.Label
    Friend WithEvents NameLbl5 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl1 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl2 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl3 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl4 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl5 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl8 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl7 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl6 As System.Windows.Forms.Label

End Class
