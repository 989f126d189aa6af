' Shared state of both starts: the Server Tool itself (ST), the standalone Image Plus client
' (Client) and the settings read from config.ini (Settings, distinct from My.Settings).
Module mGlobalShared

    Public Structure ServerToolVariables
        Public AppVersion As Decimal
        Public AppVersionString As String
        Public AppPath As String
        Public SetupPath As String
        Public SetupFile As String
        Public SetupZipFile As String
        Public ImagePlusPath As String
        Public LastImagePlusCheck As Date
        Public LastUpdateCheckDateTime As Date
        Public LatestAppVersion As Decimal
    End Structure

    Public Structure ClientVariables
        Public Code As String
        Public Password As String
        Public Hash As String
        Public Name As String
    End Structure

    Public Structure SettingsVariables
        Public LogAll As Boolean
        Public ManualConfig As Boolean
        Public PPPaths As String
        Public UpdateCheckStartup As Boolean
        Public UpdateCheckTime As Date
        Public BackupEnabled As Boolean
        Public BackupDay As Dictionary(Of String, Boolean)
        Public BackupTime As Date
        Public BackupRetention As Integer
        Public ProbeInterval As Integer
        Public PushToTrackPlusInterval As Integer
        Public QuotingSoftware As String
        Public QuotingSoftwareSyncPath As String
        Public QuotingSoftwareImagePath As String
    End Structure

    ' The quoting software that fSettings2 offers, read by reflection over its fields
    Public Class QS
        Public Const AutoQuote As String = "AutoQuote"
        Public Const FlexiQuote As String = "FlexiQuote"
        Public Const Quotimation As String = "Quotimation"
    End Class

    Public ST As ServerToolVariables
    Public Client As ClientVariables
    Public Settings As SettingsVariables

    Public DevEnvironment As Boolean
    Public InternetDisconnected As Boolean
    Public SelfUpdate As Boolean
    Public SelfDestruct As Boolean

End Module
