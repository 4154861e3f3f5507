Partial Class Wnd_TksSearch
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_TksSearch))
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SelTxt1 = New System.Windows.Forms.Label
        Me.SelTxt2 = New System.Windows.Forms.Label
        Me.CodeLbl1 = New System.Windows.Forms.Label
        Me.CodeLbl2 = New System.Windows.Forms.Label
        Me.CodeLbl3 = New System.Windows.Forms.Label
        Me.CodeLbl6 = New System.Windows.Forms.Label
        Me.CodeLbl5 = New System.Windows.Forms.Label
        Me.CodeLbl4 = New System.Windows.Forms.Label
        Me.CodeLbl12 = New System.Windows.Forms.Label
        Me.CodeLbl11 = New System.Windows.Forms.Label
        Me.CodeLbl10 = New System.Windows.Forms.Label
        Me.CodeLbl9 = New System.Windows.Forms.Label
        Me.CodeLbl8 = New System.Windows.Forms.Label
        Me.CodeLbl7 = New System.Windows.Forms.Label
        Me.CodeLbl15 = New System.Windows.Forms.Label
        Me.CodeLbl14 = New System.Windows.Forms.Label
        Me.CodeLbl13 = New System.Windows.Forms.Label
        Me.NameLbl1 = New System.Windows.Forms.Label
        Me.NameLbl2 = New System.Windows.Forms.Label
        Me.NameLbl3 = New System.Windows.Forms.Label
        Me.NameLbl4 = New System.Windows.Forms.Label
        Me.NameLbl5 = New System.Windows.Forms.Label
        Me.NameLbl10 = New System.Windows.Forms.Label
        Me.NameLbl9 = New System.Windows.Forms.Label
        Me.NameLbl8 = New System.Windows.Forms.Label
        Me.NameLbl7 = New System.Windows.Forms.Label
        Me.NameLbl6 = New System.Windows.Forms.Label
        Me.NameLbl15 = New System.Windows.Forms.Label
        Me.NameLbl14 = New System.Windows.Forms.Label
        Me.NameLbl13 = New System.Windows.Forms.Label
        Me.NameLbl12 = New System.Windows.Forms.Label
        Me.NameLbl11 = New System.Windows.Forms.Label
        Me.VScroll1 = New System.Windows.Forms.VScrollBar
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.PB1 = New System.Windows.Forms.ProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.DataLbl15 = New System.Windows.Forms.Label
        Me.DataLbl14 = New System.Windows.Forms.Label
        Me.DataLbl13 = New System.Windows.Forms.Label
        Me.DataLbl12 = New System.Windows.Forms.Label
        Me.DataLbl11 = New System.Windows.Forms.Label
        Me.DataLbl10 = New System.Windows.Forms.Label
        Me.DataLbl9 = New System.Windows.Forms.Label
        Me.DataLbl8 = New System.Windows.Forms.Label
        Me.DataLbl7 = New System.Windows.Forms.Label
        Me.DataLbl6 = New System.Windows.Forms.Label
        Me.DataLbl5 = New System.Windows.Forms.Label
        Me.DataLbl4 = New System.Windows.Forms.Label
        Me.DataLbl3 = New System.Windows.Forms.Label
        Me.DataLbl2 = New System.Windows.Forms.Label
        Me.DataLbl1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.RefTxt1 = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.DatbLbl15 = New System.Windows.Forms.Label
        Me.DatbLbl14 = New System.Windows.Forms.Label
        Me.DatbLbl13 = New System.Windows.Forms.Label
        Me.DatbLbl12 = New System.Windows.Forms.Label
        Me.DatbLbl11 = New System.Windows.Forms.Label
        Me.DatbLbl10 = New System.Windows.Forms.Label
        Me.DatbLbl9 = New System.Windows.Forms.Label
        Me.DatbLbl8 = New System.Windows.Forms.Label
        Me.DatbLbl7 = New System.Windows.Forms.Label
        Me.DatbLbl6 = New System.Windows.Forms.Label
        Me.DatbLbl5 = New System.Windows.Forms.Label
        Me.DatbLbl4 = New System.Windows.Forms.Label
        Me.DatbLbl3 = New System.Windows.Forms.Label
        Me.DatbLbl2 = New System.Windows.Forms.Label
        Me.DatbLbl1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.DatcLbl15 = New System.Windows.Forms.Label
        Me.DatcLbl14 = New System.Windows.Forms.Label
        Me.DatcLbl13 = New System.Windows.Forms.Label
        Me.DatcLbl12 = New System.Windows.Forms.Label
        Me.DatcLbl11 = New System.Windows.Forms.Label
        Me.DatcLbl10 = New System.Windows.Forms.Label
        Me.DatcLbl9 = New System.Windows.Forms.Label
        Me.DatcLbl8 = New System.Windows.Forms.Label
        Me.DatcLbl7 = New System.Windows.Forms.Label
        Me.DatcLbl6 = New System.Windows.Forms.Label
        Me.DatcLbl5 = New System.Windows.Forms.Label
        Me.DatcLbl4 = New System.Windows.Forms.Label
        Me.DatcLbl3 = New System.Windows.Forms.Label
        Me.DatcLbl2 = New System.Windows.Forms.Label
        Me.DatcLbl1 = New System.Windows.Forms.Label
        Me.Cod2Lbl1 = New System.Windows.Forms.Label
        Me.Cod2Lbl2 = New System.Windows.Forms.Label
        Me.Cod2Lbl4 = New System.Windows.Forms.Label
        Me.Cod2Lbl3 = New System.Windows.Forms.Label
        Me.Cod2Lbl8 = New System.Windows.Forms.Label
        Me.Cod2Lbl7 = New System.Windows.Forms.Label
        Me.Cod2Lbl6 = New System.Windows.Forms.Label
        Me.Cod2Lbl5 = New System.Windows.Forms.Label
        Me.Cod2Lbl14 = New System.Windows.Forms.Label
        Me.Cod2Lbl13 = New System.Windows.Forms.Label
        Me.Cod2Lbl12 = New System.Windows.Forms.Label
        Me.Cod2Lbl11 = New System.Windows.Forms.Label
        Me.Cod2Lbl10 = New System.Windows.Forms.Label
        Me.Cod2Lbl9 = New System.Windows.Forms.Label
        Me.Cod2Lbl15 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.TelpLbl1 = New System.Windows.Forms.Label
        Me.TelpLbl2 = New System.Windows.Forms.Label
        Me.TelpLbl3 = New System.Windows.Forms.Label
        Me.TelpLbl6 = New System.Windows.Forms.Label
        Me.TelpLbl5 = New System.Windows.Forms.Label
        Me.TelpLbl4 = New System.Windows.Forms.Label
        Me.TelpLbl12 = New System.Windows.Forms.Label
        Me.TelpLbl11 = New System.Windows.Forms.Label
        Me.TelpLbl10 = New System.Windows.Forms.Label
        Me.TelpLbl9 = New System.Windows.Forms.Label
        Me.TelpLbl8 = New System.Windows.Forms.Label
        Me.TelpLbl7 = New System.Windows.Forms.Label
        Me.TelpLbl15 = New System.Windows.Forms.Label
        Me.TelpLbl14 = New System.Windows.Forms.Label
        Me.TelpLbl13 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.AddrLbl1 = New System.Windows.Forms.Label
        Me.AddrLbl2 = New System.Windows.Forms.Label
        Me.AddrLbl3 = New System.Windows.Forms.Label
        Me.AddrLbl6 = New System.Windows.Forms.Label
        Me.AddrLbl5 = New System.Windows.Forms.Label
        Me.AddrLbl4 = New System.Windows.Forms.Label
        Me.AddrLbl9 = New System.Windows.Forms.Label
        Me.AddrLbl8 = New System.Windows.Forms.Label
        Me.AddrLbl7 = New System.Windows.Forms.Label
        Me.AddrLbl12 = New System.Windows.Forms.Label
        Me.AddrLbl11 = New System.Windows.Forms.Label
        Me.AddrLbl10 = New System.Windows.Forms.Label
        Me.AddrLbl15 = New System.Windows.Forms.Label
        Me.AddrLbl14 = New System.Windows.Forms.Label
        Me.AddrLbl13 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(730, 483)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "F9:中止"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(625, 483)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 25)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "F7:決定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(55, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "コード/カルテNo"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(188, 11)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(113, 23)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "999999"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SelTxt1
        '
        Me.SelTxt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SelTxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SelTxt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SelTxt1.Location = New System.Drawing.Point(13, 137)
        Me.SelTxt1.Name = "SelTxt1"
        Me.SelTxt1.Size = New System.Drawing.Size(94, 21)
        Me.SelTxt1.TabIndex = 20
        Me.SelTxt1.Text = "999999"
        Me.SelTxt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SelTxt2
        '
        Me.SelTxt2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SelTxt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SelTxt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SelTxt2.Location = New System.Drawing.Point(106, 137)
        Me.SelTxt2.Name = "SelTxt2"
        Me.SelTxt2.Size = New System.Drawing.Size(712, 21)
        Me.SelTxt2.TabIndex = 21
        Me.SelTxt2.Text = "メーカー名"
        Me.SelTxt2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CodeLbl1
        '
        Me.CodeLbl1.BackColor = System.Drawing.Color.White
        Me.CodeLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl1.Location = New System.Drawing.Point(13, 180)
        Me.CodeLbl1.Name = "CodeLbl1"
        Me.CodeLbl1.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl1.TabIndex = 22
        Me.CodeLbl1.Text = "999999"
        Me.CodeLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl2
        '
        Me.CodeLbl2.BackColor = System.Drawing.Color.White
        Me.CodeLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl2.Location = New System.Drawing.Point(13, 200)
        Me.CodeLbl2.Name = "CodeLbl2"
        Me.CodeLbl2.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl2.TabIndex = 23
        Me.CodeLbl2.Text = "999999"
        Me.CodeLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl3
        '
        Me.CodeLbl3.BackColor = System.Drawing.Color.White
        Me.CodeLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl3.Location = New System.Drawing.Point(13, 220)
        Me.CodeLbl3.Name = "CodeLbl3"
        Me.CodeLbl3.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl3.TabIndex = 24
        Me.CodeLbl3.Text = "999999"
        Me.CodeLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl6
        '
        Me.CodeLbl6.BackColor = System.Drawing.Color.White
        Me.CodeLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl6.Location = New System.Drawing.Point(13, 280)
        Me.CodeLbl6.Name = "CodeLbl6"
        Me.CodeLbl6.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl6.TabIndex = 27
        Me.CodeLbl6.Text = "999999"
        Me.CodeLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl5
        '
        Me.CodeLbl5.BackColor = System.Drawing.Color.White
        Me.CodeLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl5.Location = New System.Drawing.Point(13, 260)
        Me.CodeLbl5.Name = "CodeLbl5"
        Me.CodeLbl5.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl5.TabIndex = 26
        Me.CodeLbl5.Text = "999999"
        Me.CodeLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl4
        '
        Me.CodeLbl4.BackColor = System.Drawing.Color.White
        Me.CodeLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl4.Location = New System.Drawing.Point(13, 240)
        Me.CodeLbl4.Name = "CodeLbl4"
        Me.CodeLbl4.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl4.TabIndex = 25
        Me.CodeLbl4.Text = "999999"
        Me.CodeLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl12
        '
        Me.CodeLbl12.BackColor = System.Drawing.Color.White
        Me.CodeLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl12.Location = New System.Drawing.Point(13, 400)
        Me.CodeLbl12.Name = "CodeLbl12"
        Me.CodeLbl12.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl12.TabIndex = 33
        Me.CodeLbl12.Text = "999999"
        Me.CodeLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl11
        '
        Me.CodeLbl11.BackColor = System.Drawing.Color.White
        Me.CodeLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl11.Location = New System.Drawing.Point(13, 380)
        Me.CodeLbl11.Name = "CodeLbl11"
        Me.CodeLbl11.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl11.TabIndex = 32
        Me.CodeLbl11.Text = "999999"
        Me.CodeLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl10
        '
        Me.CodeLbl10.BackColor = System.Drawing.Color.White
        Me.CodeLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl10.Location = New System.Drawing.Point(13, 360)
        Me.CodeLbl10.Name = "CodeLbl10"
        Me.CodeLbl10.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl10.TabIndex = 31
        Me.CodeLbl10.Text = "999999"
        Me.CodeLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl9
        '
        Me.CodeLbl9.BackColor = System.Drawing.Color.White
        Me.CodeLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl9.Location = New System.Drawing.Point(13, 340)
        Me.CodeLbl9.Name = "CodeLbl9"
        Me.CodeLbl9.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl9.TabIndex = 30
        Me.CodeLbl9.Text = "999999"
        Me.CodeLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl8
        '
        Me.CodeLbl8.BackColor = System.Drawing.Color.White
        Me.CodeLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl8.Location = New System.Drawing.Point(13, 320)
        Me.CodeLbl8.Name = "CodeLbl8"
        Me.CodeLbl8.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl8.TabIndex = 29
        Me.CodeLbl8.Text = "999999"
        Me.CodeLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl7
        '
        Me.CodeLbl7.BackColor = System.Drawing.Color.White
        Me.CodeLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl7.Location = New System.Drawing.Point(13, 300)
        Me.CodeLbl7.Name = "CodeLbl7"
        Me.CodeLbl7.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl7.TabIndex = 28
        Me.CodeLbl7.Text = "999999"
        Me.CodeLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl15
        '
        Me.CodeLbl15.BackColor = System.Drawing.Color.White
        Me.CodeLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl15.Location = New System.Drawing.Point(13, 460)
        Me.CodeLbl15.Name = "CodeLbl15"
        Me.CodeLbl15.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl15.TabIndex = 36
        Me.CodeLbl15.Text = "999999"
        Me.CodeLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl14
        '
        Me.CodeLbl14.BackColor = System.Drawing.Color.White
        Me.CodeLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl14.Location = New System.Drawing.Point(13, 440)
        Me.CodeLbl14.Name = "CodeLbl14"
        Me.CodeLbl14.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl14.TabIndex = 35
        Me.CodeLbl14.Text = "999999"
        Me.CodeLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl13
        '
        Me.CodeLbl13.BackColor = System.Drawing.Color.White
        Me.CodeLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl13.Location = New System.Drawing.Point(13, 420)
        Me.CodeLbl13.Name = "CodeLbl13"
        Me.CodeLbl13.Size = New System.Drawing.Size(94, 21)
        Me.CodeLbl13.TabIndex = 34
        Me.CodeLbl13.Text = "999999"
        Me.CodeLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NameLbl1
        '
        Me.NameLbl1.BackColor = System.Drawing.Color.White
        Me.NameLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl1.Location = New System.Drawing.Point(249, 180)
        Me.NameLbl1.Name = "NameLbl1"
        Me.NameLbl1.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl1.TabIndex = 37
        Me.NameLbl1.Text = "金沢太郎彦左衛門Ⅲ世"
        Me.NameLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl2
        '
        Me.NameLbl2.BackColor = System.Drawing.Color.White
        Me.NameLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl2.Location = New System.Drawing.Point(249, 200)
        Me.NameLbl2.Name = "NameLbl2"
        Me.NameLbl2.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl2.TabIndex = 38
        Me.NameLbl2.Text = "得意先名"
        Me.NameLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl3
        '
        Me.NameLbl3.BackColor = System.Drawing.Color.White
        Me.NameLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl3.Location = New System.Drawing.Point(249, 220)
        Me.NameLbl3.Name = "NameLbl3"
        Me.NameLbl3.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl3.TabIndex = 39
        Me.NameLbl3.Text = "得意先名"
        Me.NameLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl4
        '
        Me.NameLbl4.BackColor = System.Drawing.Color.White
        Me.NameLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl4.Location = New System.Drawing.Point(249, 240)
        Me.NameLbl4.Name = "NameLbl4"
        Me.NameLbl4.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl4.TabIndex = 40
        Me.NameLbl4.Text = "得意先名"
        Me.NameLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl5
        '
        Me.NameLbl5.BackColor = System.Drawing.Color.White
        Me.NameLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl5.Location = New System.Drawing.Point(249, 260)
        Me.NameLbl5.Name = "NameLbl5"
        Me.NameLbl5.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl5.TabIndex = 41
        Me.NameLbl5.Text = "得意先名"
        Me.NameLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl10
        '
        Me.NameLbl10.BackColor = System.Drawing.Color.White
        Me.NameLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl10.Location = New System.Drawing.Point(249, 360)
        Me.NameLbl10.Name = "NameLbl10"
        Me.NameLbl10.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl10.TabIndex = 46
        Me.NameLbl10.Text = "得意先名"
        Me.NameLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl9
        '
        Me.NameLbl9.BackColor = System.Drawing.Color.White
        Me.NameLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl9.Location = New System.Drawing.Point(249, 340)
        Me.NameLbl9.Name = "NameLbl9"
        Me.NameLbl9.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl9.TabIndex = 45
        Me.NameLbl9.Text = "得意先名"
        Me.NameLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl8
        '
        Me.NameLbl8.BackColor = System.Drawing.Color.White
        Me.NameLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl8.Location = New System.Drawing.Point(249, 320)
        Me.NameLbl8.Name = "NameLbl8"
        Me.NameLbl8.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl8.TabIndex = 44
        Me.NameLbl8.Text = "得意先名"
        Me.NameLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl7
        '
        Me.NameLbl7.BackColor = System.Drawing.Color.White
        Me.NameLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl7.Location = New System.Drawing.Point(249, 300)
        Me.NameLbl7.Name = "NameLbl7"
        Me.NameLbl7.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl7.TabIndex = 43
        Me.NameLbl7.Text = "得意先名"
        Me.NameLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl6
        '
        Me.NameLbl6.BackColor = System.Drawing.Color.White
        Me.NameLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl6.Location = New System.Drawing.Point(249, 280)
        Me.NameLbl6.Name = "NameLbl6"
        Me.NameLbl6.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl6.TabIndex = 42
        Me.NameLbl6.Text = "得意先名"
        Me.NameLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl15
        '
        Me.NameLbl15.BackColor = System.Drawing.Color.White
        Me.NameLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl15.Location = New System.Drawing.Point(249, 460)
        Me.NameLbl15.Name = "NameLbl15"
        Me.NameLbl15.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl15.TabIndex = 51
        Me.NameLbl15.Text = "得意先名"
        Me.NameLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl14
        '
        Me.NameLbl14.BackColor = System.Drawing.Color.White
        Me.NameLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl14.Location = New System.Drawing.Point(249, 440)
        Me.NameLbl14.Name = "NameLbl14"
        Me.NameLbl14.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl14.TabIndex = 50
        Me.NameLbl14.Text = "得意先名"
        Me.NameLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl13
        '
        Me.NameLbl13.BackColor = System.Drawing.Color.White
        Me.NameLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl13.Location = New System.Drawing.Point(249, 420)
        Me.NameLbl13.Name = "NameLbl13"
        Me.NameLbl13.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl13.TabIndex = 49
        Me.NameLbl13.Text = "得意先名"
        Me.NameLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl12
        '
        Me.NameLbl12.BackColor = System.Drawing.Color.White
        Me.NameLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl12.Location = New System.Drawing.Point(249, 400)
        Me.NameLbl12.Name = "NameLbl12"
        Me.NameLbl12.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl12.TabIndex = 48
        Me.NameLbl12.Text = "得意先名"
        Me.NameLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl11
        '
        Me.NameLbl11.BackColor = System.Drawing.Color.White
        Me.NameLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl11.Location = New System.Drawing.Point(249, 380)
        Me.NameLbl11.Name = "NameLbl11"
        Me.NameLbl11.Size = New System.Drawing.Size(191, 21)
        Me.NameLbl11.TabIndex = 47
        Me.NameLbl11.Text = "得意先名"
        Me.NameLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VScroll1
        '
        Me.VScroll1.Location = New System.Drawing.Point(818, 180)
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(19, 300)
        Me.VScroll1.TabIndex = 67
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(16, 162)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(59, 16)
        Me.Label20.TabIndex = 68
        Me.Label20.Text = "コード"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(249, 162)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 16)
        Me.Label21.TabIndex = 69
        Me.Label21.Text = "顧客名"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.PB1)
        Me.Panel1.Location = New System.Drawing.Point(326, 284)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(106, 99)
        Me.Panel1.TabIndex = 70
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(8, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "取得中・・・"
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
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(82, 484)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(116, 25)
        Me.Button4.TabIndex = 305
        Me.Button4.Text = "F6:新規追加"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(391, 10)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(101, 25)
        Me.Button3.TabIndex = 306
        Me.Button3.Text = "F5:再検索"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TextBox2.Location = New System.Drawing.Point(188, 35)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(303, 23)
        Me.TextBox2.TabIndex = 307
        Me.TextBox2.Text = "999999"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(115, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 308
        Me.Label1.Text = "フリガナ"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.SpringGreen
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 488)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 18)
        Me.Label6.TabIndex = 310
        Me.Label6.Text = "コード"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataLbl15
        '
        Me.DataLbl15.BackColor = System.Drawing.Color.White
        Me.DataLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl15.Location = New System.Drawing.Point(177, 460)
        Me.DataLbl15.Name = "DataLbl15"
        Me.DataLbl15.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl15.TabIndex = 355
        Me.DataLbl15.Text = "略"
        Me.DataLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl14
        '
        Me.DataLbl14.BackColor = System.Drawing.Color.White
        Me.DataLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl14.Location = New System.Drawing.Point(177, 440)
        Me.DataLbl14.Name = "DataLbl14"
        Me.DataLbl14.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl14.TabIndex = 354
        Me.DataLbl14.Text = "略"
        Me.DataLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl13
        '
        Me.DataLbl13.BackColor = System.Drawing.Color.White
        Me.DataLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl13.Location = New System.Drawing.Point(177, 420)
        Me.DataLbl13.Name = "DataLbl13"
        Me.DataLbl13.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl13.TabIndex = 353
        Me.DataLbl13.Text = "略"
        Me.DataLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl12
        '
        Me.DataLbl12.BackColor = System.Drawing.Color.White
        Me.DataLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl12.Location = New System.Drawing.Point(177, 400)
        Me.DataLbl12.Name = "DataLbl12"
        Me.DataLbl12.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl12.TabIndex = 352
        Me.DataLbl12.Text = "略"
        Me.DataLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl11
        '
        Me.DataLbl11.BackColor = System.Drawing.Color.White
        Me.DataLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl11.Location = New System.Drawing.Point(177, 380)
        Me.DataLbl11.Name = "DataLbl11"
        Me.DataLbl11.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl11.TabIndex = 351
        Me.DataLbl11.Text = "略"
        Me.DataLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl10
        '
        Me.DataLbl10.BackColor = System.Drawing.Color.White
        Me.DataLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl10.Location = New System.Drawing.Point(177, 360)
        Me.DataLbl10.Name = "DataLbl10"
        Me.DataLbl10.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl10.TabIndex = 350
        Me.DataLbl10.Text = "略"
        Me.DataLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl9
        '
        Me.DataLbl9.BackColor = System.Drawing.Color.White
        Me.DataLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl9.Location = New System.Drawing.Point(177, 340)
        Me.DataLbl9.Name = "DataLbl9"
        Me.DataLbl9.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl9.TabIndex = 349
        Me.DataLbl9.Text = "略"
        Me.DataLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl8
        '
        Me.DataLbl8.BackColor = System.Drawing.Color.White
        Me.DataLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl8.Location = New System.Drawing.Point(177, 320)
        Me.DataLbl8.Name = "DataLbl8"
        Me.DataLbl8.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl8.TabIndex = 348
        Me.DataLbl8.Text = "略"
        Me.DataLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl7
        '
        Me.DataLbl7.BackColor = System.Drawing.Color.White
        Me.DataLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl7.Location = New System.Drawing.Point(177, 300)
        Me.DataLbl7.Name = "DataLbl7"
        Me.DataLbl7.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl7.TabIndex = 347
        Me.DataLbl7.Text = "略"
        Me.DataLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl6
        '
        Me.DataLbl6.BackColor = System.Drawing.Color.White
        Me.DataLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl6.Location = New System.Drawing.Point(177, 280)
        Me.DataLbl6.Name = "DataLbl6"
        Me.DataLbl6.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl6.TabIndex = 346
        Me.DataLbl6.Text = "略"
        Me.DataLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl5
        '
        Me.DataLbl5.BackColor = System.Drawing.Color.White
        Me.DataLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl5.Location = New System.Drawing.Point(177, 260)
        Me.DataLbl5.Name = "DataLbl5"
        Me.DataLbl5.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl5.TabIndex = 345
        Me.DataLbl5.Text = "略"
        Me.DataLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl4
        '
        Me.DataLbl4.BackColor = System.Drawing.Color.White
        Me.DataLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl4.Location = New System.Drawing.Point(177, 240)
        Me.DataLbl4.Name = "DataLbl4"
        Me.DataLbl4.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl4.TabIndex = 344
        Me.DataLbl4.Text = "略"
        Me.DataLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl3
        '
        Me.DataLbl3.BackColor = System.Drawing.Color.White
        Me.DataLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl3.Location = New System.Drawing.Point(177, 220)
        Me.DataLbl3.Name = "DataLbl3"
        Me.DataLbl3.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl3.TabIndex = 343
        Me.DataLbl3.Text = "略"
        Me.DataLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl2
        '
        Me.DataLbl2.BackColor = System.Drawing.Color.White
        Me.DataLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl2.Location = New System.Drawing.Point(177, 200)
        Me.DataLbl2.Name = "DataLbl2"
        Me.DataLbl2.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl2.TabIndex = 342
        Me.DataLbl2.Text = "略"
        Me.DataLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl1
        '
        Me.DataLbl1.BackColor = System.Drawing.Color.White
        Me.DataLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl1.Location = New System.Drawing.Point(177, 180)
        Me.DataLbl1.Name = "DataLbl1"
        Me.DataLbl1.Size = New System.Drawing.Size(25, 21)
        Me.DataLbl1.TabIndex = 341
        Me.DataLbl1.Text = "略"
        Me.DataLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(174, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 16)
        Me.Label2.TabIndex = 356
        Me.Label2.Text = "分類"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(149, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 16)
        Me.Label4.TabIndex = 357
        Me.Label4.Text = "住所"
        '
        'TextBox3
        '
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox3.Location = New System.Drawing.Point(188, 59)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(303, 23)
        Me.TextBox3.TabIndex = 358
        Me.TextBox3.Text = "999999"
        '
        'RefTxt1
        '
        Me.RefTxt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RefTxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt1.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt1.Location = New System.Drawing.Point(263, 109)
        Me.RefTxt1.MaxLength = 50
        Me.RefTxt1.Name = "RefTxt1"
        Me.RefTxt1.Size = New System.Drawing.Size(228, 23)
        Me.RefTxt1.TabIndex = 360
        Me.RefTxt1.Text = "9999/99/99"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(240, 108)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(23, 25)
        Me.Button5.TabIndex = 359
        Me.Button5.Text = "▼"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'DatbLbl15
        '
        Me.DatbLbl15.BackColor = System.Drawing.Color.White
        Me.DatbLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl15.Location = New System.Drawing.Point(201, 460)
        Me.DatbLbl15.Name = "DatbLbl15"
        Me.DatbLbl15.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl15.TabIndex = 379
        Me.DatbLbl15.Text = "略"
        Me.DatbLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl14
        '
        Me.DatbLbl14.BackColor = System.Drawing.Color.White
        Me.DatbLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl14.Location = New System.Drawing.Point(201, 440)
        Me.DatbLbl14.Name = "DatbLbl14"
        Me.DatbLbl14.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl14.TabIndex = 378
        Me.DatbLbl14.Text = "略"
        Me.DatbLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl13
        '
        Me.DatbLbl13.BackColor = System.Drawing.Color.White
        Me.DatbLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl13.Location = New System.Drawing.Point(201, 420)
        Me.DatbLbl13.Name = "DatbLbl13"
        Me.DatbLbl13.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl13.TabIndex = 377
        Me.DatbLbl13.Text = "略"
        Me.DatbLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl12
        '
        Me.DatbLbl12.BackColor = System.Drawing.Color.White
        Me.DatbLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl12.Location = New System.Drawing.Point(201, 400)
        Me.DatbLbl12.Name = "DatbLbl12"
        Me.DatbLbl12.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl12.TabIndex = 376
        Me.DatbLbl12.Text = "略"
        Me.DatbLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl11
        '
        Me.DatbLbl11.BackColor = System.Drawing.Color.White
        Me.DatbLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl11.Location = New System.Drawing.Point(201, 380)
        Me.DatbLbl11.Name = "DatbLbl11"
        Me.DatbLbl11.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl11.TabIndex = 375
        Me.DatbLbl11.Text = "略"
        Me.DatbLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl10
        '
        Me.DatbLbl10.BackColor = System.Drawing.Color.White
        Me.DatbLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl10.Location = New System.Drawing.Point(201, 360)
        Me.DatbLbl10.Name = "DatbLbl10"
        Me.DatbLbl10.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl10.TabIndex = 374
        Me.DatbLbl10.Text = "略"
        Me.DatbLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl9
        '
        Me.DatbLbl9.BackColor = System.Drawing.Color.White
        Me.DatbLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl9.Location = New System.Drawing.Point(201, 340)
        Me.DatbLbl9.Name = "DatbLbl9"
        Me.DatbLbl9.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl9.TabIndex = 373
        Me.DatbLbl9.Text = "略"
        Me.DatbLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl8
        '
        Me.DatbLbl8.BackColor = System.Drawing.Color.White
        Me.DatbLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl8.Location = New System.Drawing.Point(201, 320)
        Me.DatbLbl8.Name = "DatbLbl8"
        Me.DatbLbl8.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl8.TabIndex = 372
        Me.DatbLbl8.Text = "略"
        Me.DatbLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl7
        '
        Me.DatbLbl7.BackColor = System.Drawing.Color.White
        Me.DatbLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl7.Location = New System.Drawing.Point(201, 300)
        Me.DatbLbl7.Name = "DatbLbl7"
        Me.DatbLbl7.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl7.TabIndex = 371
        Me.DatbLbl7.Text = "略"
        Me.DatbLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl6
        '
        Me.DatbLbl6.BackColor = System.Drawing.Color.White
        Me.DatbLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl6.Location = New System.Drawing.Point(201, 280)
        Me.DatbLbl6.Name = "DatbLbl6"
        Me.DatbLbl6.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl6.TabIndex = 370
        Me.DatbLbl6.Text = "略"
        Me.DatbLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl5
        '
        Me.DatbLbl5.BackColor = System.Drawing.Color.White
        Me.DatbLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl5.Location = New System.Drawing.Point(201, 260)
        Me.DatbLbl5.Name = "DatbLbl5"
        Me.DatbLbl5.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl5.TabIndex = 369
        Me.DatbLbl5.Text = "略"
        Me.DatbLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl4
        '
        Me.DatbLbl4.BackColor = System.Drawing.Color.White
        Me.DatbLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl4.Location = New System.Drawing.Point(201, 240)
        Me.DatbLbl4.Name = "DatbLbl4"
        Me.DatbLbl4.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl4.TabIndex = 368
        Me.DatbLbl4.Text = "略"
        Me.DatbLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl3
        '
        Me.DatbLbl3.BackColor = System.Drawing.Color.White
        Me.DatbLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl3.Location = New System.Drawing.Point(201, 220)
        Me.DatbLbl3.Name = "DatbLbl3"
        Me.DatbLbl3.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl3.TabIndex = 367
        Me.DatbLbl3.Text = "略"
        Me.DatbLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl2
        '
        Me.DatbLbl2.BackColor = System.Drawing.Color.White
        Me.DatbLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl2.Location = New System.Drawing.Point(201, 200)
        Me.DatbLbl2.Name = "DatbLbl2"
        Me.DatbLbl2.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl2.TabIndex = 366
        Me.DatbLbl2.Text = "略"
        Me.DatbLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl1
        '
        Me.DatbLbl1.BackColor = System.Drawing.Color.White
        Me.DatbLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl1.Location = New System.Drawing.Point(201, 180)
        Me.DatbLbl1.Name = "DatbLbl1"
        Me.DatbLbl1.Size = New System.Drawing.Size(25, 21)
        Me.DatbLbl1.TabIndex = 365
        Me.DatbLbl1.Text = "略"
        Me.DatbLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(33, 61)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(157, 16)
        Me.Label7.TabIndex = 381
        Me.Label7.Text = "電話番号/ﾒｰﾙｱﾄﾞﾚｽ"
        '
        'TextBox4
        '
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox4.Location = New System.Drawing.Point(188, 84)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(303, 23)
        Me.TextBox4.TabIndex = 382
        Me.TextBox4.Text = "999999"
        '
        'TextBox5
        '
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(188, 109)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(52, 23)
        Me.TextBox5.TabIndex = 383
        Me.TextBox5.Text = "999999"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(148, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 16)
        Me.Label8.TabIndex = 384
        Me.Label8.Text = "分類"
        '
        'DatcLbl15
        '
        Me.DatcLbl15.BackColor = System.Drawing.Color.White
        Me.DatcLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl15.Location = New System.Drawing.Point(225, 460)
        Me.DatcLbl15.Name = "DatcLbl15"
        Me.DatcLbl15.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl15.TabIndex = 399
        Me.DatcLbl15.Text = "略"
        Me.DatcLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl14
        '
        Me.DatcLbl14.BackColor = System.Drawing.Color.White
        Me.DatcLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl14.Location = New System.Drawing.Point(225, 440)
        Me.DatcLbl14.Name = "DatcLbl14"
        Me.DatcLbl14.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl14.TabIndex = 398
        Me.DatcLbl14.Text = "略"
        Me.DatcLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl13
        '
        Me.DatcLbl13.BackColor = System.Drawing.Color.White
        Me.DatcLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl13.Location = New System.Drawing.Point(225, 420)
        Me.DatcLbl13.Name = "DatcLbl13"
        Me.DatcLbl13.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl13.TabIndex = 397
        Me.DatcLbl13.Text = "略"
        Me.DatcLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl12
        '
        Me.DatcLbl12.BackColor = System.Drawing.Color.White
        Me.DatcLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl12.Location = New System.Drawing.Point(225, 400)
        Me.DatcLbl12.Name = "DatcLbl12"
        Me.DatcLbl12.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl12.TabIndex = 396
        Me.DatcLbl12.Text = "略"
        Me.DatcLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl11
        '
        Me.DatcLbl11.BackColor = System.Drawing.Color.White
        Me.DatcLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl11.Location = New System.Drawing.Point(225, 380)
        Me.DatcLbl11.Name = "DatcLbl11"
        Me.DatcLbl11.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl11.TabIndex = 395
        Me.DatcLbl11.Text = "略"
        Me.DatcLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl10
        '
        Me.DatcLbl10.BackColor = System.Drawing.Color.White
        Me.DatcLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl10.Location = New System.Drawing.Point(225, 360)
        Me.DatcLbl10.Name = "DatcLbl10"
        Me.DatcLbl10.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl10.TabIndex = 394
        Me.DatcLbl10.Text = "略"
        Me.DatcLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl9
        '
        Me.DatcLbl9.BackColor = System.Drawing.Color.White
        Me.DatcLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl9.Location = New System.Drawing.Point(225, 340)
        Me.DatcLbl9.Name = "DatcLbl9"
        Me.DatcLbl9.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl9.TabIndex = 393
        Me.DatcLbl9.Text = "略"
        Me.DatcLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl8
        '
        Me.DatcLbl8.BackColor = System.Drawing.Color.White
        Me.DatcLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl8.Location = New System.Drawing.Point(225, 320)
        Me.DatcLbl8.Name = "DatcLbl8"
        Me.DatcLbl8.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl8.TabIndex = 392
        Me.DatcLbl8.Text = "略"
        Me.DatcLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl7
        '
        Me.DatcLbl7.BackColor = System.Drawing.Color.White
        Me.DatcLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl7.Location = New System.Drawing.Point(225, 300)
        Me.DatcLbl7.Name = "DatcLbl7"
        Me.DatcLbl7.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl7.TabIndex = 391
        Me.DatcLbl7.Text = "略"
        Me.DatcLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl6
        '
        Me.DatcLbl6.BackColor = System.Drawing.Color.White
        Me.DatcLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl6.Location = New System.Drawing.Point(225, 280)
        Me.DatcLbl6.Name = "DatcLbl6"
        Me.DatcLbl6.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl6.TabIndex = 390
        Me.DatcLbl6.Text = "略"
        Me.DatcLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl5
        '
        Me.DatcLbl5.BackColor = System.Drawing.Color.White
        Me.DatcLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl5.Location = New System.Drawing.Point(225, 260)
        Me.DatcLbl5.Name = "DatcLbl5"
        Me.DatcLbl5.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl5.TabIndex = 389
        Me.DatcLbl5.Text = "略"
        Me.DatcLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl4
        '
        Me.DatcLbl4.BackColor = System.Drawing.Color.White
        Me.DatcLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl4.Location = New System.Drawing.Point(225, 240)
        Me.DatcLbl4.Name = "DatcLbl4"
        Me.DatcLbl4.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl4.TabIndex = 388
        Me.DatcLbl4.Text = "略"
        Me.DatcLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl3
        '
        Me.DatcLbl3.BackColor = System.Drawing.Color.White
        Me.DatcLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl3.Location = New System.Drawing.Point(225, 220)
        Me.DatcLbl3.Name = "DatcLbl3"
        Me.DatcLbl3.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl3.TabIndex = 387
        Me.DatcLbl3.Text = "略"
        Me.DatcLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl2
        '
        Me.DatcLbl2.BackColor = System.Drawing.Color.White
        Me.DatcLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl2.Location = New System.Drawing.Point(225, 200)
        Me.DatcLbl2.Name = "DatcLbl2"
        Me.DatcLbl2.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl2.TabIndex = 386
        Me.DatcLbl2.Text = "略"
        Me.DatcLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatcLbl1
        '
        Me.DatcLbl1.BackColor = System.Drawing.Color.White
        Me.DatcLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatcLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatcLbl1.Location = New System.Drawing.Point(225, 180)
        Me.DatcLbl1.Name = "DatcLbl1"
        Me.DatcLbl1.Size = New System.Drawing.Size(25, 21)
        Me.DatcLbl1.TabIndex = 385
        Me.DatcLbl1.Text = "略"
        Me.DatcLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cod2Lbl1
        '
        Me.Cod2Lbl1.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Cod2Lbl1.Location = New System.Drawing.Point(106, 180)
        Me.Cod2Lbl1.Name = "Cod2Lbl1"
        Me.Cod2Lbl1.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl1.TabIndex = 400
        Me.Cod2Lbl1.Text = "999999"
        Me.Cod2Lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl2
        '
        Me.Cod2Lbl2.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl2.Location = New System.Drawing.Point(106, 200)
        Me.Cod2Lbl2.Name = "Cod2Lbl2"
        Me.Cod2Lbl2.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl2.TabIndex = 401
        Me.Cod2Lbl2.Text = "999999"
        Me.Cod2Lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl4
        '
        Me.Cod2Lbl4.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl4.Location = New System.Drawing.Point(106, 240)
        Me.Cod2Lbl4.Name = "Cod2Lbl4"
        Me.Cod2Lbl4.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl4.TabIndex = 403
        Me.Cod2Lbl4.Text = "999999"
        Me.Cod2Lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl3
        '
        Me.Cod2Lbl3.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl3.Location = New System.Drawing.Point(106, 220)
        Me.Cod2Lbl3.Name = "Cod2Lbl3"
        Me.Cod2Lbl3.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl3.TabIndex = 402
        Me.Cod2Lbl3.Text = "999999"
        Me.Cod2Lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl8
        '
        Me.Cod2Lbl8.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl8.Location = New System.Drawing.Point(106, 320)
        Me.Cod2Lbl8.Name = "Cod2Lbl8"
        Me.Cod2Lbl8.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl8.TabIndex = 407
        Me.Cod2Lbl8.Text = "999999"
        Me.Cod2Lbl8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl7
        '
        Me.Cod2Lbl7.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl7.Location = New System.Drawing.Point(106, 300)
        Me.Cod2Lbl7.Name = "Cod2Lbl7"
        Me.Cod2Lbl7.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl7.TabIndex = 406
        Me.Cod2Lbl7.Text = "999999"
        Me.Cod2Lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl6
        '
        Me.Cod2Lbl6.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl6.Location = New System.Drawing.Point(106, 280)
        Me.Cod2Lbl6.Name = "Cod2Lbl6"
        Me.Cod2Lbl6.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl6.TabIndex = 405
        Me.Cod2Lbl6.Text = "999999"
        Me.Cod2Lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl5
        '
        Me.Cod2Lbl5.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl5.Location = New System.Drawing.Point(106, 260)
        Me.Cod2Lbl5.Name = "Cod2Lbl5"
        Me.Cod2Lbl5.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl5.TabIndex = 404
        Me.Cod2Lbl5.Text = "999999"
        Me.Cod2Lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl14
        '
        Me.Cod2Lbl14.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl14.Location = New System.Drawing.Point(106, 440)
        Me.Cod2Lbl14.Name = "Cod2Lbl14"
        Me.Cod2Lbl14.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl14.TabIndex = 413
        Me.Cod2Lbl14.Text = "999999"
        Me.Cod2Lbl14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl13
        '
        Me.Cod2Lbl13.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl13.Location = New System.Drawing.Point(106, 420)
        Me.Cod2Lbl13.Name = "Cod2Lbl13"
        Me.Cod2Lbl13.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl13.TabIndex = 412
        Me.Cod2Lbl13.Text = "999999"
        Me.Cod2Lbl13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl12
        '
        Me.Cod2Lbl12.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl12.Location = New System.Drawing.Point(106, 400)
        Me.Cod2Lbl12.Name = "Cod2Lbl12"
        Me.Cod2Lbl12.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl12.TabIndex = 411
        Me.Cod2Lbl12.Text = "999999"
        Me.Cod2Lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl11
        '
        Me.Cod2Lbl11.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl11.Location = New System.Drawing.Point(106, 380)
        Me.Cod2Lbl11.Name = "Cod2Lbl11"
        Me.Cod2Lbl11.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl11.TabIndex = 410
        Me.Cod2Lbl11.Text = "999999"
        Me.Cod2Lbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl10
        '
        Me.Cod2Lbl10.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl10.Location = New System.Drawing.Point(106, 360)
        Me.Cod2Lbl10.Name = "Cod2Lbl10"
        Me.Cod2Lbl10.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl10.TabIndex = 409
        Me.Cod2Lbl10.Text = "999999"
        Me.Cod2Lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl9
        '
        Me.Cod2Lbl9.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl9.Location = New System.Drawing.Point(106, 340)
        Me.Cod2Lbl9.Name = "Cod2Lbl9"
        Me.Cod2Lbl9.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl9.TabIndex = 408
        Me.Cod2Lbl9.Text = "999999"
        Me.Cod2Lbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cod2Lbl15
        '
        Me.Cod2Lbl15.BackColor = System.Drawing.Color.White
        Me.Cod2Lbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cod2Lbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cod2Lbl15.Location = New System.Drawing.Point(106, 460)
        Me.Cod2Lbl15.Name = "Cod2Lbl15"
        Me.Cod2Lbl15.Size = New System.Drawing.Size(72, 21)
        Me.Cod2Lbl15.TabIndex = 414
        Me.Cod2Lbl15.Text = "999999"
        Me.Cod2Lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(112, 163)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 16)
        Me.Label27.TabIndex = 415
        Me.Label27.Text = "ｶﾙﾃNo"
        '
        'TelpLbl1
        '
        Me.TelpLbl1.BackColor = System.Drawing.Color.White
        Me.TelpLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl1.Location = New System.Drawing.Point(439, 180)
        Me.TelpLbl1.Name = "TelpLbl1"
        Me.TelpLbl1.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl1.TabIndex = 416
        Me.TelpLbl1.Text = "123-8888-9999"
        Me.TelpLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl2
        '
        Me.TelpLbl2.BackColor = System.Drawing.Color.White
        Me.TelpLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl2.Location = New System.Drawing.Point(439, 200)
        Me.TelpLbl2.Name = "TelpLbl2"
        Me.TelpLbl2.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl2.TabIndex = 417
        Me.TelpLbl2.Text = "123-8888-9999"
        Me.TelpLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl3
        '
        Me.TelpLbl3.BackColor = System.Drawing.Color.White
        Me.TelpLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl3.Location = New System.Drawing.Point(439, 220)
        Me.TelpLbl3.Name = "TelpLbl3"
        Me.TelpLbl3.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl3.TabIndex = 418
        Me.TelpLbl3.Text = "123-8888-9999"
        Me.TelpLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl6
        '
        Me.TelpLbl6.BackColor = System.Drawing.Color.White
        Me.TelpLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl6.Location = New System.Drawing.Point(439, 280)
        Me.TelpLbl6.Name = "TelpLbl6"
        Me.TelpLbl6.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl6.TabIndex = 421
        Me.TelpLbl6.Text = "123-8888-9999"
        Me.TelpLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl5
        '
        Me.TelpLbl5.BackColor = System.Drawing.Color.White
        Me.TelpLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl5.Location = New System.Drawing.Point(439, 260)
        Me.TelpLbl5.Name = "TelpLbl5"
        Me.TelpLbl5.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl5.TabIndex = 420
        Me.TelpLbl5.Text = "123-8888-9999"
        Me.TelpLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl4
        '
        Me.TelpLbl4.BackColor = System.Drawing.Color.White
        Me.TelpLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl4.Location = New System.Drawing.Point(439, 240)
        Me.TelpLbl4.Name = "TelpLbl4"
        Me.TelpLbl4.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl4.TabIndex = 419
        Me.TelpLbl4.Text = "123-8888-9999"
        Me.TelpLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl12
        '
        Me.TelpLbl12.BackColor = System.Drawing.Color.White
        Me.TelpLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl12.Location = New System.Drawing.Point(439, 400)
        Me.TelpLbl12.Name = "TelpLbl12"
        Me.TelpLbl12.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl12.TabIndex = 427
        Me.TelpLbl12.Text = "123-8888-9999"
        Me.TelpLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl11
        '
        Me.TelpLbl11.BackColor = System.Drawing.Color.White
        Me.TelpLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl11.Location = New System.Drawing.Point(439, 380)
        Me.TelpLbl11.Name = "TelpLbl11"
        Me.TelpLbl11.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl11.TabIndex = 426
        Me.TelpLbl11.Text = "123-8888-9999"
        Me.TelpLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl10
        '
        Me.TelpLbl10.BackColor = System.Drawing.Color.White
        Me.TelpLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl10.Location = New System.Drawing.Point(439, 360)
        Me.TelpLbl10.Name = "TelpLbl10"
        Me.TelpLbl10.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl10.TabIndex = 425
        Me.TelpLbl10.Text = "123-8888-9999"
        Me.TelpLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl9
        '
        Me.TelpLbl9.BackColor = System.Drawing.Color.White
        Me.TelpLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl9.Location = New System.Drawing.Point(439, 340)
        Me.TelpLbl9.Name = "TelpLbl9"
        Me.TelpLbl9.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl9.TabIndex = 424
        Me.TelpLbl9.Text = "123-8888-9999"
        Me.TelpLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl8
        '
        Me.TelpLbl8.BackColor = System.Drawing.Color.White
        Me.TelpLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl8.Location = New System.Drawing.Point(439, 320)
        Me.TelpLbl8.Name = "TelpLbl8"
        Me.TelpLbl8.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl8.TabIndex = 423
        Me.TelpLbl8.Text = "123-8888-9999"
        Me.TelpLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl7
        '
        Me.TelpLbl7.BackColor = System.Drawing.Color.White
        Me.TelpLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl7.Location = New System.Drawing.Point(439, 300)
        Me.TelpLbl7.Name = "TelpLbl7"
        Me.TelpLbl7.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl7.TabIndex = 422
        Me.TelpLbl7.Text = "123-8888-9999"
        Me.TelpLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl15
        '
        Me.TelpLbl15.BackColor = System.Drawing.Color.White
        Me.TelpLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl15.Location = New System.Drawing.Point(439, 460)
        Me.TelpLbl15.Name = "TelpLbl15"
        Me.TelpLbl15.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl15.TabIndex = 430
        Me.TelpLbl15.Text = "123-8888-9999"
        Me.TelpLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl14
        '
        Me.TelpLbl14.BackColor = System.Drawing.Color.White
        Me.TelpLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl14.Location = New System.Drawing.Point(439, 440)
        Me.TelpLbl14.Name = "TelpLbl14"
        Me.TelpLbl14.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl14.TabIndex = 429
        Me.TelpLbl14.Text = "123-8888-9999"
        Me.TelpLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TelpLbl13
        '
        Me.TelpLbl13.BackColor = System.Drawing.Color.White
        Me.TelpLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TelpLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TelpLbl13.Location = New System.Drawing.Point(439, 420)
        Me.TelpLbl13.Name = "TelpLbl13"
        Me.TelpLbl13.Size = New System.Drawing.Size(130, 21)
        Me.TelpLbl13.TabIndex = 428
        Me.TelpLbl13.Text = "123-8888-9999"
        Me.TelpLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.SpringGreen
        Me.Label28.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(440, 159)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(76, 20)
        Me.Label28.TabIndex = 431
        Me.Label28.Text = "電話番号"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.SpringGreen
        Me.Label29.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(519, 159)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(47, 20)
        Me.Label29.TabIndex = 432
        Me.Label29.Text = "携帯"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AddrLbl1
        '
        Me.AddrLbl1.BackColor = System.Drawing.Color.White
        Me.AddrLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl1.Location = New System.Drawing.Point(568, 180)
        Me.AddrLbl1.Name = "AddrLbl1"
        Me.AddrLbl1.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl1.TabIndex = 433
        Me.AddrLbl1.Text = "123-8888-9999"
        Me.AddrLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl2
        '
        Me.AddrLbl2.BackColor = System.Drawing.Color.White
        Me.AddrLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl2.Location = New System.Drawing.Point(568, 200)
        Me.AddrLbl2.Name = "AddrLbl2"
        Me.AddrLbl2.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl2.TabIndex = 434
        Me.AddrLbl2.Text = "123-8888-9999"
        Me.AddrLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl3
        '
        Me.AddrLbl3.BackColor = System.Drawing.Color.White
        Me.AddrLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl3.Location = New System.Drawing.Point(568, 220)
        Me.AddrLbl3.Name = "AddrLbl3"
        Me.AddrLbl3.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl3.TabIndex = 435
        Me.AddrLbl3.Text = "123-8888-9999"
        Me.AddrLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl6
        '
        Me.AddrLbl6.BackColor = System.Drawing.Color.White
        Me.AddrLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl6.Location = New System.Drawing.Point(568, 280)
        Me.AddrLbl6.Name = "AddrLbl6"
        Me.AddrLbl6.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl6.TabIndex = 438
        Me.AddrLbl6.Text = "123-8888-9999"
        Me.AddrLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl5
        '
        Me.AddrLbl5.BackColor = System.Drawing.Color.White
        Me.AddrLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl5.Location = New System.Drawing.Point(568, 260)
        Me.AddrLbl5.Name = "AddrLbl5"
        Me.AddrLbl5.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl5.TabIndex = 437
        Me.AddrLbl5.Text = "123-8888-9999"
        Me.AddrLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl4
        '
        Me.AddrLbl4.BackColor = System.Drawing.Color.White
        Me.AddrLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl4.Location = New System.Drawing.Point(568, 240)
        Me.AddrLbl4.Name = "AddrLbl4"
        Me.AddrLbl4.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl4.TabIndex = 436
        Me.AddrLbl4.Text = "123-8888-9999"
        Me.AddrLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl9
        '
        Me.AddrLbl9.BackColor = System.Drawing.Color.White
        Me.AddrLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl9.Location = New System.Drawing.Point(568, 340)
        Me.AddrLbl9.Name = "AddrLbl9"
        Me.AddrLbl9.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl9.TabIndex = 441
        Me.AddrLbl9.Text = "123-8888-9999"
        Me.AddrLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl8
        '
        Me.AddrLbl8.BackColor = System.Drawing.Color.White
        Me.AddrLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl8.Location = New System.Drawing.Point(568, 320)
        Me.AddrLbl8.Name = "AddrLbl8"
        Me.AddrLbl8.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl8.TabIndex = 440
        Me.AddrLbl8.Text = "123-8888-9999"
        Me.AddrLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl7
        '
        Me.AddrLbl7.BackColor = System.Drawing.Color.White
        Me.AddrLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl7.Location = New System.Drawing.Point(568, 300)
        Me.AddrLbl7.Name = "AddrLbl7"
        Me.AddrLbl7.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl7.TabIndex = 439
        Me.AddrLbl7.Text = "123-8888-9999"
        Me.AddrLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl12
        '
        Me.AddrLbl12.BackColor = System.Drawing.Color.White
        Me.AddrLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl12.Location = New System.Drawing.Point(568, 400)
        Me.AddrLbl12.Name = "AddrLbl12"
        Me.AddrLbl12.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl12.TabIndex = 444
        Me.AddrLbl12.Text = "123-8888-9999"
        Me.AddrLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl11
        '
        Me.AddrLbl11.BackColor = System.Drawing.Color.White
        Me.AddrLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl11.Location = New System.Drawing.Point(568, 380)
        Me.AddrLbl11.Name = "AddrLbl11"
        Me.AddrLbl11.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl11.TabIndex = 443
        Me.AddrLbl11.Text = "123-8888-9999"
        Me.AddrLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl10
        '
        Me.AddrLbl10.BackColor = System.Drawing.Color.White
        Me.AddrLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl10.Location = New System.Drawing.Point(568, 360)
        Me.AddrLbl10.Name = "AddrLbl10"
        Me.AddrLbl10.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl10.TabIndex = 442
        Me.AddrLbl10.Text = "123-8888-9999"
        Me.AddrLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl15
        '
        Me.AddrLbl15.BackColor = System.Drawing.Color.White
        Me.AddrLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl15.Location = New System.Drawing.Point(568, 460)
        Me.AddrLbl15.Name = "AddrLbl15"
        Me.AddrLbl15.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl15.TabIndex = 447
        Me.AddrLbl15.Text = "123-8888-9999"
        Me.AddrLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl14
        '
        Me.AddrLbl14.BackColor = System.Drawing.Color.White
        Me.AddrLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl14.Location = New System.Drawing.Point(568, 440)
        Me.AddrLbl14.Name = "AddrLbl14"
        Me.AddrLbl14.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl14.TabIndex = 446
        Me.AddrLbl14.Text = "123-8888-9999"
        Me.AddrLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddrLbl13
        '
        Me.AddrLbl13.BackColor = System.Drawing.Color.White
        Me.AddrLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddrLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddrLbl13.Location = New System.Drawing.Point(568, 420)
        Me.AddrLbl13.Name = "AddrLbl13"
        Me.AddrLbl13.Size = New System.Drawing.Size(250, 21)
        Me.AddrLbl13.TabIndex = 445
        Me.AddrLbl13.Text = "123-8888-9999"
        Me.AddrLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.DimGray
        Me.CheckBox1.Location = New System.Drawing.Point(254, 487)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(121, 19)
        Me.CheckBox1.TabIndex = 449
        Me.CheckBox1.Text = "失客も表示する"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Aqua
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(569, 159)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 20)
        Me.Label9.TabIndex = 450
        Me.Label9.Text = "住所"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Aqua
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(621, 159)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 20)
        Me.Label10.TabIndex = 451
        Me.Label10.Text = "PCﾒｰﾙ"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Aqua
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(684, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 20)
        Me.Label11.TabIndex = 452
        Me.Label11.Text = "携帯ﾒｰﾙ"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(493, 10)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(47, 25)
        Me.Button6.TabIndex = 453
        Me.Button6.Text = "Ｃ"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(539, 10)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(47, 25)
        Me.Button7.TabIndex = 454
        Me.Button7.Text = "BS"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.Location = New System.Drawing.Point(585, 10)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(47, 25)
        Me.Button8.TabIndex = 455
        Me.Button8.Text = "あ"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(631, 10)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(47, 25)
        Me.Button9.TabIndex = 456
        Me.Button9.Text = "か"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(677, 10)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(47, 25)
        Me.Button10.TabIndex = 457
        Me.Button10.Text = "さ"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(723, 10)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(47, 25)
        Me.Button11.TabIndex = 458
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(769, 10)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(47, 25)
        Me.Button12.TabIndex = 459
        Me.Button12.Text = "な"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(493, 34)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(47, 25)
        Me.Button13.TabIndex = 460
        Me.Button13.Text = "△"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(539, 34)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(47, 25)
        Me.Button14.TabIndex = 461
        Me.Button14.Text = "▽"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button15.Location = New System.Drawing.Point(585, 34)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(47, 25)
        Me.Button15.TabIndex = 462
        Me.Button15.Text = "あ"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button16.Location = New System.Drawing.Point(631, 34)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(47, 25)
        Me.Button16.TabIndex = 463
        Me.Button16.Text = "か"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button17.Location = New System.Drawing.Point(677, 34)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(47, 25)
        Me.Button17.TabIndex = 464
        Me.Button17.Text = "か"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button18.Location = New System.Drawing.Point(723, 34)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(47, 25)
        Me.Button18.TabIndex = 465
        Me.Button18.Text = "か"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button19.Location = New System.Drawing.Point(769, 34)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(47, 25)
        Me.Button19.TabIndex = 466
        Me.Button19.Text = "か"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button20.Location = New System.Drawing.Point(307, 10)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(84, 25)
        Me.Button20.TabIndex = 467
        Me.Button20.Text = "F1:クリア"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Wnd_TksSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(846, 514)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.AddrLbl15)
        Me.Controls.Add(Me.AddrLbl14)
        Me.Controls.Add(Me.AddrLbl13)
        Me.Controls.Add(Me.AddrLbl12)
        Me.Controls.Add(Me.AddrLbl11)
        Me.Controls.Add(Me.AddrLbl10)
        Me.Controls.Add(Me.AddrLbl9)
        Me.Controls.Add(Me.AddrLbl8)
        Me.Controls.Add(Me.AddrLbl7)
        Me.Controls.Add(Me.AddrLbl6)
        Me.Controls.Add(Me.AddrLbl5)
        Me.Controls.Add(Me.AddrLbl4)
        Me.Controls.Add(Me.AddrLbl3)
        Me.Controls.Add(Me.AddrLbl2)
        Me.Controls.Add(Me.AddrLbl1)
        Me.Controls.Add(Me.TelpLbl15)
        Me.Controls.Add(Me.TelpLbl14)
        Me.Controls.Add(Me.TelpLbl13)
        Me.Controls.Add(Me.TelpLbl12)
        Me.Controls.Add(Me.TelpLbl11)
        Me.Controls.Add(Me.TelpLbl10)
        Me.Controls.Add(Me.TelpLbl9)
        Me.Controls.Add(Me.TelpLbl8)
        Me.Controls.Add(Me.TelpLbl7)
        Me.Controls.Add(Me.TelpLbl6)
        Me.Controls.Add(Me.TelpLbl5)
        Me.Controls.Add(Me.TelpLbl4)
        Me.Controls.Add(Me.TelpLbl3)
        Me.Controls.Add(Me.TelpLbl2)
        Me.Controls.Add(Me.TelpLbl1)
        Me.Controls.Add(Me.Cod2Lbl15)
        Me.Controls.Add(Me.Cod2Lbl14)
        Me.Controls.Add(Me.Cod2Lbl13)
        Me.Controls.Add(Me.Cod2Lbl12)
        Me.Controls.Add(Me.Cod2Lbl11)
        Me.Controls.Add(Me.Cod2Lbl10)
        Me.Controls.Add(Me.Cod2Lbl9)
        Me.Controls.Add(Me.Cod2Lbl8)
        Me.Controls.Add(Me.Cod2Lbl7)
        Me.Controls.Add(Me.Cod2Lbl6)
        Me.Controls.Add(Me.Cod2Lbl5)
        Me.Controls.Add(Me.Cod2Lbl4)
        Me.Controls.Add(Me.Cod2Lbl3)
        Me.Controls.Add(Me.Cod2Lbl2)
        Me.Controls.Add(Me.Cod2Lbl1)
        Me.Controls.Add(Me.DatcLbl15)
        Me.Controls.Add(Me.DatcLbl14)
        Me.Controls.Add(Me.DatcLbl13)
        Me.Controls.Add(Me.DatcLbl12)
        Me.Controls.Add(Me.DatcLbl11)
        Me.Controls.Add(Me.DatcLbl10)
        Me.Controls.Add(Me.DatcLbl9)
        Me.Controls.Add(Me.DatcLbl8)
        Me.Controls.Add(Me.DatcLbl7)
        Me.Controls.Add(Me.DatcLbl6)
        Me.Controls.Add(Me.DatcLbl5)
        Me.Controls.Add(Me.DatcLbl4)
        Me.Controls.Add(Me.DatcLbl3)
        Me.Controls.Add(Me.DatcLbl2)
        Me.Controls.Add(Me.DatcLbl1)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.DatbLbl15)
        Me.Controls.Add(Me.DatbLbl14)
        Me.Controls.Add(Me.DatbLbl13)
        Me.Controls.Add(Me.DatbLbl12)
        Me.Controls.Add(Me.DatbLbl11)
        Me.Controls.Add(Me.DatbLbl10)
        Me.Controls.Add(Me.DatbLbl9)
        Me.Controls.Add(Me.DatbLbl8)
        Me.Controls.Add(Me.DatbLbl7)
        Me.Controls.Add(Me.DatbLbl6)
        Me.Controls.Add(Me.DatbLbl5)
        Me.Controls.Add(Me.DatbLbl4)
        Me.Controls.Add(Me.DatbLbl3)
        Me.Controls.Add(Me.DatbLbl2)
        Me.Controls.Add(Me.DatbLbl1)
        Me.Controls.Add(Me.RefTxt1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NameLbl15)
        Me.Controls.Add(Me.NameLbl14)
        Me.Controls.Add(Me.NameLbl13)
        Me.Controls.Add(Me.NameLbl12)
        Me.Controls.Add(Me.NameLbl11)
        Me.Controls.Add(Me.NameLbl10)
        Me.Controls.Add(Me.NameLbl9)
        Me.Controls.Add(Me.NameLbl8)
        Me.Controls.Add(Me.NameLbl7)
        Me.Controls.Add(Me.NameLbl6)
        Me.Controls.Add(Me.NameLbl5)
        Me.Controls.Add(Me.NameLbl4)
        Me.Controls.Add(Me.NameLbl3)
        Me.Controls.Add(Me.NameLbl2)
        Me.Controls.Add(Me.NameLbl1)
        Me.Controls.Add(Me.DataLbl15)
        Me.Controls.Add(Me.DataLbl14)
        Me.Controls.Add(Me.DataLbl13)
        Me.Controls.Add(Me.DataLbl12)
        Me.Controls.Add(Me.DataLbl11)
        Me.Controls.Add(Me.DataLbl10)
        Me.Controls.Add(Me.DataLbl9)
        Me.Controls.Add(Me.DataLbl8)
        Me.Controls.Add(Me.DataLbl7)
        Me.Controls.Add(Me.DataLbl6)
        Me.Controls.Add(Me.DataLbl5)
        Me.Controls.Add(Me.DataLbl4)
        Me.Controls.Add(Me.DataLbl3)
        Me.Controls.Add(Me.DataLbl2)
        Me.Controls.Add(Me.DataLbl1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.VScroll1)
        Me.Controls.Add(Me.CodeLbl15)
        Me.Controls.Add(Me.CodeLbl14)
        Me.Controls.Add(Me.CodeLbl13)
        Me.Controls.Add(Me.CodeLbl12)
        Me.Controls.Add(Me.CodeLbl11)
        Me.Controls.Add(Me.CodeLbl10)
        Me.Controls.Add(Me.CodeLbl9)
        Me.Controls.Add(Me.CodeLbl8)
        Me.Controls.Add(Me.CodeLbl7)
        Me.Controls.Add(Me.CodeLbl6)
        Me.Controls.Add(Me.CodeLbl5)
        Me.Controls.Add(Me.CodeLbl4)
        Me.Controls.Add(Me.CodeLbl3)
        Me.Controls.Add(Me.CodeLbl2)
        Me.Controls.Add(Me.CodeLbl1)
        Me.Controls.Add(Me.SelTxt2)
        Me.Controls.Add(Me.SelTxt1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button20)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_TksSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "顧客の検索"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
