''' <summary>
''' Runs the program's main window as a tray-resident form. On load it sets up the tray icon, DPI
''' scale and timers, then tries to log in with the stored client credentials. Login posts the
''' encrypted code and password to a web service and swaps the login panel for the header panel when
''' it succeeds. Two timers do the background work: tmrEvents checks connectivity and periodic
''' self-updates, and tmrDownloadImages triggers image downloads. Both share the EventTimerRunning
''' guard so their work does not overlap. Closing the window hides it while Quitting is False, and
''' QuitApp ends the process, optionally launching the setup file first.
''' </summary>
Public Class fMain2
    ''' <summary>
    ''' While False, FormClosing cancels the close and hides the form instead.
    ''' </summary>
    Private Quitting As Boolean
    ''' <summary>
    ''' Tracked by HideMe and ShowMe; a left click on the tray icon uses it to toggle between them.
    ''' </summary>
    Private FormIsVisible As Boolean
    Private LoggedIn As Boolean
    ''' <summary>
    ''' True until the first Shown event, so only the initial showing after a successful startup
    ''' login hides the form.
    ''' </summary>
    Private JustLoaded As Boolean = True
    ''' <summary>
    ''' Forces the first tmrEvents tick to run a self-update check whatever the last check time is.
    ''' </summary>
    Private FirstTimeRunning As Boolean = True
    ''' <summary>
    ''' Re-entrancy guard shared by both timer handlers; DoEvents calls elsewhere can let ticks fire
    ''' while one handler is still running.
    ''' </summary>
    Private EventTimerRunning As Boolean
    Private RetryAttempts As Byte = 0
    Private ActiveButton As Label
    ''' <summary>
    ''' Filled in Load with the three QS values this form handles.
    ''' </summary>
    Public SupportedQS As New ArrayList

    Private Sub fMain2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Quitting = False Then
            e.Cancel = True : HideMe()
        End If
    End Sub

    Private Sub fMain2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo lineError

        MyActiveForm = Me
        lblSTVersion.Text = "Version " & mGlobalShared.ST.AppVersionString

        SysTray.Icon = My.Resources.icon
        SysTray.Text = Me.Text
        SysTray.ContextMenuStrip = menuSysTray
        SysTray.Visible = True

        Dim graph As Graphics = Me.CreateGraphics
        ' Scale relative to the 96 DPI baseline, e.g. a 144 DPI screen gives 1.5.
        DPIScale = graph.DpiX / 96
        graph.Dispose()

        ' SetTimerIntervals leaves the download timer disabled; only a successful Login enables it
        ' again.
        SetTimerIntervals()
        SetStandaloneVariables()
        tmrEvents.Enabled = True

        SupportedQS.Add(QS.AutoQuote)
        SupportedQS.Add(QS.FlexiQuote)
        SupportedQS.Add(QS.Quotimation)

        ' Startup login with the saved credentials; on failure the login panel stays visible for
        ' manual entry.
        LoggedIn = Login(mGlobalShared.Client.Code, mGlobalShared.Client.Password)

        ' Same bottom-right placement that ShowMe applies on every later show.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Right - Me.Width, Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height)

' Execution reaches this label on success too, so ShowError always runs, and the application quits
' only when an error number is set.
lineError:

        ShowError(Err, "")

        If Err.Number <> 0 Then QuitApp()
    End Sub

    Private Sub fMain2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Only a successful startup login hides the window; a failed one leaves the login panel on
        ' screen.
        If JustLoaded = True And LoggedIn = True Then
            Me.Hide()
        End If

        JustLoaded = False
    End Sub

    Private Sub butLogin_Click(sender As Object, e As EventArgs) Handles butLogin.Click
        LoggedIn = Login(txtClientCode.Text, txtPassword.Text)
    End Sub

    Private Sub iconSettings_Click(sender As Object, e As EventArgs) Handles iconSettings.Click
        ' Toggles the settings form; when opening, it is embedded as a child control just below
        ' the header and narrowed by a scrollbar width.
        If fSettings2.Visible = True Then
            fSettings2.Close()
        Else
            With fSettings2
                .TopLevel = False
                .Location = New Point(0, panHeader.Height)
                .Width = Me.Width - SystemInformation.VerticalScrollBarWidth
                AddHandler .FormClosed, AddressOf SettingsFormClosed
                Me.Controls.Add(fSettings2)
                .BringToFront()
                .Show()
            End With
        End If
    End Sub

    Private Sub lblDownloadImages_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblDownloadImages.LinkClicked
        ' Stops the download timer so a tick cannot start another download during this manual one;
        ' restarting it begins a fresh interval.
        tmrDownloadImages.Stop()
        ImagePlus.DownloadImages(Nothing)
        RefreshInfo()
        tmrDownloadImages.Start()
    End Sub

    Private Sub lnkLocalImages_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLocalImages.LinkClicked
        If IO.Directory.Exists(ST.ImagePlusPath) Then
            Shell("explorer.exe " & ST.ImagePlusPath, AppWinStyle.NormalFocus)
        Else
            MsgBox("The Image Plus local images directory does not exist:" & vbNewLine & ST.ImagePlusPath, MsgBoxStyle.Exclamation, "Image Plus Path")
        End If
    End Sub

    Private Sub lnkLogout_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLogout.LinkClicked
        ' Clears the stored code and token, then calls Login with no arguments, which skips the
        ' request and shows the login panel.
        IniFile.WriteValue("Client", "Code", "")
        IniFile.WriteValue("Client", "Token", "")
        LoggedIn = Login()
    End Sub

    ''' <summary>
    ''' Returns True only when both arguments are non-empty, both encrypt to non-empty strings, and
    ''' the response parses to JSON whose result converts to 1. It first closes settings and
    ''' disables the download timer, which is re-enabled only on success.
    ''' </summary>
    Public Function Login(Optional sClientCode As String = "", Optional sClientPassword As String = "") As Boolean
        Dim bResult As Boolean
        Dim sClientName As String = "?"

        fSettings2.Close()
        tmrDownloadImages.Enabled = False

        If sClientCode <> "" And sClientPassword <> "" Then
            ' The code is upper-cased before encryption and storage, e.g. "ab12" is sent and saved
            ' as "AB12".
            sClientCode = sClientCode.ToUpper
            Dim sEncryptedCode As String = AESEncryptString(sClientCode)
            Dim sEncryptedPass As String = AESEncryptString(sClientPassword)


            If sEncryptedPass <> "" And sEncryptedCode <> "" Then
                Dim response As String
                Dim json As Newtonsoft.Json.Linq.JObject

                Dim kv As New Dictionary(Of String, String)
                kv("client_code") = sEncryptedCode
                kv("password") = sEncryptedPass

                ' The body is a single form field, data, holding compact JSON with the two
                ' encrypted values.
                Dim vars As String = "data=" & Newtonsoft.Json.JsonConvert.SerializeObject(kv, Newtonsoft.Json.Formatting.None)
                Dim sURL As String = "https://imageplus.bririfen.com.au/?request=servertoolLogin"

                response = NetClient.SendJsonToUrl(True, sURL, vars, False)
                json = ToJson(response)

                If json IsNot Nothing Then
                    ' Any other result shows the server's message if one is given, otherwise a
                    ' generic invalid-login message.
                    If json("result") IsNot Nothing And ToInt(json("result")) = 1 Then
                        bResult = True
                        Client.Hash = json("client_hash")
                        sClientName = json("client_name")
                    ElseIf ToStr(json("message")) <> "" Then
                        MsgBox(json("message"))
                    Else
                        MsgBox("Invalid username or password")
                    End If
                Else
                    MsgBox("Response invalid:" & vbNewLine & response)
                End If
            End If
        End If

        ' On success the shared Client and the ini file receive the code and name, and the token
        ' saved is the password passed through Encrypt.
        If bResult = True Then
            panLogin.Dock = DockStyle.None
            panLogin.Visible = False
            panHeader.Visible = True

            mGlobalShared.Client.Code = sClientCode
            mGlobalShared.Client.Name = sClientName
            lblClient.Text = mGlobalShared.Client.Name
            lblClientCode.Text = mGlobalShared.Client.Code

            IniFile.WriteValue("Client", "Code", Client.Code)
            IniFile.WriteValue("Client", "Token", Encrypt(sClientPassword, "ENCRYPTION_KEY_PLACEHOLDER"))

            txtClientCode.Text = ""
            txtPassword.Text = ""
            tmrDownloadImages.Enabled = True

            RefreshInfo()
        Else
            ' On failure the login panel fills the form and the code box keeps the upper-cased
            ' code, or stays empty when none was given.
            panHeader.Visible = False
            panLogin.Dock = DockStyle.Fill
            panLogin.Visible = True
            txtClientCode.Text = sClientCode
        End If

        Return bResult
    End Function

    Private Sub RefreshInfo()
        ' A date still equal to Nothing shows as "Never"; the local-images link displays the
        ' number of .jpg entries GetFileList returns.
        lblImagePlusCheck.Text = IIf(ST.LastImagePlusCheck = Nothing, "Never", ToDateStr(ST.LastImagePlusCheck, "ddd d MMM, h:mm tt", ""))
        lblUpdateCheck.Text = IIf(ST.LastUpdateCheckDateTime = Nothing, "Never", ToDateStr(ST.LastUpdateCheckDateTime, "ddd d MMM, h:mm tt", ""))
        lnkLocalImages.Text = GetFileList(ST.ImagePlusPath, "*.jpg", True).Length
    End Sub

    Private Sub lnkCheckForImages_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ImagePlus.DownloadImages(Nothing)
    End Sub

    Private Sub SysTray_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SysTray.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If FormIsVisible = True Then
                HideMe()
            Else
                ShowMe()
            End If
        End If
    End Sub

    Private Sub QuitApp()
        On Error Resume Next
        ' Hides and disposes the tray icon first so it is gone before End stops the process; the
        ' setup path is quoted in case it contains spaces.
        SysTray.Visible = False : SysTray.Dispose()
        If SelfUpdate = True Then
            Shell("launch.bat " & Chr(34) & ST.SetupFile & Chr(34), AppWinStyle.MinimizedNoFocus)
        End If
        End
    End Sub

    Public Sub HideMe()
        Me.Hide() : FormIsVisible = False
    End Sub

    Public Sub ShowMe()
        ' Repositions on every show so the window sits at the bottom-right of the current primary
        ' working area.
        Me.Top = Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height
        Me.Left = Screen.PrimaryScreen.WorkingArea.Right - Me.Width
        Me.Show() : FormIsVisible = True
    End Sub

    Public Sub SetTimerIntervals()
        tmrDownloadImages.Enabled = False
        ' Converts seconds to milliseconds, e.g. 30 becomes 30000; a zero or negative setting
        ' keeps the existing interval.
        If Settings.ProbeInterval > 0 Then tmrDownloadImages.Interval = Settings.ProbeInterval * 1000
    End Sub

    Public Sub SetLastAPIStatus(ByVal sValue As String)
        lblImagePlusCheck.Text = sValue
    End Sub

    Private Sub LoginForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClientCode.KeyDown, txtPassword.KeyDown
        ' Enter in either textbox runs the same login as the button.
        If e.KeyCode = Keys.Enter Then butLogin_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Pauses tmrEvents during the check. The check time is recorded even when it fails, so the
    ''' next automatic check waits for the four-hour window. The registry is written only when no
    ''' error message came back, and a successful download sets SelfUpdate and quits so QuitApp can
    ''' launch the setup.
    ''' </summary>
    Private Sub RunSelfUpdate(Optional ByVal bManual As Boolean = False)
        On Error Resume Next
        tmrEvents.Enabled = False

        Dim sErrorMessage As String
        Dim bOutOfDate As Boolean

        sErrorMessage = API.CheckForSelfUpdates(bOutOfDate)
        ST.LastUpdateCheckDateTime = Now

        If sErrorMessage <> "" Then
            LogStatus(sErrorMessage, "", Color.Red)
        Else
            If bOutOfDate = True Then
                If API.DownloadSetupFile("https://bririfen.com.au/servertool/stupdate.zip", ST.SetupPath, ST.SetupFile, ST.SetupZipFile) = True Then
                    SelfUpdate = True
                    QuitApp()
                Else
                    MsgBox("Failed to download the latest ServerTool setup file. Please contact BririFen Software about this issue.", MsgBoxStyle.Exclamation)
                End If
            End If
            WriteReg("LastUpdateCheckDateTime", ToDateStr(ST.LastUpdateCheckDateTime), "Software\BririFen Software\Server Tool", RegistryRootTypes.HKLM)
        End If

        tmrEvents.Enabled = True
    End Sub

    Public Sub UpdateLogStatus(ByVal sText As String, ByVal cColour As System.Drawing.Color, ByVal oReferrer As cAPI.StatusReferrers)
        LogStatus(sText, oReferrer.ToString, cColour)
        ' Pumps messages so the log repaints during long work, which can also let timer ticks run;
        ' EventTimerRunning limits overlap.
        Application.DoEvents()
    End Sub

    Private Sub LogStatus(ByVal sText As String, Optional ByVal sPrefix As String = "", Optional cColor As Color = Nothing)
        ' A colour left at its default becomes black; each entry starts on a new line with a
        ' timestamp and an optional "prefix: ".
        If cColor = Nothing Then cColor = Color.Black
        txtLog.SelectionColor = cColor
        txtLog.AppendText(vbNewLine & ToDateStr(Now, "dd-MM-yyyy h:mm:ss tt", "") & "   " & IIf(sPrefix <> "", sPrefix & ": ", "") & sText)
        txtLog.ScrollToCaret()
    End Sub

    Private Sub Wait(ByVal iSeconds As Integer)
        ' Busy-waits while pumping messages until the given number of seconds has passed.
        Dim dEnd As Date = Now.AddSeconds(iSeconds)
        While Now <= dEnd
            Application.DoEvents()
        End While
    End Sub

    Private Sub OpenMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenMenuItem.Click
        ShowMe()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        QuitApp()
    End Sub

    Private Sub SettingsFormClosed()
        ActiveButton = Nothing
    End Sub

    Private Sub tmrEvents_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEvents.Tick
        On Error Resume Next

        ' Skips the tick if either timer handler is still running; every exit path below clears
        ' the flag again.
        If EventTimerRunning = True Then Exit Sub
        EventTimerRunning = True

        ' Connectivity is rechecked only after something has marked it disconnected; while still
        ' offline, the tick ends early.
        If InternetDisconnected Then
            InternetDisconnected = CheckInternetDisconnected()
            If InternetDisconnected = True Then
                LogStatus("No internet connection", "", Color.Red)
                EventTimerRunning = False
                Exit Sub
            Else
                LogStatus("Internet connection restored")
            End If
        End If

        ' DateDiff by hour counts hour boundaries crossed, e.g. 9:10 to 14:05 counts 5, so a check
        ' runs.
        If FirstTimeRunning = True Or DateDiff(DateInterval.Hour, ST.LastUpdateCheckDateTime, Now) > 4 Then
            RunSelfUpdate()
        End If

        FirstTimeRunning = False
        EventTimerRunning = False
        RefreshInfo()
    End Sub

    Private Sub tmrDownloadImages_Tick(sender As Object, e As EventArgs) Handles tmrDownloadImages.Tick
        ' Downloads only when no other timer work is in progress; otherwise this tick is simply
        ' dropped.
        If EventTimerRunning = False Then
            EventTimerRunning = True
            ImagePlus.DownloadImages(Nothing)
            EventTimerRunning = False
        End If
    End Sub
End Class
