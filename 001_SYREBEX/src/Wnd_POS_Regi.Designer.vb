Partial Class Wnd_POS_Regi
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_POS_Regi))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.PB1 = New System.Windows.Forms.ProgressBar
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.AddNewLbl = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TksKanaLbl = New System.Windows.Forms.Label
        Me.Bikou2 = New System.Windows.Forms.TextBox
        Me.ZLbl1 = New System.Windows.Forms.Label
        Me.PLbl1 = New System.Windows.Forms.Label
        Me.NLbl1 = New System.Windows.Forms.Label
        Me.TotalLbl = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.NebikiTitleLbl2 = New System.Windows.Forms.Label
        Me.Nebiki2Lbl = New System.Windows.Forms.Label
        Me.TaxTitleLbl = New System.Windows.Forms.Label
        Me.TaxLbl = New System.Windows.Forms.Label
        Me.NebikiTitleLbl1 = New System.Windows.Forms.Label
        Me.Nebiki1Lbl = New System.Windows.Forms.Label
        Me.minTotalTitleLbl = New System.Windows.Forms.Label
        Me.MinTotalLbl = New System.Windows.Forms.Label
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.Label56 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.TksButton = New System.Windows.Forms.Button
        Me.TksLbl = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.StaffButton = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.StaffLbl = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.StaffHelp1Button = New System.Windows.Forms.Button
        Me.StaffHelp2Button = New System.Windows.Forms.Button
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.WokTimeLbl = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ItemButton1 = New System.Windows.Forms.Button
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.ItemLbl1 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.StaffHelp1Lbl = New System.Windows.Forms.Label
        Me.StaffHelp2Lbl = New System.Windows.Forms.Label
        Me.PointLbl = New System.Windows.Forms.Label
        Me.ItemLbl2 = New System.Windows.Forms.Label
        Me.ItemButton2 = New System.Windows.Forms.Button
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.NLbl2 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Plbl2 = New System.Windows.Forms.Label
        Me.ZLbl2 = New System.Windows.Forms.Label
        Me.ItemLbl3 = New System.Windows.Forms.Label
        Me.ItemButton3 = New System.Windows.Forms.Button
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.NLbl3 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.PLbl3 = New System.Windows.Forms.Label
        Me.ZLbl3 = New System.Windows.Forms.Label
        Me.PLbl4 = New System.Windows.Forms.Label
        Me.ZLbl4 = New System.Windows.Forms.Label
        Me.ItemLbl4 = New System.Windows.Forms.Label
        Me.ItemButton4 = New System.Windows.Forms.Button
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.NLbl4 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.PB1)
        Me.Panel1.Location = New System.Drawing.Point(888, 182)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(140, 99)
        Me.Panel1.TabIndex = 159
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(8, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(160, 24)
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
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(325, 430)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(146, 45)
        Me.Button3.TabIndex = 272
        Me.Button3.Text = "S+F3:初期化"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(62, 430)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(63, 45)
        Me.Button4.TabIndex = 275
        Me.Button4.Text = "<<"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(126, 430)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(63, 45)
        Me.Button5.TabIndex = 276
        Me.Button5.Text = ">>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(515, 430)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 45)
        Me.Button2.TabIndex = 279
        Me.Button2.Text = "F6:新規"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(640, 430)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(127, 45)
        Me.Button1.TabIndex = 280
        Me.Button1.Text = "F9:終了"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'AddNewLbl
        '
        Me.AddNewLbl.BackColor = System.Drawing.Color.CornflowerBlue
        Me.AddNewLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddNewLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddNewLbl.ForeColor = System.Drawing.Color.White
        Me.AddNewLbl.Location = New System.Drawing.Point(689, 1)
        Me.AddNewLbl.Name = "AddNewLbl"
        Me.AddNewLbl.Size = New System.Drawing.Size(78, 35)
        Me.AddNewLbl.TabIndex = 294
        Me.AddNewLbl.Text = "新規"
        Me.AddNewLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(561, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 31)
        Me.Label3.TabIndex = 296
        Me.Label3.Text = "No."
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(4, 39)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 32)
        Me.Label18.TabIndex = 328
        Me.Label18.Text = "顧客"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox1.Location = New System.Drawing.Point(62, 37)
        Me.TextBox1.MaxLength = 50
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(91, 34)
        Me.TextBox1.TabIndex = 331
        Me.TextBox1.Text = "99999"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TksKanaLbl
        '
        Me.TksKanaLbl.BackColor = System.Drawing.Color.Transparent
        Me.TksKanaLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TksKanaLbl.ForeColor = System.Drawing.Color.White
        Me.TksKanaLbl.Location = New System.Drawing.Point(193, 21)
        Me.TksKanaLbl.Name = "TksKanaLbl"
        Me.TksKanaLbl.Size = New System.Drawing.Size(230, 19)
        Me.TksKanaLbl.TabIndex = 422
        Me.TksKanaLbl.Text = "ﾌﾘｶﾞﾅ ﾀﾛｳ"
        '
        'Bikou2
        '
        Me.Bikou2.BackColor = System.Drawing.Color.White
        Me.Bikou2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Bikou2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Bikou2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Bikou2.Location = New System.Drawing.Point(0, 0)
        Me.Bikou2.MaxLength = 30000
        Me.Bikou2.Multiline = True
        Me.Bikou2.Name = "Bikou2"
        Me.Bikou2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Bikou2.Size = New System.Drawing.Size(330, 55)
        Me.Bikou2.TabIndex = 365
        Me.Bikou2.Text = "9999/99/99"
        Me.Bikou2.Visible = False
        '
        'ZLbl1
        '
        Me.ZLbl1.BackColor = System.Drawing.Color.Honeydew
        Me.ZLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl1.ForeColor = System.Drawing.Color.Green
        Me.ZLbl1.Location = New System.Drawing.Point(606, 213)
        Me.ZLbl1.Name = "ZLbl1"
        Me.ZLbl1.Size = New System.Drawing.Size(36, 34)
        Me.ZLbl1.TabIndex = 452
        Me.ZLbl1.Text = "税"
        Me.ZLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PLbl1
        '
        Me.PLbl1.BackColor = System.Drawing.Color.White
        Me.PLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl1.ForeColor = System.Drawing.Color.Pink
        Me.PLbl1.Location = New System.Drawing.Point(529, 213)
        Me.PLbl1.Name = "PLbl1"
        Me.PLbl1.Size = New System.Drawing.Size(78, 34)
        Me.PLbl1.TabIndex = 453
        Me.PLbl1.Text = "20%ｵﾌ"
        Me.PLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NLbl1
        '
        Me.NLbl1.BackColor = System.Drawing.Color.Transparent
        Me.NLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl1.ForeColor = System.Drawing.Color.White
        Me.NLbl1.Location = New System.Drawing.Point(8, 216)
        Me.NLbl1.Name = "NLbl1"
        Me.NLbl1.Size = New System.Drawing.Size(51, 30)
        Me.NLbl1.TabIndex = 518
        Me.NLbl1.Text = "999"
        Me.NLbl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TotalLbl
        '
        Me.TotalLbl.BackColor = System.Drawing.Color.DarkGreen
        Me.TotalLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TotalLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalLbl.ForeColor = System.Drawing.Color.White
        Me.TotalLbl.Location = New System.Drawing.Point(542, 393)
        Me.TotalLbl.Name = "TotalLbl"
        Me.TotalLbl.Size = New System.Drawing.Size(225, 34)
        Me.TotalLbl.TabIndex = 529
        Me.TotalLbl.Text = "1,000,000"
        Me.TotalLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.LightGreen
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label41.Location = New System.Drawing.Point(501, 393)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(40, 34)
        Me.Label41.TabIndex = 530
        Me.Label41.Text = "計"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NebikiTitleLbl2
        '
        Me.NebikiTitleLbl2.BackColor = System.Drawing.Color.LavenderBlush
        Me.NebikiTitleLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NebikiTitleLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NebikiTitleLbl2.ForeColor = System.Drawing.Color.Red
        Me.NebikiTitleLbl2.Location = New System.Drawing.Point(600, 359)
        Me.NebikiTitleLbl2.Name = "NebikiTitleLbl2"
        Me.NebikiTitleLbl2.Size = New System.Drawing.Size(34, 34)
        Me.NebikiTitleLbl2.TabIndex = 532
        Me.NebikiTitleLbl2.Text = "▲"
        Me.NebikiTitleLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Nebiki2Lbl
        '
        Me.Nebiki2Lbl.BackColor = System.Drawing.Color.LavenderBlush
        Me.Nebiki2Lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nebiki2Lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Nebiki2Lbl.ForeColor = System.Drawing.Color.Red
        Me.Nebiki2Lbl.Location = New System.Drawing.Point(632, 359)
        Me.Nebiki2Lbl.Name = "Nebiki2Lbl"
        Me.Nebiki2Lbl.Size = New System.Drawing.Size(136, 34)
        Me.Nebiki2Lbl.TabIndex = 531
        Me.Nebiki2Lbl.Text = "1,000,000"
        Me.Nebiki2Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TaxTitleLbl
        '
        Me.TaxTitleLbl.BackColor = System.Drawing.Color.Gray
        Me.TaxTitleLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TaxTitleLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TaxTitleLbl.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.TaxTitleLbl.Location = New System.Drawing.Point(434, 359)
        Me.TaxTitleLbl.Name = "TaxTitleLbl"
        Me.TaxTitleLbl.Size = New System.Drawing.Size(34, 34)
        Me.TaxTitleLbl.TabIndex = 534
        Me.TaxTitleLbl.Text = "税"
        Me.TaxTitleLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TaxLbl
        '
        Me.TaxLbl.BackColor = System.Drawing.Color.Gainsboro
        Me.TaxLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TaxLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TaxLbl.ForeColor = System.Drawing.Color.Gray
        Me.TaxLbl.Location = New System.Drawing.Point(466, 359)
        Me.TaxLbl.Name = "TaxLbl"
        Me.TaxLbl.Size = New System.Drawing.Size(136, 34)
        Me.TaxLbl.TabIndex = 533
        Me.TaxLbl.Text = "1,000,000"
        Me.TaxLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NebikiTitleLbl1
        '
        Me.NebikiTitleLbl1.BackColor = System.Drawing.Color.LavenderBlush
        Me.NebikiTitleLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NebikiTitleLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NebikiTitleLbl1.ForeColor = System.Drawing.Color.Red
        Me.NebikiTitleLbl1.Location = New System.Drawing.Point(266, 359)
        Me.NebikiTitleLbl1.Name = "NebikiTitleLbl1"
        Me.NebikiTitleLbl1.Size = New System.Drawing.Size(34, 34)
        Me.NebikiTitleLbl1.TabIndex = 536
        Me.NebikiTitleLbl1.Text = "▲"
        Me.NebikiTitleLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Nebiki1Lbl
        '
        Me.Nebiki1Lbl.BackColor = System.Drawing.Color.LavenderBlush
        Me.Nebiki1Lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nebiki1Lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Nebiki1Lbl.ForeColor = System.Drawing.Color.Red
        Me.Nebiki1Lbl.Location = New System.Drawing.Point(299, 359)
        Me.Nebiki1Lbl.Name = "Nebiki1Lbl"
        Me.Nebiki1Lbl.Size = New System.Drawing.Size(136, 34)
        Me.Nebiki1Lbl.TabIndex = 535
        Me.Nebiki1Lbl.Text = "1,000,000"
        Me.Nebiki1Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'minTotalTitleLbl
        '
        Me.minTotalTitleLbl.BackColor = System.Drawing.Color.Gray
        Me.minTotalTitleLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.minTotalTitleLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.minTotalTitleLbl.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.minTotalTitleLbl.Location = New System.Drawing.Point(564, 359)
        Me.minTotalTitleLbl.Name = "minTotalTitleLbl"
        Me.minTotalTitleLbl.Size = New System.Drawing.Size(64, 34)
        Me.minTotalTitleLbl.TabIndex = 538
        Me.minTotalTitleLbl.Text = "小計"
        Me.minTotalTitleLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MinTotalLbl
        '
        Me.MinTotalLbl.BackColor = System.Drawing.Color.Honeydew
        Me.MinTotalLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MinTotalLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MinTotalLbl.ForeColor = System.Drawing.Color.Green
        Me.MinTotalLbl.Location = New System.Drawing.Point(628, 359)
        Me.MinTotalLbl.Name = "MinTotalLbl"
        Me.MinTotalLbl.Size = New System.Drawing.Size(140, 34)
        Me.MinTotalLbl.TabIndex = 537
        Me.MinTotalLbl.Text = "1,000,000"
        Me.MinTotalLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(54, 60)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(260, 24)
        Me.Label56.TabIndex = 17
        Me.Label56.Text = "レシート発行中・・・"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label56)
        Me.Panel2.Location = New System.Drawing.Point(740, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(288, 144)
        Me.Panel2.TabIndex = 566
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(602, 3)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(81, 31)
        Me.Label38.TabIndex = 567
        Me.Label38.Text = "99999"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(440, 5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(124, 31)
        Me.Label39.TabIndex = 568
        Me.Label39.Text = "99/99/99"
        '
        'TksButton
        '
        Me.TksButton.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TksButton.Location = New System.Drawing.Point(152, 36)
        Me.TksButton.Name = "TksButton"
        Me.TksButton.Size = New System.Drawing.Size(37, 36)
        Me.TksButton.TabIndex = 569
        Me.TksButton.Text = "▼"
        Me.TksButton.UseVisualStyleBackColor = True
        '
        'TksLbl
        '
        Me.TksLbl.BackColor = System.Drawing.Color.Azure
        Me.TksLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TksLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TksLbl.ForeColor = System.Drawing.Color.Blue
        Me.TksLbl.Location = New System.Drawing.Point(188, 37)
        Me.TksLbl.Name = "TksLbl"
        Me.TksLbl.Size = New System.Drawing.Size(454, 34)
        Me.TksLbl.TabIndex = 570
        Me.TksLbl.Text = "○○　○○○○(○○P)"
        Me.TksLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(4, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 32)
        Me.Label8.TabIndex = 571
        Me.Label8.Text = "ｽﾀｯﾌ"
        '
        'StaffButton
        '
        Me.StaffButton.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StaffButton.Location = New System.Drawing.Point(152, 72)
        Me.StaffButton.Name = "StaffButton"
        Me.StaffButton.Size = New System.Drawing.Size(37, 36)
        Me.StaffButton.TabIndex = 573
        Me.StaffButton.Text = "▼"
        Me.StaffButton.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox2.Location = New System.Drawing.Point(62, 73)
        Me.TextBox2.MaxLength = 50
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(91, 34)
        Me.TextBox2.TabIndex = 572
        Me.TextBox2.Text = "99999"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StaffLbl
        '
        Me.StaffLbl.BackColor = System.Drawing.Color.MistyRose
        Me.StaffLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StaffLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StaffLbl.ForeColor = System.Drawing.Color.DarkRed
        Me.StaffLbl.Location = New System.Drawing.Point(189, 73)
        Me.StaffLbl.Name = "StaffLbl"
        Me.StaffLbl.Size = New System.Drawing.Size(279, 34)
        Me.StaffLbl.TabIndex = 574
        Me.StaffLbl.Text = "○○　○○○○(○○P)"
        Me.StaffLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox3.Location = New System.Drawing.Point(62, 109)
        Me.TextBox3.MaxLength = 50
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(91, 34)
        Me.TextBox3.TabIndex = 576
        Me.TextBox3.Text = "99999"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(7, 111)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 32)
        Me.Label11.TabIndex = 575
        Me.Label11.Text = "ﾍﾙﾌﾟ"
        '
        'StaffHelp1Button
        '
        Me.StaffHelp1Button.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StaffHelp1Button.Location = New System.Drawing.Point(152, 108)
        Me.StaffHelp1Button.Name = "StaffHelp1Button"
        Me.StaffHelp1Button.Size = New System.Drawing.Size(37, 36)
        Me.StaffHelp1Button.TabIndex = 577
        Me.StaffHelp1Button.Text = "▼"
        Me.StaffHelp1Button.UseVisualStyleBackColor = True
        '
        'StaffHelp2Button
        '
        Me.StaffHelp2Button.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StaffHelp2Button.Location = New System.Drawing.Point(152, 144)
        Me.StaffHelp2Button.Name = "StaffHelp2Button"
        Me.StaffHelp2Button.Size = New System.Drawing.Size(37, 36)
        Me.StaffHelp2Button.TabIndex = 581
        Me.StaffHelp2Button.Text = "▼"
        Me.StaffHelp2Button.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox4.Location = New System.Drawing.Point(62, 145)
        Me.TextBox4.MaxLength = 50
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(91, 34)
        Me.TextBox4.TabIndex = 580
        Me.TextBox4.Text = "99999"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(7, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 32)
        Me.Label5.TabIndex = 579
        Me.Label5.Text = "ﾍﾙﾌﾟ"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(470, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 32)
        Me.Label6.TabIndex = 583
        Me.Label6.Text = "時間"
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox5.Location = New System.Drawing.Point(529, 109)
        Me.TextBox5.MaxLength = 2
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(42, 34)
        Me.TextBox5.TabIndex = 584
        Me.TextBox5.Text = "99"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(570, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 32)
        Me.Label2.TabIndex = 585
        Me.Label2.Text = "時"
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox6.Location = New System.Drawing.Point(600, 109)
        Me.TextBox6.MaxLength = 2
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(42, 34)
        Me.TextBox6.TabIndex = 586
        Me.TextBox6.Text = "99"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(641, 114)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 32)
        Me.Label7.TabIndex = 587
        Me.Label7.Text = "分～"
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox7.Location = New System.Drawing.Point(529, 144)
        Me.TextBox7.MaxLength = 2
        Me.TextBox7.Multiline = True
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(42, 34)
        Me.TextBox7.TabIndex = 588
        Me.TextBox7.Text = "99"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(570, 149)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 32)
        Me.Label13.TabIndex = 589
        Me.Label13.Text = "時"
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox8.Location = New System.Drawing.Point(600, 144)
        Me.TextBox8.MaxLength = 2
        Me.TextBox8.Multiline = True
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(42, 34)
        Me.TextBox8.TabIndex = 590
        Me.TextBox8.Text = "99"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(641, 149)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 32)
        Me.Label15.TabIndex = 591
        Me.Label15.Text = "分"
        '
        'WokTimeLbl
        '
        Me.WokTimeLbl.BackColor = System.Drawing.Color.Transparent
        Me.WokTimeLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WokTimeLbl.ForeColor = System.Drawing.Color.White
        Me.WokTimeLbl.Location = New System.Drawing.Point(668, 148)
        Me.WokTimeLbl.Name = "WokTimeLbl"
        Me.WokTimeLbl.Size = New System.Drawing.Size(105, 32)
        Me.WokTimeLbl.TabIndex = 592
        Me.WokTimeLbl.Text = "(120分)"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(463, 150)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(99, 32)
        Me.Label17.TabIndex = 593
        Me.Label17.Text = "(24H)"
        '
        'ItemButton1
        '
        Me.ItemButton1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemButton1.Location = New System.Drawing.Point(152, 212)
        Me.ItemButton1.Name = "ItemButton1"
        Me.ItemButton1.Size = New System.Drawing.Size(37, 36)
        Me.ItemButton1.TabIndex = 595
        Me.ItemButton1.Text = "▼"
        Me.ItemButton1.UseVisualStyleBackColor = True
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox9.Location = New System.Drawing.Point(62, 213)
        Me.TextBox9.MaxLength = 50
        Me.TextBox9.Multiline = True
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(91, 34)
        Me.TextBox9.TabIndex = 594
        Me.TextBox9.Text = "99999"
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ItemLbl1
        '
        Me.ItemLbl1.BackColor = System.Drawing.Color.White
        Me.ItemLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemLbl1.ForeColor = System.Drawing.Color.DarkGreen
        Me.ItemLbl1.Location = New System.Drawing.Point(189, 214)
        Me.ItemLbl1.Name = "ItemLbl1"
        Me.ItemLbl1.Size = New System.Drawing.Size(418, 32)
        Me.ItemLbl1.TabIndex = 596
        Me.ItemLbl1.Text = "商品名（短い方）"
        Me.ItemLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox10.Location = New System.Drawing.Point(642, 213)
        Me.TextBox10.MaxLength = 50
        Me.TextBox10.Multiline = True
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(126, 34)
        Me.TextBox10.TabIndex = 597
        Me.TextBox10.Text = "999,999"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StaffHelp1Lbl
        '
        Me.StaffHelp1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.StaffHelp1Lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StaffHelp1Lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StaffHelp1Lbl.ForeColor = System.Drawing.Color.DarkRed
        Me.StaffHelp1Lbl.Location = New System.Drawing.Point(189, 109)
        Me.StaffHelp1Lbl.Name = "StaffHelp1Lbl"
        Me.StaffHelp1Lbl.Size = New System.Drawing.Size(279, 34)
        Me.StaffHelp1Lbl.TabIndex = 598
        Me.StaffHelp1Lbl.Text = "○○　○○○○(○○P)"
        Me.StaffHelp1Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StaffHelp2Lbl
        '
        Me.StaffHelp2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.StaffHelp2Lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StaffHelp2Lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StaffHelp2Lbl.ForeColor = System.Drawing.Color.DarkRed
        Me.StaffHelp2Lbl.Location = New System.Drawing.Point(189, 145)
        Me.StaffHelp2Lbl.Name = "StaffHelp2Lbl"
        Me.StaffHelp2Lbl.Size = New System.Drawing.Size(279, 34)
        Me.StaffHelp2Lbl.TabIndex = 599
        Me.StaffHelp2Lbl.Text = "○○　○○○○(○○P)"
        Me.StaffHelp2Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PointLbl
        '
        Me.PointLbl.BackColor = System.Drawing.Color.MistyRose
        Me.PointLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PointLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PointLbl.ForeColor = System.Drawing.Color.DarkRed
        Me.PointLbl.Location = New System.Drawing.Point(644, 37)
        Me.PointLbl.Name = "PointLbl"
        Me.PointLbl.Size = New System.Drawing.Size(123, 34)
        Me.PointLbl.TabIndex = 600
        Me.PointLbl.Text = "99P"
        Me.PointLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemLbl2
        '
        Me.ItemLbl2.BackColor = System.Drawing.Color.White
        Me.ItemLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemLbl2.ForeColor = System.Drawing.Color.DarkGreen
        Me.ItemLbl2.Location = New System.Drawing.Point(189, 249)
        Me.ItemLbl2.Name = "ItemLbl2"
        Me.ItemLbl2.Size = New System.Drawing.Size(418, 32)
        Me.ItemLbl2.TabIndex = 604
        Me.ItemLbl2.Text = "商品名（短い方）"
        Me.ItemLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ItemButton2
        '
        Me.ItemButton2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemButton2.Location = New System.Drawing.Point(152, 247)
        Me.ItemButton2.Name = "ItemButton2"
        Me.ItemButton2.Size = New System.Drawing.Size(37, 36)
        Me.ItemButton2.TabIndex = 603
        Me.ItemButton2.Text = "▼"
        Me.ItemButton2.UseVisualStyleBackColor = True
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox11.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox11.Location = New System.Drawing.Point(62, 248)
        Me.TextBox11.MaxLength = 50
        Me.TextBox11.Multiline = True
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(91, 34)
        Me.TextBox11.TabIndex = 602
        Me.TextBox11.Text = "99999"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NLbl2
        '
        Me.NLbl2.BackColor = System.Drawing.Color.Transparent
        Me.NLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl2.ForeColor = System.Drawing.Color.White
        Me.NLbl2.Location = New System.Drawing.Point(8, 251)
        Me.NLbl2.Name = "NLbl2"
        Me.NLbl2.Size = New System.Drawing.Size(51, 30)
        Me.NLbl2.TabIndex = 601
        Me.NLbl2.Text = "999"
        Me.NLbl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox12.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox12.Location = New System.Drawing.Point(642, 248)
        Me.TextBox12.MaxLength = 50
        Me.TextBox12.Multiline = True
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(126, 34)
        Me.TextBox12.TabIndex = 607
        Me.TextBox12.Text = "999,999"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Plbl2
        '
        Me.Plbl2.BackColor = System.Drawing.Color.White
        Me.Plbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Plbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Plbl2.ForeColor = System.Drawing.Color.Pink
        Me.Plbl2.Location = New System.Drawing.Point(529, 248)
        Me.Plbl2.Name = "Plbl2"
        Me.Plbl2.Size = New System.Drawing.Size(78, 34)
        Me.Plbl2.TabIndex = 606
        Me.Plbl2.Text = "20%ｵﾌ"
        Me.Plbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZLbl2
        '
        Me.ZLbl2.BackColor = System.Drawing.Color.Honeydew
        Me.ZLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl2.ForeColor = System.Drawing.Color.Green
        Me.ZLbl2.Location = New System.Drawing.Point(606, 248)
        Me.ZLbl2.Name = "ZLbl2"
        Me.ZLbl2.Size = New System.Drawing.Size(36, 34)
        Me.ZLbl2.TabIndex = 605
        Me.ZLbl2.Text = "税"
        Me.ZLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ItemLbl3
        '
        Me.ItemLbl3.BackColor = System.Drawing.Color.White
        Me.ItemLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemLbl3.ForeColor = System.Drawing.Color.DarkGreen
        Me.ItemLbl3.Location = New System.Drawing.Point(189, 284)
        Me.ItemLbl3.Name = "ItemLbl3"
        Me.ItemLbl3.Size = New System.Drawing.Size(418, 32)
        Me.ItemLbl3.TabIndex = 611
        Me.ItemLbl3.Text = "商品名（短い方）"
        Me.ItemLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ItemButton3
        '
        Me.ItemButton3.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemButton3.Location = New System.Drawing.Point(152, 282)
        Me.ItemButton3.Name = "ItemButton3"
        Me.ItemButton3.Size = New System.Drawing.Size(37, 36)
        Me.ItemButton3.TabIndex = 610
        Me.ItemButton3.Text = "▼"
        Me.ItemButton3.UseVisualStyleBackColor = True
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox13.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox13.Location = New System.Drawing.Point(62, 283)
        Me.TextBox13.MaxLength = 50
        Me.TextBox13.Multiline = True
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(91, 34)
        Me.TextBox13.TabIndex = 609
        Me.TextBox13.Text = "99999"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NLbl3
        '
        Me.NLbl3.BackColor = System.Drawing.Color.Transparent
        Me.NLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl3.ForeColor = System.Drawing.Color.White
        Me.NLbl3.Location = New System.Drawing.Point(8, 286)
        Me.NLbl3.Name = "NLbl3"
        Me.NLbl3.Size = New System.Drawing.Size(51, 30)
        Me.NLbl3.TabIndex = 608
        Me.NLbl3.Text = "999"
        Me.NLbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox14.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox14.Location = New System.Drawing.Point(642, 283)
        Me.TextBox14.MaxLength = 50
        Me.TextBox14.Multiline = True
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(126, 34)
        Me.TextBox14.TabIndex = 614
        Me.TextBox14.Text = "999,999"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PLbl3
        '
        Me.PLbl3.BackColor = System.Drawing.Color.White
        Me.PLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl3.ForeColor = System.Drawing.Color.Pink
        Me.PLbl3.Location = New System.Drawing.Point(529, 283)
        Me.PLbl3.Name = "PLbl3"
        Me.PLbl3.Size = New System.Drawing.Size(78, 34)
        Me.PLbl3.TabIndex = 613
        Me.PLbl3.Text = "20%ｵﾌ"
        Me.PLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZLbl3
        '
        Me.ZLbl3.BackColor = System.Drawing.Color.Honeydew
        Me.ZLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl3.ForeColor = System.Drawing.Color.Green
        Me.ZLbl3.Location = New System.Drawing.Point(606, 283)
        Me.ZLbl3.Name = "ZLbl3"
        Me.ZLbl3.Size = New System.Drawing.Size(36, 34)
        Me.ZLbl3.TabIndex = 612
        Me.ZLbl3.Text = "税"
        Me.ZLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PLbl4
        '
        Me.PLbl4.BackColor = System.Drawing.Color.White
        Me.PLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl4.ForeColor = System.Drawing.Color.Pink
        Me.PLbl4.Location = New System.Drawing.Point(529, 318)
        Me.PLbl4.Name = "PLbl4"
        Me.PLbl4.Size = New System.Drawing.Size(78, 34)
        Me.PLbl4.TabIndex = 620
        Me.PLbl4.Text = "20%ｵﾌ"
        Me.PLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZLbl4
        '
        Me.ZLbl4.BackColor = System.Drawing.Color.Honeydew
        Me.ZLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl4.ForeColor = System.Drawing.Color.Green
        Me.ZLbl4.Location = New System.Drawing.Point(606, 318)
        Me.ZLbl4.Name = "ZLbl4"
        Me.ZLbl4.Size = New System.Drawing.Size(36, 34)
        Me.ZLbl4.TabIndex = 619
        Me.ZLbl4.Text = "税"
        Me.ZLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ItemLbl4
        '
        Me.ItemLbl4.BackColor = System.Drawing.Color.White
        Me.ItemLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemLbl4.ForeColor = System.Drawing.Color.DarkGreen
        Me.ItemLbl4.Location = New System.Drawing.Point(189, 319)
        Me.ItemLbl4.Name = "ItemLbl4"
        Me.ItemLbl4.Size = New System.Drawing.Size(418, 32)
        Me.ItemLbl4.TabIndex = 618
        Me.ItemLbl4.Text = "商品名（短い方）"
        Me.ItemLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ItemButton4
        '
        Me.ItemButton4.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemButton4.Location = New System.Drawing.Point(152, 317)
        Me.ItemButton4.Name = "ItemButton4"
        Me.ItemButton4.Size = New System.Drawing.Size(37, 36)
        Me.ItemButton4.TabIndex = 617
        Me.ItemButton4.Text = "▼"
        Me.ItemButton4.UseVisualStyleBackColor = True
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox15.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox15.Location = New System.Drawing.Point(62, 318)
        Me.TextBox15.MaxLength = 50
        Me.TextBox15.Multiline = True
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(91, 34)
        Me.TextBox15.TabIndex = 616
        Me.TextBox15.Text = "99999"
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NLbl4
        '
        Me.NLbl4.BackColor = System.Drawing.Color.Transparent
        Me.NLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl4.ForeColor = System.Drawing.Color.White
        Me.NLbl4.Location = New System.Drawing.Point(8, 321)
        Me.NLbl4.Name = "NLbl4"
        Me.NLbl4.Size = New System.Drawing.Size(51, 30)
        Me.NLbl4.TabIndex = 615
        Me.NLbl4.Text = "999"
        Me.NLbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox16.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox16.Location = New System.Drawing.Point(642, 318)
        Me.TextBox16.MaxLength = 50
        Me.TextBox16.Multiline = True
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(126, 34)
        Me.TextBox16.TabIndex = 621
        Me.TextBox16.Text = "999,999"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(61, 186)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(149, 32)
        Me.Label33.TabIndex = 622
        Me.Label33.Text = "技術・商品"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(638, 186)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(78, 32)
        Me.Label34.TabIndex = 623
        Me.Label34.Text = "単価"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(966, 229)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 149)
        Me.VScrollBar1.TabIndex = 624
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(641, 430)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(127, 45)
        Me.Button6.TabIndex = 625
        Me.Button6.Text = "F7:精算"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(190, 430)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(135, 45)
        Me.Button7.TabIndex = 626
        Me.Button7.Text = "F3:1行削除"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Wnd_POS_Regi
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(778, 484)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.PLbl4)
        Me.Controls.Add(Me.ZLbl4)
        Me.Controls.Add(Me.ItemButton4)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.NLbl4)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.PLbl3)
        Me.Controls.Add(Me.ZLbl3)
        Me.Controls.Add(Me.ItemButton3)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.NLbl3)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Plbl2)
        Me.Controls.Add(Me.ZLbl2)
        Me.Controls.Add(Me.ItemButton2)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.NLbl2)
        Me.Controls.Add(Me.PointLbl)
        Me.Controls.Add(Me.StaffHelp2Lbl)
        Me.Controls.Add(Me.StaffHelp1Lbl)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.ItemButton1)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.WokTimeLbl)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.StaffHelp2Button)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.StaffHelp1Button)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.StaffLbl)
        Me.Controls.Add(Me.StaffButton)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TksLbl)
        Me.Controls.Add(Me.TksButton)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.minTotalTitleLbl)
        Me.Controls.Add(Me.MinTotalLbl)
        Me.Controls.Add(Me.NebikiTitleLbl1)
        Me.Controls.Add(Me.Nebiki1Lbl)
        Me.Controls.Add(Me.TaxTitleLbl)
        Me.Controls.Add(Me.TaxLbl)
        Me.Controls.Add(Me.NebikiTitleLbl2)
        Me.Controls.Add(Me.Nebiki2Lbl)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.TotalLbl)
        Me.Controls.Add(Me.NLbl1)
        Me.Controls.Add(Me.PLbl1)
        Me.Controls.Add(Me.ZLbl1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.AddNewLbl)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TksKanaLbl)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ItemLbl4)
        Me.Controls.Add(Me.ItemLbl3)
        Me.Controls.Add(Me.ItemLbl2)
        Me.Controls.Add(Me.ItemLbl1)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label34)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_POS_Regi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "売上伝票(タッチバージョン)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
