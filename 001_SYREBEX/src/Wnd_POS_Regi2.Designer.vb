<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wnd_POS_Regi2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wnd_POS_Regi2))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.RefTxt1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SLabel3 = New System.Windows.Forms.Label()
        Me.SLabel1 = New System.Windows.Forms.Label()
        Me.SLabel4 = New System.Windows.Forms.Label()
        Me.RefTxt2 = New System.Windows.Forms.TextBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.SLabel12 = New System.Windows.Forms.Label()
        Me.SLabel11 = New System.Windows.Forms.Label()
        Me.SLabel10 = New System.Windows.Forms.Label()
        Me.SLabel9 = New System.Windows.Forms.Label()
        Me.SLabel8 = New System.Windows.Forms.Label()
        Me.SLabel7 = New System.Windows.Forms.Label()
        Me.SLabel6 = New System.Windows.Forms.Label()
        Me.SLabel5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.KLbl3 = New System.Windows.Forms.Label()
        Me.KLbl2 = New System.Windows.Forms.Label()
        Me.KLbl1 = New System.Windows.Forms.Label()
        Me.TksButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(437, 309)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(117, 48)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "F9:閉じる"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(319, 309)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(117, 48)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "0"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'RefTxt1
        '
        Me.RefTxt1.BackColor = System.Drawing.Color.Blue
        Me.RefTxt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt1.ForeColor = System.Drawing.Color.White
        Me.RefTxt1.Location = New System.Drawing.Point(107, 98)
        Me.RefTxt1.Name = "RefTxt1"
        Me.RefTxt1.Size = New System.Drawing.Size(198, 28)
        Me.RefTxt1.TabIndex = 0
        Me.RefTxt1.Text = "9999/99/99"
        Me.RefTxt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Gray
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(-24, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(666, 27)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "レジ精算"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SLabel3
        '
        Me.SLabel3.BackColor = System.Drawing.Color.Transparent
        Me.SLabel3.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel3.ForeColor = System.Drawing.Color.Blue
        Me.SLabel3.Location = New System.Drawing.Point(2, 101)
        Me.SLabel3.Name = "SLabel3"
        Me.SLabel3.Size = New System.Drawing.Size(102, 21)
        Me.SLabel3.TabIndex = 24
        Me.SLabel3.Text = "売上金額"
        '
        'SLabel1
        '
        Me.SLabel1.BackColor = System.Drawing.Color.Transparent
        Me.SLabel1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel1.ForeColor = System.Drawing.Color.Black
        Me.SLabel1.Location = New System.Drawing.Point(4, 133)
        Me.SLabel1.Name = "SLabel1"
        Me.SLabel1.Size = New System.Drawing.Size(102, 21)
        Me.SLabel1.TabIndex = 26
        Me.SLabel1.Text = "お預かり"
        '
        'SLabel4
        '
        Me.SLabel4.BackColor = System.Drawing.Color.Transparent
        Me.SLabel4.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel4.ForeColor = System.Drawing.Color.Red
        Me.SLabel4.Location = New System.Drawing.Point(26, 168)
        Me.SLabel4.Name = "SLabel4"
        Me.SLabel4.Size = New System.Drawing.Size(79, 21)
        Me.SLabel4.TabIndex = 28
        Me.SLabel4.Text = "お釣り"
        '
        'RefTxt2
        '
        Me.RefTxt2.BackColor = System.Drawing.Color.White
        Me.RefTxt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefTxt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefTxt2.ForeColor = System.Drawing.Color.Red
        Me.RefTxt2.Location = New System.Drawing.Point(107, 161)
        Me.RefTxt2.Name = "RefTxt2"
        Me.RefTxt2.Size = New System.Drawing.Size(198, 28)
        Me.RefTxt2.TabIndex = 27
        Me.RefTxt2.Text = "9999/99/99"
        Me.RefTxt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrintDocument1
        '
        '
        'SerialPort1
        '
        '
        'SerialPort2
        '
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label56)
        Me.Panel2.Location = New System.Drawing.Point(114, 163)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(376, 106)
        Me.Panel2.TabIndex = 567
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(46, 39)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(302, 27)
        Me.Label56.TabIndex = 17
        Me.Label56.Text = "レシート発行中・・・"
        '
        'SLabel12
        '
        Me.SLabel12.BackColor = System.Drawing.Color.Transparent
        Me.SLabel12.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel12.ForeColor = System.Drawing.Color.MediumOrchid
        Me.SLabel12.Location = New System.Drawing.Point(183, 290)
        Me.SLabel12.Name = "SLabel12"
        Me.SLabel12.Size = New System.Drawing.Size(121, 25)
        Me.SLabel12.TabIndex = 575
        Me.SLabel12.Text = "999999"
        Me.SLabel12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SLabel11
        '
        Me.SLabel11.BackColor = System.Drawing.Color.MediumOrchid
        Me.SLabel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SLabel11.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel11.ForeColor = System.Drawing.Color.White
        Me.SLabel11.Location = New System.Drawing.Point(181, 253)
        Me.SLabel11.Name = "SLabel11"
        Me.SLabel11.Size = New System.Drawing.Size(123, 32)
        Me.SLabel11.TabIndex = 574
        Me.SLabel11.Text = "999999"
        Me.SLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SLabel10
        '
        Me.SLabel10.BackColor = System.Drawing.Color.Purple
        Me.SLabel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SLabel10.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel10.ForeColor = System.Drawing.Color.MistyRose
        Me.SLabel10.Location = New System.Drawing.Point(181, 222)
        Me.SLabel10.Name = "SLabel10"
        Me.SLabel10.Size = New System.Drawing.Size(123, 31)
        Me.SLabel10.TabIndex = 573
        Me.SLabel10.Text = "999999"
        Me.SLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SLabel9
        '
        Me.SLabel9.BackColor = System.Drawing.Color.Transparent
        Me.SLabel9.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel9.ForeColor = System.Drawing.Color.MediumOrchid
        Me.SLabel9.Location = New System.Drawing.Point(183, 202)
        Me.SLabel9.Name = "SLabel9"
        Me.SLabel9.Size = New System.Drawing.Size(121, 25)
        Me.SLabel9.TabIndex = 572
        Me.SLabel9.Text = "999999"
        Me.SLabel9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SLabel8
        '
        Me.SLabel8.BackColor = System.Drawing.Color.Transparent
        Me.SLabel8.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel8.ForeColor = System.Drawing.Color.MediumOrchid
        Me.SLabel8.Location = New System.Drawing.Point(102, 289)
        Me.SLabel8.Name = "SLabel8"
        Me.SLabel8.Size = New System.Drawing.Size(88, 25)
        Me.SLabel8.TabIndex = 571
        Me.SLabel8.Text = "現在P"
        '
        'SLabel7
        '
        Me.SLabel7.BackColor = System.Drawing.Color.Transparent
        Me.SLabel7.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel7.ForeColor = System.Drawing.Color.MediumOrchid
        Me.SLabel7.Location = New System.Drawing.Point(56, 259)
        Me.SLabel7.Name = "SLabel7"
        Me.SLabel7.Size = New System.Drawing.Size(119, 24)
        Me.SLabel7.TabIndex = 570
        Me.SLabel7.Text = "今回獲得P"
        '
        'SLabel6
        '
        Me.SLabel6.BackColor = System.Drawing.Color.Transparent
        Me.SLabel6.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel6.ForeColor = System.Drawing.Color.MediumOrchid
        Me.SLabel6.Location = New System.Drawing.Point(56, 229)
        Me.SLabel6.Name = "SLabel6"
        Me.SLabel6.Size = New System.Drawing.Size(119, 22)
        Me.SLabel6.TabIndex = 569
        Me.SLabel6.Text = "今回利用P"
        '
        'SLabel5
        '
        Me.SLabel5.BackColor = System.Drawing.Color.Transparent
        Me.SLabel5.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SLabel5.ForeColor = System.Drawing.Color.MediumOrchid
        Me.SLabel5.Location = New System.Drawing.Point(103, 202)
        Me.SLabel5.Name = "SLabel5"
        Me.SLabel5.Size = New System.Drawing.Size(76, 25)
        Me.SLabel5.TabIndex = 568
        Me.SLabel5.Text = "保有P"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(55, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 21)
        Me.Label13.TabIndex = 578
        Me.Label13.Text = "区分"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(55, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 21)
        Me.Label14.TabIndex = 579
        Me.Label14.Text = "分類"
        '
        'KLbl3
        '
        Me.KLbl3.BackColor = System.Drawing.Color.Thistle
        Me.KLbl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl3.Location = New System.Drawing.Point(313, 30)
        Me.KLbl3.Name = "KLbl3"
        Me.KLbl3.Size = New System.Drawing.Size(241, 28)
        Me.KLbl3.TabIndex = 582
        Me.KLbl3.Text = "3:信販(ｸﾚｼﾞｯﾄｶｰﾄﾞ)"
        Me.KLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KLbl2
        '
        Me.KLbl2.BackColor = System.Drawing.Color.Lime
        Me.KLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl2.Location = New System.Drawing.Point(224, 30)
        Me.KLbl2.Name = "KLbl2"
        Me.KLbl2.Size = New System.Drawing.Size(86, 28)
        Me.KLbl2.TabIndex = 581
        Me.KLbl2.Text = "2:掛売"
        Me.KLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KLbl1
        '
        Me.KLbl1.BackColor = System.Drawing.Color.Cyan
        Me.KLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KLbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KLbl1.Location = New System.Drawing.Point(133, 30)
        Me.KLbl1.Name = "KLbl1"
        Me.KLbl1.Size = New System.Drawing.Size(88, 28)
        Me.KLbl1.TabIndex = 580
        Me.KLbl1.Text = "1:現金"
        Me.KLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TksButton
        '
        Me.TksButton.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TksButton.Location = New System.Drawing.Point(165, 62)
        Me.TksButton.Name = "TksButton"
        Me.TksButton.Size = New System.Drawing.Size(37, 30)
        Me.TksButton.TabIndex = 583
        Me.TksButton.Text = "▼"
        Me.TksButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(204, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(346, 29)
        Me.Label1.TabIndex = 584
        Me.Label1.Text = "○○　○○○○(○○P)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(378, 90)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 52)
        Me.Button3.TabIndex = 585
        Me.Button3.Text = "７"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(437, 90)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(58, 52)
        Me.Button4.TabIndex = 586
        Me.Button4.Text = "８"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(496, 90)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(58, 52)
        Me.Button5.TabIndex = 587
        Me.Button5.Text = "９"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.Location = New System.Drawing.Point(378, 143)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(58, 52)
        Me.Button8.TabIndex = 588
        Me.Button8.Text = "４"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(437, 143)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 52)
        Me.Button7.TabIndex = 589
        Me.Button7.Text = "５"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(496, 143)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(58, 52)
        Me.Button6.TabIndex = 590
        Me.Button6.Text = "６"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(378, 197)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(58, 52)
        Me.Button11.TabIndex = 591
        Me.Button11.Text = "１"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(437, 197)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(58, 52)
        Me.Button10.TabIndex = 592
        Me.Button10.Text = "２"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(496, 197)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(58, 52)
        Me.Button9.TabIndex = 593
        Me.Button9.Text = "３"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(378, 251)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(58, 52)
        Me.Button12.TabIndex = 594
        Me.Button12.Text = "０"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(496, 251)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(58, 52)
        Me.Button13.TabIndex = 595
        Me.Button13.Text = "C"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(437, 251)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(58, 52)
        Me.Button14.TabIndex = 596
        Me.Button14.Text = "00"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(107, 30)
        Me.TextBox1.MaxLength = 1
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(23, 28)
        Me.TextBox1.TabIndex = 597
        Me.TextBox1.Text = "********"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(107, 63)
        Me.TextBox2.MaxLength = 10
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(57, 28)
        Me.TextBox2.TabIndex = 598
        Me.TextBox2.Text = "********"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(107, 129)
        Me.TextBox3.MaxLength = 20
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(198, 28)
        Me.TextBox3.TabIndex = 599
        Me.TextBox3.Text = "********"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Wnd_POS_Regi2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 369)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TksButton)
        Me.Controls.Add(Me.KLbl3)
        Me.Controls.Add(Me.KLbl2)
        Me.Controls.Add(Me.KLbl1)
        Me.Controls.Add(Me.SLabel12)
        Me.Controls.Add(Me.SLabel11)
        Me.Controls.Add(Me.SLabel10)
        Me.Controls.Add(Me.SLabel9)
        Me.Controls.Add(Me.SLabel8)
        Me.Controls.Add(Me.SLabel7)
        Me.Controls.Add(Me.SLabel6)
        Me.Controls.Add(Me.SLabel5)
        Me.Controls.Add(Me.SLabel4)
        Me.Controls.Add(Me.RefTxt2)
        Me.Controls.Add(Me.SLabel1)
        Me.Controls.Add(Me.SLabel3)
        Me.Controls.Add(Me.RefTxt1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wnd_POS_Regi2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "レジ精算"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RefTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SLabel3 As System.Windows.Forms.Label
    Friend WithEvents SLabel1 As System.Windows.Forms.Label
    Friend WithEvents SLabel4 As System.Windows.Forms.Label
    Friend WithEvents RefTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents SerialPort2 As System.IO.Ports.SerialPort
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents SLabel12 As System.Windows.Forms.Label
    Friend WithEvents SLabel11 As System.Windows.Forms.Label
    Friend WithEvents SLabel10 As System.Windows.Forms.Label
    Friend WithEvents SLabel9 As System.Windows.Forms.Label
    Friend WithEvents SLabel8 As System.Windows.Forms.Label
    Friend WithEvents SLabel7 As System.Windows.Forms.Label
    Friend WithEvents SLabel6 As System.Windows.Forms.Label
    Friend WithEvents SLabel5 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents KLbl3 As System.Windows.Forms.Label
    Friend WithEvents KLbl2 As System.Windows.Forms.Label
    Friend WithEvents KLbl1 As System.Windows.Forms.Label
    Friend WithEvents TksButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
End Class
