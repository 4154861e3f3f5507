Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class Wnd_POS_Regi
    Inherits System.Windows.Forms.Form

#Region "メソッド"

#Region "データ読み込み"

    '品物情報を取得
    Private Sub GetSyohin(ByVal Code As String, ByVal N As Integer)
        ' Dr is declared outside the Try so that the Finally block can close it on every path,
        ' including when ExecuteReader or a field read throws.
        Dim Dr As OleDbDataReader = Nothing    '//データリーダー
        Try
            Dim Cm As OleDbCommand   '//コマンド
            ' Item lookups go through the form's shared connection Db. The reader must be closed
            ' before that connection runs another command.
            Cm = Db.CreateCommand
            Cm.CommandText = "SELECT * FROM [Item] WHERE [Code]=?"
            ' A Nothing code is sent as an empty string.
            Cm.Parameters.AddWithValue("@Code", If(Code, ""))
            Dr = Cm.ExecuteReader()
            ' ND(N) is the line slot being filled. Textbox_ChangeSub passes N up to NDSize, so ND
            ' needs room for one slot past the last used line.
            With ND(N)
                '//マスター有り
                If Dr.Read() Then
                    ' ItemCode is set only when a master row exists. Textbox_ChangeSub compares it
                    ' with the box text to skip reloading an unchanged code, and checks its length
                    ' to decide whether the blank row becomes a real line.
                    .ItemCode = Code
                    .ItemClass1Code = SRtrim(Dr("ItemClass1Code"))
                    .ItemClass2Code = SRtrim(Dr("ItemClass2Code"))
                    .Flag = SRtrim(Dr("Flag"))

                    ' Flag 2 keeps only the discount or premium mode and rate, with no quantity or
                    ' price. Val turns an empty or non-numeric Flag into 0, so such items fall to
                    ' Case Else as ordinary goods.
                    Select Case Val(.Flag)
                        Case 2
                            ' Flag 2 lines are discount or premium lines. TotalCalc later fills
                            ' Kingaku from WariBase and WariPar, so the empty Kingaku here is only
                            ' temporary.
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
                            ' A points line's quantity is the point count from Nebiki2. TotalCalc
                            ' adds it to PointUse.
                            .Suryo = SRtrim(Dr("Nebiki2"))   '//数量
                            .Unit = "Ｐ"    '//単位
                            ' Flag 3 builds a points line: quantity comes from Nebiki2, the price
                            ' is Nebiki3 negated and the amount equals that price. For example,
                            ' Nebiki3 "500" gives Tanka "-500" and Kingaku "-500".
                            .Tanka = (Val(GetNumStr(SRtrim(Dr("Nebiki3")))) * -1).ToString    '//単価
                            ' The amount is not quantity times price, so TotalCalc takes Kingaku
                            ' as it stands for Flag 3 lines and negates it into Nebiki2.
                            .Kingaku = .Tanka  '//金額
                        Case Else
                            .ZeiKubun = SRtrim(Dr("TaxMode"))        '//売り税区分
                            .PKubun = SRtrim(Dr("PointMode"))           '//Ｐ区分
                            ' Only ordinary lines keep Point. TotalCalc multiplies it by the
                            ' quantity for per-item points when DefPointMode is 2.
                            .P = SRtrim(Dr("Point"))    '//付与率
                            .WariMode = SRtrim(Dr("WEnabled"))    '//割引・割増モード
                            .WariPar = ""    '//割引・割増率
                            .P1 = ""      '//単価１
                            .P2 = ""      '//単価２
                            .ItemName = SRtrim(Dr("ShortName"))       '//品名
                            ' Ordinary goods start at quantity 1. The box beside the code edits
                            ' only the price, so the quantity stays 1 unless changed elsewhere.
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
                    ' When no master row matches, every field is blanked. The empty ItemCode stops
                    ' Textbox_ChangeSub from counting the blank row as a new line, and the line
                    ' keeps no trace of any earlier item.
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
            ' Leaving here still runs the Finally block, which checks Dr again before closing it.
            Exit Sub
        Catch ex As Exception
            ' Stop breaks into the debugger only when one is attached. At run time the exception
            ' is absorbed and the line is cleared instead.
            If System.Diagnostics.Debugger.IsAttached Then Stop
            ' The clearing has its own Try because the first failure may have come from ND(N)
            ' itself, for example an out-of-range N. A second failure is then ignored, so
            ' GetSyohin never raises to its caller.
            Try
                With ND(N)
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
                End With
            Catch
            End Try
        Finally
            ' This closes the reader on the error path, where the earlier Close was skipped.
            If Dr IsNot Nothing Then Dr.Close()
        End Try

        Exit Sub

    End Sub

#End Region

