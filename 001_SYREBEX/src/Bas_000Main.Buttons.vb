' Gives window buttons a custom look. WndButtonInitialize walks a control tree, recursing into
' panels, and for each button it sets a background image, clips the button to a rounded rectangle
' and wires paint and mouse handlers. The mouse handlers only swap the button's BackgroundImage
' among three shared images and change its ForeColor. The paint handlers then read those two
' properties to draw the stretched image, a rounded outline inset one pixel, and the text in
' ForeColor. Initialize should run after buttons have their final size, because the clipping
' region is built from Width and Height at that moment.
Imports System.Drawing.Drawing2D

Partial Module Bas_000Main
    ''' <summary>
    ''' Shared images for the three states: Ba is normal, Bb is hovered with no button held, and Bc
    ''' is pressed. They are read once when the module initialises and reused by every handler.
    ''' </summary>
    Private ReadOnly BtnImgBa As Image = My.Resources.Ba
    Private ReadOnly BtnImgBb As Image = My.Resources.Bb
    Private ReadOnly BtnImgBc As Image = My.Resources.Bc

    ''' <summary>
    ''' Paint handler variant with a 3-pixel outline in the button's ForeColor and left-aligned
    ''' text. WndButtonInitialize does not attach it, so callers wire it themselves.
    ''' </summary>
    Public Sub WndButtonPOSPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Brushtk As SolidBrush
        Dim MyButton As Button = CType(sender, Button)
        ' Stretches whatever image the mouse handlers last set over the whole client area, so a
        ' state change shows on the next repaint.
        e.Graphics.DrawImage(MyButton.BackgroundImage, MyButton.ClientRectangle)
        Dim RoundW As Integer
        Dim Pn As New Pen(MyButton.ForeColor, 3)

        Dim PathU As New GraphicsPath
        ' U1 and U2 inset the outline one pixel from the edges of the button.
        Dim U1 As Integer = 1 : Dim U2 As Integer = 1
        RoundW = 12
        PathU.StartFigure()
        ' For a 100 by 30 button, the corner arcs use 12-pixel squares at (1,1), (87,1), (87,17)
        ' and (1,17). The top edge runs from x 13 to 87 at y 1, the right edge at x 99 runs from y
        ' 13 to 17, and the bottom edge is at y 29.
        PathU.AddArc(New Rectangle(U1, U1, RoundW, RoundW), 180, 90)
        ' sender is typed Object, so sender.Width and sender.Height are resolved by late binding
        ' at run time.
        PathU.AddLine(U1 + RoundW, U1, sender.Width - U1 - RoundW, U1)
        PathU.AddArc(New Rectangle(CInt(sender.Width - U1 - RoundW), U1, RoundW, RoundW), -90, 90)
        PathU.AddLine(sender.Width - U1, U1 + RoundW, sender.Width - U1, sender.Height - RoundW - U2)
        PathU.AddArc(New Rectangle(CInt(sender.Width - RoundW - U1), CInt(sender.Height - RoundW - U2), RoundW, RoundW), 0, 90)
        PathU.AddLine(sender.Width - RoundW - U2, sender.Height - U2, RoundW + U1, sender.Height - U2)
        PathU.AddArc(New Rectangle(U1, CInt(sender.Height - RoundW - U2), RoundW, RoundW), 90, 90)
        PathU.CloseFigure()

        e.Graphics.DrawPath(Pn, PathU)
        Pn.Dispose()
        PathU.Dispose()

        Dim Sft As New StringFormat()
        Sft.Alignment = StringAlignment.Near
        Sft.LineAlignment = StringAlignment.Center

        ' Show makes an ampersand in Text underline the next character instead of printing itself.
        Sft.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show

        Brushtk = New SolidBrush(MyButton.ForeColor)

        e.Graphics.DrawString(MyButton.Text, MyButton.Font, Brushtk, MyButton.ClientRectangle, Sft)
        Brushtk.Dispose()
        Sft.Dispose()
    End Sub

    ''' <summary>
    ''' Same drawing as WndButtonPOSPaint, except that the text is centred horizontally.
    ''' </summary>
    Public Sub WndButtonPOSPaint1(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Brushtk As SolidBrush
        Dim MyButton As Button = CType(sender, Button)
        e.Graphics.DrawImage(MyButton.BackgroundImage, MyButton.ClientRectangle)
        Dim RoundW As Integer
        Dim Pn As New Pen(MyButton.ForeColor, 3)

        Dim PathU As New GraphicsPath
        Dim U1 As Integer = 1 : Dim U2 As Integer = 1
        RoundW = 12
        PathU.StartFigure()
        PathU.AddArc(New Rectangle(U1, U1, RoundW, RoundW), 180, 90)
        PathU.AddLine(U1 + RoundW, U1, sender.Width - U1 - RoundW, U1)
        PathU.AddArc(New Rectangle(CInt(sender.Width - U1 - RoundW), U1, RoundW, RoundW), -90, 90)
        PathU.AddLine(sender.Width - U1, U1 + RoundW, sender.Width - U1, sender.Height - RoundW - U2)
        PathU.AddArc(New Rectangle(CInt(sender.Width - RoundW - U1), CInt(sender.Height - RoundW - U2), RoundW, RoundW), 0, 90)
        PathU.AddLine(sender.Width - RoundW - U2, sender.Height - U2, RoundW + U1, sender.Height - U2)
        PathU.AddArc(New Rectangle(U1, CInt(sender.Height - RoundW - U2), RoundW, RoundW), 90, 90)
        PathU.CloseFigure()

        e.Graphics.DrawPath(Pn, PathU)
        Pn.Dispose()
        PathU.Dispose()

        Dim Sft As New StringFormat()
        Sft.Alignment = StringAlignment.Center
        Sft.LineAlignment = StringAlignment.Center

        Sft.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show

        Brushtk = New SolidBrush(MyButton.ForeColor)

        e.Graphics.DrawString(MyButton.Text, MyButton.Font, Brushtk, MyButton.ClientRectangle, Sft)
        Brushtk.Dispose()
        Sft.Dispose()
    End Sub

    ''' <summary>
    ''' Mode 0 attaches WndButtonPaint and any other value attaches WndButtonPaint1; the mouse and
    ''' click handlers are the same for both. Calling this twice on the same tree attaches every
    ''' handler twice.
    ''' </summary>
    Public Sub WndButtonInitialize(ByVal top As System.Windows.Forms.Control, ByVal Mode As Integer)
        Dim R As Integer
        Dim Path As GraphicsPath

        For Each ctl As System.Windows.Forms.Control In top.Controls
            ' Panels are searched recursively, so buttons nested in panels get the style; other
            ' container types are not entered.
            If TypeOf ctl Is Panel Then
                WndButtonInitialize(ctl, Mode)
            ElseIf TypeOf ctl Is Button Then
                ctl.BackgroundImage = My.Resources.Ba
                ' A Silver button keeps the Ba image but gets no handlers, no recolouring and no
                ' clipping, so it keeps normal Button painting.
                If ctl.ForeColor = Color.Silver Then Continue For
                ctl.ForeColor = Color.DimGray
                If Mode = 0 Then
                    AddHandler ctl.Paint, AddressOf WndButtonPaint
                Else
                    AddHandler ctl.Paint, AddressOf WndButtonPaint1
                End If
                AddHandler ctl.MouseDown, AddressOf WndButtonMouseDown
                AddHandler ctl.MouseLeave, AddressOf WndButtonMouseLeave
                AddHandler ctl.MouseMove, AddressOf WndButtonMouseMove
                AddHandler ctl.MouseUp, AddressOf WndButtonMouseUp
                AddHandler ctl.Click, AddressOf WndButtonClick

                ' R is the side of each arc's bounding square, giving a 6-pixel corner radius.
                ' This path spans 0 to Width and 0 to Height, one pixel outside the outline the
                ' paint handlers draw.
                R = 12
                Path = New GraphicsPath
                Path.StartFigure()
                Path.AddArc(New Rectangle(0, 0, R, R), 180, 90)
                Path.AddLine(R, 0, ctl.Width - R, 0)
                Path.AddArc(New Rectangle(ctl.Width - R, 0, R, R), -90, 90)
                Path.AddLine(ctl.Width, R, ctl.Width, ctl.Height - R)
                Path.AddArc(New Rectangle(ctl.Width - R, ctl.Height - R, R, R), 0, 90)
                Path.AddLine(ctl.Width - R, ctl.Height, R, ctl.Height)
                Path.AddArc(New Rectangle(0, ctl.Height - R, R, R), 90, 90)
                Path.CloseFigure()

                ' The region clips both painting and mouse hits to the rounded shape. It uses the
                ' size at this call and is not rebuilt if the button is resized.
                ctl.Region = New Region(Path)
            Else
            End If
        Next ctl
    End Sub

    ''' <summary>
    ''' Restores the normal look, which also covers clicks raised from the keyboard without any
    ''' mouse events.
    ''' </summary>
    Private Sub WndButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim But As Windows.Forms.Button = CType(sender, Windows.Forms.Button)

        But.BackgroundImage = BtnImgBa
        But.ForeColor = Color.DimGray
    End Sub

    Public Sub WndButtonMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim But As Windows.Forms.Button = CType(sender, Windows.Forms.Button)

        But.BackgroundImage = BtnImgBc
        But.ForeColor = Color.Red
    End Sub

    Public Sub WndButtonMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        Dim But As Windows.Forms.Button = CType(sender, Windows.Forms.Button)

        But.BackgroundImage = BtnImgBa
        But.ForeColor = Color.DimGray
    End Sub

    Public Sub WndButtonMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim But As Windows.Forms.Button = CType(sender, Windows.Forms.Button)
        ' Each test needs exactly one button held. While one is held, only the text is kept red
        ' and the Bc image from MouseDown stays. With none held, or with several held together,
        ' the hover image Bb and blue text are set on every move.
        If e.Button = System.Windows.Forms.MouseButtons.Left Or _
           e.Button = System.Windows.Forms.MouseButtons.Middle Or _
           e.Button = System.Windows.Forms.MouseButtons.Right Then
            But.ForeColor = Color.Red
        Else
            But.BackgroundImage = BtnImgBb
            But.ForeColor = Color.Blue
        End If
    End Sub

    ''' <summary>
    ''' Returns to the normal look even with the pointer still over the button; the hover look comes
    ''' back only on the next move.
    ''' </summary>
    Public Sub WndButtonMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim But As Windows.Forms.Button = CType(sender, Windows.Forms.Button)

        But.BackgroundImage = BtnImgBa
        But.ForeColor = Color.DimGray
    End Sub

    ''' <summary>
    ''' Default handler for Mode 0, with the same drawing as WndButtonPOSPaint. The outline uses the
    ''' framework's stock 1-pixel DimGray pen, which is shared and therefore not disposed here.
    ''' </summary>
    Public Sub WndButtonPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Brushtk As SolidBrush
        Dim MyButton As Button = CType(sender, Button)

        e.Graphics.DrawImage(MyButton.BackgroundImage, MyButton.ClientRectangle)

        Dim R, U1, U2 As Integer
        Dim PathU As New GraphicsPath
        U1 = 1 : U2 = 1
        R = 12
        PathU.StartFigure()
        PathU.AddArc(New Rectangle(U1, U1, R, R), 180, 90)
        PathU.AddLine(U1 + R, U1, sender.Width - U1 - R, U1)
        PathU.AddArc(New Rectangle(CInt(sender.Width - U1 - R), U1, R, R), -90, 90)
        PathU.AddLine(sender.Width - U1, U1 + R, sender.Width - U1, sender.Height - R - U2)
        PathU.AddArc(New Rectangle(CInt(sender.Width - R - U1), CInt(sender.Height - R - U2), R, R), 0, 90)
        PathU.AddLine(sender.Width - R - U2, sender.Height - U2, R + U1, sender.Height - U2)
        PathU.AddArc(New Rectangle(U1, CInt(sender.Height - R - U2), R, R), 90, 90)
        PathU.CloseFigure()

        e.Graphics.DrawPath(Pens.DimGray, PathU)
        PathU.Dispose()

        Dim Sft As New StringFormat()
        Sft.Alignment = StringAlignment.Near
        Sft.LineAlignment = StringAlignment.Center
        Sft.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show

        Brushtk = New SolidBrush(MyButton.ForeColor)

        e.Graphics.DrawString(MyButton.Text, MyButton.Font, Brushtk, MyButton.ClientRectangle, Sft)
        Brushtk.Dispose()
        Sft.Dispose()
    End Sub

End Module
