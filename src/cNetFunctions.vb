Imports System.IO
Imports System.Net

' Web requests of the Server Tool over HTTPS: form posts and queries, file uploads with progress, downloads
Public Class cNetFunctions

    Public Event DoApplicationEvents()
    Public Event StatusUpdated(ByVal message As String, ByVal statustype As cAPI.StatusTypes, ByVal referrer As cAPI.StatusReferrers)

    ''' <summary>
    ''' Sent with every request and download.
    ''' </summary>
    Private UserAgent As String

    Public Sub New(ByVal sUserAgent As String)
        UserAgent = sUserAgent
    End Sub

    ' Posts sData as a form (bPost) or appends it to the URL's query; returns the answer's text, "" on failure
    Public Function SendJsonToUrl(ByVal bPost As Boolean, ByVal sURL As String, ByVal sData As String, Optional ByVal bShowErrors As Boolean = True) As String
        Try
            ' For a GET the data is joined with & when the URL already has a query, so APIUrl's
            ' "?request=x" becomes "?request=x&data=...".
            If Not bPost And sData <> "" Then sURL &= IIf(sURL.Contains("?"), "&", "?") & sData
            Dim oRequest As HttpWebRequest = NewRequest(sURL, IIf(bPost, "POST", "GET"))
            If bPost Then
                ' The body is UTF-8, and ContentLength counts its bytes rather than its
                ' characters.
                Dim aData() As Byte = Text.Encoding.UTF8.GetBytes(sData)
                oRequest.ContentType = "application/x-www-form-urlencoded"
                oRequest.ContentLength = aData.Length
                Using oStream As Stream = oRequest.GetRequestStream
                    oStream.Write(aData, 0, aData.Length)
                End Using
            End If
            ' Error statuses still return text through ReadAnswer; only an exception gives "".
            Return ReadAnswer(oRequest)
        Catch ex As Exception
            ReportFailure(sURL, ex, bShowErrors)
            Return ""
        End Try
    End Function

    ' Sends the file as the body of a POST in chunks, telling oProgress the bytes sent so far; returns the server's answer
    Public Function UploadFile(ByVal sURL As String, ByVal sFile As String, Optional ByVal oProgress As Action(Of Long) = Nothing) As String
        Try
            Dim oRequest As HttpWebRequest = NewRequest(sURL, "POST")
            oRequest.ContentType = "application/octet-stream"
            ' Buffering is off and ContentLength is set, so the file streams to the server instead
            ' of being held in memory first.
            oRequest.AllowWriteStreamBuffering = False
            ' 600000 ms is ten minutes.
            oRequest.Timeout = 600000
            Using oFile As FileStream = File.OpenRead(sFile)
                oRequest.ContentLength = oFile.Length
                Using oStream As Stream = oRequest.GetRequestStream
                    ' The file is sent in 4096-byte chunks. A 10000-byte file reports 4096, 8192
                    ' and then 10000.
                    Dim aBuffer(4095) As Byte
                    Dim iRead As Integer
                    Dim lSent As Long
                    Do
                        iRead = oFile.Read(aBuffer, 0, aBuffer.Length)
                        If iRead = 0 Then Exit Do
                        oStream.Write(aBuffer, 0, iRead)
                        lSent += iRead
                        If oProgress IsNot Nothing Then oProgress(lSent)
                        ' Raised after each chunk so a handler can run between writes.
                        RaiseEvent DoApplicationEvents()
                    Loop
                End Using
            End Using
            Return ReadAnswer(oRequest)
        Catch ex As Exception
            ' Never shows a message box.
            ReportFailure(sURL, ex, False)
            Return ""
        End Try
    End Function

    Public Function DownloadFile(ByVal sURL As String, ByVal sFile As String) As Boolean
        Try
            Using oClient As New WebClient
                oClient.Headers(HttpRequestHeader.UserAgent) = UserAgent
                oClient.DownloadFile(sURL, sFile)
            End Using
            ' True only when the file exists after the download.
            Return File.Exists(sFile)
        Catch ex As Exception
            ReportFailure(sURL, ex, False)
            Return False
        End Try
    End Function

    Private Function NewRequest(ByVal sURL As String, ByVal sMethod As String) As HttpWebRequest
        Dim oRequest As HttpWebRequest = WebRequest.Create(sURL)
        oRequest.Method = sMethod
        oRequest.UserAgent = UserAgent
        Return oRequest
    End Function

    ' The answer's text, also when the server answers with an error status
    Private Function ReadAnswer(ByVal oRequest As HttpWebRequest) As String
        Dim oResponse As WebResponse
        Try
            oResponse = oRequest.GetResponse
        Catch ex As WebException When ex.Response IsNot Nothing
            RaiseEvent StatusUpdated(oRequest.RequestUri.ToString & " answered: " & ex.Message, cAPI.StatusTypes.Warning, cAPI.StatusReferrers.NetFunctions)
            oResponse = ex.Response
        End Try
        Using oReader As New StreamReader(oResponse.GetResponseStream)
            Return oReader.ReadToEnd
        End Using
    End Function

    Private Sub ReportFailure(ByVal sURL As String, ByVal ex As Exception, ByVal bShowErrors As Boolean)
        ' The event is always raised; the message box appears only when bShowErrors is set.
        RaiseEvent StatusUpdated(sURL & " failed: " & ex.Message, cAPI.StatusTypes.Warning, cAPI.StatusReferrers.NetFunctions)
        If bShowErrors Then MsgBox("The request to " & sURL & " failed:" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
    End Sub

End Class
