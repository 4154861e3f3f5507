Imports System.Text

' 起動・終了、バックアップと復元、郵便番号簿、新しいデータベース、お店情報、メールテンプレートと署名、着信
' 各画面を開き、利用者と同じようにボタンを押して（メッセージボックスは最初のボタン）結果を見る。
Public Class StartupTests
    Implements IDisposable

    ''' <summary>
    ''' 一番手前の画面が次の種類になったら、その画面に決めた操作をする（100ms ごと）。
    ''' </summary>
    Private Class Driver
        ''' <summary>
        ''' Only the front entry is checked on each tick, so a step for a later form waits until
        ''' every earlier step has run.
        ''' </summary>
        Private Steps As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))
        ''' <summary>
        ''' A form is never acted on twice in a row. In the shop test, a message box becomes Last
        ''' between the two Wnd_SystemShop steps, which lets the second step run on the same window.
        ''' </summary>
        Private Last As Form
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, so it keeps firing inside the modal loop
        ''' of a ShowDialog called by the test.
        ''' </summary>
        Private WithEvents Tm As New Timer With {.Interval = 100}

        Public Sub New()
            ' Registered in the shared list so that Dispose can stop it even when a test fails
            ' with steps still queued.
            Timers.Add(Tm)
        End Sub

        Public Sub Add(ByVal T As Type, ByVal A As Action(Of Form))
            Steps.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(T, A))
            ' Restarted on every Add because Tm_Tick stops the timer once the queue is empty, as
            ' happens between the backup and restore halves of the backup test.
            Tm.Start()
        End Sub

        Public Sub Press(ByVal T As Type, ByVal ButtonName As String)
            ' The button is looked up by name among the form's own Controls, so it must be a
            ' direct child of the form.
            Add(T, Sub(F) CType(F.Controls(ButtonName), Button).PerformClick())
        End Sub

        ' メッセージボックスの最初のボタン（OK・はい）
        Public Sub Ok()
            Press(GetType(Wnd_SX_MsgboXWnd), "Button1")
        End Sub

        Private Sub Tm_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tm.Tick
            If Steps.Count = 0 Then Tm.Stop() : Exit Sub
            Dim Top As Form = Nothing
            ' The last visible form in OpenForms is treated as the one in front.
            For Each F As Form In Application.OpenForms
                If F.Visible Then Top = F
            Next
            ' The type must match exactly, so a form of a derived type does not satisfy the step.
            ' The tick simply waits another 100 ms.
            If Top Is Nothing OrElse Top Is Last OrElse Top.GetType() IsNot Steps.Peek().Key Then Exit Sub
            Last = Top
            ' 操作で次の画面が開いても Tick が続くよう、後から実行する
            Top.BeginInvoke(Steps.Dequeue().Value, Top)
        End Sub
    End Class

    ''' <summary>
    ''' Shared so that the nested Driver class can register its timer without a reference to the
    ''' test instance.
    ''' </summary>
    Private Shared Timers As New List(Of Timer)

    ' 失敗で残った操作が後のテストの画面を押さないよう、テストごとにタイマーを止めて画面を閉じる
    Public Sub Dispose() Implements IDisposable.Dispose
        Timers.ForEach(Sub(T) T.Dispose())
        Timers.Clear()
        EndTest()
    End Sub

    ' 空のデータフォルダ（設定は初期値）
    Private Shared Function NewDataPath(ByVal Name As String) As String
        ' A new GUID-named ini file does not exist yet, so CfgRead has no stored values to load.
        CfgRead(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".ini"))
        ' Gives a unique folder such as startup_first_ followed by 32 hex digits and "/". The
        ' trailing slash lets callers append file names directly. The folder is not created here,
        ' so tests that write into it create it themselves.
        Cfg.DataPath = Path.Combine(Path.GetTempPath(), "startup_" & Name & "_" & Guid.NewGuid.ToString("N")) & "/"
        Return Cfg.DataPath
    End Function

    Private Shared Sub SetText(ByVal F As Form, ByVal ParamArray NameText() As String)
        ' Arguments are name/text pairs. With an odd count, the last NameText(i + 1) is out of
        ' range.
        For i As Integer = 0 To NameText.Length - 1 Step 2
            F.Controls(NameText(i)).Text = NameText(i + 1)
        Next
    End Sub

    ' 初回起動：起動画面がデータベースを作って開き、終了画面が閉じたデータベースを最適化する
    <Fact>
    Public Sub FirstRunCreatesDatabaseAndExitCompactsIt()
        Dim P As String = NewDataPath("first")
        ' The opening screen must overwrite -1, so the assertion of 0 below shows that it set
        ' YesNo.
        Cfg.YesNo = -1
        Using W As New Wnd_MainOpening
            W.ShowDialog()
        End Using
        Assert.Equal(0, Cfg.YesNo)
        Assert.True(File.Exists(P & DATABASEFILENAME))
        SystemValuePut("起動", "1")

        MDB_Close()
        Using W As New Wnd_MainRepire
            W.ShowDialog()
        End Using
        ' DB2.MDB is expected after the exit screen runs. Reopening the database and reading the
        ' marker then shows the database is still usable.
        Assert.True(File.Exists(P & "DB2.MDB"))
        Assert.Equal(0, MDB_Open(Nothing))
        Assert.Equal("1", SystemValueGet("起動"))
        MDB_Close()
    End Sub

    ' バックアップ（F7）の後に変えたデータが、復元（F7 → 番号 1）で元に戻る
    <Fact>
    Public Sub BackupThenRestoreGivesSameData()
        Dim P As String = NewDataPath("backup")
        ' The reservation folder must exist before the text file is written into it. Its contents
        ' are restored along with the database.
        Directory.CreateDirectory(P & RESERVEDATAFOLDERNAME)
        MDB_Create()
        Assert.Equal(0, MDB_Open(Nothing))
        Cfg.BackUpPath = P & "bk/"
        SystemValuePut("値", "バックアップ前")
        File.WriteAllText(P & RESERVEDATAFOLDERNAME & "/00000001.txt", "予約メモ")

        ' Steps are queued before ShowDialog, and the driver performs them from the timer while
        ' the dialog's modal loop runs.
        Dim D As New Driver
        D.Press(GetType(Wnd_BackUp1), "Button1")
        D.Ok()
        Using W As New Wnd_BackUp1
            W.ShowDialog()
        End Using
        Assert.True(File.Exists(P & "bk/" & BACKUPFOLDER & "/00000001/" & DATABASEFILENAME))

        SystemValuePut("値", "変更後")
        File.Delete(P & RESERVEDATAFOLDERNAME & "/00000001.txt")
        ' The restore is queued in order. Press Button1 on Wnd_BackUp2 and accept a message box.
        ' Then enter backup number 1 in Wnd_BackUp3 and press its Button1. Then accept two more
        ' message boxes.
        D.Press(GetType(Wnd_BackUp2), "Button1")
        D.Ok()
        D.Add(GetType(Wnd_BackUp3), Sub(F)
                                         F.Controls("TextBox1").Text = "1"
                                         CType(F.Controls("Button1"), Button).PerformClick()
                                     End Sub)
        D.Ok()
        D.Ok()
        Using W As New Wnd_BackUp2
            W.ShowDialog()
        End Using
        Assert.Equal("バックアップ前", SystemValueGet("値"))
        Assert.Equal("予約メモ", File.ReadAllText(P & RESERVEDATAFOLDERNAME & "/00000001.txt"))
        MDB_Close()
    End Sub

    ' 郵便番号簿：CSV を指定して作成（F7）し、郵便番号の一覧から住所を選ぶ
    <Fact>
    Public Sub ZipCsvBuildsTableAndPostCodeFindsAddress()
        Dim P As String = NewDataPath("zip")
        Directory.CreateDirectory(P)
        Dim Csv As String = P & "ken_all_test.csv"
        ' Three rows are written in code page 932 (Shift_JIS), and ZipCode_Count below expects
        ' every row to be loaded.
        File.WriteAllText(Csv,
            "13101,""100  "",""1000001"",""ﾄｳｷｮｳﾄ"",""ﾁﾖﾀﾞｸ"",""ﾁﾖﾀﾞ"",""東京都"",""千代田区"",""千代田"",0,0,0,0,0,0" & vbCrLf &
            "13101,""102  "",""1020072"",""ﾄｳｷｮｳﾄ"",""ﾁﾖﾀﾞｸ"",""ｲｲﾀﾞﾊﾞｼ"",""東京都"",""千代田区"",""飯田橋"",0,0,1,0,0,0" & vbCrLf &
            "01101,""060  "",""0600000"",""ﾎｯｶｲﾄﾞｳ"",""ｻｯﾎﾟﾛｼﾁｭｳｵｳｸ"",""ｲｶﾆｹｲｻｲｶﾞﾅｲﾊﾞｱｲ"",""北海道"",""札幌市中央区"",""以下に掲載がない場合"",0,0,0,0,0,0" & vbCrLf,
            Encoding.GetEncoding(932))
        Try
            Dim D As New Driver
            D.Add(GetType(Wnd_ZipCodeFile), Sub(F)
                                                 F.Controls("TextBox1").Text = Csv
                                                 CType(F.Controls("Button1"), Button).PerformClick()
                                             End Sub)
            D.Ok()
            Using W As New Wnd_ZipCodeFile
                W.ShowDialog()
            End Using
            Assert.Equal(3, ZipCode_Count())

            ' Queued before ZipCode_Search so that, if the search shows the selection list, its
            ' Button1 is pressed from the timer.
            D.Press(GetType(Wnd_ZipCodeSelect), "Button1")
            Assert.Equal("102-0072", ZipCode_Search(Nothing, "102-0072"))
            Assert.Equal("東京都千代田区飯田橋", ZipCode_Addr1)
            Assert.Equal(1, ZipCode_Read("060"))
            Assert.Equal("北海道札幌市中央区", _ZipCode(0).Addr1)
        Finally
            ' The zip files sit in the startup folder, not the temp data folder, so they are
            ' deleted here whether or not the asserts pass.
            File.Delete(Application.StartupPath & "\" & ZIPCODEFILENAME)
            File.Delete(Application.StartupPath & "\" & ZIPCODEMDBFILENAME)
        End Try
    End Sub

    ' 新しいデータベース：指定したフォルダに作って OK を返す
    <Fact>
    Public Sub NewDatabaseIsMadeInChosenFolder()
        ' Neither folder exists yet, so the File.Exists assertion also requires the nested folders
        ' to be created.
        Dim P As String = NewDataPath("new") & "sub/"
        Cfg.DataPath = P
        Dim D As New Driver
        D.Press(GetType(Wnd_DBNewMakeSel), "Button1")
        D.Ok()
        Using W As New Wnd_DBNewMakeSel
            ' ShowDialog with an owner returns the DialogResult the window sets. OK is expected
            ' after Button1 and the message box.
            Assert.Equal(DialogResult.OK, W.ShowDialog(Nothing))
        End Using
        Assert.True(File.Exists(P & DATABASEFILENAME))
        Assert.Equal(0, MDB_Open(Nothing))
        MDB_Close()
    End Sub

    ' お店情報：登録すると Cfg に入り、初回案内の印（SHOPCONDITIONSSET）が立つ。締め日が範囲外なら登録しない
    <Fact>
    Public Sub ShopSettingsAreSavedAndChecked()
        NewDataPath("shop")
        Cfg.ShopName = ""
        Dim D As New Driver
        D.Add(GetType(Wnd_SystemShop), Sub(F)
                                            ' A closing day of 40 is rejected, so the form stays
                                            ' open behind the error box and the second step runs
                                            ' on the same instance.
                                            SetText(F, "TextBox1", "サロン桜", "TextBox8", "40")
                                            CType(F.Controls("Button1"), Button).PerformClick()
                                        End Sub)
        D.Ok()      '締め日の誤り
        D.Add(GetType(Wnd_SystemShop), Sub(F)
                                            SetText(F, "TextBox8", "20")
                                            CType(F.Controls("Button1"), Button).PerformClick()
                                        End Sub)
        D.Ok()
        Using W As New Wnd_SystemShop
            W.ShowDialog()
        End Using
        Assert.Equal("サロン桜", Cfg.ShopName)
        Assert.Equal("20", Cfg.ShopShimebi)
        ' The flag is read straight from HKEY_CURRENT_USER under H_REGKEY. If the key is missing,
        ' K is Nothing and the test fails.
        Using K As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(H_REGKEY)
            Assert.Equal("1", K.GetValue("SHOPCONDITIONSSET"))
        End Using
    End Sub

    ' メールテンプレート：新規登録した本文が MailTemplate_GetStr で読める
    <Fact>
    Public Sub MailTemplateIsSaved()
        Dim P As String = NewDataPath("mail")
        Directory.CreateDirectory(P)
        MDB_Create()
        Assert.Equal(0, MDB_Open(Nothing))
        Dim D As New Driver
        D.Add(GetType(Wnd_SystemSendMailTemplate), Sub(F)
                                                        SetText(F, "TextBox1", "1", "TextBox2", "ご案内", "TextBox3", "1",
                                                                "TextBox4", "いつもありがとうございます。" & vbCrLf & "次回のご来店をお待ちしております。")
                                                        CType(F.Controls("Button1"), Button).PerformClick()
                                                    End Sub)
        D.Ok()
        Using W As New Wnd_SystemSendMailTemplate
            W.ShowDialog()
        End Using
        Assert.Equal("ご案内", MailTemplate_GetName("1"))
        Assert.Equal("いつもありがとうございます。" & vbCrLf & "次回のご来店をお待ちしております。", MailTemplate_GetStr("1"))
        MDB_Close()
    End Sub

    ' 新しいデータベース：初期化イメージと署名のフォルダがあり、メール設定で登録した署名が個別メールの本文の末尾に付いて積まれる
    <Fact>
    Public Sub SignatureOnNewDatabaseIsAddedToMail()
        Dim P As String = NewDataPath("sign")
        Using W As New Wnd_MainOpening
            W.ShowDialog()
        End Using
        Assert.True(Directory.Exists(P & SCANDATAFOLDERNAME & "/" & INITIALIZEIMGFOLDER))
        Cfg.SendMailSetting = 1                                '設定済み（テスト送信なしで登録する）
        Dim D As New Driver
        D.Add(GetType(Wnd_SystemSendMail), Sub(F)
                                                SetText(F, "Sign1", "サロン桜 TEL 03-1234-5678")
                                                CType(F.Controls("Button1"), Button).PerformClick()
                                            End Sub)
        Using W As New Wnd_SystemSendMail
            Assert.Equal(DialogResult.OK, W.ShowDialog(Nothing, 0, 0))
        End Using
        ' The customer row with code "1" matches the {"1"} that is passed to M.Show below.
        Dim Cmd = Db.CreateCommand()
        Cmd.CommandText = "INSERT INTO [Tks]([Index],[Code],[Name]) VALUES (?,?,?)"
        ' The ? placeholders are positional, so values are added in column order: Index, Code,
        ' Name.
        For Each V As String In {"00000001", "1", "山田"} : Cmd.Parameters.AddWithValue("?", V) : Next
        Cmd.ExecuteNonQuery()
        ' Cleared because the same command is reused for the SELECT below, which takes no
        ' parameters.
        Cmd.Parameters.Clear()
        Dim Old As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = P                   '本文は作業フォルダの "SendMail\" の下
            D.Add(GetType(Wnd_TksSendMail), Sub(F)
                                                 SetText(F, "TextBox3", "お知らせ")
                                                 CType(F.Controls("Button1"), Button).PerformClick()
                                             End Sub)
            D.Ok()      '送信しますか？
            D.Ok()      '送信しました
            Dim M As New Wnd_TksSendMail
            ' This Show is not modal, so the loop below pumps messages for the timer and waits for
            ' the form to dispose itself, giving up after 30 seconds.
            M.Show(0, 0, 1, {"1"}, 1, "yamada@example.jp", 1)
            Dim T As Date = Now
            Do Until M.IsDisposed OrElse (Now - T).TotalSeconds > 30
                Application.DoEvents()
            Loop
            ' ExecuteScalar returns the first column of the first row, so this relies on the send
            ' being the only SendMail row in the new database.
            Cmd.CommandText = "SELECT [BodyFileName] FROM [SendMail]"
            Assert.EndsWith("サロン桜 TEL 03-1234-5678", File.ReadAllText(P & SENDMAILFOLDER & "/" & CStr(Cmd.ExecuteScalar())))
        Finally
            Environment.CurrentDirectory = Old
            ' SendMailNow is Cfg state shared across tests, so it is reset to 0 along with the
            ' working directory and the database.
            Cfg.SendMailNow = 0
            MDB_Close()
        End Try
    End Sub

    ' 着信：未登録の番号は「新規登録」で番号と区分を、「履歴削除」で削除の指示を返す
    <Fact>
    Public Sub UnknownCallerChoiceIsReturned()
        NewDataPath("cti")
        Dim D As New Driver
        D.Add(GetType(Wnd_CTI_TksSetSel), Sub(F)
                                               SetText(F, "TextBox2", "2")
                                               CType(F.Controls("Button3"), Button).PerformClick()
                                           End Sub)
        Using W As New Wnd_CTI_TksSetSel
            Assert.Equal(DialogResult.OK, W.ShowDialog(Nothing, "0312345678"))
        End Using
        ' Cfg.WinStr carries the result. Index 1 holds the ButtonType as its number string, index
        ' 3 holds the category and index 4 holds the caller's number.
        Assert.Equal(CInt(ButtonType.btnIndex).ToString, Cfg.WinStr(1))
        Assert.Equal("2", Cfg.WinStr(3))
        Assert.Equal("0312345678", Cfg.WinStr(4))

        ' The second window is a new instance, so Last, which still points at the first one, does
        ' not block this step.
        D.Press(GetType(Wnd_CTI_TksSetSel), "Button4")
        D.Ok()
        Using W As New Wnd_CTI_TksSetSel
            Assert.Equal(DialogResult.OK, W.ShowDialog(Nothing, "0312345678"))
        End Using
        Assert.Equal(CInt(ButtonType.btnNothing).ToString, Cfg.WinStr(1))
    End Sub

End Class
