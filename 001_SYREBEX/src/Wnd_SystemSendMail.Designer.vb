<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_SystemSendMail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_SystemSendMail))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Bikou1 = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Sign1 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.CodeLbl15 = New System.Windows.Forms.Label()
        Me.CodeLbl14 = New System.Windows.Forms.Label()
        Me.CodeLbl13 = New System.Windows.Forms.Label()
        Me.CodeLbl12 = New System.Windows.Forms.Label()
        Me.CodeLbl11 = New System.Windows.Forms.Label()
        Me.CodeLbl10 = New System.Windows.Forms.Label()
        Me.CodeLbl9 = New System.Windows.Forms.Label()
        Me.CodeLbl8 = New System.Windows.Forms.Label()
        Me.CodeLbl7 = New System.Windows.Forms.Label()
        Me.CodeLbl6 = New System.Windows.Forms.Label()
        Me.CodeLbl5 = New System.Windows.Forms.Label()
        Me.CodeLbl4 = New System.Windows.Forms.Label()
        Me.CodeLbl3 = New System.Windows.Forms.Label()
        Me.CodeLbl2 = New System.Windows.Forms.Label()
        Me.CodeLbl1 = New System.Windows.Forms.Label()
        Me.NameLbl15 = New System.Windows.Forms.Label()
        Me.NameLbl14 = New System.Windows.Forms.Label()
        Me.NameLbl13 = New System.Windows.Forms.Label()
        Me.NameLbl12 = New System.Windows.Forms.Label()
        Me.NameLbl11 = New System.Windows.Forms.Label()
        Me.NameLbl10 = New System.Windows.Forms.Label()
        Me.NameLbl9 = New System.Windows.Forms.Label()
        Me.NameLbl8 = New System.Windows.Forms.Label()
        Me.NameLbl7 = New System.Windows.Forms.Label()
        Me.NameLbl6 = New System.Windows.Forms.Label()
        Me.NameLbl5 = New System.Windows.Forms.Label()
        Me.NameLbl4 = New System.Windows.Forms.Label()
        Me.NameLbl3 = New System.Windows.Forms.Label()
        Me.NameLbl2 = New System.Windows.Forms.Label()
        Me.NameLbl1 = New System.Windows.Forms.Label()
        Me.VScroll1 = New System.Windows.Forms.VScrollBar()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(763, 522)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(101, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "F9:中止"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(663, 522)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 25)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "F7:設定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(55, 107)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "SMTPｻｰﾊﾞｰ"
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(145, 104)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(361, 23)
        Me.TextBox3.TabIndex = 0
        Me.TextBox3.Text = "9999/99/99"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Gray
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(-31, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(916, 41)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "メール送信の設定"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(145, 133)
        Me.TextBox4.MaxLength = 5
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(48, 23)
        Me.TextBox4.TabIndex = 23
        Me.TextBox4.Text = "9999/99/99"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(68, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 16)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "ﾎﾟｰﾄ番号"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(199, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(209, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "(規定値 25 または 587 )"
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(245, 163)
        Me.TextBox5.MaxLength = 1
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(15, 23)
        Me.TextBox5.TabIndex = 26
        Me.TextBox5.Text = "9999/99/99"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(202, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "認証"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Cyan
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(263, 163)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 23)
        Me.Label16.TabIndex = 326
        Me.Label16.Text = "1:あり"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Cyan
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(330, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 23)
        Me.Label6.TabIndex = 327
        Me.Label6.Text = "2:なし"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(245, 189)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(261, 23)
        Me.TextBox6.TabIndex = 328
        Me.TextBox6.Text = "9999/99/99"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(178, 191)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 16)
        Me.Label7.TabIndex = 329
        Me.Label7.Text = "ﾕｰｻﾞｰ名"
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.ForeColor = System.Drawing.Color.DarkGray
        Me.TextBox7.Location = New System.Drawing.Point(245, 214)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(261, 23)
        Me.TextBox7.TabIndex = 330
        Me.TextBox7.Text = "9999/99/99"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkGray
        Me.Label8.Location = New System.Drawing.Point(180, 216)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 16)
        Me.Label8.TabIndex = 331
        Me.Label8.Text = "ﾊﾟｽﾜｰﾄﾞ"
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(246, 252)
        Me.TextBox8.MaxLength = 1
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(15, 23)
        Me.TextBox8.TabIndex = 332
        Me.TextBox8.Text = "9999/99/99"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(104, 255)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(143, 16)
        Me.Label9.TabIndex = 333
        Me.Label9.Text = "POP before SMTP"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Cyan
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(263, 252)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 23)
        Me.Label10.TabIndex = 334
        Me.Label10.Text = "1:あり"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Cyan
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(330, 252)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 23)
        Me.Label11.TabIndex = 335
        Me.Label11.Text = "2:なし"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(160, 281)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 16)
        Me.Label12.TabIndex = 336
        Me.Label12.Text = "POP3ｻｰﾊﾞｰ"
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.White
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(246, 279)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(261, 23)
        Me.TextBox9.TabIndex = 337
        Me.TextBox9.Text = "9999/99/99"
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(246, 354)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(261, 23)
        Me.TextBox12.TabIndex = 340
        Me.TextBox12.Text = "9999/99/99"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(181, 356)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 16)
        Me.Label13.TabIndex = 341
        Me.Label13.Text = "ﾊﾟｽﾜｰﾄﾞ"
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(246, 329)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(261, 23)
        Me.TextBox11.TabIndex = 338
        Me.TextBox11.Text = "9999/99/99"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(179, 331)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 16)
        Me.Label14.TabIndex = 339
        Me.Label14.Text = "ﾕｰｻﾞｰ名"
        '
        'Bikou1
        '
        Me.Bikou1.BackColor = System.Drawing.Color.Gainsboro
        Me.Bikou1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Bikou1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Bikou1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Bikou1.Location = New System.Drawing.Point(12, 422)
        Me.Bikou1.MaxLength = 30000
        Me.Bikou1.Multiline = True
        Me.Bikou1.Name = "Bikou1"
        Me.Bikou1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Bikou1.Size = New System.Drawing.Size(493, 94)
        Me.Bikou1.TabIndex = 364
        Me.Bikou1.Text = "9999/99/99"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(12, 522)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(97, 25)
        Me.Button3.TabIndex = 365
        Me.Button3.Text = "F1:テスト"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(300, 307)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(122, 16)
        Me.Label15.TabIndex = 368
        Me.Label15.Text = "(規定値 110 )"
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(246, 305)
        Me.TextBox10.MaxLength = 5
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(48, 23)
        Me.TextBox10.TabIndex = 366
        Me.TextBox10.Text = "9999/99/99"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(169, 307)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(78, 16)
        Me.Label17.TabIndex = 367
        Me.Label17.Text = "ﾎﾟｰﾄ番号"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(69, 54)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 16)
        Me.Label18.TabIndex = 369
        Me.Label18.Text = "送信者名"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox1.Location = New System.Drawing.Point(145, 52)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(361, 23)
        Me.TextBox1.TabIndex = 370
        Me.TextBox1.Text = "9999/99/99"
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(145, 393)
        Me.TextBox13.MaxLength = 10
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(74, 23)
        Me.TextBox13.TabIndex = 371
        Me.TextBox13.Text = "9999/99/99"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(68, 396)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 16)
        Me.Label19.TabIndex = 372
        Me.Label19.Text = "送信間隔"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(225, 396)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(170, 16)
        Me.Label20.TabIndex = 373
        Me.Label20.Text = "ミリ秒に1通送信する"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(145, 78)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(361, 23)
        Me.TextBox2.TabIndex = 374
        Me.TextBox2.Text = "9999/99/99"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(13, 81)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(131, 16)
        Me.Label21.TabIndex = 375
        Me.Label21.Text = "送信者ﾒｰﾙｱﾄﾞﾚｽ"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(514, 55)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 16)
        Me.Label22.TabIndex = 377
        Me.Label22.Text = "ﾃﾝﾌﾟﾚｰﾄ"
        '
        'Sign1
        '
        Me.Sign1.BackColor = System.Drawing.Color.White
        Me.Sign1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Sign1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Sign1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Sign1.Location = New System.Drawing.Point(512, 422)
        Me.Sign1.MaxLength = 30000
        Me.Sign1.Multiline = True
        Me.Sign1.Name = "Sign1"
        Me.Sign1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Sign1.Size = New System.Drawing.Size(352, 94)
        Me.Sign1.TabIndex = 378
        Me.Sign1.Text = "9999/99/99"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(514, 400)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(42, 16)
        Me.Label23.TabIndex = 379
        Me.Label23.Text = "署名"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(556, 404)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(54, 23)
        Me.Label25.TabIndex = 384
        Me.Label25.Text = "[CtrL]+S"
        '
        'CodeLbl15
        '
        Me.CodeLbl15.BackColor = System.Drawing.Color.White
        Me.CodeLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl15.Location = New System.Drawing.Point(512, 357)
        Me.CodeLbl15.Name = "CodeLbl15"
        Me.CodeLbl15.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl15.TabIndex = 399
        Me.CodeLbl15.Text = "999999"
        Me.CodeLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl14
        '
        Me.CodeLbl14.BackColor = System.Drawing.Color.White
        Me.CodeLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl14.Location = New System.Drawing.Point(512, 337)
        Me.CodeLbl14.Name = "CodeLbl14"
        Me.CodeLbl14.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl14.TabIndex = 398
        Me.CodeLbl14.Text = "999999"
        Me.CodeLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl13
        '
        Me.CodeLbl13.BackColor = System.Drawing.Color.White
        Me.CodeLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl13.Location = New System.Drawing.Point(512, 317)
        Me.CodeLbl13.Name = "CodeLbl13"
        Me.CodeLbl13.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl13.TabIndex = 397
        Me.CodeLbl13.Text = "999999"
        Me.CodeLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl12
        '
        Me.CodeLbl12.BackColor = System.Drawing.Color.White
        Me.CodeLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl12.Location = New System.Drawing.Point(512, 297)
        Me.CodeLbl12.Name = "CodeLbl12"
        Me.CodeLbl12.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl12.TabIndex = 396
        Me.CodeLbl12.Text = "999999"
        Me.CodeLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl11
        '
        Me.CodeLbl11.BackColor = System.Drawing.Color.White
        Me.CodeLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl11.Location = New System.Drawing.Point(512, 277)
        Me.CodeLbl11.Name = "CodeLbl11"
        Me.CodeLbl11.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl11.TabIndex = 395
        Me.CodeLbl11.Text = "999999"
        Me.CodeLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl10
        '
        Me.CodeLbl10.BackColor = System.Drawing.Color.White
        Me.CodeLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl10.Location = New System.Drawing.Point(512, 257)
        Me.CodeLbl10.Name = "CodeLbl10"
        Me.CodeLbl10.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl10.TabIndex = 394
        Me.CodeLbl10.Text = "999999"
        Me.CodeLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl9
        '
        Me.CodeLbl9.BackColor = System.Drawing.Color.White
        Me.CodeLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl9.Location = New System.Drawing.Point(512, 237)
        Me.CodeLbl9.Name = "CodeLbl9"
        Me.CodeLbl9.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl9.TabIndex = 393
        Me.CodeLbl9.Text = "999999"
        Me.CodeLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl8
        '
        Me.CodeLbl8.BackColor = System.Drawing.Color.White
        Me.CodeLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl8.Location = New System.Drawing.Point(512, 217)
        Me.CodeLbl8.Name = "CodeLbl8"
        Me.CodeLbl8.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl8.TabIndex = 392
        Me.CodeLbl8.Text = "999999"
        Me.CodeLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl7
        '
        Me.CodeLbl7.BackColor = System.Drawing.Color.White
        Me.CodeLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl7.Location = New System.Drawing.Point(512, 197)
        Me.CodeLbl7.Name = "CodeLbl7"
        Me.CodeLbl7.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl7.TabIndex = 391
        Me.CodeLbl7.Text = "999999"
        Me.CodeLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl6
        '
        Me.CodeLbl6.BackColor = System.Drawing.Color.White
        Me.CodeLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl6.Location = New System.Drawing.Point(512, 177)
        Me.CodeLbl6.Name = "CodeLbl6"
        Me.CodeLbl6.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl6.TabIndex = 390
        Me.CodeLbl6.Text = "999999"
        Me.CodeLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl5
        '
        Me.CodeLbl5.BackColor = System.Drawing.Color.White
        Me.CodeLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl5.Location = New System.Drawing.Point(512, 157)
        Me.CodeLbl5.Name = "CodeLbl5"
        Me.CodeLbl5.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl5.TabIndex = 389
        Me.CodeLbl5.Text = "999999"
        Me.CodeLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl4
        '
        Me.CodeLbl4.BackColor = System.Drawing.Color.White
        Me.CodeLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl4.Location = New System.Drawing.Point(512, 137)
        Me.CodeLbl4.Name = "CodeLbl4"
        Me.CodeLbl4.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl4.TabIndex = 388
        Me.CodeLbl4.Text = "999999"
        Me.CodeLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl3
        '
        Me.CodeLbl3.BackColor = System.Drawing.Color.White
        Me.CodeLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl3.Location = New System.Drawing.Point(512, 117)
        Me.CodeLbl3.Name = "CodeLbl3"
        Me.CodeLbl3.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl3.TabIndex = 387
        Me.CodeLbl3.Text = "999999"
        Me.CodeLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl2
        '
        Me.CodeLbl2.BackColor = System.Drawing.Color.White
        Me.CodeLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl2.Location = New System.Drawing.Point(512, 97)
        Me.CodeLbl2.Name = "CodeLbl2"
        Me.CodeLbl2.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl2.TabIndex = 386
        Me.CodeLbl2.Text = "999999"
        Me.CodeLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl1
        '
        Me.CodeLbl1.BackColor = System.Drawing.Color.White
        Me.CodeLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl1.Location = New System.Drawing.Point(512, 77)
        Me.CodeLbl1.Name = "CodeLbl1"
        Me.CodeLbl1.Size = New System.Drawing.Size(49, 21)
        Me.CodeLbl1.TabIndex = 385
        Me.CodeLbl1.Text = "999999"
        Me.CodeLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NameLbl15
        '
        Me.NameLbl15.BackColor = System.Drawing.Color.White
        Me.NameLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl15.Location = New System.Drawing.Point(560, 357)
        Me.NameLbl15.Name = "NameLbl15"
        Me.NameLbl15.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl15.TabIndex = 414
        Me.NameLbl15.Text = "得意先名"
        Me.NameLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl14
        '
        Me.NameLbl14.BackColor = System.Drawing.Color.White
        Me.NameLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl14.Location = New System.Drawing.Point(560, 337)
        Me.NameLbl14.Name = "NameLbl14"
        Me.NameLbl14.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl14.TabIndex = 413
        Me.NameLbl14.Text = "得意先名"
        Me.NameLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl13
        '
        Me.NameLbl13.BackColor = System.Drawing.Color.White
        Me.NameLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl13.Location = New System.Drawing.Point(560, 317)
        Me.NameLbl13.Name = "NameLbl13"
        Me.NameLbl13.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl13.TabIndex = 412
        Me.NameLbl13.Text = "得意先名"
        Me.NameLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl12
        '
        Me.NameLbl12.BackColor = System.Drawing.Color.White
        Me.NameLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl12.Location = New System.Drawing.Point(560, 297)
        Me.NameLbl12.Name = "NameLbl12"
        Me.NameLbl12.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl12.TabIndex = 411
        Me.NameLbl12.Text = "得意先名"
        Me.NameLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl11
        '
        Me.NameLbl11.BackColor = System.Drawing.Color.White
        Me.NameLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl11.Location = New System.Drawing.Point(560, 277)
        Me.NameLbl11.Name = "NameLbl11"
        Me.NameLbl11.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl11.TabIndex = 410
        Me.NameLbl11.Text = "得意先名"
        Me.NameLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl10
        '
        Me.NameLbl10.BackColor = System.Drawing.Color.White
        Me.NameLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl10.Location = New System.Drawing.Point(560, 257)
        Me.NameLbl10.Name = "NameLbl10"
        Me.NameLbl10.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl10.TabIndex = 409
        Me.NameLbl10.Text = "得意先名"
        Me.NameLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl9
        '
        Me.NameLbl9.BackColor = System.Drawing.Color.White
        Me.NameLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl9.Location = New System.Drawing.Point(560, 237)
        Me.NameLbl9.Name = "NameLbl9"
        Me.NameLbl9.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl9.TabIndex = 408
        Me.NameLbl9.Text = "得意先名"
        Me.NameLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl8
        '
        Me.NameLbl8.BackColor = System.Drawing.Color.White
        Me.NameLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl8.Location = New System.Drawing.Point(560, 217)
        Me.NameLbl8.Name = "NameLbl8"
        Me.NameLbl8.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl8.TabIndex = 407
        Me.NameLbl8.Text = "得意先名"
        Me.NameLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl7
        '
        Me.NameLbl7.BackColor = System.Drawing.Color.White
        Me.NameLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl7.Location = New System.Drawing.Point(560, 197)
        Me.NameLbl7.Name = "NameLbl7"
        Me.NameLbl7.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl7.TabIndex = 406
        Me.NameLbl7.Text = "得意先名"
        Me.NameLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl6
        '
        Me.NameLbl6.BackColor = System.Drawing.Color.White
        Me.NameLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl6.Location = New System.Drawing.Point(560, 177)
        Me.NameLbl6.Name = "NameLbl6"
        Me.NameLbl6.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl6.TabIndex = 405
        Me.NameLbl6.Text = "得意先名"
        Me.NameLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl5
        '
        Me.NameLbl5.BackColor = System.Drawing.Color.White
        Me.NameLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl5.Location = New System.Drawing.Point(560, 157)
        Me.NameLbl5.Name = "NameLbl5"
        Me.NameLbl5.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl5.TabIndex = 404
        Me.NameLbl5.Text = "得意先名"
        Me.NameLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl4
        '
        Me.NameLbl4.BackColor = System.Drawing.Color.White
        Me.NameLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl4.Location = New System.Drawing.Point(560, 137)
        Me.NameLbl4.Name = "NameLbl4"
        Me.NameLbl4.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl4.TabIndex = 403
        Me.NameLbl4.Text = "得意先名"
        Me.NameLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl3
        '
        Me.NameLbl3.BackColor = System.Drawing.Color.White
        Me.NameLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl3.Location = New System.Drawing.Point(560, 117)
        Me.NameLbl3.Name = "NameLbl3"
        Me.NameLbl3.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl3.TabIndex = 402
        Me.NameLbl3.Text = "得意先名"
        Me.NameLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl2
        '
        Me.NameLbl2.BackColor = System.Drawing.Color.White
        Me.NameLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl2.Location = New System.Drawing.Point(560, 97)
        Me.NameLbl2.Name = "NameLbl2"
        Me.NameLbl2.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl2.TabIndex = 401
        Me.NameLbl2.Text = "得意先名"
        Me.NameLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl1
        '
        Me.NameLbl1.BackColor = System.Drawing.Color.White
        Me.NameLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl1.Location = New System.Drawing.Point(560, 77)
        Me.NameLbl1.Name = "NameLbl1"
        Me.NameLbl1.Size = New System.Drawing.Size(284, 21)
        Me.NameLbl1.TabIndex = 400
        Me.NameLbl1.Text = "得意先名"
        Me.NameLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VScroll1
        '
        Me.VScroll1.Location = New System.Drawing.Point(845, 78)
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(19, 300)
        Me.VScroll1.TabIndex = 415
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(656, 50)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(188, 25)
        Me.Button4.TabIndex = 416
        Me.Button4.Text = "F6:ﾃﾝﾌﾟﾚｰﾄの新規作成"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Wnd_SystemSendMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 551)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.VScroll1)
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
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Sign1)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Bikou1)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label25)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_SystemSendMail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "メール送信の設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Bikou1 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Sign1 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl15 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl14 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl13 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl12 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl11 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl10 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl9 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl8 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl7 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl6 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl5 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl4 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl3 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl2 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl1 As System.Windows.Forms.Label
    Friend WithEvents NameLbl15 As System.Windows.Forms.Label
    Friend WithEvents NameLbl14 As System.Windows.Forms.Label
    Friend WithEvents NameLbl13 As System.Windows.Forms.Label
    Friend WithEvents NameLbl12 As System.Windows.Forms.Label
    Friend WithEvents NameLbl11 As System.Windows.Forms.Label
    Friend WithEvents NameLbl10 As System.Windows.Forms.Label
    Friend WithEvents NameLbl9 As System.Windows.Forms.Label
    Friend WithEvents NameLbl8 As System.Windows.Forms.Label
    Friend WithEvents NameLbl7 As System.Windows.Forms.Label
    Friend WithEvents NameLbl6 As System.Windows.Forms.Label
    Friend WithEvents NameLbl5 As System.Windows.Forms.Label
    Friend WithEvents NameLbl4 As System.Windows.Forms.Label
    Friend WithEvents NameLbl3 As System.Windows.Forms.Label
    Friend WithEvents NameLbl2 As System.Windows.Forms.Label
    Friend WithEvents NameLbl1 As System.Windows.Forms.Label
    Friend WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
