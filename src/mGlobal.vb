' Starts the application and holds the state shared across it: version and paths, settings read
' from config.ini, and helper objects used by the forms. Main fills the ST and Settings values,
' creates config.ini from registry values when it is missing, builds one cBririFen per configured
' PP folder, routes events to mCallbacks, then calls SetVariables and OpenConnection on each
' instance before showing fMain. With no PP folders it shows fMain2 instead.
' SetStandaloneVariables separately loads client and quoting settings from the same INI file.
Imports System.IO

Module mGlobal
  Public MyActiveForm As Object

  Public DPIScale As Decimal

  Public BririFen As cBririFen

  Public IniFile As New cIniFile

  Public API As New cAPI

  Public NetClient As New cNetFunctions("st")

  Public ImagePlus As New cImagePlus

  Public PPInstances As New Collection

  Public Sub Main()
    Dim s As String
    Dim v() As String

    v = Application.ProductVersion.Split(".")
    ST.AppVersion = ToDec(v(0) & "." & v(1).PadLeft(2, "0"), 3)
    ST.AppVersionString = v(0) & "." & v(1).PadLeft(2, "0")
    ST.AppPath = GetPathOnly(Application.ExecutablePath)
    ' A path under the project's bin folder switches to development mode and a fixed folder;
    ' otherwise a file named "dev" beside the executable turns on development mode.
    If InStr(ST.AppPath, "\Project Files\bin") Then
      DevEnvironment = True
      ST.AppPath = "C:\PPS\Server Tool\"
    Else
      If File.Exists(ST.AppPath & "dev") Then DevEnvironment = True
    End If

    ST.SetupPath = ST.AppPath
    ST.SetupZipFile = ST.AppPath & "stupdate.zip"
    ST.SetupFile = ST.AppPath & "stupdate.exe"

    ST.ImagePlusPath = ST.AppPath & "ImagePlus\Images\"

    s = ReadReg("LastImagePlusCheck", Nothing, "Software\BririFen Software\Server Tool", RegistryRootTypes.HKLM)
    ' An empty registry value leaves LastImagePlusCheck as Nothing instead of parsing it.
    ST.LastImagePlusCheck = IIf(s = "", Nothing, ToDate(s, ""))

    IniFile.IniFilePath = ST.AppPath & "config.ini"
    ' Only when config.ini does not exist yet is it seeded, copying registry values or their
    ' defaults, so an existing file is never overwritten here.
    If Not File.Exists(IniFile.IniFilePath) Then
      IniFile.WriteValue("Global", "Server", My.Computer.Name)

      IniFile.WriteValue("Server Tool", "UpdateCheckStartup", ToBool(ReadReg("UpdateCheckStartup", True, "Software\BririFen Software\Server Tool", RegistryRootTypes.HKLM)))
      IniFile.WriteValue("Server Tool", "UpdateCheckTime", ReadReg("UpdateCheckTime", "18:00", "Software\BririFen Software\Server Tool", RegistryRootTypes.HKLM))
      IniFile.WriteValue("Server Tool", "BackupTime", ReadReg("BackupTime", "17:00", "Software\BririFen Software\Server Tool", RegistryRootTypes.HKLM))
      IniFile.WriteValue("Server Tool", "BackupRetention", ReadReg("BackupRetention", 7, "Software\BririFen Software\Server Tool", RegistryRootTypes.HKLM))
    End If

    Settings.LogAll = True

    Settings.ManualConfig = ToBool(IniFile.GetValue("Server Tool", "ManualConfig", False))

    Settings.PPPaths = IniFile.GetValue("Global", "PPPaths", "")

    Settings.UpdateCheckStartup = ToBool(IniFile.GetValue("Server Tool", "UpdateCheckStartup", True))

    s = IniFile.GetValue("Server Tool", "UpdateCheckTime", "18:00")
    ' Times are parsed onto the fixed date 2000-01-01, so only the time of day varies; "18:00"
    ' becomes 2000-01-01 18:00.
    Settings.UpdateCheckTime = ToDate("2000-01-01 " & s, "")

    Settings.BackupEnabled = ToBool(IniFile.GetValue("Server Tool", "BackupEnabled", True))

    ' Keys are the three-letter day names Mon to Sun, and each defaults to True when its INI key
    ' is absent.
    Settings.BackupDay = New Dictionary(Of String, Boolean)
    Settings.BackupDay("Mon") = ToBool(IniFile.GetValue("Server Tool", "BackupMon", True))
    Settings.BackupDay("Tue") = ToBool(IniFile.GetValue("Server Tool", "BackupTue", True))
    Settings.BackupDay("Wed") = ToBool(IniFile.GetValue("Server Tool", "BackupWed", True))
    Settings.BackupDay("Thu") = ToBool(IniFile.GetValue("Server Tool", "BackupThu", True))
    Settings.BackupDay("Fri") = ToBool(IniFile.GetValue("Server Tool", "BackupFri", True))
    Settings.BackupDay("Sat") = ToBool(IniFile.GetValue("Server Tool", "BackupSat", True))
    Settings.BackupDay("Sun") = ToBool(IniFile.GetValue("Server Tool", "BackupSun", True))

    s = IniFile.GetValue("Server Tool", "BackupTime", "17:00")
    Settings.BackupTime = ToDate("2000-01-01 " & s, "")

    Settings.BackupRetention = ToInt(IniFile.GetValue("Server Tool", "BackupRetention", 7))

    Settings.ProbeInterval = IniFile.GetValue("Server Tool", "ProbeInterval", 10)
    ' Values below 10 are raised to 10, so a setting of 5 runs as 10.
    If Settings.ProbeInterval < 10 Then Settings.ProbeInterval = 10
    Settings.PushToTrackPlusInterval = IniFile.GetValue("Server Tool", "PushTrackerDataInterval", 5)

    ' Settings.PPPaths must be read before detection, and detection must come before BindEvents,
    ' which only hooks instances already in PPInstances.
    DetectPPInstances()
    BindEvents()

    If PPInstances.Count Then
      ' The loop variable is the module-level BririFen, so it holds the last instance after the
      ' loop.
      For Each BririFen In PPInstances
        s = BririFen.SetVariables
        If s <> "OK" Then MsgBox(s, MsgBoxStyle.Exclamation)

        s = BririFen.OpenConnection
        If s <> "OK" Then MsgBox(s, MsgBoxStyle.Exclamation)
      Next

      Application.Run(fMain)
    Else
      ' The count includes this process, so more than one means another copy is running and this
      ' one ends. The check runs only when there are no PP instances.
      Dim proc() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("ServerTool")
      If proc IsNot Nothing AndAlso proc.Length > 1 Then End

      Application.Run(fMain2)
    End If

  End Sub

  ''' <summary>
  ''' AddHandler adds a handler on every call, so call this once, after DetectPPInstances.
  ''' </summary>
  Public Sub BindEvents()
    AddHandler NetClient.DoApplicationEvents, AddressOf mCallbacks.DoApplicationEvents
    AddHandler NetClient.StatusUpdated, AddressOf mCallbacks.API_StatusUpdated
    AddHandler API.StatusUpdated, AddressOf mCallbacks.API_StatusUpdated
    AddHandler ImagePlus.StatusUpdated, AddressOf mCallbacks.ImagePlus_StatusUpdated
    AddHandler ImagePlus.DownloadImages_Completed, AddressOf mCallbacks.ImagePlus_DownloadImages_Completed

    For Each p As cBririFen In PPInstances
      AddHandler p.OpenConnection_Completed, AddressOf mCallbacks.BririFen_OpenConnection_Completed
      AddHandler p.AppVar.DB.Message, AddressOf mCallbacks.Database_Message
    Next
  End Sub

  ' One instance for each PP folder that config.ini's [Global] PPPaths names (";" between folders)
  Public Sub DetectPPInstances()
    PPInstances = New Collection
    For Each sPath As String In Settings.PPPaths.Split(";")
      ' Blank or whitespace-only segments are skipped; "A; ;B" gives two instances. Each call
      ' replaces the whole collection.
      If sPath.Trim <> "" Then PPInstances.Add(New cBririFen(sPath.Trim))
    Next
  End Sub

  ''' <summary>
  ''' Reads the client code, decrypts the stored token into the password, and loads the quoting
  ''' settings. The return value is always an empty string.
  ''' </summary>
  Public Function SetStandaloneVariables() As String

    ' client
    Client.Code = IniFile.GetValue("Client", "Code", "")
    Client.Password = Decrypt(IniFile.GetValue("Client", "Token", ""), "ENCRYPTION_KEY_PLACEHOLDER")

    Settings.QuotingSoftware = IniFile.GetValue("Server Tool", "QuotingSoftware", "")
    Settings.QuotingSoftwareSyncPath = IniFile.GetValue("Server Tool", "QuotingSoftwareSyncPath", "")
    Settings.QuotingSoftwareImagePath = IniFile.GetValue("Server Tool", "QuotingSoftwareImagePath", "")

    Return ""

  End Function

End Module
