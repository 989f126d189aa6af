Imports System.Reflection
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.Data.OleDb
Imports System.Data
Imports System.Drawing
Imports Newtonsoft.Json
Imports System.Linq
Imports System.IO.Packaging

''' <summary>
''' Shared helpers used across the program: error boxes titled with the calling method, registry
''' access under a default key in HKLM or HKCU, path and file-list utilities, zip packaging, string
''' encryption, and a refresh of the tray icon and database-version fields when the connection state
''' changes. Several helpers catch their own failures and return "", False, 0, an empty array or
''' Nothing instead of throwing, so callers must check results. Encrypt and Decrypt form a pair that
''' must share the same key.
''' </summary>
Module mFunctions

    ''' <summary>
    ''' Selects the hive prefix that ReadReg and WriteReg put in front of the key path.
    ''' </summary>
    Public Enum RegistryRootTypes
        HKLM = 0
        HKCU = 1
    End Enum

    Public Enum FileOrderOptions
        Creation = 0
        FileName = 1
        FileExtension = 2
    End Enum

    Public Sub ShowError(ByRef Err As ErrObject, Optional ByVal sExtraInfo As String = "")
        ' Does nothing when no error is pending, so it can be called unconditionally after an On
        ' Error block.
        If Err.Number = 0 Then Return
        Dim sMethod As String = New StackTrace().GetFrame(1).GetMethod().Name
        MsgBox("Error " & Err.Number & vbNewLine & vbNewLine & Err.Description, MsgBoxStyle.Critical, sMethod & "() Error " & Err.Number)
    End Sub

    Public Sub ShowException(ByRef Ex As Exception)
        If Err.Number = 0 Then Return
        Dim sMethod As String = New StackTrace().GetFrame(1).GetMethod().Name
        MsgBox("Exception: " & Ex.Message, MsgBoxStyle.Critical, sMethod & "() Exception")
    End Sub

    Public Sub Sleep(ByVal iSeconds As Integer)
        ' Takes whole seconds and converts them to milliseconds, e.g. 3 gives 3000. It blocks the
        ' calling thread, so on the UI thread the form stops responding.
        Threading.Thread.Sleep(iSeconds * 1000)
    End Sub

    Public Function EncodeURL(ByVal url As String) As String
        ' Every reserved character is percent-encoded, so "a b&c" becomes "a%20b%26c".
        Return System.Uri.EscapeDataString(ToStr(url))
    End Function

    ''' <summary>
    ''' Copies each field that GetFields returns into a dictionary keyed by field name, with each
    ''' value converted to String by the assignment. On error it shows the error and returns
    ''' Nothing.
    ''' </summary>
    Public Function DictionaryFromStructure(ByRef oStructure As Type, ByRef oDeclaredStructure As Object) As Dictionary(Of String, String)
        On Error GoTo ErrorHandler

        Dim oDictionary As New Dictionary(Of String, String)
        Dim pi() As FieldInfo = oStructure.GetFields
        Dim p As Integer
        Dim fi As System.Reflection.FieldInfo

        For p = 0 To pi.Length - 1
            fi = pi(p)
            oDictionary(fi.Name) = fi.GetValue(oDeclaredStructure)
        Next p

        Return oDictionary
