<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_ItemClass2
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_ItemClass2))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.HLbl4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.HLbl5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.HLbl6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.HLbl7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.HLbl8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.HLbl9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.HLbl10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.HLbl11 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.Text = "コード"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox1.Location = New System.Drawing.Point(140, 16)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Size = New System.Drawing.Size(80, 23)
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = False
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 50)
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.Text = "技術小分類名"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox2.Location = New System.Drawing.Point(140, 46)
        Me.TextBox2.MaxLength = 100
        Me.TextBox2.Size = New System.Drawing.Size(300, 23)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.Text = "フリガナ"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TextBox3.Location = New System.Drawing.Point(140, 76)
        Me.TextBox3.MaxLength = 100
        Me.TextBox3.Size = New System.Drawing.Size(300, 23)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = False
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 110)
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.Text = "技術分類"
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox4.Location = New System.Drawing.Point(140, 106)
        Me.TextBox4.MaxLength = 10
        Me.TextBox4.Size = New System.Drawing.Size(80, 23)
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 7
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(226, 105)
        Me.Button14.Size = New System.Drawing.Size(23, 25)
        Me.Button14.Text = "▼"
        Me.Button14.UseVisualStyleBackColor = True
        Me.Button14.Name = "Button14"
        Me.Button14.TabIndex = 8
        '
        'HLbl4
        '
        Me.HLbl4.AutoSize = False
        Me.HLbl4.BackColor = System.Drawing.Color.Transparent
        Me.HLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl4.ForeColor = System.Drawing.Color.Gray
        Me.HLbl4.Location = New System.Drawing.Point(253, 110)
        Me.HLbl4.Size = New System.Drawing.Size(260, 16)
        Me.HLbl4.Text = ""
        Me.HLbl4.Name = "HLbl4"
        Me.HLbl4.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = False
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 140)
        Me.Label5.Size = New System.Drawing.Size(120, 16)
        Me.Label5.Text = "種別"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 10
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox5.Location = New System.Drawing.Point(140, 136)
        Me.TextBox5.MaxLength = 1
        Me.TextBox5.Size = New System.Drawing.Size(30, 23)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 11
        '
        'HLbl5
        '
        Me.HLbl5.AutoSize = False
        Me.HLbl5.BackColor = System.Drawing.Color.Transparent
        Me.HLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl5.ForeColor = System.Drawing.Color.Gray
        Me.HLbl5.Location = New System.Drawing.Point(176, 140)
        Me.HLbl5.Size = New System.Drawing.Size(260, 16)
        Me.HLbl5.Text = "1:通常  2:割引  3:Ｐ利用"
        Me.HLbl5.Name = "HLbl5"
        Me.HLbl5.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = False
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 170)
        Me.Label6.Size = New System.Drawing.Size(120, 16)
        Me.Label6.Text = "税区分"
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 13
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox6.Location = New System.Drawing.Point(140, 166)
        Me.TextBox6.MaxLength = 1
        Me.TextBox6.Size = New System.Drawing.Size(30, 23)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.TabIndex = 14
        '
        'HLbl6
        '
        Me.HLbl6.AutoSize = False
        Me.HLbl6.BackColor = System.Drawing.Color.Transparent
        Me.HLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl6.ForeColor = System.Drawing.Color.Gray
        Me.HLbl6.Location = New System.Drawing.Point(176, 170)
        Me.HLbl6.Size = New System.Drawing.Size(260, 16)
        Me.HLbl6.Text = "1:外税  2:内税  3:非課税"
        Me.HLbl6.Name = "HLbl6"
        Me.HLbl6.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = False
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 200)
        Me.Label7.Size = New System.Drawing.Size(120, 16)
        Me.Label7.Text = "税率"
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 16
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox7.Location = New System.Drawing.Point(140, 196)
        Me.TextBox7.MaxLength = 10
        Me.TextBox7.Size = New System.Drawing.Size(60, 23)
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.TabIndex = 17
        '
        'HLbl7
        '
        Me.HLbl7.AutoSize = False
        Me.HLbl7.BackColor = System.Drawing.Color.Transparent
        Me.HLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl7.ForeColor = System.Drawing.Color.Gray
        Me.HLbl7.Location = New System.Drawing.Point(206, 200)
        Me.HLbl7.Size = New System.Drawing.Size(260, 16)
        Me.HLbl7.Text = "％"
        Me.HLbl7.Name = "HLbl7"
        Me.HLbl7.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = False
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 230)
        Me.Label8.Size = New System.Drawing.Size(120, 16)
        Me.Label8.Text = "税端数処理"
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 19
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox8.Location = New System.Drawing.Point(140, 226)
        Me.TextBox8.MaxLength = 1
        Me.TextBox8.Size = New System.Drawing.Size(30, 23)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.TabIndex = 20
        '
        'HLbl8
        '
        Me.HLbl8.AutoSize = False
        Me.HLbl8.BackColor = System.Drawing.Color.Transparent
        Me.HLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl8.ForeColor = System.Drawing.Color.Gray
        Me.HLbl8.Location = New System.Drawing.Point(176, 230)
        Me.HLbl8.Size = New System.Drawing.Size(260, 16)
        Me.HLbl8.Text = "0:切捨て  1:四捨五入  2:切上げ"
        Me.HLbl8.Name = "HLbl8"
        Me.HLbl8.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = False
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 260)
        Me.Label9.Size = New System.Drawing.Size(120, 16)
        Me.Label9.Text = "ポイント"
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 22
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.White
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox9.Location = New System.Drawing.Point(140, 256)
        Me.TextBox9.MaxLength = 1
        Me.TextBox9.Size = New System.Drawing.Size(30, 23)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.TabIndex = 23
        '
        'HLbl9
        '
        Me.HLbl9.AutoSize = False
        Me.HLbl9.BackColor = System.Drawing.Color.Transparent
        Me.HLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl9.ForeColor = System.Drawing.Color.Gray
        Me.HLbl9.Location = New System.Drawing.Point(176, 260)
        Me.HLbl9.Size = New System.Drawing.Size(260, 16)
        Me.HLbl9.Text = "1:対象  2:対象外"
        Me.HLbl9.Name = "HLbl9"
        Me.HLbl9.TabIndex = 24
        '
        'Label10
        '
        Me.Label10.AutoSize = False
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 290)
        Me.Label10.Size = New System.Drawing.Size(120, 16)
        Me.Label10.Text = "割引"
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 25
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox10.Location = New System.Drawing.Point(140, 286)
        Me.TextBox10.MaxLength = 1
        Me.TextBox10.Size = New System.Drawing.Size(30, 23)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.TabIndex = 26
        '
        'HLbl10
        '
        Me.HLbl10.AutoSize = False
        Me.HLbl10.BackColor = System.Drawing.Color.Transparent
        Me.HLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl10.ForeColor = System.Drawing.Color.Gray
        Me.HLbl10.Location = New System.Drawing.Point(176, 290)
        Me.HLbl10.Size = New System.Drawing.Size(260, 16)
        Me.HLbl10.Text = "1:対象  2:対象外"
        Me.HLbl10.Name = "HLbl10"
        Me.HLbl10.TabIndex = 27
        '
        'Label11
        '
        Me.Label11.AutoSize = False
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 320)
        Me.Label11.Size = New System.Drawing.Size(120, 16)
        Me.Label11.Text = "Ｐ利用"
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 28
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox11.Location = New System.Drawing.Point(140, 316)
        Me.TextBox11.MaxLength = 1
        Me.TextBox11.Size = New System.Drawing.Size(30, 23)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.TabIndex = 29
        '
        'HLbl11
        '
        Me.HLbl11.AutoSize = False
        Me.HLbl11.BackColor = System.Drawing.Color.Transparent
        Me.HLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl11.ForeColor = System.Drawing.Color.Gray
        Me.HLbl11.Location = New System.Drawing.Point(176, 320)
        Me.HLbl11.Size = New System.Drawing.Size(260, 16)
        Me.HLbl11.Text = "1:対象  2:対象外"
        Me.HLbl11.Name = "HLbl11"
        Me.HLbl11.TabIndex = 30
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(8, 362)
        Me.Button3.Size = New System.Drawing.Size(81, 25)
        Me.Button3.Text = "F3:削除"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 31
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(88, 362)
        Me.Button4.Size = New System.Drawing.Size(81, 25)
        Me.Button4.Text = "F4:参照"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 32
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(208, 362)
        Me.Button5.Size = New System.Drawing.Size(81, 25)
        Me.Button5.Text = "F5:検索"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 33
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(288, 362)
        Me.Button6.Size = New System.Drawing.Size(81, 25)
        Me.Button6.Text = "F6:新規"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Name = "Button6"
        Me.Button6.TabIndex = 34
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(368, 362)
        Me.Button7.Size = New System.Drawing.Size(81, 25)
        Me.Button7.Text = "F7:登録"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 35
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(468, 362)
        Me.Button9.Size = New System.Drawing.Size(81, 25)
        Me.Button9.Text = "F9:閉じる"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Name = "Button9"
        Me.Button9.TabIndex = 36
        '
        'Wnd_ItemClass2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 398)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.HLbl11)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.HLbl10)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.HLbl9)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.HLbl8)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.HLbl7)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.HLbl6)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.HLbl5)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.HLbl4)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_ItemClass2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "技術(商品)小分類マスタ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents HLbl4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl11 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
End Class
