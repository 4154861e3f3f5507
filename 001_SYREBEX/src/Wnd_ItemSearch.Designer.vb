<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_ItemSearch
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネントリストをクリーンアップします。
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_ItemSearch))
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
        Me.Button6 = New System.Windows.Forms.Button
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.RefTxt2 = New System.Windows.Forms.TextBox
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
        Me.Label25 = New System.Windows.Forms.Label
        Me.TankLbl15 = New System.Windows.Forms.Label
        Me.TankLbl14 = New System.Windows.Forms.Label
        Me.TankLbl13 = New System.Windows.Forms.Label
        Me.TankLbl12 = New System.Windows.Forms.Label
        Me.TankLbl11 = New System.Windows.Forms.Label
        Me.TankLbl10 = New System.Windows.Forms.Label
        Me.TankLbl9 = New System.Windows.Forms.Label
        Me.TankLbl8 = New System.Windows.Forms.Label
        Me.TankLbl7 = New System.Windows.Forms.Label
        Me.TankLbl6 = New System.Windows.Forms.Label
        Me.TankLbl5 = New System.Windows.Forms.Label
        Me.TankLbl4 = New System.Windows.Forms.Label
        Me.TankLbl3 = New System.Windows.Forms.Label
        Me.TankLbl2 = New System.Windows.Forms.Label
        Me.TankLbl1 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Button20 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(701, 471)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "F9:中止"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(596, 471)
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
        Me.Label3.Location = New System.Drawing.Point(244, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "コード"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(301, 18)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(95, 23)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "999999"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SelTxt1
        '
        Me.SelTxt1.BackColor = System.Drawing.Color.Lime
        Me.SelTxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SelTxt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SelTxt1.Location = New System.Drawing.Point(13, 125)
        Me.SelTxt1.Name = "SelTxt1"
        Me.SelTxt1.Size = New System.Drawing.Size(94, 21)
        Me.SelTxt1.TabIndex = 20
        Me.SelTxt1.Text = "999999"
        Me.SelTxt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SelTxt2
        '
        Me.SelTxt2.BackColor = System.Drawing.Color.Lime
        Me.SelTxt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SelTxt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SelTxt2.Location = New System.Drawing.Point(106, 125)
        Me.SelTxt2.Name = "SelTxt2"
        Me.SelTxt2.Size = New System.Drawing.Size(699, 21)
        Me.SelTxt2.TabIndex = 21
        Me.SelTxt2.Text = "メーカー名"
        Me.SelTxt2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CodeLbl1
        '
        Me.CodeLbl1.BackColor = System.Drawing.Color.White
        Me.CodeLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl1.Location = New System.Drawing.Point(13, 167)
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
        Me.CodeLbl2.Location = New System.Drawing.Point(13, 187)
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
        Me.CodeLbl3.Location = New System.Drawing.Point(13, 207)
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
        Me.CodeLbl6.Location = New System.Drawing.Point(13, 267)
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
        Me.CodeLbl5.Location = New System.Drawing.Point(13, 247)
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
        Me.CodeLbl4.Location = New System.Drawing.Point(13, 227)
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
        Me.CodeLbl12.Location = New System.Drawing.Point(13, 387)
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
        Me.CodeLbl11.Location = New System.Drawing.Point(13, 367)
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
        Me.CodeLbl10.Location = New System.Drawing.Point(13, 347)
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
        Me.CodeLbl9.Location = New System.Drawing.Point(13, 327)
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
        Me.CodeLbl8.Location = New System.Drawing.Point(13, 307)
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
        Me.CodeLbl7.Location = New System.Drawing.Point(13, 287)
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
        Me.CodeLbl15.Location = New System.Drawing.Point(13, 447)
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
        Me.CodeLbl14.Location = New System.Drawing.Point(13, 427)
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
        Me.CodeLbl13.Location = New System.Drawing.Point(13, 407)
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
        Me.NameLbl1.Location = New System.Drawing.Point(304, 167)
        Me.NameLbl1.Name = "NameLbl1"
        Me.NameLbl1.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl1.TabIndex = 37
        Me.NameLbl1.Text = "得意先名"
        Me.NameLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl2
        '
        Me.NameLbl2.BackColor = System.Drawing.Color.White
        Me.NameLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl2.Location = New System.Drawing.Point(304, 187)
        Me.NameLbl2.Name = "NameLbl2"
        Me.NameLbl2.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl2.TabIndex = 38
        Me.NameLbl2.Text = "得意先名"
        Me.NameLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl3
        '
        Me.NameLbl3.BackColor = System.Drawing.Color.White
        Me.NameLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl3.Location = New System.Drawing.Point(304, 207)
        Me.NameLbl3.Name = "NameLbl3"
        Me.NameLbl3.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl3.TabIndex = 39
        Me.NameLbl3.Text = "得意先名"
        Me.NameLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl4
        '
        Me.NameLbl4.BackColor = System.Drawing.Color.White
        Me.NameLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl4.Location = New System.Drawing.Point(304, 227)
        Me.NameLbl4.Name = "NameLbl4"
        Me.NameLbl4.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl4.TabIndex = 40
        Me.NameLbl4.Text = "得意先名"
        Me.NameLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl5
        '
        Me.NameLbl5.BackColor = System.Drawing.Color.White
        Me.NameLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl5.Location = New System.Drawing.Point(304, 247)
        Me.NameLbl5.Name = "NameLbl5"
        Me.NameLbl5.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl5.TabIndex = 41
        Me.NameLbl5.Text = "得意先名"
        Me.NameLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl10
        '
        Me.NameLbl10.BackColor = System.Drawing.Color.White
        Me.NameLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl10.Location = New System.Drawing.Point(304, 347)
        Me.NameLbl10.Name = "NameLbl10"
        Me.NameLbl10.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl10.TabIndex = 46
        Me.NameLbl10.Text = "得意先名"
        Me.NameLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl9
        '
        Me.NameLbl9.BackColor = System.Drawing.Color.White
        Me.NameLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl9.Location = New System.Drawing.Point(304, 327)
        Me.NameLbl9.Name = "NameLbl9"
        Me.NameLbl9.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl9.TabIndex = 45
        Me.NameLbl9.Text = "得意先名"
        Me.NameLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl8
        '
        Me.NameLbl8.BackColor = System.Drawing.Color.White
        Me.NameLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl8.Location = New System.Drawing.Point(304, 307)
        Me.NameLbl8.Name = "NameLbl8"
        Me.NameLbl8.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl8.TabIndex = 44
        Me.NameLbl8.Text = "得意先名"
        Me.NameLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl7
        '
        Me.NameLbl7.BackColor = System.Drawing.Color.White
        Me.NameLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl7.Location = New System.Drawing.Point(304, 287)
        Me.NameLbl7.Name = "NameLbl7"
        Me.NameLbl7.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl7.TabIndex = 43
        Me.NameLbl7.Text = "得意先名"
        Me.NameLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl6
        '
        Me.NameLbl6.BackColor = System.Drawing.Color.White
        Me.NameLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl6.Location = New System.Drawing.Point(304, 267)
        Me.NameLbl6.Name = "NameLbl6"
        Me.NameLbl6.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl6.TabIndex = 42
        Me.NameLbl6.Text = "得意先名"
        Me.NameLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl15
        '
        Me.NameLbl15.BackColor = System.Drawing.Color.White
        Me.NameLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl15.Location = New System.Drawing.Point(304, 447)
        Me.NameLbl15.Name = "NameLbl15"
        Me.NameLbl15.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl15.TabIndex = 51
        Me.NameLbl15.Text = "得意先名"
        Me.NameLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl14
        '
        Me.NameLbl14.BackColor = System.Drawing.Color.White
        Me.NameLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl14.Location = New System.Drawing.Point(304, 427)
        Me.NameLbl14.Name = "NameLbl14"
        Me.NameLbl14.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl14.TabIndex = 50
        Me.NameLbl14.Text = "得意先名"
        Me.NameLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl13
        '
        Me.NameLbl13.BackColor = System.Drawing.Color.White
        Me.NameLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl13.Location = New System.Drawing.Point(304, 407)
        Me.NameLbl13.Name = "NameLbl13"
        Me.NameLbl13.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl13.TabIndex = 49
        Me.NameLbl13.Text = "得意先名"
        Me.NameLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl12
        '
        Me.NameLbl12.BackColor = System.Drawing.Color.White
        Me.NameLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl12.Location = New System.Drawing.Point(304, 387)
        Me.NameLbl12.Name = "NameLbl12"
        Me.NameLbl12.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl12.TabIndex = 48
        Me.NameLbl12.Text = "得意先名"
        Me.NameLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl11
        '
        Me.NameLbl11.BackColor = System.Drawing.Color.White
        Me.NameLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl11.Location = New System.Drawing.Point(304, 367)
        Me.NameLbl11.Name = "NameLbl11"
        Me.NameLbl11.Size = New System.Drawing.Size(408, 21)
        Me.NameLbl11.TabIndex = 47
        Me.NameLbl11.Text = "得意先名"
        Me.NameLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VScroll1
        '
        Me.VScroll1.Location = New System.Drawing.Point(805, 167)
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(19, 300)
        Me.VScroll1.TabIndex = 67
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(16, 149)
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
        Me.Label21.Location = New System.Drawing.Point(304, 149)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(111, 16)
        Me.Label21.TabIndex = 69
        Me.Label21.Text = "技術(商品)名"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.PB1)
        Me.Panel1.Location = New System.Drawing.Point(381, 271)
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
        Me.Button4.Location = New System.Drawing.Point(82, 471)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(116, 25)
        Me.Button4.TabIndex = 305
        Me.Button4.Text = "F6:新規追加"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(482, 16)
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
        Me.TextBox2.Location = New System.Drawing.Point(301, 44)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(95, 23)
        Me.TextBox2.TabIndex = 307
        Me.TextBox2.Text = "999999"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(227, 46)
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
        Me.Label6.Location = New System.Drawing.Point(16, 475)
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
        Me.DataLbl15.Location = New System.Drawing.Point(106, 447)
        Me.DataLbl15.Name = "DataLbl15"
        Me.DataLbl15.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl15.TabIndex = 355
        Me.DataLbl15.Text = "略"
        Me.DataLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl14
        '
        Me.DataLbl14.BackColor = System.Drawing.Color.White
        Me.DataLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl14.Location = New System.Drawing.Point(106, 427)
        Me.DataLbl14.Name = "DataLbl14"
        Me.DataLbl14.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl14.TabIndex = 354
        Me.DataLbl14.Text = "略"
        Me.DataLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl13
        '
        Me.DataLbl13.BackColor = System.Drawing.Color.White
        Me.DataLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl13.Location = New System.Drawing.Point(106, 407)
        Me.DataLbl13.Name = "DataLbl13"
        Me.DataLbl13.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl13.TabIndex = 353
        Me.DataLbl13.Text = "略"
        Me.DataLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl12
        '
        Me.DataLbl12.BackColor = System.Drawing.Color.White
        Me.DataLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl12.Location = New System.Drawing.Point(106, 387)
        Me.DataLbl12.Name = "DataLbl12"
        Me.DataLbl12.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl12.TabIndex = 352
        Me.DataLbl12.Text = "略"
        Me.DataLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl11
        '
        Me.DataLbl11.BackColor = System.Drawing.Color.White
        Me.DataLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl11.Location = New System.Drawing.Point(106, 367)
        Me.DataLbl11.Name = "DataLbl11"
        Me.DataLbl11.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl11.TabIndex = 351
        Me.DataLbl11.Text = "略"
        Me.DataLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl10
        '
        Me.DataLbl10.BackColor = System.Drawing.Color.White
        Me.DataLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl10.Location = New System.Drawing.Point(106, 347)
        Me.DataLbl10.Name = "DataLbl10"
        Me.DataLbl10.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl10.TabIndex = 350
        Me.DataLbl10.Text = "略"
        Me.DataLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl9
        '
        Me.DataLbl9.BackColor = System.Drawing.Color.White
        Me.DataLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl9.Location = New System.Drawing.Point(106, 327)
        Me.DataLbl9.Name = "DataLbl9"
        Me.DataLbl9.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl9.TabIndex = 349
        Me.DataLbl9.Text = "略"
        Me.DataLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl8
        '
        Me.DataLbl8.BackColor = System.Drawing.Color.White
        Me.DataLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl8.Location = New System.Drawing.Point(106, 307)
        Me.DataLbl8.Name = "DataLbl8"
        Me.DataLbl8.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl8.TabIndex = 348
        Me.DataLbl8.Text = "略"
        Me.DataLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl7
        '
        Me.DataLbl7.BackColor = System.Drawing.Color.White
        Me.DataLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl7.Location = New System.Drawing.Point(106, 287)
        Me.DataLbl7.Name = "DataLbl7"
        Me.DataLbl7.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl7.TabIndex = 347
        Me.DataLbl7.Text = "略"
        Me.DataLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl6
        '
        Me.DataLbl6.BackColor = System.Drawing.Color.White
        Me.DataLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl6.Location = New System.Drawing.Point(106, 267)
        Me.DataLbl6.Name = "DataLbl6"
        Me.DataLbl6.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl6.TabIndex = 346
        Me.DataLbl6.Text = "略"
        Me.DataLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl5
        '
        Me.DataLbl5.BackColor = System.Drawing.Color.White
        Me.DataLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl5.Location = New System.Drawing.Point(106, 247)
        Me.DataLbl5.Name = "DataLbl5"
        Me.DataLbl5.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl5.TabIndex = 345
        Me.DataLbl5.Text = "略"
        Me.DataLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl4
        '
        Me.DataLbl4.BackColor = System.Drawing.Color.White
        Me.DataLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl4.Location = New System.Drawing.Point(106, 227)
        Me.DataLbl4.Name = "DataLbl4"
        Me.DataLbl4.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl4.TabIndex = 344
        Me.DataLbl4.Text = "略"
        Me.DataLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl3
        '
        Me.DataLbl3.BackColor = System.Drawing.Color.White
        Me.DataLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl3.Location = New System.Drawing.Point(106, 207)
        Me.DataLbl3.Name = "DataLbl3"
        Me.DataLbl3.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl3.TabIndex = 343
        Me.DataLbl3.Text = "略"
        Me.DataLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl2
        '
        Me.DataLbl2.BackColor = System.Drawing.Color.White
        Me.DataLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl2.Location = New System.Drawing.Point(106, 187)
        Me.DataLbl2.Name = "DataLbl2"
        Me.DataLbl2.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl2.TabIndex = 342
        Me.DataLbl2.Text = "略"
        Me.DataLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataLbl1
        '
        Me.DataLbl1.BackColor = System.Drawing.Color.White
        Me.DataLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataLbl1.Location = New System.Drawing.Point(106, 167)
        Me.DataLbl1.Name = "DataLbl1"
        Me.DataLbl1.Size = New System.Drawing.Size(100, 21)
        Me.DataLbl1.TabIndex = 341
        Me.DataLbl1.Text = "略"
        Me.DataLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(103, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 356
        Me.Label2.Text = "技術分類"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(227, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 357
        Me.Label4.Text = "技術分類"
        '
        'TextBox3
        '
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox3.Location = New System.Drawing.Point(301, 72)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(65, 23)
        Me.TextBox3.TabIndex = 358
        Me.TextBox3.Text = "999999"
        '
        'RefTxt1
        '
        Me.RefTxt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RefTxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt1.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt1.Location = New System.Drawing.Point(389, 72)
        Me.RefTxt1.MaxLength = 50
        Me.RefTxt1.Name = "RefTxt1"
        Me.RefTxt1.Size = New System.Drawing.Size(228, 23)
        Me.RefTxt1.TabIndex = 360
        Me.RefTxt1.Text = "9999/99/99"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(366, 71)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(23, 25)
        Me.Button5.TabIndex = 359
        Me.Button5.Text = "▼"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(366, 97)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(23, 25)
        Me.Button6.TabIndex = 363
        Me.Button6.Text = "▼"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox4.Location = New System.Drawing.Point(301, 98)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(65, 23)
        Me.TextBox4.TabIndex = 362
        Me.TextBox4.Text = "999999"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(211, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 16)
        Me.Label7.TabIndex = 361
        Me.Label7.Text = "技術小分類"
        '
        'RefTxt2
        '
        Me.RefTxt2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RefTxt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt2.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.RefTxt2.Location = New System.Drawing.Point(389, 99)
        Me.RefTxt2.MaxLength = 50
        Me.RefTxt2.Name = "RefTxt2"
        Me.RefTxt2.Size = New System.Drawing.Size(228, 23)
        Me.RefTxt2.TabIndex = 364
        Me.RefTxt2.Text = "9999/99/99"
        '
        'DatbLbl15
        '
        Me.DatbLbl15.BackColor = System.Drawing.Color.White
        Me.DatbLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl15.Location = New System.Drawing.Point(205, 447)
        Me.DatbLbl15.Name = "DatbLbl15"
        Me.DatbLbl15.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl15.TabIndex = 379
        Me.DatbLbl15.Text = "略"
        Me.DatbLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl14
        '
        Me.DatbLbl14.BackColor = System.Drawing.Color.White
        Me.DatbLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl14.Location = New System.Drawing.Point(205, 427)
        Me.DatbLbl14.Name = "DatbLbl14"
        Me.DatbLbl14.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl14.TabIndex = 378
        Me.DatbLbl14.Text = "略"
        Me.DatbLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl13
        '
        Me.DatbLbl13.BackColor = System.Drawing.Color.White
        Me.DatbLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl13.Location = New System.Drawing.Point(205, 407)
        Me.DatbLbl13.Name = "DatbLbl13"
        Me.DatbLbl13.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl13.TabIndex = 377
        Me.DatbLbl13.Text = "略"
        Me.DatbLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl12
        '
        Me.DatbLbl12.BackColor = System.Drawing.Color.White
        Me.DatbLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl12.Location = New System.Drawing.Point(205, 387)
        Me.DatbLbl12.Name = "DatbLbl12"
        Me.DatbLbl12.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl12.TabIndex = 376
        Me.DatbLbl12.Text = "略"
        Me.DatbLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl11
        '
        Me.DatbLbl11.BackColor = System.Drawing.Color.White
        Me.DatbLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl11.Location = New System.Drawing.Point(205, 367)
        Me.DatbLbl11.Name = "DatbLbl11"
        Me.DatbLbl11.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl11.TabIndex = 375
        Me.DatbLbl11.Text = "略"
        Me.DatbLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl10
        '
        Me.DatbLbl10.BackColor = System.Drawing.Color.White
        Me.DatbLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl10.Location = New System.Drawing.Point(205, 347)
        Me.DatbLbl10.Name = "DatbLbl10"
        Me.DatbLbl10.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl10.TabIndex = 374
        Me.DatbLbl10.Text = "略"
        Me.DatbLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl9
        '
        Me.DatbLbl9.BackColor = System.Drawing.Color.White
        Me.DatbLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl9.Location = New System.Drawing.Point(205, 327)
        Me.DatbLbl9.Name = "DatbLbl9"
        Me.DatbLbl9.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl9.TabIndex = 373
        Me.DatbLbl9.Text = "略"
        Me.DatbLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl8
        '
        Me.DatbLbl8.BackColor = System.Drawing.Color.White
        Me.DatbLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl8.Location = New System.Drawing.Point(205, 307)
        Me.DatbLbl8.Name = "DatbLbl8"
        Me.DatbLbl8.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl8.TabIndex = 372
        Me.DatbLbl8.Text = "略"
        Me.DatbLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl7
        '
        Me.DatbLbl7.BackColor = System.Drawing.Color.White
        Me.DatbLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl7.Location = New System.Drawing.Point(205, 287)
        Me.DatbLbl7.Name = "DatbLbl7"
        Me.DatbLbl7.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl7.TabIndex = 371
        Me.DatbLbl7.Text = "略"
        Me.DatbLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl6
        '
        Me.DatbLbl6.BackColor = System.Drawing.Color.White
        Me.DatbLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl6.Location = New System.Drawing.Point(205, 267)
        Me.DatbLbl6.Name = "DatbLbl6"
        Me.DatbLbl6.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl6.TabIndex = 370
        Me.DatbLbl6.Text = "略"
        Me.DatbLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl5
        '
        Me.DatbLbl5.BackColor = System.Drawing.Color.White
        Me.DatbLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl5.Location = New System.Drawing.Point(205, 247)
        Me.DatbLbl5.Name = "DatbLbl5"
        Me.DatbLbl5.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl5.TabIndex = 369
        Me.DatbLbl5.Text = "略"
        Me.DatbLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl4
        '
        Me.DatbLbl4.BackColor = System.Drawing.Color.White
        Me.DatbLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl4.Location = New System.Drawing.Point(205, 227)
        Me.DatbLbl4.Name = "DatbLbl4"
        Me.DatbLbl4.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl4.TabIndex = 368
        Me.DatbLbl4.Text = "略"
        Me.DatbLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl3
        '
        Me.DatbLbl3.BackColor = System.Drawing.Color.White
        Me.DatbLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl3.Location = New System.Drawing.Point(205, 207)
        Me.DatbLbl3.Name = "DatbLbl3"
        Me.DatbLbl3.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl3.TabIndex = 367
        Me.DatbLbl3.Text = "略"
        Me.DatbLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl2
        '
        Me.DatbLbl2.BackColor = System.Drawing.Color.White
        Me.DatbLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl2.Location = New System.Drawing.Point(205, 187)
        Me.DatbLbl2.Name = "DatbLbl2"
        Me.DatbLbl2.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl2.TabIndex = 366
        Me.DatbLbl2.Text = "略"
        Me.DatbLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatbLbl1
        '
        Me.DatbLbl1.BackColor = System.Drawing.Color.White
        Me.DatbLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatbLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatbLbl1.Location = New System.Drawing.Point(205, 167)
        Me.DatbLbl1.Name = "DatbLbl1"
        Me.DatbLbl1.Size = New System.Drawing.Size(100, 21)
        Me.DatbLbl1.TabIndex = 365
        Me.DatbLbl1.Text = "略"
        Me.DatbLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(207, 149)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(93, 16)
        Me.Label25.TabIndex = 380
        Me.Label25.Text = "技術小分類"
        '
        'TankLbl15
        '
        Me.TankLbl15.BackColor = System.Drawing.Color.White
        Me.TankLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl15.Location = New System.Drawing.Point(705, 447)
        Me.TankLbl15.Name = "TankLbl15"
        Me.TankLbl15.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl15.TabIndex = 395
        Me.TankLbl15.Text = "略"
        Me.TankLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl14
        '
        Me.TankLbl14.BackColor = System.Drawing.Color.White
        Me.TankLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl14.Location = New System.Drawing.Point(705, 427)
        Me.TankLbl14.Name = "TankLbl14"
        Me.TankLbl14.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl14.TabIndex = 394
        Me.TankLbl14.Text = "略"
        Me.TankLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl13
        '
        Me.TankLbl13.BackColor = System.Drawing.Color.White
        Me.TankLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl13.Location = New System.Drawing.Point(705, 407)
        Me.TankLbl13.Name = "TankLbl13"
        Me.TankLbl13.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl13.TabIndex = 393
        Me.TankLbl13.Text = "略"
        Me.TankLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl12
        '
        Me.TankLbl12.BackColor = System.Drawing.Color.White
        Me.TankLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl12.Location = New System.Drawing.Point(705, 387)
        Me.TankLbl12.Name = "TankLbl12"
        Me.TankLbl12.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl12.TabIndex = 392
        Me.TankLbl12.Text = "略"
        Me.TankLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl11
        '
        Me.TankLbl11.BackColor = System.Drawing.Color.White
        Me.TankLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl11.Location = New System.Drawing.Point(705, 367)
        Me.TankLbl11.Name = "TankLbl11"
        Me.TankLbl11.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl11.TabIndex = 391
        Me.TankLbl11.Text = "略"
        Me.TankLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl10
        '
        Me.TankLbl10.BackColor = System.Drawing.Color.White
        Me.TankLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl10.Location = New System.Drawing.Point(705, 347)
        Me.TankLbl10.Name = "TankLbl10"
        Me.TankLbl10.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl10.TabIndex = 390
        Me.TankLbl10.Text = "略"
        Me.TankLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl9
        '
        Me.TankLbl9.BackColor = System.Drawing.Color.White
        Me.TankLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl9.Location = New System.Drawing.Point(705, 327)
        Me.TankLbl9.Name = "TankLbl9"
        Me.TankLbl9.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl9.TabIndex = 389
        Me.TankLbl9.Text = "略"
        Me.TankLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl8
        '
        Me.TankLbl8.BackColor = System.Drawing.Color.White
        Me.TankLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl8.Location = New System.Drawing.Point(705, 307)
        Me.TankLbl8.Name = "TankLbl8"
        Me.TankLbl8.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl8.TabIndex = 388
        Me.TankLbl8.Text = "略"
        Me.TankLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl7
        '
        Me.TankLbl7.BackColor = System.Drawing.Color.White
        Me.TankLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl7.Location = New System.Drawing.Point(705, 287)
        Me.TankLbl7.Name = "TankLbl7"
        Me.TankLbl7.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl7.TabIndex = 387
        Me.TankLbl7.Text = "略"
        Me.TankLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl6
        '
        Me.TankLbl6.BackColor = System.Drawing.Color.White
        Me.TankLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl6.Location = New System.Drawing.Point(705, 267)
        Me.TankLbl6.Name = "TankLbl6"
        Me.TankLbl6.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl6.TabIndex = 386
        Me.TankLbl6.Text = "略"
        Me.TankLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl5
        '
        Me.TankLbl5.BackColor = System.Drawing.Color.White
        Me.TankLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl5.Location = New System.Drawing.Point(705, 247)
        Me.TankLbl5.Name = "TankLbl5"
        Me.TankLbl5.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl5.TabIndex = 385
        Me.TankLbl5.Text = "略"
        Me.TankLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl4
        '
        Me.TankLbl4.BackColor = System.Drawing.Color.White
        Me.TankLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl4.Location = New System.Drawing.Point(705, 227)
        Me.TankLbl4.Name = "TankLbl4"
        Me.TankLbl4.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl4.TabIndex = 384
        Me.TankLbl4.Text = "略"
        Me.TankLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl3
        '
        Me.TankLbl3.BackColor = System.Drawing.Color.White
        Me.TankLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl3.Location = New System.Drawing.Point(705, 207)
        Me.TankLbl3.Name = "TankLbl3"
        Me.TankLbl3.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl3.TabIndex = 383
        Me.TankLbl3.Text = "略"
        Me.TankLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl2
        '
        Me.TankLbl2.BackColor = System.Drawing.Color.White
        Me.TankLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl2.Location = New System.Drawing.Point(705, 187)
        Me.TankLbl2.Name = "TankLbl2"
        Me.TankLbl2.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl2.TabIndex = 382
        Me.TankLbl2.Text = "略"
        Me.TankLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TankLbl1
        '
        Me.TankLbl1.BackColor = System.Drawing.Color.White
        Me.TankLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TankLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TankLbl1.Location = New System.Drawing.Point(705, 167)
        Me.TankLbl1.Name = "TankLbl1"
        Me.TankLbl1.Size = New System.Drawing.Size(100, 21)
        Me.TankLbl1.TabIndex = 381
        Me.TankLbl1.Text = "略"
        Me.TankLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(727, 149)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(42, 16)
        Me.Label26.TabIndex = 396
        Me.Label26.Text = "単価"
        '
        'Button20
        '
        Me.Button20.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button20.Location = New System.Drawing.Point(398, 16)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(84, 25)
        Me.Button20.TabIndex = 468
        Me.Button20.Text = "F1:クリア"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Wnd_ItemSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(833, 505)
        Me.Controls.Add(Me.TankLbl15)
        Me.Controls.Add(Me.TankLbl14)
        Me.Controls.Add(Me.TankLbl13)
        Me.Controls.Add(Me.TankLbl12)
        Me.Controls.Add(Me.TankLbl11)
        Me.Controls.Add(Me.TankLbl10)
        Me.Controls.Add(Me.TankLbl9)
        Me.Controls.Add(Me.TankLbl8)
        Me.Controls.Add(Me.TankLbl7)
        Me.Controls.Add(Me.TankLbl6)
        Me.Controls.Add(Me.TankLbl5)
        Me.Controls.Add(Me.TankLbl4)
        Me.Controls.Add(Me.TankLbl3)
        Me.Controls.Add(Me.TankLbl2)
        Me.Controls.Add(Me.TankLbl1)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Panel1)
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
        Me.Controls.Add(Me.RefTxt2)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label7)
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
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Button20)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_ItemSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "技術(商品)の検索"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SelTxt1 As System.Windows.Forms.Label
    Friend WithEvents SelTxt2 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl1 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl2 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl3 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl6 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl5 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl4 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl12 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl11 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl10 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl9 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl8 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl7 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl15 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl14 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl13 As System.Windows.Forms.Label
    Friend WithEvents NameLbl1 As System.Windows.Forms.Label
    Friend WithEvents NameLbl2 As System.Windows.Forms.Label
    Friend WithEvents NameLbl3 As System.Windows.Forms.Label
    Friend WithEvents NameLbl4 As System.Windows.Forms.Label
    Friend WithEvents NameLbl5 As System.Windows.Forms.Label
    Friend WithEvents NameLbl10 As System.Windows.Forms.Label
    Friend WithEvents NameLbl9 As System.Windows.Forms.Label
    Friend WithEvents NameLbl8 As System.Windows.Forms.Label
    Friend WithEvents NameLbl7 As System.Windows.Forms.Label
    Friend WithEvents NameLbl6 As System.Windows.Forms.Label
    Friend WithEvents NameLbl15 As System.Windows.Forms.Label
    Friend WithEvents NameLbl14 As System.Windows.Forms.Label
    Friend WithEvents NameLbl13 As System.Windows.Forms.Label
    Friend WithEvents NameLbl12 As System.Windows.Forms.Label
    Friend WithEvents NameLbl11 As System.Windows.Forms.Label
    Friend WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataLbl15 As System.Windows.Forms.Label
    Friend WithEvents DataLbl14 As System.Windows.Forms.Label
    Friend WithEvents DataLbl13 As System.Windows.Forms.Label
    Friend WithEvents DataLbl12 As System.Windows.Forms.Label
    Friend WithEvents DataLbl11 As System.Windows.Forms.Label
    Friend WithEvents DataLbl10 As System.Windows.Forms.Label
    Friend WithEvents DataLbl9 As System.Windows.Forms.Label
    Friend WithEvents DataLbl8 As System.Windows.Forms.Label
    Friend WithEvents DataLbl7 As System.Windows.Forms.Label
    Friend WithEvents DataLbl6 As System.Windows.Forms.Label
    Friend WithEvents DataLbl5 As System.Windows.Forms.Label
    Friend WithEvents DataLbl4 As System.Windows.Forms.Label
    Friend WithEvents DataLbl3 As System.Windows.Forms.Label
    Friend WithEvents DataLbl2 As System.Windows.Forms.Label
    Friend WithEvents DataLbl1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents RefTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RefTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents DatbLbl15 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl14 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl13 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl12 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl11 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl10 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl9 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl8 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl7 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl6 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl5 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl4 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl3 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl2 As System.Windows.Forms.Label
    Friend WithEvents DatbLbl1 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TankLbl15 As System.Windows.Forms.Label
    Friend WithEvents TankLbl14 As System.Windows.Forms.Label
    Friend WithEvents TankLbl13 As System.Windows.Forms.Label
    Friend WithEvents TankLbl12 As System.Windows.Forms.Label
    Friend WithEvents TankLbl11 As System.Windows.Forms.Label
    Friend WithEvents TankLbl10 As System.Windows.Forms.Label
    Friend WithEvents TankLbl9 As System.Windows.Forms.Label
    Friend WithEvents TankLbl8 As System.Windows.Forms.Label
    Friend WithEvents TankLbl7 As System.Windows.Forms.Label
    Friend WithEvents TankLbl6 As System.Windows.Forms.Label
    Friend WithEvents TankLbl5 As System.Windows.Forms.Label
    Friend WithEvents TankLbl4 As System.Windows.Forms.Label
    Friend WithEvents TankLbl3 As System.Windows.Forms.Label
    Friend WithEvents TankLbl2 As System.Windows.Forms.Label
    Friend WithEvents TankLbl1 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
End Class
