<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_Tks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_Tks))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.RefTxt1 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.RefTxt2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.RefTxt3 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.RefTxt4 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.RefTxt6 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.RefTxt5 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.LankTxt1 = New System.Windows.Forms.TextBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.LankTxt2 = New System.Windows.Forms.TextBox()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Bikou1 = New System.Windows.Forms.TextBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Bikou2 = New System.Windows.Forms.TextBox()
        Me.Lb1 = New System.Windows.Forms.PictureBox()
        Me.Lb2 = New System.Windows.Forms.PictureBox()
        Me.Lb3 = New System.Windows.Forms.PictureBox()
        Me.StatusLbl = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.Panel1.SuspendLayout()
        CType(Me.Lb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lb3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Purple
        Me.Label1.Location = New System.Drawing.Point(6, 35)
        Me.Label1.Size = New System.Drawing.Size(84, 18)
        Me.Label1.Text = "顧客コード"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(92, 32)
        Me.TextBox1.Size = New System.Drawing.Size(90, 23)
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.TabStop = False
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Purple
        Me.Label2.Location = New System.Drawing.Point(190, 35)
        Me.Label2.Size = New System.Drawing.Size(70, 18)
        Me.Label2.Text = "カルテNo"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(262, 32)
        Me.TextBox2.Size = New System.Drawing.Size(90, 23)
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox2.MaxLength = 10
        Me.TextBox2.TabStop = False
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 3
        '
        'Button27
        '
        Me.Button27.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button27.Location = New System.Drawing.Point(354, 31)
        Me.Button27.Size = New System.Drawing.Size(40, 25)
        Me.Button27.TabStop = False
        Me.Button27.Text = "空番"
        Me.Button27.UseVisualStyleBackColor = True
        Me.Button27.Name = "Button27"
        Me.Button27.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Purple
        Me.Label3.Location = New System.Drawing.Point(6, 60)
        Me.Label3.Size = New System.Drawing.Size(84, 18)
        Me.Label3.Text = "名前"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 5
        '
        'TextBox3
        '
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(92, 57)
        Me.TextBox3.Size = New System.Drawing.Size(220, 23)
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox3.MaxLength = 100
        Me.TextBox3.TabStop = False
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 6
        '
        'TextBox4
        '
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(316, 57)
        Me.TextBox4.Size = New System.Drawing.Size(78, 23)
        Me.TextBox4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox4.MaxLength = 100
        Me.TextBox4.TabStop = False
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Purple
        Me.Label5.Location = New System.Drawing.Point(6, 85)
        Me.Label5.Size = New System.Drawing.Size(84, 18)
        Me.Label5.Text = "フリガナ"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        '
        'TextBox5
        '
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(92, 82)
        Me.TextBox5.Size = New System.Drawing.Size(302, 23)
        Me.TextBox5.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TextBox5.MaxLength = 100
        Me.TextBox5.TabStop = False
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Purple
        Me.Label6.Location = New System.Drawing.Point(6, 110)
        Me.Label6.Size = New System.Drawing.Size(84, 18)
        Me.Label6.Text = "郵便番号"
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        '
        'TextBox6
        '
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(92, 107)
        Me.TextBox6.Size = New System.Drawing.Size(90, 23)
        Me.TextBox6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox6.MaxLength = 10
        Me.TextBox6.TabStop = False
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Purple
        Me.Label7.Location = New System.Drawing.Point(6, 135)
        Me.Label7.Size = New System.Drawing.Size(84, 18)
        Me.Label7.Text = "住所１"
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        '
        'TextBox7
        '
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(92, 132)
        Me.TextBox7.Size = New System.Drawing.Size(302, 23)
        Me.TextBox7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox7.MaxLength = 100
        Me.TextBox7.TabStop = False
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Purple
        Me.Label8.Location = New System.Drawing.Point(6, 160)
        Me.Label8.Size = New System.Drawing.Size(84, 18)
        Me.Label8.Text = "住所２"
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 14
        '
        'TextBox8
        '
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(92, 157)
        Me.TextBox8.Size = New System.Drawing.Size(302, 23)
        Me.TextBox8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox8.MaxLength = 100
        Me.TextBox8.TabStop = False
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Purple
        Me.Label9.Location = New System.Drawing.Point(6, 185)
        Me.Label9.Size = New System.Drawing.Size(84, 18)
        Me.Label9.Text = "電話"
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 16
        '
        'TextBox9
        '
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(92, 182)
        Me.TextBox9.Size = New System.Drawing.Size(200, 23)
        Me.TextBox9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox9.MaxLength = 50
        Me.TextBox9.TabStop = False
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.TabIndex = 17
        '
        'Button30
        '
        Me.Button30.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button30.Location = New System.Drawing.Point(296, 181)
        Me.Button30.Size = New System.Drawing.Size(60, 25)
        Me.Button30.TabStop = False
        Me.Button30.Text = "発信"
        Me.Button30.UseVisualStyleBackColor = True
        Me.Button30.Name = "Button30"
        Me.Button30.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Purple
        Me.Label10.Location = New System.Drawing.Point(6, 210)
        Me.Label10.Size = New System.Drawing.Size(84, 18)
        Me.Label10.Text = "FAX"
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 19
        '
        'TextBox10
        '
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(92, 207)
        Me.TextBox10.Size = New System.Drawing.Size(200, 23)
        Me.TextBox10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox10.MaxLength = 50
        Me.TextBox10.TabStop = False
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.TabIndex = 20
        '
        'Button31
        '
        Me.Button31.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button31.Location = New System.Drawing.Point(296, 206)
        Me.Button31.Size = New System.Drawing.Size(60, 25)
        Me.Button31.TabStop = False
        Me.Button31.Text = "発信"
        Me.Button31.UseVisualStyleBackColor = True
        Me.Button31.Name = "Button31"
        Me.Button31.TabIndex = 21
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Purple
        Me.Label14.Location = New System.Drawing.Point(6, 235)
        Me.Label14.Size = New System.Drawing.Size(84, 18)
        Me.Label14.Text = "携帯電話"
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 22
        '
        'TextBox11
        '
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(92, 232)
        Me.TextBox11.Size = New System.Drawing.Size(200, 23)
        Me.TextBox11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox11.MaxLength = 50
        Me.TextBox11.TabStop = False
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.TabIndex = 23
        '
        'Button32
        '
        Me.Button32.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button32.Location = New System.Drawing.Point(296, 231)
        Me.Button32.Size = New System.Drawing.Size(60, 25)
        Me.Button32.TabStop = False
        Me.Button32.Text = "発信"
        Me.Button32.UseVisualStyleBackColor = True
        Me.Button32.Name = "Button32"
        Me.Button32.TabIndex = 24
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Purple
        Me.Label18.Location = New System.Drawing.Point(6, 260)
        Me.Label18.Size = New System.Drawing.Size(84, 18)
        Me.Label18.Text = "生年月日"
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 25
        '
        'TextBox12
        '
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(92, 257)
        Me.TextBox12.Size = New System.Drawing.Size(50, 23)
        Me.TextBox12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox12.MaxLength = 4
        Me.TextBox12.TabStop = False
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.TabIndex = 26
        '
        'TextBox13
        '
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(146, 257)
        Me.TextBox13.Size = New System.Drawing.Size(30, 23)
        Me.TextBox13.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox13.MaxLength = 2
        Me.TextBox13.TabStop = False
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.TabIndex = 27
        '
        'TextBox14
        '
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(180, 257)
        Me.TextBox14.Size = New System.Drawing.Size(30, 23)
        Me.TextBox14.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox14.MaxLength = 2
        Me.TextBox14.TabStop = False
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.TabIndex = 28
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Purple
        Me.Label35.Location = New System.Drawing.Point(214, 260)
        Me.Label35.Size = New System.Drawing.Size(100, 18)
        Me.Label35.Text = ""
        Me.Label35.Name = "Label35"
        Me.Label35.TabIndex = 29
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Purple
        Me.Label15.Location = New System.Drawing.Point(6, 285)
        Me.Label15.Size = New System.Drawing.Size(84, 18)
        Me.Label15.Text = "性別"
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 30
        '
        'TextBox15
        '
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(92, 282)
        Me.TextBox15.Size = New System.Drawing.Size(30, 23)
        Me.TextBox15.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox15.MaxLength = 1
        Me.TextBox15.TabStop = False
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.TabIndex = 31
        '
        'Label16
        '
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(128, 283)
        Me.Label16.Size = New System.Drawing.Size(50, 21)
        Me.Label16.Text = "1:男"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 32
        '
        'Label17
        '
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(182, 283)
        Me.Label17.Size = New System.Drawing.Size(50, 21)
        Me.Label17.Text = "2:女"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 33
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Purple
        Me.Label19.Location = New System.Drawing.Point(6, 310)
        Me.Label19.Size = New System.Drawing.Size(84, 18)
        Me.Label19.Text = "PCﾒｰﾙ"
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 34
        '
        'TextBox20
        '
        Me.TextBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(92, 307)
        Me.TextBox20.Size = New System.Drawing.Size(302, 23)
        Me.TextBox20.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox20.MaxLength = 100
        Me.TextBox20.TabStop = False
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.TabIndex = 35
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Purple
        Me.Label24.Location = New System.Drawing.Point(6, 335)
        Me.Label24.Size = New System.Drawing.Size(84, 18)
        Me.Label24.Text = "携帯ﾒｰﾙ"
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 36
        '
        'TextBox21
        '
        Me.TextBox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox21.Location = New System.Drawing.Point(92, 332)
        Me.TextBox21.Size = New System.Drawing.Size(302, 23)
        Me.TextBox21.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox21.MaxLength = 100
        Me.TextBox21.TabStop = False
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.TabIndex = 37
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Purple
        Me.Label25.Location = New System.Drawing.Point(404, 35)
        Me.Label25.Size = New System.Drawing.Size(94, 18)
        Me.Label25.Text = "分類１"
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 38
        '
        'TextBox16
        '
        Me.TextBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox16.Location = New System.Drawing.Point(500, 32)
        Me.TextBox16.Size = New System.Drawing.Size(50, 23)
        Me.TextBox16.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox16.MaxLength = 10
        Me.TextBox16.TabStop = False
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.TabIndex = 39
        '
        'RefTxt1
        '
        Me.RefTxt1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RefTxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt1.Location = New System.Drawing.Point(554, 32)
        Me.RefTxt1.ReadOnly = True
        Me.RefTxt1.Size = New System.Drawing.Size(140, 23)
        Me.RefTxt1.TabStop = False
        Me.RefTxt1.Name = "RefTxt1"
        Me.RefTxt1.TabIndex = 40
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Purple
        Me.Label26.Location = New System.Drawing.Point(404, 60)
        Me.Label26.Size = New System.Drawing.Size(94, 18)
        Me.Label26.Text = "分類２"
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 41
        '
        'TextBox17
        '
        Me.TextBox17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(500, 57)
        Me.TextBox17.Size = New System.Drawing.Size(50, 23)
        Me.TextBox17.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox17.MaxLength = 10
        Me.TextBox17.TabStop = False
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.TabIndex = 42
        '
        'RefTxt2
        '
        Me.RefTxt2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RefTxt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt2.Location = New System.Drawing.Point(554, 57)
        Me.RefTxt2.ReadOnly = True
        Me.RefTxt2.Size = New System.Drawing.Size(140, 23)
        Me.RefTxt2.TabStop = False
        Me.RefTxt2.Name = "RefTxt2"
        Me.RefTxt2.TabIndex = 43
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Purple
        Me.Label27.Location = New System.Drawing.Point(404, 85)
        Me.Label27.Size = New System.Drawing.Size(94, 18)
        Me.Label27.Text = "分類３"
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 44
        '
        'TextBox18
        '
        Me.TextBox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox18.Location = New System.Drawing.Point(500, 82)
        Me.TextBox18.Size = New System.Drawing.Size(50, 23)
        Me.TextBox18.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox18.MaxLength = 10
        Me.TextBox18.TabStop = False
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.TabIndex = 45
        '
        'RefTxt3
        '
        Me.RefTxt3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RefTxt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt3.Location = New System.Drawing.Point(554, 82)
        Me.RefTxt3.ReadOnly = True
        Me.RefTxt3.Size = New System.Drawing.Size(140, 23)
        Me.RefTxt3.TabStop = False
        Me.RefTxt3.Name = "RefTxt3"
        Me.RefTxt3.TabIndex = 46
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Purple
        Me.Label28.Location = New System.Drawing.Point(404, 110)
        Me.Label28.Size = New System.Drawing.Size(94, 18)
        Me.Label28.Text = "主担当"
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 47
        '
        'TextBox19
        '
        Me.TextBox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox19.Location = New System.Drawing.Point(500, 107)
        Me.TextBox19.Size = New System.Drawing.Size(50, 23)
        Me.TextBox19.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox19.MaxLength = 10
        Me.TextBox19.TabStop = False
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.TabIndex = 48
        '
        'RefTxt4
        '
        Me.RefTxt4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RefTxt4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt4.Location = New System.Drawing.Point(554, 107)
        Me.RefTxt4.ReadOnly = True
        Me.RefTxt4.Size = New System.Drawing.Size(140, 23)
        Me.RefTxt4.TabStop = False
        Me.RefTxt4.Name = "RefTxt4"
        Me.RefTxt4.TabIndex = 49
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Purple
        Me.Label41.Location = New System.Drawing.Point(404, 135)
        Me.Label41.Size = New System.Drawing.Size(94, 18)
        Me.Label41.Text = "部門"
        Me.Label41.Name = "Label41"
        Me.Label41.TabIndex = 50
        '
        'RefTxt6
        '
        Me.RefTxt6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RefTxt6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt6.Location = New System.Drawing.Point(500, 132)
        Me.RefTxt6.ReadOnly = True
        Me.RefTxt6.Size = New System.Drawing.Size(194, 23)
        Me.RefTxt6.TabStop = False
        Me.RefTxt6.Name = "RefTxt6"
        Me.RefTxt6.TabIndex = 51
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Purple
        Me.Label39.Location = New System.Drawing.Point(404, 160)
        Me.Label39.Size = New System.Drawing.Size(94, 18)
        Me.Label39.Text = "来店動機"
        Me.Label39.Name = "Label39"
        Me.Label39.TabIndex = 52
        '
        'TextBox25
        '
        Me.TextBox25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox25.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox25.Location = New System.Drawing.Point(500, 157)
        Me.TextBox25.Size = New System.Drawing.Size(50, 23)
        Me.TextBox25.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox25.MaxLength = 10
        Me.TextBox25.TabStop = False
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.TabIndex = 53
        '
        'Button24
        '
        Me.Button24.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button24.Location = New System.Drawing.Point(552, 156)
        Me.Button24.Size = New System.Drawing.Size(26, 25)
        Me.Button24.TabStop = False
        Me.Button24.Text = "▼"
        Me.Button24.UseVisualStyleBackColor = True
        Me.Button24.Name = "Button24"
        Me.Button24.TabIndex = 54
        '
        'RefTxt5
        '
        Me.RefTxt5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RefTxt5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt5.Location = New System.Drawing.Point(580, 157)
        Me.RefTxt5.ReadOnly = True
        Me.RefTxt5.Size = New System.Drawing.Size(114, 23)
        Me.RefTxt5.TabStop = False
        Me.RefTxt5.Name = "RefTxt5"
        Me.RefTxt5.TabIndex = 55
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Purple
        Me.Label31.Location = New System.Drawing.Point(404, 185)
        Me.Label31.Size = New System.Drawing.Size(94, 18)
        Me.Label31.Text = "動機メモ"
        Me.Label31.Name = "Label31"
        Me.Label31.TabIndex = 56
        '
        'TextBox26
        '
        Me.TextBox26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox26.Location = New System.Drawing.Point(500, 182)
        Me.TextBox26.Size = New System.Drawing.Size(194, 23)
        Me.TextBox26.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox26.MaxLength = 100
        Me.TextBox26.TabStop = False
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.TabIndex = 57
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Purple
        Me.Label13.Location = New System.Drawing.Point(404, 210)
        Me.Label13.Size = New System.Drawing.Size(94, 18)
        Me.Label13.Text = "DM送付"
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 58
        '
        'TextBox22
        '
        Me.TextBox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox22.Location = New System.Drawing.Point(500, 207)
        Me.TextBox22.Size = New System.Drawing.Size(30, 23)
        Me.TextBox22.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox22.MaxLength = 1
        Me.TextBox22.TabStop = False
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.TabIndex = 59
        '
        'Label12
        '
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(534, 208)
        Me.Label12.Size = New System.Drawing.Size(60, 21)
        Me.Label12.Text = "1:する"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 60
        '
        'Label11
        '
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(598, 208)
        Me.Label11.Size = New System.Drawing.Size(70, 21)
        Me.Label11.Text = "2:しない"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 61
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Purple
        Me.Label22.Location = New System.Drawing.Point(404, 235)
        Me.Label22.Size = New System.Drawing.Size(94, 18)
        Me.Label22.Text = "PCﾒｰﾙ送信"
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 62
        '
        'TextBox23
        '
        Me.TextBox23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox23.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox23.Location = New System.Drawing.Point(500, 232)
        Me.TextBox23.Size = New System.Drawing.Size(30, 23)
        Me.TextBox23.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox23.MaxLength = 1
        Me.TextBox23.TabStop = False
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.TabIndex = 63
        '
        'Label21
        '
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(534, 233)
        Me.Label21.Size = New System.Drawing.Size(60, 21)
        Me.Label21.Text = "1:する"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 64
        '
        'Label20
        '
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(598, 233)
        Me.Label20.Size = New System.Drawing.Size(70, 21)
        Me.Label20.Text = "2:しない"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 65
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Purple
        Me.Label23.Location = New System.Drawing.Point(404, 260)
        Me.Label23.Size = New System.Drawing.Size(94, 18)
        Me.Label23.Text = "携帯ﾒｰﾙ送信"
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 66
        '
        'TextBox24
        '
        Me.TextBox24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox24.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox24.Location = New System.Drawing.Point(500, 257)
        Me.TextBox24.Size = New System.Drawing.Size(30, 23)
        Me.TextBox24.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox24.MaxLength = 1
        Me.TextBox24.TabStop = False
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.TabIndex = 67
        '
        'Label38
        '
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label38.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(534, 258)
        Me.Label38.Size = New System.Drawing.Size(60, 21)
        Me.Label38.Text = "1:する"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label38.Name = "Label38"
        Me.Label38.TabIndex = 68
        '
        'Label29
        '
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label29.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(598, 258)
        Me.Label29.Size = New System.Drawing.Size(70, 21)
        Me.Label29.Text = "2:しない"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 69
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Purple
        Me.Label33.Location = New System.Drawing.Point(404, 285)
        Me.Label33.Size = New System.Drawing.Size(94, 18)
        Me.Label33.Text = "使用区分"
        Me.Label33.Name = "Label33"
        Me.Label33.TabIndex = 70
        '
        'TextBox27
        '
        Me.TextBox27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox27.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox27.Location = New System.Drawing.Point(500, 282)
        Me.TextBox27.Size = New System.Drawing.Size(30, 23)
        Me.TextBox27.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox27.MaxLength = 1
        Me.TextBox27.TabStop = False
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.TabIndex = 71
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(534, 285)
        Me.Label34.Size = New System.Drawing.Size(160, 18)
        Me.Label34.Text = "1:通常 2:失客"
        Me.Label34.Name = "Label34"
        Me.Label34.TabIndex = 72
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Purple
        Me.Label30.Location = New System.Drawing.Point(404, 310)
        Me.Label30.Size = New System.Drawing.Size(94, 18)
        Me.Label30.Text = "来店ランク"
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 73
        '
        'LankTxt1
        '
        Me.LankTxt1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LankTxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LankTxt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LankTxt1.Location = New System.Drawing.Point(500, 307)
        Me.LankTxt1.ReadOnly = True
        Me.LankTxt1.Size = New System.Drawing.Size(164, 23)
        Me.LankTxt1.TabStop = False
        Me.LankTxt1.Name = "LankTxt1"
        Me.LankTxt1.TabIndex = 74
        '
        'Button25
        '
        Me.Button25.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button25.Location = New System.Drawing.Point(666, 306)
        Me.Button25.Size = New System.Drawing.Size(28, 25)
        Me.Button25.TabStop = False
        Me.Button25.Text = "▼"
        Me.Button25.UseVisualStyleBackColor = True
        Me.Button25.Name = "Button25"
        Me.Button25.TabIndex = 75
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Purple
        Me.Label36.Location = New System.Drawing.Point(404, 335)
        Me.Label36.Size = New System.Drawing.Size(94, 18)
        Me.Label36.Text = "金額ランク"
        Me.Label36.Name = "Label36"
        Me.Label36.TabIndex = 76
        '
        'LankTxt2
        '
        Me.LankTxt2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LankTxt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LankTxt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LankTxt2.Location = New System.Drawing.Point(500, 332)
        Me.LankTxt2.ReadOnly = True
        Me.LankTxt2.Size = New System.Drawing.Size(164, 23)
        Me.LankTxt2.TabStop = False
        Me.LankTxt2.Name = "LankTxt2"
        Me.LankTxt2.TabIndex = 77
        '
        'Button26
        '
        Me.Button26.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button26.Location = New System.Drawing.Point(666, 331)
        Me.Button26.Size = New System.Drawing.Size(28, 25)
        Me.Button26.TabStop = False
        Me.Button26.Text = "▼"
        Me.Button26.UseVisualStyleBackColor = True
        Me.Button26.Name = "Button26"
        Me.Button26.TabIndex = 78
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Purple
        Me.Label40.Location = New System.Drawing.Point(702, 13)
        Me.Label40.Size = New System.Drawing.Size(120, 18)
        Me.Label40.Text = "備考"
        Me.Label40.Name = "Label40"
        Me.Label40.TabIndex = 79
        '
        'Bikou1
        '
        Me.Bikou1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Bikou1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Bikou1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Bikou1.Location = New System.Drawing.Point(702, 32)
        Me.Bikou1.Multiline = True
        Me.Bikou1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Bikou1.Size = New System.Drawing.Size(160, 294)
        Me.Bikou1.TabStop = False
        Me.Bikou1.Name = "Bikou1"
        Me.Bikou1.TabIndex = 80
        '
        'Button28
        '
        Me.Button28.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button28.Location = New System.Drawing.Point(702, 331)
        Me.Button28.Size = New System.Drawing.Size(78, 25)
        Me.Button28.TabStop = False
        Me.Button28.Text = "ハガキ"
        Me.Button28.UseVisualStyleBackColor = True
        Me.Button28.Name = "Button28"
        Me.Button28.TabIndex = 81
        '
        'Button29
        '
        Me.Button29.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button29.Location = New System.Drawing.Point(784, 331)
        Me.Button29.Size = New System.Drawing.Size(78, 25)
        Me.Button29.TabStop = False
        Me.Button29.Text = "カルテ"
        Me.Button29.UseVisualStyleBackColor = True
        Me.Button29.Name = "Button29"
        Me.Button29.TabIndex = 82
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Purple
        Me.Label42.Location = New System.Drawing.Point(868, 13)
        Me.Label42.Size = New System.Drawing.Size(200, 18)
        Me.Label42.Text = "家族・関連備考"
        Me.Label42.Name = "Label42"
        Me.Label42.TabIndex = 83
        '
        'Bikou2
        '
        Me.Bikou2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Bikou2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Bikou2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Bikou2.Location = New System.Drawing.Point(868, 32)
        Me.Bikou2.Multiline = True
        Me.Bikou2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Bikou2.Size = New System.Drawing.Size(310, 240)
        Me.Bikou2.TabStop = False
        Me.Bikou2.Name = "Bikou2"
        Me.Bikou2.TabIndex = 84
        '
        'Lb1
        '
        Me.Lb1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Lb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lb1.Location = New System.Drawing.Point(868, 280)
        Me.Lb1.Size = New System.Drawing.Size(102, 102)
        Me.Lb1.TabStop = False
        Me.Lb1.Visible = False
        Me.Lb1.Name = "Lb1"
        Me.Lb1.TabIndex = 85
        '
        'Lb2
        '
        Me.Lb2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Lb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lb2.Location = New System.Drawing.Point(972, 280)
        Me.Lb2.Size = New System.Drawing.Size(102, 102)
        Me.Lb2.TabStop = False
        Me.Lb2.Visible = False
        Me.Lb2.Name = "Lb2"
        Me.Lb2.TabIndex = 86
        '
        'Lb3
        '
        Me.Lb3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Lb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lb3.Location = New System.Drawing.Point(1076, 280)
        Me.Lb3.Size = New System.Drawing.Size(102, 102)
        Me.Lb3.TabStop = False
        Me.Lb3.Visible = False
        Me.Lb3.Name = "Lb3"
        Me.Lb3.TabIndex = 87
        '
        'StatusLbl
        '
        Me.StatusLbl.BackColor = System.Drawing.Color.Transparent
        Me.StatusLbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLbl.ForeColor = System.Drawing.Color.Red
        Me.StatusLbl.Location = New System.Drawing.Point(449, 7)
        Me.StatusLbl.Size = New System.Drawing.Size(245, 18)
        Me.StatusLbl.Text = ""
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.TabIndex = 88
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 385)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Size = New System.Drawing.Size(1175, 240)
        Me.ListView1.TabStop = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.ListView1.TabIndex = 89
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(3, 630)
        Me.Button1.Size = New System.Drawing.Size(81, 25)
        Me.Button1.TabStop = False
        Me.Button1.Text = "F1:出力"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 90
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(83, 630)
        Me.Button2.Size = New System.Drawing.Size(81, 25)
        Me.Button2.TabStop = False
        Me.Button2.Text = ""
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 91
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(163, 630)
        Me.Button3.Size = New System.Drawing.Size(81, 25)
        Me.Button3.TabStop = False
        Me.Button3.Text = "F3:削除"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 92
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(243, 630)
        Me.Button4.Size = New System.Drawing.Size(81, 25)
        Me.Button4.TabStop = False
        Me.Button4.Text = "F4:参照"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 93
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(630, 630)
        Me.Button5.Size = New System.Drawing.Size(81, 25)
        Me.Button5.TabStop = False
        Me.Button5.Text = "F5:検索"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 94
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(710, 630)
        Me.Button6.Size = New System.Drawing.Size(81, 25)
        Me.Button6.TabStop = False
        Me.Button6.Text = "F6:新規"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Name = "Button6"
        Me.Button6.TabIndex = 95
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(790, 630)
        Me.Button7.Size = New System.Drawing.Size(81, 25)
        Me.Button7.TabStop = False
        Me.Button7.Text = "F7:登録"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 96
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.Location = New System.Drawing.Point(870, 630)
        Me.Button8.Size = New System.Drawing.Size(81, 25)
        Me.Button8.TabStop = False
        Me.Button8.Text = ""
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Name = "Button8"
        Me.Button8.TabIndex = 97
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(1098, 630)
        Me.Button9.Size = New System.Drawing.Size(81, 25)
        Me.Button9.TabStop = False
        Me.Button9.Text = "F9:終了"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Name = "Button9"
        Me.Button9.TabIndex = 98
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(444, 630)
        Me.Button10.Size = New System.Drawing.Size(30, 25)
        Me.Button10.TabStop = False
        Me.Button10.Text = "<"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Name = "Button10"
        Me.Button10.TabIndex = 99
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(474, 630)
        Me.Button11.Size = New System.Drawing.Size(38, 25)
        Me.Button11.TabStop = False
        Me.Button11.Text = "<<"
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Name = "Button11"
        Me.Button11.TabIndex = 100
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(512, 630)
        Me.Button12.Size = New System.Drawing.Size(38, 25)
        Me.Button12.TabStop = False
        Me.Button12.Text = ">>"
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Name = "Button12"
        Me.Button12.TabIndex = 101
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(549, 630)
        Me.Button13.Size = New System.Drawing.Size(30, 25)
        Me.Button13.TabStop = False
        Me.Button13.Text = ">"
        Me.Button13.UseVisualStyleBackColor = True
        Me.Button13.Name = "Button13"
        Me.Button13.TabIndex = 102
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(480, 450)
        Me.Panel1.Size = New System.Drawing.Size(230, 60)
        Me.Panel1.Visible = False
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.TabIndex = 103
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Purple
        Me.Label32.Location = New System.Drawing.Point(55, 20)
        Me.Label32.Text = "検索中・・・"
        Me.Label32.Name = "Label32"
        Me.Label32.TabIndex = 104
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Size = New System.Drawing.Size(1, 1)
        Me.Panel2.Visible = False
        Me.Panel2.Name = "Panel2"
        Me.Panel2.TabIndex = 105
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = " "
        Me.ColumnHeader1.Width = 40
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "伝票No"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "日付"
        Me.ColumnHeader3.Width = 130
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "施術時間"
        Me.ColumnHeader4.Width = 70
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "担当者"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "内容"
        Me.ColumnHeader6.Width = 330
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "数量"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 50
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "金額"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 90
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "備考"
        Me.ColumnHeader9.Width = 240
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = ""
        Me.ColumnHeader10.Width = 0
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'Wnd_Tks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1184, 662)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.StatusLbl)
        Me.Controls.Add(Me.Lb3)
        Me.Controls.Add(Me.Lb2)
        Me.Controls.Add(Me.Lb1)
        Me.Controls.Add(Me.Bikou2)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Bikou1)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.LankTxt2)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.LankTxt1)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.TextBox27)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.TextBox24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.TextBox23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox26)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.RefTxt5)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.TextBox25)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.RefTxt6)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.RefTxt4)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.RefTxt3)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.RefTxt2)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.RefTxt1)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.TextBox21)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.Name = "Wnd_Tks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "顧客マスタ"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Lb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lb3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Bikou1 As System.Windows.Forms.TextBox
    Friend WithEvents Bikou2 As System.Windows.Forms.TextBox
    Friend WithEvents StatusLbl As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
End Class
