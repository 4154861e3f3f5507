<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_SystemOtherOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_SystemOtherOption))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.HLbl1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.HLbl2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.HLbl3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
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
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.HLbl12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.HLbl13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.HLbl14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.HLbl15 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 16)
        Me.Label1.Text = "税計算"
        Me.Label1.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox1.Location = New System.Drawing.Point(240, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.MaxLength = 1
        Me.TextBox1.Size = New System.Drawing.Size(40, 23)
        Me.TextBox1.TabIndex = 1
        '
        'HLbl1
        '
        Me.HLbl1.AutoSize = False
        Me.HLbl1.BackColor = System.Drawing.Color.Transparent
        Me.HLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl1.Location = New System.Drawing.Point(288, 24)
        Me.HLbl1.Name = "HLbl1"
        Me.HLbl1.Size = New System.Drawing.Size(130, 16)
        Me.HLbl1.Text = "1:外税  2:内税"
        Me.HLbl1.ForeColor = System.Drawing.Color.Gray
        Me.HLbl1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = False
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(212, 16)
        Me.Label2.Text = "税率"
        Me.Label2.TabIndex = 3
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox2.Location = New System.Drawing.Point(240, 50)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.MaxLength = 5
        Me.TextBox2.Size = New System.Drawing.Size(60, 23)
        Me.TextBox2.TabIndex = 4
        '
        'HLbl2
        '
        Me.HLbl2.AutoSize = False
        Me.HLbl2.BackColor = System.Drawing.Color.Transparent
        Me.HLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl2.Location = New System.Drawing.Point(308, 54)
        Me.HLbl2.Name = "HLbl2"
        Me.HLbl2.Size = New System.Drawing.Size(22, 16)
        Me.HLbl2.Text = "％"
        Me.HLbl2.ForeColor = System.Drawing.Color.Gray
        Me.HLbl2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(212, 16)
        Me.Label3.Text = "税端数処理"
        Me.Label3.TabIndex = 6
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox3.Location = New System.Drawing.Point(240, 80)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.MaxLength = 1
        Me.TextBox3.Size = New System.Drawing.Size(40, 23)
        Me.TextBox3.TabIndex = 7
        '
        'HLbl3
        '
        Me.HLbl3.AutoSize = False
        Me.HLbl3.BackColor = System.Drawing.Color.Transparent
        Me.HLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl3.Location = New System.Drawing.Point(288, 84)
        Me.HLbl3.Name = "HLbl3"
        Me.HLbl3.Size = New System.Drawing.Size(250, 16)
        Me.HLbl3.Text = "0:切捨て  1:四捨五入  2:切上げ"
        Me.HLbl3.ForeColor = System.Drawing.Color.Gray
        Me.HLbl3.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = False
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(212, 16)
        Me.Label4.Text = "ポイント付与"
        Me.Label4.TabIndex = 9
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox4.Location = New System.Drawing.Point(240, 110)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.MaxLength = 1
        Me.TextBox4.Size = New System.Drawing.Size(40, 23)
        Me.TextBox4.TabIndex = 10
        '
        'HLbl4
        '
        Me.HLbl4.AutoSize = False
        Me.HLbl4.BackColor = System.Drawing.Color.Transparent
        Me.HLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl4.Location = New System.Drawing.Point(288, 114)
        Me.HLbl4.Name = "HLbl4"
        Me.HLbl4.Size = New System.Drawing.Size(310, 16)
        Me.HLbl4.Text = "1:金額に応じて  2:商品ごと  3:付与しない"
        Me.HLbl4.ForeColor = System.Drawing.Color.Gray
        Me.HLbl4.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = False
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(212, 16)
        Me.Label5.Text = "ポイント単位金額"
        Me.Label5.TabIndex = 12
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox5.Location = New System.Drawing.Point(240, 140)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.MaxLength = 9
        Me.TextBox5.Size = New System.Drawing.Size(100, 23)
        Me.TextBox5.TabIndex = 13
        '
        'HLbl5
        '
        Me.HLbl5.AutoSize = False
        Me.HLbl5.BackColor = System.Drawing.Color.Transparent
        Me.HLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl5.Location = New System.Drawing.Point(348, 144)
        Me.HLbl5.Name = "HLbl5"
        Me.HLbl5.Size = New System.Drawing.Size(58, 16)
        Me.HLbl5.Text = "円ごとに"
        Me.HLbl5.ForeColor = System.Drawing.Color.Gray
        Me.HLbl5.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = False
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(24, 174)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(212, 16)
        Me.Label6.Text = "単位あたりポイント"
        Me.Label6.TabIndex = 15
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox6.Location = New System.Drawing.Point(240, 170)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.MaxLength = 5
        Me.TextBox6.Size = New System.Drawing.Size(60, 23)
        Me.TextBox6.TabIndex = 16
        '
        'HLbl6
        '
        Me.HLbl6.AutoSize = False
        Me.HLbl6.BackColor = System.Drawing.Color.Transparent
        Me.HLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl6.Location = New System.Drawing.Point(308, 174)
        Me.HLbl6.Name = "HLbl6"
        Me.HLbl6.Size = New System.Drawing.Size(22, 16)
        Me.HLbl6.Text = "Ｐ"
        Me.HLbl6.ForeColor = System.Drawing.Color.Gray
        Me.HLbl6.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = False
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(24, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(212, 16)
        Me.Label7.Text = "ポイント対象金額"
        Me.Label7.TabIndex = 18
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox7.Location = New System.Drawing.Point(240, 200)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.MaxLength = 1
        Me.TextBox7.Size = New System.Drawing.Size(40, 23)
        Me.TextBox7.TabIndex = 19
        '
        'HLbl7
        '
        Me.HLbl7.AutoSize = False
        Me.HLbl7.BackColor = System.Drawing.Color.Transparent
        Me.HLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl7.Location = New System.Drawing.Point(288, 204)
        Me.HLbl7.Name = "HLbl7"
        Me.HLbl7.Size = New System.Drawing.Size(130, 16)
        Me.HLbl7.Text = "1:税抜  2:税込"
        Me.HLbl7.ForeColor = System.Drawing.Color.Gray
        Me.HLbl7.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = False
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(24, 234)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(212, 16)
        Me.Label8.Text = "売価連動"
        Me.Label8.TabIndex = 21
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox8.Location = New System.Drawing.Point(240, 230)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.MaxLength = 1
        Me.TextBox8.Size = New System.Drawing.Size(40, 23)
        Me.TextBox8.TabIndex = 22
        '
        'HLbl8
        '
        Me.HLbl8.AutoSize = False
        Me.HLbl8.BackColor = System.Drawing.Color.Transparent
        Me.HLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl8.Location = New System.Drawing.Point(288, 234)
        Me.HLbl8.Name = "HLbl8"
        Me.HLbl8.Size = New System.Drawing.Size(370, 16)
        Me.HLbl8.Text = "0:しない  1:来店ランク  2:金額ランク  3:単価１"
        Me.HLbl8.ForeColor = System.Drawing.Color.Gray
        Me.HLbl8.TabIndex = 23
        '
        'Label9
        '
        Me.Label9.AutoSize = False
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 264)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(212, 16)
        Me.Label9.Text = "敬称"
        Me.Label9.TabIndex = 24
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.White
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox9.Location = New System.Drawing.Point(240, 260)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.MaxLength = 10
        Me.TextBox9.Size = New System.Drawing.Size(100, 23)
        Me.TextBox9.TabIndex = 25
        '
        'HLbl9
        '
        Me.HLbl9.AutoSize = False
        Me.HLbl9.BackColor = System.Drawing.Color.Transparent
        Me.HLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl9.Location = New System.Drawing.Point(348, 264)
        Me.HLbl9.Name = "HLbl9"
        Me.HLbl9.Size = New System.Drawing.Size(46, 16)
        Me.HLbl9.Text = "例：様"
        Me.HLbl9.ForeColor = System.Drawing.Color.Gray
        Me.HLbl9.TabIndex = 26
        '
        'Label10
        '
        Me.Label10.AutoSize = False
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(24, 294)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(212, 16)
        Me.Label10.Text = "基本作業時間"
        Me.Label10.TabIndex = 27
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox10.Location = New System.Drawing.Point(240, 290)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.MaxLength = 4
        Me.TextBox10.Size = New System.Drawing.Size(60, 23)
        Me.TextBox10.TabIndex = 28
        '
        'HLbl10
        '
        Me.HLbl10.AutoSize = False
        Me.HLbl10.BackColor = System.Drawing.Color.Transparent
        Me.HLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl10.Location = New System.Drawing.Point(308, 294)
        Me.HLbl10.Name = "HLbl10"
        Me.HLbl10.Size = New System.Drawing.Size(22, 16)
        Me.HLbl10.Text = "分"
        Me.HLbl10.ForeColor = System.Drawing.Color.Gray
        Me.HLbl10.TabIndex = 29
        '
        'Label11
        '
        Me.Label11.AutoSize = False
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(24, 324)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(212, 16)
        Me.Label11.Text = "作業時間の入力"
        Me.Label11.TabIndex = 30
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox11.Location = New System.Drawing.Point(240, 320)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.MaxLength = 1
        Me.TextBox11.Size = New System.Drawing.Size(40, 23)
        Me.TextBox11.TabIndex = 31
        '
        'HLbl11
        '
        Me.HLbl11.AutoSize = False
        Me.HLbl11.BackColor = System.Drawing.Color.Transparent
        Me.HLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl11.Location = New System.Drawing.Point(288, 324)
        Me.HLbl11.Name = "HLbl11"
        Me.HLbl11.Size = New System.Drawing.Size(190, 16)
        Me.HLbl11.Text = "1:使用する  2:使用しない"
        Me.HLbl11.ForeColor = System.Drawing.Color.Gray
        Me.HLbl11.TabIndex = 32
        '
        'Label12
        '
        Me.Label12.AutoSize = False
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(24, 354)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(212, 16)
        Me.Label12.Text = "売上一覧の番号"
        Me.Label12.TabIndex = 33
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox12.Location = New System.Drawing.Point(240, 350)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.MaxLength = 1
        Me.TextBox12.Size = New System.Drawing.Size(40, 23)
        Me.TextBox12.TabIndex = 34
        '
        'HLbl12
        '
        Me.HLbl12.AutoSize = False
        Me.HLbl12.BackColor = System.Drawing.Color.Transparent
        Me.HLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl12.Location = New System.Drawing.Point(288, 354)
        Me.HLbl12.Name = "HLbl12"
        Me.HLbl12.Size = New System.Drawing.Size(154, 16)
        Me.HLbl12.Text = "1:伝票番号  2:連番"
        Me.HLbl12.ForeColor = System.Drawing.Color.Gray
        Me.HLbl12.TabIndex = 35
        '
        'Label13
        '
        Me.Label13.AutoSize = False
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(24, 384)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(212, 16)
        Me.Label13.Text = "顧客画面の売上履歴"
        Me.Label13.TabIndex = 36
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox13.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox13.Location = New System.Drawing.Point(240, 380)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.MaxLength = 1
        Me.TextBox13.Size = New System.Drawing.Size(40, 23)
        Me.TextBox13.TabIndex = 37
        '
        'HLbl13
        '
        Me.HLbl13.AutoSize = False
        Me.HLbl13.BackColor = System.Drawing.Color.Transparent
        Me.HLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl13.Location = New System.Drawing.Point(288, 384)
        Me.HLbl13.Name = "HLbl13"
        Me.HLbl13.Size = New System.Drawing.Size(190, 16)
        Me.HLbl13.Text = "0:表示する  1:表示しない"
        Me.HLbl13.ForeColor = System.Drawing.Color.Gray
        Me.HLbl13.TabIndex = 38
        '
        'Label14
        '
        Me.Label14.AutoSize = False
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(24, 414)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(212, 16)
        Me.Label14.Text = "顧客画面の予約履歴"
        Me.Label14.TabIndex = 39
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.White
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox14.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox14.Location = New System.Drawing.Point(240, 410)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.MaxLength = 1
        Me.TextBox14.Size = New System.Drawing.Size(40, 23)
        Me.TextBox14.TabIndex = 40
        '
        'HLbl14
        '
        Me.HLbl14.AutoSize = False
        Me.HLbl14.BackColor = System.Drawing.Color.Transparent
        Me.HLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl14.Location = New System.Drawing.Point(288, 414)
        Me.HLbl14.Name = "HLbl14"
        Me.HLbl14.Size = New System.Drawing.Size(190, 16)
        Me.HLbl14.Text = "0:表示する  1:表示しない"
        Me.HLbl14.ForeColor = System.Drawing.Color.Gray
        Me.HLbl14.TabIndex = 41
        '
        'Label15
        '
        Me.Label15.AutoSize = False
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(24, 444)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(212, 16)
        Me.Label15.Text = "顧客画面のメール履歴"
        Me.Label15.TabIndex = 42
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.White
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox15.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox15.Location = New System.Drawing.Point(240, 440)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.MaxLength = 1
        Me.TextBox15.Size = New System.Drawing.Size(40, 23)
        Me.TextBox15.TabIndex = 43
        '
        'HLbl15
        '
        Me.HLbl15.AutoSize = False
        Me.HLbl15.BackColor = System.Drawing.Color.Transparent
        Me.HLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HLbl15.Location = New System.Drawing.Point(288, 444)
        Me.HLbl15.Name = "HLbl15"
        Me.HLbl15.Size = New System.Drawing.Size(190, 16)
        Me.HLbl15.Text = "0:表示する  1:表示しない"
        Me.HLbl15.ForeColor = System.Drawing.Color.Gray
        Me.HLbl15.TabIndex = 44
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(540, 480)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 29)
        Me.Button1.Text = "F7:設定"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.TabIndex = 45
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(648, 480)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 29)
        Me.Button2.Text = "F9:中止"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.TabIndex = 46
        '
        'Wnd_SystemOtherOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 520)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.HLbl1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.HLbl2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.HLbl3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.HLbl4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.HLbl5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.HLbl6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.HLbl7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.HLbl8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.HLbl9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.HLbl10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.HLbl11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.HLbl12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.HLbl13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.HLbl14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.HLbl15)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_SystemOtherOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "その他の設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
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
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents HLbl15 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
