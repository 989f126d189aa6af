' Jobs 22 to 26: fMain2, the standalone Image Plus client
<Collection("Program")>
Public Class StandaloneTests

    ''' <summary>
    ''' Writes a config.ini whose Client section has an empty Code and Token, so the program starts
    ''' with no saved login.
    ''' </summary>
    Private Sub StartStandalone(ByVal oSteps As Action)
        WriteConfig("[Client]", "Code=", "Token=")
        StartProgram(oSteps)
    End Sub

    ''' <summary>
    ''' Fills both login fields and calls the button's click handler directly, passing Nothing as
    ''' sender and event arguments.
    ''' </summary>
    Private Sub Login(ByVal sCode As String, ByVal sPassword As String)
        Main2.txtClientCode.Text = sCode
        Main2.txtPassword.Text = sPassword
        CallPrivate(Main2, "butLogin_Click", Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub LoginShowsTheClientAndTheNextStartLogsInByItself()
        ' A good login swaps the login panel for the header, shows the client's name and its code
        ' in capitals, and starts the image timer.
        StartStandalone(Sub()
                            Login("acme01", "acme2024")
                            Assert.True(Main2.panHeader.Visible)
                            Assert.False(Main2.panLogin.Visible)
                            Assert.Equal("Acme Smash Repairs", Main2.lblClient.Text)
                            Assert.Equal("ACME01", Main2.lblClientCode.Text)
                            Assert.True(Main2.tmrDownloadImages.Enabled)
                        End Sub)
        ' This runs after the program has ended. config.ini must hold the code in capitals and a
        ' token that is not the plain password. The default given for Token equals the password,
        ' so the read must yield something else.
        Dim ini As New cIniFile With {.IniFilePath = Config}
        Assert.Equal("ACME01", ini.GetValue("Client", "Code", ""))
        Assert.NotEqual("acme2024", ini.GetValue("Client", "Token", "acme2024"))
        ' A key too short to encrypt with gives no token, not the error's text
        Assert.Equal("", Encrypt("acme2024", "short"))
        ' The second start logs in by itself from the saved code and token, and its window stays
        ' hidden.
        StartProgram(Sub()
                         Assert.Equal("Acme Smash Repairs", Main2.lblClient.Text)
                         Assert.False(Main2.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub LoginRefusedOrIncompleteKeepsTheLoginPanel()
        StartStandalone(Sub()
                            ' One Ok answers the refusal. Shown.Single fails if any other dialog
                            ' opened.
                            Answer(MsgBoxResult.Ok)
                            Login("acme01", "wrong")
                            Assert.Contains("The client code or password is incorrect", Shown.Single)
                            Assert.True(Main2.panLogin.Visible)
                            ' The code typed in lower case is left in the box in capitals after
                            ' the refusal.
                            Assert.Equal("ACME01", Main2.txtClientCode.Text)
                            ' Answer with no arguments empties both queues. Pump then gives the
                            ' dialog watcher time to catch any box that the empty password might
                            ' raise.
                            Answer()
                            Login("acme01", "")
                            Pump()
                            Assert.Empty(Shown)
                            Assert.True(Main2.panLogin.Visible)
                            ' No server: the answer is reported
                            Answer(MsgBoxResult.Ok)
                            ' With the web server down, the single message shown must carry
                            ' Response invalid.
                            WithWebServerDown(Sub() Login("acme01", "acme2024"))
                            Assert.Contains("Response invalid", Shown.Single)
                        End Sub)
    End Sub

    <Fact>
    Public Sub LogoutClearsTheSavedLogin()
        StartStandalone(Sub()
                            Login("acme01", "acme2024")
                            ' Logging out brings back the login panel, hides the header and stops
                            ' the image timer.
                            CallPrivate(Main2, "lnkLogout_LinkClicked", Nothing, Nothing)
                            Assert.True(Main2.panLogin.Visible)
                            Assert.False(Main2.panHeader.Visible)
                            Assert.False(Main2.tmrDownloadImages.Enabled)
                        End Sub)
        ' Since x is the default given, these pass only if both keys read back as empty strings.
        Dim ini As New cIniFile With {.IniFilePath = Config}
        Assert.Equal("", ini.GetValue("Client", "Code", "x"))
        Assert.Equal("", ini.GetValue("Client", "Token", "x"))
    End Sub

    <Fact>
    Public Sub DownloadImagesNowAndOnTheTimer()
        ' Earlier downloads and the ACME01 file under the web state's imageplus folder are
        ' removed, so the image count starts from what this run fetches.
        If Directory.Exists(AppDir & "ImagePlus") Then Directory.Delete(AppDir & "ImagePlus", True)
        File.Delete(Path.Combine(WebState, "imageplus", "ACME01.txt"))
        ' A fresh temp folder, qs- plus eight hex digits, receives the copies meant for the
        ' quoting software.
        Dim sQSImages As String = Path.Combine(Path.GetTempPath(), "qs-" & Guid.NewGuid.ToString("N").Substring(0, 8))
        StartStandalone(Sub()
                            Login("acme01", "acme2024")
                            Settings.QuotingSoftwareImagePath = sQSImages & "/"
                            ' An image that can't be saved is left for the next check
                            Directory.CreateDirectory(ST.ImagePlusPath & "ACME01\rear-door.jpg")
                            CallPrivate(Main2, "lblDownloadImages_LinkClicked", Nothing, Nothing)
                            ' Two images arrive and are copied to the quoting software's folder.
                            ' The third, blocked by a folder of its name, is logged as failed.
                            Assert.Equal("2", Main2.lnkLocalImages.Text)
                            Assert.NotEqual("Never", Main2.lblImagePlusCheck.Text)
                            Assert.Contains("Failed to download image rear-door.jpg", Main2.txtLog.Text)
                            Assert.Equal(2, Directory.GetFiles(sQSImages).Length)
                            ' Removing the blocking folder lets the timer's tick fetch the image
                            ' that failed before.
                            Directory.Delete(ST.ImagePlusPath & "ACME01\rear-door.jpg")
                            CallPrivate(Main2, "tmrDownloadImages_Tick", Nothing, Nothing)
                            Assert.True(File.Exists(ST.ImagePlusPath & "ACME01\rear-door.jpg"))
                            ' The tick sets the interval from ProbeInterval in seconds, so a
                            ' ProbeInterval of 10 gives 10000 ms.
                            Assert.Equal(Settings.ProbeInterval * 1000, Main2.tmrDownloadImages.Interval)
                            CallPrivate(Main2, "lnkLocalImages_LinkClicked", Nothing, Nothing)
                            ' Clicking the count link is expected to open ST.ImagePlusPath.
                            Assert.True(ExplorerOpened(ST.ImagePlusPath))
                        End Sub)
    End Sub

    <Fact>
    Public Sub SettingsSaveTheQuotingSoftwareAndCheckItsPathsOnClose()
        StartStandalone(Sub()
                            Login("acme01", "acme2024")
                            CallPrivate(Main2, "iconSettings_Click", Nothing, Nothing)
                            Dim oSettings As fSettings2 = Global.ServerTool.My.MyProject.Forms.fSettings2
                            ' The list holds an empty entry first, then three quoting programs.
                            Assert.Equal({"", "AutoQuote", "FlexiQuote", "Quotimation"}, oSettings.lstQuotingSoftware.Items.Cast(Of String))
                            Assert.Equal("ACME01", oSettings.lblClientCode.Text)
                            ' The last assert below expects probe index 1 to be saved as 15 in
                            ' config.ini.
                            oSettings.lstProbeInterval.SelectedIndex = 1
                            oSettings.lstQuotingSoftware.SelectedItem = "FlexiQuote"
                            ' Choosing a quoting program fills the sync path with a value
                            ' beginning SQLNCLI|localhost|1433.
                            Assert.StartsWith("SQLNCLI|localhost|1433", oSettings.txtSyncPath.Text)
                            ' A missing image path keeps the form open
                            Answer(MsgBoxResult.Ok)
                            ' Closing with no image path shows a message and keeps the form open.
                            ' Shown holds "title | message", so piece 1 of the split, trimmed, is
                            ' the message.
                            oSettings.Close()
                            Assert.Equal("You must set an image path", Shown.Single.Split("|")(1).Trim)
                            Assert.True(oSettings.Visible)
                            ' With a path set, Close goes through and disposes the form. The saved
                            ' path gains a trailing backslash.
                            oSettings.txtImagePath.Text = "/tmp/flexi/images"
                            oSettings.Close()
                            Assert.True(oSettings.IsDisposed)
                        End Sub)
        Dim ini As New cIniFile With {.IniFilePath = Config}
        Assert.Equal("FlexiQuote", ini.GetValue("Server Tool", "QuotingSoftware", ""))
        Assert.Equal("/tmp/flexi/images\", ini.GetValue("Server Tool", "QuotingSoftwareImagePath", ""))
        Assert.StartsWith("SQLNCLI|", ini.GetValue("Server Tool", "QuotingSoftwareSyncPath", ""))
        Assert.Equal("15", ini.GetValue("Server Tool", "ProbeInterval", ""))
    End Sub

    <Fact>
    Public Sub TrayIconShowsAndHidesTheWindow()
        StartStandalone(Sub()
                            Main2.HideMe()
                            ' Each left-button MouseUp on the tray icon toggles the window: hidden
                            ' becomes shown, and shown becomes hidden.
                            CallPrivate(Main2, "SysTray_MouseUp", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                            Assert.True(Main2.Visible)
                            CallPrivate(Main2, "SysTray_MouseUp", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                            Assert.False(Main2.Visible)
                            ' The Open menu item shows the window again, and the tray icon's
                            ' context menu must be menuSysTray.
                            CallPrivate(Main2, "OpenMenuItem_Click", Nothing, Nothing)
                            Assert.True(Main2.Visible)
                            Assert.Same(Main2.menuSysTray, Main2.SysTray.ContextMenuStrip)
                        End Sub)
    End Sub

End Class
