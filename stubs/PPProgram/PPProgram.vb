' Stand-in for the PP program (PP.exe): the Server Tool reads its file version and may start it;
' it prints its version and ends.
Module PPProgram

    Sub Main()
        System.Console.WriteLine("PP program stand-in " & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
    End Sub

End Module
