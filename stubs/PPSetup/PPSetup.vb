' Stand-in for the PP setup program (ppsetup.exe), which ppupdate.zip brings into the PP folder with its
' payload PP.dat (the PP program stand-in at the latest version). "ppsetup.exe /s" installs that payload
' as PP.exe in its own folder, the PP folder.
Imports System.IO

Module PPSetup

    Function Main(ByVal args() As String) As Integer
        If Not args.Contains("/s") Then Console.WriteLine("Usage: ppsetup.exe /s") : Return 1
        ' Run by a path with backslashes (Mono), the folder is found from the assembly's location with "\" read as a separator
        Dim sFolder As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location.Replace("\"c, Path.DirectorySeparatorChar))
        File.Copy(Path.Combine(sFolder, "PP.dat"), Path.Combine(sFolder, "PP.exe"), True)
        Console.WriteLine("PP installed: " & Path.Combine(sFolder, "PP.exe"))
        Return 0
    End Function

End Module
