Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class Wnd_POS_Regi
    Inherits System.Windows.Forms.Form

#Region "メソッド"

#Region "データ読み込み"

    '品物情報を取得
    Private Sub GetSyohin(ByVal Code As String, ByVal N As Integer)
        Try
            Dim Cm As OleDbCommand   '//コマンド
            Dim Dr As OleDbDataReader    '//データリーダー
            Cm = Db.CreateCommand
            Cm.CommandText = "SELECT * FROM [Item] WHERE [Code]=?"
            ' A Nothing code is sent as an empty string.
            Cm.Parameters.AddWithValue("@Code", If(Code, ""))
            Dr = Cm.ExecuteReader()
            With ND(N)
                '//マスター有り
                If Dr.Read() Then
                    .ItemCode = Code
                    .ItemClass1Code = SRtrim(Dr("ItemClass1Code"))
                    .ItemClass2Code = SRtrim(Dr("ItemClass2Code"))
                    .Flag = SRtrim(Dr("Flag"))

                    ' Flag 2 keeps only the discount or premium mode and rate, with no quantity or
                    ' price. Val turns an empty or non-numeric Flag into 0, so such items fall to
                    ' Case Else as ordinary goods.
                    Select Case Val(.Flag)
                        Case 2
                            .ZeiKubun = SRtrim(Dr("TaxMode"))        '//売り税区分
                            .PKubun = SRtrim(Dr("PointMode"))           '//Ｐ区分
                            .P = ""    '//付与率
                            .WariMode = SRtrim(Dr("NebikiMode"))    '//割引・割増モード
                            .WariPar = SRtrim(Dr("Nebiki1"))    '//割引・割増率
                            .P1 = ""      '//単価１
                            .P2 = ""      '//単価２
                            .ItemName = SRtrim(Dr("ShortName"))       '//品名
                            .Suryo = ""   '//数量
                            .Unit = ""    '//単位
                            .Tanka = ""    '//単価
                            .Kingaku = ""  '//金額
                        Case 3
                            .ZeiKubun = SRtrim(Dr("TaxMode"))        '//売り税区分
                            .PKubun = SRtrim(Dr("PointMode"))           '//Ｐ区分
                            .P = ""    '//付与率
                            .WariMode = ""    '//割引・割増モード
                            .WariPar = ""    '//割引・割増率
                            .P1 = SRtrim(Dr("Nebiki2"))      '//単価１
                            .P2 = SRtrim(Dr("Nebiki3"))      '//単価２
                            .ItemName = SRtrim(Dr("ShortName"))       '//品名
                            .Suryo = SRtrim(Dr("Nebiki2"))   '//数量
                            .Unit = "Ｐ"    '//単位
                            ' Flag 3 builds a points line: quantity comes from Nebiki2, the price
                            ' is Nebiki3 negated and the amount equals that price. For example,
                            ' Nebiki3 "500" gives Tanka "-500" and Kingaku "-500".
                            .Tanka = (Val(GetNumStr(SRtrim(Dr("Nebiki3")))) * -1).ToString    '//単価
                            .Kingaku = .Tanka  '//金額
                        Case Else
                            .ZeiKubun = SRtrim(Dr("TaxMode"))        '//売り税区分
                            .PKubun = SRtrim(Dr("PointMode"))           '//Ｐ区分
                            .P = SRtrim(Dr("Point"))    '//付与率
                            .WariMode = SRtrim(Dr("WEnabled"))    '//割引・割増モード
                            .WariPar = ""    '//割引・割増率
                            .P1 = ""      '//単価１
                            .P2 = ""      '//単価２
                            .ItemName = SRtrim(Dr("ShortName"))       '//品名
                            .Suryo = "1"   '//数量
                            .Unit = SRtrim(Dr("Unit"))    '//単位
                            ' TankaRendo 1 maps Lank1 values 1 to 4 straight to Tanka1 to Tanka4.
                            ' TankaRendo 2 maps Lank2 in pairs: 1-2, 3-4, 5-6 and 7-8 go to Tanka1
                            ' to Tanka4, so rank 5 gives Tanka3. Any other rank, including an
                            ' empty one, gives Tanka5. TankaRendo 3 always uses Tanka1. For any
                            ' other TankaRendo, .Tanka is not assigned and keeps what ND(N)
                            ' already held.
                            Select Case TankaRendo
                                Case 1
                                    Select Case Val(TksDataSet.Lank1)
                                        Case 1
                                            .Tanka = SRtrim(Dr("Tanka1"))    '//単価
                                        Case 2
                                            .Tanka = SRtrim(Dr("Tanka2"))    '//単価
                                        Case 3
                                            .Tanka = SRtrim(Dr("Tanka3"))    '//単価
                                        Case 4
                                            .Tanka = SRtrim(Dr("Tanka4"))    '//単価
                                        Case Else
                                            .Tanka = SRtrim(Dr("Tanka5"))    '//単価
                                    End Select
                                Case 2
                                    Select Case Val(TksDataSet.Lank2)
                                        Case 1 To 2
                                            .Tanka = SRtrim(Dr("Tanka1"))    '//単価
                                        Case 3 To 4
                                            .Tanka = SRtrim(Dr("Tanka2"))    '//単価
                                        Case 5 To 6
                                            .Tanka = SRtrim(Dr("Tanka3"))    '//単価
                                        Case 7 To 8
                                            .Tanka = SRtrim(Dr("Tanka4"))    '//単価
                                        Case Else
                                            .Tanka = SRtrim(Dr("Tanka5"))    '//単価
                                    End Select
                                Case 3
                                    .Tanka = SRtrim(Dr("Tanka1"))    '//単価
                            End Select

                            ' Quantity is always 1 here, so the amount is the price as a number.
                            .Kingaku = Val(GetNumStr(.Suryo)) * Val(GetNumStr(.Tanka)) '//金額
                    End Select
                Else
                    '//マスター無し
                    .ItemCode = ""
                    .ItemClass1Code = ""
                    .ItemClass2Code = ""
                    .Flag = ""
                    .ZeiKubun = ""        '//売り税区分
                    .PKubun = ""           '//Ｐ区分
                    .P = ""    '//付与率
                    .WariMode = ""    '//割引・割増モード
                    .WariPar = ""    '//割引・割増率
                    .P1 = ""      '//単価１
                    .P2 = ""      '//単価２
                    .ItemName = ""       '//品名
                    .Suryo = ""   '//数量
                    .Unit = ""    '//単位
                    .Tanka = ""    '//単価
                    .Kingaku = ""  '//金額
                End If
            End With
            ' Closes the reader before the connection is used for another command.
            Dr.Close()
            Exit Sub
        Catch ex As Exception
            Stop
        End Try

        Exit Sub

    End Sub

