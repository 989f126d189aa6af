Imports System.IO
Imports Newtonsoft.Json

' Image Plus: fetches a client's new images from the Image Plus server into ST.ImagePlusPath
' (a folder for each client code), copies them to the quoting software's image path and tells
' the server which ones arrived
Public Class cImagePlus

    ''' <summary>
    ''' Unlike cAPI's event, this one carries no referrer.
    ''' </summary>
    Public Event StatusUpdated(ByVal message As String, ByVal statustype As cAPI.StatusTypes)
    Public Event DownloadImages_Completed()

    Private Const ServerURL As String = "https://imageplus.bririfen.com.au/?request="

    ' PP: that instance's client and quoting software; Nothing: the client signed in to fMain2
    Public Sub DownloadImages(ByVal PP As cBririFen)
        ' Holds the request fields. The same dictionary is reused for the confirmation, so that
        ' carries the same credentials.
        Dim kv As New Dictionary(Of String, Object)
        Dim sQSPath As String
        ' Without an instance the global Client's hash authenticates the request; with an
        ' instance, the subscription key does.
        If PP Is Nothing Then
            kv("client_code") = Client.Code
            kv("client_hash") = Client.Hash
            sQSPath = Settings.QuotingSoftwareImagePath
        Else
            kv("client_code") = PP.Client.Code
            kv("subscription_key") = PP.Client.SubscriptionKey
            sQSPath = PP.AppVar.QuotingSoftwareImagePath
        End If

        RaiseEvent StatusUpdated("Checking for new images", cAPI.StatusTypes.Normal)
        ' The JSON goes in a single data= form field of a POST.
        Dim oJson = ToJson(NetClient.SendJsonToUrl(True, ServerURL & "servertoolGetImages", "data=" & JsonConvert.SerializeObject(kv), False))

        If oJson Is Nothing Then
            RaiseEvent StatusUpdated("The Image Plus server could not be reached", cAPI.StatusTypes.Warning)
        ElseIf ToInt(oJson("result")) <> 1 Then
            RaiseEvent StatusUpdated(ToStr(oJson("message"), "The Image Plus server refused the request"), cAPI.StatusTypes.Warning)
        Else
            ' One local folder per client code. CreateDirectory does nothing when the folder
            ' exists.
            Dim sPath As String = ST.ImagePlusPath & kv("client_code") & "\"
            Dim lReceived As New List(Of String)
            Directory.CreateDirectory(sPath)

            For Each oImage In oJson("images")
                Dim sName As String = ToStr(oImage("name"))
                ' A failed download is skipped and left out of lReceived, so it is not confirmed
                ' to the server.
                If Not NetClient.DownloadFile(ToStr(oImage("url")), sPath & sName) Then
                    RaiseEvent StatusUpdated("Failed to download image " & sName, cAPI.StatusTypes.Warning)
                    Continue For
                End If
                lReceived.Add(sName)
                RaiseEvent StatusUpdated("Downloaded image " & sName, cAPI.StatusTypes.Normal)
                ' Images are copied only when a quoting software image path is set. A failed copy
                ' only warns: the image stays in lReceived and is still confirmed.
                If sQSPath <> "" Then
                    Try
                        Directory.CreateDirectory(sQSPath)
                        ' The path is joined to the file name directly, so it must end with a
                        ' separator.
                        File.Copy(sPath & sName, GetAbsolutePath(sQSPath) & sName, True)
                    Catch ex As Exception
                        RaiseEvent StatusUpdated("Could not copy image " & sName & " to " & sQSPath & ": " & ex.Message, cAPI.StatusTypes.Warning)
                    End Try
                End If
            Next

            ' The confirmation is sent only when at least one image arrived. The names are added
            ' to the same kv.
            If lReceived.Count Then
                kv("images") = lReceived
                oJson = ToJson(NetClient.SendJsonToUrl(True, ServerURL & "servertoolConfirmImages", "data=" & JsonConvert.SerializeObject(kv), False))
                If oJson Is Nothing OrElse ToInt(oJson("result")) <> 1 Then RaiseEvent StatusUpdated("The Image Plus server did not take the list of received images", cAPI.StatusTypes.Warning)
            End If
            RaiseEvent StatusUpdated(lReceived.Count & " new image(s) downloaded", cAPI.StatusTypes.Information)
        End If

        ' Raised on every path, including the failures.
        RaiseEvent DownloadImages_Completed()
    End Sub

End Class
