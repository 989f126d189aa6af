' Stand-in for the vendor's web servers: one HTTPS listener on 127.0.0.1:443 for every host the Server Tool
' names (the hosts file maps them here; see setup-hosts.sh). imageplus.bririfen.com.au goes to ImagePlus.vb;
' paths ending in ppupdate.zip / stupdate.zip get setup zips built from the payload folder; the rest is
' the API (?request=...) answered from the data folder, with what clients send kept in the state folder.
' Start: mono WebServer.exe <data folder> <state folder> <payload folder (ppsetup.exe, PP.exe)>
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Module WebServer

    Private DataPath, StatePath, PayloadPath As String

    Sub Main(ByVal args() As String)
        DataPath = Path.GetFullPath(args(0))
        StatePath = Path.GetFullPath(args(1))
        PayloadPath = Path.GetFullPath(args(2))
        Directory.CreateDirectory(StatePath)
        Dim oListener As New HttpListener
        oListener.Prefixes.Add("https://*:443/")
        oListener.Start()
        Console.WriteLine("Web servers' stand-in on https://*:443/, data " & DataPath & ", state " & StatePath)
        Do
            Dim ctx As HttpListenerContext = oListener.GetContext
            Console.WriteLine(Now.ToString("HH:mm:ss ") & ctx.Request.HttpMethod & " " & ctx.Request.Url.ToString)
            Try
                If ctx.Request.Url.Host.ToLower = "imageplus.bririfen.com.au" Then
                    ImagePlusRequests.Handle(ctx, DataPath, StatePath)
                ElseIf ctx.Request.Url.AbsolutePath.EndsWith("/ppupdate.zip") Then
                    SendZip(ctx, {"ppsetup.exe", "PP.exe"}, {"ppsetup.exe", "PP.dat"})
                ElseIf ctx.Request.Url.AbsolutePath.EndsWith("/stupdate.zip") Then
                    SendZip(ctx, {"PP.exe"}, {"stupdate.exe"})
                ElseIf ctx.Request.QueryString("request") Is Nothing Then
                    Send(ctx, 404, "text/plain", Encoding.UTF8.GetBytes("Not found: " & ctx.Request.Url.AbsolutePath))
                Else
                    Send(ctx, 200, "application/json", Encoding.UTF8.GetBytes(API(ctx).ToString(Formatting.None)))
                End If
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
                Try : Send(ctx, 500, "text/plain", Encoding.UTF8.GetBytes(ex.Message)) : Catch : End Try
            End Try
        Loop
    End Sub

    ' The API's requests; each answer has result (1 or 0) and, when useful, msg
    Private Function API(ByVal ctx As HttpListenerContext) As JObject
        Dim q = ctx.Request.QueryString
        Dim oData As JObject = ReadForm(ctx.Request)
        Dim sCode As String = ToCode(If(q("client_code"), oData.Value(Of String)("client_code")))
        Select Case q("request")
            Case "versions"
                Dim oVersions As JObject = JObject.Parse(File.ReadAllText(DataFile("versions.json")))
                oVersions("result") = 1
                Return oVersions

            Case "updateSQL"
                ' Each file <version>.sql brings the database up to that version
                Dim decFrom As Decimal = Decimal.Parse(q("version"), Globalization.CultureInfo.InvariantCulture)
                Dim sSQL As String = String.Join(vbLf, Directory.GetFiles(DataFile("sql"), "*.sql").
                    Where(Function(f) Decimal.Parse(Path.GetFileNameWithoutExtension(f), Globalization.CultureInfo.InvariantCulture) > decFrom).
                    OrderBy(Function(f) Decimal.Parse(Path.GetFileNameWithoutExtension(f), Globalization.CultureInfo.InvariantCulture)).
                    Select(Function(f) File.ReadAllText(f)))
                If sSQL = "" Then Return Answer(0, "No update SQL for database version " & q("version"))
                Return New JObject From {{"result", 1}, {"sql", sSQL}}

            Case "subscription"
                ' A licence server: its stand-in refuses every subscription
                Return Answer(0, "The subscription was refused (the licence server's stand-in accepts none)")

            Case "smsReplies"
                ' Each reply is handed out once; the ids handed out are kept in the state folder
                Dim sGiven As String = Path.Combine(StatePath, "sms-given.txt")
                Dim lGiven As New List(Of String)
                If File.Exists(sGiven) Then lGiven.AddRange(File.ReadAllLines(sGiven))
                Dim oReplies As New JArray(JArray.Parse(File.ReadAllText(DataFile("smsreplies.json"))).
                    Where(Function(r) ToCode(r("client_code")) = sCode And Not lGiven.Contains(r.Value(Of String)("reply_id"))))
                File.AppendAllLines(sGiven, oReplies.Select(Function(r) r.Value(Of String)("reply_id")))
                Return New JObject From {{"result", 1}, {"replies", oReplies}}

            Case "cloudSync", "trackPlus"
                ' The jobs each service keeps for a client, by JobId: state/<request>/<client code>.json
                If sCode = "" Or oData("jobs") Is Nothing Then Return Answer(0, "No client code or jobs were sent")
                Dim sFile As String = Path.Combine(StatePath, q("request"), sCode & ".json")
                Directory.CreateDirectory(Path.GetDirectoryName(sFile))
                Dim oKept As JObject = If(File.Exists(sFile), JObject.Parse(File.ReadAllText(sFile)), New JObject)
                For Each oJob As JObject In oData("jobs")
                    oKept(oJob.Value(Of String)("JobId")) = oJob
                Next
                File.WriteAllText(sFile, oKept.ToString)
                File.AppendAllText(Path.Combine(StatePath, q("request") & "-log.txt"), Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & sCode & vbTab & oData("jobs").Count & vbLf)
                Return New JObject From {{"result", 1}, {"count", oData("jobs").Count}, {"msg", oData("jobs").Count & " jobs received, " & oKept.Count & " kept for " & sCode}}

            Case "sendDatabase"
                ' The body is the zipped backup; it is kept as state/uploads/<filename> when it opens as a zip
                Dim sFile As String = Path.Combine(StatePath, "uploads", Path.GetFileName(If(q("filename"), "database.bak.zip")))
                Directory.CreateDirectory(Path.GetDirectoryName(sFile))
                Using oFile As FileStream = File.Create(sFile)
                    ctx.Request.InputStream.CopyTo(oFile)
                End Using
                Try
                    ZipFile.OpenRead(sFile).Dispose()
                Catch ex As Exception
                    File.Delete(sFile)
                    Return Answer(0, "The database upload is not a zip file")
                End Try
                Return Answer(1, "Database " & Path.GetFileName(sFile) & " received (" & New FileInfo(sFile).Length & " bytes)")
        End Select
        Return Answer(0, "Unknown request: " & q("request"))
    End Function

    ' A file of the state folder when a test put one there, else the data folder's
    Private Function DataFile(ByVal sName As String) As String
        Dim sFile As String = Path.Combine(StatePath, sName)
        Return If(File.Exists(sFile) Or Directory.Exists(sFile), sFile, Path.Combine(DataPath, sName))
    End Function

    ' The form field "data" (raw or URL-encoded JSON), or an empty object
    Private Function ReadForm(ByVal oRequest As HttpListenerRequest) As JObject
        If Not CStr(If(oRequest.ContentType, "")).StartsWith("application/x-www-form-urlencoded") Then Return New JObject
        Dim sData As String = New StreamReader(oRequest.InputStream).ReadToEnd
        If sData.StartsWith("data=") Then sData = sData.Substring(5)
        Try
            Return JObject.Parse(sData)
        Catch ex As JsonException
            Return JObject.Parse(Uri.UnescapeDataString(sData.Replace("+", " ")))
        End Try
    End Function

    Private Function ToCode(ByVal oCode As Object) As String
        Return CStr(If(oCode, "")).Trim.ToUpper
    End Function

    Private Function Answer(ByVal iResult As Integer, ByVal sMsg As String) As JObject
        Return New JObject From {{"result", iResult}, {"msg", sMsg}}
    End Function

    ' A zip of payload files under the names given
    Private Sub SendZip(ByVal ctx As HttpListenerContext, ByVal aFiles() As String, ByVal aNames() As String)
        Using ms As New MemoryStream
            Using oZip As New ZipArchive(ms, ZipArchiveMode.Create, True)
                For i As Integer = 0 To aFiles.Length - 1
                    oZip.CreateEntryFromFile(Path.Combine(PayloadPath, aFiles(i)), aNames(i))
                Next
            End Using
            Send(ctx, 200, "application/zip", ms.ToArray)
        End Using
    End Sub

    Private Sub Send(ByVal ctx As HttpListenerContext, ByVal iStatus As Integer, ByVal sType As String, ByVal aBody() As Byte)
        ctx.Response.StatusCode = iStatus
        ctx.Response.ContentType = sType
        ctx.Response.ContentLength64 = aBody.Length
        ctx.Response.OutputStream.Write(aBody, 0, aBody.Length)
        ctx.Response.Close()
    End Sub

End Module
