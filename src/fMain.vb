Imports System.IO
Imports System.ServiceProcess
Imports Newtonsoft.Json.Linq

Public Class fMain

#Region "Declarations"

    Private Quitting As Boolean
    Private FormIsVisible As Boolean
    Private JustLoaded As Boolean = True
    Private FirstTimeRunning As Boolean = True
    Private RetryAttempts As Byte = 0
    Private ActiveOverlayForm As Form
    Private UpdateInfoTimerRunning As Boolean             ' Prevents multiple cahnges from repeating timer code
    Private EventTimerRunning As Boolean             ' Prevents multiple cahnges from repeating timer code

    ' Database upload progress for updating the event log
    Private UploadProgressChunk As Int32
    Private ZipFileSizeChunk As Int64
    Private ZipFileSizeBytes As Int64
    Private ZipFileSize As String

#End Region

#Region "Form Functions"

    Private Sub fMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error GoTo Block_Exit

        ' Load the active form here in case the DB drops and we need to log an error
        MyActiveForm = Me

        lblVersions.Text = "Version " & ST.AppVersionString

        ' Validate that PP instance exists
        If PPInstances.Count = 0 Then
            MsgBox("No instances of PP detected. The applicaion will now quit!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        Else
            For Each PP As cBririFen In PPInstances
                lstPPInstances.Items.Add(PP.Client.Code & " - " & PP.AppVar.AppPath)
            Next
            BririFen = PPInstances(1)
        End If

        ' Custom scaling equal to current DPI (as provided by Graphics) relative to the default DPI of 96 units per inch at 100% scaling.
        Dim oGraphics As Graphics = Me.CreateGraphics
        DPIScale = oGraphics.DpiX / 96
        oGraphics.Dispose()

        ' Set menu button format on mouse/enter and click
        For Each oControl As Control In flowMenu.Controls
            If TypeOf oControl Is Label AndAlso oControl.Tag = "BUTTON" Then
                AddHandler oControl.MouseEnter, AddressOf LabelButton_MouseEnter
                AddHandler oControl.MouseLeave, AddressOf LabelButton_MouseLeave
                AddHandler oControl.MouseDown, AddressOf LabelButton_MouseDown
            End If
        Next

        ' Set the "N/A" labels to overlay the top panels
        lblImagePlusNA.Dock = DockStyle.Fill
        lblImagePlusNA.BringToFront()
        lblSMSNA.Dock = DockStyle.Fill
        lblSMSNA.BringToFront()
        lblTrackerNA.Dock = DockStyle.Fill
        lblTrackerNA.BringToFront()

        lstPPInstances.SelectedIndex = 0

Block_Exit:
        ShowError(Err)
        If Err.Number <> 0 Then QuitApp()

    End Sub

    Private Sub fMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Refresh the service state
        IsServiceRunning(True)
        JustLoaded = False

    End Sub

    Private Function IsServiceRunning(bPromptToStart As Boolean) As Boolean

        Dim bIsInstalled As Boolean
        Dim bIsRunning As Boolean

        Try
            ' get the service list from the selected server
            Dim objService As ServiceController
            objService = New ServiceController("PPS Service", "localhost")
            bIsInstalled = ServiceController.GetServices("localhost").Any(Function(s) s.ServiceName = objService.ServiceName)
            If bIsInstalled Then
                bIsRunning = (objService.Status = ServiceControllerStatus.Running)

                ' prompt the user to start the service if it is not already running
                If Not bIsRunning And bPromptToStart Then
                    If MsgBox("The PPS Service isn't running and will now be automatically started!", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "PPS Service Started") = MsgBoxResult.Ok Then
                        bIsRunning = StartStopService()
                    End If
                End If
            End If

        Catch ex As Exception
            ShowException(ex)
        End Try

        lblService.Visible = bIsInstalled

        If bIsRunning Then
            lblService.Text = "Stop Service"
            lblService.ForeColor = Color.Red
            lblService.Tag = "STOP"
        Else
            lblService.Text = "Start Service"
            lblService.ForeColor = ColorTranslator.FromHtml("#00b414")
            lblService.Tag = "START"
        End If

        Return bIsRunning

    End Function

    Private Function StartStopService(Optional sAction As String = "START") As Boolean

        Try
            ' get the service list from the selected server
            Dim objService As ServiceController
            objService = New ServiceController("PPS Service", "localhost")
            If Not objService Is Nothing Then
                ' only start the servivce if it is not already running and we want to start it
                StartStopService = (objService.Status = ServiceControllerStatus.Running)

                ' Update application when starting/stopping the service and show a "working" label
                lblWorking.Visible = True
                Application.DoEvents()

                If Not StartStopService And sAction = "START" Then
                    objService.Start()
                    objService.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromSeconds(30))
                ElseIf StartStopService And sAction = "STOP" Then
                    objService.Stop()
                    objService.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
                End If
                lblWorking.Visible = False
                ' Confirm that the service has been started and return the status
                StartStopService = (objService.Status = ServiceControllerStatus.Running)
            End If

        Catch ex As Exception
            lblWorking.Visible = False
            ShowException(ex)
        End Try

    End Function


    Private Sub QuitApp()

        On Error Resume Next

        ' Loop through all PP instances and disconnect from each server
        For Each PP As cBririFen In PPInstances
            BririFen = PP
            PP.AppVar.DB.Disconnect()
        Next

        If SelfUpdate Then
            ' The Server Tool needs to update
            Shell("launch.bat """ & ST.SetupFile & """", vbMinimizedNoFocus)
        ElseIf SelfDestruct Then
            ' The server tool needs to delete itself
            Shell("autoremove.bat", vbMinimizedNoFocus)
        End If

        End

    End Sub

#End Region

#Region "Button Triggers"

    Private Sub iconButton_MouseEnter(sender As Object, e As EventArgs) Handles iconSettings.MouseEnter, iconEventLog.MouseEnter, iconHome.MouseEnter
        CType(sender, PictureBox).BackColor = Color.FromArgb(36, 202, 84)
    End Sub

    Private Sub iconButton_MouseLeave(sender As Object, e As EventArgs) Handles iconSettings.MouseLeave, iconEventLog.MouseLeave, iconHome.MouseLeave
        CType(sender, PictureBox).BackColor = Color.FromArgb(33, 178, 75)
    End Sub

    Private Sub LabelButton_MouseEnter(sender As Object, e As EventArgs)
        With CType(sender, Label)
            .BackColor = Color.FromArgb(230, 230, 230)
            If .ForeColor = Color.DimGray Then .ForeColor = Color.Black
        End With
    End Sub

    Private Sub LabelButton_MouseLeave(sender As Object, e As EventArgs)
        With CType(sender, Label)
            .BackColor = Color.WhiteSmoke
            If .ForeColor = Color.Black Then .ForeColor = Color.DimGray
        End With
    End Sub

    Private Sub LabelButton_MouseDown(sender As Object, e As EventArgs)
        fSettings.Close()
    End Sub

#End Region

#Region "Action Functions"

    Private Sub RefreshInfo(Optional bConnectIfDisconnected As Boolean = True)

        ' Refresh version info and set version variables
        BririFen.UpdateVersionInfo(False)
        With BririFen.AppVar

            ' Attempt to connect to the DB if the timer didn't get there first
            If Not .DB.IsOpen And bConnectIfDisconnected Then .DB.Connect(True, False)

            Dim bDBOpen As Boolean = .DB.IsOpen
            If bDBOpen Then

                ' Update the subscription key if the code has become blank (due to new client or code change)
                Dim sOldSub As String = BririFen.Client.SubscriptionKey
                BririFen.SetSubscriptionVariables()
                If sOldSub <> BririFen.Client.SubscriptionKey And BririFen.Client.SubscriptionKey <> "" Then
                    BririFen.Client.SubscriptionStatus = BririFen.GetSubscriptionDetails(BririFen.Client.Code, BririFen.Client.SubscriptionKey)
                End If

                lblClient.Text = BririFen.Client.Name
                lblSubscriptionStatus.Text = IIf(BririFen.Client.SubscriptionStatus = "", "Subscription is active", BririFen.Client.SubscriptionStatus)

                ' Update the version strings on the splash screen (and settings form if shown)
                lblDBVersion.Text = .DBVersionString

                ' Set users in the Active Users settings
                lblActiveUsers.Text = ToInt(.DB.RecordCount("LoggedOn")) & " / " & BririFen.Client.Workstations

                lblClientCode.Text = BririFen.Client.Code

            Else
                lblClient.Text = "?"
                lblSubscriptionStatus.Text = "?"
                lblDBVersion.Text = "?"
                lblActiveUsers.Text = "?"
                lblClientCode.Text = "?"
            End If

            lblAppVersion.Text = .AppVersionString

            ' Display last backup date and time
            lnkLastBackup.Text = "Never"
            Dim iNumBackups As Integer = 0
            If Directory.Exists(.BackupPath) Then

                ' Retrieve the backup files sorted by creation time, newest first
                Dim aBackups As Object = New DirectoryInfo(.BackupPath).GetFileSystemInfos("*.bak*").OrderByDescending(Function(f) f.CreationTime).ToArray
                If aBackups.Length >= 1 Then
                    iNumBackups = aBackups.Length
                    lnkLastBackup.Text = GetFriendlyDate(CDate(aBackups(0).CreationTime)) & ", " & ToDateStr(aBackups(0).CreationTime, "h:mm tt").ToLower
                End If
            End If
            lnkNumBackups.Text = iNumBackups

            ' Display date of last update checks
            Dim dtLastEvent As Date
            dtLastEvent = ReadReg("LastCloudSyncDateTime")
            lblLastCloudSync.Text = IIf(dtLastEvent = Nothing, "Never", GetFriendlyDate(dtLastEvent) & ", " & ToDateStr(dtLastEvent, "h:mm tt").ToLower)

            dtLastEvent = ReadReg("LastUpdateCheckDateTime")
            lblLastUpdateCheck.Text = IIf(dtLastEvent = Nothing, "Never", GetFriendlyDate(dtLastEvent) & ", " & ToDateStr(dtLastEvent, "h:mm tt").ToLower)

            dtLastEvent = ReadReg("LastSmsCheckDateTime")
            lblLastSmsCheck.Text = IIf(dtLastEvent = Nothing, "Never", GetFriendlyDate(dtLastEvent) & ", " & ToDateStr(dtLastEvent, "h:mm:ss tt").ToLower)

            dtLastEvent = ReadReg("LastImagePlusCheck")
            lblLastImagePlusCheck.Text = IIf(dtLastEvent = Nothing, "Never", GetFriendlyDate(dtLastEvent) & ", " & ToDateStr(dtLastEvent, "h:mm:ss tt").ToLower)

            dtLastEvent = ReadReg("LastTrackerPushDateTime")
            lblLastTrackerPush.Text = IIf(dtLastEvent = Nothing, "Never", GetFriendlyDate(dtLastEvent) & ", " & ToDateStr(dtLastEvent, "h:mm tt").ToLower)

            ' Display the number of files in the local images directory
            If BririFen.Features.ImagePlus Then lnkLocalImages.Text = GetFileList(ST.ImagePlusPath, "*.jpg", True).Length

            lblImagePlusNA.Visible = Not BririFen.Features.ImagePlus
            lblSMSNA.Visible = Not BririFen.Features.SMSReplies
            lblTrackerNA.Visible = Not BririFen.Features.TrackPlus

            ' Disable buttons if the DB isn't connected (and sending DB if no client code)
            lblSendDatabase.Enabled = bDBOpen And BririFen.Client.Code <> ""
            lblUpdateSubscription.Enabled = bDBOpen
            lnkResetUsers.Enabled = bDBOpen
            picBackupIcon.Enabled = bDBOpen
            lnkBackupDatabase.Enabled = bDBOpen
            lnkRestoreDatabase.Enabled = bDBOpen

            ' Refresh the settings form if open
            If ActiveOverlayForm Is fSettings Then fSettings.RefreshInfo()

        End With

    End Sub

    Private Sub RunSelfUpdate(Optional bManual As Boolean = False)

        tmrEvents.Enabled = False
        lblWorking.Visible = True

        Try
            ' Attempt to update the Server Tool
            Dim sReturn As String
            Dim decServerToolVersion As Decimal = Nothing

            UpdateCheckStatus("Checking for Server Tool update", Color.RoyalBlue)
            sReturn = API.CheckForSelfUpdates(decServerToolVersion)

            If sReturn <> "" Then
                UpdateCheckStatus(sReturn, Color.Red)
            ElseIf decServerToolVersion > ST.AppVersion Then
                UpdateCheckStatus("Downloading update for Server Tool (version " & decServerToolVersion & ")", Color.RoyalBlue)

                If API.DownloadSetupFile("https://downloads.example/servertool/stupdate.zip", ST.SetupPath, ST.SetupFile, ST.SetupZipFile) Then
                    SelfUpdate = True
                    QuitApp()
                Else
                    MsgBox("Failed to download the latest Server Tool setup file. Please contact BririFen Software about this issue.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                End If
            ElseIf ST.LatestAppVersion = -1 Then
                SelfUpdate = False
                SelfDestruct = True
                QuitApp()
            Else
                UpdateCheckStatus("Running latest Server Tool (" & ST.AppVersionString & ")", Color.DimGray)
            End If

        Catch ex As Exception
            ShowException(ex)
        End Try

        ' No need to write update time to registry as ST will trigger it on next run
        ST.LastUpdateCheckDateTime = Now()

        lblWorking.Visible = False
        tmrEvents.Enabled = True

    End Sub

    Private Sub RunUpdate(ByRef PP As cBririFen.ApplicationVariables, Optional bManual As Boolean = False)

        On Error Resume Next
        Dim bInstall As Boolean
        Dim bUpdateDatabase As Boolean
        tmrEvents.Enabled = False

        lblWorking.Visible = True
        Application.DoEvents()

        UpdateCheckStatus("Checking for BririFen updates", Color.RoyalBlue)
        Dim sReturn As String = API.CheckForUpdates(BririFen, bInstall, bUpdateDatabase)
        If sReturn <> "" Then
            UpdateCheckStatus(sReturn, Color.Red)
            GoTo PostUpdateEvents_DBDown
        End If

        ' Update if no updates available but PP or the database is not installed
        If Not bInstall And Not bUpdateDatabase Then
            If File.Exists(PP.AppFile) Then
                UpdateCheckStatus("No BririFen update available", Color.Black)
                If bManual Then
                    bInstall = MsgBox("No updates available! Download and install PP anyway?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Reinstall") = MsgBoxResult.Yes
                End If
            Else
                ' If PP is not installed, install the latest setup.  Checked against the manual check above sot that it is installed if
                ' wanted from the settings form.
                bInstall = True
            End If
        End If

        ' Download the latest BririFen installation and run it
        If bInstall Then

            ' Now install the setup file, close PP and launch the setup file.
            UpdateCheckStatus("Downloading latest BririFen setup file", Color.RoyalBlue)

            If API.DownloadSetupFile("https://downloads.example/pp2/ppupdate.zip", PP.SetupPath, PP.SetupFile, PP.SetupZipFile) Then
                Dim bPPLoggedOn As Boolean = PP.DB.RecordCount("LoggedOn") > 0
                If bPPLoggedOn Then
                    UpdateCheckStatus("Closing PP on workstations, please wait 10 seconds", Color.RoyalBlue)
                    PP.DB.ExecuteNonQuery("TRUNCATE TABLE LoggedOn")
                    Wait(10)
                End If

                ' Kill any open PP files with the dEVIL module (to enable scripting and pushes to open PP instances)
                Shell(ST.AppPath & "killopenfiles.bat", vbMinimizedFocus)

                ' Close PP and run the setup
                UpdateCheckStatus("Closing open PP files, please wait 2 seconds", Color.RoyalBlue)
                Wait(2)
                UpdateCheckStatus("Launching setup and waiting for install to complete", Color.Black)
                Shell(PP.SetupFile & " /s", vbNormalFocus, True)

                Wait(2)
                BririFen.UpdateVersionInfo(False)
                If PP.AppVersion >= PP.LatestAppVersion Then
                    If bManual Then
                        ' If manual update from settings form, launch PP after the update.
                        Dim iReturn As Int32 = Shell(PP.AppFile, vbNormalFocus)
                        If iReturn <= 0 Then
                            MsgBox("Failed to launch BririFen after the install! Disable any running anti-virus software and try updating again." & vbCrLf & vbCrLf &
                                   "If the problem persists, reboot the computer and try running the update from here:" & vbCrLf & vbCrLf & PP.SetupFile,
                                   MsgBoxStyle.Critical, "Failed to Launch")
                            GoTo PostUpdateEvents
                        End If
                    ElseIf Not File.Exists(PP.AppFile) Then
                        UpdateCheckStatus(PP.AppFile & " not found after update. Disable anti-virus software and try again", Color.Red)
                        GoTo PostUpdateEvents
                    End If
                    UpdateCheckStatus("BririFen was successfully updated to " & PP.AppVersionString, Color.Green)
                Else
                    UpdateCheckStatus("Installation was unsuccessful. Disable any anti-virus software and try again", Color.Red)
                    GoTo PostUpdateEvents
                End If
            Else
                UpdateCheckStatus("Download failed. Disable any anti-virus software and try again", Color.Red)
                GoTo PostUpdateEvents
            End If

        ElseIf bUpdateDatabase Then

            UpdateCheckStatus("Downloading database update", Color.RoyalBlue)
            Dim sSQL As String = API.GetUpdateSQL(PP.DBVersionString)
            If sSQL <> "" Then

                ' Backup the database before running the SQL updates
                UpdateCheckStatus("Backing up database", Color.RoyalBlue)
                If RunBackup(PP) = False Then
                    UpdateCheckStatus("Database update failed", Color.Red)
                    GoTo PostUpdateEvents
                End If

                ' Now attempt to run the database updates
                UpdateCheckStatus("Executing SQL updates", Color.RoyalBlue)
                Err.Clear()
                PP.DB.ExecuteNonQuery(sSQL)
                If Err.Number <> 0 Then
                    UpdateCheckStatus("Database update failed", Color.Red)
                    GoTo PostUpdateEvents
                End If
                RefreshConnectedState(BririFen, True)

                UpdateCheckStatus("Database update completed", Color.DimGray)
            Else
                UpdateCheckStatus("Could not obtain SQL updates", Color.Red)
                GoTo PostUpdateEvents
            End If

        Else
            UpdateCheckStatus("No database update available", Color.Black)
        End If

PostUpdateEvents:

        ' Update the LastUpdateCheckDateTime in the cBririFen object and registry
        PP.LastUpdateCheckDateTime = Now()
        WriteReg("LastUpdateCheckDateTime", ToDateStr(PP.LastUpdateCheckDateTime))

        ' Refresh the subscription status
        BririFen.Client.SubscriptionStatus = BririFen.GetSubscriptionDetails(BririFen.Client.Code, BririFen.Client.SubscriptionKey)

PostUpdateEvents_DBDown:
        ' Update the form
        RefreshInfo()
        Application.DoEvents()
        lblWorking.Visible = False
        tmrEvents.Enabled = True

    End Sub

    Private Function RunBackup(ByRef PP As cBririFen.ApplicationVariables, Optional bManual As Boolean = False, Optional bUploadToServer As Boolean = False) As Boolean

        tmrEvents.Enabled = False   ' Disable tick event so that it doesn't occur whilst the backup is running
        If PP.BackupPath <> "" Then

            RunBackup = False

            ' Create a variable to store the backup name and path
            Dim sBackupFile As String = PP.SQL("Database") & " (" & PP.DBVersionString & ") " & ToDateStr(Now, "yy-MM-dd - HH.mm.ss") & ".bak"
            Dim sBackupPath As String = ""

            Try

                ' Create backup path if it is not already created
                If Not Directory.Exists(PP.BackupPath) Then MkDir(PP.BackupPath)
                If Not Directory.Exists(PP.BackupPath) Then MsgBox("The backup path does not exist and could not be created:" & vbCrLf & PP.BackupPath, MsgBoxStyle.Critical, "Backup Failed")

                ' Get or set the backup path (bManual = true means that these are custom files)
                If bManual Then
                    sBackupPath = GetFilePath(New SaveFileDialog, GetAbsolutePath(ReadReg("LastBackupPath", PP.BackupPath)), sBackupFile, "Database Backup|*.bak")
                ElseIf bUploadToServer Then
                    ' Overwrite the previous upload file to recycle space
                    sBackupPath = PP.BackupPath & PP.SQL("Database") & ".bak"
                Else
                    sBackupPath = PP.BackupPath & sBackupFile
                End If

                If sBackupPath <> "" Then

                    Dim sZipFile As String = sBackupPath & ".zip"

                    ' Delete existing files with the same name
                    If File.Exists(sBackupPath) Then File.Delete(sBackupPath)
                    If File.Exists(sZipFile) Then File.Delete(sZipFile)

                    ' Create SQL backup file
                    UpdateBackupStatus("Creating SQL backup file", Color.RoyalBlue)
                    PP.DB.ExecuteNonQuery("BACKUP DATABASE [" & Replace(PP.SQL("Database"), "]", "]]") & "] TO DISK='" & Replace(sBackupPath, "'", "''") & "'")

                    ' Compress database backup if required
                    If File.Exists(sBackupPath) Then

                        UpdateBackupStatus("Compressing backup file", Color.RoyalBlue)
                        If CompressFile(sBackupPath, sZipFile) Then

                            ' Remove original file
                            UpdateBackupStatus("Deleting original backup file", Color.RoyalBlue)
                            File.Delete(sBackupPath)

                            ' Return true for a succesful backup
                            UpdateBackupStatus("Database backup successful", Color.Black)
                            If bManual Then
                                RunBackup = True
                                ' Show messagebox for manual custom-port database backups with
                                If MsgBox("Database backup successful! Would you like to open the folder?", vbInformation + vbYesNo, "Database backup successful") = MsgBoxResult.Yes Then
                                    Shell("explorer.exe " & GetPathOnly(sBackupPath), vbNormalFocus)
                                End If

                            ElseIf bUploadToServer Then
                                ' Show count and upload the database to the bririfen server
                                UploadProgressChunk = 1
                                ZipFileSizeBytes = GetFileSize(sZipFile)

                                ZipFileSize = ConvertBytes(ZipFileSizeBytes, 2)
                                ZipFileSizeChunk = CLng(ZipFileSizeBytes / 10)
                                If MsgBox("The compressed database backup is " & ZipFileSize & "." & vbCrLf &
                                             "Are you sure you want to upload it to BririFen Software?" & vbCrLf & vbCrLf &
                                             "Note: This process can take several minutes", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Send Database") <> MsgBoxResult.Yes Then
                                    UpdateBackupStatus("Database upload cancelled by user", Color.DarkGray)
                                    File.Delete(sZipFile)
                                    RunBackup = False
                                    GoTo PostUploadEvents_DBDown
                                End If

                                ' Create filename with .bak extension and uploadd the file with no url encoding on the slashes
                                UpdateBackupStatus("Uploading compressed backup (" & ZipFileSize & ")", Color.RoyalBlue)
                                Dim sServerFilename As String = PP.SQL("Database") & ".bak.zip"

                                Dim sJSON As String = NetClient.UploadFile("https://api.example/?request=sendDatabase&filename=" & EncodeURL(sServerFilename), sZipFile,
                                                                           AddressOf UpdateBackupProgress)

                                ' Reutrn the result and parse the JSON
                                Dim oJObject As JObject = ToJson(sJSON)
                                If oJObject IsNot Nothing Then
                                    If ToBool(oJObject("result")) Then
                                        UpdateBackupStatus(ToStr(oJObject("msg")), Color.Black)
                                        RunBackup = True
                                    Else
                                        UpdateBackupStatus(ToStr(oJObject("msg")), Color.Red)
                                    End If
                                Else
                                    UpdateBackupStatus("An error occurred while uploading the database", Color.Red)
                                    MsgBox("Send database reported the following:" & vbCrLf & vbCrLf & sJSON, MsgBoxStyle.Exclamation, "Send Database")
                                End If
                                File.Delete(sZipFile)
                                GoTo PostUploadEvents_DBDown
                            Else
                                RunBackup = True

                                ' Remove excess backups based on the setting (which defaults to 15)
                                Dim oFiles = GetFileInfoList(PP.BackupPath, "*.bak.zip", FileOrderOptions.Creation, True)
                                Dim iFileCount As Int32 = 0
                                For Each oFile As FileInfo In oFiles
                                    If iFileCount >= Settings.BackupRetention Then
                                        File.Delete(oFile.FullName)
                                    End If
                                    iFileCount += 1
                                Next

                            End If

                        Else

                            ' Error if failed to zip the file
                            UpdateBackupStatus("File compression failed", Color.Red)

                        End If
                    Else
                        UpdateBackupStatus("Failed to create SQL backup file", Color.Red)
                    End If
                End If

            Catch ex As Exception
                ShowException(ex)
                RunBackup = False
            End Try

            ' After a successful backup, write the new backup datetime to the registry
            If Not RunBackup Then
                ' Nothing to record: the backup failed or the save dialog was cancelled
            ElseIf bManual Then
                WriteReg("LastBackupPath", GetPathOnly(sBackupPath))
            ElseIf bUploadToServer Then
                ' Do nothing here - handled in the code above
            Else
                PP.LastBackupDateTime = Now()
                WriteReg("LastBackupDateTime", ToDateStr(PP.LastBackupDateTime))
                RefreshInfo()
            End If

        End If

PostUploadEvents_DBDown:

        ' Replace original timer state and exit routine
        tmrEvents.Enabled = True
        Exit Function

    End Function

#End Region

#Region "Event Logging"

    ' Use ST.lblLogStatus.Text and ST.lblLogStatus.BackColor where required or ST.LogStatus(String) to send to the log
    Public Sub UpdateLogStatus(sText As String, cColour As Color, referrer As cAPI.StatusReferrers)

        Dim sPrefix As String = ""

        Select Case referrer
            Case cAPI.StatusReferrers.CloudSync : sPrefix = "Cloud Sync"
            Case cAPI.StatusReferrers.NetFunctions : sPrefix = "Net Request"
            Case cAPI.StatusReferrers.SMSReplies : sPrefix = "SMS Replies"
            Case cAPI.StatusReferrers.TrackPlus : sPrefix = "Track Plus"
            Case cAPI.StatusReferrers.Updates : sPrefix = "Update Check"
        End Select

        LogStatus(sText, sPrefix, cColour)
        Application.DoEvents()
    End Sub

    Private Sub LogStatus(sText As String, Optional sPrefix As String = "", Optional cColor As Color = Nothing)
        If cColor = Nothing Then cColor = Color.Black
        txtLog.SelectionColor = cColor
        txtLog.AppendText(vbCrLf & ToDateStr(Now, "dd-MM-yyyy h:mm:ss tt") & "   " & IIf(sPrefix <> "", sPrefix & ": ", "") & sText)
        txtLog.ScrollToCaret()
    End Sub

    Public Sub UpdateCheckStatus(sText As String, cColour As Color)
        LogStatus(sText, "Update", cColour)
        Application.DoEvents()
    End Sub

    Private Sub UpdateBackupStatus(sText As String, cColour As Color)
        LogStatus(sText, "Backup", cColour)
        Application.DoEvents()
    End Sub

    Private Sub UpdateBackupProgress(lBytesUploaded As Int64)

        ' Update progress every 10%
        If lBytesUploaded >= ZipFileSizeChunk * UploadProgressChunk Then
            UpdateBackupStatus("Uploading compressed backup: " & UploadProgressChunk & "0%  (" & ConvertBytes(lBytesUploaded, 2) & ")", Color.RoyalBlue)
            UploadProgressChunk += 1
        End If

    End Sub

#End Region

#Region "General Functions"

    Private Sub Wait(iSeconds As Integer)
        Dim dtStart As DateTime = Now()
        Dim dtEnd As DateTime = dtStart.AddSeconds(iSeconds)
        While Now <= dtEnd
            Application.DoEvents()
        End While
    End Sub

#End Region

#Region "Menu Buttons"

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        QuitApp()
    End Sub

#End Region

#Region "Top Icons"

    Private Sub iconHome_Click(sender As Object, e As EventArgs) Handles iconHome.Click
        If ActiveOverlayForm IsNot Nothing Then ShowHideForm(ActiveOverlayForm)
    End Sub

    Private Sub iconEventLog_Click(sender As Object, e As EventArgs) Handles iconEventLog.Click
        ShowHideForm(fEventLog)
    End Sub

    Private Sub iconSettings_Click(sender As Object, e As EventArgs) Handles iconSettings.Click
        ShowHideForm(fSettings)
    End Sub

    Private Sub ShowHideForm(ByRef oForm As Form)

        ' If the selected form is displayed, close it and set the form to nothing
        If oForm Is ActiveOverlayForm Then

            ActiveOverlayForm.Close()
            ActiveOverlayForm = Nothing

            ' Refresh and return
            RefreshInfo()
            Exit Sub

        End If

        ' Close the active form if it is presently open
        If ActiveOverlayForm IsNot Nothing Then
            ActiveOverlayForm.Close()
            ActiveOverlayForm = Nothing
        End If

        ' Reset the active form and settings pointer to the form if it is open
        ActiveOverlayForm = oForm

        With ActiveOverlayForm
            .TopLevel = False
            .Dock = DockStyle.Fill
            panForm.Controls.Add(ActiveOverlayForm)
            .BringToFront()
            .Show()
        End With

    End Sub

#End Region

#Region "Subscrption Buttons"

    Private Sub lblSendDatabase_Click(sender As Object, e As EventArgs) Handles lblSendDatabase.Click
        RunBackup(BririFen.AppVar, False, True)
    End Sub

    Private Sub lblResetUsers_Click(sender As Object, e As EventArgs)
        If MsgBox("This will forcefully close PP on all active workstations!" & vbCrLf & "Are you sure you want to do this?", vbQuestion + vbYesNo + vbCritical, "Reset Active Users") = vbYes Then

            ' Note: Turning off PP will close the ServerTool App (when called from deVil/BririFen
            BririFen.AppVar.DB.ExecuteNonQuery("TRUNCATE TABLE LoggedOn")

            ' Remove any one-off temp sync tables if they exist
            BririFen.AppVar.DB.ExecuteNonQuery("DROP TABLE SyncTemp", False)

            ' And remove any messages to clients
            BririFen.AppVar.DB("Message") = ""
        End If
    End Sub

    Private Sub lblUpdateSubscription_Click(sender As Object, e As EventArgs) Handles lblUpdateSubscription.Click

        Dim sCode As String = Trim(InputBox("Enter the client code here:", "Client Code", BririFen.Client.Code)).ToUpper
        Dim sKey As String = Trim(InputBox("Paste in the subscription key here:", "Subscription Key"))
        If sCode = "" And sKey = "" Then Exit Sub

        Dim sReturn As String = BririFen.GetSubscriptionDetails(sCode, IIf(sKey <> "", sKey, BririFen.Client.SubscriptionKey))

        ' If successful, update the subscription status
        If sReturn = "" Then
            BririFen.Client.SubscriptionStatus = ""
            RefreshInfo()
            MsgBox(IIf(sCode <> "", "Your client code has been updated" & vbCrLf, "") & IIf(sKey <> "", "Your subscription key has been updated" & vbCrLf, ""), MsgBoxStyle.Information, "Client Code/Subscription Update")
        Else
            MsgBox(sReturn, MsgBoxStyle.Exclamation, "Client Code/Subscription Update")
        End If

    End Sub

    Private Sub lblService_Click(sender As Object, e As EventArgs) Handles lblService.Click
        StartStopService(lblService.Tag)
        IsServiceRunning(False)
    End Sub

#End Region

#Region "BririFen Buttons"

    Private Sub picApplicationIcon_Click(sender As Object, e As EventArgs) Handles picApplicationIcon.Click

        ' Show the application directory
        Dim sPath As String = GetPathOnly(BririFen.AppVar.AppFile)
        If Directory.Exists(sPath) Then
            Shell("explorer.exe """ & sPath & """", vbNormalFocus)
        End If

    End Sub

    Private Sub lnkResetUsers_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkResetUsers.LinkClicked

        If MsgBox("This will forcefully close PP on all active workstations!" & vbCrLf & "Are you sure you want to do this?", vbQuestion + vbYesNo + vbCritical, "Reset Active Users") = vbYes Then

            ' Note: Turning off PP will close the ServerTool App (when called from deVil/BririFen
            BririFen.AppVar.DB.ExecuteNonQuery("TRUNCATE TABLE LoggedOn")

            ' Remove any one-off temp sync tables if they exist
            BririFen.AppVar.DB.ExecuteNonQuery("DROP TABLE SyncTemp", False)

            ' And remove any messages to clients
            BririFen.AppVar.DB("Message") = ""
        End If

    End Sub

#End Region

#Region "Backups Buttons"

    Private Sub lnkBackupDatabase_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBackupDatabase.LinkClicked
        ' Run a custom-backup procedure with the pop-out form to name the file and location
        RunBackup(BririFen.AppVar, True)
    End Sub

    Private Sub lnkRestoreDatabase_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRestoreDatabase.LinkClicked

        ' Prompt user to restore database and replace existing database
        Dim sDatabase As String = BririFen.AppVar.SQL("Database")

        ' Get a backup file to import
        Dim sRestoreFile As String = GetFilePath(New OpenFileDialog,
                                                 GetAbsolutePath(ReadReg("LastRestorePath", BririFen.AppVar.BackupPath)),
                                                 "",
                                                 "SQL Database Backup|*.bak.zip;*.bak")

        ' Restore the database
        If sRestoreFile <> "" Then

            tmrEvents.Enabled = False
            tmrUpdateInfo.Enabled = False
            If BririFen.AppVar.DB.RestoreDatabase(sRestoreFile, BririFen.AppVar.DB.ServerDatabaseName) Then
                BririFen.Client.SubscriptionStatus = BririFen.GetSubscriptionDetails(BririFen.Client.Code, BririFen.Client.SubscriptionKey)

                RefreshInfo()
            End If
            tmrUpdateInfo.Enabled = True
            tmrEvents.Enabled = True
        End If

    End Sub

    Private Sub Backups_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLastBackup.LinkClicked, lnkNumBackups.LinkClicked
        If Directory.Exists(BririFen.AppVar.BackupPath) Then
            Shell("explorer.exe " & BririFen.AppVar.BackupPath, vbNormalFocus)
        Else
            MsgBox("The BririFen backups directory does not exist:" & vbCrLf & BririFen.AppVar.BackupPath, MsgBoxStyle.Exclamation, "BririFen Backup Path")
        End If
    End Sub

#End Region

#Region "Image Plus Buttons"

    Private Sub lnkDownloadImages_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDownloadImages.LinkClicked
        ImagePlus.DownloadImages(BririFen)
    End Sub

    Private Sub lnkLocalImages_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLocalImages.LinkClicked
        If Directory.Exists(ST.ImagePlusPath) Then
            Shell("explorer.exe " & ST.ImagePlusPath, vbNormalFocus)
        Else
            MsgBox("The Image Plus local images directory does not exist:" & vbCrLf & ST.ImagePlusPath, MsgBoxStyle.Exclamation, "Image Plus Path")
        End If
    End Sub

#End Region

#Region "Update Buttons"

    Private Sub lnkCheckUpdates_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCheckUpdates.LinkClicked
        RunUpdate(BririFen.AppVar, True)
    End Sub

#End Region

#Region "SMS Buttons"

    Private Sub lnkCheckSMS_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCheckSMS.LinkClicked
        API.GetSmsReplies(BririFen, BririFen.AppVar)
    End Sub

#End Region

#Region "Sync Buttons"

    Private Sub lnkCloudSync_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCloudSync.LinkClicked
        API.SyncDataToCloud(BririFen, BririFen.AppVar)
    End Sub

#End Region

#Region "Track Plus Buttons"

    Private Sub lnkPushToTracker_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPushToTracker.LinkClicked
        MenuPush.Show(lnkPushToTracker, 0, lnkPushToTracker.Height)
    End Sub

    Private Sub PushRelevantJobsMenuItem_Click(sender As Object, e As EventArgs) Handles PushRelevantJobsMenuItem.Click
        API.PushDataToTrackPlus(BririFen, BririFen.AppVar, Nothing)
    End Sub

    Private Sub Push1MonthBackMenuItem_Click(sender As Object, e As EventArgs) Handles Push1MonthBackMenuItem.Click
        API.PushDataToTrackPlus(BririFen, BririFen.AppVar, Now.AddMonths(-1))
    End Sub

    Private Sub Push3MonthsBackMenuItem_Click(sender As Object, e As EventArgs) Handles Push3MonthsBackMenuItem.Click
        API.PushDataToTrackPlus(BririFen, BririFen.AppVar, Now.AddMonths(-3))
    End Sub

    Private Sub Push6MonthsBackMenuItem_Click(sender As Object, e As EventArgs) Handles Push6MonthsBackMenuItem.Click
        API.PushDataToTrackPlus(BririFen, BririFen.AppVar, Now.AddMonths(-6))
    End Sub

#End Region

#Region "Timer Funtions"

    Private Sub tmrUpdateInfo_Tick(sender As Object, e As EventArgs) Handles tmrUpdateInfo.Tick
        On Error Resume Next
        ' Update client and DB version info every 5 seconds.  Use bool as it stops on modal events.
        If UpdateInfoTimerRunning = True Then Exit Sub
        UpdateInfoTimerRunning = True
        RefreshInfo()
        BririFen.AppVar.DB.Disconnect()
        UpdateInfoTimerRunning = False
    End Sub

    Private Sub tmrEvents_Tick(sender As Object, e As EventArgs) Handles tmrEvents.Tick

        ' Run the updates every 3 seconds (easy to consolidate into a single timer this way)
        On Error Resume Next
        If EventTimerRunning Then Exit Sub
        EventTimerRunning = True

        ' Limit the refreshes to once ever 30 seconds until the DB actually connects
        If FirstTimeRunning Then tmrEvents.Interval = 30000

        If InternetDisconnected Then
            InternetDisconnected = CheckInternetDisconnected()
            If InternetDisconnected Then
                UpdateCheckStatus("No internet connection", Color.Red)
                GoTo PostEventUpdates
            End If

            BririFen.Client.SubscriptionStatus = BririFen.GetSubscriptionDetails(BririFen.Client.Code, BririFen.Client.SubscriptionKey)
            RefreshConnectedState(BririFen, BririFen.AppVar.DB.ConnectedOk, False)
        End If

        ' Run updates if this is the first run or more than 4 hours have passed since the last update check
        If FirstTimeRunning Or DateDiff(DateInterval.Hour, ST.LastUpdateCheckDateTime, Now()) > 4 Then
            RunSelfUpdate()
        End If

PostEventUpdates:

        FirstTimeRunning = False
        EventTimerRunning = False
    End Sub

    Private Sub tmrRetryConnect_Tick(sender As Object, e As EventArgs) Handles tmrRetryConnect.Tick
        tmrRetryConnect.Enabled = False
        If BririFen.OpenConnection = "OK" Then
            tmrUpdateInfo.Enabled = True
            tmrEvents.Enabled = True
            RefreshInfo(False)
        Else
            If RetryAttempts < 20 Then
                RetryAttempts += 1
            ElseIf RetryAttempts = 20 Then
                tmrRetryConnect.Interval = 600000
                RetryAttempts += 1
            End If
            tmrRetryConnect.Enabled = True
        End If
    End Sub

#End Region

#Region "Tabs Control"

    Private Sub lstPPInstances_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPPInstances.SelectedIndexChanged

        ' Detect when the selected index changes and update the variables accordingly
        If lstPPInstances.SelectedIndex >= 0 Then
            BririFen = PPInstances(lstPPInstances.SelectedIndex + 1)
            BririFen.SetQSVariables()

            ' Toggle timers to update the display
            Dim bIsConnected As Boolean = BririFen.AppVar.DB.IsOpen
            tmrEvents.Enabled = bIsConnected
            tmrUpdateInfo.Enabled = bIsConnected
            tmrRetryConnect.Enabled = Not bIsConnected
            RefreshInfo()
        End If

    End Sub

#End Region

End Class
