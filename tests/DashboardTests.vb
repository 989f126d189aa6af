' Jobs 2, 4, 5, 7 and 20: start with PP instances, the dashboard, switching instance, resetting users, the service
<Collection("Program")>
Public Class DashboardTests

    <Fact>
    Public Sub StartListsTheInstanceAndShowsItsDashboard()
        Dim sPP As String = NewPPFolder()
        StartWithPP(sPP, Sub()
                             ' MyActiveForm is the form StartProgram waits for before running
                             ' these steps.
                             Assert.Same(Main1, MyActiveForm)
                             ' Each list entry is the client code, " - ", then the folder path.
                             Assert.Equal("DEMO01 - " & sPP, Main1.lstPPInstances.Items(0))
                             CallPrivate(Main1, "RefreshInfo", True)
                             Assert.Equal("Demo Smash Repairs", Main1.lblClient.Text)
                             Assert.Equal("DEMO01", Main1.lblClientCode.Text)
                             ' The expected values come from the seeded stub database and the stub
                             ' PP folder.
                             Assert.Equal("2.10", Main1.lblDBVersion.Text)
                             Assert.Equal("2 / 5", Main1.lblActiveUsers.Text)
                             Assert.Equal("4.10", Main1.lblAppVersion.Text)
                             Assert.NotEqual("Subscription is active", Main1.lblSubscriptionStatus.Text)
                             Assert.Equal("Never", Main1.lnkLastBackup.Text)
                             Assert.False(Main1.lblImagePlusNA.Visible)
                             Assert.True(Main1.tmrUpdateInfo.Enabled)
                         End Sub)
    End Sub

    <Fact>
    Public Sub DatabaseDownIsShownThenTheRetryConnects()
        StopStandIn("sql")
        Answer(MsgBoxResult.Ok)
        Try
            StartWithPP(NewPPFolder(), Sub()
                                           Assert.Contains(Shown, Function(s) s.Contains("Could not connect to the PP database"))
                                           Assert.Equal("?", Main1.lblDBVersion.Text)
                                           Assert.True(Main1.tmrRetryConnect.Enabled)
                                           Assert.False(Main1.tmrUpdateInfo.Enabled)
                                           StartStandIn("sql")
                                           ' The retry tick is called directly instead of waiting
                                           ' for the timer; once connected it swaps the retry
                                           ' timer for the update timer.
                                           CallPrivate(Main1, "tmrRetryConnect_Tick", Nothing, Nothing)
                                           Assert.False(Main1.tmrRetryConnect.Enabled)
                                           Assert.True(Main1.tmrUpdateInfo.Enabled)
                                           Assert.Equal("2.10", Main1.lblDBVersion.Text)
                                       End Sub)
        Finally
            If Not Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties.GetActiveTcpListeners.Any(Function(l) l.Port = 1433) Then StartStandIn("sql")
        End Try
    End Sub

    <Fact>
    Public Sub APPFolderWithoutItsConfigIsReported()
        Dim sPP As String = NewPPFolder()
        ' Without PP.ini the folder is still listed, and both Ok answers go to the dialogs the
        ' missing config brings up.
        File.Delete(sPP & "PP.ini")
        Answer(MsgBoxResult.Ok, MsgBoxResult.Ok)
        StartWithPP(sPP, Sub()
                             Assert.Contains(Shown, Function(s) s.Contains("The PP config file does not exist"))
                             ' With no config there is no client code, so the entry starts with "
                             ' - ".
                             Assert.Equal(" - " & sPP, Main1.lstPPInstances.Items(0))
                         End Sub)
    End Sub

    <Fact>
    Public Sub SwitchingInstanceShowsTheOtherDashboard()
        Dim sPP1 As String = NewPPFolder(), sPP2 As String = NewPPFolder()
        ' PPPaths takes several folders separated by ";", each becoming its own instance.
        StartWithPP(sPP1 & ";" & sPP2, Sub()
                                           Assert.Equal(2, Main1.lstPPInstances.Items.Count)
                                           ' PPInstances is indexed from 1 here while the list box
                                           ' is indexed from 0, so instance 2 is list index 1.
                                           PPInstances(2).AppVar.DB("ClientName") = "Second Panels"
                                           ' Selecting a list entry makes that instance BririFen
                                           ' and refreshes the dashboard straight away.
                                           Main1.lstPPInstances.SelectedIndex = 1
                                           Assert.Same(PPInstances(2), BririFen)
                                           Assert.Equal("Second Panels", Main1.lblClient.Text)
                                           Main1.lstPPInstances.SelectedIndex = 0
                                           Assert.Equal("Demo Smash Repairs", Main1.lblClient.Text)
                                       End Sub)
    End Sub

    <Fact>
    Public Sub ResetActiveUsersEmptiesLoggedOnDropsSyncTempAndClearsTheMessage()
        StartWithPP(NewPPFolder(), Sub()
                                       ' Yes confirms the reset.
                                       Answer(MsgBoxResult.Yes)
                                       CallPrivate(Main1, "lnkResetUsers_LinkClicked", Nothing, Nothing)
                                       Dim DB As cDatabase = BririFen.AppVar.DB
                                       Assert.Equal(0, DB.RecordCount("LoggedOn"))
                                       ' GetDataTable gives Nothing when the table does not exist,
                                       ' which shows SyncTemp was dropped.
                                       Assert.Null(DB.GetDataTable("SELECT * FROM SyncTemp"))
                                       Assert.Equal("", DB("Message", Nothing))
                                       ' A second reset finds no SyncTemp and says nothing about it
                                       Answer(MsgBoxResult.Yes)
                                       CallPrivate(Main1, "lnkResetUsers_LinkClicked", Nothing, Nothing)
                                       ' Pump lets any queued message appear before counting: only
                                       ' one message over both resets is allowed.
                                       Pump()
                                       Assert.Single(Shown)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub AFailingStatementIsShownAndStopsTheCaller()
        StartWithPP(NewPPFolder(), Sub()
                                       Answer(MsgBoxResult.Ok)
                                       ' ExecuteNonQuery both shows the error and throws it on, so
                                       ' the caller does not carry on after a failed statement.
                                       Dim ex = Assert.ThrowsAny(Of Exception)(Sub() BririFen.AppVar.DB.ExecuteNonQuery("TRUNCATE TABLE NoSuchTable"))
                                       Assert.Contains("no such table", ex.Message)
                                       Assert.Contains(Shown, Function(s) s.Contains("no such table"))
                                   End Sub)
    End Sub

End Class
