Imports System.Threading

' Starts the program as its start command does (mGlobal.Main, in this process, with the test
' folder as the program folder) and runs a test's steps once its first form is up.
Public Module Host

    Public ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
    Public ReadOnly StubsDir As String = Path.GetFullPath(Path.Combine(AppDir, "..", "..", "..", "..", "stubs"))
    Public ReadOnly Config As String = Path.Combine(AppDir, "config.ini")

    ' A fresh copy of the stand-in PP folder; its database is put back from the seed
    Public Function NewPPFolder() As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "pp-" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(sDir)
        For Each f In Directory.GetFiles(Path.Combine(StubsDir, "PP"))
            File.Copy(f, Path.Combine(sDir, Path.GetFileName(f)))
        Next
        ' Its own database, which the SQL Server stand-in makes from the seed
        Dim sIni As String = Path.Combine(sDir, "PP.ini")
        File.WriteAllText(sIni, File.ReadAllText(sIni).Replace("Database=PP", "Database=" & Path.GetFileName(sDir)))
        Return sDir & "/"
    End Function

    ' Starts the program with these PP folders in config.ini
    Public Sub StartWithPP(ByVal sPPPaths As String, ByVal oSteps As Action)
        WriteConfig("[Global]", "PPPaths=" & sPPPaths, "[Server Tool]", "BackupRetention=7")
        StartProgram(oSteps)
    End Sub

    Public Sub WriteConfig(ByVal ParamArray sLines() As String)
        File.WriteAllLines(Config, sLines)
    End Sub

    Public ReadOnly RunDir As String = Environment.GetEnvironmentVariable("STUBS_RUN")
    Public ReadOnly WebState As String = Path.Combine(RunDir, "web-state")

    ' The latest versions the web stand-in answers (a test's own, in its state folder)
    Public Sub SetLatestVersions(ByVal sServerTool As String, Optional ByVal sPP As String = "4.12", Optional ByVal sDB As String = "2.12")
        Directory.CreateDirectory(WebState)
        File.WriteAllText(Path.Combine(WebState, "versions.json"), String.Format("{{""servertool"":""{0}"",""pp"":""{1}"",""db"":""{2}""}}", sServerTool, sPP, sDB))
    End Sub

    ' Waits (a short while) for the Explorer stand-in to be given this folder
    Public Function ExplorerOpened(ByVal sFolder As String) As Boolean
        Dim sLog As String = Environment.GetEnvironmentVariable("EXPLORER_LOG")
        For i As Integer = 1 To 50
            If File.Exists(sLog) AndAlso File.ReadAllLines(sLog).Contains(sFolder) Then Return True
            Pump(200)
        Next
        Return False
    End Function

    ' Stops a stand-in that start.sh started ("sql" or "web")
    Public Sub StopStandIn(ByVal sName As String)
        Using p As Process = Process.GetProcessById(CInt(File.ReadAllText(Path.Combine(RunDir, sName & ".pid")).Trim))
            p.Kill()
            p.WaitForExit()
        End Using
    End Sub

    ' Starts it again as start.sh does and waits until it answers
    Public Sub StartStandIn(ByVal sName As String)
        Dim sArgs As String = IIf(sName = "sql", """{0}/SqlServer/bin/Debug/net48/SqlServerStub.exe"" 1433 ""{1}/sql-data""",
                                  """{0}/WebServer/bin/Debug/net48/WebServer.exe"" ""{0}/WebServer/data"" ""{1}/web-state"" ""{0}/out""")
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", String.Format(sArgs, StubsDir, RunDir)) With {.UseShellExecute = False})
        File.WriteAllText(Path.Combine(RunDir, sName & ".pid"), p.Id)
        For i As Integer = 1 To 50
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", IIf(sName = "sql", 1433, 443))
                    Exit For
                End Using
            Catch ex As Exception
                Threading.Thread.Sleep(200)
            End Try
        Next
    End Sub

    Public Sub WithWebServerDown(ByVal oSteps As Action)
        StopStandIn("web")
        Try
            oSteps()
        Finally
            StartStandIn("web")
        End Try
    End Sub

    Public Sub ClearReg(ByVal ParamArray sNames() As String)
        Using key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\BririFen Software\Server Tool")
            For Each sName As String In sNames
                key.DeleteValue(sName, False)
            Next
        End Using
    End Sub

    ' Runs mGlobal.Main on the UI thread; oSteps runs once the program's form has loaded, then the program's loop ends
    Public Sub StartProgram(ByVal oSteps As Action)
        Dim oError As Exception = Nothing
        ' This process's version is the test runner's: no newer Server Tool is offered, so it doesn't quit
        SetLatestVersions("1.00")
        Ui.Run(Sub()
                   MyActiveForm = Nothing
                   Err.Clear()
                   Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
                   Dim onTick As EventHandler = Sub(sender, e)
                                          ' Waits until the form's Shown event has run (it clears JustLoaded) and no dialog is open
                                          If MyActiveForm Is Nothing OrElse Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal) Then Return
                                          If MyActiveForm.GetType.GetField("JustLoaded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(MyActiveForm) Then Return
                                          t.Stop()
                                          Try
                                              oSteps()
                                          Catch ex As Exception
                                              oError = ex
                                          End Try
                                          Application.ExitThread()
                                      End Sub
                   AddHandler t.Tick, onTick
                   t.Start()
                   mGlobal.Main()
                   t.Dispose()
               End Sub)
        If oError IsNot Nothing Then Throw New Exception(oError.Message, oError)
    End Sub

End Module

' The program's default form instances (of the UI thread)
Public Module Forms
    Public ReadOnly Property Main1 As fMain
        Get
            Return Global.ServerTool.My.MyProject.Forms.fMain
        End Get
    End Property
    Public ReadOnly Property Main2 As fMain2
        Get
            Return Global.ServerTool.My.MyProject.Forms.fMain2
        End Get
    End Property
End Module
