' 設定ファイル（INI）の保存と読込：終了時の CfgWrite が書いた値が、次の起動の CfgRead で戻ること
Public Class SettingsTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposes every form still open, including the mail settings window that the second test
        ' shows and never closes.
        EndTest()
    End Sub

    <Fact>
    Public Sub SettingKeptAcrossRestart()
        Dim iniFile As String = Application.StartupPath & "\" & GetUserName() & CFGFILENAME
        Cfg.DataPath = Path.GetTempPath() & "サロン店舗/"
        CfgWrite()
        ' The value is cleared first, so the assertion below can only pass if CfgRead restores it
        ' from iniFile.
        Cfg.DataPath = ""
        CfgRead(iniFile)
        Assert.Equal(Path.GetTempPath() & "サロン店舗/", Cfg.DataPath)
        Assert.Equal("", GetIni("DATAPATH", "NOKEY", "", iniFile))
    End Sub

    ' メール設定：↓で次の欄へ移って Esc を押すと、その欄は入った時の値に戻る（前の欄の値にはならない）
    <Fact>
    Public Sub MailSettingEscapeKeepsBoxValue()
        CfgRead(Path.GetTempFileName())
        Cfg.SendMailName = "サロン桜" : Cfg.SendMailAddr = "shop@example.jp"
        Dim W As New Wnd_SystemSendMail
        W.Show()
        Application.DoEvents()
        ' The handler is not public, so it is found by reflection and called directly with a fresh
        ' KeyEventArgs instead of real key input.
        Dim KeyDown = W.GetType().GetMethod("Wnd_SystemSendMail_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each K As Keys In {Keys.Down, Keys.Escape}
            KeyDown.Invoke(W, {W, New KeyEventArgs(K)})
            Application.DoEvents()
        Next
        Assert.Equal({"サロン桜", "shop@example.jp"}, {W.Controls("TextBox1").Text, W.Controls("TextBox2").Text})
    End Sub

End Class
