''' <summary>
''' Lets the user edit the three default images, DefImg1.jpg to DefImg3.jpg, in a staging copy and
''' then save them or throw the changes away. On load, the images in the SCanData\ini data folder
''' are copied into a temporary folder named after the window handle. Delete, browse and reset work
''' only on that staging folder and repaint the three picture boxes through DrawImg. Set (Button1 or
''' F7) replaces the data folder's images with the staged ones. Cancel (Button2, Escape or plain F9)
''' asks first when EditFlag shows changes. Closing deletes the staging folder and stores the last
''' browsed folder in Cfg.
''' </summary>
Public Class Wnd_SystemInitImg
    '***************************************
    'カスタムのShowDialogメソッド
    '***************************************
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Integer, ByVal p3 As Integer) As System.Windows.Forms.DialogResult
        ' The extra values go into fields before the base modal ShowDialog runs, so they are
        ' already set when Load fires.
        _p2 = p2
        _p3 = p3

        Return ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' Set to 0 by Data_Init and to -1 by any delete, browse or reset; FunctionMenu(2) asks whether
    ''' to save only when it is nonzero.
    ''' </summary>
    Dim EditFlag As Integer
    ''' <summary>
    ''' Each is 1 while the matching modifier is held and 0 otherwise; KeyDown and KeyUp refresh
    ''' them.
    ''' </summary>
    Dim Key_Shift, Key_Alt, Key_Ctrl As Integer
    Dim _p2 As Integer
    Dim _p3 As Integer '7,9 OEM仕様追加項目

    ''' <summary>
    ''' Staging folder that every edit works on until Set copies it back.
    ''' </summary>
    Dim tmpPath As String
    ''' <summary>
    ''' Data folder that holds the saved images.
    ''' </summary>
    Dim imgPath As String
    Dim iniFolder As String 'イメージファイルを開くイベントと保存するイベントで仮利用

    Private Sub Wnd_SystemInitImg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Removing the staging folder throws away unsaved edits; any failure is ignored so the
            ' folder setting below is still stored.
            My.Computer.FileSystem.DeleteDirectory(tmpPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception
            'エラーは無視
        End Try
        Cfg.UriImgIniFolder = iniFolder
    End Sub

    Private Sub Wnd_SystemInitImg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Index As Integer = 0
        Dim KeyCode As Keys = e.KeyCode

        ' Escape and plain F9 cancel, F1 resets, F7 saves; the other listed keys fall through with
        ' no action.
        Select Case KeyCode

            Case Keys.Escape
                FunctionMenu(2)

            Case Keys.Up, Keys.Down, Keys.Return, Keys.Prior, Keys.Next

            Case Keys.F1
                FunctionMenu(9)

            Case Keys.F2

            Case Keys.F7
                FunctionMenu(1)

            Case Keys.F9
                ' Shift+Ctrl+F9 recentres the window instead of cancelling.
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If

            Case Keys.F4, Keys.End

        End Select

        'キーパラメータ設定
        If Index = 0 Then
            'ファンクションボタンが押された時の処理
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1
        Else
            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0
        End If
    End Sub

    Private Sub Wnd_SystemInitImg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape are marked handled here so their characters go no further; the Escape
        ' action itself runs in KeyDown.
        If e.KeyChar = ChrW(Keys.Enter) Then '<--エンター
            e.Handled = True
        End If

        If e.KeyChar = ChrW(Keys.Escape) Then 'エスケープ
            e.Handled = True
        End If
    End Sub

    Private Sub Wnd_SystemInitImg_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            'キーパラメータ設定
            Key_Shift = 0 : If (e.KeyData And Keys.Shift) = Keys.Shift Then Key_Shift = 1
            Key_Alt = 0 : If (e.KeyData And Keys.Alt) = Keys.Alt Then Key_Alt = 1
            Key_Ctrl = 0 : If (e.KeyData And Keys.Control) = Keys.Control Then Key_Ctrl = 1

        Catch ex As Exception
            'エラーは無視
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '    フォームロード
    '-------------------------------------------------------------------------------
    Private Sub Wnd_SystemInitImg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Cursor = Cursors.WaitCursor
            Icon = ProductMode_SetIcon()
            Call WindowSetCenter(Me)
            Call SetWndTabs(Me)

            iniFolder = Cfg.UriImgIniFolder
            ' The window handle makes each open instance use its own folder, e.g. handle 132456
            ' gives StartupPath\132456.
            tmpPath = Application.StartupPath & "\" & Me.Handle.ToString
            ' The data path is joined with no separator, so Cfg.DataPath must already end with
            ' one.
            imgPath = Cfg.DataPath & "SCanData\ini" '売れた時は基本データパスは共通データパスになっている筈

            'ファイルの準備
            Call Data_Init()

            Call WindowExitDisable(Me)
            Call WndButtonInitialize(Me, 1)

            Cursor = Cursors.Default
            'KeyDownイベントが効くようにするため追加（excel連動のため）
            Me.KeyPreview = True
        Catch ex As Exception
            'エラーは無視
            Stop 'デバック時
        End Try

    End Sub

    Private Sub Data_Init()
        '---データの初期化
        Try

            ' Any failure here, including MkDir, skips the remaining copies, but EditFlag is still
            ' reset to 0 below.
            MkDir(tmpPath)
            ' Only images that exist in the data folder are staged; a missing slot stays empty and
            ' paints blank.
            If LenDir(imgPath & "\DefImg1.jpg") Then
                FileCopy(imgPath & "\DefImg1.jpg", tmpPath & "\DefImg1.jpg")
            End If
            If LenDir(imgPath & "\DefImg2.jpg") Then
                FileCopy(imgPath & "\DefImg2.jpg", tmpPath & "\DefImg2.jpg")
            End If
            If LenDir(imgPath & "\DefImg3.jpg") Then
                FileCopy(imgPath & "\DefImg3.jpg", tmpPath & "\DefImg3.jpg")
            End If
            ' Invalidating makes each box repaint through DrawImg from the staged files.
            Lb1.Invalidate()
            Lb2.Invalidate()
            Lb3.Invalidate()
        Catch ex As Exception
            'エラーは無視
        End Try
        EditFlag = 0
    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Call FunctionMenu(3)
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Call FunctionMenu(4)
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Call FunctionMenu(5)
    End Sub


    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Call FunctionMenu(6)
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Call FunctionMenu(7)
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Call FunctionMenu(8)
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Call FunctionMenu(9)
    End Sub

    '-------------------------------------------------------------------------------
    '    ファンクション
    '-------------------------------------------------------------------------------
    Private Sub FunctionMenu(Index As Integer)

        Select Case Index
            Case 1 '-- 設定
                ' The saved files are removed first so that a slot deleted while staging is also
                ' absent from the data folder after the copies.
                Kill(imgPath & "\DefImg1.jpg")
                Kill(imgPath & "\DefImg2.jpg")
                Kill(imgPath & "\DefImg3.jpg")
                If LenDir(tmpPath & "\DefImg1.jpg") Then
                    FileCopy(tmpPath & "\DefImg1.jpg", imgPath & "\DefImg1.jpg")
                End If
                If LenDir(tmpPath & "\DefImg2.jpg") Then
                    FileCopy(tmpPath & "\DefImg2.jpg", imgPath & "\DefImg2.jpg")
                End If
                If LenDir(tmpPath & "\DefImg3.jpg") Then
                    FileCopy(tmpPath & "\DefImg3.jpg", imgPath & "\DefImg3.jpg")
                End If

                Call SX_Msgbox("保存(設定)しました", 4, APPNAME)
                DialogResult = Windows.Forms.DialogResult.OK
                ' Closing runs FormClosing, which removes the staging folder now that its files
                ' have been saved.
                Close()

            Case 2 '-- 中止
                ' With no changes, cancel closes at once without asking.
                If EditFlag = 0 Then
                Else
                    Dim rtn As Integer
                    rtn = SX_Msgbox("変更されています。保存(設定)しますか？", 17, APPNAME)
                    ' A return of 64 is treated as confirmation; Return stops the Cancel result
                    ' and a second Close after the save path has closed the form.
                    If rtn = 64 Then FunctionMenu(1) : Return
                End If
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            ' Buttons come in pairs: 3, 5 and 7 delete and 4, 6 and 8 browse, for slots 1, 2 and
            ' 3.
            Case 3 '-- Del
                DelImg(1)
            Case 4 '-- Sel
                SelectImg(1)
            Case 5 '-- Del
                DelImg(2)
            Case 6 '-- Sel
                SelectImg(2)
            Case 7 '-- Del
                DelImg(3)
            Case 8 '-- Sel
                SelectImg(3)
            Case 9 '-- 初期化
                '---デフォルトをコピーする処理（初期化がおされた時）
                If SX_Msgbox("初期状態に設定を戻します", 17, APPNAME) = 64 Then
                    Dim path As String = ""

                    'HM5用にAutoUpDater.txtの読込先を変更するOEM向け機能
                    If LenDir("AutoUpDater.txt") Then
                        Dim rf As New System.IO.StreamReader("AutoUpDater.txt", System.Text.Encoding.ASCII)
                        path = rf.ReadLine()
                        rf.Close()
                    End If
                    If path Is Nothing OrElse path.Length = 0 Then
                        path = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)
                    End If
                    ' Each default replaces its staged file only when the source has that image;
                    ' other slots keep their staged state.
                    If LenDir(path & "\DefImg1.jpg") Then
                        Kill(tmpPath & "\DefImg1.jpg")
                        FileCopy(path & "\DefImg1.jpg", tmpPath & "\DefImg1.jpg")
                    End If
                    If LenDir(path & "\DefImg2.jpg") Then
                        Kill(tmpPath & "\DefImg2.jpg")
                        FileCopy(path & "\DefImg2.jpg", tmpPath & "\DefImg2.jpg")
                    End If
                    If LenDir(path & "\DefImg3.jpg") Then
                        Kill(tmpPath & "\DefImg3.jpg")
                        FileCopy(path & "\DefImg3.jpg", tmpPath & "\DefImg3.jpg")
                    End If
                    Lb1.Invalidate()
                    Lb2.Invalidate()
                    Lb3.Invalidate()
                    ' Reset changes only the staging folder, so the data folder is untouched until
                    ' Set.
                    EditFlag = -1
                End If
        End Select
    End Sub

    Private Sub Lb1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Lb1.Paint
        Call DrawImg(1, sender, e)
    End Sub

    Private Sub Lb2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Lb2.Paint
        Call DrawImg(2, sender, e)
    End Sub

    Private Sub Lb3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Lb3.Paint
        Call DrawImg(3, sender, e)
    End Sub

    '---　各ファンクション
    Private Sub DrawImg(ByVal P As Integer, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Scale As Single

        'ファイルはある場合
        If LenDir(tmpPath & "\DefImg" & P.ToString & ".jpg") Then
            ' A Bitmap opened from a file holds that file until disposed. The Dispose below frees
            ' it so delete and browse can replace the file.
            ' Mono の GDI+ は \ 区切りのパスを一つのファイル名として扱うので、ファイルはストリームで読む
            Dim Image1 As Bitmap = New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(tmpPath & "\DefImg" & P.ToString & ".jpg")))
            ' The image is first scaled to fit its longer side; if the other side would then
            ' overflow, that side sets the scale. Example: in a 100x60 box a 400x300 image gives
            ' 100/400 = 0.25, but 300*0.25 = 75 > 60, so the scale becomes 60/300 = 0.2 and it
            ' draws at 80x60.
            If Image1.Height > Image1.Width Then
                Scale = CType(sender, PictureBox).Height / Image1.Height
                If (Scale * Image1.Width > CType(sender, PictureBox).Width) Then
                    Scale = CType(sender, PictureBox).Width / Image1.Width
                End If
            Else
                '横の方が長い場合
                Scale = CType(sender, PictureBox).Width / Image1.Width
                If (Scale * Image1.Height > CType(sender, PictureBox).Height) Then
                    Scale = CType(sender, PictureBox).Height / Image1.Height
                End If
            End If
            ' The image is drawn from the top-left corner, not centred.
            e.Graphics.DrawImage _
            (Image1, 0, 0, Scale * Image1.Width, Scale * Image1.Height)
            Image1.Dispose()

            'ファイルが無い場合
        Else

            ' With no staged file the box is filled with WhiteSmoke.
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, 0, 0, Me.Width, Me.Height)
        End If
    End Sub

    ''' <summary>
    ''' The chosen file is copied byte for byte under the slot's fixed .jpg name, whatever its
    ''' format, and DrawImg loads it from those bytes.
    ''' </summary>
    Private Sub SelectImg(ByVal P As Integer)
        ' --- Selectフォルダーと画像ファイル選択
        Dim strFileName As String

        Try
            With OpenFileDialog1

                If iniFolder.Length > 0 Then
                    .InitialDirectory = iniFolder 'ファイルを読み込む場所
                Else
                    .InitialDirectory = DesktopFolder()
                End If
                .Filter = "jpgまたはbmpまたはpng files(*.jpg,*.bmp,*.png)|*.jpg;*.bmp;*.png|" & _
                          "All files (*.*)|*.*"
                .FilterIndex = 1
                ' Restoring the directory keeps the current directory unchanged, which the
                ' relative AutoUpDater.txt path in FunctionMenu(9) depends on.
                .RestoreDirectory = True
                .FileName = ""

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    strFileName = .FileName '選択されたファイル名
                    ' The chosen folder becomes the start folder for the next browse and is saved
                    ' to Cfg on close.
                    iniFolder = GetFolderName(.FileName)
                    ' The old staged file is removed, then the chosen file is copied in its place.
                    Kill(tmpPath & "\DefImg" & P.ToString & ".jpg")
                    FileCopy(strFileName, tmpPath & "\DefImg" & P.ToString & ".jpg")
                    Lb1.Invalidate()
                    Lb2.Invalidate()
                    Lb3.Invalidate()
                    EditFlag = -1
                End If
            End With

        Catch ex As Exception
            'エラーは無視
        End Try
    End Sub

    Private Sub DelImg(ByVal P As Integer)
        ' StrConv with vbWide turns the slot number into a full-width digit for the message, e.g.
        ' 2 becomes "２"; a return of 64 confirms.
        If SX_Msgbox(StrConv(P.ToString, vbWide) & "番目のイメージを削除します", 17, APPNAME) = 64 Then
            Try
                ' Only the staged copy is deleted; the data folder keeps its image until Set.
                Kill(tmpPath & "\DefImg" & P.ToString & ".jpg")
                Lb1.Invalidate()
                Lb2.Invalidate()
                Lb3.Invalidate()
                EditFlag = -1
            Catch ex As Exception
                'エラーは無視
            End Try
        End If
    End Sub

End Class
