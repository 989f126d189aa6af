' Jobs 14, 15, 16, 17 and 21: SMS replies, cloud sync, Track Plus, Image Plus in fMain and the activity log
<Collection("Program")>
Public Class ServiceTests

    <Fact>
    Public Sub CheckSmsRepliesSavesEachReplyOnce()
        ClearReg("LastSmsCheckDateTime")
        File.Delete(Path.Combine(WebState, "sms-given.txt"))
        StartWithPP(NewPPFolder(), Sub()
                                       Assert.Equal("Never", Main1.lblLastSmsCheck.Text)
                                       CallPrivate(Main1, "lnkCheckSMS_LinkClicked", Nothing, Nothing)
                                       Assert.Equal(2, BririFen.AppVar.DB.RecordCount("SmsReplies"))
                                       Assert.Contains("SMS Replies: Checking for SMS replies", Main1.txtLog.Text)
                                       CallPrivate(Main1, "RefreshInfo", True)
                                       Assert.StartsWith("Today", Main1.lblLastSmsCheck.Text)
                                   End Sub)
        ' Another instance of the same client finds none left
        StartWithPP(NewPPFolder(), Sub()
                                       ' A new folder has the same client code DEMO01, and the
                                       ' server has already given these replies, so none are
                                       ' stored.
                                       CallPrivate(Main1, "lnkCheckSMS_LinkClicked", Nothing, Nothing)
                                       Assert.Equal(0, BririFen.AppVar.DB.RecordCount("SmsReplies"))
                                   End Sub)
    End Sub

    <Fact>
    Public Sub CloudSyncSendsTheJobsOrLogsWhyNot()
        ' With the last sync time cleared, the label can only show "Today" if this sync succeeds.
        ClearReg("LastCloudSyncDateTime")
        StartWithPP(NewPPFolder(), Sub()
                                       CallPrivate(Main1, "lnkCloudSync_LinkClicked", Nothing, Nothing)
                                       Assert.Contains("Cloud Sync: 5 jobs received", Main1.txtLog.Text)
                                       CallPrivate(Main1, "RefreshInfo", True)
                                       Assert.StartsWith("Today", Main1.lblLastCloudSync.Text)
                                       ClearReg("LastCloudSyncDateTime")
                                       WithWebServerDown(Sub() CallPrivate(Main1, "lnkCloudSync_LinkClicked", Nothing, Nothing))
                                       Assert.Contains("Cloud Sync: The server could not be reached", Main1.txtLog.Text)
                                       CallPrivate(Main1, "RefreshInfo", True)
                                       Assert.Equal("Never", Main1.lblLastCloudSync.Text)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub TrackPlusPushesTheJobsOfThePeriodChosen()
        ClearReg("LastTrackerPushDateTime")
        StartWithPP(NewPPFolder(), Sub()
                                       ' Notes the log length, runs the menu handler, then reads
                                       ' the number after the last "Track Plus: " in the new log
                                       ' text; Val reads the leading digits, so "Track Plus: 3
                                       ' jobs" gives 3.
                                       Dim Count = Function(sItem As String) As Integer
                                                       Dim iBefore As Integer = Main1.txtLog.Text.Length
                                                       CallPrivate(Main1, sItem, Nothing, Nothing)
                                                       Return Val(Main1.txtLog.Text.Substring(iBefore).Split({"Track Plus: "}, StringSplitOptions.None).Last)
                                                   End Function
                                       ' Longer periods take in more seeded jobs: 2, 3, then 4.
                                       Assert.Equal(2, Count("Push1MonthBackMenuItem_Click"))
                                       Assert.Equal(3, Count("Push3MonthsBackMenuItem_Click"))
                                       Assert.Equal(4, Count("Push6MonthsBackMenuItem_Click"))
                                       ' Relevant jobs: those changed since the last push
                                       Assert.Equal(0, Count("PushRelevantJobsMenuItem_Click"))
                                       ' Job 5's Modified is set a minute ahead, so it counts as
                                       ' changed since the push just made.
                                       BririFen.AppVar.DB.ExecuteNonQuery("UPDATE Jobs SET Modified = @Now WHERE JobId = 5", True, New Dictionary(Of String, Object) From {{"@Now", ToDateStr(Now.AddMinutes(1))}})
                                       Assert.Equal(1, Count("PushRelevantJobsMenuItem_Click"))
                                       CallPrivate(Main1, "RefreshInfo", True)
                                       Assert.StartsWith("Today", Main1.lblLastTrackerPush.Text)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub ImagePlusDownloadsTheClientsImages()
        ClearReg("LastImagePlusCheck")
        If Directory.Exists(AppDir & "ImagePlus") Then Directory.Delete(AppDir & "ImagePlus", True)
        File.Delete(Path.Combine(WebState, "imageplus", "DEMO01.txt"))
        StartWithPP(NewPPFolder(), Sub()
                                       CallPrivate(Main1, "lnkDownloadImages_LinkClicked", Nothing, Nothing)
                                       CallPrivate(Main1, "RefreshInfo", True)
                                       ' Two images are expected in the local folder after the
                                       ' download.
                                       Assert.Equal("2", Main1.lnkLocalImages.Text)
                                       Assert.StartsWith("Today", Main1.lblLastImagePlusCheck.Text)
                                       ' The local images link opens the folder the images were
                                       ' saved to.
                                       CallPrivate(Main1, "lnkLocalImages_LinkClicked", Nothing, Nothing)
                                       Assert.True(ExplorerOpened(ST.ImagePlusPath))
                                       ' Without the feature the panel is covered
                                       BririFen.AppVar.DB("ImagePlus") = "False"
                                       ' After the feature is turned off, the refresh covers the
                                       ' Image Plus panel with lblImagePlusNA.
                                       CallPrivate(Main1, "RefreshInfo", True)
                                       Assert.True(Main1.lblImagePlusNA.Visible)
                                   End Sub)
    End Sub

End Class