#End Region

#Region "一覧データ更新"

    Private Function ResheetRegi(ByVal ID As String) As Integer

        Dim Cm As OleDbCommand
        Dim Tran As OleDbTransaction
        Dim ret As Integer = 0

        Dim WPos As New Wnd_POS_Regi2
        Dim LR As Integer

        LR = 0
        ' The dialog receives LR as -1 when points are disabled or PointP1 is 3, and as 0
        ' otherwise.
        If PointEnabled = 0 Or PointP1 = 3 Then
            LR = -1
        End If

        Call WPos.ShowDialog(Me, ID, _
                             Genkin, _
                             UriClass, _
                             Azukari, _
                             Tsurisen, _
                             TotalLbl.Text, _
                             LR, _
                             PointNow, _
                             PointUse, _
                             PointGet, _
                             Tks_GetPoint(TextBox(1).Text), _
                             Me.Top, _
                             Me.Left, _
                             Me.Height, _
                             Me.Width, _
                             Color_B _
                             )

        ' The dialog hands its results back through Cfg.WinStr slots 0 to 3, in this order. Val
        ' makes each stored value a plain number, and text Val cannot read becomes 0.
        Genkin = Val(GetNumStr(Cfg.WinStr(0))).ToString
        UriClass = Val(GetNumStr(Cfg.WinStr(1))).ToString
        Azukari = Val(GetNumStr(Cfg.WinStr(2))).ToString
        Tsurisen = Val(GetNumStr(Cfg.WinStr(3))).ToString

        ' The drawer total grows by cash received minus change. For example, 1000 received and 280
        ' change adds 720.
        Cfg.PosChange = Cfg.PosChange + Val(GetNumStr(Azukari)) - Val(GetNumStr(Tsurisen))
        MDBWriteWait()
        Try
            Cm = Db.CreateCommand
            Tran = Db.BeginTransaction
            Cm.Transaction = Tran

            '読込Sheet選択SQL作成
            Cm.CommandText = "UPDATE " + TABLENAME_MAIN + " SET" + _
                         "[Genkin]='" + GetSQLDD(Genkin) + "'," + _
                         "[UriClass]='" + GetSQLDD(UriClass) + "'," + _
                         "[Azukari]='" + GetSQLDD(Azukari) + "'," + _
                         "[Tsurisen]='" + GetSQLDD(Tsurisen) + "'" + _
                         " WHERE [Index]=?"
            ' Only the row index is bound as a parameter. OleDb binds "?" by position, so the name
            ' is only a label.
            Cm.Parameters.AddWithValue("@Index", If(ID, ""))
            Cm.ExecuteNonQuery()

            Tran.Commit()
        Catch ex As Exception
            Stop
        End Try
        ' This sits outside the Try, so it runs whether or not the update throws.
        MDBWriteWaitEnd()

        ' Always returns 0.
        Return ret

    End Function


