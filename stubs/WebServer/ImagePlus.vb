' Stand-in for the Image Plus server (imageplus.bririfen.com.au): the Server Tool sign-in and each
' client's new images. Clients come from data\imageplus\clients.json, their images from the folder
' data\imageplus\<client code>; the names of the images a client has confirmed are kept in the state
' folder (imageplus\<client code>.txt), so each image is handed out until it is confirmed.
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Module ImagePlusRequests

    Public Sub Handle(ByVal ctx As HttpListenerContext, ByVal sDataPath As String, ByVal sStatePath As String)
        Dim sData As String = Path.Combine(sDataPath, "imageplus")
        Dim sState As String = Path.Combine(sStatePath, "imageplus")
        Dim sRequest As String = ctx.Request.QueryString("request")
        Dim oIn As JObject = ReadData(ctx.Request)
        Dim oOut As New JObject
        Dim oClient As JObject = Nothing

        If sRequest = "servertoolLogin" Then
            ' The code and password arrive encoded; the client's own copy is encoded the same way
            For Each c As JObject In JArray.Parse(File.ReadAllText(Path.Combine(sData, "clients.json")))
                If Encode(c.Value(Of String)("code").ToUpper) = oIn.Value(Of String)("client_code") AndAlso Encode(c.Value(Of String)("password")) = oIn.Value(Of String)("password") Then oClient = c
            Next
            If oClient Is Nothing Then
                oOut("result") = 0 : oOut("message") = "The client code or password is incorrect"
            Else
                oOut("result") = 1 : oOut("client_hash") = ClientHash(oClient) : oOut("client_name") = oClient("name")
            End If
            WriteJson(ctx, oOut) : Return
        End If

        oClient = FindClient(sData, oIn)
        If oClient Is Nothing Then
            oOut("result") = 0 : oOut("message") = "Image Plus does not know this client or its credentials"
            WriteJson(ctx, oOut) : Return
        End If

        Dim sCode As String = oClient.Value(Of String)("code")
        Dim sFolder As String = Path.Combine(sData, sCode)
        Dim sStateFile As String = Path.Combine(sState, sCode & ".txt")
        Dim lConfirmed As New List(Of String)
        If File.Exists(sStateFile) Then lConfirmed.AddRange(File.ReadAllLines(sStateFile))
        Dim lImages As New List(Of String)
        If Directory.Exists(sFolder) Then lImages.AddRange(Directory.GetFiles(sFolder, "*.jpg").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))

        Select Case sRequest
            Case "servertoolGetImages"
                ' Each new image with the address it is fetched from (the same credentials go along)
                Dim oImages As New JArray
                Dim sURL As String = ctx.Request.Url.GetLeftPart(UriPartial.Path) & "?request=servertoolGetImage&data=" & Uri.EscapeDataString(oIn.ToString(Formatting.None)) & "&file="
                For Each sName As String In lImages.Except(lConfirmed)
                    oImages.Add(New JObject From {{"name", sName}, {"url", sURL & Uri.EscapeDataString(sName)}})
                Next
                oOut("result") = 1 : oOut("images") = oImages

            Case "servertoolGetImage"
                Dim sName As String = ctx.Request.QueryString("file")
                If lImages.Contains(sName) Then
                    Dim b() As Byte = File.ReadAllBytes(Path.Combine(sFolder, sName))
                    ctx.Response.ContentType = "image/jpeg"
                    ctx.Response.ContentLength64 = b.Length
                    ctx.Response.OutputStream.Write(b, 0, b.Length)
                Else
                    ctx.Response.StatusCode = 404
                End If
                ctx.Response.Close() : Return

            Case "servertoolConfirmImages"
                Dim lNew As List(Of String) = oIn("images").Values(Of String).Where(Function(s) lImages.Contains(s) And Not lConfirmed.Contains(s)).ToList
                Directory.CreateDirectory(sState)
                File.AppendAllLines(sStateFile, lNew)
                oOut("result") = 1 : oOut("confirmed") = lNew.Count

            Case Else
                oOut("result") = 0 : oOut("message") = "Unknown request: " & sRequest
        End Select
        WriteJson(ctx, oOut)
    End Sub

    ' The "data" form field (POST) or query value (GET): a JSON object
    Private Function ReadData(ByVal oRequest As HttpListenerRequest) As JObject
        Dim sData As String = New StreamReader(oRequest.InputStream).ReadToEnd
        If sData.StartsWith("data=") Then sData = sData.Substring(5)
        If sData <> "" And Not sData.StartsWith("{") Then sData = Uri.UnescapeDataString(sData)
        If sData = "" Then sData = oRequest.QueryString("data")
        If sData = "" Then Return New JObject
        Try
            Return JObject.Parse(sData)
        Catch ex As Exception
            Return New JObject
        End Try
    End Function

    ' The client named by client_code, if client_hash (from the sign-in) or subscription_key matches it
    Private Function FindClient(ByVal sData As String, ByVal oIn As JObject) As JObject
        Dim sHash As String = oIn.Value(Of String)("client_hash")
        Dim sKey As String = oIn.Value(Of String)("subscription_key")
        For Each c As JObject In JArray.Parse(File.ReadAllText(Path.Combine(sData, "clients.json")))
            If String.Equals(c.Value(Of String)("code"), oIn.Value(Of String)("client_code"), StringComparison.OrdinalIgnoreCase) AndAlso
               ((sHash <> "" AndAlso sHash = ClientHash(c)) OrElse (sKey <> "" AndAlso sKey = c.Value(Of String)("subscription_key"))) Then Return c
        Next
        Return Nothing
    End Function

    Private Function ClientHash(ByVal oClient As JObject) As String
        Using sha As SHA256 = SHA256.Create
            Dim b() As Byte = sha.ComputeHash(Encoding.UTF8.GetBytes(oClient.Value(Of String)("code").ToUpper & ":" & oClient.Value(Of String)("password")))
            Return BitConverter.ToString(b).Replace("-", "").ToLower
        End Using
    End Function

    ' The encoding the Server Tool's sign-in applies to each value (AES-128 CBC, zero padding, Base64)
    Private Function Encode(ByVal sText As String) As String
        Dim AES As New RijndaelManaged With {.Padding = PaddingMode.Zeros, .Mode = CipherMode.CBC, .KeySize = 128, .BlockSize = 128}
        Dim ms As New MemoryStream
        Dim cs As New CryptoStream(ms, AES.CreateEncryptor(Encoding.ASCII.GetBytes("YOUR-AES-KEY-PLACEHOLDER-32CHARS".Substring(0, 16)), Encoding.ASCII.GetBytes("YOUR-AES-IV--PLACEHOLDER-32CHARS".Substring(0, 16))), CryptoStreamMode.Write)
        Dim b() As Byte = Encoding.ASCII.GetBytes(sText)
        cs.Write(b, 0, b.Length)
        cs.FlushFinalBlock()
        Return Convert.ToBase64String(ms.ToArray)
    End Function

    Private Sub WriteJson(ByVal ctx As HttpListenerContext, ByVal oOut As JObject)
        Dim b() As Byte = Encoding.UTF8.GetBytes(oOut.ToString(Formatting.None))
        ctx.Response.ContentType = "application/json"
        ctx.Response.ContentLength64 = b.Length
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.Close()
    End Sub

End Module
