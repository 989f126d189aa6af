' Jobs 6, 18, 19 and 20: Update Subscription, the event log and settings overlays, the PPS Service panel
<Collection("Program")>
Public Class SettingsTests

    ''' <summary>
    ''' The two strings in the queue fill the input boxes for the client code and the key, in that
    ''' order, and Ok closes the message box with the server's reply.
    ''' </summary>
    <Fact>
    Public Sub UpdateSubscriptionShowsTheRefusalAndKeepsTheStoredCode()
        StartWithPP(NewPPFolder(), Sub()
                                       Answer("demo02", "NEW-KEY", MsgBoxResult.Ok)
                                       CallPrivate(Main1, "lblUpdateSubscription_Click", Nothing, Nothing)
                                       Assert.Contains("refused", Shown.Last)
                                       ' After the refusal, both stored values keep their earlier
                                       ' contents.
                                       Assert.Equal("DEMO01", BririFen.AppVar.DB("ClientCode"))
                                       Assert.Equal("DEMO-KEY-0001", BririFen.Client.SubscriptionKey)
                                       ' Both fields empty: nothing is asked of the server
                                       Answer("", "")
                                       CallPrivate(Main1, "lblUpdateSubscription_Click", Nothing, Nothing)
                                       ' Answer cleared Shown, so a count of 2 means only the two
                                       ' input boxes appeared and no reply was shown after them.
                                       Assert.Equal(2, Shown.Count)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub EventLogOverlayShowsPPsEntriesLiveAndSavesItsChecks()
        ' PP.exe is run to the end first, so its start entry is already in the event log when the
        ' overlay reads it.
        Process.Start("mono", """" & StubsDir & "/PP/PP.exe""").WaitForExit()
        StartWithPP(NewPPFolder(), Sub()
                                       CallPrivate(Main1, "iconEventLog_Click", Nothing, Nothing)
                                       Dim oLog As fEventLog = Global.ServerTool.My.MyProject.Forms.fEventLog
                                       Assert.Contains("PP program stand-in 4.10.0.0 started", oLog.txtLog.Text)
                                       EventLog.WriteEntry("Planning Plus Software", "Workstation FRONT-DESK lost its connection", EventLogEntryType.Warning)
                                       ' The new entry arrives while the overlay is open. The loop
                                       ' waits up to 30 rounds of 200 ms, about six seconds, and
                                       ' pumps messages between checks so the form can update its
                                       ' text.
                                       For i As Integer = 1 To 30
                                           If oLog.txtLog.Text.Contains("lost its connection") Then Exit For
                                           Pump(200)
                                       Next
                                       Assert.Contains("Workstation FRONT-DESK lost its connection", oLog.txtLog.Text)
                                       ' Ticking the boxes is enough. The asserts below read
                                       ' config.ini straight away, with no save step in between.
                                       oLog.chkLogAll.Checked = True
                                       oLog.chkDebugMode.Checked = True
                                       Dim ini As New cIniFile With {.IniFilePath = Config}
                                       Assert.Equal("True", ini.GetValue("Server Tool", "LogAll", ""))
                                       Assert.Equal("True", ini.GetValue("Server Tool", "DebugMode", ""))
                                       ' Going home is expected to dispose the overlay form, not
                                       ' just hide it.
                                       CallPrivate(Main1, "iconHome_Click", Nothing, Nothing)
                                       Assert.True(oLog.IsDisposed)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub SettingsOverlayShowsTheInstanceAndSavesEachSetting()
        StartWithPP(NewPPFolder(), Sub()
                                       ' The quoting software is set in the database and
                                       ' SetQSVariables is called before the overlay opens, so the
                                       ' label shows it.
                                       BririFen.AppVar.DB("QuotingSoftware") = "AutoQuote"
                                       BririFen.SetQSVariables()
                                       CallPrivate(Main1, "iconSettings_Click", Nothing, Nothing)
                                       Dim oSettings As fSettings = Global.ServerTool.My.MyProject.Forms.fSettings
                                       Assert.Equal("127.0.0.1,1433 \ ", oSettings.lblSQLHost.Text)
                                       Assert.Equal(BririFen.AppVar.SQL("Database"), oSettings.lblSQLDatabase.Text)
                                       Assert.Equal("AutoQuote", oSettings.lblQuotingSoftware.Text)
                                       ' No image path has been set for it, so the label reads Not
                                       ' set.
                                       Assert.Equal("Not set", oSettings.lblQuotingSoftwareImagePath.Text)
                                       Assert.Equal("7", oSettings.numBackupRetention.Text)
                                       ' Each change is made only through the overlay's controls,
                                       ' with no save call. The second start below checks that
                                       ' every one of them was stored.
                                       oSettings.numBackupRetention.Value = 12
                                       oSettings.chkBackupSun.Checked = False
                                       oSettings.chkCheckOnStartup.Checked = False
                                       oSettings.dtBackupTime.Value = #2000-01-01 23:15#
                                       ' The asserts at the end read index 2 of the probe list
                                       ' back as 30 and index 3 of the track list as 60.
                                       oSettings.lstProbeInterval.SelectedIndex = 2
                                       oSettings.lstTrackPeriod.SelectedIndex = 3
                                   End Sub)
        ' The next start reads them back
        Dim ini As New cIniFile With {.IniFilePath = Config}
        ' StartProgram takes no PP folder, so PPPaths is written into config.ini by hand before it
        ' runs.
        ini.WriteValue("Global", "PPPaths", NewPPFolder())
        StartProgram(Sub()
                         Assert.Equal(12, Settings.BackupRetention)
                         Assert.False(Settings.BackupDay("Sun"))
                         Assert.False(Settings.UpdateCheckStartup)
                         ' Only hour and minute are compared, so the date part of the stored time
                         ' does not matter.
                         Assert.Equal("23:15", ToDateStr(Settings.BackupTime, "HH:mm"))
                         Assert.Equal(30, Settings.ProbeInterval)
                         Assert.Equal(60, Settings.PushToTrackPlusInterval)
                     End Sub)
    End Sub

    ''' <summary>
    ''' When the service manager can't be queried, the start reports the error and the panel offers
    ''' Start Service.
    ''' </summary>
    <Fact>
    Public Sub ServicePanelReportsThatTheServiceManagerCannotBeAsked()
        StartWithPP(NewPPFolder(), Sub()
                                       Assert.Contains(Shown, Function(s) s.Contains("IsServiceRunning() Exception"))
                                       Assert.Equal("Start Service", Main1.lblService.Text)
                                       ' Answer also clears Shown, so the check below sees only
                                       ' dialogs opened by the click.
                                       Answer(MsgBoxResult.Ok, MsgBoxResult.Ok)
                                       CallPrivate(Main1, "lblService_Click", Nothing, Nothing)
                                       Assert.Contains(Shown, Function(s) s.Contains("StartStopService() Exception"))
                                       ' After the failed attempt, the tag is still START.
                                       Assert.Equal("START", Main1.lblService.Tag)
                                   End Sub)
    End Sub

End Class