ErrorHandler:
        ShowError(Err)
    End Function

    Public Function CheckInternetDisconnected() As Boolean
        Dim bIsConnected As Boolean
        Try
            ' Any ping exception, such as no network or an unresolved host, is treated as
            ' disconnected, so the function returns True whenever the ping fails or throws.
            bIsConnected = My.Computer.Network.Ping("api.bririfen.com.au")
        Catch ex As Exception
            bIsConnected = False
        End Try
        Return Not bIsConnected
    End Function

    Public Sub RefreshConnectedState(ByVal PPInstance As cBririFen, ByVal bConnected As Boolean, Optional ByVal bDisableTimersIfDisconnected As Boolean = False)

        ' The connected icon is shown only when the caller reports a connection and the global
        ' InternetDisconnected flag is False.
        If bConnected And InternetDisconnected = False Then
            fMain.SysTray.Icon = My.Resources.Icon
        Else
            fMain.SysTray.Icon = My.Resources.Disconnected
        End If

        If bConnected Then
            ' Reads DBVersion and passes -1 as the fallback to ToDec. The version number and
            ' version string are then mirrored onto AppVar.
            PPInstance.AppVar.DB.Version = ToDec(PPInstance.AppVar.DB("DBVersion", Nothing), -1)
            PPInstance.AppVar.DBVersion = PPInstance.AppVar.DB.Version
            PPInstance.AppVar.DBVersionString = PPInstance.AppVar.DB.VersionAsString
        Else
            PPInstance.AppVar.DB.Version = 0
            PPInstance.AppVar.DBVersion = 0
            PPInstance.AppVar.DBVersionString = "0.00"
            ' When asked, turns off the event and update-info timers and turns on the retry timer.
            If bDisableTimersIfDisconnected Then
                With fMain
                    .tmrEvents.Enabled = False
                    .tmrUpdateInfo.Enabled = False
                    .tmrRetryConnect.Enabled = True
                End With
            End If
        End If

    End Sub

    Public Function GetFriendlyDate(ByVal dDate As Date) As String

        ' An unset Date equals Nothing, which is the default 1/1/0001, and is reported as Never.
        If dDate = Nothing Then
            GetFriendlyDate = "Never"
        Else
            Dim iDaysDifference As Integer
            ' Both dates are cut to their short-date strings, so the difference counts calendar
            ' days rather than 24-hour spans: 23:59 yesterday to 00:01 today gives 1. A future
            ' date gives a negative count, such as "-2 days ago".
            iDaysDifference = DateDiff(DateInterval.Day, CDate(dDate.ToShortDateString), CDate(Now.ToShortDateString))
            If iDaysDifference = 0 Then
                Return "Today"
            ElseIf iDaysDifference = 1 Then
                Return "Yesterday"
            Else
                Return iDaysDifference & " days ago"
            End If
        End If

    End Function

    Public Function ReadReg(ByVal sName As String, Optional ByVal oDefaultValue As Object = Nothing, Optional ByVal sPath As String = "Software\BririFen Software\Server Tool", Optional ByVal bRoot As RegistryRootTypes = RegistryRootTypes.HKLM) As Object
        ' Builds the full key name, starting with the hive name, that Registry.GetValue expects.
        sPath = IIf(bRoot = RegistryRootTypes.HKLM, "HKEY_LOCAL_MACHINE", "HKEY_CURRENT_USER") & "\" & sPath
        Dim oResult As Object = Registry.GetValue(sPath, sName, Nothing)
        ' GetValue returns Nothing both when the key is missing and when the value is missing, and
        ' either case yields the default.
        If oResult Is Nothing Then Return oDefaultValue Else Return oResult
    End Function

    Public Sub WriteReg(ByVal sName As String, Optional ByVal oValue As Object = Nothing, Optional ByVal sPath As String = "Software\BririFen Software\Server Tool", Optional ByVal bRoot As RegistryRootTypes = RegistryRootTypes.HKLM)
        sPath = IIf(bRoot = RegistryRootTypes.HKLM, "HKEY_LOCAL_MACHINE", "HKEY_CURRENT_USER") & "\" & sPath
        ' Registry.SetValue creates the key if it is absent and infers the value kind from the
        ' object's type.
        Registry.SetValue(sPath, sName, oValue)
    End Sub

    Public Function GetAbsolutePath(ByVal sPath As String) As String

        ' An empty path stays empty rather than becoming "\".
        If sPath = "" Then Return ""

        ' Trim applicable characters
        sPath = Trim(sPath)

        ' Append "\" if required
        If Not Right(sPath, 1) = "\" And Not Right(sPath, 1) = "/" Then sPath = sPath & "\"

        ' Return
        Return sPath

    End Function

    Public Function GetPathOnly(ByVal sFilePath As String) As String
        Dim iPos As Integer
        iPos = sFilePath.LastIndexOf("\")
        ' Falls back to "/" when there is no backslash or the only one is at index 0. With no
        ' separator, iPos is -1 and Mid(s, 1, 0) gives "". Example: C:\a\b.txt gives C:\a\.
        If iPos <= 0 Then iPos = sFilePath.LastIndexOf("/")
        Return Mid(sFilePath, 1, iPos + 1)
    End Function

    Public Function GetFileNameOnly(ByVal sFilePath As String) As String
        Dim iPos As Integer
        iPos = sFilePath.LastIndexOf("\")
        If iPos <= 0 Then iPos = sFilePath.LastIndexOf("/")
        ' Starts one character after the separator, since Mid is 1-based. With no separator, iPos
        ' is -1 and the whole string comes back. Example: C:\a\b.txt gives b.txt.
        Return Mid(sFilePath, iPos + 2, Len(sFilePath))
    End Function

    ''' <summary>
    ''' The dialog is late-bound, so any dialog exposing these members works. Multi-select results
    ''' are joined with semicolons, and Cancel returns "".
    ''' </summary>
    Public Function GetFilePath(ByVal oDialog As Object, Optional ByVal sDefaultPath As String = "", Optional ByVal sDefaultFile As String = "", Optional ByVal sExtensions As String = "All Files|*.*", Optional ByVal bMultiSelect As Boolean = False) As String

        With oDialog
            If bMultiSelect Then .Multiselect = True
            ' Clearing FileName first keeps a previous selection from reappearing when no default
            ' file is given.
            .FileName = ""
            .Filter = sExtensions
            If Not sDefaultPath = "" Then .InitialDirectory = sDefaultPath
            If Not sDefaultFile = "" Then .FileName = sDefaultFile
            If .ShowDialog = DialogResult.OK Then
                If bMultiSelect Then
                    Return Strings.Join(.FileNames, ";")
                Else
                    Return .FileName
                End If
            Else
                Return ""
            End If
        End With

    End Function

    Public Function GetFileSize(ByVal sFile As String) As Long
        ' Any failure, such as a bad path or a missing file, makes the function return 0.
        On Error Resume Next
        Dim fi As IO.FileInfo
        fi = New IO.FileInfo(sFile)
        Return fi.Length
    End Function

    Public Function GetFileList(ByVal sPath As String, ByVal sFileExtension As String, Optional ByVal bRecursive As Boolean = True) As String()
        If Not Directory.Exists(sPath) Then
            ' A missing folder gives an empty array rather than Nothing, so callers can use For
            ' Each on the result directly.
            Return New String(-1) {}
        Else
            ' sFileExtension is a search pattern such as "*.env".
            Return Directory.GetFiles(Path:=sPath, SearchPattern:=sFileExtension, SearchOption:=If(bRecursive, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
        End If
    End Function

    ''' <summary>
    ''' Returns an ordered LINQ query of FileInfo objects typed as Object, or Nothing when the
    ''' folder is missing. The sort runs only when the result is enumerated.
    ''' </summary>
    Public Function GetFileInfoList(ByVal sPath As String, ByVal sFileExtension As String, Optional ByVal oOrderFilesBy As FileOrderOptions = FileOrderOptions.FileName, Optional ByVal bSortDescending As Boolean = False) As Object
        Dim di As DirectoryInfo
        Dim fio As Object = Nothing

        If Directory.Exists(sPath) Then

            di = New DirectoryInfo(sPath)

            If bSortDescending Then
                Select Case oOrderFilesBy
                    Case FileOrderOptions.Creation
                        fio = From f In di.GetFiles(sFileExtension) Order By f.CreationTime Descending
                    Case FileOrderOptions.FileExtension
                        fio = From f In di.GetFiles(sFileExtension) Order By f.Extension Descending
                    Case FileOrderOptions.FileName
                        fio = From f In di.GetFiles(sFileExtension) Order By f.Name Descending
                End Select
            Else
                Select Case oOrderFilesBy
                    Case FileOrderOptions.Creation
                        fio = From f In di.GetFiles(sFileExtension) Order By f.CreationTime
                    Case FileOrderOptions.FileExtension
                        fio = From f In di.GetFiles(sFileExtension) Order By f.Extension
                    Case FileOrderOptions.FileName
                        fio = From f In di.GetFiles(sFileExtension) Order By f.Name
                End Select
            End If

        End If

        Return fio

    End Function

    Public Function AddToArchive(ByVal zip As System.IO.Packaging.Package, ByVal fileToAdd As String) As Boolean
        On Error GoTo ErrorHandler ' Don't break
        ' Spaces become underscores and only the file name is kept, so C:\My Files\a b.txt is
        ' stored as the part /a_b.txt.
        Dim uriFileName As String = fileToAdd.Replace(" ", "_")
        Dim zipUri As String = String.Concat("/", IO.Path.GetFileName(uriFileName))
        Dim partUri As New Uri(zipUri, UriKind.Relative)
        Dim contentType As String = Net.Mime.MediaTypeNames.Application.Zip
        ' Adding a second file that maps to an existing part name throws, and the function returns
        ' False.
        Dim pkgPart As PackagePart = zip.CreatePart(partUri, contentType, CompressionOption.Normal)
        Dim bites As Byte() = File.ReadAllBytes(fileToAdd)
        pkgPart.GetStream.Write(bites, 0, bites.Length)
        Return True
ErrorHandler:
        Return False
    End Function

    Public Function CompressFile(ByVal sSourceFile As String, ByVal sZipFile As String) As Boolean
        Try
            ' FileMode.Create overwrites an existing archive. The package is written out when it
            ' is disposed at End Using, which is why the existence check comes after it.
            Using zip As Package = Package.Open(sZipFile, FileMode.Create)
                If Not AddToArchive(zip, sSourceFile) Then Return False
            End Using
            Return File.Exists(sZipFile)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        If strText = "" Then Return ""
        Dim byKey() As Byte ' 8 octets
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Try
            ' The key is the first 8 characters of the key string in UTF-8. DES needs exactly 8
            ' bytes, so a shorter key, or non-ASCII characters that widen it, makes
            ' CreateEncryptor throw and the function return "".
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strText)
            Dim provider As New DESCryptoServiceProvider()
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, provider.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(byteArray, 0, byteArray.Length)
            cs.FlushFinalBlock()
            ' The output is Base64 ciphertext, which Decrypt reverses when given the same key and
            ' the same fixed IV.
            Return Convert.ToBase64String(ms.ToArray())
        Catch ex As System.Exception
            Err.Clear()
            Return ""
        End Try
    End Function

    Public Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        ' Unlike Encrypt, Decrypt rejects an empty key up front.
        If strText = "" Or sDecrKey = "" Then Return ""
        Dim byKey() As Byte
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray(strText.Length) As Byte
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
            Dim provider As New DESCryptoServiceProvider()
            ' Invalid Base64 or a padding failure during decryption ends in Catch and returns "".
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, provider.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Return System.Text.Encoding.UTF8.GetString(ms.ToArray())
        Catch ex As System.Exception
            Err.Clear()
            Return ""
        End Try
    End Function

    Public Function AESEncryptString(ByVal sToEncrypt As String) As String
        'http://www.codeproject.com/KB/aspnet/interclient_comm.aspx?msg=3389526

        On Error GoTo ErrorHandler ' Don't break

        Dim sKey As String = "YOUR-AES-KEY-PLACEHOLDER-32CHARS"
        Dim sIV As String = "YOUR-AES-IV--PLACEHOLDER-32CHARS"

        ' Configured below as AES-128 in CBC mode with zero padding: a 5-byte input fills one
        ' 16-byte block, giving 24 Base64 characters.
        Dim AES As New RijndaelManaged()
        Dim Key As Byte()
        Dim IV As Byte()

        Dim aesTransformer As ICryptoTransform
        Dim msEncrypt As MemoryStream
        Dim csEncrypt As CryptoStream
        Dim toEncrypt() As Byte

        ' Init
        AES.Padding = PaddingMode.Zeros
        AES.Mode = CipherMode.CBC
        AES.KeySize = 128
        AES.BlockSize = 128

        ' Setup keys
        Key = Encoding.ASCII.GetBytes(sKey.Substring(0, 16))
        ' Only the first 16 characters of each string are used, which gives the 16-byte key and IV
        ' that the 128-bit sizes require.
        IV = Encoding.ASCII.GetBytes(sIV.Substring(0, 16))

        ' Encrypt
        aesTransformer = AES.CreateEncryptor(Key, IV)
        msEncrypt = New MemoryStream()
        csEncrypt = New CryptoStream(msEncrypt, aesTransformer, CryptoStreamMode.Write)
        ' ASCII encoding replaces any non-ASCII character with "?" before encryption.
        toEncrypt = Encoding.ASCII.GetBytes(sToEncrypt)
        csEncrypt.Write(toEncrypt, 0, toEncrypt.Length)
        csEncrypt.FlushFinalBlock()

        ' Return encrypted string
        Return Convert.ToBase64String(msEncrypt.ToArray())
' Any failure returns an empty string.
ErrorHandler:
        Return ""
    End Function

End Module
