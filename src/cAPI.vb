' SKELETON - to be filled in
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

    Public Function CheckForSelfUpdates(ByRef decLatestVersion As Decimal) As String
        Return ""
    End Function

    Public Function CheckForSelfUpdates(ByRef bOutOfDate As Boolean) As String
        Return ""
    End Function

    Public Function DownloadSetupFile(ByVal sURL As String, ByVal sSetupPath As String, ByVal sSetupFile As String, ByVal sZipFile As String) As Boolean
        Return False
    End Function

    Public Function CheckForUpdates(ByVal PP As cBririFen, ByRef bInstall As Boolean, ByRef bUpdateDatabase As Boolean) As String
        Return ""
    End Function

    Public Function GetUpdateSQL(ByVal sDBVersion As String) As String
        Return ""
    End Function

    Public Sub GetSmsReplies(ByVal PP As cBririFen, ByVal AppVar As cBririFen.ApplicationVariables)
    End Sub

    Public Sub SyncDataToCloud(ByVal PP As cBririFen, ByVal AppVar As cBririFen.ApplicationVariables)
    End Sub

    Public Sub PushDataToTrackPlus(ByVal PP As cBririFen, ByVal AppVar As cBririFen.ApplicationVariables, ByVal dtFrom As Date)
    End Sub

End Class
