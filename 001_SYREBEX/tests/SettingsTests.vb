' 設定ファイル（INI）の保存と読込：終了時の CfgWrite が書いた値が、次の起動の CfgRead で戻ること
Public Class SettingsTests

    <Fact>
    Public Sub SettingKeptAcrossRestart()
        Dim iniFile As String = Application.StartupPath & "\" & GetUserName() & CFGFILENAME
        Cfg.DataPath = Path.GetTempPath() & "サロン店舗/"
        CfgWrite()
        Cfg.DataPath = ""
        CfgRead(iniFile)
        Assert.Equal(Path.GetTempPath() & "サロン店舗/", Cfg.DataPath)
        Assert.Equal("", GetIni("DATAPATH", "NOKEY", "", iniFile))
    End Sub

End Class
