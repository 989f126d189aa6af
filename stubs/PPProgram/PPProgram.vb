' Stand-in for the PP program (PP.exe): the Server Tool reads its file version and may start it;
' it prints its version, writes that it started to PP's "Planning Plus Software" event log (the log
' the Server Tool's event log overlay shows) and ends.
Imports System.Diagnostics

Module PPProgram

    Sub Main()
        Dim sText As String = "PP program stand-in " & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion & " started"
        System.Console.WriteLine(sText)
        If Not EventLog.SourceExists("Planning Plus Software") Then EventLog.CreateEventSource("Planning Plus Software", "Planning Plus Software")
        EventLog.WriteEntry("Planning Plus Software", sText, EventLogEntryType.Information)
    End Sub

End Module
