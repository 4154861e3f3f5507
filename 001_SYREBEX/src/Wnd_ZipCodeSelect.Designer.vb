<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_ZipCodeSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_ZipCodeSelect))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.FLbl1 = New System.Windows.Forms.Label()
        Me.NLbl1 = New System.Windows.Forms.Label()
        Me.NLbl2 = New System.Windows.Forms.Label()
        Me.FLbl2 = New System.Windows.Forms.Label()
        Me.NLbl3 = New System.Windows.Forms.Label()
        Me.FLbl3 = New System.Windows.Forms.Label()
        Me.NLbl6 = New System.Windows.Forms.Label()
        Me.FLbl6 = New System.Windows.Forms.Label()
        Me.NLbl5 = New System.Windows.Forms.Label()
        Me.FLbl5 = New System.Windows.Forms.Label()
        Me.NLbl4 = New System.Windows.Forms.Label()
        Me.FLbl4 = New System.Windows.Forms.Label()
        Me.NLbl9 = New System.Windows.Forms.Label()
        Me.FLbl9 = New System.Windows.Forms.Label()
        Me.NLbl8 = New System.Windows.Forms.Label()
        Me.FLbl8 = New System.Windows.Forms.Label()
        Me.NLbl7 = New System.Windows.Forms.Label()
        Me.FLbl7 = New System.Windows.Forms.Label()
        Me.NLbl12 = New System.Windows.Forms.Label()
        Me.FLbl12 = New System.Windows.Forms.Label()
        Me.NLbl11 = New System.Windows.Forms.Label()
        Me.FLbl11 = New System.Windows.Forms.Label()
        Me.NLbl10 = New System.Windows.Forms.Label()
        Me.FLbl10 = New System.Windows.Forms.Label()
        Me.NLbl15 = New System.Windows.Forms.Label()
        Me.FLbl15 = New System.Windows.Forms.Label()
        Me.NLbl14 = New System.Windows.Forms.Label()
        Me.FLbl14 = New System.Windows.Forms.Label()
        Me.NLbl13 = New System.Windows.Forms.Label()
        Me.FLbl13 = New System.Windows.Forms.Label()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(437, 310)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 29)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "F9:中止"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(330, 310)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 29)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "F7:選択"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FLbl1
        '
        Me.FLbl1.AutoEllipsis = True
        Me.FLbl1.BackColor = System.Drawing.Color.White
        Me.FLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl1.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl1.Location = New System.Drawing.Point(6, 7)
        Me.FLbl1.Name = "FLbl1"
        Me.FLbl1.Size = New System.Drawing.Size(76, 21)
        Me.FLbl1.TabIndex = 21
        Me.FLbl1.Text = "***-****"
        Me.FLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl1
        '
        Me.NLbl1.AutoEllipsis = True
        Me.NLbl1.BackColor = System.Drawing.Color.White
        Me.NLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl1.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl1.Location = New System.Drawing.Point(81, 7)
        Me.NLbl1.Name = "NLbl1"
        Me.NLbl1.Size = New System.Drawing.Size(437, 21)
        Me.NLbl1.TabIndex = 22
        Me.NLbl1.Text = "***-****"
        Me.NLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl2
        '
        Me.NLbl2.AutoEllipsis = True
        Me.NLbl2.BackColor = System.Drawing.Color.White
        Me.NLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl2.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl2.Location = New System.Drawing.Point(81, 27)
        Me.NLbl2.Name = "NLbl2"
        Me.NLbl2.Size = New System.Drawing.Size(437, 21)
        Me.NLbl2.TabIndex = 24
        Me.NLbl2.Text = "***-****"
        Me.NLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl2
        '
        Me.FLbl2.AutoEllipsis = True
        Me.FLbl2.BackColor = System.Drawing.Color.White
        Me.FLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl2.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl2.Location = New System.Drawing.Point(6, 27)
        Me.FLbl2.Name = "FLbl2"
        Me.FLbl2.Size = New System.Drawing.Size(76, 21)
        Me.FLbl2.TabIndex = 23
        Me.FLbl2.Text = "***-****"
        Me.FLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl3
        '
        Me.NLbl3.AutoEllipsis = True
        Me.NLbl3.BackColor = System.Drawing.Color.White
        Me.NLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl3.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl3.Location = New System.Drawing.Point(81, 47)
        Me.NLbl3.Name = "NLbl3"
        Me.NLbl3.Size = New System.Drawing.Size(437, 21)
        Me.NLbl3.TabIndex = 26
        Me.NLbl3.Text = "***-****"
        Me.NLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl3
        '
        Me.FLbl3.AutoEllipsis = True
        Me.FLbl3.BackColor = System.Drawing.Color.White
        Me.FLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl3.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl3.Location = New System.Drawing.Point(6, 47)
        Me.FLbl3.Name = "FLbl3"
        Me.FLbl3.Size = New System.Drawing.Size(76, 21)
        Me.FLbl3.TabIndex = 25
        Me.FLbl3.Text = "***-****"
        Me.FLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl6
        '
        Me.NLbl6.AutoEllipsis = True
        Me.NLbl6.BackColor = System.Drawing.Color.White
        Me.NLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl6.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl6.Location = New System.Drawing.Point(81, 107)
        Me.NLbl6.Name = "NLbl6"
        Me.NLbl6.Size = New System.Drawing.Size(437, 21)
        Me.NLbl6.TabIndex = 32
        Me.NLbl6.Text = "***-****"
        Me.NLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl6
        '
        Me.FLbl6.AutoEllipsis = True
        Me.FLbl6.BackColor = System.Drawing.Color.White
        Me.FLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl6.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl6.Location = New System.Drawing.Point(6, 107)
        Me.FLbl6.Name = "FLbl6"
        Me.FLbl6.Size = New System.Drawing.Size(76, 21)
        Me.FLbl6.TabIndex = 31
        Me.FLbl6.Text = "***-****"
        Me.FLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl5
        '
        Me.NLbl5.AutoEllipsis = True
        Me.NLbl5.BackColor = System.Drawing.Color.White
        Me.NLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl5.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl5.Location = New System.Drawing.Point(81, 87)
        Me.NLbl5.Name = "NLbl5"
        Me.NLbl5.Size = New System.Drawing.Size(437, 21)
        Me.NLbl5.TabIndex = 30
        Me.NLbl5.Text = "***-****"
        Me.NLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl5
        '
        Me.FLbl5.AutoEllipsis = True
        Me.FLbl5.BackColor = System.Drawing.Color.White
        Me.FLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl5.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl5.Location = New System.Drawing.Point(6, 87)
        Me.FLbl5.Name = "FLbl5"
        Me.FLbl5.Size = New System.Drawing.Size(76, 21)
        Me.FLbl5.TabIndex = 29
        Me.FLbl5.Text = "***-****"
        Me.FLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl4
        '
        Me.NLbl4.AutoEllipsis = True
        Me.NLbl4.BackColor = System.Drawing.Color.White
        Me.NLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl4.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl4.Location = New System.Drawing.Point(81, 67)
        Me.NLbl4.Name = "NLbl4"
        Me.NLbl4.Size = New System.Drawing.Size(437, 21)
        Me.NLbl4.TabIndex = 28
        Me.NLbl4.Text = "***-****"
        Me.NLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl4
        '
        Me.FLbl4.AutoEllipsis = True
        Me.FLbl4.BackColor = System.Drawing.Color.White
        Me.FLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl4.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl4.Location = New System.Drawing.Point(6, 67)
        Me.FLbl4.Name = "FLbl4"
        Me.FLbl4.Size = New System.Drawing.Size(76, 21)
        Me.FLbl4.TabIndex = 27
        Me.FLbl4.Text = "***-****"
        Me.FLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl9
        '
        Me.NLbl9.AutoEllipsis = True
        Me.NLbl9.BackColor = System.Drawing.Color.White
        Me.NLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl9.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl9.Location = New System.Drawing.Point(81, 167)
        Me.NLbl9.Name = "NLbl9"
        Me.NLbl9.Size = New System.Drawing.Size(437, 21)
        Me.NLbl9.TabIndex = 38
        Me.NLbl9.Text = "***-****"
        Me.NLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl9
        '
        Me.FLbl9.AutoEllipsis = True
        Me.FLbl9.BackColor = System.Drawing.Color.White
        Me.FLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl9.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl9.Location = New System.Drawing.Point(6, 167)
        Me.FLbl9.Name = "FLbl9"
        Me.FLbl9.Size = New System.Drawing.Size(76, 21)
        Me.FLbl9.TabIndex = 37
        Me.FLbl9.Text = "***-****"
        Me.FLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl8
        '
        Me.NLbl8.AutoEllipsis = True
        Me.NLbl8.BackColor = System.Drawing.Color.White
        Me.NLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl8.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl8.Location = New System.Drawing.Point(81, 147)
        Me.NLbl8.Name = "NLbl8"
        Me.NLbl8.Size = New System.Drawing.Size(437, 21)
        Me.NLbl8.TabIndex = 36
        Me.NLbl8.Text = "***-****"
        Me.NLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl8
        '
        Me.FLbl8.AutoEllipsis = True
        Me.FLbl8.BackColor = System.Drawing.Color.White
        Me.FLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl8.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl8.Location = New System.Drawing.Point(6, 147)
        Me.FLbl8.Name = "FLbl8"
        Me.FLbl8.Size = New System.Drawing.Size(76, 21)
        Me.FLbl8.TabIndex = 35
        Me.FLbl8.Text = "***-****"
        Me.FLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl7
        '
        Me.NLbl7.AutoEllipsis = True
        Me.NLbl7.BackColor = System.Drawing.Color.White
        Me.NLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl7.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl7.Location = New System.Drawing.Point(81, 127)
        Me.NLbl7.Name = "NLbl7"
        Me.NLbl7.Size = New System.Drawing.Size(437, 21)
        Me.NLbl7.TabIndex = 34
        Me.NLbl7.Text = "***-****"
        Me.NLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl7
        '
        Me.FLbl7.AutoEllipsis = True
        Me.FLbl7.BackColor = System.Drawing.Color.White
        Me.FLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl7.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl7.Location = New System.Drawing.Point(6, 127)
        Me.FLbl7.Name = "FLbl7"
        Me.FLbl7.Size = New System.Drawing.Size(76, 21)
        Me.FLbl7.TabIndex = 33
        Me.FLbl7.Text = "***-****"
        Me.FLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl12
        '
        Me.NLbl12.AutoEllipsis = True
        Me.NLbl12.BackColor = System.Drawing.Color.White
        Me.NLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl12.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl12.Location = New System.Drawing.Point(81, 227)
        Me.NLbl12.Name = "NLbl12"
        Me.NLbl12.Size = New System.Drawing.Size(437, 21)
        Me.NLbl12.TabIndex = 44
        Me.NLbl12.Text = "***-****"
        Me.NLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl12
        '
        Me.FLbl12.AutoEllipsis = True
        Me.FLbl12.BackColor = System.Drawing.Color.White
        Me.FLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl12.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl12.Location = New System.Drawing.Point(6, 227)
        Me.FLbl12.Name = "FLbl12"
        Me.FLbl12.Size = New System.Drawing.Size(76, 21)
        Me.FLbl12.TabIndex = 43
        Me.FLbl12.Text = "***-****"
        Me.FLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl11
        '
        Me.NLbl11.AutoEllipsis = True
        Me.NLbl11.BackColor = System.Drawing.Color.White
        Me.NLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl11.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl11.Location = New System.Drawing.Point(81, 207)
        Me.NLbl11.Name = "NLbl11"
        Me.NLbl11.Size = New System.Drawing.Size(437, 21)
        Me.NLbl11.TabIndex = 42
        Me.NLbl11.Text = "***-****"
        Me.NLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl11
        '
        Me.FLbl11.AutoEllipsis = True
        Me.FLbl11.BackColor = System.Drawing.Color.White
        Me.FLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl11.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl11.Location = New System.Drawing.Point(6, 207)
        Me.FLbl11.Name = "FLbl11"
        Me.FLbl11.Size = New System.Drawing.Size(76, 21)
        Me.FLbl11.TabIndex = 41
        Me.FLbl11.Text = "***-****"
        Me.FLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl10
        '
        Me.NLbl10.AutoEllipsis = True
        Me.NLbl10.BackColor = System.Drawing.Color.White
        Me.NLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl10.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl10.Location = New System.Drawing.Point(81, 187)
        Me.NLbl10.Name = "NLbl10"
        Me.NLbl10.Size = New System.Drawing.Size(437, 21)
        Me.NLbl10.TabIndex = 40
        Me.NLbl10.Text = "***-****"
        Me.NLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl10
        '
        Me.FLbl10.AutoEllipsis = True
        Me.FLbl10.BackColor = System.Drawing.Color.White
        Me.FLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl10.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl10.Location = New System.Drawing.Point(6, 187)
        Me.FLbl10.Name = "FLbl10"
        Me.FLbl10.Size = New System.Drawing.Size(76, 21)
        Me.FLbl10.TabIndex = 39
        Me.FLbl10.Text = "***-****"
        Me.FLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl15
        '
        Me.NLbl15.AutoEllipsis = True
        Me.NLbl15.BackColor = System.Drawing.Color.White
        Me.NLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl15.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl15.Location = New System.Drawing.Point(81, 287)
        Me.NLbl15.Name = "NLbl15"
        Me.NLbl15.Size = New System.Drawing.Size(437, 21)
        Me.NLbl15.TabIndex = 50
        Me.NLbl15.Text = "***-****"
        Me.NLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl15
        '
        Me.FLbl15.AutoEllipsis = True
        Me.FLbl15.BackColor = System.Drawing.Color.White
        Me.FLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl15.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl15.Location = New System.Drawing.Point(6, 287)
        Me.FLbl15.Name = "FLbl15"
        Me.FLbl15.Size = New System.Drawing.Size(76, 21)
        Me.FLbl15.TabIndex = 49
        Me.FLbl15.Text = "***-****"
        Me.FLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl14
        '
        Me.NLbl14.AutoEllipsis = True
        Me.NLbl14.BackColor = System.Drawing.Color.White
        Me.NLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl14.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl14.Location = New System.Drawing.Point(81, 267)
        Me.NLbl14.Name = "NLbl14"
        Me.NLbl14.Size = New System.Drawing.Size(437, 21)
        Me.NLbl14.TabIndex = 48
        Me.NLbl14.Text = "***-****"
        Me.NLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl14
        '
        Me.FLbl14.AutoEllipsis = True
        Me.FLbl14.BackColor = System.Drawing.Color.White
        Me.FLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl14.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl14.Location = New System.Drawing.Point(6, 267)
        Me.FLbl14.Name = "FLbl14"
        Me.FLbl14.Size = New System.Drawing.Size(76, 21)
        Me.FLbl14.TabIndex = 47
        Me.FLbl14.Text = "***-****"
        Me.FLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NLbl13
        '
        Me.NLbl13.AutoEllipsis = True
        Me.NLbl13.BackColor = System.Drawing.Color.White
        Me.NLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NLbl13.ForeColor = System.Drawing.Color.SeaGreen
        Me.NLbl13.Location = New System.Drawing.Point(81, 247)
        Me.NLbl13.Name = "NLbl13"
        Me.NLbl13.Size = New System.Drawing.Size(437, 21)
        Me.NLbl13.TabIndex = 46
        Me.NLbl13.Text = "***-****"
        Me.NLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FLbl13
        '
        Me.FLbl13.AutoEllipsis = True
        Me.FLbl13.BackColor = System.Drawing.Color.White
        Me.FLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FLbl13.ForeColor = System.Drawing.Color.SeaGreen
        Me.FLbl13.Location = New System.Drawing.Point(6, 247)
        Me.FLbl13.Name = "FLbl13"
        Me.FLbl13.Size = New System.Drawing.Size(76, 21)
        Me.FLbl13.TabIndex = 45
        Me.FLbl13.Text = "***-****"
        Me.FLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(518, 9)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(23, 298)
        Me.VScrollBar1.TabIndex = 51
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(653, 191)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(18, 19)
        Me.TextBox1.TabIndex = 52
        '
        'Wnd_ZipCodeSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(546, 341)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.NLbl15)
        Me.Controls.Add(Me.FLbl15)
        Me.Controls.Add(Me.NLbl14)
        Me.Controls.Add(Me.FLbl14)
        Me.Controls.Add(Me.NLbl13)
        Me.Controls.Add(Me.FLbl13)
        Me.Controls.Add(Me.NLbl12)
        Me.Controls.Add(Me.FLbl12)
        Me.Controls.Add(Me.NLbl11)
        Me.Controls.Add(Me.FLbl11)
        Me.Controls.Add(Me.NLbl10)
        Me.Controls.Add(Me.FLbl10)
        Me.Controls.Add(Me.NLbl9)
        Me.Controls.Add(Me.FLbl9)
        Me.Controls.Add(Me.NLbl8)
        Me.Controls.Add(Me.FLbl8)
        Me.Controls.Add(Me.NLbl7)
        Me.Controls.Add(Me.FLbl7)
        Me.Controls.Add(Me.NLbl6)
        Me.Controls.Add(Me.FLbl6)
        Me.Controls.Add(Me.NLbl5)
        Me.Controls.Add(Me.FLbl5)
        Me.Controls.Add(Me.NLbl4)
        Me.Controls.Add(Me.FLbl4)
        Me.Controls.Add(Me.NLbl3)
        Me.Controls.Add(Me.FLbl3)
        Me.Controls.Add(Me.NLbl2)
        Me.Controls.Add(Me.FLbl2)
        Me.Controls.Add(Me.NLbl1)
        Me.Controls.Add(Me.FLbl1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_ZipCodeSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "郵便番号の検索"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FLbl1 As System.Windows.Forms.Label
    Friend WithEvents NLbl1 As System.Windows.Forms.Label
    Friend WithEvents NLbl2 As System.Windows.Forms.Label
    Friend WithEvents FLbl2 As System.Windows.Forms.Label
    Friend WithEvents NLbl3 As System.Windows.Forms.Label
    Friend WithEvents FLbl3 As System.Windows.Forms.Label
    Friend WithEvents NLbl6 As System.Windows.Forms.Label
    Friend WithEvents FLbl6 As System.Windows.Forms.Label
    Friend WithEvents NLbl5 As System.Windows.Forms.Label
    Friend WithEvents FLbl5 As System.Windows.Forms.Label
    Friend WithEvents NLbl4 As System.Windows.Forms.Label
    Friend WithEvents FLbl4 As System.Windows.Forms.Label
    Friend WithEvents NLbl9 As System.Windows.Forms.Label
    Friend WithEvents FLbl9 As System.Windows.Forms.Label
    Friend WithEvents NLbl8 As System.Windows.Forms.Label
    Friend WithEvents FLbl8 As System.Windows.Forms.Label
    Friend WithEvents NLbl7 As System.Windows.Forms.Label
    Friend WithEvents FLbl7 As System.Windows.Forms.Label
    Friend WithEvents NLbl12 As System.Windows.Forms.Label
    Friend WithEvents FLbl12 As System.Windows.Forms.Label
    Friend WithEvents NLbl11 As System.Windows.Forms.Label
    Friend WithEvents FLbl11 As System.Windows.Forms.Label
    Friend WithEvents NLbl10 As System.Windows.Forms.Label
    Friend WithEvents FLbl10 As System.Windows.Forms.Label
    Friend WithEvents NLbl15 As System.Windows.Forms.Label
    Friend WithEvents FLbl15 As System.Windows.Forms.Label
    Friend WithEvents NLbl14 As System.Windows.Forms.Label
    Friend WithEvents FLbl14 As System.Windows.Forms.Label
    Friend WithEvents NLbl13 As System.Windows.Forms.Label
    Friend WithEvents FLbl13 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