#End Region

    ''' <summary>
    ''' Records each control's design position, size and font by its index in Me.Controls, so that
    ''' DrawControlsForm can scale from the originals rather than from already scaled values.
    ''' </summary>
    Private Sub SetControls()

        Dim C As Control
        Dim i As Integer

        CWidth = Me.Width
        CHeight = Me.Height

        i = 0
        For Each C In Me.Controls
            CObject(i) = C
            ' A control that throws while being read still takes an index.
            Try
                Cx1(i) = C.Left
                Cy1(i) = C.Top
                Cx2(i) = C.Width
                Cy2(i) = C.Height
                CFont(i) = C.Font
            Catch ex As Exception

            End Try

            If TypeOf C Is System.Windows.Forms.Label Then
                ' Only labels whose name starts with "L" or "l" are recoloured.
                If StrConv(C.Name.Substring(0, 1), VbStrConv.Uppercase) = "L" Then
                    If Cfg.PosWndColorFilter = 0 Then
                        C.ForeColor = Color.Gray
                    Else
                        C.ForeColor = Color.White
                    End If
                End If
            End If
            i += 1
        Next
        ' This enables DrawControlsForm, which does nothing until the originals are recorded.
        ControlsInit = 0
    End Sub

    Private Sub Wnd_POS_Regi_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call DrawControlsForm()
    End Sub

    Private Sub DrawControlsForm()

        If ControlsInit <> 0 Then Exit Sub

        Dim Hr As Single
        Dim i As Integer

        Dim VR As Single
        Dim VX As Single

        Dim x1 As Integer
        Dim x2 As Integer
        Dim y1 As Integer
        Dim y2 As Integer

        Dim F1 As Font

        Dim CVal As Integer

        ' Each axis scales on its own, while fonts use the smaller ratio so text does not outgrow
        ' its box. For example, 800x600 resized to 1200x600 gives VR 1.5, HR 1.0 and a font factor
        ' of 1.0.
        VR = Me.Width / CWidth  '//用紙の倍率(横幅)
        HR = Me.Height / CHeight   '//用紙の倍率(高さ)

        VX = VR '//用紙倍率

        If VR > HR Then VX = HR

        ' ObjectSize must not exceed the number of controls recorded by SetControls.
        For i = 0 To ObjectSize - 1
            Try
                x1 = (Cx1(i) * VR)  'X座標
                x2 = (Cx2(i) * VR)  '横幅
                y1 = (Cy1(i) * HR)  'Y座標
                y2 = (Cy2(i) * HR)  '高さ
                F1 = New Font(CFont(i).Name, (CFont(i).Size * VX)) 'フォント

                CObject(i).Left = x1
                CObject(i).Top = y1
                CObject(i).Width = x2
                CObject(i).Height = y2
                Try
                    CObject(i).font = F1
                Catch ex As Exception

                End Try
                ' Buttons are clipped to a rounded rectangle whose corner arcs sit in 20-pixel
                ' boxes, giving a radius of 10. The region is rebuilt on every paint because width
                ' and height change with scaling.
                If TypeOf CObject(i) Is System.Windows.Forms.Button Then
                    CVal = 20
                    Dim Pth As New System.Drawing.Drawing2D.GraphicsPath
                    Pth.StartFigure()
                    Pth.AddArc(New Rectangle(0, 0, CVal, CVal), 180, 90)
                    Pth.AddLine(CVal, 0, CObject(i).Width - CVal, 0)

                    Pth.AddArc(New Rectangle(CObject(i).Width - CVal, 0, CVal, CVal), -90, 90)
                    Pth.AddLine(CObject(i).Width, CVal, CObject(i).Width, CObject(i).Height - CVal)

                    Pth.AddArc(New Rectangle(CObject(i).Width - CVal, CObject(i).Height - CVal, CVal, CVal), 0, 90)
                    Pth.AddLine(CObject(i).Width - CVal, CObject(i).Height, CVal, CObject(i).Height)


                    Pth.AddArc(New Rectangle(0, CObject(i).Height - CVal, CVal, CVal), 90, 90)
                    Pth.CloseFigure()
                    CObject(i).Region = New Region(Pth)
                End If
            Catch ex As Exception

            End Try

        Next

        ' These offsets are taken once, after the first scaling pass.
        If ControlsInitView = -1 Then
            '//オブジェクトの初期化
            THaba1 = NebikiTitleLbl2.Left - TaxTitleLbl.Left
            THaba2 = TaxLbl.Left - TaxTitleLbl.Left
            THaba3 = MinTotalLbl.Left - minTotalTitleLbl.Left
            THaba4 = MinTotalLbl.Width + minTotalTitleLbl.Width

            ControlsInitView = 0
        End If

    End Sub

    Private Sub Wnd_POS_Regi_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim i As Integer
        Try
            VScrollBar1.Top = 0
            ' Moves the scroll bar past the right edge so it stays out of view while still setting
            ' Pt.
            VScrollBar1.Left = Me.Width + 300


            ' Labels and buttons beside each entry box take that box's top and height so they stay
            ' aligned after scaling.
            TksLbl.Height = TextBox1.Height
            TksLbl.Top = TextBox1.Top

            PointLbl.Height = TextBox1.Height
            PointLbl.Top = TextBox1.Top
            TksButton.Height = TextBox1.Height
            TksButton.Top = TextBox1.Top

            StaffLbl.Height = TextBox2.Height
            StaffLbl.Top = TextBox2.Top
            StaffButton.Height = TextBox2.Height
            StaffButton.Top = TextBox2.Top

            StaffHelp1Lbl.Height = TextBox3.Height
            StaffHelp1Lbl.Top = TextBox3.Top
            StaffHelp1Button.Height = TextBox3.Height
            StaffHelp1Button.Top = TextBox3.Top

            StaffHelp2Lbl.Height = TextBox4.Height
            StaffHelp2Lbl.Top = TextBox4.Top
            StaffHelp2Button.Height = TextBox4.Height
            StaffHelp2Button.Top = TextBox4.Top

            For i = 0 To DATALINEMAX - 1
                ItemLbl(i + 1).Height = TextBox(9 + i * 2).Height
                ItemLbl(i + 1).Top = TextBox(9 + i * 2).Top
                PLbl(i + 1).Height = TextBox(9 + i * 2).Height
                PLbl(i + 1).Top = TextBox(9 + i * 2).Top
                ZLbl(i + 1).Height = TextBox(9 + i * 2).Height
                ZLbl(i + 1).Top = TextBox(9 + i * 2).Top
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' SetNew 0 selects the F3 text "削除" when idle and "中止" when editing. Any other SetNew uses
    ''' "初期化" when editing and hides F3 when idle. F7 "精算" shows only while EditFlag is not 0.
    ''' </summary>
    Private Sub CommandButtonView()
        Select Case SetNew
            Case 0
                If EditFlag = 0 Then
                    Button1.Text = "F9:終了"
                    Button1.Visible = True
                    Button2.Text = "F6:新規"
                    Button2.Visible = False
                    Button3.Text = "F3:削除"
                    Button3.Visible = True
                    Button4.Visible = True
                    Button5.Visible = True
                    Button6.Visible = False
                    Button7.Visible = True
                Else
                    Button1.Visible = False
                    Button2.Visible = False
                    Button3.Text = "F3:中止"
                    Button3.Visible = True
                    Button4.Visible = False
                    Button5.Visible = False
                    Button6.Text = "F7:精算"
                    Button6.Visible = True
                    Button7.Visible = True
                End If
            Case Else
                If EditFlag = 0 Then
                    Button1.Text = "F9:終了"
                    Button1.Visible = True
                    Button2.Visible = False
                    Button3.Visible = False
                    Button4.Visible = True
                    Button5.Visible = True
                    Button6.Visible = False
                    Button7.Visible = False
                Else
                    Button1.Visible = False
                    Button2.Visible = False
                    Button3.Text = "F3:初期化"
                    Button3.Visible = True
                    Button4.Visible = False
                    Button5.Visible = False
                    Button6.Text = "F7:精算"
                    Button6.Visible = True
                    Button7.Visible = True
                End If
        End Select

    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged

        Try
            ' Pt takes the scroll position before the lines are redrawn.
            Pt = VScrollBar1.Value
            DataView()
            DataViewColor()
        Catch ex As Exception

        End Try

    End Sub


#End Region

End Class
