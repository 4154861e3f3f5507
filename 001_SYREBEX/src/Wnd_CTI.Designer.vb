Partial Class Wnd_CTI
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.DateLbl1 = New System.Windows.Forms.Label
        Me.DateLbl2 = New System.Windows.Forms.Label
        Me.DateLbl3 = New System.Windows.Forms.Label
        Me.DateLbl6 = New System.Windows.Forms.Label
        Me.DateLbl5 = New System.Windows.Forms.Label
        Me.DateLbl4 = New System.Windows.Forms.Label
        Me.DateLbl12 = New System.Windows.Forms.Label
        Me.DateLbl11 = New System.Windows.Forms.Label
        Me.DateLbl10 = New System.Windows.Forms.Label
        Me.DateLbl9 = New System.Windows.Forms.Label
        Me.DateLbl8 = New System.Windows.Forms.Label
        Me.DateLbl7 = New System.Windows.Forms.Label
        Me.DateLbl15 = New System.Windows.Forms.Label
        Me.DateLbl14 = New System.Windows.Forms.Label
        Me.DateLbl13 = New System.Windows.Forms.Label
        Me.CodeLbl1 = New System.Windows.Forms.Label
        Me.CodeLbl2 = New System.Windows.Forms.Label
        Me.CodeLbl3 = New System.Windows.Forms.Label
        Me.CodeLbl4 = New System.Windows.Forms.Label
        Me.CodeLbl5 = New System.Windows.Forms.Label
        Me.CodeLbl10 = New System.Windows.Forms.Label
        Me.CodeLbl9 = New System.Windows.Forms.Label
        Me.CodeLbl8 = New System.Windows.Forms.Label
        Me.CodeLbl7 = New System.Windows.Forms.Label
        Me.CodeLbl6 = New System.Windows.Forms.Label
        Me.CodeLbl15 = New System.Windows.Forms.Label
        Me.CodeLbl14 = New System.Windows.Forms.Label
        Me.CodeLbl13 = New System.Windows.Forms.Label
        Me.CodeLbl12 = New System.Windows.Forms.Label
        Me.CodeLbl11 = New System.Windows.Forms.Label
        Me.VScroll1 = New System.Windows.Forms.VScrollBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DTelLbl1 = New System.Windows.Forms.Label
        Me.DTelLbl2 = New System.Windows.Forms.Label
        Me.DTelLbl4 = New System.Windows.Forms.Label
        Me.DTelLbl3 = New System.Windows.Forms.Label
        Me.DTelLbl8 = New System.Windows.Forms.Label
        Me.DTelLbl7 = New System.Windows.Forms.Label
        Me.DTelLbl6 = New System.Windows.Forms.Label
        Me.DTelLbl5 = New System.Windows.Forms.Label
        Me.DTelLbl15 = New System.Windows.Forms.Label
        Me.DTelLbl14 = New System.Windows.Forms.Label
        Me.DTelLbl13 = New System.Windows.Forms.Label
        Me.DTelLbl12 = New System.Windows.Forms.Label
        Me.DTelLbl11 = New System.Windows.Forms.Label
        Me.DTelLbl10 = New System.Windows.Forms.Label
        Me.DTelLbl9 = New System.Windows.Forms.Label
        Me.NameLbl1 = New System.Windows.Forms.Label
        Me.NameLbl2 = New System.Windows.Forms.Label
        Me.NameLbl4 = New System.Windows.Forms.Label
        Me.NameLbl3 = New System.Windows.Forms.Label
        Me.NameLbl8 = New System.Windows.Forms.Label
        Me.NameLbl7 = New System.Windows.Forms.Label
        Me.NameLbl6 = New System.Windows.Forms.Label
        Me.NameLbl5 = New System.Windows.Forms.Label
        Me.NameLbl15 = New System.Windows.Forms.Label
        Me.NameLbl14 = New System.Windows.Forms.Label
        Me.NameLbl13 = New System.Windows.Forms.Label
        Me.NameLbl12 = New System.Windows.Forms.Label
        Me.NameLbl11 = New System.Windows.Forms.Label
        Me.NameLbl10 = New System.Windows.Forms.Label
        Me.NameLbl9 = New System.Windows.Forms.Label
        Me.NameLbl30 = New System.Windows.Forms.Label
        Me.NameLbl29 = New System.Windows.Forms.Label
        Me.NameLbl28 = New System.Windows.Forms.Label
        Me.NameLbl27 = New System.Windows.Forms.Label
        Me.NameLbl26 = New System.Windows.Forms.Label
        Me.NameLbl25 = New System.Windows.Forms.Label
        Me.NameLbl24 = New System.Windows.Forms.Label
        Me.NameLbl23 = New System.Windows.Forms.Label
        Me.NameLbl22 = New System.Windows.Forms.Label
        Me.NameLbl21 = New System.Windows.Forms.Label
        Me.NameLbl20 = New System.Windows.Forms.Label
        Me.NameLbl19 = New System.Windows.Forms.Label
        Me.NameLbl18 = New System.Windows.Forms.Label
        Me.NameLbl17 = New System.Windows.Forms.Label
        Me.NameLbl16 = New System.Windows.Forms.Label
        Me.DTelLbl30 = New System.Windows.Forms.Label
        Me.DTelLbl29 = New System.Windows.Forms.Label
        Me.DTelLbl28 = New System.Windows.Forms.Label
        Me.DTelLbl27 = New System.Windows.Forms.Label
        Me.DTelLbl26 = New System.Windows.Forms.Label
        Me.DTelLbl25 = New System.Windows.Forms.Label
        Me.DTelLbl24 = New System.Windows.Forms.Label
        Me.DTelLbl23 = New System.Windows.Forms.Label
        Me.DTelLbl22 = New System.Windows.Forms.Label
        Me.DTelLbl21 = New System.Windows.Forms.Label
        Me.DTelLbl20 = New System.Windows.Forms.Label
        Me.DTelLbl19 = New System.Windows.Forms.Label
        Me.DTelLbl18 = New System.Windows.Forms.Label
        Me.DTelLbl17 = New System.Windows.Forms.Label
        Me.DTelLbl16 = New System.Windows.Forms.Label
        Me.CodeLbl30 = New System.Windows.Forms.Label
        Me.CodeLbl29 = New System.Windows.Forms.Label
        Me.CodeLbl28 = New System.Windows.Forms.Label
        Me.CodeLbl27 = New System.Windows.Forms.Label
        Me.CodeLbl26 = New System.Windows.Forms.Label
        Me.CodeLbl25 = New System.Windows.Forms.Label
        Me.CodeLbl24 = New System.Windows.Forms.Label
        Me.CodeLbl23 = New System.Windows.Forms.Label
        Me.CodeLbl22 = New System.Windows.Forms.Label
        Me.CodeLbl21 = New System.Windows.Forms.Label
        Me.CodeLbl20 = New System.Windows.Forms.Label
        Me.CodeLbl19 = New System.Windows.Forms.Label
        Me.CodeLbl18 = New System.Windows.Forms.Label
        Me.CodeLbl17 = New System.Windows.Forms.Label
        Me.CodeLbl16 = New System.Windows.Forms.Label
        Me.DateLbl30 = New System.Windows.Forms.Label
        Me.DateLbl29 = New System.Windows.Forms.Label
        Me.DateLbl28 = New System.Windows.Forms.Label
        Me.DateLbl27 = New System.Windows.Forms.Label
        Me.DateLbl26 = New System.Windows.Forms.Label
        Me.DateLbl25 = New System.Windows.Forms.Label
        Me.DateLbl24 = New System.Windows.Forms.Label
        Me.DateLbl23 = New System.Windows.Forms.Label
        Me.DateLbl22 = New System.Windows.Forms.Label
        Me.DateLbl21 = New System.Windows.Forms.Label
        Me.DateLbl20 = New System.Windows.Forms.Label
        Me.DateLbl19 = New System.Windows.Forms.Label
        Me.DateLbl18 = New System.Windows.Forms.Label
        Me.DateLbl17 = New System.Windows.Forms.Label
        Me.DateLbl16 = New System.Windows.Forms.Label
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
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
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button30 = New System.Windows.Forms.Button
        Me.Button31 = New System.Windows.Forms.Button
        Me.Button32 = New System.Windows.Forms.Button
        Me.Button33 = New System.Windows.Forms.Button
        Me.Button34 = New System.Windows.Forms.Button
        Me.Button35 = New System.Windows.Forms.Button
        Me.Button36 = New System.Windows.Forms.Button
        Me.Button37 = New System.Windows.Forms.Button
        Me.Button38 = New System.Windows.Forms.Button
        Me.Button39 = New System.Windows.Forms.Button
        Me.Button40 = New System.Windows.Forms.Button
        Me.Button41 = New System.Windows.Forms.Button
        Me.Button42 = New System.Windows.Forms.Button
        Me.Button43 = New System.Windows.Forms.Button
        Me.Button44 = New System.Windows.Forms.Button
        Me.Button45 = New System.Windows.Forms.Button
        Me.Button46 = New System.Windows.Forms.Button
        Me.Button47 = New System.Windows.Forms.Button
        Me.Button48 = New System.Windows.Forms.Button
        Me.Button49 = New System.Windows.Forms.Button
        Me.Button50 = New System.Windows.Forms.Button
        Me.Button51 = New System.Windows.Forms.Button
        Me.Button52 = New System.Windows.Forms.Button
        Me.Button53 = New System.Windows.Forms.Button
        Me.Button54 = New System.Windows.Forms.Button
        Me.Button55 = New System.Windows.Forms.Button
        Me.Button56 = New System.Windows.Forms.Button
        Me.Button57 = New System.Windows.Forms.Button
        Me.Button58 = New System.Windows.Forms.Button
        Me.Button59 = New System.Windows.Forms.Button
        Me.Button60 = New System.Windows.Forms.Button
        Me.Button61 = New System.Windows.Forms.Button
        Me.Button62 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(474, 606)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(86, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "閉じる"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(3, 606)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 25)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "表示設定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DateLbl1
        '
        Me.DateLbl1.BackColor = System.Drawing.Color.White
        Me.DateLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl1.Location = New System.Drawing.Point(3, 2)
        Me.DateLbl1.Name = "DateLbl1"
        Me.DateLbl1.Size = New System.Drawing.Size(130, 15)
        Me.DateLbl1.TabIndex = 22
        Me.DateLbl1.Text = "99/99/99 99:99:99"
        Me.DateLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl2
        '
        Me.DateLbl2.BackColor = System.Drawing.Color.White
        Me.DateLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl2.Location = New System.Drawing.Point(3, 22)
        Me.DateLbl2.Name = "DateLbl2"
        Me.DateLbl2.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl2.TabIndex = 23
        Me.DateLbl2.Text = "99/99/99 99:99:99"
        Me.DateLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl3
        '
        Me.DateLbl3.BackColor = System.Drawing.Color.White
        Me.DateLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl3.Location = New System.Drawing.Point(3, 42)
        Me.DateLbl3.Name = "DateLbl3"
        Me.DateLbl3.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl3.TabIndex = 24
        Me.DateLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl6
        '
        Me.DateLbl6.BackColor = System.Drawing.Color.White
        Me.DateLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl6.Location = New System.Drawing.Point(3, 102)
        Me.DateLbl6.Name = "DateLbl6"
        Me.DateLbl6.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl6.TabIndex = 27
        Me.DateLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl5
        '
        Me.DateLbl5.BackColor = System.Drawing.Color.White
        Me.DateLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl5.Location = New System.Drawing.Point(3, 82)
        Me.DateLbl5.Name = "DateLbl5"
        Me.DateLbl5.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl5.TabIndex = 26
        Me.DateLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl4
        '
        Me.DateLbl4.BackColor = System.Drawing.Color.White
        Me.DateLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl4.Location = New System.Drawing.Point(3, 62)
        Me.DateLbl4.Name = "DateLbl4"
        Me.DateLbl4.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl4.TabIndex = 25
        Me.DateLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl12
        '
        Me.DateLbl12.BackColor = System.Drawing.Color.White
        Me.DateLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl12.Location = New System.Drawing.Point(3, 222)
        Me.DateLbl12.Name = "DateLbl12"
        Me.DateLbl12.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl12.TabIndex = 33
        Me.DateLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl11
        '
        Me.DateLbl11.BackColor = System.Drawing.Color.White
        Me.DateLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl11.Location = New System.Drawing.Point(3, 202)
        Me.DateLbl11.Name = "DateLbl11"
        Me.DateLbl11.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl11.TabIndex = 32
        Me.DateLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl10
        '
        Me.DateLbl10.BackColor = System.Drawing.Color.White
        Me.DateLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl10.Location = New System.Drawing.Point(3, 182)
        Me.DateLbl10.Name = "DateLbl10"
        Me.DateLbl10.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl10.TabIndex = 31
        Me.DateLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl9
        '
        Me.DateLbl9.BackColor = System.Drawing.Color.White
        Me.DateLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl9.Location = New System.Drawing.Point(3, 162)
        Me.DateLbl9.Name = "DateLbl9"
        Me.DateLbl9.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl9.TabIndex = 30
        Me.DateLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl8
        '
        Me.DateLbl8.BackColor = System.Drawing.Color.White
        Me.DateLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl8.Location = New System.Drawing.Point(3, 142)
        Me.DateLbl8.Name = "DateLbl8"
        Me.DateLbl8.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl8.TabIndex = 29
        Me.DateLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl7
        '
        Me.DateLbl7.BackColor = System.Drawing.Color.White
        Me.DateLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl7.Location = New System.Drawing.Point(3, 122)
        Me.DateLbl7.Name = "DateLbl7"
        Me.DateLbl7.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl7.TabIndex = 28
        Me.DateLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl15
        '
        Me.DateLbl15.BackColor = System.Drawing.Color.White
        Me.DateLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl15.Location = New System.Drawing.Point(3, 282)
        Me.DateLbl15.Name = "DateLbl15"
        Me.DateLbl15.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl15.TabIndex = 36
        Me.DateLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl14
        '
        Me.DateLbl14.BackColor = System.Drawing.Color.White
        Me.DateLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl14.Location = New System.Drawing.Point(3, 262)
        Me.DateLbl14.Name = "DateLbl14"
        Me.DateLbl14.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl14.TabIndex = 35
        Me.DateLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl13
        '
        Me.DateLbl13.BackColor = System.Drawing.Color.White
        Me.DateLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl13.Location = New System.Drawing.Point(3, 242)
        Me.DateLbl13.Name = "DateLbl13"
        Me.DateLbl13.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl13.TabIndex = 34
        Me.DateLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CodeLbl1
        '
        Me.CodeLbl1.BackColor = System.Drawing.Color.White
        Me.CodeLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl1.Location = New System.Drawing.Point(291, 2)
        Me.CodeLbl1.Name = "CodeLbl1"
        Me.CodeLbl1.Size = New System.Drawing.Size(56, 15)
        Me.CodeLbl1.TabIndex = 37
        Me.CodeLbl1.Text = "999999"
        Me.CodeLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl2
        '
        Me.CodeLbl2.BackColor = System.Drawing.Color.White
        Me.CodeLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl2.Location = New System.Drawing.Point(291, 22)
        Me.CodeLbl2.Name = "CodeLbl2"
        Me.CodeLbl2.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl2.TabIndex = 38
        Me.CodeLbl2.Text = "999999"
        Me.CodeLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl3
        '
        Me.CodeLbl3.BackColor = System.Drawing.Color.White
        Me.CodeLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl3.Location = New System.Drawing.Point(291, 42)
        Me.CodeLbl3.Name = "CodeLbl3"
        Me.CodeLbl3.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl3.TabIndex = 39
        Me.CodeLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl4
        '
        Me.CodeLbl4.BackColor = System.Drawing.Color.White
        Me.CodeLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl4.Location = New System.Drawing.Point(291, 62)
        Me.CodeLbl4.Name = "CodeLbl4"
        Me.CodeLbl4.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl4.TabIndex = 40
        Me.CodeLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl5
        '
        Me.CodeLbl5.BackColor = System.Drawing.Color.White
        Me.CodeLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl5.Location = New System.Drawing.Point(291, 82)
        Me.CodeLbl5.Name = "CodeLbl5"
        Me.CodeLbl5.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl5.TabIndex = 41
        Me.CodeLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl10
        '
        Me.CodeLbl10.BackColor = System.Drawing.Color.White
        Me.CodeLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl10.Location = New System.Drawing.Point(291, 182)
        Me.CodeLbl10.Name = "CodeLbl10"
        Me.CodeLbl10.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl10.TabIndex = 46
        Me.CodeLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl9
        '
        Me.CodeLbl9.BackColor = System.Drawing.Color.White
        Me.CodeLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl9.Location = New System.Drawing.Point(291, 162)
        Me.CodeLbl9.Name = "CodeLbl9"
        Me.CodeLbl9.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl9.TabIndex = 45
        Me.CodeLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl8
        '
        Me.CodeLbl8.BackColor = System.Drawing.Color.White
        Me.CodeLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl8.Location = New System.Drawing.Point(291, 142)
        Me.CodeLbl8.Name = "CodeLbl8"
        Me.CodeLbl8.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl8.TabIndex = 44
        Me.CodeLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl7
        '
        Me.CodeLbl7.BackColor = System.Drawing.Color.White
        Me.CodeLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl7.Location = New System.Drawing.Point(291, 122)
        Me.CodeLbl7.Name = "CodeLbl7"
        Me.CodeLbl7.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl7.TabIndex = 43
        Me.CodeLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl6
        '
        Me.CodeLbl6.BackColor = System.Drawing.Color.White
        Me.CodeLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl6.Location = New System.Drawing.Point(291, 102)
        Me.CodeLbl6.Name = "CodeLbl6"
        Me.CodeLbl6.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl6.TabIndex = 42
        Me.CodeLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl15
        '
        Me.CodeLbl15.BackColor = System.Drawing.Color.White
        Me.CodeLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl15.Location = New System.Drawing.Point(291, 282)
        Me.CodeLbl15.Name = "CodeLbl15"
        Me.CodeLbl15.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl15.TabIndex = 51
        Me.CodeLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl14
        '
        Me.CodeLbl14.BackColor = System.Drawing.Color.White
        Me.CodeLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl14.Location = New System.Drawing.Point(291, 262)
        Me.CodeLbl14.Name = "CodeLbl14"
        Me.CodeLbl14.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl14.TabIndex = 50
        Me.CodeLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl13
        '
        Me.CodeLbl13.BackColor = System.Drawing.Color.White
        Me.CodeLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl13.Location = New System.Drawing.Point(291, 242)
        Me.CodeLbl13.Name = "CodeLbl13"
        Me.CodeLbl13.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl13.TabIndex = 49
        Me.CodeLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl12
        '
        Me.CodeLbl12.BackColor = System.Drawing.Color.White
        Me.CodeLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl12.Location = New System.Drawing.Point(291, 222)
        Me.CodeLbl12.Name = "CodeLbl12"
        Me.CodeLbl12.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl12.TabIndex = 48
        Me.CodeLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl11
        '
        Me.CodeLbl11.BackColor = System.Drawing.Color.White
        Me.CodeLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl11.Location = New System.Drawing.Point(291, 202)
        Me.CodeLbl11.Name = "CodeLbl11"
        Me.CodeLbl11.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl11.TabIndex = 47
        Me.CodeLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VScroll1
        '
        Me.VScroll1.Location = New System.Drawing.Point(541, 3)
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(19, 600)
        Me.VScroll1.TabIndex = 67
        '
        'DTelLbl1
        '
        Me.DTelLbl1.BackColor = System.Drawing.Color.White
        Me.DTelLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl1.Location = New System.Drawing.Point(167, 2)
        Me.DTelLbl1.Name = "DTelLbl1"
        Me.DTelLbl1.Size = New System.Drawing.Size(94, 15)
        Me.DTelLbl1.TabIndex = 306
        Me.DTelLbl1.Text = "123456789099"
        Me.DTelLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl2
        '
        Me.DTelLbl2.BackColor = System.Drawing.Color.White
        Me.DTelLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl2.Location = New System.Drawing.Point(167, 22)
        Me.DTelLbl2.Name = "DTelLbl2"
        Me.DTelLbl2.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl2.TabIndex = 307
        Me.DTelLbl2.Text = "123456789099"
        Me.DTelLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl4
        '
        Me.DTelLbl4.BackColor = System.Drawing.Color.White
        Me.DTelLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl4.Location = New System.Drawing.Point(167, 62)
        Me.DTelLbl4.Name = "DTelLbl4"
        Me.DTelLbl4.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl4.TabIndex = 309
        Me.DTelLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl3
        '
        Me.DTelLbl3.BackColor = System.Drawing.Color.White
        Me.DTelLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl3.Location = New System.Drawing.Point(167, 42)
        Me.DTelLbl3.Name = "DTelLbl3"
        Me.DTelLbl3.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl3.TabIndex = 308
        Me.DTelLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl8
        '
        Me.DTelLbl8.BackColor = System.Drawing.Color.White
        Me.DTelLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl8.Location = New System.Drawing.Point(167, 142)
        Me.DTelLbl8.Name = "DTelLbl8"
        Me.DTelLbl8.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl8.TabIndex = 313
        Me.DTelLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl7
        '
        Me.DTelLbl7.BackColor = System.Drawing.Color.White
        Me.DTelLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl7.Location = New System.Drawing.Point(167, 122)
        Me.DTelLbl7.Name = "DTelLbl7"
        Me.DTelLbl7.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl7.TabIndex = 312
        Me.DTelLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl6
        '
        Me.DTelLbl6.BackColor = System.Drawing.Color.White
        Me.DTelLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl6.Location = New System.Drawing.Point(167, 102)
        Me.DTelLbl6.Name = "DTelLbl6"
        Me.DTelLbl6.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl6.TabIndex = 311
        Me.DTelLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl5
        '
        Me.DTelLbl5.BackColor = System.Drawing.Color.White
        Me.DTelLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl5.Location = New System.Drawing.Point(167, 82)
        Me.DTelLbl5.Name = "DTelLbl5"
        Me.DTelLbl5.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl5.TabIndex = 310
        Me.DTelLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl15
        '
        Me.DTelLbl15.BackColor = System.Drawing.Color.White
        Me.DTelLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl15.Location = New System.Drawing.Point(167, 282)
        Me.DTelLbl15.Name = "DTelLbl15"
        Me.DTelLbl15.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl15.TabIndex = 320
        Me.DTelLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl14
        '
        Me.DTelLbl14.BackColor = System.Drawing.Color.White
        Me.DTelLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl14.Location = New System.Drawing.Point(167, 262)
        Me.DTelLbl14.Name = "DTelLbl14"
        Me.DTelLbl14.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl14.TabIndex = 319
        Me.DTelLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl13
        '
        Me.DTelLbl13.BackColor = System.Drawing.Color.White
        Me.DTelLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl13.Location = New System.Drawing.Point(167, 242)
        Me.DTelLbl13.Name = "DTelLbl13"
        Me.DTelLbl13.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl13.TabIndex = 318
        Me.DTelLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl12
        '
        Me.DTelLbl12.BackColor = System.Drawing.Color.White
        Me.DTelLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl12.Location = New System.Drawing.Point(167, 222)
        Me.DTelLbl12.Name = "DTelLbl12"
        Me.DTelLbl12.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl12.TabIndex = 317
        Me.DTelLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl11
        '
        Me.DTelLbl11.BackColor = System.Drawing.Color.White
        Me.DTelLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl11.Location = New System.Drawing.Point(167, 202)
        Me.DTelLbl11.Name = "DTelLbl11"
        Me.DTelLbl11.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl11.TabIndex = 316
        Me.DTelLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl10
        '
        Me.DTelLbl10.BackColor = System.Drawing.Color.White
        Me.DTelLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl10.Location = New System.Drawing.Point(167, 182)
        Me.DTelLbl10.Name = "DTelLbl10"
        Me.DTelLbl10.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl10.TabIndex = 315
        Me.DTelLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl9
        '
        Me.DTelLbl9.BackColor = System.Drawing.Color.White
        Me.DTelLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl9.Location = New System.Drawing.Point(167, 162)
        Me.DTelLbl9.Name = "DTelLbl9"
        Me.DTelLbl9.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl9.TabIndex = 314
        Me.DTelLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl1
        '
        Me.NameLbl1.BackColor = System.Drawing.Color.White
        Me.NameLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl1.Location = New System.Drawing.Point(359, 2)
        Me.NameLbl1.Name = "NameLbl1"
        Me.NameLbl1.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl1.TabIndex = 321
        Me.NameLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl2
        '
        Me.NameLbl2.BackColor = System.Drawing.Color.White
        Me.NameLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl2.Location = New System.Drawing.Point(359, 22)
        Me.NameLbl2.Name = "NameLbl2"
        Me.NameLbl2.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl2.TabIndex = 322
        Me.NameLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl4
        '
        Me.NameLbl4.BackColor = System.Drawing.Color.White
        Me.NameLbl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl4.Location = New System.Drawing.Point(359, 62)
        Me.NameLbl4.Name = "NameLbl4"
        Me.NameLbl4.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl4.TabIndex = 324
        Me.NameLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl3
        '
        Me.NameLbl3.BackColor = System.Drawing.Color.White
        Me.NameLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl3.Location = New System.Drawing.Point(359, 42)
        Me.NameLbl3.Name = "NameLbl3"
        Me.NameLbl3.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl3.TabIndex = 323
        Me.NameLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl8
        '
        Me.NameLbl8.BackColor = System.Drawing.Color.White
        Me.NameLbl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl8.Location = New System.Drawing.Point(359, 142)
        Me.NameLbl8.Name = "NameLbl8"
        Me.NameLbl8.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl8.TabIndex = 328
        Me.NameLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl7
        '
        Me.NameLbl7.BackColor = System.Drawing.Color.White
        Me.NameLbl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl7.Location = New System.Drawing.Point(359, 122)
        Me.NameLbl7.Name = "NameLbl7"
        Me.NameLbl7.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl7.TabIndex = 327
        Me.NameLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl6
        '
        Me.NameLbl6.BackColor = System.Drawing.Color.White
        Me.NameLbl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl6.Location = New System.Drawing.Point(359, 102)
        Me.NameLbl6.Name = "NameLbl6"
        Me.NameLbl6.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl6.TabIndex = 326
        Me.NameLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl5
        '
        Me.NameLbl5.BackColor = System.Drawing.Color.White
        Me.NameLbl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl5.Location = New System.Drawing.Point(359, 82)
        Me.NameLbl5.Name = "NameLbl5"
        Me.NameLbl5.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl5.TabIndex = 325
        Me.NameLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl15
        '
        Me.NameLbl15.BackColor = System.Drawing.Color.White
        Me.NameLbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl15.Location = New System.Drawing.Point(359, 282)
        Me.NameLbl15.Name = "NameLbl15"
        Me.NameLbl15.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl15.TabIndex = 335
        Me.NameLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl14
        '
        Me.NameLbl14.BackColor = System.Drawing.Color.White
        Me.NameLbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl14.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl14.Location = New System.Drawing.Point(359, 262)
        Me.NameLbl14.Name = "NameLbl14"
        Me.NameLbl14.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl14.TabIndex = 334
        Me.NameLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl13
        '
        Me.NameLbl13.BackColor = System.Drawing.Color.White
        Me.NameLbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl13.Location = New System.Drawing.Point(359, 242)
        Me.NameLbl13.Name = "NameLbl13"
        Me.NameLbl13.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl13.TabIndex = 333
        Me.NameLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl12
        '
        Me.NameLbl12.BackColor = System.Drawing.Color.White
        Me.NameLbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl12.Location = New System.Drawing.Point(359, 222)
        Me.NameLbl12.Name = "NameLbl12"
        Me.NameLbl12.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl12.TabIndex = 332
        Me.NameLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl11
        '
        Me.NameLbl11.BackColor = System.Drawing.Color.White
        Me.NameLbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl11.Location = New System.Drawing.Point(359, 202)
        Me.NameLbl11.Name = "NameLbl11"
        Me.NameLbl11.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl11.TabIndex = 331
        Me.NameLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl10
        '
        Me.NameLbl10.BackColor = System.Drawing.Color.White
        Me.NameLbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl10.Location = New System.Drawing.Point(359, 182)
        Me.NameLbl10.Name = "NameLbl10"
        Me.NameLbl10.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl10.TabIndex = 330
        Me.NameLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl9
        '
        Me.NameLbl9.BackColor = System.Drawing.Color.White
        Me.NameLbl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl9.Location = New System.Drawing.Point(359, 162)
        Me.NameLbl9.Name = "NameLbl9"
        Me.NameLbl9.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl9.TabIndex = 329
        Me.NameLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl30
        '
        Me.NameLbl30.BackColor = System.Drawing.Color.White
        Me.NameLbl30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl30.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl30.Location = New System.Drawing.Point(359, 582)
        Me.NameLbl30.Name = "NameLbl30"
        Me.NameLbl30.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl30.TabIndex = 395
        Me.NameLbl30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl29
        '
        Me.NameLbl29.BackColor = System.Drawing.Color.White
        Me.NameLbl29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl29.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl29.Location = New System.Drawing.Point(359, 562)
        Me.NameLbl29.Name = "NameLbl29"
        Me.NameLbl29.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl29.TabIndex = 394
        Me.NameLbl29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl28
        '
        Me.NameLbl28.BackColor = System.Drawing.Color.White
        Me.NameLbl28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl28.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl28.Location = New System.Drawing.Point(359, 542)
        Me.NameLbl28.Name = "NameLbl28"
        Me.NameLbl28.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl28.TabIndex = 393
        Me.NameLbl28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl27
        '
        Me.NameLbl27.BackColor = System.Drawing.Color.White
        Me.NameLbl27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl27.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl27.Location = New System.Drawing.Point(359, 522)
        Me.NameLbl27.Name = "NameLbl27"
        Me.NameLbl27.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl27.TabIndex = 392
        Me.NameLbl27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl26
        '
        Me.NameLbl26.BackColor = System.Drawing.Color.White
        Me.NameLbl26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl26.Location = New System.Drawing.Point(359, 502)
        Me.NameLbl26.Name = "NameLbl26"
        Me.NameLbl26.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl26.TabIndex = 391
        Me.NameLbl26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl25
        '
        Me.NameLbl25.BackColor = System.Drawing.Color.White
        Me.NameLbl25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl25.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl25.Location = New System.Drawing.Point(359, 482)
        Me.NameLbl25.Name = "NameLbl25"
        Me.NameLbl25.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl25.TabIndex = 390
        Me.NameLbl25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl24
        '
        Me.NameLbl24.BackColor = System.Drawing.Color.White
        Me.NameLbl24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl24.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl24.Location = New System.Drawing.Point(359, 462)
        Me.NameLbl24.Name = "NameLbl24"
        Me.NameLbl24.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl24.TabIndex = 389
        Me.NameLbl24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl23
        '
        Me.NameLbl23.BackColor = System.Drawing.Color.White
        Me.NameLbl23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl23.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl23.Location = New System.Drawing.Point(359, 442)
        Me.NameLbl23.Name = "NameLbl23"
        Me.NameLbl23.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl23.TabIndex = 388
        Me.NameLbl23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl22
        '
        Me.NameLbl22.BackColor = System.Drawing.Color.White
        Me.NameLbl22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl22.Location = New System.Drawing.Point(359, 422)
        Me.NameLbl22.Name = "NameLbl22"
        Me.NameLbl22.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl22.TabIndex = 387
        Me.NameLbl22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl21
        '
        Me.NameLbl21.BackColor = System.Drawing.Color.White
        Me.NameLbl21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl21.Location = New System.Drawing.Point(359, 402)
        Me.NameLbl21.Name = "NameLbl21"
        Me.NameLbl21.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl21.TabIndex = 386
        Me.NameLbl21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl20
        '
        Me.NameLbl20.BackColor = System.Drawing.Color.White
        Me.NameLbl20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl20.Location = New System.Drawing.Point(359, 382)
        Me.NameLbl20.Name = "NameLbl20"
        Me.NameLbl20.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl20.TabIndex = 385
        Me.NameLbl20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl19
        '
        Me.NameLbl19.BackColor = System.Drawing.Color.White
        Me.NameLbl19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl19.Location = New System.Drawing.Point(359, 362)
        Me.NameLbl19.Name = "NameLbl19"
        Me.NameLbl19.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl19.TabIndex = 384
        Me.NameLbl19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl18
        '
        Me.NameLbl18.BackColor = System.Drawing.Color.White
        Me.NameLbl18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl18.Location = New System.Drawing.Point(359, 342)
        Me.NameLbl18.Name = "NameLbl18"
        Me.NameLbl18.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl18.TabIndex = 383
        Me.NameLbl18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl17
        '
        Me.NameLbl17.BackColor = System.Drawing.Color.White
        Me.NameLbl17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl17.Location = New System.Drawing.Point(359, 322)
        Me.NameLbl17.Name = "NameLbl17"
        Me.NameLbl17.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl17.TabIndex = 382
        Me.NameLbl17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLbl16
        '
        Me.NameLbl16.BackColor = System.Drawing.Color.White
        Me.NameLbl16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLbl16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLbl16.Location = New System.Drawing.Point(359, 302)
        Me.NameLbl16.Name = "NameLbl16"
        Me.NameLbl16.Size = New System.Drawing.Size(181, 21)
        Me.NameLbl16.TabIndex = 381
        Me.NameLbl16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl30
        '
        Me.DTelLbl30.BackColor = System.Drawing.Color.White
        Me.DTelLbl30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl30.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl30.Location = New System.Drawing.Point(167, 582)
        Me.DTelLbl30.Name = "DTelLbl30"
        Me.DTelLbl30.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl30.TabIndex = 380
        Me.DTelLbl30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl29
        '
        Me.DTelLbl29.BackColor = System.Drawing.Color.White
        Me.DTelLbl29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl29.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl29.Location = New System.Drawing.Point(167, 562)
        Me.DTelLbl29.Name = "DTelLbl29"
        Me.DTelLbl29.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl29.TabIndex = 379
        Me.DTelLbl29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl28
        '
        Me.DTelLbl28.BackColor = System.Drawing.Color.White
        Me.DTelLbl28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl28.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl28.Location = New System.Drawing.Point(167, 542)
        Me.DTelLbl28.Name = "DTelLbl28"
        Me.DTelLbl28.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl28.TabIndex = 378
        Me.DTelLbl28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl27
        '
        Me.DTelLbl27.BackColor = System.Drawing.Color.White
        Me.DTelLbl27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl27.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl27.Location = New System.Drawing.Point(167, 522)
        Me.DTelLbl27.Name = "DTelLbl27"
        Me.DTelLbl27.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl27.TabIndex = 377
        Me.DTelLbl27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl26
        '
        Me.DTelLbl26.BackColor = System.Drawing.Color.White
        Me.DTelLbl26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl26.Location = New System.Drawing.Point(167, 502)
        Me.DTelLbl26.Name = "DTelLbl26"
        Me.DTelLbl26.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl26.TabIndex = 376
        Me.DTelLbl26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl25
        '
        Me.DTelLbl25.BackColor = System.Drawing.Color.White
        Me.DTelLbl25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl25.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl25.Location = New System.Drawing.Point(167, 482)
        Me.DTelLbl25.Name = "DTelLbl25"
        Me.DTelLbl25.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl25.TabIndex = 375
        Me.DTelLbl25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl24
        '
        Me.DTelLbl24.BackColor = System.Drawing.Color.White
        Me.DTelLbl24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl24.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl24.Location = New System.Drawing.Point(167, 462)
        Me.DTelLbl24.Name = "DTelLbl24"
        Me.DTelLbl24.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl24.TabIndex = 374
        Me.DTelLbl24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl23
        '
        Me.DTelLbl23.BackColor = System.Drawing.Color.White
        Me.DTelLbl23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl23.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl23.Location = New System.Drawing.Point(167, 442)
        Me.DTelLbl23.Name = "DTelLbl23"
        Me.DTelLbl23.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl23.TabIndex = 373
        Me.DTelLbl23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl22
        '
        Me.DTelLbl22.BackColor = System.Drawing.Color.White
        Me.DTelLbl22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl22.Location = New System.Drawing.Point(167, 422)
        Me.DTelLbl22.Name = "DTelLbl22"
        Me.DTelLbl22.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl22.TabIndex = 372
        Me.DTelLbl22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl21
        '
        Me.DTelLbl21.BackColor = System.Drawing.Color.White
        Me.DTelLbl21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl21.Location = New System.Drawing.Point(167, 402)
        Me.DTelLbl21.Name = "DTelLbl21"
        Me.DTelLbl21.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl21.TabIndex = 371
        Me.DTelLbl21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl20
        '
        Me.DTelLbl20.BackColor = System.Drawing.Color.White
        Me.DTelLbl20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl20.Location = New System.Drawing.Point(167, 382)
        Me.DTelLbl20.Name = "DTelLbl20"
        Me.DTelLbl20.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl20.TabIndex = 370
        Me.DTelLbl20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl19
        '
        Me.DTelLbl19.BackColor = System.Drawing.Color.White
        Me.DTelLbl19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl19.Location = New System.Drawing.Point(167, 362)
        Me.DTelLbl19.Name = "DTelLbl19"
        Me.DTelLbl19.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl19.TabIndex = 369
        Me.DTelLbl19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl18
        '
        Me.DTelLbl18.BackColor = System.Drawing.Color.White
        Me.DTelLbl18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl18.Location = New System.Drawing.Point(167, 342)
        Me.DTelLbl18.Name = "DTelLbl18"
        Me.DTelLbl18.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl18.TabIndex = 368
        Me.DTelLbl18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl17
        '
        Me.DTelLbl17.BackColor = System.Drawing.Color.White
        Me.DTelLbl17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl17.Location = New System.Drawing.Point(167, 322)
        Me.DTelLbl17.Name = "DTelLbl17"
        Me.DTelLbl17.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl17.TabIndex = 367
        Me.DTelLbl17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTelLbl16
        '
        Me.DTelLbl16.BackColor = System.Drawing.Color.White
        Me.DTelLbl16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DTelLbl16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DTelLbl16.Location = New System.Drawing.Point(167, 302)
        Me.DTelLbl16.Name = "DTelLbl16"
        Me.DTelLbl16.Size = New System.Drawing.Size(125, 21)
        Me.DTelLbl16.TabIndex = 366
        Me.DTelLbl16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CodeLbl30
        '
        Me.CodeLbl30.BackColor = System.Drawing.Color.White
        Me.CodeLbl30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl30.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl30.Location = New System.Drawing.Point(291, 582)
        Me.CodeLbl30.Name = "CodeLbl30"
        Me.CodeLbl30.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl30.TabIndex = 365
        Me.CodeLbl30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl29
        '
        Me.CodeLbl29.BackColor = System.Drawing.Color.White
        Me.CodeLbl29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl29.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl29.Location = New System.Drawing.Point(291, 562)
        Me.CodeLbl29.Name = "CodeLbl29"
        Me.CodeLbl29.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl29.TabIndex = 364
        Me.CodeLbl29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl28
        '
        Me.CodeLbl28.BackColor = System.Drawing.Color.White
        Me.CodeLbl28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl28.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl28.Location = New System.Drawing.Point(291, 542)
        Me.CodeLbl28.Name = "CodeLbl28"
        Me.CodeLbl28.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl28.TabIndex = 363
        Me.CodeLbl28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl27
        '
        Me.CodeLbl27.BackColor = System.Drawing.Color.White
        Me.CodeLbl27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl27.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl27.Location = New System.Drawing.Point(291, 522)
        Me.CodeLbl27.Name = "CodeLbl27"
        Me.CodeLbl27.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl27.TabIndex = 362
        Me.CodeLbl27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl26
        '
        Me.CodeLbl26.BackColor = System.Drawing.Color.White
        Me.CodeLbl26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl26.Location = New System.Drawing.Point(291, 502)
        Me.CodeLbl26.Name = "CodeLbl26"
        Me.CodeLbl26.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl26.TabIndex = 361
        Me.CodeLbl26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl25
        '
        Me.CodeLbl25.BackColor = System.Drawing.Color.White
        Me.CodeLbl25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl25.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl25.Location = New System.Drawing.Point(291, 482)
        Me.CodeLbl25.Name = "CodeLbl25"
        Me.CodeLbl25.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl25.TabIndex = 360
        Me.CodeLbl25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl24
        '
        Me.CodeLbl24.BackColor = System.Drawing.Color.White
        Me.CodeLbl24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl24.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl24.Location = New System.Drawing.Point(291, 462)
        Me.CodeLbl24.Name = "CodeLbl24"
        Me.CodeLbl24.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl24.TabIndex = 359
        Me.CodeLbl24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl23
        '
        Me.CodeLbl23.BackColor = System.Drawing.Color.White
        Me.CodeLbl23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl23.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl23.Location = New System.Drawing.Point(291, 442)
        Me.CodeLbl23.Name = "CodeLbl23"
        Me.CodeLbl23.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl23.TabIndex = 358
        Me.CodeLbl23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl22
        '
        Me.CodeLbl22.BackColor = System.Drawing.Color.White
        Me.CodeLbl22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl22.Location = New System.Drawing.Point(291, 422)
        Me.CodeLbl22.Name = "CodeLbl22"
        Me.CodeLbl22.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl22.TabIndex = 357
        Me.CodeLbl22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl21
        '
        Me.CodeLbl21.BackColor = System.Drawing.Color.White
        Me.CodeLbl21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl21.Location = New System.Drawing.Point(291, 402)
        Me.CodeLbl21.Name = "CodeLbl21"
        Me.CodeLbl21.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl21.TabIndex = 356
        Me.CodeLbl21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl20
        '
        Me.CodeLbl20.BackColor = System.Drawing.Color.White
        Me.CodeLbl20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl20.Location = New System.Drawing.Point(291, 382)
        Me.CodeLbl20.Name = "CodeLbl20"
        Me.CodeLbl20.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl20.TabIndex = 355
        Me.CodeLbl20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl19
        '
        Me.CodeLbl19.BackColor = System.Drawing.Color.White
        Me.CodeLbl19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl19.Location = New System.Drawing.Point(291, 362)
        Me.CodeLbl19.Name = "CodeLbl19"
        Me.CodeLbl19.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl19.TabIndex = 354
        Me.CodeLbl19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl18
        '
        Me.CodeLbl18.BackColor = System.Drawing.Color.White
        Me.CodeLbl18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl18.Location = New System.Drawing.Point(291, 342)
        Me.CodeLbl18.Name = "CodeLbl18"
        Me.CodeLbl18.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl18.TabIndex = 353
        Me.CodeLbl18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl17
        '
        Me.CodeLbl17.BackColor = System.Drawing.Color.White
        Me.CodeLbl17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl17.Location = New System.Drawing.Point(291, 322)
        Me.CodeLbl17.Name = "CodeLbl17"
        Me.CodeLbl17.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl17.TabIndex = 352
        Me.CodeLbl17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeLbl16
        '
        Me.CodeLbl16.BackColor = System.Drawing.Color.White
        Me.CodeLbl16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLbl16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CodeLbl16.Location = New System.Drawing.Point(291, 302)
        Me.CodeLbl16.Name = "CodeLbl16"
        Me.CodeLbl16.Size = New System.Drawing.Size(69, 21)
        Me.CodeLbl16.TabIndex = 351
        Me.CodeLbl16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateLbl30
        '
        Me.DateLbl30.BackColor = System.Drawing.Color.White
        Me.DateLbl30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl30.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateLbl30.Location = New System.Drawing.Point(3, 582)
        Me.DateLbl30.Name = "DateLbl30"
        Me.DateLbl30.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl30.TabIndex = 350
        Me.DateLbl30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl29
        '
        Me.DateLbl29.BackColor = System.Drawing.Color.White
        Me.DateLbl29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl29.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateLbl29.Location = New System.Drawing.Point(3, 562)
        Me.DateLbl29.Name = "DateLbl29"
        Me.DateLbl29.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl29.TabIndex = 349
        Me.DateLbl29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl28
        '
        Me.DateLbl28.BackColor = System.Drawing.Color.White
        Me.DateLbl28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl28.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateLbl28.Location = New System.Drawing.Point(3, 542)
        Me.DateLbl28.Name = "DateLbl28"
        Me.DateLbl28.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl28.TabIndex = 348
        Me.DateLbl28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl27
        '
        Me.DateLbl27.BackColor = System.Drawing.Color.White
        Me.DateLbl27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl27.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl27.Location = New System.Drawing.Point(3, 522)
        Me.DateLbl27.Name = "DateLbl27"
        Me.DateLbl27.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl27.TabIndex = 347
        Me.DateLbl27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl26
        '
        Me.DateLbl26.BackColor = System.Drawing.Color.White
        Me.DateLbl26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl26.Location = New System.Drawing.Point(3, 502)
        Me.DateLbl26.Name = "DateLbl26"
        Me.DateLbl26.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl26.TabIndex = 346
        Me.DateLbl26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl25
        '
        Me.DateLbl25.BackColor = System.Drawing.Color.White
        Me.DateLbl25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl25.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl25.Location = New System.Drawing.Point(3, 482)
        Me.DateLbl25.Name = "DateLbl25"
        Me.DateLbl25.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl25.TabIndex = 345
        Me.DateLbl25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl24
        '
        Me.DateLbl24.BackColor = System.Drawing.Color.White
        Me.DateLbl24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl24.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl24.Location = New System.Drawing.Point(3, 462)
        Me.DateLbl24.Name = "DateLbl24"
        Me.DateLbl24.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl24.TabIndex = 344
        Me.DateLbl24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl23
        '
        Me.DateLbl23.BackColor = System.Drawing.Color.White
        Me.DateLbl23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl23.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl23.Location = New System.Drawing.Point(3, 442)
        Me.DateLbl23.Name = "DateLbl23"
        Me.DateLbl23.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl23.TabIndex = 343
        Me.DateLbl23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl22
        '
        Me.DateLbl22.BackColor = System.Drawing.Color.White
        Me.DateLbl22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl22.Location = New System.Drawing.Point(3, 422)
        Me.DateLbl22.Name = "DateLbl22"
        Me.DateLbl22.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl22.TabIndex = 342
        Me.DateLbl22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl21
        '
        Me.DateLbl21.BackColor = System.Drawing.Color.White
        Me.DateLbl21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl21.Location = New System.Drawing.Point(3, 402)
        Me.DateLbl21.Name = "DateLbl21"
        Me.DateLbl21.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl21.TabIndex = 341
        Me.DateLbl21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl20
        '
        Me.DateLbl20.BackColor = System.Drawing.Color.White
        Me.DateLbl20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl20.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl20.Location = New System.Drawing.Point(3, 382)
        Me.DateLbl20.Name = "DateLbl20"
        Me.DateLbl20.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl20.TabIndex = 340
        Me.DateLbl20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl19
        '
        Me.DateLbl19.BackColor = System.Drawing.Color.White
        Me.DateLbl19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl19.Location = New System.Drawing.Point(3, 362)
        Me.DateLbl19.Name = "DateLbl19"
        Me.DateLbl19.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl19.TabIndex = 339
        Me.DateLbl19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl18
        '
        Me.DateLbl18.BackColor = System.Drawing.Color.White
        Me.DateLbl18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl18.Location = New System.Drawing.Point(3, 342)
        Me.DateLbl18.Name = "DateLbl18"
        Me.DateLbl18.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl18.TabIndex = 338
        Me.DateLbl18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl17
        '
        Me.DateLbl17.BackColor = System.Drawing.Color.White
        Me.DateLbl17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl17.Location = New System.Drawing.Point(3, 322)
        Me.DateLbl17.Name = "DateLbl17"
        Me.DateLbl17.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl17.TabIndex = 337
        Me.DateLbl17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateLbl16
        '
        Me.DateLbl16.BackColor = System.Drawing.Color.White
        Me.DateLbl16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLbl16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateLbl16.Location = New System.Drawing.Point(3, 302)
        Me.DateLbl16.Name = "DateLbl16"
        Me.DateLbl16.Size = New System.Drawing.Size(165, 21)
        Me.DateLbl16.TabIndex = 336
        Me.DateLbl16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(492, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(22, 23)
        Me.Button3.TabIndex = 560
        Me.Button3.Text = "℡"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(492, 22)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(22, 23)
        Me.Button4.TabIndex = 561
        Me.Button4.Text = "℡"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(492, 63)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(22, 23)
        Me.Button5.TabIndex = 563
        Me.Button5.Text = "℡"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(492, 41)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 23)
        Me.Button6.TabIndex = 562
        Me.Button6.Text = "℡"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(492, 104)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(22, 23)
        Me.Button7.TabIndex = 565
        Me.Button7.Text = "℡"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.Location = New System.Drawing.Point(492, 82)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(22, 23)
        Me.Button8.TabIndex = 564
        Me.Button8.Text = "℡"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(492, 142)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(22, 23)
        Me.Button9.TabIndex = 567
        Me.Button9.Text = "℡"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(492, 120)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(22, 23)
        Me.Button10.TabIndex = 566
        Me.Button10.Text = "℡"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(492, 182)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(22, 23)
        Me.Button11.TabIndex = 569
        Me.Button11.Text = "℡"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(492, 160)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(22, 23)
        Me.Button12.TabIndex = 568
        Me.Button12.Text = "℡"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(492, 223)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(22, 23)
        Me.Button13.TabIndex = 571
        Me.Button13.Text = "℡"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(492, 201)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(22, 23)
        Me.Button14.TabIndex = 570
        Me.Button14.Text = "℡"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button15.Location = New System.Drawing.Point(492, 263)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(22, 23)
        Me.Button15.TabIndex = 573
        Me.Button15.Text = "℡"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button16.Location = New System.Drawing.Point(492, 241)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(22, 23)
        Me.Button16.TabIndex = 572
        Me.Button16.Text = "℡"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button17.Location = New System.Drawing.Point(492, 302)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(22, 23)
        Me.Button17.TabIndex = 575
        Me.Button17.Text = "℡"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button18.Location = New System.Drawing.Point(492, 280)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(22, 23)
        Me.Button18.TabIndex = 574
        Me.Button18.Text = "℡"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button19.Location = New System.Drawing.Point(492, 340)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(22, 23)
        Me.Button19.TabIndex = 577
        Me.Button19.Text = "℡"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button20.Location = New System.Drawing.Point(492, 318)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(22, 23)
        Me.Button20.TabIndex = 576
        Me.Button20.Text = "℡"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button21.Location = New System.Drawing.Point(492, 437)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(22, 23)
        Me.Button21.TabIndex = 582
        Me.Button21.Text = "℡"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button22.Location = New System.Drawing.Point(492, 415)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(22, 23)
        Me.Button22.TabIndex = 581
        Me.Button22.Text = "℡"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button23.Location = New System.Drawing.Point(492, 399)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(22, 23)
        Me.Button23.TabIndex = 580
        Me.Button23.Text = "℡"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button24.Location = New System.Drawing.Point(492, 377)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(22, 23)
        Me.Button24.TabIndex = 579
        Me.Button24.Text = "℡"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button25.Location = New System.Drawing.Point(492, 360)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(22, 23)
        Me.Button25.TabIndex = 578
        Me.Button25.Text = "℡"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button26.Location = New System.Drawing.Point(492, 539)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(22, 23)
        Me.Button26.TabIndex = 587
        Me.Button26.Text = "℡"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button27.Location = New System.Drawing.Point(492, 517)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(22, 23)
        Me.Button27.TabIndex = 586
        Me.Button27.Text = "℡"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button28.Location = New System.Drawing.Point(492, 501)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(22, 23)
        Me.Button28.TabIndex = 585
        Me.Button28.Text = "℡"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button29.Location = New System.Drawing.Point(492, 479)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(22, 23)
        Me.Button29.TabIndex = 584
        Me.Button29.Text = "℡"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button30.Location = New System.Drawing.Point(492, 462)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(22, 23)
        Me.Button30.TabIndex = 583
        Me.Button30.Text = "℡"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button31.Location = New System.Drawing.Point(492, 582)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(22, 22)
        Me.Button31.TabIndex = 589
        Me.Button31.Text = "℡"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button32.Location = New System.Drawing.Point(492, 560)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(22, 23)
        Me.Button32.TabIndex = 588
        Me.Button32.Text = "℡"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button33.Location = New System.Drawing.Point(469, 583)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(22, 23)
        Me.Button33.TabIndex = 619
        Me.Button33.Text = "℡"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button34.Location = New System.Drawing.Point(469, 561)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(22, 23)
        Me.Button34.TabIndex = 618
        Me.Button34.Text = "℡"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Button35
        '
        Me.Button35.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button35.Location = New System.Drawing.Point(469, 540)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(22, 23)
        Me.Button35.TabIndex = 617
        Me.Button35.Text = "℡"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Button36
        '
        Me.Button36.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button36.Location = New System.Drawing.Point(469, 518)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(22, 23)
        Me.Button36.TabIndex = 616
        Me.Button36.Text = "℡"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button37.Location = New System.Drawing.Point(469, 502)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(22, 23)
        Me.Button37.TabIndex = 615
        Me.Button37.Text = "℡"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button38.Location = New System.Drawing.Point(469, 480)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(22, 23)
        Me.Button38.TabIndex = 614
        Me.Button38.Text = "℡"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button39.Location = New System.Drawing.Point(469, 463)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(22, 23)
        Me.Button39.TabIndex = 613
        Me.Button39.Text = "℡"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button40.Location = New System.Drawing.Point(469, 438)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(22, 23)
        Me.Button40.TabIndex = 612
        Me.Button40.Text = "℡"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button41.Location = New System.Drawing.Point(469, 416)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(22, 23)
        Me.Button41.TabIndex = 611
        Me.Button41.Text = "℡"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button42.Location = New System.Drawing.Point(469, 400)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(22, 23)
        Me.Button42.TabIndex = 610
        Me.Button42.Text = "℡"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button43.Location = New System.Drawing.Point(469, 378)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(22, 23)
        Me.Button43.TabIndex = 609
        Me.Button43.Text = "℡"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button44.Location = New System.Drawing.Point(469, 361)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(22, 23)
        Me.Button44.TabIndex = 608
        Me.Button44.Text = "℡"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button45.Location = New System.Drawing.Point(469, 341)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(22, 23)
        Me.Button45.TabIndex = 607
        Me.Button45.Text = "℡"
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button46.Location = New System.Drawing.Point(469, 319)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(22, 23)
        Me.Button46.TabIndex = 606
        Me.Button46.Text = "℡"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button47.Location = New System.Drawing.Point(469, 303)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(22, 23)
        Me.Button47.TabIndex = 605
        Me.Button47.Text = "℡"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button48.Location = New System.Drawing.Point(469, 281)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(22, 23)
        Me.Button48.TabIndex = 604
        Me.Button48.Text = "℡"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Button49
        '
        Me.Button49.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button49.Location = New System.Drawing.Point(469, 264)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(22, 23)
        Me.Button49.TabIndex = 603
        Me.Button49.Text = "℡"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'Button50
        '
        Me.Button50.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button50.Location = New System.Drawing.Point(469, 242)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(22, 23)
        Me.Button50.TabIndex = 602
        Me.Button50.Text = "℡"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button51.Location = New System.Drawing.Point(469, 224)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(22, 23)
        Me.Button51.TabIndex = 601
        Me.Button51.Text = "℡"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button52.Location = New System.Drawing.Point(469, 202)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(22, 23)
        Me.Button52.TabIndex = 600
        Me.Button52.Text = "℡"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button53.Location = New System.Drawing.Point(469, 183)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(22, 23)
        Me.Button53.TabIndex = 599
        Me.Button53.Text = "℡"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button54.Location = New System.Drawing.Point(469, 161)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(22, 23)
        Me.Button54.TabIndex = 598
        Me.Button54.Text = "℡"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button55.Location = New System.Drawing.Point(469, 143)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(22, 23)
        Me.Button55.TabIndex = 597
        Me.Button55.Text = "℡"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Button56
        '
        Me.Button56.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button56.Location = New System.Drawing.Point(469, 121)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(22, 23)
        Me.Button56.TabIndex = 596
        Me.Button56.Text = "℡"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button57
        '
        Me.Button57.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button57.Location = New System.Drawing.Point(469, 105)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(22, 23)
        Me.Button57.TabIndex = 595
        Me.Button57.Text = "℡"
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Button58
        '
        Me.Button58.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button58.Location = New System.Drawing.Point(469, 83)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(22, 23)
        Me.Button58.TabIndex = 594
        Me.Button58.Text = "℡"
        Me.Button58.UseVisualStyleBackColor = True
        '
        'Button59
        '
        Me.Button59.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button59.Location = New System.Drawing.Point(469, 64)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(22, 23)
        Me.Button59.TabIndex = 593
        Me.Button59.Text = "℡"
        Me.Button59.UseVisualStyleBackColor = True
        '
        'Button60
        '
        Me.Button60.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button60.Location = New System.Drawing.Point(469, 42)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(22, 23)
        Me.Button60.TabIndex = 592
        Me.Button60.Text = "℡"
        Me.Button60.UseVisualStyleBackColor = True
        '
        'Button61
        '
        Me.Button61.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button61.Location = New System.Drawing.Point(469, 23)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(22, 23)
        Me.Button61.TabIndex = 591
        Me.Button61.Text = "℡"
        Me.Button61.UseVisualStyleBackColor = True
        '
        'Button62
        '
        Me.Button62.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button62.Location = New System.Drawing.Point(469, 1)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(22, 23)
        Me.Button62.TabIndex = 590
        Me.Button62.Text = "℡"
        Me.Button62.UseVisualStyleBackColor = True
        '
        'Wnd_CTI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 579)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.Button35)
        Me.Controls.Add(Me.Button36)
        Me.Controls.Add(Me.Button37)
        Me.Controls.Add(Me.Button38)
        Me.Controls.Add(Me.Button39)
        Me.Controls.Add(Me.Button40)
        Me.Controls.Add(Me.Button41)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Button43)
        Me.Controls.Add(Me.Button44)
        Me.Controls.Add(Me.Button45)
        Me.Controls.Add(Me.Button46)
        Me.Controls.Add(Me.Button47)
        Me.Controls.Add(Me.Button48)
        Me.Controls.Add(Me.Button49)
        Me.Controls.Add(Me.Button50)
        Me.Controls.Add(Me.Button51)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.Button53)
        Me.Controls.Add(Me.Button54)
        Me.Controls.Add(Me.Button55)
        Me.Controls.Add(Me.Button56)
        Me.Controls.Add(Me.Button57)
        Me.Controls.Add(Me.Button58)
        Me.Controls.Add(Me.Button59)
        Me.Controls.Add(Me.Button60)
        Me.Controls.Add(Me.Button61)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.NameLbl30)
        Me.Controls.Add(Me.NameLbl29)
        Me.Controls.Add(Me.NameLbl28)
        Me.Controls.Add(Me.NameLbl27)
        Me.Controls.Add(Me.NameLbl26)
        Me.Controls.Add(Me.NameLbl25)
        Me.Controls.Add(Me.NameLbl24)
        Me.Controls.Add(Me.NameLbl23)
        Me.Controls.Add(Me.NameLbl22)
        Me.Controls.Add(Me.NameLbl21)
        Me.Controls.Add(Me.NameLbl20)
        Me.Controls.Add(Me.NameLbl19)
        Me.Controls.Add(Me.NameLbl18)
        Me.Controls.Add(Me.NameLbl17)
        Me.Controls.Add(Me.NameLbl16)
        Me.Controls.Add(Me.DTelLbl30)
        Me.Controls.Add(Me.DTelLbl29)
        Me.Controls.Add(Me.DTelLbl28)
        Me.Controls.Add(Me.DTelLbl27)
        Me.Controls.Add(Me.DTelLbl26)
        Me.Controls.Add(Me.DTelLbl25)
        Me.Controls.Add(Me.DTelLbl24)
        Me.Controls.Add(Me.DTelLbl23)
        Me.Controls.Add(Me.DTelLbl22)
        Me.Controls.Add(Me.DTelLbl21)
        Me.Controls.Add(Me.DTelLbl20)
        Me.Controls.Add(Me.DTelLbl19)
        Me.Controls.Add(Me.DTelLbl18)
        Me.Controls.Add(Me.DTelLbl17)
        Me.Controls.Add(Me.DTelLbl16)
        Me.Controls.Add(Me.CodeLbl30)
        Me.Controls.Add(Me.CodeLbl29)
        Me.Controls.Add(Me.CodeLbl28)
        Me.Controls.Add(Me.CodeLbl27)
        Me.Controls.Add(Me.CodeLbl26)
        Me.Controls.Add(Me.CodeLbl25)
        Me.Controls.Add(Me.CodeLbl24)
        Me.Controls.Add(Me.CodeLbl23)
        Me.Controls.Add(Me.CodeLbl22)
        Me.Controls.Add(Me.CodeLbl21)
        Me.Controls.Add(Me.CodeLbl20)
        Me.Controls.Add(Me.CodeLbl19)
        Me.Controls.Add(Me.CodeLbl18)
        Me.Controls.Add(Me.CodeLbl17)
        Me.Controls.Add(Me.CodeLbl16)
        Me.Controls.Add(Me.DateLbl30)
        Me.Controls.Add(Me.DateLbl29)
        Me.Controls.Add(Me.DateLbl28)
        Me.Controls.Add(Me.DateLbl27)
        Me.Controls.Add(Me.DateLbl26)
        Me.Controls.Add(Me.DateLbl25)
        Me.Controls.Add(Me.DateLbl24)
        Me.Controls.Add(Me.DateLbl23)
        Me.Controls.Add(Me.DateLbl22)
        Me.Controls.Add(Me.DateLbl21)
        Me.Controls.Add(Me.DateLbl20)
        Me.Controls.Add(Me.DateLbl19)
        Me.Controls.Add(Me.DateLbl18)
        Me.Controls.Add(Me.DateLbl17)
        Me.Controls.Add(Me.DateLbl16)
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
        Me.Controls.Add(Me.DTelLbl15)
        Me.Controls.Add(Me.DTelLbl14)
        Me.Controls.Add(Me.DTelLbl13)
        Me.Controls.Add(Me.DTelLbl12)
        Me.Controls.Add(Me.DTelLbl11)
        Me.Controls.Add(Me.DTelLbl10)
        Me.Controls.Add(Me.DTelLbl9)
        Me.Controls.Add(Me.DTelLbl8)
        Me.Controls.Add(Me.DTelLbl7)
        Me.Controls.Add(Me.DTelLbl6)
        Me.Controls.Add(Me.DTelLbl5)
        Me.Controls.Add(Me.DTelLbl4)
        Me.Controls.Add(Me.DTelLbl3)
        Me.Controls.Add(Me.DTelLbl2)
        Me.Controls.Add(Me.DTelLbl1)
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
        Me.Controls.Add(Me.DateLbl15)
        Me.Controls.Add(Me.DateLbl14)
        Me.Controls.Add(Me.DateLbl13)
        Me.Controls.Add(Me.DateLbl12)
        Me.Controls.Add(Me.DateLbl11)
        Me.Controls.Add(Me.DateLbl10)
        Me.Controls.Add(Me.DateLbl9)
        Me.Controls.Add(Me.DateLbl8)
        Me.Controls.Add(Me.DateLbl7)
        Me.Controls.Add(Me.DateLbl6)
        Me.Controls.Add(Me.DateLbl5)
        Me.Controls.Add(Me.DateLbl4)
        Me.Controls.Add(Me.DateLbl3)
        Me.Controls.Add(Me.DateLbl2)
        Me.Controls.Add(Me.DateLbl1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 617)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(260, 260)
        Me.Name = "Wnd_CTI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CTI(着信履歴)"
        Me.ResumeLayout(False)

    End Sub

End Class
