<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_Item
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_Item))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.HLbl2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.HLbl3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.HLbl4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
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
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.HLbl12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.HLbl14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.HLbl15 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.HLbl21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.HLbl22 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.HLbl16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.HLbl17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.HLbl18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.HLbl19 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Size = New System.Drawing.Size(110, 16)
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
        Me.TextBox1.Location = New System.Drawing.Point(126, 14)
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
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Size = New System.Drawing.Size(110, 16)
        Me.Label2.Text = "技術分類"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox2.Location = New System.Drawing.Point(126, 42)
        Me.TextBox2.MaxLength = 10
        Me.TextBox2.Size = New System.Drawing.Size(80, 23)
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 3
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(212, 41)
        Me.Button14.Size = New System.Drawing.Size(23, 25)
        Me.Button14.Text = "▼"
        Me.Button14.UseVisualStyleBackColor = True
        Me.Button14.Name = "Button14"
        Me.Button14.TabIndex = 4
        '
        'HLbl2
        '
        Me.HLbl2.AutoSize = False
        Me.HLbl2.BackColor = System.Drawing.Color.Transparent
        Me.HLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl2.ForeColor = System.Drawing.Color.Gray
        Me.HLbl2.Location = New System.Drawing.Point(239, 46)
        Me.HLbl2.Size = New System.Drawing.Size(200, 16)
        Me.HLbl2.Text = ""
        Me.HLbl2.Name = "HLbl2"
        Me.HLbl2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 74)
        Me.Label3.Size = New System.Drawing.Size(110, 16)
        Me.Label3.Text = "技術小分類"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox3.Location = New System.Drawing.Point(126, 70)
        Me.TextBox3.MaxLength = 10
        Me.TextBox3.Size = New System.Drawing.Size(80, 23)
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 7
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button15.Location = New System.Drawing.Point(212, 69)
        Me.Button15.Size = New System.Drawing.Size(23, 25)
        Me.Button15.Text = "▼"
        Me.Button15.UseVisualStyleBackColor = True
        Me.Button15.Name = "Button15"
        Me.Button15.TabIndex = 8
        '
        'HLbl3
        '
        Me.HLbl3.AutoSize = False
        Me.HLbl3.BackColor = System.Drawing.Color.Transparent
        Me.HLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl3.ForeColor = System.Drawing.Color.Gray
        Me.HLbl3.Location = New System.Drawing.Point(239, 74)
        Me.HLbl3.Size = New System.Drawing.Size(200, 16)
        Me.HLbl3.Text = ""
        Me.HLbl3.Name = "HLbl3"
        Me.HLbl3.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = False
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 102)
        Me.Label4.Size = New System.Drawing.Size(110, 16)
        Me.Label4.Text = "種別"
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 10
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox4.Location = New System.Drawing.Point(126, 98)
        Me.TextBox4.MaxLength = 1
        Me.TextBox4.Size = New System.Drawing.Size(30, 23)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 11
        '
        'HLbl4
        '
        Me.HLbl4.AutoSize = False
        Me.HLbl4.BackColor = System.Drawing.Color.Transparent
        Me.HLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl4.ForeColor = System.Drawing.Color.Gray
        Me.HLbl4.Location = New System.Drawing.Point(162, 102)
        Me.HLbl4.Size = New System.Drawing.Size(220, 16)
        Me.HLbl4.Text = "1:通常  2:割引  3:Ｐ利用"
        Me.HLbl4.Name = "HLbl4"
        Me.HLbl4.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = False
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 130)
        Me.Label5.Size = New System.Drawing.Size(110, 16)
        Me.Label5.Text = "技術(商品)名"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 13
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox5.Location = New System.Drawing.Point(126, 126)
        Me.TextBox5.MaxLength = 100
        Me.TextBox5.Size = New System.Drawing.Size(300, 23)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = False
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 158)
        Me.Label6.Size = New System.Drawing.Size(110, 16)
        Me.Label6.Text = "フリガナ"
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 15
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TextBox6.Location = New System.Drawing.Point(126, 154)
        Me.TextBox6.MaxLength = 100
        Me.TextBox6.Size = New System.Drawing.Size(300, 23)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.TabIndex = 16
        '
        'Label20
        '
        Me.Label20.AutoSize = False
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 186)
        Me.Label20.Size = New System.Drawing.Size(110, 16)
        Me.Label20.Text = "略称"
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 17
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.Color.White
        Me.TextBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox20.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox20.Location = New System.Drawing.Point(126, 182)
        Me.TextBox20.MaxLength = 100
        Me.TextBox20.Size = New System.Drawing.Size(300, 23)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = False
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 214)
        Me.Label7.Size = New System.Drawing.Size(110, 16)
        Me.Label7.Text = "税区分"
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 19
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox7.Location = New System.Drawing.Point(126, 210)
        Me.TextBox7.MaxLength = 1
        Me.TextBox7.Size = New System.Drawing.Size(30, 23)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.TabIndex = 20
        '
        'HLbl7
        '
        Me.HLbl7.AutoSize = False
        Me.HLbl7.BackColor = System.Drawing.Color.Transparent
        Me.HLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl7.ForeColor = System.Drawing.Color.Gray
        Me.HLbl7.Location = New System.Drawing.Point(162, 214)
        Me.HLbl7.Size = New System.Drawing.Size(220, 16)
        Me.HLbl7.Text = "1:外税  2:内税  3:非課税"
        Me.HLbl7.Name = "HLbl7"
        Me.HLbl7.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.AutoSize = False
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 242)
        Me.Label8.Size = New System.Drawing.Size(110, 16)
        Me.Label8.Text = "単価A"
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 22
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox8.Location = New System.Drawing.Point(126, 238)
        Me.TextBox8.MaxLength = 20
        Me.TextBox8.Size = New System.Drawing.Size(100, 23)
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.TabIndex = 23
        '
        'HLbl8
        '
        Me.HLbl8.AutoSize = False
        Me.HLbl8.BackColor = System.Drawing.Color.Transparent
        Me.HLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl8.ForeColor = System.Drawing.Color.Gray
        Me.HLbl8.Location = New System.Drawing.Point(232, 242)
        Me.HLbl8.Size = New System.Drawing.Size(30, 16)
        Me.HLbl8.Text = "円"
        Me.HLbl8.Name = "HLbl8"
        Me.HLbl8.TabIndex = 24
        '
        'Label9
        '
        Me.Label9.AutoSize = False
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 270)
        Me.Label9.Size = New System.Drawing.Size(110, 16)
        Me.Label9.Text = "単価B"
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 25
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.White
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox9.Location = New System.Drawing.Point(126, 266)
        Me.TextBox9.MaxLength = 20
        Me.TextBox9.Size = New System.Drawing.Size(100, 23)
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.TabIndex = 26
        '
        'HLbl9
        '
        Me.HLbl9.AutoSize = False
        Me.HLbl9.BackColor = System.Drawing.Color.Transparent
        Me.HLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl9.ForeColor = System.Drawing.Color.Gray
        Me.HLbl9.Location = New System.Drawing.Point(232, 270)
        Me.HLbl9.Size = New System.Drawing.Size(30, 16)
        Me.HLbl9.Text = "円"
        Me.HLbl9.Name = "HLbl9"
        Me.HLbl9.TabIndex = 27
        '
        'Label10
        '
        Me.Label10.AutoSize = False
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 298)
        Me.Label10.Size = New System.Drawing.Size(110, 16)
        Me.Label10.Text = "単価C"
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 28
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox10.Location = New System.Drawing.Point(126, 294)
        Me.TextBox10.MaxLength = 20
        Me.TextBox10.Size = New System.Drawing.Size(100, 23)
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.TabIndex = 29
        '
        'HLbl10
        '
        Me.HLbl10.AutoSize = False
        Me.HLbl10.BackColor = System.Drawing.Color.Transparent
        Me.HLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl10.ForeColor = System.Drawing.Color.Gray
        Me.HLbl10.Location = New System.Drawing.Point(232, 298)
        Me.HLbl10.Size = New System.Drawing.Size(30, 16)
        Me.HLbl10.Text = "円"
        Me.HLbl10.Name = "HLbl10"
        Me.HLbl10.TabIndex = 30
        '
        'Label11
        '
        Me.Label11.AutoSize = False
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 326)
        Me.Label11.Size = New System.Drawing.Size(110, 16)
        Me.Label11.Text = "単価D"
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 31
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox11.Location = New System.Drawing.Point(126, 322)
        Me.TextBox11.MaxLength = 20
        Me.TextBox11.Size = New System.Drawing.Size(100, 23)
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.TabIndex = 32
        '
        'HLbl11
        '
        Me.HLbl11.AutoSize = False
        Me.HLbl11.BackColor = System.Drawing.Color.Transparent
        Me.HLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl11.ForeColor = System.Drawing.Color.Gray
        Me.HLbl11.Location = New System.Drawing.Point(232, 326)
        Me.HLbl11.Size = New System.Drawing.Size(30, 16)
        Me.HLbl11.Text = "円"
        Me.HLbl11.Name = "HLbl11"
        Me.HLbl11.TabIndex = 33
        '
        'Label12
        '
        Me.Label12.AutoSize = False
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 354)
        Me.Label12.Size = New System.Drawing.Size(110, 16)
        Me.Label12.Text = "単価E"
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 34
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox12.Location = New System.Drawing.Point(126, 350)
        Me.TextBox12.MaxLength = 20
        Me.TextBox12.Size = New System.Drawing.Size(100, 23)
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.TabIndex = 35
        '
        'HLbl12
        '
        Me.HLbl12.AutoSize = False
        Me.HLbl12.BackColor = System.Drawing.Color.Transparent
        Me.HLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl12.ForeColor = System.Drawing.Color.Gray
        Me.HLbl12.Location = New System.Drawing.Point(232, 354)
        Me.HLbl12.Size = New System.Drawing.Size(30, 16)
        Me.HLbl12.Text = "円"
        Me.HLbl12.Name = "HLbl12"
        Me.HLbl12.TabIndex = 36
        '
        'Label13
        '
        Me.Label13.AutoSize = False
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 382)
        Me.Label13.Size = New System.Drawing.Size(110, 16)
        Me.Label13.Text = "単位"
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 37
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox13.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox13.Location = New System.Drawing.Point(126, 378)
        Me.TextBox13.MaxLength = 10
        Me.TextBox13.Size = New System.Drawing.Size(80, 23)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.TabIndex = 38
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button16.Location = New System.Drawing.Point(212, 377)
        Me.Button16.Size = New System.Drawing.Size(23, 25)
        Me.Button16.Text = "▼"
        Me.Button16.UseVisualStyleBackColor = True
        Me.Button16.Name = "Button16"
        Me.Button16.TabIndex = 39
        '
        'Label14
        '
        Me.Label14.AutoSize = False
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(480, 214)
        Me.Label14.Size = New System.Drawing.Size(110, 16)
        Me.Label14.Text = "ポイント"
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 40
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.White
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox14.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox14.Location = New System.Drawing.Point(594, 210)
        Me.TextBox14.MaxLength = 1
        Me.TextBox14.Size = New System.Drawing.Size(30, 23)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.TabIndex = 41
        '
        'HLbl14
        '
        Me.HLbl14.AutoSize = False
        Me.HLbl14.BackColor = System.Drawing.Color.Transparent
        Me.HLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl14.ForeColor = System.Drawing.Color.Gray
        Me.HLbl14.Location = New System.Drawing.Point(630, 214)
        Me.HLbl14.Size = New System.Drawing.Size(160, 16)
        Me.HLbl14.Text = "1:対象  2:対象外"
        Me.HLbl14.Name = "HLbl14"
        Me.HLbl14.TabIndex = 42
        '
        'Label15
        '
        Me.Label15.AutoSize = False
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(480, 242)
        Me.Label15.Size = New System.Drawing.Size(110, 16)
        Me.Label15.Text = "付与ポイント"
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 43
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.White
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox15.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox15.Location = New System.Drawing.Point(594, 238)
        Me.TextBox15.MaxLength = 10
        Me.TextBox15.Size = New System.Drawing.Size(80, 23)
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.TabIndex = 44
        '
        'HLbl15
        '
        Me.HLbl15.AutoSize = False
        Me.HLbl15.BackColor = System.Drawing.Color.Transparent
        Me.HLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl15.ForeColor = System.Drawing.Color.Gray
        Me.HLbl15.Location = New System.Drawing.Point(680, 242)
        Me.HLbl15.Size = New System.Drawing.Size(30, 16)
        Me.HLbl15.Text = "Ｐ"
        Me.HLbl15.Name = "HLbl15"
        Me.HLbl15.TabIndex = 45
        '
        'Label21
        '
        Me.Label21.AutoSize = False
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(480, 270)
        Me.Label21.Size = New System.Drawing.Size(110, 16)
        Me.Label21.Text = "割引"
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 46
        '
        'TextBox21
        '
        Me.TextBox21.BackColor = System.Drawing.Color.White
        Me.TextBox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox21.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox21.Location = New System.Drawing.Point(594, 266)
        Me.TextBox21.MaxLength = 1
        Me.TextBox21.Size = New System.Drawing.Size(30, 23)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.TabIndex = 47
        '
        'HLbl21
        '
        Me.HLbl21.AutoSize = False
        Me.HLbl21.BackColor = System.Drawing.Color.Transparent
        Me.HLbl21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl21.ForeColor = System.Drawing.Color.Gray
        Me.HLbl21.Location = New System.Drawing.Point(630, 270)
        Me.HLbl21.Size = New System.Drawing.Size(160, 16)
        Me.HLbl21.Text = "1:対象  2:対象外"
        Me.HLbl21.Name = "HLbl21"
        Me.HLbl21.TabIndex = 48
        '
        'Label22
        '
        Me.Label22.AutoSize = False
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(480, 298)
        Me.Label22.Size = New System.Drawing.Size(110, 16)
        Me.Label22.Text = "作業時間"
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 49
        '
        'TextBox22
        '
        Me.TextBox22.BackColor = System.Drawing.Color.White
        Me.TextBox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox22.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox22.Location = New System.Drawing.Point(594, 294)
        Me.TextBox22.MaxLength = 10
        Me.TextBox22.Size = New System.Drawing.Size(80, 23)
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.TabIndex = 50
        '
        'HLbl22
        '
        Me.HLbl22.AutoSize = False
        Me.HLbl22.BackColor = System.Drawing.Color.Transparent
        Me.HLbl22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl22.ForeColor = System.Drawing.Color.Gray
        Me.HLbl22.Location = New System.Drawing.Point(680, 298)
        Me.HLbl22.Size = New System.Drawing.Size(30, 16)
        Me.HLbl22.Text = "分"
        Me.HLbl22.Name = "HLbl22"
        Me.HLbl22.TabIndex = 51
        '
        'Label16
        '
        Me.Label16.AutoSize = False
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(480, 326)
        Me.Label16.Size = New System.Drawing.Size(110, 16)
        Me.Label16.Text = "割引方法"
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 52
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.White
        Me.TextBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox16.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox16.Location = New System.Drawing.Point(594, 322)
        Me.TextBox16.MaxLength = 1
        Me.TextBox16.Size = New System.Drawing.Size(30, 23)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.TabIndex = 53
        '
        'HLbl16
        '
        Me.HLbl16.AutoSize = False
        Me.HLbl16.BackColor = System.Drawing.Color.Transparent
        Me.HLbl16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl16.ForeColor = System.Drawing.Color.Gray
        Me.HLbl16.Location = New System.Drawing.Point(630, 326)
        Me.HLbl16.Size = New System.Drawing.Size(160, 16)
        Me.HLbl16.Text = "1:税別  2:税込"
        Me.HLbl16.Name = "HLbl16"
        Me.HLbl16.TabIndex = 54
        '
        'Label17
        '
        Me.Label17.AutoSize = False
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(480, 354)
        Me.Label17.Size = New System.Drawing.Size(110, 16)
        Me.Label17.Text = "割引率"
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 55
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.Color.White
        Me.TextBox17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox17.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox17.Location = New System.Drawing.Point(594, 350)
        Me.TextBox17.MaxLength = 20
        Me.TextBox17.Size = New System.Drawing.Size(80, 23)
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.TabIndex = 56
        '
        'HLbl17
        '
        Me.HLbl17.AutoSize = False
        Me.HLbl17.BackColor = System.Drawing.Color.Transparent
        Me.HLbl17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl17.ForeColor = System.Drawing.Color.Gray
        Me.HLbl17.Location = New System.Drawing.Point(680, 354)
        Me.HLbl17.Size = New System.Drawing.Size(30, 16)
        Me.HLbl17.Text = "％"
        Me.HLbl17.Name = "HLbl17"
        Me.HLbl17.TabIndex = 57
        '
        'Label18
        '
        Me.Label18.AutoSize = False
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(480, 382)
        Me.Label18.Size = New System.Drawing.Size(110, 16)
        Me.Label18.Text = "値引Ｐ"
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 58
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.Color.White
        Me.TextBox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox18.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox18.Location = New System.Drawing.Point(594, 378)
        Me.TextBox18.MaxLength = 20
        Me.TextBox18.Size = New System.Drawing.Size(80, 23)
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.TabIndex = 59
        '
        'HLbl18
        '
        Me.HLbl18.AutoSize = False
        Me.HLbl18.BackColor = System.Drawing.Color.Transparent
        Me.HLbl18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl18.ForeColor = System.Drawing.Color.Gray
        Me.HLbl18.Location = New System.Drawing.Point(680, 382)
        Me.HLbl18.Size = New System.Drawing.Size(30, 16)
        Me.HLbl18.Text = "Ｐ"
        Me.HLbl18.Name = "HLbl18"
        Me.HLbl18.TabIndex = 60
        '
        'Label19
        '
        Me.Label19.AutoSize = False
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(480, 410)
        Me.Label19.Size = New System.Drawing.Size(110, 16)
        Me.Label19.Text = "値引金額"
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 61
        '
        'TextBox19
        '
        Me.TextBox19.BackColor = System.Drawing.Color.White
        Me.TextBox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox19.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox19.Location = New System.Drawing.Point(594, 406)
        Me.TextBox19.MaxLength = 20
        Me.TextBox19.Size = New System.Drawing.Size(80, 23)
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.TabIndex = 62
        '
        'HLbl19
        '
        Me.HLbl19.AutoSize = False
        Me.HLbl19.BackColor = System.Drawing.Color.Transparent
        Me.HLbl19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl19.ForeColor = System.Drawing.Color.Gray
        Me.HLbl19.Location = New System.Drawing.Point(680, 410)
        Me.HLbl19.Size = New System.Drawing.Size(30, 16)
        Me.HLbl19.Text = "円"
        Me.HLbl19.Name = "HLbl19"
        Me.HLbl19.TabIndex = 63
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(6, 450)
        Me.Button1.Size = New System.Drawing.Size(81, 25)
        Me.Button1.Text = "F1:出力"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 64
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(86, 450)
        Me.Button3.Size = New System.Drawing.Size(81, 25)
        Me.Button3.Text = "F3:削除"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 65
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(166, 450)
        Me.Button4.Size = New System.Drawing.Size(81, 25)
        Me.Button4.Text = "F4:参照"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 66
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(252, 450)
        Me.Button10.Size = New System.Drawing.Size(34, 25)
        Me.Button10.Text = "|<"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Name = "Button10"
        Me.Button10.TabIndex = 67
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(286, 450)
        Me.Button11.Size = New System.Drawing.Size(34, 25)
        Me.Button11.Text = "<"
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Name = "Button11"
        Me.Button11.TabIndex = 68
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(320, 450)
        Me.Button12.Size = New System.Drawing.Size(34, 25)
        Me.Button12.Text = ">"
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Name = "Button12"
        Me.Button12.TabIndex = 69
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(354, 450)
        Me.Button13.Size = New System.Drawing.Size(34, 25)
        Me.Button13.Text = ">|"
        Me.Button13.UseVisualStyleBackColor = True
        Me.Button13.Name = "Button13"
        Me.Button13.TabIndex = 70
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(465, 450)
        Me.Button5.Size = New System.Drawing.Size(81, 25)
        Me.Button5.Text = "F5:検索"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 71
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(545, 450)
        Me.Button6.Size = New System.Drawing.Size(81, 25)
        Me.Button6.Text = "F6:新規"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Name = "Button6"
        Me.Button6.TabIndex = 72
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(625, 450)
        Me.Button7.Size = New System.Drawing.Size(81, 25)
        Me.Button7.Text = "F7:登録"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 73
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(790, 450)
        Me.Button9.Size = New System.Drawing.Size(81, 25)
        Me.Button9.Text = "F9:終了"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Name = "Button9"
        Me.Button9.TabIndex = 74
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label99)
        Me.Panel1.Location = New System.Drawing.Point(351, 202)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(180, 80)
        Me.Panel1.TabIndex = 75
        Me.Panel1.Visible = False
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label99.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label99.Location = New System.Drawing.Point(36, 30)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(110, 16)
        Me.Label99.TabIndex = 0
        Me.Label99.Text = "処理中・・・"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Wnd_Item
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(882, 484)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.HLbl19)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.HLbl18)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.HLbl17)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.HLbl16)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.HLbl22)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.HLbl21)
        Me.Controls.Add(Me.TextBox21)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.HLbl15)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.HLbl14)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.HLbl12)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Label12)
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
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.HLbl4)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.HLbl3)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.HLbl2)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_Item"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "技術(商品)マスタ"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents HLbl2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents HLbl3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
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
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl15 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl22 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl19 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Private WithEvents clsTextBox5Furi As SYREBEX.IMEComp.Furigana
End Class
