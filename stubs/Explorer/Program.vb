' Stand-in for Windows Explorer (explorer.exe), which is not on this machine: the program's
' folder links run Shell("explorer.exe " & folder). It prints the folder it was given and, when
' the EXPLORER_LOG environment variable names a file, appends the folder to that file.
Module Program

    Sub Main(ByVal args() As String)
        Dim sFolder As String = String.Join(" ", args).Trim(""""c)
        System.Console.WriteLine("Explorer stand-in opens: " & sFolder)
        Dim sLog As String = System.Environment.GetEnvironmentVariable("EXPLORER_LOG")
        If sLog <> "" Then System.IO.File.AppendAllText(sLog, sFolder & System.Environment.NewLine)
    End Sub

End Module
