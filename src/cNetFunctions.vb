' SKELETON - to be filled in
Public Class cNetFunctions

    Public Event DoApplicationEvents()
    Public Event StatusUpdated(ByVal message As String, ByVal statustype As cAPI.StatusTypes, ByVal referrer As cAPI.StatusReferrers)

    Private UserAgent As String

    Public Sub New(ByVal sUserAgent As String)
        UserAgent = sUserAgent
    End Sub

    Public Function SendJsonToUrl(ByVal bPost As Boolean, ByVal sURL As String, ByVal sData As String, Optional ByVal bShowErrors As Boolean = True) As String
        Return ""
    End Function

    Public Function UploadFile(ByVal sURL As String, ByVal sFile As String, Optional ByVal oProgress As Action(Of Long) = Nothing) As String
        Return ""
    End Function

    Public Function DownloadFile(ByVal sURL As String, ByVal sFile As String) As Boolean
        Return False
    End Function

End Class
