' SKELETON - to be filled in
Public Class cImagePlus

    Public Event StatusUpdated(ByVal message As String, ByVal statustype As cAPI.StatusTypes)
    Public Event DownloadImages_Completed()

    Public Sub DownloadImages(ByVal PP As cBririFen)
    End Sub

End Class
