' Jobs 8, 9, 10 and 11: backups, their retention, restore, sending the database and the folder links
<Collection("Program")>
Public Class BackupTests

    <Fact>
    Public Sub ManualBackupMakesAZipAndOpensItsFolder()
        ' NewPPFolder returns a fresh copy of the PP stub folder whose path ends in "/", so file
        ' paths below are built by plain concatenation.
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             ' The save dialog gets manual.bak and the prompt after the backup
                             ' gets Yes, which is the case where the Backups folder is expected to
                             ' open.
                             Answer(sPP & "Backups/manual.bak", MsgBoxResult.Yes)
                             CallPrivate(Main1, "lnkBackupDatabase_LinkClicked", Nothing, Nothing)
                             ' Only the zip is left afterwards: the plain .bak written first must
                             ' be gone once it has been compressed.
                             Assert.True(File.Exists(sPP & "Backups/manual.bak.zip"))
                             Assert.False(File.Exists(sPP & "Backups/manual.bak"))
                             Assert.True(ExplorerOpened(sPP & "Backups/"))
                             ' RefreshInfo is called directly so the labels reflect the new backup
                             ' without waiting for tmrUpdateInfo.
                             CallPrivate(Main1, "RefreshInfo", True)
                             Assert.Equal("1", Main1.lnkNumBackups.Text)
                             Assert.StartsWith("Today", Main1.lnkLastBackup.Text)
                             ' Cancelling the save dialog is no backup, and the folder last used is kept
                             Answer()
                             ' No answer is queued here, so the save dialog is cancelled and
                             ' RunBackup must report False rather than a backup.
                             Assert.False(CallPrivate(Main1, "RunBackup", BririFen.AppVar, True, False))
                             ' The registry still holds the folder of the first backup, so a
                             ' cancel must not overwrite LastBackupPath.
                             Assert.Equal(sPP & "Backups/", ReadReg("LastBackupPath", ""))
                         End Sub)
    End Sub

    <Fact>
    Public Sub AutomaticBackupsKeepTheNewestOnes()
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             ' Retention 2 replaces the 7 that StartWithPP wrote to config.ini, so
                             ' the third automatic backup should push the oldest one out.
                             Settings.BackupRetention = 2
                             Dim sMade As New List(Of String)
                             For i As Integer = 1 To 3
                                 ' No dialog answers are queued, so each of these runs has to
                                 ' finish without user input.
                                 Assert.True(CallPrivate(Main1, "RunBackup", BririFen.AppVar, False, False))
                                 ' Except(sMade).Single picks the one new zip of this round and
                                 ' fails if a run left none or several new files.
                                 sMade.Add(Directory.GetFiles(sPP & "Backups", "*.bak.zip").Except(sMade).Single)
                                 ' Spaces the backups more than a second apart so which one is
                                 ' oldest is never a tie.
                                 Threading.Thread.Sleep(1100)
                             Next
                             ' With backups a, b and c made in that order, only b and c may
                             ' remain; both sides are sorted so the order GetFiles returns does
                             ' not matter.
                             Assert.Equal(sMade.Skip(1).OrderBy(Function(f) f), Directory.GetFiles(sPP & "Backups", "*.bak.zip").OrderBy(Function(f) f))
                         End Sub)
    End Sub

    <Fact>
    Public Sub RestorePutsBackTheDatabaseFromAZipOrABak()
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             Dim DB As cDatabase = BririFen.AppVar.DB
                             ' No to the prompt after the backup, so no folder is opened in this
                             ' test.
                             Answer(sPP & "Backups/before.bak", MsgBoxResult.No)
                             CallPrivate(Main1, "lnkBackupDatabase_LinkClicked", Nothing, Nothing)
                             ' The name is changed after the backup, so only a successful restore
                             ' brings back the seeded "Demo Smash Repairs".
                             DB("ClientName") = "Changed Name"
                             ' Restore is pointed at the zip made above, not at a plain .bak.
                             Answer(sPP & "Backups/before.bak.zip")
                             CallPrivate(Main1, "lnkRestoreDatabase_LinkClicked", Nothing, Nothing)
                             Assert.Equal("Demo Smash Repairs", DB("ClientName"))
                             ' The client label and the running update timer show the dashboard
                             ' was refreshed and resumed after the restore.
                             Assert.Equal("Demo Smash Repairs", Main1.lblClient.Text)
                             Assert.True(Main1.tmrUpdateInfo.Enabled)

                             ' Written straight by SQL BACKUP, uncompressed, to check that
                             ' RestoreDatabase also accepts a plain .bak.
                             DB.ExecuteNonQuery("BACKUP DATABASE [" & BririFen.AppVar.SQL("Database") & "] TO DISK='" & sPP & "plain.bak'")
                             DB("ClientName") = "Changed Again"
                             ' RestoreDatabase reports success with True and restores into the
                             ' instance's own database.
                             Assert.True(DB.RestoreDatabase(sPP & "plain.bak", DB.ServerDatabaseName))
                             Assert.Equal("Demo Smash Repairs", DB("ClientName"))

                             ' A file that is no backup is refused, the user is told once, and the dashboard refreshes again
                             File.WriteAllText(sPP & "broken.bak", "this file is not a database backup")
                             ' Ok dismisses the single error message this restore is expected to
                             ' raise.
                             Answer(sPP & "broken.bak", MsgBoxResult.Ok)
                             CallPrivate(Main1, "lnkRestoreDatabase_LinkClicked", Nothing, Nothing)
                             ' Exactly one message about the failure, not one per failing step.
                             Assert.Single(Shown, Function(s) s.Contains("could not be restored"))
                             ' The update timer is enabled again even though the restore failed.
                             Assert.True(Main1.tmrUpdateInfo.Enabled)
                         End Sub)
    End Sub

    <Fact>
    Public Sub SendDatabaseUploadsTheZipWithProgressOrIsCancelled()
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             ' The uploaded file is named after the instance's database with
                             ' .bak.zip added, both on the server and locally.
                             Dim sName As String = BririFen.AppVar.SQL("Database") & ".bak.zip"
                             Answer(MsgBoxResult.No)
                             CallPrivate(Main1, "lblSendDatabase_Click", Nothing, Nothing)
                             Assert.Contains("The compressed database backup is ", Shown.Single)
                             Assert.Contains("Database upload cancelled by user", Main1.txtLog.Text)
                             Assert.False(File.Exists(Path.Combine(WebState, "uploads", sName)))

                             Answer(MsgBoxResult.Yes)
                             CallPrivate(Main1, "lblSendDatabase_Click", Nothing, Nothing)
                             ' Upload progress is written to the log as percentages, 10% among
                             ' them.
                             Assert.Contains("Backup: Uploading compressed backup: 10%", Main1.txtLog.Text)
                             Assert.Contains("Backup: Database " & sName & " received", Main1.txtLog.Text)
                             Assert.True(File.Exists(Path.Combine(WebState, "uploads", sName)))
                             ' The local zip is removed once the server has received it.
                             Assert.False(File.Exists(sPP & "Backups/" & sName))

                             ' No answer from the server: the user is told
                             WithWebServerDown(Sub()
                                                   Answer(MsgBoxResult.Yes, MsgBoxResult.Ok)
                                                   CallPrivate(Main1, "lblSendDatabase_Click", Nothing, Nothing)
                                               End Sub)
                             Assert.Contains("An error occurred while uploading the database", Main1.txtLog.Text)
                             Assert.Contains(Shown, Function(s) s.Contains("Send database reported"))
                         End Sub)
    End Sub

    <Fact>
    Public Sub FolderLinksReachExplorer()
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             CallPrivate(Main1, "picApplicationIcon_Click", Nothing, Nothing)
                             ' The application icon opens the PP folder itself.
                             Assert.True(ExplorerOpened(sPP))
                             ' The Backups folder is created first, since a missing folder is
                             ' reported instead of opened, as checked below.
                             Directory.CreateDirectory(sPP & "Backups")
                             CallPrivate(Main1, "Backups_LinkClicked", Nothing, Nothing)
                             Assert.True(ExplorerOpened(BririFen.AppVar.BackupPath))
                             ' A backups folder that is not there is reported instead
                             BririFen.AppVar.BackupPath = sPP & "Gone/"
                             ' Ok dismisses the report that the folder does not exist.
                             Answer(MsgBoxResult.Ok)
                             CallPrivate(Main1, "Backups_LinkClicked", Nothing, Nothing)
                             Assert.Contains(Shown, Function(s) s.Contains("does not exist"))
                         End Sub)
    End Sub

End Class
