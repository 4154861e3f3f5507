<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_SystemCSVInport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_SystemCSVInport))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PB1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CLbl1 = New System.Windows.Forms.Label()
        Me.CLbl2 = New System.Windows.Forms.Label()
        Me.CLbl3 = New System.Windows.Forms.Label()
        Me.CLbl4 = New System.Windows.Forms.Label()
        Me.CLbl5 = New System.Windows.Forms.Label()
        Me.ClBL6 = New System.Windows.Forms.Label()
        Me.CLbl7 = New System.Windows.Forms.Label()
        Me.CLbl8 = New System.Windows.Forms.Label()
        Me.CLbl9 = New System.Windows.Forms.Label()
        Me.CLbl10 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.CLbl11 = New System.Windows.Forms.Label()
        Me.CLbl12 = New System.Windows.Forms.Label()
        Me.CLbl13 = New System.Windows.Forms.Label()
        Me.CLbl14 = New System.Windows.Forms.Label()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 23)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "読込ｧｲﾙ"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(82, 39)
        Me.TextBox1.MaxLength = 32767
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(738, 23)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "********"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.PB1)
        Me.Panel1.Location = New System.Drawing.Point(826, 60)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(181, 99)
        Me.Panel1.TabIndex = 159
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label14.Location = New System.Drawing.Point(47, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 16)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "取得中・・・"
        '
        'PB1
        '
        Me.PB1.Location = New System.Drawing.Point(23, 42)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(71, 14)
        Me.PB1.TabIndex = 0
        '
        'Timer1
        '
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(708, 520)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 24)
        Me.Button1.TabIndex = 280
        Me.Button1.Text = "F7:読込"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(789, 520)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(81, 24)
        Me.Button2.TabIndex = 282
        Me.Button2.Text = "F9:中止"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CLbl1
        '
        Me.CLbl1.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl1.Location = New System.Drawing.Point(82, 170)
        Me.CLbl1.Name = "CLbl1"
        Me.CLbl1.Size = New System.Drawing.Size(146, 24)
        Me.CLbl1.TabIndex = 331
        Me.CLbl1.Text = "性別(1:男 2:女)"
        Me.CLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl2
        '
        Me.CLbl2.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl2.Location = New System.Drawing.Point(82, 195)
        Me.CLbl2.Name = "CLbl2"
        Me.CLbl2.Size = New System.Drawing.Size(146, 24)
        Me.CLbl2.TabIndex = 332
        Me.CLbl2.Text = "999"
        Me.CLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl3
        '
        Me.CLbl3.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl3.Location = New System.Drawing.Point(82, 220)
        Me.CLbl3.Name = "CLbl3"
        Me.CLbl3.Size = New System.Drawing.Size(146, 24)
        Me.CLbl3.TabIndex = 333
        Me.CLbl3.Text = "999"
        Me.CLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl4
        '
        Me.CLbl4.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl4.Location = New System.Drawing.Point(82, 245)
        Me.CLbl4.Name = "CLbl4"
        Me.CLbl4.Size = New System.Drawing.Size(146, 24)
        Me.CLbl4.TabIndex = 334
        Me.CLbl4.Text = "999"
        Me.CLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl5
        '
        Me.CLbl5.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl5.Location = New System.Drawing.Point(82, 270)
        Me.CLbl5.Name = "CLbl5"
        Me.CLbl5.Size = New System.Drawing.Size(146, 24)
        Me.CLbl5.TabIndex = 335
        Me.CLbl5.Text = "999"
        Me.CLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClBL6
        '
        Me.ClBL6.BackColor = System.Drawing.Color.PaleGreen
        Me.ClBL6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClBL6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClBL6.Location = New System.Drawing.Point(82, 295)
        Me.ClBL6.Name = "ClBL6"
        Me.ClBL6.Size = New System.Drawing.Size(146, 24)
        Me.ClBL6.TabIndex = 336
        Me.ClBL6.Text = "999"
        Me.ClBL6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl7
        '
        Me.CLbl7.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl7.Location = New System.Drawing.Point(82, 320)
        Me.CLbl7.Name = "CLbl7"
        Me.CLbl7.Size = New System.Drawing.Size(146, 24)
        Me.CLbl7.TabIndex = 337
        Me.CLbl7.Text = "999"
        Me.CLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl8
        '
        Me.CLbl8.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl8.Location = New System.Drawing.Point(82, 345)
        Me.CLbl8.Name = "CLbl8"
        Me.CLbl8.Size = New System.Drawing.Size(146, 24)
        Me.CLbl8.TabIndex = 338
        Me.CLbl8.Text = "999"
        Me.CLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl9
        '
        Me.CLbl9.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl9.Location = New System.Drawing.Point(82, 370)
        Me.CLbl9.Name = "CLbl9"
        Me.CLbl9.Size = New System.Drawing.Size(146, 24)
        Me.CLbl9.TabIndex = 339
        Me.CLbl9.Text = "999"
        Me.CLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl10
        '
        Me.CLbl10.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl10.Location = New System.Drawing.Point(82, 395)
        Me.CLbl10.Name = "CLbl10"
        Me.CLbl10.Size = New System.Drawing.Size(146, 24)
        Me.CLbl10.TabIndex = 340
        Me.CLbl10.Text = "999"
        Me.CLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(229, 169)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox1.TabIndex = 341
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(229, 195)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox2.TabIndex = 342
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(229, 220)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox3.TabIndex = 343
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(229, 245)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox4.TabIndex = 344
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(229, 270)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox5.TabIndex = 345
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(229, 295)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox6.TabIndex = 346
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(229, 320)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox7.TabIndex = 347
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(229, 345)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox8.TabIndex = 348
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(229, 370)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox9.TabIndex = 349
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(229, 395)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox10.TabIndex = 350
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CLbl11
        '
        Me.CLbl11.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl11.Location = New System.Drawing.Point(82, 420)
        Me.CLbl11.Name = "CLbl11"
        Me.CLbl11.Size = New System.Drawing.Size(146, 24)
        Me.CLbl11.TabIndex = 370
        Me.CLbl11.Text = "999"
        Me.CLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl12
        '
        Me.CLbl12.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl12.Location = New System.Drawing.Point(82, 445)
        Me.CLbl12.Name = "CLbl12"
        Me.CLbl12.Size = New System.Drawing.Size(146, 24)
        Me.CLbl12.TabIndex = 371
        Me.CLbl12.Text = "999"
        Me.CLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl13
        '
        Me.CLbl13.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl13.Location = New System.Drawing.Point(82, 470)
        Me.CLbl13.Name = "CLbl13"
        Me.CLbl13.Size = New System.Drawing.Size(146, 24)
        Me.CLbl13.TabIndex = 372
        Me.CLbl13.Text = "999"
        Me.CLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CLbl14
        '
        Me.CLbl14.BackColor = System.Drawing.Color.PaleGreen
        Me.CLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLbl14.Location = New System.Drawing.Point(82, 495)
        Me.CLbl14.Name = "CLbl14"
        Me.CLbl14.Size = New System.Drawing.Size(146, 24)
        Me.CLbl14.TabIndex = 373
        Me.CLbl14.Text = "999"
        Me.CLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox11
        '
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(229, 420)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox11.TabIndex = 374
        '
        'ComboBox12
        '
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(229, 445)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox12.TabIndex = 375
        '
        'ComboBox13
        '
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox13.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(229, 470)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox13.TabIndex = 376
        '
        'ComboBox14
        '
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(229, 495)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(332, 24)
        Me.ComboBox14.TabIndex = 377
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(564, 169)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(25, 349)
        Me.VScrollBar1.TabIndex = 392
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Aquamarine
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(166, 91)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(124, 23)
        Me.Label21.TabIndex = 445
        Me.Label21.Text = "2:読み飛ばす"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Aquamarine
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(99, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(66, 23)
        Me.Label20.TabIndex = 444
        Me.Label20.Text = "1:読込"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(82, 91)
        Me.TextBox2.MaxLength = 1
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(16, 23)
        Me.TextBox2.TabIndex = 443
        Me.TextBox2.Text = "********"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(25, 94)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 20)
        Me.Label19.TabIndex = 442
        Me.Label19.Text = "１行目"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Gold
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(166, 116)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(183, 23)
        Me.Label24.TabIndex = 449
        Me.Label24.Text = "2:削除してから追記"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Lime
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(99, 116)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(66, 23)
        Me.Label23.TabIndex = 448
        Me.Label23.Text = "1:追記"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(82, 116)
        Me.TextBox3.MaxLength = 1
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(16, 23)
        Me.TextBox3.TabIndex = 447
        Me.TextBox3.Text = "********"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(7, 119)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(85, 20)
        Me.Label22.TabIndex = 446
        Me.Label22.Text = "追記方法"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(77, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(629, 23)
        Me.Label1.TabIndex = 451
        Me.Label1.Text = "(1) 顧客ﾃﾞｰﾀﾌｧｲﾙ(CSV,ｶﾝﾏ区切りTXT)を指定してください。"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(77, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 23)
        Me.Label2.TabIndex = 452
        Me.Label2.Text = "(2) 読込条件を指定してください。"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(76, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(567, 23)
        Me.Label4.TabIndex = 453
        Me.Label4.Text = "(3) 読み込むﾃﾞｰﾀﾌｨｰﾙﾄﾞを指定して[F7:読込]を押してください。"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(820, 38)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 25)
        Me.Button3.TabIndex = 454
        Me.Button3.Text = "▼"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(634, 71)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(87, 52)
        Me.Panel2.TabIndex = 455
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(592, 169)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(278, 349)
        Me.ListView1.TabIndex = 456
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button15.Location = New System.Drawing.Point(333, 520)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(121, 24)
        Me.Button15.TabIndex = 458
        Me.Button15.Text = "後のﾚｺｰﾄﾞx10"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(82, 520)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(120, 24)
        Me.Button14.TabIndex = 457
        Me.Button14.Text = "前のﾚｺｰﾄﾞx10"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(199, 524)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(162, 23)
        Me.Label35.TabIndex = 459
        Me.Label35.Text = "現在ﾚｺｰﾄﾞ=***"
        '
        'Wnd_SystemCSVInport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(878, 546)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.ComboBox14)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.ComboBox11)
        Me.Controls.Add(Me.CLbl14)
        Me.Controls.Add(Me.CLbl13)
        Me.Controls.Add(Me.CLbl12)
        Me.Controls.Add(Me.CLbl11)
        Me.Controls.Add(Me.ComboBox10)
        Me.Controls.Add(Me.ComboBox9)
        Me.Controls.Add(Me.ComboBox8)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CLbl10)
        Me.Controls.Add(Me.CLbl9)
        Me.Controls.Add(Me.CLbl8)
        Me.Controls.Add(Me.CLbl7)
        Me.Controls.Add(Me.ClBL6)
        Me.Controls.Add(Me.CLbl5)
        Me.Controls.Add(Me.CLbl4)
        Me.Controls.Add(Me.CLbl3)
        Me.Controls.Add(Me.CLbl2)
        Me.Controls.Add(Me.CLbl1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Label35)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_SystemCSVInport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "顧客データ一括読込"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CLbl1 As System.Windows.Forms.Label
    Friend WithEvents CLbl2 As System.Windows.Forms.Label
    Friend WithEvents CLbl3 As System.Windows.Forms.Label
    Friend WithEvents CLbl4 As System.Windows.Forms.Label
    Friend WithEvents CLbl5 As System.Windows.Forms.Label
    Friend WithEvents ClBL6 As System.Windows.Forms.Label
    Friend WithEvents CLbl7 As System.Windows.Forms.Label
    Friend WithEvents CLbl8 As System.Windows.Forms.Label
    Friend WithEvents CLbl9 As System.Windows.Forms.Label
    Friend WithEvents CLbl10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CLbl11 As System.Windows.Forms.Label
    Friend WithEvents CLbl12 As System.Windows.Forms.Label
    Friend WithEvents CLbl13 As System.Windows.Forms.Label
    Friend WithEvents CLbl14 As System.Windows.Forms.Label
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
End Class
