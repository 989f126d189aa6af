Imports System.IO

' One PP installation on this server: its folder, its SQL Server database, versions and subscription
Public Class cBririFen

    ''' <summary>
    ''' Filled from the database's Settings table by SetSubscriptionVariables.
    ''' GetSubscriptionDetails updates Code and SubscriptionKey once the server accepts them.
    ''' </summary>
    Public Class ClientDetails
        Public Code As String = ""
        Public Name As String = ""
        Public SubscriptionKey As String = ""
        Public SubscriptionStatus As String = ""
        Public Workstations As Integer
    End Class

    ''' <summary>
    ''' Read from the Settings table. Missing or unreadable values leave a feature False.
    ''' </summary>
    Public Class FeatureFlags
        Public ImagePlus As Boolean
        Public SMSReplies As Boolean
        Public TrackPlus As Boolean
    End Class

    ''' <summary>
    ''' SetVariables fills the paths and SQL settings of the instance. UpdateVersionInfo and the API
    ''' fill its versions.
    ''' </summary>
    Public Class ApplicationVariables
        Public AppPath As String = ""
        Public AppFile As String = ""
        Public AppVersion As Decimal
        Public AppVersionString As String = ""
        Public LatestAppVersion As Decimal
        Public BackupPath As String = ""
        Public SetupPath As String = ""
        Public SetupFile As String = ""
        Public SetupZipFile As String = ""
        ''' <summary>
        ''' Keyed by the PP.ini SQL entries Server, Port, Instance, Database, User and Password.
        ''' </summary>
        Public SQL As New Dictionary(Of String, String)
        Public DB As New cDatabase
        Public DBVersion As Decimal
        Public DBVersionString As String = "0.00"
        Public LastUpdateCheckDateTime As Date
        Public LastBackupDateTime As Date
        Public QuotingSoftware As String = ""
        Public QuotingSoftwareImagePath As String = ""
    End Class

    ''' <summary>
    ''' Raised after every connection attempt, whether it succeeded or not.
    ''' </summary>
    Public Event OpenConnection_Completed(ByRef PPInstance As cBririFen)

    Public Client As New ClientDetails
    Public AppVar As New ApplicationVariables
    Public Features As New FeatureFlags

    ''' <summary>
    ''' The path is made absolute before anything is derived from it. Other paths are built by
    ''' appending file names directly, so it is expected to end with a separator.
    ''' </summary>
    Public Sub New(ByVal sPPPath As String)
        AppVar.AppPath = GetAbsolutePath(sPPPath)
    End Sub

    ' Reads the PP folder's own config (PP.ini) and sets the paths and the database's settings
    Public Function SetVariables() As String
        With AppVar
            ' Problems are returned as text rather than thrown. Only "OK" means success.
            If Not Directory.Exists(.AppPath) Then Return "The PP folder does not exist:" & vbCrLf & .AppPath
            .AppFile = .AppPath & "PP.exe"
            ' The setup file and the update zip both live in the PP folder itself.
            .SetupPath = .AppPath
            .SetupFile = .AppPath & "ppsetup.exe"
            .SetupZipFile = .AppPath & "ppupdate.zip"

            Dim oConfig As New cIniFile
            oConfig.IniFilePath = .AppPath & "PP.ini"
            If Not File.Exists(oConfig.IniFilePath) Then Return "The PP config file does not exist:" & vbCrLf & oConfig.IniFilePath

            ' Missing keys read as "", which lets the check below catch an absent server or
            ' database.
            For Each sKey As String In {"Server", "Port", "Instance", "Database", "User", "Password"}
                .SQL(sKey) = oConfig.GetValue("SQL", sKey, "")
            Next
            ' A relative backup path is resolved to an absolute one. The default is a Backups
            ' folder inside the PP folder.
            .BackupPath = GetAbsolutePath(oConfig.GetValue("Backup", "Path", .AppPath & "Backups\"))

            ' The database fields are set before validation, so they hold the config's values even
            ' when an error is returned.
            .DB.ServerAddress = .SQL("Server")
            .DB.ServerPort = .SQL("Port")
            .DB.ServerInstance = .SQL("Instance")
            .DB.ServerDatabaseName = .SQL("Database")
            .DB.ServerUser = .SQL("User")
            .DB.ServerPassword = .SQL("Password")
            ' Port, instance and credentials may be empty; only the server and database are
            ' required.
            If .SQL("Server") = "" Or .SQL("Database") = "" Then Return "The PP config file names no SQL server or database:" & vbCrLf & oConfig.IniFilePath
        End With
        Return "OK"
    End Function

    Public Function OpenConnection() As String
        ' The reconnect is forced and no message box is shown, because the returned text carries
        ' LastError.
        Dim bConnected As Boolean = AppVar.DB.Connect(True, False)
        If bConnected Then
            ' These values come from the database, so they are read only when it is connected.
            SetSubscriptionVariables()
            SetQSVariables()
        End If
        ' Called with the result either way, before the completion event.
        RefreshConnectedState(Me, bConnected, True)
        RaiseEvent OpenConnection_Completed(Me)
        Return IIf(bConnected, "OK", "Could not connect to the PP database " & AppVar.DB.ServerDatabaseName & " (" & AppVar.AppPath & "):" & vbCrLf & AppVar.DB.LastError)
    End Function

    ' The installed PP's version from its program file and, on request, the latest one from the API
    Public Sub UpdateVersionInfo(ByVal bCheckLatest As Boolean)
        With AppVar
            If File.Exists(.AppFile) Then
                Dim v() As String = ToStr(FileVersionInfo.GetVersionInfo(.AppFile).FileVersion, "0.0").Split(".")
                ' Padding the minor part to two digits keeps versions comparable as decimals: 3.5
                ' becomes 3.05, which sorts below 3.10.
                .AppVersionString = v(0) & "." & IIf(v.Length > 1, v(1), "0").PadLeft(2, "0")
                .AppVersion = ToDec(.AppVersionString, 0)
            Else
                .AppVersion = 0
                .AppVersionString = "Not installed"
            End If
        End With
        ' The install and database flags are thrown away. The call is made only so it stores
        ' LatestAppVersion.
        If bCheckLatest Then API.CheckForUpdates(Me, False, False)
    End Sub

    Public Sub SetSubscriptionVariables()
        With AppVar.DB
            ' Each Item read is a separate query on the Settings table, and a missing row gives
            ' the default shown.
            Client.Code = ToStr(.Item("ClientCode", ""))
            Client.Name = ToStr(.Item("ClientName", ""))
            Client.SubscriptionKey = ToStr(.Item("SubscriptionKey", ""))
            Client.Workstations = ToInt(.Item("Workstations", 0))
            Features.ImagePlus = ToBool(.Item("ImagePlus", False))
            Features.SMSReplies = ToBool(.Item("SMSReplies", False))
            Features.TrackPlus = ToBool(.Item("TrackPlus", False))
        End With
    End Sub

    ' Asks the subscription server; "" when the subscription is active, else the reason
    Public Function GetSubscriptionDetails(ByVal sCode As String, ByVal sKey As String) As String
        ' Empty arguments mean the stored code and key, so passing "" twice rechecks the current
        ' subscription.
        If sCode = "" Then sCode = Client.Code
        If sKey = "" Then sKey = Client.SubscriptionKey

        Dim sError As String = ""
        If API.Request("subscription", New With {.client_code = sCode, .subscription_key = sKey}, sError) Is Nothing Then Return sError

        ' Changed values are written to Settings and to Client only after the server accepted
        ' them, so a rejected code or key leaves both untouched.
        If sCode <> Client.Code Then AppVar.DB("ClientCode") = sCode : Client.Code = sCode
        If sKey <> Client.SubscriptionKey Then AppVar.DB("SubscriptionKey") = sKey : Client.SubscriptionKey = sKey
        Return ""
    End Function

    Public Sub SetQSVariables()
        AppVar.QuotingSoftware = ToStr(AppVar.DB("QuotingSoftware", ""))
        AppVar.QuotingSoftwareImagePath = ToStr(AppVar.DB("QuotingSoftwareImagePath", ""))
    End Sub

End Class
