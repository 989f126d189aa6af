' Jobs 1 and 3: the first start writes config.ini, later starts read it; with no PP instance fMain2 opens
<Collection("Program")>
Public Class StartTests

    <Fact>
    Public Sub FirstStartWritesConfigFromRegistryDefaultsAndLaterStartsReadIt()
        ' With no config.ini this is a first start, which takes its defaults from the registry
        ' values written next.
        If File.Exists(Config) Then File.Delete(Config)
        WriteReg("BackupRetention", 4)
        WriteReg("UpdateCheckTime", "06:30")
        ' With no PP folder in the config, Main2 becomes the active form.
        StartProgram(Sub() Assert.Same(Main2, MyActiveForm))
        Dim ini As New cIniFile With {.IniFilePath = Config}
        Assert.Equal("4", ini.GetValue("Server Tool", "BackupRetention", ""))
        Assert.Equal("06:30", ini.GetValue("Server Tool", "UpdateCheckTime", ""))
        Assert.Equal("True", ini.GetValue("Server Tool", "UpdateCheckStartup", ""))

        ' A later start reads config.ini and leaves the registry alone
        WriteReg("BackupRetention", 9)
        ' These values are written straight into config.ini. The test expects the stored
        ' ProbeInterval of 5 to come back as 10.
        ini.WriteValue("Server Tool", "ProbeInterval", 5)
        ini.WriteValue("Server Tool", "BackupSun", False)
        StartProgram(Sub() Assert.Equal(10, Settings.ProbeInterval))
        ' The registry now holds 9, yet the 4 from config.ini is kept.
        Assert.Equal(4, Settings.BackupRetention)
        Assert.False(Settings.BackupDay("Sun"))
        Assert.True(Settings.BackupDay("Mon"))
        Assert.Equal("06:30", ToDateStr(Settings.UpdateCheckTime, "HH:mm"))
        ' The registry values are removed so later tests do not inherit them.
        ClearReg("BackupRetention", "UpdateCheckTime")
    End Sub

    <Fact>
    Public Sub StartWithNoPPInstanceShowsTheLoginPanel()
        ' With an empty Client section, the login panel shows and both the tray icon and the event
        ' timer run.
        WriteConfig("[Client]", "Code=", "Token=")
        StartProgram(Sub()
                         Assert.Same(Main2, MyActiveForm)
                         Assert.True(Main2.panLogin.Visible)
                         Assert.False(Main2.panHeader.Visible)
                         Assert.True(Main2.SysTray.Visible)
                         Assert.True(Main2.tmrEvents.Enabled)
                     End Sub)
    End Sub

End Class
