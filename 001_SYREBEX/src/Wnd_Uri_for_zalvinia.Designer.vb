Partial Class Wnd_Uri_for_zalvinia
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_Uri_for_zalvinia))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PB1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.StatusLbl = New System.Windows.Forms.Label()
        Me.AddNewLbl = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.RefTxt1 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Bikou1 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.RefTxt4 = New System.Windows.Forms.TextBox()
        Me.RefTxt7 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.RefTxt5 = New System.Windows.Forms.TextBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.RefTxt2 = New System.Windows.Forms.TextBox()
        Me.RefTxt3 = New System.Windows.Forms.TextBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RefTxt6 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Bikou2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ZLbl1 = New System.Windows.Forms.Label()
        Me.PLbl1 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.KLbl1 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.ZLbl2 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.PLbl2 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.KLbl2 = New System.Windows.Forms.Label()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.ZLbl3 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.PLbl3 = New System.Windows.Forms.Label()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.KLbl3 = New System.Windows.Forms.Label()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.ZLbl4 = New System.Windows.Forms.Label()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.PLbl4 = New System.Windows.Forms.Label()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.KLbl4 = New System.Windows.Forms.Label()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.ZLbl5 = New System.Windows.Forms.Label()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.PLbl5 = New System.Windows.Forms.Label()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.KLbl5 = New System.Windows.Forms.Label()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.ZLbl6 = New System.Windows.Forms.Label()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.PLbl6 = New System.Windows.Forms.Label()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.KLbl6 = New System.Windows.Forms.Label()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.NLbl1 = New System.Windows.Forms.Label()
        Me.NLbl2 = New System.Windows.Forms.Label()
        Me.NLbl3 = New System.Windows.Forms.Label()
        Me.NLbl4 = New System.Windows.Forms.Label()
        Me.NLbl5 = New System.Windows.Forms.Label()
        Me.NLbl6 = New System.Windows.Forms.Label()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.TotalLbl = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Nebiki2Lbl = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TaxLbl = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Nebiki1Lbl = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.MinTotalLbl = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.PfLbl = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.PCautinLbl = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Lb1 = New System.Windows.Forms.PictureBox()
        Me.Lb2 = New System.Windows.Forms.PictureBox()
        Me.Lb3 = New System.Windows.Forms.PictureBox()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PosLbl = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Lb4 = New System.Windows.Forms.PictureBox()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.Lb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lb3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.Lb4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.PB1)
        Me.Panel1.Location = New System.Drawing.Point(473, 198)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(140, 99)
        Me.Panel1.TabIndex = 159
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label14.Location = New System.Drawing.Point(8, 23)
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
        Me.Button1.Location = New System.Drawing.Point(6, 547)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 25)
        Me.Button1.TabIndex = 268
        Me.Button1.Text = "F1:出力"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(329, 547)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(30, 25)
        Me.Button10.TabIndex = 270
        Me.Button10.Text = "<"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(86, 547)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(81, 25)
        Me.Button2.TabIndex = 271
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(166, 547)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(81, 25)
        Me.Button3.TabIndex = 272
        Me.Button3.Text = "F3:削除"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(246, 547)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(81, 25)
        Me.Button4.TabIndex = 273
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(359, 547)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(38, 25)
        Me.Button11.TabIndex = 275
        Me.Button11.Text = "<<"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(397, 547)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(38, 25)
        Me.Button12.TabIndex = 276
        Me.Button12.Text = ">>"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(434, 547)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(30, 25)
        Me.Button13.TabIndex = 277
        Me.Button13.Text = ">"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(465, 547)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(81, 25)
        Me.Button5.TabIndex = 278
        Me.Button5.Text = "F5:検索"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(545, 547)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(81, 25)
        Me.Button6.TabIndex = 279
        Me.Button6.Text = "F6:新規"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(625, 547)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(81, 25)
        Me.Button7.TabIndex = 280
        Me.Button7.Text = "F7:登録"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.Location = New System.Drawing.Point(705, 547)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(81, 25)
        Me.Button8.TabIndex = 281
        Me.Button8.Text = "F8:複製"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(790, 547)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(81, 25)
        Me.Button9.TabIndex = 282
        Me.Button9.Text = "F9:終了"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'StatusLbl
        '
        Me.StatusLbl.BackColor = System.Drawing.Color.Transparent
        Me.StatusLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLbl.ForeColor = System.Drawing.Color.Gray
        Me.StatusLbl.Location = New System.Drawing.Point(363, 6)
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.Size = New System.Drawing.Size(473, 19)
        Me.StatusLbl.TabIndex = 293
        Me.StatusLbl.Text = "登録CL11"
        Me.StatusLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AddNewLbl
        '
        Me.AddNewLbl.BackColor = System.Drawing.Color.CornflowerBlue
        Me.AddNewLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddNewLbl.ForeColor = System.Drawing.Color.White
        Me.AddNewLbl.Location = New System.Drawing.Point(211, 7)
        Me.AddNewLbl.Name = "AddNewLbl"
        Me.AddNewLbl.Size = New System.Drawing.Size(81, 22)
        Me.AddNewLbl.TabIndex = 294
        Me.AddNewLbl.Text = "新規登録"
        Me.AddNewLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(187, 6)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(23, 25)
        Me.Button14.TabIndex = 297
        Me.Button14.Text = "▼"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(80, 7)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(107, 23)
        Me.TextBox1.TabIndex = 295
        Me.TextBox1.Text = "********"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 23)
        Me.Label3.TabIndex = 296
        Me.Label3.Text = "伝票番号"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.Cyan
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox2.Location = New System.Drawing.Point(80, 31)
        Me.TextBox2.MaxLength = 100
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(107, 23)
        Me.TextBox2.TabIndex = 327
        Me.TextBox2.Text = "9999/99/99"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label18.Location = New System.Drawing.Point(23, 79)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(91, 23)
        Me.Label18.TabIndex = 328
        Me.Label18.Text = "顧客名"
        '
        'RefTxt1
        '
        Me.RefTxt1.BackColor = System.Drawing.Color.White
        Me.RefTxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt1.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt1.Location = New System.Drawing.Point(176, 76)
        Me.RefTxt1.MaxLength = 50
        Me.RefTxt1.Name = "RefTxt1"
        Me.RefTxt1.Size = New System.Drawing.Size(183, 23)
        Me.RefTxt1.TabIndex = 330
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox3.Location = New System.Drawing.Point(80, 76)
        Me.TextBox3.MaxLength = 100
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(73, 23)
        Me.TextBox3.TabIndex = 331
        Me.TextBox3.Text = "999999"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(23, 163)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(65, 23)
        Me.Label28.TabIndex = 349
        Me.Label28.Text = "主担当"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.Location = New System.Drawing.Point(2, 187)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 23)
        Me.Label34.TabIndex = 356
        Me.Label34.Text = "ﾍﾙﾌﾟｽﾀｯﾌ"
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.Pink
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(80, 160)
        Me.TextBox4.MaxLength = 100
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(73, 23)
        Me.TextBox4.TabIndex = 359
        Me.TextBox4.Text = "9999/99/99"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Bikou1
        '
        Me.Bikou1.BackColor = System.Drawing.Color.White
        Me.Bikou1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Bikou1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Bikou1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Bikou1.Location = New System.Drawing.Point(532, 147)
        Me.Bikou1.MaxLength = 30000
        Me.Bikou1.Multiline = True
        Me.Bikou1.Name = "Bikou1"
        Me.Bikou1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Bikou1.Size = New System.Drawing.Size(347, 154)
        Me.Bikou1.TabIndex = 365
        Me.Bikou1.Text = "9999/99/99"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Gray
        Me.Label48.Location = New System.Drawing.Point(493, 149)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 23)
        Me.Label48.TabIndex = 366
        Me.Label48.Text = "備考"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(495, 198)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 23)
        Me.Label2.TabIndex = 369
        Me.Label2.Text = "[C]+B"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(24, 33)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 23)
        Me.Label10.TabIndex = 370
        Me.Label10.Text = "売上日"
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox5.Location = New System.Drawing.Point(80, 185)
        Me.TextBox5.MaxLength = 100
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(387, 23)
        Me.TextBox5.TabIndex = 372
        Me.TextBox5.Text = "9999/99/99"
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(80, 214)
        Me.TextBox6.MaxLength = 20
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(18, 23)
        Me.TextBox6.TabIndex = 376
        Me.TextBox6.Text = "9999/99/99"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RefTxt4
        '
        Me.RefTxt4.BackColor = System.Drawing.Color.White
        Me.RefTxt4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt4.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt4.Location = New System.Drawing.Point(176, 160)
        Me.RefTxt4.MaxLength = 50
        Me.RefTxt4.Name = "RefTxt4"
        Me.RefTxt4.Size = New System.Drawing.Size(131, 23)
        Me.RefTxt4.TabIndex = 378
        Me.RefTxt4.Text = "9999/99/99"
        '
        'RefTxt7
        '
        Me.RefTxt7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RefTxt7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RefTxt7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt7.Location = New System.Drawing.Point(406, 106)
        Me.RefTxt7.MaxLength = 10
        Me.RefTxt7.Name = "RefTxt7"
        Me.RefTxt7.Size = New System.Drawing.Size(58, 16)
        Me.RefTxt7.TabIndex = 405
        Me.RefTxt7.Text = "9999/99/99"
        Me.RefTxt7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(319, 106)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 23)
        Me.Label15.TabIndex = 404
        Me.Label15.Text = "保有ﾎﾟｲﾝﾄ"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(466, 106)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(20, 23)
        Me.Label30.TabIndex = 406
        Me.Label30.Text = "Ｐ"
        '
        'RefTxt5
        '
        Me.RefTxt5.BackColor = System.Drawing.Color.White
        Me.RefTxt5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt5.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt5.Location = New System.Drawing.Point(306, 160)
        Me.RefTxt5.MaxLength = 50
        Me.RefTxt5.Name = "RefTxt5"
        Me.RefTxt5.Size = New System.Drawing.Size(94, 23)
        Me.RefTxt5.TabIndex = 416
        Me.RefTxt5.Text = "9999/99/99"
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button15.Location = New System.Drawing.Point(187, 30)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(23, 25)
        Me.Button15.TabIndex = 417
        Me.Button15.Text = "▼"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button16.Location = New System.Drawing.Point(153, 75)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(23, 25)
        Me.Button16.TabIndex = 418
        Me.Button16.Text = "▼"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'RefTxt2
        '
        Me.RefTxt2.BackColor = System.Drawing.Color.White
        Me.RefTxt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt2.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt2.Location = New System.Drawing.Point(358, 76)
        Me.RefTxt2.MaxLength = 50
        Me.RefTxt2.Name = "RefTxt2"
        Me.RefTxt2.Size = New System.Drawing.Size(22, 23)
        Me.RefTxt2.TabIndex = 419
        Me.RefTxt2.Text = "Ａ"
        '
        'RefTxt3
        '
        Me.RefTxt3.BackColor = System.Drawing.Color.White
        Me.RefTxt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt3.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt3.Location = New System.Drawing.Point(379, 76)
        Me.RefTxt3.MaxLength = 50
        Me.RefTxt3.Name = "RefTxt3"
        Me.RefTxt3.Size = New System.Drawing.Size(22, 23)
        Me.RefTxt3.TabIndex = 420
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button17.Location = New System.Drawing.Point(153, 159)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(23, 25)
        Me.Button17.TabIndex = 421
        Me.Button17.Text = "▼"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label1.Location = New System.Drawing.Point(177, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 19)
        Me.Label1.TabIndex = 422
        Me.Label1.Text = "ﾌﾘｶﾞﾅ ﾀﾛｳ"
        '
        'Button18
        '
        Me.Button18.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button18.Location = New System.Drawing.Point(467, 184)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(23, 25)
        Me.Button18.TabIndex = 423
        Me.Button18.Text = "▼"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 23)
        Me.Label4.TabIndex = 424
        Me.Label4.Text = "売上区分"
        '
        'Button19
        '
        Me.Button19.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button19.Location = New System.Drawing.Point(153, 237)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(23, 25)
        Me.Button19.TabIndex = 427
        Me.Button19.Text = "▼"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(80, 238)
        Me.TextBox7.MaxLength = 100
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(73, 23)
        Me.TextBox7.TabIndex = 426
        Me.TextBox7.Text = "9999/99/99"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 23)
        Me.Label5.TabIndex = 425
        Me.Label5.Text = "売上分類"
        '
        'RefTxt6
        '
        Me.RefTxt6.BackColor = System.Drawing.Color.White
        Me.RefTxt6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt6.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt6.Location = New System.Drawing.Point(176, 238)
        Me.RefTxt6.MaxLength = 50
        Me.RefTxt6.Name = "RefTxt6"
        Me.RefTxt6.Size = New System.Drawing.Size(235, 23)
        Me.RefTxt6.TabIndex = 428
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Cyan
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(100, 214)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 23)
        Me.Label16.TabIndex = 429
        Me.Label16.Text = "1:現金"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Lime
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(166, 214)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 23)
        Me.Label6.TabIndex = 430
        Me.Label6.Text = "2:掛売"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Thistle
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(232, 214)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(179, 23)
        Me.Label7.TabIndex = 431
        Me.Label7.Text = "3:信販(ｸﾚｼﾞｯﾄｶｰﾄﾞ)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Bikou2
        '
        Me.Bikou2.BackColor = System.Drawing.Color.White
        Me.Bikou2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Bikou2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Bikou2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Bikou2.Location = New System.Drawing.Point(218, 481)
        Me.Bikou2.MaxLength = 30000
        Me.Bikou2.Multiline = True
        Me.Bikou2.Name = "Bikou2"
        Me.Bikou2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Bikou2.Size = New System.Drawing.Size(330, 55)
        Me.Bikou2.TabIndex = 365
        Me.Bikou2.Text = "9999/99/99"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Turquoise
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(182, 103)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 23)
        Me.Label8.TabIndex = 432
        Me.Label8.Text = "あ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Turquoise
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(208, 103)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 23)
        Me.Label9.TabIndex = 433
        Me.Label9.Text = "あ"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Turquoise
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(234, 103)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 23)
        Me.Label11.TabIndex = 434
        Me.Label11.Text = "あ"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label12.Location = New System.Drawing.Point(182, 129)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(149, 20)
        Me.Label12.TabIndex = 435
        Me.Label12.Text = "9999年99月99日生"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label13.Location = New System.Drawing.Point(325, 129)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 20)
        Me.Label13.TabIndex = 436
        Me.Label13.Text = "(○歳)"
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(80, 264)
        Me.TextBox8.MaxLength = 20
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(23, 23)
        Me.TextBox8.TabIndex = 438
        Me.TextBox8.Text = "99"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 265)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(78, 23)
        Me.Label17.TabIndex = 437
        Me.Label17.Text = "施術時間"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(104, 267)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 23)
        Me.Label19.TabIndex = 439
        Me.Label19.Text = "時"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(150, 267)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 23)
        Me.Label20.TabIndex = 441
        Me.Label20.Text = "分～"
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.White
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(126, 264)
        Me.TextBox9.MaxLength = 20
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(23, 23)
        Me.TextBox9.TabIndex = 440
        Me.TextBox9.Text = "99"
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(211, 267)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(24, 23)
        Me.Label21.TabIndex = 443
        Me.Label21.Text = "時"
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(187, 264)
        Me.TextBox10.MaxLength = 20
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(23, 23)
        Me.TextBox10.TabIndex = 442
        Me.TextBox10.Text = "99"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(257, 267)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(43, 23)
        Me.Label22.TabIndex = 445
        Me.Label22.Text = "分"
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(233, 264)
        Me.TextBox11.MaxLength = 20
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(23, 23)
        Me.TextBox11.TabIndex = 444
        Me.TextBox11.Text = "99"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Location = New System.Drawing.Point(20, 282)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 15)
        Me.Label23.TabIndex = 446
        Me.Label23.Text = "(24H)"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.LightGray
        Me.Label24.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Gray
        Me.Label24.Location = New System.Drawing.Point(79, 304)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(63, 17)
        Me.Label24.TabIndex = 447
        Me.Label24.Text = "コード"
        '
        'Button20
        '
        Me.Button20.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button20.Location = New System.Drawing.Point(153, 322)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(23, 25)
        Me.Button20.TabIndex = 449
        Me.Button20.Text = "▼"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(80, 323)
        Me.TextBox12.MaxLength = 100
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(73, 23)
        Me.TextBox12.TabIndex = 448
        Me.TextBox12.Text = "9999/99/99"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox13.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox13.Location = New System.Drawing.Point(176, 323)
        Me.TextBox13.MaxLength = 50
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(379, 23)
        Me.TextBox13.TabIndex = 450
        Me.TextBox13.Text = "9999/99/99"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.LightGray
        Me.Label25.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Gray
        Me.Label25.Location = New System.Drawing.Point(177, 304)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(126, 17)
        Me.Label25.TabIndex = 451
        Me.Label25.Text = "技術(商品)名"
        '
        'ZLbl1
        '
        Me.ZLbl1.BackColor = System.Drawing.Color.Honeydew
        Me.ZLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl1.ForeColor = System.Drawing.Color.Green
        Me.ZLbl1.Location = New System.Drawing.Point(554, 323)
        Me.ZLbl1.Name = "ZLbl1"
        Me.ZLbl1.Size = New System.Drawing.Size(28, 23)
        Me.ZLbl1.TabIndex = 452
        Me.ZLbl1.Text = "税"
        Me.ZLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PLbl1
        '
        Me.PLbl1.BackColor = System.Drawing.Color.White
        Me.PLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl1.ForeColor = System.Drawing.Color.Pink
        Me.PLbl1.Location = New System.Drawing.Point(496, 323)
        Me.PLbl1.Name = "PLbl1"
        Me.PLbl1.Size = New System.Drawing.Size(59, 23)
        Me.PLbl1.TabIndex = 453
        Me.PLbl1.Text = "P対象"
        Me.PLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.Honeydew
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(579, 323)
        Me.TextBox14.MaxLength = 10
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(39, 23)
        Me.TextBox14.TabIndex = 454
        Me.TextBox14.Text = "12"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.White
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(617, 323)
        Me.TextBox15.MaxLength = 10
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(39, 23)
        Me.TextBox15.TabIndex = 455
        Me.TextBox15.Text = "式式"
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button21
        '
        Me.Button21.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button21.Location = New System.Drawing.Point(656, 322)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(23, 25)
        Me.Button21.TabIndex = 456
        Me.Button21.Text = "▼"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.PaleGreen
        Me.TextBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox16.Location = New System.Drawing.Point(679, 323)
        Me.TextBox16.MaxLength = 10
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(77, 23)
        Me.TextBox16.TabIndex = 457
        Me.TextBox16.Text = "120,000"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KLbl1
        '
        Me.KLbl1.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.KLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl1.ForeColor = System.Drawing.Color.DarkGreen
        Me.KLbl1.Location = New System.Drawing.Point(755, 323)
        Me.KLbl1.Name = "KLbl1"
        Me.KLbl1.Size = New System.Drawing.Size(98, 23)
        Me.KLbl1.TabIndex = 458
        Me.KLbl1.Text = "1,000,000"
        Me.KLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.LightGray
        Me.Label26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Gray
        Me.Label26.Location = New System.Drawing.Point(576, 304)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 17)
        Me.Label26.TabIndex = 459
        Me.Label26.Text = "数量"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.LightGray
        Me.Label27.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Gray
        Me.Label27.Location = New System.Drawing.Point(624, 304)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(48, 17)
        Me.Label27.TabIndex = 460
        Me.Label27.Text = "単位"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.LightGray
        Me.Label29.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Gray
        Me.Label29.Location = New System.Drawing.Point(692, 304)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 17)
        Me.Label29.TabIndex = 461
        Me.Label29.Text = "単価"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.LightGray
        Me.Label31.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Gray
        Me.Label31.Location = New System.Drawing.Point(777, 304)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(48, 17)
        Me.Label31.TabIndex = 462
        Me.Label31.Text = "金額"
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(80, 348)
        Me.TextBox17.MaxLength = 100
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(73, 23)
        Me.TextBox17.TabIndex = 463
        Me.TextBox17.Text = "9999/99/99"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button22
        '
        Me.Button22.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button22.Location = New System.Drawing.Point(153, 347)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(23, 25)
        Me.Button22.TabIndex = 464
        Me.Button22.Text = "▼"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'ZLbl2
        '
        Me.ZLbl2.BackColor = System.Drawing.Color.Khaki
        Me.ZLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl2.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.ZLbl2.Location = New System.Drawing.Point(554, 348)
        Me.ZLbl2.Name = "ZLbl2"
        Me.ZLbl2.Size = New System.Drawing.Size(28, 23)
        Me.ZLbl2.TabIndex = 465
        Me.ZLbl2.Text = "税"
        Me.ZLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.Color.White
        Me.TextBox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox18.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox18.Location = New System.Drawing.Point(176, 348)
        Me.TextBox18.MaxLength = 50
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(379, 23)
        Me.TextBox18.TabIndex = 466
        Me.TextBox18.Text = "9999/99/99"
        '
        'PLbl2
        '
        Me.PLbl2.BackColor = System.Drawing.Color.White
        Me.PLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl2.ForeColor = System.Drawing.Color.HotPink
        Me.PLbl2.Location = New System.Drawing.Point(496, 348)
        Me.PLbl2.Name = "PLbl2"
        Me.PLbl2.Size = New System.Drawing.Size(59, 23)
        Me.PLbl2.TabIndex = 467
        Me.PLbl2.Text = "P利用"
        Me.PLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox19
        '
        Me.TextBox19.BackColor = System.Drawing.Color.Honeydew
        Me.TextBox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox19.Location = New System.Drawing.Point(579, 348)
        Me.TextBox19.MaxLength = 10
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(39, 23)
        Me.TextBox19.TabIndex = 468
        Me.TextBox19.Text = "12"
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button23
        '
        Me.Button23.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button23.Location = New System.Drawing.Point(656, 347)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(23, 25)
        Me.Button23.TabIndex = 470
        Me.Button23.Text = "▼"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.Color.White
        Me.TextBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(617, 348)
        Me.TextBox20.MaxLength = 10
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(39, 23)
        Me.TextBox20.TabIndex = 469
        Me.TextBox20.Text = "式式"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox21
        '
        Me.TextBox21.BackColor = System.Drawing.Color.PaleGreen
        Me.TextBox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox21.Location = New System.Drawing.Point(679, 348)
        Me.TextBox21.MaxLength = 10
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(77, 23)
        Me.TextBox21.TabIndex = 471
        Me.TextBox21.Text = "120,000"
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KLbl2
        '
        Me.KLbl2.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.KLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl2.ForeColor = System.Drawing.Color.DarkGreen
        Me.KLbl2.Location = New System.Drawing.Point(755, 347)
        Me.KLbl2.Name = "KLbl2"
        Me.KLbl2.Size = New System.Drawing.Size(98, 23)
        Me.KLbl2.TabIndex = 472
        Me.KLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button24
        '
        Me.Button24.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button24.Location = New System.Drawing.Point(153, 372)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(23, 25)
        Me.Button24.TabIndex = 474
        Me.Button24.Text = "▼"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'TextBox22
        '
        Me.TextBox22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox22.Location = New System.Drawing.Point(80, 373)
        Me.TextBox22.MaxLength = 100
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(73, 23)
        Me.TextBox22.TabIndex = 473
        Me.TextBox22.Text = "9999/99/99"
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZLbl3
        '
        Me.ZLbl3.BackColor = System.Drawing.Color.LightPink
        Me.ZLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl3.ForeColor = System.Drawing.Color.DeepPink
        Me.ZLbl3.Location = New System.Drawing.Point(554, 373)
        Me.ZLbl3.Name = "ZLbl3"
        Me.ZLbl3.Size = New System.Drawing.Size(28, 23)
        Me.ZLbl3.TabIndex = 475
        Me.ZLbl3.Text = "税"
        Me.ZLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox23
        '
        Me.TextBox23.BackColor = System.Drawing.Color.White
        Me.TextBox23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox23.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox23.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox23.Location = New System.Drawing.Point(176, 373)
        Me.TextBox23.MaxLength = 50
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(379, 23)
        Me.TextBox23.TabIndex = 476
        Me.TextBox23.Text = "9999/99/99"
        '
        'PLbl3
        '
        Me.PLbl3.BackColor = System.Drawing.Color.Khaki
        Me.PLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl3.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.PLbl3.Location = New System.Drawing.Point(496, 373)
        Me.PLbl3.Name = "PLbl3"
        Me.PLbl3.Size = New System.Drawing.Size(59, 23)
        Me.PLbl3.TabIndex = 477
        Me.PLbl3.Text = "20%ｵﾌ"
        Me.PLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox24
        '
        Me.TextBox24.BackColor = System.Drawing.Color.Honeydew
        Me.TextBox24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox24.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox24.Location = New System.Drawing.Point(579, 373)
        Me.TextBox24.MaxLength = 10
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(39, 23)
        Me.TextBox24.TabIndex = 478
        Me.TextBox24.Text = "12"
        Me.TextBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button25
        '
        Me.Button25.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button25.Location = New System.Drawing.Point(656, 372)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(23, 25)
        Me.Button25.TabIndex = 480
        Me.Button25.Text = "▼"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'TextBox25
        '
        Me.TextBox25.BackColor = System.Drawing.Color.White
        Me.TextBox25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox25.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox25.Location = New System.Drawing.Point(617, 373)
        Me.TextBox25.MaxLength = 10
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(39, 23)
        Me.TextBox25.TabIndex = 479
        Me.TextBox25.Text = "式式"
        Me.TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox26
        '
        Me.TextBox26.BackColor = System.Drawing.Color.PaleGreen
        Me.TextBox26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox26.Location = New System.Drawing.Point(679, 373)
        Me.TextBox26.MaxLength = 10
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(77, 23)
        Me.TextBox26.TabIndex = 481
        Me.TextBox26.Text = "120,000"
        Me.TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KLbl3
        '
        Me.KLbl3.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.KLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl3.ForeColor = System.Drawing.Color.DarkGreen
        Me.KLbl3.Location = New System.Drawing.Point(755, 372)
        Me.KLbl3.Name = "KLbl3"
        Me.KLbl3.Size = New System.Drawing.Size(98, 23)
        Me.KLbl3.TabIndex = 482
        Me.KLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button26
        '
        Me.Button26.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button26.Location = New System.Drawing.Point(153, 397)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(23, 25)
        Me.Button26.TabIndex = 484
        Me.Button26.Text = "▼"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'TextBox27
        '
        Me.TextBox27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox27.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox27.Location = New System.Drawing.Point(80, 398)
        Me.TextBox27.MaxLength = 100
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(73, 23)
        Me.TextBox27.TabIndex = 483
        Me.TextBox27.Text = "9999/99/99"
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZLbl4
        '
        Me.ZLbl4.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.ZLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl4.Location = New System.Drawing.Point(554, 398)
        Me.ZLbl4.Name = "ZLbl4"
        Me.ZLbl4.Size = New System.Drawing.Size(28, 23)
        Me.ZLbl4.TabIndex = 485
        Me.ZLbl4.Text = "税"
        Me.ZLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox28
        '
        Me.TextBox28.BackColor = System.Drawing.Color.White
        Me.TextBox28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox28.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox28.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox28.Location = New System.Drawing.Point(176, 398)
        Me.TextBox28.MaxLength = 50
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(379, 23)
        Me.TextBox28.TabIndex = 486
        Me.TextBox28.Text = "9999/99/99"
        '
        'PLbl4
        '
        Me.PLbl4.BackColor = System.Drawing.Color.HotPink
        Me.PLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl4.ForeColor = System.Drawing.Color.White
        Me.PLbl4.Location = New System.Drawing.Point(496, 398)
        Me.PLbl4.Name = "PLbl4"
        Me.PLbl4.Size = New System.Drawing.Size(59, 23)
        Me.PLbl4.TabIndex = 487
        Me.PLbl4.Text = "P利用"
        Me.PLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox29
        '
        Me.TextBox29.BackColor = System.Drawing.Color.Honeydew
        Me.TextBox29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox29.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox29.Location = New System.Drawing.Point(579, 398)
        Me.TextBox29.MaxLength = 10
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(39, 23)
        Me.TextBox29.TabIndex = 488
        Me.TextBox29.Text = "12"
        Me.TextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button27
        '
        Me.Button27.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button27.Location = New System.Drawing.Point(656, 397)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(23, 25)
        Me.Button27.TabIndex = 490
        Me.Button27.Text = "▼"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'TextBox30
        '
        Me.TextBox30.BackColor = System.Drawing.Color.White
        Me.TextBox30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox30.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox30.Location = New System.Drawing.Point(617, 398)
        Me.TextBox30.MaxLength = 10
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(39, 23)
        Me.TextBox30.TabIndex = 489
        Me.TextBox30.Text = "式式"
        Me.TextBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox31
        '
        Me.TextBox31.BackColor = System.Drawing.Color.PaleGreen
        Me.TextBox31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox31.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox31.Location = New System.Drawing.Point(679, 398)
        Me.TextBox31.MaxLength = 10
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(77, 23)
        Me.TextBox31.TabIndex = 491
        Me.TextBox31.Text = "120,000"
        Me.TextBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KLbl4
        '
        Me.KLbl4.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.KLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl4.ForeColor = System.Drawing.Color.DarkGreen
        Me.KLbl4.Location = New System.Drawing.Point(755, 397)
        Me.KLbl4.Name = "KLbl4"
        Me.KLbl4.Size = New System.Drawing.Size(98, 23)
        Me.KLbl4.TabIndex = 492
        Me.KLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button28
        '
        Me.Button28.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button28.Location = New System.Drawing.Point(153, 422)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(23, 25)
        Me.Button28.TabIndex = 494
        Me.Button28.Text = "▼"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'TextBox32
        '
        Me.TextBox32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox32.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox32.Location = New System.Drawing.Point(80, 423)
        Me.TextBox32.MaxLength = 100
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(73, 23)
        Me.TextBox32.TabIndex = 493
        Me.TextBox32.Text = "9999/99/99"
        Me.TextBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZLbl5
        '
        Me.ZLbl5.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.ZLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl5.Location = New System.Drawing.Point(554, 423)
        Me.ZLbl5.Name = "ZLbl5"
        Me.ZLbl5.Size = New System.Drawing.Size(28, 23)
        Me.ZLbl5.TabIndex = 495
        Me.ZLbl5.Text = "税"
        Me.ZLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox33
        '
        Me.TextBox33.BackColor = System.Drawing.Color.White
        Me.TextBox33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox33.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox33.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox33.Location = New System.Drawing.Point(176, 423)
        Me.TextBox33.MaxLength = 50
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(379, 23)
        Me.TextBox33.TabIndex = 496
        Me.TextBox33.Text = "9999/99/99"
        '
        'PLbl5
        '
        Me.PLbl5.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.PLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl5.Location = New System.Drawing.Point(496, 423)
        Me.PLbl5.Name = "PLbl5"
        Me.PLbl5.Size = New System.Drawing.Size(59, 23)
        Me.PLbl5.TabIndex = 497
        Me.PLbl5.Text = "P利用"
        Me.PLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox34
        '
        Me.TextBox34.BackColor = System.Drawing.Color.Honeydew
        Me.TextBox34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox34.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox34.Location = New System.Drawing.Point(579, 423)
        Me.TextBox34.MaxLength = 10
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(39, 23)
        Me.TextBox34.TabIndex = 498
        Me.TextBox34.Text = "12"
        Me.TextBox34.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button29
        '
        Me.Button29.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button29.Location = New System.Drawing.Point(656, 422)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(23, 25)
        Me.Button29.TabIndex = 500
        Me.Button29.Text = "▼"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'TextBox35
        '
        Me.TextBox35.BackColor = System.Drawing.Color.White
        Me.TextBox35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox35.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox35.Location = New System.Drawing.Point(617, 423)
        Me.TextBox35.MaxLength = 10
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(39, 23)
        Me.TextBox35.TabIndex = 499
        Me.TextBox35.Text = "式式"
        Me.TextBox35.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox36
        '
        Me.TextBox36.BackColor = System.Drawing.Color.PaleGreen
        Me.TextBox36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox36.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox36.Location = New System.Drawing.Point(679, 423)
        Me.TextBox36.MaxLength = 10
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(77, 23)
        Me.TextBox36.TabIndex = 501
        Me.TextBox36.Text = "120,000"
        Me.TextBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KLbl5
        '
        Me.KLbl5.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.KLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl5.ForeColor = System.Drawing.Color.DarkGreen
        Me.KLbl5.Location = New System.Drawing.Point(755, 422)
        Me.KLbl5.Name = "KLbl5"
        Me.KLbl5.Size = New System.Drawing.Size(98, 23)
        Me.KLbl5.TabIndex = 502
        Me.KLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button30
        '
        Me.Button30.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button30.Location = New System.Drawing.Point(153, 447)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(23, 25)
        Me.Button30.TabIndex = 504
        Me.Button30.Text = "▼"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'TextBox37
        '
        Me.TextBox37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox37.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox37.Location = New System.Drawing.Point(80, 448)
        Me.TextBox37.MaxLength = 100
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(73, 23)
        Me.TextBox37.TabIndex = 503
        Me.TextBox37.Text = "9999/99/99"
        Me.TextBox37.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZLbl6
        '
        Me.ZLbl6.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.ZLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ZLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZLbl6.Location = New System.Drawing.Point(554, 448)
        Me.ZLbl6.Name = "ZLbl6"
        Me.ZLbl6.Size = New System.Drawing.Size(28, 23)
        Me.ZLbl6.TabIndex = 505
        Me.ZLbl6.Text = "税"
        Me.ZLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox38
        '
        Me.TextBox38.BackColor = System.Drawing.Color.White
        Me.TextBox38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox38.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox38.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox38.Location = New System.Drawing.Point(176, 448)
        Me.TextBox38.MaxLength = 50
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(379, 23)
        Me.TextBox38.TabIndex = 506
        Me.TextBox38.Text = "9999/99/99"
        '
        'PLbl6
        '
        Me.PLbl6.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.PLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PLbl6.Location = New System.Drawing.Point(496, 448)
        Me.PLbl6.Name = "PLbl6"
        Me.PLbl6.Size = New System.Drawing.Size(59, 23)
        Me.PLbl6.TabIndex = 507
        Me.PLbl6.Text = "P利用"
        Me.PLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox39
        '
        Me.TextBox39.BackColor = System.Drawing.Color.Honeydew
        Me.TextBox39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox39.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox39.Location = New System.Drawing.Point(579, 448)
        Me.TextBox39.MaxLength = 10
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(39, 23)
        Me.TextBox39.TabIndex = 508
        Me.TextBox39.Text = "12"
        Me.TextBox39.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button31
        '
        Me.Button31.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button31.Location = New System.Drawing.Point(656, 447)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(23, 25)
        Me.Button31.TabIndex = 510
        Me.Button31.Text = "▼"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'TextBox40
        '
        Me.TextBox40.BackColor = System.Drawing.Color.White
        Me.TextBox40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox40.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox40.Location = New System.Drawing.Point(617, 448)
        Me.TextBox40.MaxLength = 10
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(39, 23)
        Me.TextBox40.TabIndex = 509
        Me.TextBox40.Text = "式式"
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox41
        '
        Me.TextBox41.BackColor = System.Drawing.Color.PaleGreen
        Me.TextBox41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox41.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox41.Location = New System.Drawing.Point(679, 448)
        Me.TextBox41.MaxLength = 10
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(77, 23)
        Me.TextBox41.TabIndex = 511
        Me.TextBox41.Text = "120,000"
        Me.TextBox41.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KLbl6
        '
        Me.KLbl6.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.KLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl6.ForeColor = System.Drawing.Color.DarkGreen
        Me.KLbl6.Location = New System.Drawing.Point(755, 447)
        Me.KLbl6.Name = "KLbl6"
        Me.KLbl6.Size = New System.Drawing.Size(98, 23)
        Me.KLbl6.TabIndex = 512
        Me.KLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button32
        '
        Me.Button32.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button32.Location = New System.Drawing.Point(6, 507)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(81, 25)
        Me.Button32.TabIndex = 513
        Me.Button32.Text = "行挿入"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Gray
        Me.Label36.Location = New System.Drawing.Point(18, 533)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(61, 23)
        Me.Label36.TabIndex = 514
        Me.Label36.Text = "[CtrL]+I"
        '
        'Button33
        '
        Me.Button33.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button33.Location = New System.Drawing.Point(86, 507)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(81, 25)
        Me.Button33.TabIndex = 515
        Me.Button33.Text = "行削除"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Gray
        Me.Label37.Location = New System.Drawing.Point(99, 534)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(61, 23)
        Me.Label37.TabIndex = 516
        Me.Label37.Text = "[CtrL]+D"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(855, 323)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 149)
        Me.VScrollBar1.TabIndex = 517
        '
        'NLbl1
        '
        Me.NLbl1.BackColor = System.Drawing.Color.Silver
        Me.NLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl1.ForeColor = System.Drawing.Color.Gray
        Me.NLbl1.Location = New System.Drawing.Point(43, 326)
        Me.NLbl1.Name = "NLbl1"
        Me.NLbl1.Size = New System.Drawing.Size(36, 23)
        Me.NLbl1.TabIndex = 518
        Me.NLbl1.Text = "999"
        Me.NLbl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NLbl2
        '
        Me.NLbl2.BackColor = System.Drawing.Color.Silver
        Me.NLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl2.ForeColor = System.Drawing.Color.Gray
        Me.NLbl2.Location = New System.Drawing.Point(43, 350)
        Me.NLbl2.Name = "NLbl2"
        Me.NLbl2.Size = New System.Drawing.Size(36, 23)
        Me.NLbl2.TabIndex = 519
        Me.NLbl2.Text = "999"
        Me.NLbl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NLbl3
        '
        Me.NLbl3.BackColor = System.Drawing.Color.Silver
        Me.NLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl3.ForeColor = System.Drawing.Color.Gray
        Me.NLbl3.Location = New System.Drawing.Point(43, 376)
        Me.NLbl3.Name = "NLbl3"
        Me.NLbl3.Size = New System.Drawing.Size(36, 23)
        Me.NLbl3.TabIndex = 520
        Me.NLbl3.Text = "999"
        Me.NLbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NLbl4
        '
        Me.NLbl4.BackColor = System.Drawing.Color.Silver
        Me.NLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl4.ForeColor = System.Drawing.Color.Gray
        Me.NLbl4.Location = New System.Drawing.Point(43, 401)
        Me.NLbl4.Name = "NLbl4"
        Me.NLbl4.Size = New System.Drawing.Size(36, 23)
        Me.NLbl4.TabIndex = 521
        Me.NLbl4.Text = "999"
        Me.NLbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NLbl5
        '
        Me.NLbl5.BackColor = System.Drawing.Color.Silver
        Me.NLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl5.ForeColor = System.Drawing.Color.Gray
        Me.NLbl5.Location = New System.Drawing.Point(43, 425)
        Me.NLbl5.Name = "NLbl5"
        Me.NLbl5.Size = New System.Drawing.Size(36, 23)
        Me.NLbl5.TabIndex = 522
        Me.NLbl5.Text = "999"
        Me.NLbl5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NLbl6
        '
        Me.NLbl6.BackColor = System.Drawing.Color.Silver
        Me.NLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl6.ForeColor = System.Drawing.Color.Gray
        Me.NLbl6.Location = New System.Drawing.Point(43, 451)
        Me.NLbl6.Name = "NLbl6"
        Me.NLbl6.Size = New System.Drawing.Size(36, 23)
        Me.NLbl6.TabIndex = 523
        Me.NLbl6.Text = "999"
        Me.NLbl6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button34
        '
        Me.Button34.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button34.Location = New System.Drawing.Point(401, 75)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(90, 25)
        Me.Button34.TabIndex = 524
        Me.Button34.Text = "F10:顧客"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Button35
        '
        Me.Button35.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button35.Location = New System.Drawing.Point(400, 159)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(90, 25)
        Me.Button35.TabIndex = 525
        Me.Button35.Text = "F11:ｽﾀｯﾌ"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'TotalLbl
        '
        Me.TotalLbl.BackColor = System.Drawing.Color.DarkGreen
        Me.TotalLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TotalLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalLbl.ForeColor = System.Drawing.Color.White
        Me.TotalLbl.Location = New System.Drawing.Point(628, 508)
        Me.TotalLbl.Name = "TotalLbl"
        Me.TotalLbl.Size = New System.Drawing.Size(225, 23)
        Me.TotalLbl.TabIndex = 529
        Me.TotalLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.LightGreen
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label41.Location = New System.Drawing.Point(602, 508)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(28, 23)
        Me.Label41.TabIndex = 530
        Me.Label41.Text = "計"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Red
        Me.Label42.Location = New System.Drawing.Point(728, 479)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(28, 23)
        Me.Label42.TabIndex = 532
        Me.Label42.Text = "▲"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Nebiki2Lbl
        '
        Me.Nebiki2Lbl.BackColor = System.Drawing.Color.LavenderBlush
        Me.Nebiki2Lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nebiki2Lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Nebiki2Lbl.ForeColor = System.Drawing.Color.Red
        Me.Nebiki2Lbl.Location = New System.Drawing.Point(755, 479)
        Me.Nebiki2Lbl.Name = "Nebiki2Lbl"
        Me.Nebiki2Lbl.Size = New System.Drawing.Size(98, 23)
        Me.Nebiki2Lbl.TabIndex = 531
        Me.Nebiki2Lbl.Text = "1,000,000"
        Me.Nebiki2Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Gray
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label43.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label43.Location = New System.Drawing.Point(602, 479)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(28, 23)
        Me.Label43.TabIndex = 534
        Me.Label43.Text = "税"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TaxLbl
        '
        Me.TaxLbl.BackColor = System.Drawing.Color.Gainsboro
        Me.TaxLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TaxLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TaxLbl.ForeColor = System.Drawing.Color.Gray
        Me.TaxLbl.Location = New System.Drawing.Point(629, 479)
        Me.TaxLbl.Name = "TaxLbl"
        Me.TaxLbl.Size = New System.Drawing.Size(98, 23)
        Me.TaxLbl.TabIndex = 533
        Me.TaxLbl.Text = "1,000,000"
        Me.TaxLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label45.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(476, 479)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(28, 23)
        Me.Label45.TabIndex = 536
        Me.Label45.Text = "▲"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Nebiki1Lbl
        '
        Me.Nebiki1Lbl.BackColor = System.Drawing.Color.LavenderBlush
        Me.Nebiki1Lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nebiki1Lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Nebiki1Lbl.ForeColor = System.Drawing.Color.Red
        Me.Nebiki1Lbl.Location = New System.Drawing.Point(503, 479)
        Me.Nebiki1Lbl.Name = "Nebiki1Lbl"
        Me.Nebiki1Lbl.Size = New System.Drawing.Size(98, 23)
        Me.Nebiki1Lbl.TabIndex = 535
        Me.Nebiki1Lbl.Text = "1,000,000"
        Me.Nebiki1Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Gray
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label46.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label46.Location = New System.Drawing.Point(314, 479)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(49, 23)
        Me.Label46.TabIndex = 538
        Me.Label46.Text = "小計"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MinTotalLbl
        '
        Me.MinTotalLbl.BackColor = System.Drawing.Color.Honeydew
        Me.MinTotalLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MinTotalLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MinTotalLbl.ForeColor = System.Drawing.Color.Green
        Me.MinTotalLbl.Location = New System.Drawing.Point(362, 479)
        Me.MinTotalLbl.Name = "MinTotalLbl"
        Me.MinTotalLbl.Size = New System.Drawing.Size(113, 23)
        Me.MinTotalLbl.TabIndex = 537
        Me.MinTotalLbl.Text = "1,000,000"
        Me.MinTotalLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Gray
        Me.Label44.Location = New System.Drawing.Point(320, 511)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(26, 23)
        Me.Label44.TabIndex = 540
        Me.Label44.Text = "Ｐ"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Gray
        Me.Label47.Location = New System.Drawing.Point(179, 512)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(87, 23)
        Me.Label47.TabIndex = 539
        Me.Label47.Text = "今回付与P"
        '
        'PfLbl
        '
        Me.PfLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PfLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PfLbl.ForeColor = System.Drawing.Color.Red
        Me.PfLbl.Location = New System.Drawing.Point(265, 509)
        Me.PfLbl.Name = "PfLbl"
        Me.PfLbl.Size = New System.Drawing.Size(59, 23)
        Me.PfLbl.TabIndex = 541
        Me.PfLbl.Text = "99999"
        Me.PfLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Gray
        Me.Label50.Location = New System.Drawing.Point(471, 511)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(26, 23)
        Me.Label50.TabIndex = 542
        Me.Label50.Text = "→"
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Red
        Me.Label49.Location = New System.Drawing.Point(494, 507)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(84, 23)
        Me.Label49.TabIndex = 543
        Me.Label49.Text = "xxxxxxＰ"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PCautinLbl
        '
        Me.PCautinLbl.BackColor = System.Drawing.Color.Red
        Me.PCautinLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PCautinLbl.ForeColor = System.Drawing.Color.White
        Me.PCautinLbl.Location = New System.Drawing.Point(573, 508)
        Me.PCautinLbl.Name = "PCautinLbl"
        Me.PCautinLbl.Size = New System.Drawing.Size(28, 23)
        Me.PCautinLbl.TabIndex = 544
        Me.PCautinLbl.Text = "！"
        Me.PCautinLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Gray
        Me.Label51.Location = New System.Drawing.Point(279, 266)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(113, 23)
        Me.Label51.TabIndex = 545
        Me.Label51.Text = "(24H)"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label35.Location = New System.Drawing.Point(176, 101)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(314, 49)
        Me.Label35.TabIndex = 546
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.LightGray
        Me.Label32.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(5, 303)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(874, 22)
        Me.Label32.TabIndex = 547
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Silver
        Me.Label33.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(5, 321)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(874, 153)
        Me.Label33.TabIndex = 548
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Silver
        Me.Label52.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.Location = New System.Drawing.Point(5, 476)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(874, 29)
        Me.Label52.TabIndex = 549
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label53.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Red
        Me.Label53.Location = New System.Drawing.Point(397, 509)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(59, 23)
        Me.Label53.TabIndex = 552
        Me.Label53.Text = "99999"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.DimGray
        Me.Label54.Location = New System.Drawing.Point(452, 511)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(26, 23)
        Me.Label54.TabIndex = 551
        Me.Label54.Text = "Ｐ"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Gray
        Me.Label55.Location = New System.Drawing.Point(338, 512)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(61, 23)
        Me.Label55.TabIndex = 550
        Me.Label55.Text = ":利用P"
        '
        'Lb1
        '
        Me.Lb1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Lb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lb1.Location = New System.Drawing.Point(494, 30)
        Me.Lb1.Name = "Lb1"
        Me.Lb1.Size = New System.Drawing.Size(95, 95)
        Me.Lb1.TabIndex = 553
        Me.Lb1.TabStop = False
        '
        'Lb2
        '
        Me.Lb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lb2.Location = New System.Drawing.Point(590, 30)
        Me.Lb2.Name = "Lb2"
        Me.Lb2.Size = New System.Drawing.Size(95, 95)
        Me.Lb2.TabIndex = 554
        Me.Lb2.TabStop = False
        '
        'Lb3
        '
        Me.Lb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lb3.Location = New System.Drawing.Point(686, 30)
        Me.Lb3.Name = "Lb3"
        Me.Lb3.Size = New System.Drawing.Size(95, 95)
        Me.Lb3.TabIndex = 555
        Me.Lb3.TabStop = False
        '
        'Button36
        '
        Me.Button36.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button36.Location = New System.Drawing.Point(542, 125)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(47, 20)
        Me.Button36.TabIndex = 556
        Me.Button36.Text = "編集"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button37.Location = New System.Drawing.Point(637, 125)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(48, 20)
        Me.Button37.TabIndex = 557
        Me.Button37.Text = "編集"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button38.Location = New System.Drawing.Point(733, 125)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(48, 20)
        Me.Button38.TabIndex = 558
        Me.Button38.Text = "編集"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button39.Location = New System.Drawing.Point(494, 125)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(49, 20)
        Me.Button39.TabIndex = 559
        Me.Button39.Text = "ｽｷｬﾝ"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button40.Location = New System.Drawing.Point(589, 125)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(49, 20)
        Me.Button40.TabIndex = 560
        Me.Button40.Text = "ｽｷｬﾝ"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button41.Location = New System.Drawing.Point(685, 125)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(49, 20)
        Me.Button41.TabIndex = 561
        Me.Button41.Text = "ｽｷｬﾝ"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PosLbl
        '
        Me.PosLbl.BackColor = System.Drawing.Color.Olive
        Me.PosLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PosLbl.ForeColor = System.Drawing.Color.White
        Me.PosLbl.Location = New System.Drawing.Point(838, 6)
        Me.PosLbl.Name = "PosLbl"
        Me.PosLbl.Size = New System.Drawing.Size(40, 19)
        Me.PosLbl.TabIndex = 562
        Me.PosLbl.Text = "売伝"
        Me.PosLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label38.Location = New System.Drawing.Point(293, 7)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(65, 22)
        Me.Label38.TabIndex = 563
        Me.Label38.Text = "ﾊﾞｰｺｰﾄﾞ"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label39.Location = New System.Drawing.Point(359, 7)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(50, 22)
        Me.Label39.TabIndex = 564
        Me.Label39.Text = "ﾚｼｰﾄ"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label40.Location = New System.Drawing.Point(410, 7)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(51, 22)
        Me.Label40.TabIndex = 565
        Me.Label40.Text = "ﾄﾞﾛｱ"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label56)
        Me.Panel2.Location = New System.Drawing.Point(728, 173)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(288, 144)
        Me.Panel2.TabIndex = 566
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label56.Location = New System.Drawing.Point(54, 60)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(178, 16)
        Me.Label56.TabIndex = 17
        Me.Label56.Text = "レシート発行中・・・"
        '
        'Lb4
        '
        Me.Lb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lb4.Location = New System.Drawing.Point(782, 30)
        Me.Lb4.Name = "Lb4"
        Me.Lb4.Size = New System.Drawing.Size(95, 95)
        Me.Lb4.TabIndex = 567
        Me.Lb4.TabStop = False
        '
        'Button42
        '
        Me.Button42.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button42.Location = New System.Drawing.Point(782, 125)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(49, 20)
        Me.Button42.TabIndex = 568
        Me.Button42.Text = "ｽｷｬﾝ"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button43.Location = New System.Drawing.Point(830, 125)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(48, 20)
        Me.Button43.TabIndex = 569
        Me.Button43.Text = "編集"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Wnd_Uri_for_zalvinia
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(883, 580)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button43)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Lb4)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.PosLbl)
        Me.Controls.Add(Me.Button41)
        Me.Controls.Add(Me.Button40)
        Me.Controls.Add(Me.Button39)
        Me.Controls.Add(Me.Button38)
        Me.Controls.Add(Me.Button37)
        Me.Controls.Add(Me.Button36)
        Me.Controls.Add(Me.Lb3)
        Me.Controls.Add(Me.Lb2)
        Me.Controls.Add(Me.Lb1)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.PCautinLbl)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.PfLbl)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.MinTotalLbl)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.Nebiki1Lbl)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.TaxLbl)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Nebiki2Lbl)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.TotalLbl)
        Me.Controls.Add(Me.Button35)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.NLbl6)
        Me.Controls.Add(Me.NLbl5)
        Me.Controls.Add(Me.NLbl4)
        Me.Controls.Add(Me.NLbl3)
        Me.Controls.Add(Me.NLbl2)
        Me.Controls.Add(Me.NLbl1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.KLbl6)
        Me.Controls.Add(Me.TextBox41)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.TextBox40)
        Me.Controls.Add(Me.TextBox39)
        Me.Controls.Add(Me.PLbl6)
        Me.Controls.Add(Me.TextBox38)
        Me.Controls.Add(Me.ZLbl6)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.TextBox37)
        Me.Controls.Add(Me.KLbl5)
        Me.Controls.Add(Me.TextBox36)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.TextBox35)
        Me.Controls.Add(Me.TextBox34)
        Me.Controls.Add(Me.PLbl5)
        Me.Controls.Add(Me.TextBox33)
        Me.Controls.Add(Me.ZLbl5)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.TextBox32)
        Me.Controls.Add(Me.KLbl4)
        Me.Controls.Add(Me.TextBox31)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.TextBox30)
        Me.Controls.Add(Me.TextBox29)
        Me.Controls.Add(Me.PLbl4)
        Me.Controls.Add(Me.TextBox28)
        Me.Controls.Add(Me.ZLbl4)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.TextBox27)
        Me.Controls.Add(Me.KLbl3)
        Me.Controls.Add(Me.TextBox26)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.TextBox25)
        Me.Controls.Add(Me.TextBox24)
        Me.Controls.Add(Me.PLbl3)
        Me.Controls.Add(Me.TextBox23)
        Me.Controls.Add(Me.ZLbl3)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.KLbl2)
        Me.Controls.Add(Me.TextBox21)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.PLbl2)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.ZLbl2)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.KLbl1)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.PLbl1)
        Me.Controls.Add(Me.ZLbl1)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.RefTxt7)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.RefTxt6)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.RefTxt3)
        Me.Controls.Add(Me.RefTxt2)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.RefTxt5)
        Me.Controls.Add(Me.RefTxt4)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.RefTxt1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.AddNewLbl)
        Me.Controls.Add(Me.StatusLbl)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.Bikou1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label48)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(888, 608)
        Me.Name = "Wnd_Uri_for_zalvinia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "売上伝票"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Lb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lb3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Lb4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
