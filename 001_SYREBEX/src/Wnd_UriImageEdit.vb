Option Explicit On
Imports System.Drawing.Imaging

''' <summary>
''' 施術イメージ（DefImg1～3.jpg）に手書きで描き込む。F7 で同じファイルへ保存して OK を返す。
''' 描画色・太さ・消しゴムとウィンドウ位置は Cfg.UriImg* に残る。
''' </summary>
Public Class Wnd_UriImageEdit

    Dim _p2 As Integer          'イメージ番号
    Dim _p3 As String           'ファイルパス
    ''' <summary>
    ''' Never drawn on after loading, so it stays the source that eraser strokes in DrawLine paint
    ''' back from.
    ''' </summary>
    Dim BaseImg As Bitmap       '読込んだままの画像（消しゴム用）
    ''' <summary>
    ''' The bitmap PictureBox1 shows, every stroke draws into and F7 writes to the file.
    ''' </summary>
    Dim EditImg As Bitmap       '描き込み中の画像
    Dim LastPt As Point
    Dim DrawNow As Integer      '描画中フラグ（0=なし/1=描画中）
    ''' <summary>
    ''' Set to 0 after loading and to -1 by each stroke. Save and cancel treat any nonzero value as
    ''' unsaved drawing.
    ''' </summary>
    Dim EditFlag As Integer

    ''' <summary>
    ''' Stores the image number, which is used only in Label1, and the file path before the form
    ''' opens. Load reads both.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As String) As System.Windows.Forms.DialogResult
        _p2 = p2
        _p3 = p3
        Return MyBase.ShowDialog(Owner)
    End Function

    Private Sub Wnd_UriImageEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            ' The saved bounds are used only when width and height are both positive; otherwise
            ' the form keeps its designer start position.
            If Cfg.UriImgWidth > 0 And Cfg.UriImgHeight > 0 Then
                Me.StartPosition = FormStartPosition.Manual
                Me.Top = CInt(Cfg.UriImgTop)
                Me.Left = CInt(Cfg.UriImgLeft)
                Me.Width = CInt(Cfg.UriImgWidth)
                Me.Height = CInt(Cfg.UriImgHeight)
            End If
            WindowExitDisable(Me)
            WndButtonInitialize(Me, 0)

            ' ファイルを掴んだままにしないよう複製して使う（Mono の GDI+ は \ 区切りのパスを一つのファイル名として扱うので、読み書きはストリームで）
            Using B As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(_p3)))
                ' Copying into a new Bitmap lets the stream-backed B be disposed at End Using
                ' while BaseImg keeps the pixels.
                BaseImg = New Bitmap(B)
            End Using
            ' A second copy, so strokes on EditImg never change BaseImg.
            EditImg = New Bitmap(BaseImg)
            PictureBox1.Image = EditImg
            EditFlag = 0
            DataViewPen()

            Me.Cursor = Cursors.Default
            Me.KeyPreview = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            SX_Msgbox("イメージを開けませんでした" & vbCr & ex.Message, 8, APPNAME)
            ' On failure the form closes with Cancel, and EditImg or BaseImg may still be Nothing,
            ' which MouseDown and FormClosing check.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try
    End Sub

    Private Sub Wnd_UriImageEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Bounds are stored only in the normal state, so a minimized or maximized size is never
        ' saved for the next Load.
        If Me.WindowState = FormWindowState.Normal Then
            Cfg.UriImgTop = Me.Top
            Cfg.UriImgLeft = Me.Left
            Cfg.UriImgWidth = Me.Width
            Cfg.UriImgHeight = Me.Height
        End If
        ' The image is detached from the picture box before the bitmaps are disposed, so the box
        ' does not keep a disposed bitmap.
        PictureBox1.Image = Nothing
        If EditImg IsNot Nothing Then EditImg.Dispose()
        If BaseImg IsNot Nothing Then BaseImg.Dispose()
    End Sub

    '描画色（0=黒 1=赤 2=青 3=緑）
    Private Function PenColor() As Color
        Select Case Cfg.UriImgColor
            Case 1
                Return Color.Red
            Case 2
                Return Color.Blue
            Case 3
                Return Color.Green
            Case Else
                Return Color.Black
        End Select
    End Function

    Private Sub DataViewPen()
        Dim S As String
        If Cfg.UriImgPen = 1 Then
            S = "消しゴム"
        Else
            ' Choose is 1-based, so colour 0 takes the first name. A value outside 0 to 3 gives
            ' Nothing and the label shows "ペン()".
            S = "ペン(" & Choose(Cfg.UriImgColor + 1, "黒", "赤", "青", "緑") & ")"
        End If
        ' The width is raised to at least 1 and written back to Cfg, so DrawLine never multiplies
        ' by zero.
        If Cfg.UriImgWide < 1 Then Cfg.UriImgWide = 1
        Label1.Text = "イメージ" & _p2.ToString & "：" & S & " 太さ" & Cfg.UriImgWide.ToString
    End Sub

    '表示位置から画像の座標へ（Zoom 表示の余白を除く）
    Private Function ToImagePoint(ByVal P As Point) As Point
        ' Example: a 600x400 box showing a 1200x600 image gives ZM 0.5, OX 0 and OY 50, so a click
        ' at (100,150) maps to (200,200). Clicks in the margin map outside the image.
        Dim ZM As Single = Math.Min(PictureBox1.Width / EditImg.Width, PictureBox1.Height / EditImg.Height)
        Dim OX As Single = (PictureBox1.Width - EditImg.Width * ZM) / 2
        Dim OY As Single = (PictureBox1.Height - EditImg.Height * ZM) / 2
        Return New Point(CInt((P.X - OX) / ZM), CInt((P.Y - OY) / ZM))
    End Function

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If EditImg Is Nothing Then Exit Sub
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' A press draws a single dot at once, so a click without movement still marks the image.
        DrawNow = 1
        LastPt = ToImagePoint(e.Location)
        DrawLine(LastPt, LastPt)
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If DrawNow = 0 Then Exit Sub
        Dim P As Point = ToImagePoint(e.Location)
        DrawLine(LastPt, P)
        LastPt = P
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        DrawNow = 0
    End Sub

    Private Sub DrawLine(ByVal P1 As Point, ByVal P2 As Point)
        ' The width grows with the image: the image width divided by 300 (integer division, at
        ' least 1) times the setting. Example: 1200 px wide with setting 3 gives 12; 250 px wide
        ' gives 3.
        Dim W As Single = CSng(Cfg.UriImgWide * Math.Max(1, EditImg.Width \ 300))
        Using g As Graphics = Graphics.FromImage(EditImg)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            If Cfg.UriImgPen = 1 Then
                ' 消しゴムは読込んだ時の画像で塗り戻す
                Using Br As New TextureBrush(BaseImg)
                    Using Pn As New Pen(Br, W * 4)
                        Pn.StartCap = Drawing2D.LineCap.Round
                        Pn.EndCap = Drawing2D.LineCap.Round
                        ' When both points are equal, the end moves one pixel right so a plain
                        ' click still leaves a round dot.
                        g.DrawLine(Pn, P1, If(P1 = P2, New Point(P2.X + 1, P2.Y), P2))
                    End Using
                End Using
            Else
                Using Pn As New Pen(PenColor(), W)
                    Pn.StartCap = Drawing2D.LineCap.Round
                    Pn.EndCap = Drawing2D.LineCap.Round
                    g.DrawLine(Pn, P1, If(P1 = P2, New Point(P2.X + 1, P2.Y), P2))
                End Using
            End If
        End Using
        EditFlag = -1
        PictureBox1.Invalidate()
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1, 2, 3, 4 '色
                Cfg.UriImgColor = Index - 1
                Cfg.UriImgPen = 0
                DataViewPen()
            Case 5          '消しゴム
                Cfg.UriImgPen = 1
                DataViewPen()
            Case 6          '太さ（1～5を順に）
                ' Cycles 1, 2, 3, 4, 5 and then back to 1 (5 Mod 5 + 1 = 1). A stored 7 becomes 3.
                Cfg.UriImgWide = Cfg.UriImgWide Mod 5 + 1
                DataViewPen()
            Case 7          '保存
                Try
                    ' With no strokes the file is left untouched, but OK is still returned. If the
                    ' write fails, a message is shown and the form stays open.
                    If EditFlag <> 0 Then
                        Using S As IO.Stream = IO.File.Create(_p3)
                            EditImg.Save(S, ImageFormat.Jpeg)
                        End Using
                    End If
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Catch ex As Exception
                    SX_Msgbox("保存できませんでした" & vbCr & ex.Message, 8, APPNAME)
                End Try
            Case 9          '中止
                If EditFlag <> 0 Then
                    ' Any reply other than 64 keeps the form open with its drawing.
                    If SX_Msgbox("描き込みを破棄して閉じますか？", 5, APPNAME) <> 64 Then Exit Sub
                End If
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select
    End Sub

    Private Sub Wnd_UriImageEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Reaches the form because Load sets KeyPreview. F9 and Escape both cancel, and F8 does
        ' nothing.
        Select Case e.KeyCode
            Case Keys.F1 : FunctionMenu(1)
            Case Keys.F2 : FunctionMenu(2)
            Case Keys.F3 : FunctionMenu(3)
            Case Keys.F4 : FunctionMenu(4)
            Case Keys.F5 : FunctionMenu(5)
            Case Keys.F6 : FunctionMenu(6)
            Case Keys.F7 : FunctionMenu(7)
            Case Keys.F9, Keys.Escape : FunctionMenu(9)
        End Select
    End Sub

    ''' <summary>
    ''' The buttons pass the same indices as the F keys, so FunctionMenu is the only place that acts
    ''' on them.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FunctionMenu(4)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        FunctionMenu(5)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FunctionMenu(7)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        FunctionMenu(9)
    End Sub

End Class
