Imports System.Threading

' Starts the program as its start command does (mGlobal.Main, in this process, with the test
' folder as the program folder) and runs a test's steps once its first form is up.
Public Module Host

    Public ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly StubsDir As String = Path.GetFullPath(Path.Combine(AppDir, "..", "..", "..", "..", "stubs"))
    Public ReadOnly Config As String = Path.Combine(AppDir, "config.ini")

    ' A fresh copy of the stand-in PP folder; its database is put back from the seed
    Public Function NewPPFolder() As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "pp-" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(sDir)
        For Each f In Directory.GetFiles(Path.Combine(StubsDir, "PP"))
            File.Copy(f, Path.Combine(sDir, Path.GetFileName(f)))
        Next
        Return sDir & "/"
    End Function

    Public Sub WriteConfig(ByVal ParamArray sLines() As String)
        File.WriteAllLines(Config, sLines)
    End Sub

    ' Runs mGlobal.Main on the UI thread; oSteps runs once the program's form has loaded, then the program's loop ends
    Public Sub StartProgram(ByVal oSteps As Action)
        Dim oError As Exception = Nothing
        Ui.Run(Sub()
                   MyActiveForm = Nothing
                   Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
                   Dim onTick As EventHandler = Sub(sender, e)
                                          If MyActiveForm Is Nothing OrElse Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal) Then Return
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
