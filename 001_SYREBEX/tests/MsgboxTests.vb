' メッセージボックス（64/128）、お知らせ画面、hm6へのメッセージ、Ver5データのコンバート
Public Class MsgboxTests

    ''' <summary>
    ''' 表示されたメッセージボックスのボタンを順に押す。押したときの表示ボタン数を Shown に残す。
    ''' </summary>
    Private Class BoxPresser
        Implements IDisposable
        ''' <summary>
        ''' One entry per pressed box: how many of Button1 to Button3 were visible when it was
        ''' pressed. A box offering yes and no gives 2.
        ''' </summary>
        Public Shown As New List(Of Integer)
        ''' <summary>
        ''' Used up in order, one name per box. Once it is empty the timer stops, so any later boxes
        ''' are left for the caller.
        ''' </summary>
        Private Presses As Queue(Of String)
        ''' <summary>
        ''' The box pressed last. It is skipped on later ticks, so a box that is still visible while
        ''' it closes is not pressed a second time.
        ''' </summary>
        Private Last As Form
        ''' <summary>
        ''' A WinForms timer ticks on the UI thread, so it keeps firing while a modal box runs its
        ''' own message loop.
        ''' </summary>
        Private WithEvents Tm As New Timer With {.Interval = 100}

        ''' <summary>
        ''' Pass one button name per box you expect, such as "Button1". Polling starts at once.
        ''' </summary>
        Public Sub New(ByVal ParamArray ButtonNames As String())
            Presses = New Queue(Of String)(ButtonNames)
            Tm.Start()
        End Sub

        Private Sub Tm_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tm.Tick
            Dim Box As Form = Nothing
            ' If more than one matching box is visible, the loop keeps the last one in OpenForms
            ' order.
            For Each F As Form In Application.OpenForms
                If (TypeOf F Is Wnd_SX_MsgboXWnd OrElse TypeOf F Is Wnd_POS_SX_MsgboXWnd) AndAlso F.Visible AndAlso F IsNot Last Then Box = F
            Next
            ' Load の途中（DoEvents）では押さない。題名が入れば Load の DoEvents は済んでいる
            If Box IsNot Nothing AndAlso Box.Controls("TitleHeaderLbl").Text <> SXMGX.TitleStr Then Box = Nothing
            If Box Is Nothing Then Exit Sub
            Last = Box
            ' Counted before the click, while all of the box's buttons are still in their shown
            ' state.
            Shown.Add(Enumerable.Range(1, 3).Count(Function(i) Box.Controls("Button" & i).Visible))
            Dim Name As String = Presses.Dequeue()
            ' Stopping before the click means no later tick ever calls Dequeue on an empty queue.
            If Presses.Count = 0 Then Tm.Stop()
            ' The name must be a Button that sits directly in the box. The click closes the modal
            ' box, so the code that showed it carries on.
            CType(Box.Controls(Name), Button).PerformClick()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stops a presser that still has names left, so it can't answer boxes shown later in
            ' the run.
            Tm.Stop()
        End Sub
    End Class

    ''' <summary>
    ''' 新しいフォルダにデータベースを作り、Cfg.DataPath をそこにして開く。
    ''' </summary>
    Private Shared Function NewDataFolder(ByVal Name As String) As String
        ' The GUID makes each call a new folder, so runs and tests never share a database. The
        ' path ends with "/".
        Dim P As String = Path.Combine(Path.GetTempPath(), "msgbox_" & Name & "_" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(P)
        Cfg.DataPath = P
        MDB_Create()
        MDB_Open(Nothing)
        ' The folder is returned so a test can point at this data again after switching databases.
        Return P
    End Function

    Private Shared Function SystemValue(ByVal Key As String) As String
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = "SELECT [Value] FROM [System] WHERE [Index]=?"
        Cmd.Parameters.AddWithValue("?", Key)
        ' With no matching row ExecuteScalar gives Nothing, and the result is "".
        Return If(Cmd.ExecuteScalar(), "").ToString
    End Function

    ' DataMent F5：確認に「いいえ」(128)なら何もせず、「はい」(64)なら旧版のデータが新しいDBに移る
    <Fact>
    Public Sub Ver5ConvertsOnlyOnYes()
        ' The first database stands for the old data. It carries the marker row 旧版=５ and is closed
        ' before the current database is made, so the marker exists only here.
        Dim OldFolder As String = NewDataFolder("ver5")
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = "INSERT INTO [System] ([Index],[Value]) VALUES (?,?)"
        Cmd.Parameters.AddWithValue("?", "旧版")
        Cmd.Parameters.AddWithValue("?", "５")
        Cmd.ExecuteNonQuery()
        MDB_Close()
        ' The current database is new, so 旧版 is absent until a conversion copies it in.
        NewDataFolder("now")
        Dim Wnd As New Wnd_MainSub_DataMent

        ' Button2 answers the confirm box with no. {2} means exactly one box came up, with two
        ' buttons.
        Using No As New BoxPresser("Button2")
            Wnd.hm5tohm6DB(OldFolder)
            Assert.Equal({2}, No.Shown.ToArray)
        End Using
        Assert.Equal("", SystemValue("旧版"))

        ' Yes leads to a second box with a single button after the copy, so two names are queued
        ' and the expected shape is {2, 1}.
        Using Yes As New BoxPresser("Button1", "Button1")
            Wnd.hm5tohm6DB(OldFolder)
            Assert.Equal({2, 1}, Yes.Shown.ToArray)
        End Using
        Assert.Equal("５", SystemValue("旧版"))
        MDB_Close()
        Wnd.Dispose()
    End Sub

    ' POS のメッセージボックスも最初のボタンで 64、2番目で 128（文言が空でも）
    <Fact>
    Public Sub PosBoxAnswers64And128()
        ' Three boxes are answered in order: the first with Button1, the next two with Button2.
        Using Presser As New BoxPresser("Button1", "Button2", "Button2")
            ' With style 17 each box shows two buttons, as the final {2, 2, 2} checks.
            Assert.Equal(64, POSSX_Msgbox("このﾃﾞｰﾀを削除しますか？", 17, APPNAME))
            Assert.Equal(128, POSSX_Msgbox("このﾃﾞｰﾀを削除しますか？", 17, APPNAME))
            Assert.Equal(128, POSSX_Msgbox("", 17, APPNAME))
            Assert.Equal({2, 2, 2}, Presser.Shown.ToArray)
        End Using
    End Sub

    ' FREE版のお知らせ：「次回から表示しない」で閉じると INFO06 が立ち、画面は隠れるだけで再表示できる
    <Fact>
    Public Sub Info06TurnedOffStaysReusable()
        ' Starts from 0, so the 1 checked below can only come from this close.
        Cfg.MITEBEXInformation6 = 0
        ' The owner is shown first so Info is an owned window. Using disposes both forms.
        Using Owner As New Form, Info As New Wnd_Main_MITEBEXInfo06
            Owner.Show()
            Info.Show(Owner)
            Info.CheckBox1.Checked = True
            Info.Button9.PerformClick()
            ' The window is hidden but not disposed, which is why the second Show further down
            ' works.
            Assert.False(Info.Visible)
            Assert.Equal(1, Cfg.MITEBEXInformation6)
            Info.Show(Owner)
            Assert.True(Info.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' hm6 の常駐画面と同じ題名で "_SEND_HM6" を受け、hm6 の WndProc と同じく 3/4/5 から文字列を組み立てる。
    ''' </summary>
    Private Class Hm6Window
        Inherits Form
        ''' <summary>
        ''' One string per finished 3…5 sequence, in the order received.
        ''' </summary>
        Public Received As New List(Of String)
        ''' <summary>
        ''' Bytes gathered since the last 3.
        ''' </summary>
        Private Buf As New List(Of Byte)
        ''' <summary>
        ''' RegisterWindowMessage returns the same id for the same name in every process, so the
        ''' sender and this window agree on it.
        ''' </summary>
        Private Id As Integer = CInt(RegisterWindowMessage("_SEND_HM6"))

        Public Sub New()
            Text = HM6WNDNAME
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = Id Then
                Select Case m.WParam.ToInt32
                    Case 3 : Buf.Clear()
                    ' Only the low byte of LParam is kept. For example, &H1F4 adds &HF4.
                    Case 4 : Buf.Add(CByte(m.LParam.ToInt32 And &HFF))
                    ' Buf is not cleared here. The next 3 clears it.
                    Case 5 : Received.Add(Text932(Buf.ToArray))
                End Select
            End If
            ' Every message, ours included, still goes to the base so the form behaves normally.
            MyBase.WndProc(m)
        End Sub

        Private Shared Function Text932(ByVal B As Byte()) As String
            Return System.Text.Encoding.GetEncoding(932).GetString(B)
        End Function
    End Class

    ' S+F8 の HM6Update は "800:"、終了時の HM6Quit は "999:" を hm6 の窓に届ける
    <Fact>
    Public Sub Hm6GetsUpdateAndQuit()
        Using Hm6 As New Hm6Window
            Hm6.Show()
            ' Pumps for one second so the window exists and is showing before anything is sent.
            Dim Limit As DateTime = DateTime.Now.AddSeconds(1)
            Do While DateTime.Now < Limit
                Application.DoEvents()
            Loop
            Limit = DateTime.Now.AddSeconds(10)
            HM6Update()
            HM6Quit()
            ' Waits up to 10 seconds for both strings, which only arrive while messages are being
            ' pumped. Sleep keeps the loop from spinning.
            Do While Hm6.Received.Count < 2 AndAlso DateTime.Now < Limit
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            ' The order matters: the update comes before the quit.
            Assert.Equal({"800:", "999:"}, Hm6.Received.ToArray)
        End Using
    End Sub

End Class