#Region "一覧データ更新"

    ''' <summary>
    ''' Opens the settlement dialog for slip ID. On OK it stores the cash, sale class, amount
    ''' received and change on the main table row and adjusts the drawer total Cfg.PosChange. Any
    ''' other dialog result returns at once with nothing changed.
    ''' </summary>
    Private Function ResheetRegi(ByVal ID As String) As Integer

        Dim Cm As OleDbCommand
        Dim Tran As OleDbTransaction = Nothing
        Dim ret As Integer = 0

        ' Wnd_POS_Regi2 is the settlement dialog. It gets the current values plus this form's
        ' position, size and colour through its own ShowDialog overload.
        Dim WPos As New Wnd_POS_Regi2
        Dim LR As Integer

        ' LR is passed to the dialog as a flag: -1 or 0.
        LR = 0
        ' The dialog receives LR as -1 when points are disabled or PointP1 is 3, and as 0
        ' otherwise.
        If PointEnabled = 0 Or PointP1 = 3 Then
            LR = -1
        End If

        ' The customer's stored points are read again here through Tks_GetPoint on the code in
        ' TextBox1. The cached TksPoint is not reused.
        If WPos.ShowDialog(Me, ID, _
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
                             ) <> Windows.Forms.DialogResult.OK Then Return ret

        ' The dialog hands its results back through Cfg.WinStr slots 0 to 3, in this order. Val
        ' makes each stored value a plain number, and text Val cannot read becomes 0.
        Genkin = Val(GetNumStr(Cfg.WinStr(0))).ToString
        ' UriClass, Azukari and Tsurisen are normalised the same way as Genkin, so the SQL below
        ' only ever receives their numeric text.
        UriClass = Val(GetNumStr(Cfg.WinStr(1))).ToString
        Azukari = Val(GetNumStr(Cfg.WinStr(2))).ToString
        Tsurisen = Val(GetNumStr(Cfg.WinStr(3))).ToString

        ' The drawer total grows by cash received minus change. For example, 1000 received and 280
        ' change adds 720.
        Cfg.PosChange = Cfg.PosChange + Val(GetNumStr(Azukari)) - Val(GetNumStr(Tsurisen))
        ' MDBWriteWait and MDBWriteWaitEnd bracket the database write. The End call below runs on
        ' both the success and the failure path.
        MDBWriteWait()
        Try
            Cm = Db.CreateCommand
            ' The transaction is opened on the same connection. Cm.Transaction must be set, or
            ' OleDb rejects a command run on a connection that has a pending transaction.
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
            ' If no row has this Index, nothing is updated and no error is raised, yet the drawer
            ' total above still counts the payment.
            Cm.ExecuteNonQuery()

            ' The update only becomes permanent once the transaction commits. A throw before this
            ' point leads to the rollback below.
            Tran.Commit()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then Stop
            If Tran IsNot Nothing Then
                Try
                    ' A failed rollback is ignored so that the drawer total is still restored and
                    ' the message still shown.
                    Tran.Rollback()
                Catch
                End Try
            End If
            ' The slip keeps no record of this payment, so the drawer total drops it again.
            Cfg.PosChange = Cfg.PosChange - Val(GetNumStr(Azukari)) + Val(GetNumStr(Tsurisen))
            ' Style 8 and MSGBOXAPPNAME go to POSSX_Msgbox. Chr(13) puts the exception text on its
            ' own line.
            POSSX_Msgbox("登録できませんでした" & Chr(13) & ex.Message, 8, MSGBOXAPPNAME)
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

        ' CWidth and CHeight hold the design size of the form. DrawControlsForm divides the
        ' current size by them to get its scale ratios.
        CWidth = Me.Width
        CHeight = Me.Height

        i = 0
        For Each C In Me.Controls
            ' CObject and the Cx1, Cy1, Cx2, Cy2 and CFont arrays are filled in parallel by the
            ' same index i. They must be at least as long as Me.Controls, or the assignment throws
            ' outside the inner Try.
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

            ' Recolouring covers only the form's direct child labels, because Me.Controls is not
            ' searched recursively.
            If TypeOf C Is System.Windows.Forms.Label Then
                ' Only labels whose name starts with "L" or "l" are recoloured.
                If StrConv(C.Name.Substring(0, 1), VbStrConv.Uppercase) = "L" Then
                    ' PosWndColorFilter 0 gives gray label text. Any other value gives white.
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

    ''' <summary>
    ''' Every paint asks for a relayout. DrawControlsForm exits early unless the form size has
    ''' changed since the last layout.
    ''' </summary>
    Private Sub Wnd_POS_Regi_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call DrawControlsForm()
    End Sub

    ''' <summary>
    ''' DrawnSize starts empty, so the first paint after SetControls always lays the controls out.
    ''' </summary>
    Private DrawnSize As Size                           '前回配置したときの画面の大きさ

    Private Sub DrawControlsForm()

        ' ControlsInit other than 0 means SetControls has not yet recorded the design values, so
        ' there is nothing to scale from.
        If ControlsInit <> 0 Then Exit Sub
        ' 大きさが前回と同じなら配置し直さない（配置し直すと再描画が続き、描画が止まらない）
        If Me.Width = DrawnSize.Width And Me.Height = DrawnSize.Height Then Exit Sub
        ' The size is stored before layout starts, so any paint raised by moving controls finds
        ' the same size and returns at once.
        DrawnSize = Me.Size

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

        ' VX is the smaller of VR and HR.
        If VR > HR Then VX = HR

        ' ObjectSize must not exceed the number of controls recorded by SetControls.
        For i = 0 To ObjectSize - 1
            Try
                ' Assigning a Single to an Integer rounds to the nearest whole number. For
                ' example, Cx1 15 at VR 1.5 gives 22.5, which becomes 22 under banker's rounding.
                x1 = (Cx1(i) * VR)  'X座標
                x2 = (Cx2(i) * VR)  '横幅
                y1 = (Cy1(i) * HR)  'Y座標
                y2 = (Cy2(i) * HR)  '高さ
                ' Font sizes always start from the recorded CFont, so repeated resizes do not
                ' compound. A recorded font of 12 at VX 0.8 gives 9.6.
                F1 = New Font(CFont(i).Name, (CFont(i).Size * VX)) 'フォント

                CObject(i).Left = x1
                CObject(i).Top = y1
                CObject(i).Width = x2
                CObject(i).Height = y2
                Try
                    ' The replaced font is disposed only when it is neither the recorded design
                    ' font, which later passes still need, nor the new font.
                    Dim OldF As Font = CObject(i).Font
                    CObject(i).font = F1
                    If OldF IsNot CFont(i) AndAlso OldF IsNot F1 Then OldF.Dispose()
                Catch ex As Exception
                    ' If the font could not be applied, the new Font object is disposed here so it
                    ' does not leak.
                    F1.Dispose()

                End Try
                ' Buttons are clipped to a rounded rectangle whose corner arcs sit in 20-pixel
                ' boxes, giving a radius of 10. The region is rebuilt on every paint because width
                ' and height change with scaling.
                If TypeOf CObject(i) Is System.Windows.Forms.Button Then
                    CVal = 20
                    Dim Pth As New System.Drawing.Drawing2D.GraphicsPath
                    Pth.StartFigure()
                    ' The path runs clockwise from the top-left corner: arc, top edge, top-right
                    ' arc, right edge, bottom-right arc, bottom edge, then the bottom-left arc.
                    ' CloseFigure then joins the left edge.
                    Pth.AddArc(New Rectangle(0, 0, CVal, CVal), 180, 90)
                    Pth.AddLine(CVal, 0, CObject(i).Width - CVal, 0)

                    Pth.AddArc(New Rectangle(CObject(i).Width - CVal, 0, CVal, CVal), -90, 90)
                    Pth.AddLine(CObject(i).Width, CVal, CObject(i).Width, CObject(i).Height - CVal)

                    Pth.AddArc(New Rectangle(CObject(i).Width - CVal, CObject(i).Height - CVal, CVal, CVal), 0, 90)
                    Pth.AddLine(CObject(i).Width - CVal, CObject(i).Height, CVal, CObject(i).Height)


                    Pth.AddArc(New Rectangle(0, CObject(i).Height - CVal, CVal, CVal), 90, 90)
                    Pth.CloseFigure()
                    ' The old region is disposed only after the new one has been assigned.
                    Dim OldR As Region = CObject(i).Region
                    CObject(i).Region = New Region(Pth)
                    Pth.Dispose()
                    If OldR IsNot Nothing Then OldR.Dispose()
                End If
            Catch ex As Exception

            End Try

        Next

        ' These offsets are taken once, after the first scaling pass.
        If ControlsInitView = -1 Then
            '//オブジェクトの初期化
            THaba1 = NebikiTitleLbl2.Left - TaxTitleLbl.Left
            ' The offsets are measured from the already scaled positions of the first pass, so
            ' they are in the scaled coordinates of that size and are not recomputed on later
            ' resizes.
            THaba2 = TaxLbl.Left - TaxTitleLbl.Left
            THaba3 = MinTotalLbl.Left - minTotalTitleLbl.Left
            THaba4 = MinTotalLbl.Width + minTotalTitleLbl.Width

            ' Setting ControlsInitView to 0 stops the offsets from being taken again.
            ControlsInitView = 0
        End If

        ' 小計は値引１の左に置く（デザインの位置では税・値引２と重なり、税額が隠れる）
        minTotalTitleLbl.Left = NebikiTitleLbl1.Left - THaba4
        ' The subtotal value label keeps its measured distance THaba3 from its title after the
        ' title moves.
        MinTotalLbl.Left = minTotalTitleLbl.Left + THaba3

    End Sub

    ''' <summary>
    ''' Resize runs as the size changes, while DrawControlsForm runs on paint. The side labels
    ''' therefore copy whichever box positions are current.
    ''' </summary>
    Private Sub Wnd_POS_Regi_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim i As Integer
        Try
            ' The scroll bar is pinned to the top. It still takes part in Pt handling through
            ' ValueChanged.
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
        ' EditFlag becomes -1 on the first text change or line edit, which switches the buttons to
        ' the editing set.
        Select Case SetNew
            Case 0
                If EditFlag = 0 Then
                    Button1.Text = "F9:終了"
                    Button1.Visible = True
                    Button2.Text = "F6:新規"
                    ' Button2 is hidden in every branch. Only its text is set here.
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

    ''' <summary>
    ''' The handler also fires when DataViewSCR sets VScrollBar1.Value in code, so clamping Pt there
    ''' redraws the lines too.
    ''' </summary>
    Private Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged

        Try
            ' Pt takes the scroll position before the lines are redrawn.
            Pt = VScrollBar1.Value
            ' DataView fills the visible rows from ND starting at Pt. DataViewColor then marks the
            ' row that holds the focused box.
            DataView()
            DataViewColor()
        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region "テキストボックス"

    ''' <summary>
    ''' TksPoint is filled from the customer's Point column in Textbox_ChangeSub. TotalCalc copies
    ''' it into PointNow.
    ''' </summary>
    Private TksPoint As Single = 0                      '顧客の登録済みポイント

    ''' <summary>
    ''' Boxes are looked up by the name "TextBox" plus the index. An index with no such control
    ''' returns Nothing, and any member use on it then throws.
    ''' </summary>
    Private Function TextBox(ByVal Index As Integer) As System.Windows.Forms.TextBox
        Return CType(Controls("TextBox" & Index.ToString), System.Windows.Forms.TextBox)
    End Function

    ''' <summary>
    ''' The handler has no Handles clause. It works out which box raised the event from the digits
    ''' after "TextBox" in the sender's name.
    ''' </summary>
    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim str As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim Index As Integer = CInt(str.Substring("TextBox".Length))

        ' DataView が値を書き戻している間は編集扱いにしない
        If DataSet <> 0 Then Exit Sub
        Try
            ' The change is processed before EditFlag flips. The first real edit then switches the
            ' buttons to the editing set once.
            Textbox_ChangeSub(Index)
            If EditFlag = 0 Then
                EditFlag = -1
                CommandButtonView()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim str As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim Index As Integer = CInt(str.Substring("TextBox".Length))

        Try
            ' Only the focused box is a tab stop. LostFocus clears TabStop again, and Tab itself
            ' is handled in PreviewKeyDown.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' TxtBeforeStr keeps the box text as it was on entry.
            TxtBeforeStr = TextBox(Index).Text
            TextBox(Index).SelectAll()
            ' St records the focused box. DataViewColor, LineEditDelete, LineEditInsert and the
            ' Tab handling all read it.
            St = Index
            ' RGB builds a Win32 colour value, which FromWin32 turns into a Color for the
            ' highlight.
            TextBox(Index).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(240, 208, 240))
            DataViewColor()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim str As String = CType(sender, System.Windows.Forms.TextBox).Name
        Dim Index As Integer = CInt(str.Substring("TextBox".Length))

        ' TxtBkColor holds each box's normal background. It replaces the focus highlight set in
        ' GotFocus.
        TextBox(Index).BackColor = TxtBkColor(Index)
        TextBox(Index).TabStop = False
    End Sub

    ''' <summary>
    ''' Tab hands the cursor move to RefarenceCursorMove, with 1 when Key_Shift is 1 and 0
    ''' otherwise. It then focuses whatever box St names afterwards.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Tab
                    If Key_Shift = 1 Then '　↑キーシフト
                        RefarenceCursorMove(1)
                    Else '　↓キーシフト
                        RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '入力項目ごとの表示更新
    Private Sub Textbox_ChangeSub(ByVal Index As Integer)
        Dim N As Integer
        Dim Cm As OleDbCommand
        Dim Dr As OleDbDataReader

        Try
            Select Case Index
                Case 1  '顧客
                    ' Customer fields are cleared before the lookup, so an unknown or empty code
                    ' leaves no data from the previous customer.
                    TksLbl.Text = ""
                    TksKanaLbl.Text = ""
                    Bikou2.Text = ""
                    TksPoint = 0
                    TksDataSet.Name = ""
                    TksDataSet.Kana = ""
                    TksDataSet.Lank1 = ""
                    TksDataSet.Lank2 = ""
                    ' An empty customer code skips the query and keeps the cleared values.
                    If TextBox(1).Text.Length > 0 Then
                        Cm = Db.CreateCommand
                        Cm.CommandText = "SELECT * FROM [Tks] WHERE [Code]=?"
                        Cm.Parameters.AddWithValue("@Code", TextBox(1).Text)
                        Dr = Cm.ExecuteReader()
                        If Dr.Read() Then
                            TksDataSet.Name = SRtrim(Dr("Name"))
                            TksDataSet.Kana = SRtrim(Dr("Kana"))
                            TksDataSet.Lank1 = SRtrim(Dr("Lank1"))
                            TksDataSet.Lank2 = SRtrim(Dr("Lank2"))
                            TksPoint = Val(GetNumStr(SRtrim(Dr("Point"))))
                            ' The displayed name is the customer name followed by DefKeisyo.
                            TksLbl.Text = TksDataSet.Name & TksDataSet.DefKeisyo
                            TksKanaLbl.Text = TksDataSet.Kana
                            Bikou2.Text = SRtrim(Dr("LastDate"))
                        End If
                        Dr.Close()
                    End If
                    ' The totals are rerun because points depend on the customer. Prices already
                    ' on lines are not re-ranked by the new Lank1 or Lank2; only lines loaded
                    ' later through GetSyohin use them.
                    TotalCalc()

                Case 2  '担当
                    StaffLbl.Text = Staff_GetName(TextBox(2).Text)
                Case 3
                    StaffHelp1Lbl.Text = Staff_GetName(TextBox(3).Text)
                Case 4
                    StaffHelp2Lbl.Text = Staff_GetName(TextBox(4).Text)

                Case 5, 6, 7, 8 '施術時間
                    ' GetWorkTime returns an empty string until both the start hour and end hour
                    ' boxes have text.
                    If GetWorkTime().Length > 0 Then
                        WokTimeLbl.Text = "(" & GetWorkTime() & "分)"
                    Else
                        WokTimeLbl.Text = ""
                    End If

                Case DOffset To TxtEnd  '明細
                    ' The line number is the scroll offset plus the row within the view. For
                    ' example, with DFields 2, Index DOffset+5 gives row 2 (Fix of 2.5) and field
                    ' 1, the price box.
                    N = Pt + Fix((Index - DOffset) / DFields)
                    Select Case (Index - DOffset) Mod DFields
                        Case 0  '商品コード
                            ' Clearing the code deletes the line only if it is a real line.
                            ' Clearing the blank row after the last line changes nothing.
                            If TextBox(Index).Text.Length = 0 Then
                                ' コードを消した行は削除する
                                If N < NDSize Then
                                    St = Index
                                    LineEditDelete()
                                End If
                            ElseIf N <= NDSize And TextBox(Index).Text <> ND(N).ItemCode And Item_ChkEnabled(TextBox(Index).Text) Then
                                GetSyohin(TextBox(Index).Text, N)
                                ' A new line is counted only when the code was typed on the blank
                                ' row and matched a master row. An unknown code on the blank row
                                ' leaves NDSize as it was.
                                If N = NDSize And ND(N).ItemCode.Length > 0 Then
                                    NDSize += 1
                                    DataViewSCR()
                                End If
                                DataView()
                                TotalCalc()
                            End If
                        Case 1  '金額
                            If N < NDSize Then
                                With ND(N)
                                    ' Tanka is stored as numeric text taken from the box. Kingaku
                                    ' is recomputed as quantity times price, so "1,200" with
                                    ' quantity 1 gives 1200.
                                    .Tanka = GetNumStr(TextBox(Index).Text)
                                    .Kingaku = (Val(GetNumStr(.Suryo)) * Val(.Tanka)).ToString
                                End With
                                TotalCalc()
                            End If
                    End Select
            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "明細表示"

    'スクロールバーの範囲設定（最終行の次に入力用の空行を１行とる）
    Private Sub DataViewSCR()
        Try
            ' The scroll bar appears only when the lines plus the one blank entry row do not fit
            ' in DATALINEMAX rows.
            If NDSize + 1 > DATALINEMAX Then
                VScrollBar1.Minimum = 0
                VScrollBar1.SmallChange = 1
                VScrollBar1.LargeChange = DATALINEMAX
                VScrollBar1.Maximum = NDSize
                ' A scroll bar's highest reachable value is Maximum minus LargeChange plus 1,
                ' which equals this clamp. For example, NDSize 12 and DATALINEMAX 10 give a top of
                ' 3, so rows 3 to 12 are visible, with 12 as the blank row.
                If Pt > NDSize + 1 - DATALINEMAX Then Pt = NDSize + 1 - DATALINEMAX
                VScrollBar1.Value = Pt
                VScrollBar1.Visible = True
            Else
                Pt = 0
                VScrollBar1.Value = 0
                VScrollBar1.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' DataSet is 1 for the whole fill so that TextBox_Change ignores the text written back into
    ''' the boxes.
    ''' </summary>
    Private Sub DataView()
        Dim N As Integer
        Dim CodeNo As Integer

        DataSet = 1
        Try
            For i As Integer = 0 To DATALINEMAX - 1
                N = Pt + i
                ' Each visible row i owns DFields boxes starting at DOffset + i * DFields. The
                ' code box comes first and the price box follows.
                CodeNo = DOffset + i * DFields
                If N < NDSize Then
                    With ND(N)
                        SetText(CodeNo, .ItemCode)
                        ' Row numbers are shown from 1.
                        NLbl(i + 1).Text = (N + 1).ToString
                        ItemLbl(i + 1).Text = .ItemName
                        ZLbl(i + 1).Text = ZeiKubunStr(.ZeiKubun, .Flag)
                        Select Case Val(.Flag)
                            Case 2
                                ' Discount lines show their rate, for example "10%ｵﾌ".
                                PLbl(i + 1).Text = Val(.WariPar).ToString & "%ｵﾌ"
                                SetText(CodeNo + 1, Format(Val(.Kingaku), "#,##0"))
                                ' Discount and points line amounts come from TotalCalc or the
                                ' master, so their amount box is read-only.
                                TextBox(CodeNo + 1).ReadOnly = True
                            Case 3
                                PLbl(i + 1).Text = .Suryo & .Unit
                                SetText(CodeNo + 1, Format(Val(.Kingaku), "#,##0"))
                                TextBox(CodeNo + 1).ReadOnly = True
                            Case Else
                                PLbl(i + 1).Text = ""
                                SetText(CodeNo + 1, Format(Val(.Tanka), "#,##0"))
                                TextBox(CodeNo + 1).ReadOnly = False
                        End Select
                    End With
                    TextBox(CodeNo).ReadOnly = False
                Else
                    ' 最終行の次の１行だけ商品コードを入力できる
                    SetText(CodeNo, "")
                    SetText(CodeNo + 1, "")
                    NLbl(i + 1).Text = ""
                    ItemLbl(i + 1).Text = ""
                    ZLbl(i + 1).Text = ""
                    PLbl(i + 1).Text = ""
                    ' Only the row at N = NDSize, the first row past the last line, accepts a new
                    ' code. Rows further down stay read-only.
                    TextBox(CodeNo).ReadOnly = (N > NDSize)
                    TextBox(CodeNo + 1).ReadOnly = True
                End If
            Next
        Catch ex As Exception
        End Try
        ' DataSet is reset after the loop even if a row failed, because the Catch swallows the
        ' error.
        DataSet = 0
        ' 表示した明細で合計を出し直す（F3 の1行削除は DataView のあとに合計を呼ばない）
        TotalCalc()
    End Sub

    Private Sub SetText(ByVal Index As Integer, ByVal S As String)
        ' Text is written only when it differs, which avoids raising TextChanged for unchanged
        ' boxes.
        If TextBox(Index).Text <> S Then TextBox(Index).Text = S
    End Sub

    '課税区分の表示（1:別 2:込 3:非）
    Private Function ZeiKubunStr(ByVal ZeiKubun As String, ByVal Flag As String) As String
        ' Discount and points lines show no tax mark. Tax modes other than 1 to 3 also give an
        ' empty string.
        If Val(Flag) = 2 Or Val(Flag) = 3 Then Return ""
        Select Case Val(ZeiKubun)
            Case 1
                Return "別"
            Case 2
                Return "込"
            Case 3
                Return "非"
        End Select
        Return ""
    End Function

    '入力中の行の行番号を強調する
    Private Sub DataViewColor()
        Dim YPos As Integer = -1
        Try
            ' YPos is the visible row of the focused box, found only when St lies inside the
            ' detail boxes. For example, with DFields 2, St at DOffset+3 gives row 1.
            If St >= DOffset And St <= TxtEnd Then YPos = Fix((St - DOffset) / DFields)
            For i As Integer = 0 To DATALINEMAX - 1
                If i = YPos Then
                    ' The current row's number turns aqua and every other row uses Color_A.
                    NLbl(i + 1).ForeColor = Color.Aqua
                Else
                    NLbl(i + 1).ForeColor = Color_A
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：伝票の合計を計算する
    '　　小計＝通常行の金額計
    '　　値引１＝税区分「別」の割引行（税抜額に対する％）、値引２＝「込」の割引行とポイント利用行
    '　　外税＝(外税行の計－値引１)×税率、内税は(内税行の計)×税率／(1＋税率)で（ ）書き
    '　　合計＝小計－値引１＋外税－値引２
    '-------------------------------------------------------------------------------
    Private Sub TotalCalc()
        ' The rate for Date1 comes as a percentage, so "10" gives Ritsu 0.1.
        Dim Ritsu As Double = Val(GetZeiritsu(Date1)) / 100
        ' DefZei is the fallback tax mode that ZeiMode uses for lines with no valid tax mode.
        Dim DefZei As Integer = Val(SystemValueGet("初期値_税計算"))
        Dim MinTotal As Double = 0
        Dim Soto As Double = 0
        Dim Uchi As Double = 0
        Dim WariBase As Double = 0
        Dim PBase As Double = 0
        Dim PSoto As Double = 0
        Dim PUchi As Double = 0
        Dim PItem As Double = 0
        Dim Nebiki1 As Double = 0
        Dim Nebiki2 As Double = 0
        Dim Tax As Double
        Dim UchiTax As Double
        Dim W As Double

        ' PointUse is rebuilt from scratch on each call by summing the quantities of the points
        ' lines.
        PointUse = 0
        Try
            '通常行
            For i As Integer = 0 To NDSize - 1
                With ND(i)
                    ' Ordinary lines get Kingaku recomputed here from quantity and price, which
                    ' overwrites any amount stored earlier.
                    If Val(.Flag) <> 2 And Val(.Flag) <> 3 Then
                        W = Val(GetNumStr(.Suryo)) * Val(GetNumStr(.Tanka))
                        .Kingaku = W.ToString
                        MinTotal += W
                        ' Mode 3 (non-taxable) adds the amount to the subtotal only, not to the
                        ' outer or inner tax bases.
                        Select Case ZeiMode(.ZeiKubun, DefZei)
                            Case 1
                                Soto += W
                                If Val(.PKubun) = 1 Then PSoto += W
                            Case 2
                                Uchi += W
                                If Val(.PKubun) = 1 Then PUchi += W
                        End Select
                        ' Lines with WariMode 2 are left out of the base that percentage discounts
                        ' apply to.
                        If Val(.WariMode) <> 2 Then WariBase += W
                        If Val(.PKubun) = 1 Then
                            PBase += W
                            PItem += Val(GetNumStr(.P)) * Val(GetNumStr(.Suryo))
                        End If
                    End If
                End With
            Next

            '割引行・ポイント利用行
            For i As Integer = 0 To NDSize - 1
                With ND(i)
                    Select Case Val(.Flag)
                        Case 2
                            ' The second loop runs after the first, so WariBase is complete. Each
                            ' discount line applies its own rate to the same base without
                            ' compounding. WariBase 3000 at 10 gives 300, stored as -300.
                            W = TaxHasu(WariBase * Val(GetNumStr(.WariPar)) / 100)
                            .Kingaku = (W * -1).ToString
                            ' WariMode 1 discounts count as Nebiki1, which reduces the outer tax
                            ' base below. All other discounts count as Nebiki2.
                            If Val(.WariMode) = 1 Then Nebiki1 += W Else Nebiki2 += W
                        Case 3
                            ' A points line's Kingaku is negative, so negating it adds a positive
                            ' amount to Nebiki2.
                            Nebiki2 += Val(GetNumStr(.Kingaku)) * -1
                            PointUse += Val(GetNumStr(.Suryo))
                    End Select
                End With
            Next

            ' 値引１は外税対象から先に差し引き、残りを内税対象から差し引く
            If Nebiki1 <= Soto Then
                ' For example, Soto 1000 and Nebiki1 1500 make Soto 0 and take the remaining 500
                ' from Uchi, which is kept at no less than 0.
                Soto -= Nebiki1
            Else
                Uchi -= Nebiki1 - Soto
                Soto = 0
                If Uchi < 0 Then Uchi = 0
            End If
            ' Outer tax is on the reduced base, so Soto 2700 at 0.1 gives 270. Inner tax is backed
            ' out of the amount, so Uchi 1100 gives 1100 × 0.1 / 1.1 = 100.
            Tax = TaxHasu(Soto * Ritsu)
            UchiTax = TaxHasu(Uchi * Ritsu / (1 + Ritsu))

            MinTotalLbl.Text = Format(MinTotal, "#,##0")
            Nebiki1Lbl.Text = Format(Nebiki1, "#,##0")
            ' The outer tax is shown when any outer base remains or there is no inner tax.
            ' Otherwise the inner tax is shown in parentheses, since it is already in the prices.
            If Soto > 0 Or UchiTax = 0 Then
                TaxLbl.Text = Format(Tax, "#,##0")
            Else
                TaxLbl.Text = "(" & Format(UchiTax, "#,##0") & ")"
            End If
            Nebiki2Lbl.Text = Format(Nebiki2, "#,##0")
            ' Only outer tax is added to the total. For example, MinTotal 3000, Nebiki1 300, Tax
            ' 270 and Nebiki2 0 give 2970.
            TotalLbl.Text = Format(MinTotal - Nebiki1 + Tax - Nebiki2, "#,##0")

            'ポイント（1:金額に応じて付与  2:商品ごとの付与ポイント）
            '　金額の対象はポイント区分１の行。初期値_P3が1なら税抜額、それ以外は税込額
            PointGet = 0
            ' Points are earned only when a point mode is set and a customer was found, shown by a
            ' non-empty name.
            If DefPointMode <> 0 And TksDataSet.Name.Length > 0 Then
                If DefPointMode = 1 Then
                    If PointZeiMode = 1 Then
                        ' PointZeiMode 1 bases points on prices without tax, so inner tax is
                        ' removed. Otherwise outer tax is added to get prices with tax.
                        PBase -= TaxHasu(PUchi * Ritsu / (1 + Ritsu))
                    Else
                        PBase += TaxHasu(PSoto * Ritsu)
                    End If
                    ' For example, PBase 2500 with PointYen 100 and PointPoint 1 gives 25 points.
                    ' A PointYen of 0 or less leaves PointGet at 0.
                    If PointYen > 0 Then PointGet = Fix(PBase / PointYen) * PointPoint
                Else
                    PointGet = PItem
                End If
            End If
            ' 保有ポイント（この伝票の分は含まない：精算画面の保有P、レシートの前回ポイント）
            PointNow = TksPoint
            ' 訂正中の伝票は前回付与分を差し引いて表示
            If SetNew <> -1 And BeforeTksCode = TextBox(1).Text Then PointNow -= Val(BeforePoint)
            ' The label shows the held points, not the points earned on this slip.
            PointLbl.Text = PointNow.ToString & "P"
        Catch ex As Exception
        End Try
    End Sub

    '行の税区分（1:外税 2:内税 3:非課税、未設定は初期値_税計算 1:外税 それ以外:内税）
    Private Function ZeiMode(ByVal ZeiKubun As String, ByVal DefZei As Integer) As Integer
        ' For example, "2" returns 2, while "" or "9" falls back to DefZei.
        Select Case Val(ZeiKubun)
            Case 1, 2, 3
                Return Val(ZeiKubun)
        End Select
        If DefZei = 1 Then Return 1
        Return 2
    End Function

    '消費税端数処理（1:四捨五入  2:切上げ  その他:切捨て）
    Private Function TaxHasu(ByVal D As Double) As Double
        ' TaxFrec 1 rounds halves away from zero, so 12.5 becomes 13.
        Select Case TaxFrec
            Case 1
                Return Math.Round(D, MidpointRounding.AwayFromZero)
            Case 2
                ' The small nudge keeps floating error from rounding up. For example,
                ' 100.0000000001 still ceils to 100.
                Return Math.Ceiling(D - 0.0000001)
        End Select
        ' The nudge keeps a value such as 99.99999999 from truncating to 99.
        Return Fix(D + 0.0000001)
    End Function

#End Region

#Region "施術時間"

    '終了時刻から基本作業時間を引いた開始時刻をセットする
    Private Sub SetBeforeWorkTime()
        Dim T As Integer
        ' The base work time is in minutes and comes from the system values.
        Dim W As Integer = Val(SystemValueGet("基本作業時間"))
        Try
            ' Nothing happens unless a base time is set and the end hour box has text.
            If W > 0 And TextBox(7).Text.Length > 0 Then
                ' For example, an end of 10:15 with a base of 90 minutes gives 615 - 90 = 525
                ' minutes, written as 08 and 45.
                T = Val(TextBox(7).Text) * 60 + Val(TextBox(8).Text) - W
                ' A start before midnight wraps around. For example, an end of 00:30 with 60
                ' minutes gives -30 + 1440 = 1410, which is 23:30.
                If T < 0 Then T += 1440
                TextBox(5).Text = Fix(T / 60).ToString("00")
                TextBox(6).Text = (T Mod 60).ToString("00")
            End If
        Catch ex As Exception
        End Try
    End Sub

    '施術時間（分）開始・終了のどちらかが空なら空文字
    Private Function GetWorkTime() As String
        Dim T As Integer
        If TextBox(5).Text.Length = 0 Or TextBox(7).Text.Length = 0 Then Return ""
        T = (Val(TextBox(7).Text) * 60 + Val(TextBox(8).Text)) - (Val(TextBox(5).Text) * 60 + Val(TextBox(6).Text))
        ' A negative span is treated as crossing midnight. For example, 23:00 to 01:00 gives 60 -
        ' 1380 + 1440 = 120 minutes.
        If T < 0 Then T += 1440
        Return T.ToString
    End Function

#End Region

#Region "行編集"

    Private Sub LineEditDelete()
        Dim N As Integer
        ' Deleting needs the focus on a detail box, because St gives the line.
        If St < DOffset Or St > TxtEnd Then Exit Sub
        N = Pt + Fix((St - DOffset) / DFields)
        ' The blank entry row past the last line cannot be deleted.
        If N >= NDSize Then Exit Sub
        ' Later lines move up one place, which overwrites line N.
        For i As Integer = N To NDSize - 2
            ND(i) = ND(i + 1)
        Next
        NDSize -= 1
        ' The freed last slot is reset to a blank line so stale data does not reappear when the
        ' row is reused.
        ND(NDSize) = UriDInit()
        LineEditView()
    End Sub

    Private Sub LineEditInsert()
        Dim N As Integer
        If St < DOffset Or St > TxtEnd Then Exit Sub
        N = Pt + Fix((St - DOffset) / DFields)
        ' Insertion needs a real line under the cursor and fewer than 1000 lines. The shift writes
        ' up to ND(NDSize).
        If N >= NDSize Or NDSize >= 1000 Then Exit Sub
        ' The shift runs from the end backwards so each line is copied before it is overwritten.
        For i As Integer = NDSize To N + 1 Step -1
            ND(i) = ND(i - 1)
        Next
        ' The blank line takes position N, and the old line N moves down one place.
        ND(N) = UriDInit()
        NDSize += 1
        LineEditView()
    End Sub

    Private Sub LineEditView()
        ' The scroll range is set first because it may clamp Pt, which DataView then uses. The
        ' totals and buttons are refreshed last.
        DataViewSCR()
        DataView()
        DataViewColor()
        TotalCalc()
        EditFlag = -1
        CommandButtonView()
        ' Focus goes back to the box at St, which now holds the line that moved into that place.
        TextBox(St).Focus()
    End Sub

#End Region

#Region "レコード移動ロジック"

    '１つ前の伝票を読込む
    Private Sub RecMovePrevious()
        Dim str2 As String = ""
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim FFLAG As Integer = -1

        Try
            cm = Db.CreateCommand
            ' All slips are read in Index order, and the loop remembers the last Index seen before
            ' the current slip.
            cm.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " ORDER BY [Index]"
            dr = cm.ExecuteReader
            While dr.Read
                ' On a new slip (SetNew -1) this test never matches, so the loop runs to the end
                ' and str2 becomes the last slip.
                If SetNew <> -1 And SRtrim(dr.Item("Index")) = IndexCode Then
                    FFLAG = 0
                    Exit While
                End If
                str2 = SRtrim(dr.Item("Index"))
            End While
            dr.Close()
            ' An empty str2 means the current slip is the first one, or the table is empty.
            If str2.Length = 0 Then
                POSSX_Msgbox("これ以上前のデータはありません", 8, MSGBOXAPPNAME)
            Else
                Data_Set(str2)
            End If
        Catch ex As Exception
        End Try
        ' After moving, focus returns to the initial box TxtInitialize, even if loading failed.
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub

    '１つ後の伝票を読込む（最後の伝票の次は新規）
    Private Sub RecMoveNext()
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim str2 As String = ""

        Try
            ' A new slip has no next record, so the form is simply reset.
            If SetNew = -1 Then
                Data_Init()
            Else
                cm = Db.CreateCommand
                ' The first row with a greater Index is the next slip. If there is none, a new
                ' slip is started.
                cm.CommandText = "SELECT * FROM " & TABLENAME_MAIN & " WHERE [Index]>? ORDER BY [Index]"
                cm.Parameters.AddWithValue("@Index", IndexCode)
                dr = cm.ExecuteReader
                If dr.Read Then str2 = SRtrim(dr.Item("Index"))
                dr.Close()
                If str2.Length = 0 Then
                    Data_Init()
                Else
                    Data_Set(str2)
                End If
            End If
        Catch ex As Exception
        End Try
        St = TxtInitialize
        TextBox(St).Focus()
    End Sub

    '伝票の明細とメモを削除する
    Private Sub Data_Delete_LineMemo(ByVal ID As String)
        Dim Cmd As OleDbCommand
        Try
            Cmd = Db.CreateCommand()
            Cmd.CommandText = "DELETE FROM " & TABLENAME_SUB & " WHERE [RefIndex]=?"
            ' Both tables key on the slip number as eight zero-padded digits, so "123" becomes
            ' "00000123".
            Cmd.Parameters.AddWithValue("@RefIndex", Val(ID).ToString("00000000"))
            Cmd.ExecuteNonQuery()
            ' The two deletes run separately. An exception in the first skips the second and is
            ' swallowed.
            Cmd = Db.CreateCommand()
            Cmd.CommandText = "DELETE FROM " & TABLENAME_MEMO & " WHERE [IndexCode]=?"
            Cmd.Parameters.AddWithValue("@IndexCode", Val(ID).ToString("00000000"))
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
