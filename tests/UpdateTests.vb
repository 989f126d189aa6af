' Jobs 12, 13 and 27: PP and database updates, and the Server Tool's own update
<Collection("Program")>
Public Class UpdateTests

    <Fact>
    Public Sub CheckForUpdatesInstallsTheLatestPP()
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             ' Answer() clears Shown. The last assert requires that the update
                             ' raised no dialog.
                             Answer()
                             CallPrivate(Main1, "lnkCheckUpdates_LinkClicked", Nothing, Nothing)
                             Assert.Contains("BririFen was successfully updated to 4.12", Main1.txtLog.Text)
                             Assert.Equal("4.12", Main1.lblAppVersion.Text)
                             ' After the update, no LoggedOn records remain.
                             Assert.Equal(0, BririFen.AppVar.DB.RecordCount("LoggedOn"))
                             Assert.Empty(Shown)
                         End Sub)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesBacksUpAndUpdatesTheDatabaseOrFindsNone()
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             ' The third version, 2.12, is newer than the stored 2.10, so the
                             ' database update runs after a backup is taken.
                             SetLatestVersions("1.00", "4.10", "2.12")
                             CallPrivate(Main1, "lnkCheckUpdates_LinkClicked", Nothing, Nothing)
                             Assert.Contains("Database update completed", Main1.txtLog.Text)
                             Assert.Equal("2.12", BririFen.AppVar.DB("DBVersion"))
                             Assert.Equal("2.12", Main1.lblDBVersion.Text)
                             ' The PP folder's Backups must hold exactly one backup, named with
                             ' the old version 2.10.
                             Assert.Single(Directory.GetFiles(sPP & "Backups", "*(2.10)*.bak.zip"))

                             ' Nothing newer: the user may reinstall, or not
                             SetLatestVersions("1.00", "4.10", "2.12")
                             Answer(MsgBoxResult.No)
                             CallPrivate(Main1, "lnkCheckUpdates_LinkClicked", Nothing, Nothing)
                             Assert.Contains("No BririFen update available", Main1.txtLog.Text)
                             Assert.Contains("No database update available", Main1.txtLog.Text)
                             Assert.Contains(Shown, Function(s) s.Contains("Download and install PP anyway?"))
                         End Sub)
    End Sub

    <Fact>
    Public Sub ADatabaseUpdateWithNoBackupOrWithFailingSQLIsReportedAsFailed()
        Dim sPP As String = NewPPFolder()
        Dim sSQLFolder As String = Path.Combine(WebState, "sql")
        Try
            StartWithPP(sPP, Sub()
                                 SetLatestVersions("1.00", "4.10", "2.12")
                                 ' The backup folder can't be made, so the SQL is not run
                                 If Directory.Exists(sPP & "Backups") Then Directory.Delete(sPP & "Backups", True)
                                 File.WriteAllText(sPP & "Backups", "a file where the backup folder should be")
                                 Answer(MsgBoxResult.Ok)
                                 CallPrivate(Main1, "lnkCheckUpdates_LinkClicked", Nothing, Nothing)
                                 Assert.Contains("Database update failed", Main1.txtLog.Text)
                                 Assert.Equal("2.10", BririFen.AppVar.DB("DBVersion"))

                                 ' SQL that fails is not reported as done
                                 File.Delete(sPP & "Backups")
                                 ' A 2.11 script that targets a table which does not exist is put
                                 ' in the web state's sql folder.
                                 Directory.CreateDirectory(sSQLFolder)
                                 File.WriteAllText(Path.Combine(sSQLFolder, "2.11.sql"), "UPDATE NoSuchTable SET Value = '2.11';")
                                 ' The log is cleared so the "completed" check sees only this
                                 ' second run.
                                 Main1.txtLog.Clear()
                                 Answer(MsgBoxResult.Ok)
                                 CallPrivate(Main1, "lnkCheckUpdates_LinkClicked", Nothing, Nothing)
                                 ' The SQL error appears in a dialog, which the queued Ok answers.
                                 Assert.Contains(Shown, Function(s) s.Contains("NoSuchTable"))
                                 Assert.Contains("Database update failed", Main1.txtLog.Text)
                                 Assert.DoesNotContain("Database update completed", Main1.txtLog.Text)
                             End Sub)
        Finally
            ' The sql folder is removed even if an assert fails, so later tests never run the
            ' failing script.
            If Directory.Exists(sSQLFolder) Then Directory.Delete(sSQLFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub UpdateCheckWithTheServerDownIsLogged()
        StartWithPP(NewPPFolder(), Sub()
                                       WithWebServerDown(Sub() CallPrivate(Main1, "lnkCheckUpdates_LinkClicked", Nothing, Nothing))
                                       ' The log must say the server could not be reached, and the
                                       ' version label keeps 4.10.
                                       Assert.Contains("could not be reached", Main1.txtLog.Text)
                                       Assert.Equal("4.10", Main1.lblAppVersion.Text)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub AnAnswerThatIsNoJsonOrAMissingDownloadIsReported()
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             ' versions.json gets text that does not parse as JSON before the
                             ' check runs.
                             File.WriteAllText(Path.Combine(WebState, "versions.json"), "{ not json")
                             CallPrivate(Main1, "lnkCheckUpdates_LinkClicked", Nothing, Nothing)
                             SetLatestVersions("1.00")
                             Assert.Contains("Update: The server's answer is not valid", Main1.txtLog.Text)
                             ' A download of a missing file returns False and leaves no setup file
                             ' behind.
                             Assert.False(API.DownloadSetupFile("https://downloads.example/pp2/missing.zip", sPP, sPP & "ppsetup.exe", sPP & "missing.zip"))
                             Assert.False(File.Exists(sPP & "ppsetup.exe"))
                         End Sub)
    End Sub

    ' Runs a copy of the program in its own folder until it quits or the time is up
    Private Function RunCopy(ByVal sConfig As String, ByVal iSeconds As Integer) As String
        ' Each copy gets its own temp folder, st- plus eight hex digits, ending in a slash so file
        ' names can be appended.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "st-" & Guid.NewGuid.ToString("N").Substring(0, 8)) & "/"
        Directory.CreateDirectory(sDir)
        ' Only the DLLs and ServerTool.exe are copied; the given config.ini is written next to
        ' them.
        For Each f In Directory.GetFiles(AppDir).Where(Function(x) x.EndsWith(".dll") Or x.EndsWith("ServerTool.exe"))
            File.Copy(f, sDir & Path.GetFileName(f))
        Next
        File.WriteAllText(sDir & "config.ini", sConfig)
        ' mono runs the copy with that folder as its working directory, and the copy is killed if
        ' it has not quit within iSeconds.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", "ServerTool.exe") With {.WorkingDirectory = sDir, .UseShellExecute = False})
            If Not p.WaitForExit(iSeconds * 1000) Then p.Kill()
        End Using
        Return sDir
    End Function

    <Fact>
    Public Sub ServerToolDownloadsANewerVersionAndQuitsOrRemovesItselfWhenRetired()
        ' PPPaths points at a fresh PP folder, and the second run reuses the same config.
        Dim sConfig As String = "[Global]" & vbLf & "PPPaths=" & NewPPFolder()
        ' With 9.99 offered as newer, the copy must leave stupdate.exe in its folder.
        SetLatestVersions("9.99")
        Dim sDir As String = RunCopy(sConfig, 60)
        Assert.True(File.Exists(sDir & "stupdate.exe"))

        ' With -1, the copy must quit well inside the 60-second limit, shown by finishing in under
        ' 55 seconds, and must fetch no stupdate.exe.
        SetLatestVersions("-1")
        Dim dtStart As Date = Now
        sDir = RunCopy(sConfig, 60)
        Assert.True(Now < dtStart.AddSeconds(55))
        Assert.False(File.Exists(sDir & "stupdate.exe"))
    End Sub

    <Fact>
    Public Sub StandaloneServerToolDownloadsANewerVersionAndQuits()
        SetLatestVersions("9.99")
        ' The standalone client gets 90 seconds to do the same.
        Dim sDir As String = RunCopy("[Client]" & vbLf & "Code=", 90)
        Assert.True(File.Exists(sDir & "stupdate.exe"))
    End Sub

    <Fact>
    Public Sub ServerToolUpToDateSaysSo()
        StartWithPP(NewPPFolder(), Sub()
                                       ' RunSelfUpdate is called with False as its one argument.
                                       ' Afterwards, the log must say the tool is current and the
                                       ' event timer must run.
                                       CallPrivate(Main1, "RunSelfUpdate", False)
                                       Assert.Contains("Running latest Server Tool", Main1.txtLog.Text)
                                       Assert.True(Main1.tmrEvents.Enabled)
                                   End Sub)
        ' The standalone client keeps its check's time where the dashboard reads it back as a date
        WriteConfig("[Client]", "Code=", "Token=")
        StartProgram(Sub()
                         CallPrivate(Main2, "RunSelfUpdate", False)
                         ' The stored value must parse as a date falling on today.
                         Assert.Equal(Today, CDate(ReadReg("LastUpdateCheckDateTime")).Date)
                     End Sub)
    End Sub

End Class
