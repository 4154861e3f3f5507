' A modal dialog for editing two text settings. Data_Init copies Cfg.TksKarteChk1 and
' Cfg.TksKarteChk2 into TextBox1 and TextBox2, and FunctionMenu(1) writes them back before closing
' with OK; FunctionMenu(2) closes with Cancel and writes nothing. Callers must use the ShowDialog
' overload below, because Load places the form at the stored _p2/_p3 position. KeyPreview sends
' keys to the form first, so KeyDown acts on the box whose index St holds; the focus handlers keep
' St current. Modifier flags are updated after each key, so a key reads the Shift/Alt state left
' by the previous key event.
Option Explicit On

Public Class Wnd_TksKarteAkiban

    ''' <summary>
    ''' Index of the current text box, set by TextBox_GotFocus and RefarenceCursorMove; every key
    ''' action applies to TextBox(St).
    ''' </summary>
    Private St As Int32
    ''' <summary>
    ''' Becomes -1 on any text change and 0 after Data_Init has loaded the values.
    ''' </summary>
    Private EditFlag As Int32
    ''' <summary>
    ''' 1 or 0, copied from the modifier bits of the last KeyDown or KeyUp. Pressing Shift alone
    ''' fires KeyDown with the Shift bit set, so a following Enter or Down already sees Key_Shift =
    ''' 1.
    ''' </summary>
    Private Key_Shift As Int32
    Private Key_Alt As Int32
    Private Key_Ctrl As Int32

    ''' <summary>
    ''' TxtStart..TxtEnd is the navigable index range (1..2, set in Load); TxtInitialize is the box
    ''' focused first.
    ''' </summary>
    Private TxtInitialize As Int32
    Private TxtStart As Int32
    Private TxtEnd As Int32

    ''' <summary>
    ''' Text the focused box held when focus arrived from another box; Escape restores it.
    ''' </summary>
    Private TxtBeforeStr As String
    Private TxtFocusIndex As Int32

    ''' <summary>
    ''' Each box's own back color, saved in Load and put back on LostFocus. Indexes 0 to 30 exist.
    ''' </summary>
    Private wkBackColor(30) As System.Drawing.Color

    Private _p2 As Int32
    Private _p3 As Int32

    ''' <summary>
    ''' Stores the position passed in, so that Load can place the form there before it is shown.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal p2 As Int32, ByVal p3 As Int32) As System.Windows.Forms.DialogResult
        _p2 = p2
        _p3 = p3
        Return MyBase.ShowDialog(Owner)
    End Function

    Private Sub Wnd_TksKarteAkiban_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim RetFlag As Int32 = 0

        Select Case e.KeyCode
            Case Keys.Escape
                'キャンセル
                TextBox(St).Text = TxtBeforeStr
                TextBox(St).SelectionStart = TextBox(St).Text.Length
                TextBox(St).SelectionLength = 0

            Case Keys.Up
                RefarenceCursorMove(1)
                TextBox(St).Focus()
            Case Keys.Down
                ' The modifier flags come from earlier key events, so Shift held down before Down
                ' takes this branch.
                If Key_Shift = 1 Or Key_Alt = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    ' RetFlag -1 clears all modifier flags below instead of recording this key's
                    ' modifiers.
                    RetFlag = -1
                Else
                    RefarenceCursorMove(0)
                    TextBox(St).Focus()
                End If
            Case Keys.Enter
                If Key_Shift = 1 Then
                    RefarenceCursorMove(1)
                    TextBox(St).Focus()
                Else
                    ' Enter on the last box confirms the dialog. On earlier boxes it moves to the
                    ' next one.
                    If St >= TxtEnd Then
                        FunctionMenu(1)
                    Else
                        RefarenceCursorMove(0)
                        TextBox(St).Focus()
                    End If
                End If

            Case Keys.PageUp
                TextBox(TxtStart).Focus()
            Case Keys.PageDown
                TextBox(TxtEnd).Focus()
            Case Keys.F2
                'すべて選択
                If TextBox(St).SelectionLength = 0 Then
                    TextBox(St).SelectAll()
                Else
                    TextBox(St).SelectionLength = 0
                    TextBox(St).SelectionStart = Len(TextBox(St).Text)
                End If
            Case Keys.F7
                FunctionMenu(1)
            Case Keys.F9
                'ESC
                If (e.KeyData And Keys.Shift) = Keys.Shift And (e.KeyData And Keys.Control) = Keys.Control Then
                    Call WindowSetCenter(Me)
                Else
                    FunctionMenu(2)
                End If
            Case Keys.F4
                'F4でリファレンス呼び出し
                RefarenceInput(St)
                TextBox(St).Focus()
                RetFlag = -1
            Case Keys.End
                If Key_Shift = 1 Then
                    RefarenceInput(St)
                    TextBox(St).Focus()
                    RetFlag = -1
                End If
            Case Else
        End Select

        ' Records this key's modifiers for the next key, unless a reference action asked for them
        ' to be reset.
        If RetFlag = 0 Then

            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If

        Else

            Key_Shift = 0
            Key_Alt = 0
            Key_Ctrl = 0

        End If

    End Sub

    ''' <summary>
    ''' MoveKey 0 moves forward and 1 moves back. It steps with CursorMove until a visible box is
    ''' reached or a range end is hit, and changes St only if the box it stops on is visible. For
    ''' example, with St = 2 = TxtEnd, moving forward exits at once and St stays 2.
    ''' </summary>
    Private Sub RefarenceCursorMove(ByVal MoveKey As Int32)

        Dim i As Int32

        i = St

        Select Case MoveKey
            Case 0 '↓
                Do
                    If i >= TxtEnd Then
                        Exit Do
                    End If
                    i = CursorMove(i, 0, TxtStart, TxtEnd)

                Loop Until TextBox(i).Visible = True

                If TextBox(i).Visible = True Then
                    St = i
                End If

            Case 1 '↑

                Do
                    If i <= TxtStart Then
                        Exit Do
                    End If
                    i = CursorMove(i, 1, TxtStart, TxtEnd)

                Loop Until TextBox(i).Visible = True

                If TextBox(i).Visible = True Then
                    St = i
                End If

        End Select

    End Sub

    Private Sub RefarenceInput(ByVal Index As Int32)

        Try


        Catch ex As Exception


        End Try


    End Sub

    ''' <summary>
    ''' Marks Enter and Esc characters as handled so the text boxes don't receive them; KeyDown
    ''' already acted on those keys.
    ''' </summary>
    Private Sub Wnd_TksKarteAkiban_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Releasing Shift raises KeyUp without the Shift bit, which resets Key_Shift to 0.
    ''' </summary>
    Private Sub Wnd_TksKarteAkiban_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            Key_Shift = 0
            If (e.KeyData And Keys.Shift) = Keys.Shift Then
                Key_Shift = 1
            End If
            Key_Alt = 0
            If (e.KeyData And Keys.Alt) = Keys.Alt Then
                Key_Alt = 1
            End If
            Key_Ctrl = 0
            If (e.KeyData And Keys.Control) = Keys.Control Then
                Key_Ctrl = 1
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The order matters here. Handlers are attached and colors saved before Data_Init fills the
    ''' boxes, and no box has focus yet, so no highlight color is saved by mistake.
    ''' </summary>
    Private Sub Wnd_TksKarteAkiban_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Int32

        Try

            Cursor = Cursors.WaitCursor

            Me.Icon = ProductMode_SetIcon()

            TxtStart = 1
            TxtEnd = 2

            TxtInitialize = 1

            Me.Location = New System.Drawing.Point(_p2, _p3)


            Call SetWndTabs(Me)


            ' The loop covers only TxtStart..TxtEnd. Each box clears to "" here, which fires
            ' TextBox_Change through the handler just added.
            For i = TxtStart To TxtEnd

                AddHandler TextBox(i).TextChanged, AddressOf TextBox_Change 'テキスト変更
                AddHandler TextBox(i).GotFocus, AddressOf TextBox_GotFocus 'フォーカス取得
                AddHandler TextBox(i).LostFocus, AddressOf TextBox_LostFocus
                AddHandler TextBox(i).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                wkBackColor(i) = TextBox(i).BackColor

                TextBox(i).Text = ""

                Call TextBox_ChangeSub(i)

            Next

            Call Data_Init()

            Call WindowExitDisable(Me)

            Call WndButtonInitialize(Me, 1)

            Cursor = Cursors.Default

            ' Lets the form's KeyDown and KeyPress run before the focused text box handles the
            ' key.
            KeyPreview = True

            ActiveControl = TextBox(TxtInitialize)


        Catch ex As Exception
            Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Setting Text fires TextChanged, which sets EditFlag to -1; resetting it afterwards makes the
    ''' loaded values count as unedited.
    ''' </summary>
    Private Sub Data_Init()

        Try

            TextBox(1).Text = Cfg.TksKarteChk1
            TextBox(2).Text = Cfg.TksKarteChk2

        Catch ex As Exception

        End Try

        EditFlag = 0

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call FunctionMenu(1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call FunctionMenu(2)
    End Sub

    ''' <summary>
    ''' Index 1 saves the text and returns OK, index 2 returns Cancel, and other values do nothing.
    ''' </summary>
    Private Sub FunctionMenu(ByVal Index As Int32)

        Select Case Index

            Case 1
                Cfg.TksKarteChk1 = TextBox(1).Text
                Cfg.TksKarteChk2 = TextBox(2).Text

                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case 2
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
        End Select

    End Sub

    Private Function TextBox(ByVal index As Int32) As System.Windows.Forms.TextBox
        ' Looks the box up by the name "TextBox" plus the index among the form's direct child
        ' controls; if no control has that name, the indexer returns Nothing.
        Return DirectCast(Me.Controls("TextBox" + index.ToString), System.Windows.Forms.TextBox)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Const Header As String = "TextBox"
        Dim Index As Int32

        ' Parses the index from the name suffix, e.g. "TextBox2" gives 2. This runs outside the
        ' Try, so a name without a numeric suffix throws to the event source.
        Index = CInt(CType(sender, TextBox).Name.Substring(Header.Length, CType(sender, TextBox).Name.Length - Header.Length))

        Try

            ' Only the focused box is a tab stop (LostFocus clears it); PreviewKeyDown handles Tab
            ' itself.
            TextBox(Index).TabIndex = 0
            TextBox(Index).TabStop = True
            ' Saves the text only when focus comes from a different box, so refocusing the same
            ' box keeps the earlier value that Escape will restore.
            If TxtFocusIndex <> Index Then
                TxtBeforeStr = TextBox(Index).Text
            End If
            TxtFocusIndex = Index

            TextBox(Index).BackColor = ColorTranslator.FromWin32(RGB(240, 208, 240)) 'テーマカラー

            TextBox(Index).SelectAll()
            St = Index

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox_Change(ByVal sender As Object, ByVal e As System.EventArgs)

        Const Header As String = "TextBox"
        Dim Index As Int32

        Index = CInt(CType(sender, TextBox).Name.Substring(Header.Length, CType(sender, TextBox).Name.Length - Header.Length))

        Try

            Call TextBox_ChangeSub(Index)

            ' Marks the dialog as edited.
            EditFlag = -1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox_ChangeSub(ByVal Index As Int32)

        Select Case Index

            Case Else

        End Select

    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Const Header As String = "TextBox"
        Dim Index As Int32

        Index = CInt(CType(sender, TextBox).Name.Substring(Header.Length, CType(sender, TextBox).Name.Length - Header.Length))

        ' Puts back the color saved in Load, replacing the focus highlight.
        TextBox(Index).BackColor = wkBackColor(Index)

        TextBox(Index).TabStop = False

    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        Const Header As String = "TextBox"
        Dim Index As Int32

        Index = CInt(CType(sender, TextBox).Name.Substring(Header.Length, CType(sender, TextBox).Name.Length - Header.Length))

        Try

            Select Case e.KeyCode

                Case Keys.Tab

                    ' Shift+Tab moves back, using the Shift state from the earlier KeyDown; plain
                    ' Tab moves forward.
                    If Key_Shift = 1 Then
                        RefarenceCursorMove(1)
                    Else
                        RefarenceCursorMove(0)
                    End If
                    TextBox(St).Focus()

            End Select

        Catch ex As Exception

        End Try

    End Sub

End Class
