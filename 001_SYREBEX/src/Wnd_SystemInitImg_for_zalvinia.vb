''' <summary>
''' Lets the user edit a set of four slot images, saved as defImgtss1.jpg to defImgtss4.jpg in the
''' data path's SCanData\ini folder. On load the existing images are copied into a temporary folder,
''' and every browse, delete or reset works only on those copies. Each picture box paints itself
''' from its copy. Saving replaces the stored files with whatever copies exist, and cancelling
''' leaves them untouched. Closing deletes the temporary folder and writes the last browsed folder
''' back to configuration. Buttons and function keys all route through FunctionMenu by index.
''' </summary>
Public Class Wnd_SystemInitImg_for_zalvinia
    '初期化イメージの設定
    Dim EditFlag As Integer
    ''' <summary>
    ''' Each modifier field holds 1 if that key was down in the latest key event, otherwise 0.
    ''' </summary>
    Dim Key_Shift As Integer
    Dim Key_Alt As Integer
    Dim Key_Ctrl As Integer
    Private _p2 As Integer
    Private _p3 As Integer
    ''' <summary>
    ''' Working folder for this window's edited copies. It is created in Data_Init and deleted with
    ''' all its contents in FormClosing.
    ''' </summary>
    Dim tmpPath As String
    ''' <summary>
    ''' Folder holding the saved images that function 1 overwrites.
    ''' </summary>
    Dim imgPath As String
    '初期検索先フォルダのパス
    Dim iniFolder As String

    ''' <summary>
    ''' Stores the two extra values, then shows the form modally. The result is OK after a save and
    ''' Cancel after an abort.
    ''' </summary>
    Public Overloads Function ShowDialog(Owner As System.Windows.Forms.IWin32Window, p2 As Integer, p3 As Integer) As System.Windows.Forms.DialogResult
        _p2 = p2
        _p3 = p3
        Return MyBase.ShowDialog(Owner)
    End Function
    Private Sub Wnd_SystemInitImg_for_zalvinia_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Removing the folder throws away any unsaved edits. A failure here is ignored so the
            ' form still closes.
            My.Computer.FileSystem.DeleteDirectory(tmpPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception
        End Try
        ' Persisting the last browsed folder makes the next browse dialog start there.
        Cfg.UriImgIniFolder = iniFolder
    End Sub

    Private Sub Wnd_SystemInitImg_for_zalvinia_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim iEscFlag As Integer
        iEscFlag = 0
        ' Escape runs cancel (2), F1 runs reset (9) and F7 runs save (1). The other listed keys do
        ' nothing.
        Select Case e.KeyCode
            Case Keys.Escape
                FunctionMenu(2)
            Case Keys.Up
            Case Keys.Down
            Case Keys.Enter
            Case Keys.PageUp
            Case Keys.PageDown
            Case Keys.F1
                FunctionMenu(9)
            Case Keys.F2
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9
                ' Ctrl+Shift+F9 has both modifier bits set in KeyData, so the window is recentred.
                ' F9 alone, or with only one of the two modifiers, cancels.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.F4
            Case Keys.End
            Case Else
        End Select
        If iEscFlag = 0 Then
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            Key_Shift = 0 : Key_Alt = 0 : Key_Ctrl = 0
        End If
    End Sub
    Private Sub Wnd_SystemInitImg_for_zalvinia_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape characters are marked handled so they get no further processing, since
        ' their actions already run in KeyDown.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_SystemInitImg_for_zalvinia_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************
    '処理概要   : ロード　メインルーチン
    '****************************************************************************************
    Private Sub Wnd_SystemInitImg_for_zalvinia_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.Icon = ProductMode_SetIcon()
            WindowSetCenter(Me)
            SetWndTabs(Me)
            ' Read before any browse so SelectImg can start in the remembered folder.
            iniFolder = Cfg.UriImgIniFolder

            ' Naming the folder after the window handle gives each open instance its own folder.
            ' It must be set before Data_Init, which creates it.
            tmpPath = Application.StartupPath & "\" & Me.Handle.ToString
            imgPath = Cfg.DataPath & "SCanData\ini"
            Data_Init()
            WindowExitDisable(Me)
            WndButtonInitialize(Me, SXF_DispMode.SXF_DispNormal)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' With KeyPreview on, the form's key handlers see keystrokes before the focused
            ' control does.
            Me.KeyPreview = True
        Catch ex As Exception
            ' Load errors only break into an attached debugger, otherwise they are ignored.
            If System.Diagnostics.Debugger.IsAttached Then Stop
        End Try
    End Sub

    Private Sub Data_Init()
        Try
            ' Only slot images that already exist are copied, so a missing file leaves its slot
            ' blank.
            MkDir(tmpPath)
            If LenDir(imgPath & "\defImgtss1.jpg") Then
                FileCopy(imgPath & "\defImgtss1.jpg", tmpPath & "\defImgtss1.jpg")
            End If
            If LenDir(imgPath & "\defImgtss2.jpg") Then
                FileCopy(imgPath & "\defImgtss2.jpg", tmpPath & "\defImgtss2.jpg")
            End If
            If LenDir(imgPath & "\defImgtss3.jpg") Then
                FileCopy(imgPath & "\defImgtss3.jpg", tmpPath & "\defImgtss3.jpg")
            End If
            If LenDir(imgPath & "\defImgtss4.jpg") Then
                FileCopy(imgPath & "\defImgtss4.jpg", tmpPath & "\defImgtss4.jpg")
            End If
            Lb1.Invalidate()
            Lb2.Invalidate()
            Lb3.Invalidate()
            Lb4.Invalidate()
        Catch ex As Exception
        End Try
        ' Sits outside the Try, so the edit flag is cleared even when the folder or copy steps
        ' fail.
        EditFlag = 0
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        FunctionMenu(1)
    End Sub
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        FunctionMenu(2)
    End Sub
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        FunctionMenu(4)
    End Sub
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        FunctionMenu(5)
    End Sub
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        FunctionMenu(6)
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        FunctionMenu(7)
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        FunctionMenu(8)
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        FunctionMenu(9)
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        FunctionMenu(10)
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        FunctionMenu(11)
    End Sub

    Private Sub FunctionMenu(ByVal Index As Integer)
        Select Case Index
            Case 1 '                設定
                ' The stored files are removed first so that a slot deleted in the temporary
                ' folder stays absent after saving, instead of keeping its old image.
                Kill(imgPath & "\defImgtss1.jpg")
                Kill(imgPath & "\defImgtss2.jpg")
                Kill(imgPath & "\defImgtss3.jpg")
                Kill(imgPath & "\defImgtss4.jpg")
                If LenDir(tmpPath & "\defImgtss1.jpg") Then
                    FileCopy(tmpPath & "\defImgtss1.jpg", imgPath & "\defImgtss1.jpg")
                End If
                If LenDir(tmpPath & "\defImgtss2.jpg") Then
                    FileCopy(tmpPath & "\defImgtss2.jpg", imgPath & "\defImgtss2.jpg")
                End If
                If LenDir(tmpPath & "\defImgtss3.jpg") Then
                    FileCopy(tmpPath & "\defImgtss3.jpg", imgPath & "\defImgtss3.jpg")
                End If
                If LenDir(tmpPath & "\defImgtss4.jpg") Then
                    FileCopy(tmpPath & "\defImgtss4.jpg", imgPath & "\defImgtss4.jpg")
                End If
                SX_Msgbox("保存(設定)しました", 4, APPNAME)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2 '                中止
                If (EditFlag) Then
                    ' When the answer equals 64, the save path runs instead of the cancel path.
                    If (SX_Msgbox("変更されています。保存(設定)しますか？", 17, APPNAME) = 64) Then
                        FunctionMenu(1)
                        ' Save has already set OK and closed the form, so returning here keeps
                        ' that result from being overwritten with Cancel.
                        Exit Sub
                    End If
                End If
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case 3 '                削除  Lb1
                DelImg(1)
            Case 4 '                参照  Lb1
                SelectImg(1)
            Case 5 '                削除  Lb2
                DelImg(2)
            Case 6 '                参照  Lb2
                SelectImg(2)
            Case 7 '                削除  Lb3
                DelImg(3)
            Case 8 '                参照  Lb3
                SelectImg(3)
            Case 9 '               初期化
                If (SX_Msgbox("初期状態に設定を戻します", 17, APPNAME) = 64) Then
                    Dim Buf As String
                    Buf = ""
                    ' The source folder is the first line of AutoUpDater.txt, read as ASCII from
                    ' the current directory. If the file is missing or that line is empty, Len
                    ' gives 0 and the Common Program Files folder is used instead.
                    If LenDir("AutoUpDater.txt") Then
                        Dim _FileText As New System.IO.StreamReader("AutoUpDater.txt", System.Text.Encoding.ASCII)
                        Buf = _FileText.ReadLine()
                        _FileText.Close()
                    End If
                    If Len(Buf) = 0 Then
                        Buf = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)
                    End If

                    ' Only slots with a source file are replaced. Slots without one keep their
                    ' current temporary copy.
                    If LenDir(Buf & "\defImgtss1.jpg") Then
                        Kill(tmpPath & "\defImgtss1.jpg")
                        FileCopy(Buf & "\defImgtss1.jpg", tmpPath & "\defImgtss1.jpg")
                    End If
                    If LenDir(Buf & "\defImgtss2.jpg") Then
                        Kill(tmpPath & "\defImgtss2.jpg")
                        FileCopy(Buf & "\defImgtss2.jpg", tmpPath & "\defImgtss2.jpg")
                    End If
                    If LenDir(Buf & "\defImgtss3.jpg") Then
                        Kill(tmpPath & "\defImgtss3.jpg")
                        FileCopy(Buf & "\defImgtss3.jpg", tmpPath & "\defImgtss3.jpg")
                    End If
                    If LenDir(Buf & "\defImgtss4.jpg") Then
                        Kill(tmpPath & "\defImgtss4.jpg")
                        FileCopy(Buf & "\defImgtss4.jpg", tmpPath & "\defImgtss4.jpg")
                    End If
                    Lb1.Invalidate()
                    Lb2.Invalidate()
                    Lb3.Invalidate()
                    Lb4.Invalidate()
                    ' Marked as edited even if no slot was replaced, so cancelling will still
                    ' offer to save.
                    EditFlag = -1
                End If
            Case 10 '                削除  Lb4
                DelImg(4)
            Case 11 '                参照  Lb4
                SelectImg(4)
            Case Else
        End Select
    End Sub
    Private Sub Lb1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Lb1.Paint
        DrawImg(1, sender, e)
    End Sub

    Private Sub Lb2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Lb2.Paint
        DrawImg(2, sender, e)
    End Sub

    Private Sub Lb3_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Lb3.Paint
        DrawImg(3, sender, e)
    End Sub

    Private Sub Lb4_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Lb4.Paint
        DrawImg(4, sender, e)
    End Sub

    Private Sub DrawImg(ByVal P As Integer, sender As System.Object, e As System.Windows.Forms.PaintEventArgs)
        ' Scales the image to fit the box while keeping its aspect ratio, and draws it at the
        ' top-left corner. For example, a 400x300 image in a 200x100 box gives a width factor of
        ' 200/400 = 0.5. The resulting height of 150 exceeds 100, so the factor becomes 100/300 ≈
        ' 0.333 and the image is drawn at about 133x100.
        If LenDir(tmpPath & "\defImgtss" & P.ToString & ".jpg") Then
            Dim mm As Single
            Dim bm As New Bitmap(tmpPath & "\defImgtss" & P.ToString & ".jpg")
            ' Tall images try to fit the height first, and wide or square images try to fit the
            ' width first. Each then falls back to the other side if it overflows.
            If bm.Height > bm.Width Then
                mm = (CType(sender, PictureBox).Height / bm.Height)
                If mm * bm.Width > CType(sender, PictureBox).Width Then
                    mm = CType(sender, PictureBox).Width / bm.Width
                End If
            Else
                mm = CType(sender, PictureBox).Width / bm.Width
                If mm * bm.Height > CType(sender, PictureBox).Height Then
                    mm = (CType(sender, PictureBox).Height / bm.Height)
                End If
            End If
            e.Graphics.DrawImage(bm, 0.0!, 0.0!, (bm.Width * mm), (bm.Height * mm))
            ' A Bitmap loaded from a file keeps the file locked until disposed. Disposing right
            ' after drawing lets Kill and FileCopy replace the temporary copy later.
            bm.Dispose()
        Else
            ' With no copy, the slot is cleared using the form's size, which covers the whole box.
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, 0, 0, Me.Width, Me.Height)
        End If
    End Sub

    Private Sub SelectImg(ByVal P As Integer)
        Dim Path As String
        Try
            With OpenFileDialog1
                ' Starts in the last folder browsed, or on the desktop when none has been
                ' remembered.
                If iniFolder.Length > 0 Then
                    .InitialDirectory = iniFolder
                Else
                    .InitialDirectory = DesktopFolder()
                End If
                .Filter = "jpgまたはbmpまたはpng files(*.jpg,*.bmp,*.png)|*.jpg;*.bmp;*.png|All files (*.*)|*.*"
                .FilterIndex = 1
                .RestoreDirectory = True
                .FileName = ""

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Path = .FileName
                    ' Remembers the chosen file's folder for the next browse and for saving to
                    ' configuration on close.
                    iniFolder = GetFolderName(.FileName)
                    Kill(tmpPath & "\defImgtss" & P.ToString & ".jpg")
                    ' The chosen file is copied under the slot's .jpg name whatever its type, and
                    ' all four boxes are repainted. Any exception in this method is swallowed.
                    FileCopy(Path, tmpPath & "\defImgtss" & P.ToString & ".jpg")
                    Lb1.Invalidate()
                    Lb2.Invalidate()
                    Lb3.Invalidate()
                    Lb4.Invalidate()
                    EditFlag = -1
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DelImg(ByVal P As Integer)
        ' The slot number is shown as a full-width digit, so 3 becomes "３". Only the temporary
        ' copy is deleted, and the stored file goes only when the user saves.
        If (SX_Msgbox(StrConv(P.ToString, VbStrConv.Wide) & "番目のイメージを削除します", 17, APPNAME) = 64) Then
            Try
                Kill(tmpPath & "\defImgtss" & P.ToString & ".jpg")
                Lb1.Invalidate()
                Lb2.Invalidate()
                Lb3.Invalidate()
                Lb4.Invalidate()
                ' Reached only if Kill succeeded, so a failed delete leaves the edit flag
                ' unchanged.
                EditFlag = -1
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
