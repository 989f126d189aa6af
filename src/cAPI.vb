Imports System.IO
Imports System.IO.Compression
Imports Newtonsoft.Json.Linq

' The vendor's web API (https://api.example/?request=...): Server Tool, PP and database versions, update SQL,
' SMS replies, cloud sync, Track Plus pushes and subscriptions; plus the download of setup zips
Public Class cAPI

    Public Enum StatusTypes
        Normal = 0
        Information = 1
        Warning = 2
    End Enum

    Public Enum StatusReferrers
        NetFunctions = 0
        CloudSync = 1
        SMSReplies = 2
        TrackPlus = 3
        Updates = 4
        ImagePlus = 5
    End Enum

    Public Event StatusUpdated(ByVal message As String, ByVal statustype As StatusTypes, ByVal referrer As StatusReferrers)

    Private Const APIUrl As String = "https://api.example/?request="

    ' The latest Server Tool version (-1: this one is retired)
    Public Function CheckForSelfUpdates(ByRef decLatestVersion As Decimal) As String
        ' The request has no data, so it goes out as a GET. A missing or non-numeric servertool
        ' value becomes 0.
        Dim sError As String = ""
        Dim oJson As JObject = Request("versions", Nothing, sError)
        If oJson Is Nothing Then Return sError
        ' The value is kept in ST.LatestAppVersion and also handed back through the ByRef
        ' parameter, so the Boolean overload and any later reader see the same number.
        ST.LatestAppVersion = ToDec(oJson("servertool"), 0)
        decLatestVersion = ST.LatestAppVersion
        Return ""
    End Function

    ''' <summary>
    ''' VB picks this overload by the type of the ByRef argument. It turns the Decimal overload's
    ''' result into a flag. For example, latest 2.15 against ST.AppVersion 2.10 gives True, while a
    ''' latest of -1 or 0 gives False.
    ''' </summary>
    Public Function CheckForSelfUpdates(ByRef bOutOfDate As Boolean) As String
        Dim decLatestVersion As Decimal
        Dim sError As String = CheckForSelfUpdates(decLatestVersion)
        ' On a failed request the string is not empty, so the flag stays False whatever the
        ' version holds.
        bOutOfDate = sError = "" And decLatestVersion > ST.AppVersion
        Return sError
    End Function

    ' Downloads the zip and extracts it into the setup folder; True when the setup file is there
    Public Function DownloadSetupFile(ByVal sURL As String, ByVal sSetupPath As String, ByVal sSetupFile As String, ByVal sZipFile As String) As Boolean
        ' Nothing is extracted when the download fails.
        If Not NetClient.DownloadFile(sURL, sZipFile) Then Return False
        Try
            Using oZip As ZipArchive = ZipFile.OpenRead(sZipFile)
                For Each oEntry As ZipArchiveEntry In oZip.Entries
                    ' Each entry is written to sSetupPath plus its path inside the zip,
                    ' overwriting any existing file. sSetupPath is joined without a separator, so
                    ' it must end with one.
                    oEntry.ExtractToFile(sSetupPath & oEntry.FullName, True)
                Next
            End Using
        Catch ex As Exception
            RaiseEvent StatusUpdated("The setup zip could not be extracted: " & ex.Message, StatusTypes.Warning, StatusReferrers.Updates)
            Return False
        End Try
        ' Success means the expected setup file exists after extraction. A zip that extracts
        ' cleanly but does not contain it still gives False.
        Return File.Exists(sSetupFile)
    End Function

    ' Compares the latest PP and database versions with the instance's
    Public Function CheckForUpdates(ByVal PP As cBririFen, ByRef bInstall As Boolean, ByRef bUpdateDatabase As Boolean) As String
        Dim sError As String = ""
        Dim oJson As JObject = Request("versions", Nothing, sError)
        If oJson Is Nothing Then Return sError
        With PP.AppVar
            ' The value is stored on the instance so later readers see the latest PP version. For
            ' example, pp "3.05" against AppVersion 3.04 sets bInstall. Missing values become 0
            ' and never set either flag.
            .LatestAppVersion = ToDec(oJson("pp"), 0)
            bInstall = .LatestAppVersion > .AppVersion
            ' The database flag compares the API's db version with DBVersion on its own, apart
            ' from the program version.
            bUpdateDatabase = ToDec(oJson("db"), 0) > .DBVersion
        End With
        Return ""
    End Function

    Public Function GetUpdateSQL(ByVal sDBVersion As String) As String
        Dim sError As String = ""
        ' The version is URL-encoded because it goes into the query string of a GET.
        Dim oJson As JObject = Request("updateSQL&version=" & EncodeURL(sDBVersion), Nothing, sError)
        ' On failure a warning is raised and "" is returned. That is the same result as an answer
        ' without sql, so callers can't tell the two apart by the return value.
        If oJson Is Nothing Then RaiseEvent StatusUpdated(sError, StatusTypes.Warning, StatusReferrers.Updates) : Return ""
        Return ToStr(oJson("sql"))
    End Function

    ' The client's new SMS replies into the PP database
    Public Sub GetSmsReplies(ByVal PP As cBririFen, ByVal AppVar As cBririFen.ApplicationVariables)
        RaiseEvent StatusUpdated("Checking for SMS replies", StatusTypes.Information, StatusReferrers.SMSReplies)
        Dim sError As String = ""
        ' Replies are fetched by client code alone, with a GET.
        Dim oJson As JObject = Request("smsReplies&client_code=" & EncodeURL(PP.Client.Code), Nothing, sError)
        If oJson Is Nothing Then RaiseEvent StatusUpdated(sError, StatusTypes.Warning, StatusReferrers.SMSReplies) : Exit Sub

        Dim iSaved As Integer = 0
        ' Each reply becomes one parameterised INSERT. With bShowErrors False a failed insert
        ' shows no message and returns -1, so only rows the database accepted are counted.
        For Each oReply As JObject In oJson("replies")
            Dim oParameters As New Dictionary(Of String, Object) From {{"@ReplyId", ToStr(oReply("reply_id"))}, {"@FromNumber", ToStr(oReply("from"))},
                                                                        {"@Message", ToStr(oReply("message"))}, {"@ReceivedAt", ToStr(oReply("received_at"))}}
            If AppVar.DB.ExecuteNonQuery("INSERT INTO SmsReplies (ReplyId, FromNumber, Message, ReceivedAt) VALUES (@ReplyId, @FromNumber, @Message, @ReceivedAt)", False, oParameters) > 0 Then iSaved += 1
        Next
        ' For example, 5 replies with 4 inserted gives "4 of 5 new SMS replies saved" as a
        ' Warning. All saved, or no replies at all, gives Normal.
        RaiseEvent StatusUpdated(iSaved & " of " & oJson("replies").Count & " new SMS replies saved", IIf(iSaved < oJson("replies").Count, StatusTypes.Warning, StatusTypes.Normal), StatusReferrers.SMSReplies)
        ' The check time is recorded whenever the request itself succeeded, even if some inserts
        ' failed.
        WriteReg("LastSmsCheckDateTime", ToDateStr(Now))
    End Sub

    ' Sends the jobs, which the cloud keeps
    Public Sub SyncDataToCloud(ByVal PP As cBririFen, ByVal AppVar As cBririFen.ApplicationVariables)
        RaiseEvent StatusUpdated("Sending jobs to the cloud", StatusTypes.Information, StatusReferrers.CloudSync)
        ' No start date is passed. The sync time goes to the registry only when the API accepted
        ' the jobs.
        If SendJobs("cloudSync", PP, AppVar, Nothing, StatusReferrers.CloudSync) Then WriteReg("LastCloudSyncDateTime", ToDateStr(Now))
    End Sub

    ' Sends the jobs changed since dtFrom, or since the last push when it is Nothing
    Public Sub PushDataToTrackPlus(ByVal PP As cBririFen, ByVal AppVar As cBririFen.ApplicationVariables, ByVal dtFrom As Date)
        ' The start is captured before the jobs are read. A job changed while the push runs then
        ' has Modified at or after this time, so it goes out again next time instead of being
        ' skipped.
        Dim dtStart As Date = Now
        ' An explicit dtFrom wins over the saved time. When no time is saved, ToDate gives the
        ' empty Date, and the message then speaks of the first job.
        If dtFrom = Nothing Then dtFrom = ToDate(ReadReg("LastTrackerPushDateTime"), Nothing)
        RaiseEvent StatusUpdated("Pushing jobs changed since " & IIf(dtFrom = Nothing, "the first one", ToDateStr(dtFrom)), StatusTypes.Information, StatusReferrers.TrackPlus)
        ' The time is saved only on success, so a failed push is retried from the same point next
        ' time.
        If SendJobs("trackPlus", PP, AppVar, dtFrom, StatusReferrers.TrackPlus) Then WriteReg("LastTrackerPushDateTime", ToDateStr(dtStart))
    End Sub

    Private Function SendJobs(ByVal sRequest As String, ByVal PP As cBririFen, ByVal AppVar As cBririFen.ApplicationVariables, ByVal dtFrom As Date, ByVal referrer As StatusReferrers) As Boolean
        ' The start time reaches SQL as text in ToDateStr's default yyyy-MM-dd HH:mm:ss form.
        Dim dtJobs As DataTable = AppVar.DB.GetDataTable("SELECT JobId, JobNumber, Customer, Rego, Status, Modified FROM Jobs WHERE Modified >= @From",
                                                          New Dictionary(Of String, Object) From {{"@From", ToDateStr(dtFrom)}})
        ' Nothing means the query failed. GetDataTable raises no event itself, so the warning is
        ' raised here.
        If dtJobs Is Nothing Then
            RaiseEvent StatusUpdated("The jobs could not be read from the database", StatusTypes.Warning, referrer)
            Return False
        End If

        Dim sError As String = ""
        ' Json.NET serialises the DataTable as an array of row objects. It is POSTed together with
        ' the client code and the start time.
        Dim oJson As JObject = Request(sRequest, New With {.client_code = PP.Client.Code, .from = ToDateStr(dtFrom), .jobs = dtJobs}, sError)
        If oJson Is Nothing Then RaiseEvent StatusUpdated(sError, StatusTypes.Warning, referrer) : Return False
        ' The server's msg is preferred; otherwise a count such as "12 jobs sent" is shown.
        RaiseEvent StatusUpdated(ToStr(oJson("msg"), dtJobs.Rows.Count & " jobs sent"), StatusTypes.Normal, referrer)
        Return True
    End Function

    ' Asks the API (oData posted as "data=" JSON, else a GET); the answer when its result is 1, else Nothing and the reason in sError
    Public Function Request(ByVal sRequest As String, ByVal oData As Object, ByRef sError As String) As JObject
        ' The data is serialised to JSON and then URL-encoded into a single form field. With no
        ' data nothing is added and the request is a GET.
        Dim sData As String = IIf(oData Is Nothing, "", "data=" & EncodeURL(Newtonsoft.Json.JsonConvert.SerializeObject(oData)))
        ' False suppresses message boxes, so every failure comes back as "" and is reported only
        ' through sError.
        Dim sAnswer As String = NetClient.SendJsonToUrl(oData IsNot Nothing, APIUrl & sRequest, sData, False)
        Dim oJson As JObject = ToJson(sAnswer)
        ' An empty answer (nothing came back) is told apart from a non-JSON one. Only the first
        ' 200 characters of a bad answer are kept.
        If oJson Is Nothing Then
            sError = IIf(sAnswer = "", "The server could not be reached", "The server's answer is not valid: " & Left(sAnswer, 200))
        ElseIf ToInt(oJson("result")) <> 1 Then
            sError = ToStr(oJson("msg"), "The server refused the request")
            oJson = Nothing
        End If
        Return oJson
    End Function

End Class
