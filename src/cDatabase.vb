Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Compression

' The SQL Server database of one PP instance: its connection, statements, the Settings table and restores
Public Class cDatabase

    ''' <summary>
    ''' Every message raised by this class passes isError True.
    ''' </summary>
    Public Event Message(ByVal message As String, ByVal isError As Boolean)

    Public ServerAddress As String = ""
    Public ServerPort As String = ""
    Public ServerInstance As String = ""
    Public ServerDatabaseName As String = ""
    Public ServerUser As String = ""
    Public ServerPassword As String = ""
    ''' <summary>
    ''' Set to the latest failure text by Connect, ExecuteNonQuery, GetDataTable and
    ''' RestoreDatabase. Only a successful Connect clears it.
    ''' </summary>
    Public LastError As String = ""
    Public Version As Decimal

    Private oConnection As SqlConnection

    Public ReadOnly Property VersionAsString As String
        Get
            ' The invariant culture keeps the dot on any system locale, and the format fixes two
            ' decimals: 3.5 becomes "3.50".
            Return Version.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property

    Private Function ConnectionString(ByVal sDatabase As String) As String
        Dim cs As New SqlConnectionStringBuilder
        ' The port wins over the instance. Host "db1" with port "1433" gives "db1,1433"; with only
        ' instance "SQLEXPRESS" it gives "db1\SQLEXPRESS".
        cs.DataSource = ServerAddress & IIf(ServerPort <> "", "," & ServerPort, IIf(ServerInstance <> "", "\" & ServerInstance, ""))
        cs.InitialCatalog = sDatabase
        ' SQL Server authentication with the user and password from the config.
        cs.UserID = ServerUser
        cs.Password = ServerPassword
        cs.Pooling = False  ' a pool would hold dead connections, and refuse new ones for a while, after the server was down
        Return cs.ConnectionString
    End Function

    ' Mono repeats the errors in SqlException.Message, so the text is taken from the errors themselves
    Private Function ErrorText(ByVal ex As Exception) As String
        ' Each SqlError message is put on its own line.
        If TypeOf ex Is SqlException Then Return String.Join(vbCrLf, CType(ex, SqlException).Errors.Cast(Of SqlError).Select(Function(e) e.Message))
        Return ex.Message
    End Function

    Public Function Connect(Optional ByVal bReconnect As Boolean = True, Optional ByVal bShowErrors As Boolean = True) As Boolean
        ' With bReconnect False an open connection is kept. Otherwise any existing connection is
        ' disposed and a new one is opened.
        If IsOpen And Not bReconnect Then Return True
        Disconnect()
        Try
            oConnection = New SqlConnection(ConnectionString(ServerDatabaseName))
            oConnection.Open()
            LastError = ""
            Return True
        Catch ex As Exception
            ' Cleared so that IsOpen reads False and later calls try to connect again.
            oConnection = Nothing
            LastError = ErrorText(ex)
            If bShowErrors Then RaiseEvent Message("Could not connect to the database " & ServerDatabaseName & ":" & vbCrLf & LastError, True)
            Return False
        End Try
    End Function

    Public Sub Disconnect()
        If oConnection IsNot Nothing Then oConnection.Dispose()
        oConnection = Nothing
    End Sub

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return oConnection IsNot Nothing AndAlso oConnection.State = ConnectionState.Open
        End Get
    End Property

    Public Function ConnectedOk() As Boolean
        ' Opens a connection silently only when none is open. NewCommand relies on this before
        ' every statement.
        Return IsOpen OrElse Connect(True, False)
    End Function

    ' A command on the open connection (opened first if needed), values given as @name parameters
    Private Function NewCommand(ByVal sSQL As String, ByVal oParameters As Dictionary(Of String, Object)) As SqlCommand
        ' The failure is thrown so that each caller's Catch records it in LastError.
        If Not ConnectedOk() Then Throw New Exception(LastError)
        Dim cmd As New SqlCommand(sSQL, oConnection)
        If oParameters IsNot Nothing Then
            For Each kv As KeyValuePair(Of String, Object) In oParameters
                ' Nothing is sent as DBNull.Value so the parameter reaches SQL Server as NULL.
                cmd.Parameters.AddWithValue(kv.Key, IIf(kv.Value Is Nothing, DBNull.Value, kv.Value))
            Next
        End If
        Return cmd
    End Function

    Public Function ExecuteNonQuery(ByVal sSQL As String, Optional ByVal bShowErrors As Boolean = True, Optional ByVal oParameters As Dictionary(Of String, Object) = Nothing) As Integer
        Try
            Using cmd As SqlCommand = NewCommand(sSQL, oParameters)
                ' Returns the number of affected rows, or -1 from the Catch on any failure, with
                ' LastError set.
                Return cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LastError = ErrorText(ex)
            If bShowErrors Then RaiseEvent Message(LastError, True)
            Return -1
        End Try
    End Function

    Public Function GetDataTable(ByVal sSQL As String, Optional ByVal oParameters As Dictionary(Of String, Object) = Nothing) As DataTable
        Try
            Using cmd As SqlCommand = NewCommand(sSQL, oParameters), da As New SqlDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                Return dt
            End Using
        Catch ex As Exception
            LastError = ErrorText(ex)
            ' Returns Nothing on failure without raising Message; callers read LastError.
            Return Nothing
        End Try
    End Function

    Public Function RecordCount(ByVal sTable As String) As Integer
        ' The table name is bracket-quoted with ] doubled, so "a]b" becomes [a]]b]. A failed query
        ' reads as 0 rows.
        Dim dt As DataTable = GetDataTable("SELECT COUNT(*) FROM [" & Replace(sTable, "]", "]]") & "]")
        If dt Is Nothing Then Return 0
        Return ToInt(dt.Rows(0)(0))
    End Function

    ' One value of the PP database's Settings table
    Default Public Property Item(ByVal sName As String, Optional ByVal oDefault As Object = "") As Object
        Get
            Dim dt As DataTable = GetDataTable("SELECT Value FROM Settings WHERE Name = @Name", New Dictionary(Of String, Object) From {{"@Name", sName}})
            ' A missing row, a NULL value and a failed query all give oDefault.
            If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return oDefault
            Return dt.Rows(0)(0)
        End Get
        Set(value As Object)
            ' Values are always stored as text through ToStr.
            Dim p As New Dictionary(Of String, Object) From {{"@Name", sName}, {"@Value", ToStr(value)}}
            ' This is an upsert: the INSERT runs only when the UPDATE touched no row. A failed
            ' UPDATE returns -1 rather than 0, so no insert is tried then.
            If ExecuteNonQuery("UPDATE Settings SET Value = @Value WHERE Name = @Name", True, p) = 0 Then
                ExecuteNonQuery("INSERT INTO Settings (Name, Value) VALUES (@Name, @Value)", True, p)
            End If
        End Set
    End Property

    ' Restores a .bak, or the .bak inside a .bak.zip made by CompressFile, over the database and reconnects
    Public Function RestoreDatabase(ByVal sFile As String, ByVal sDatabase As String) As Boolean
        Dim sBakFile As String = sFile
        Try
            If sFile.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) Then
                ' The .bak is extracted beside the zip under the zip's name plus ".bak", so
                ' x.bak.zip gives x.bak.zip.bak. That file is deleted again in Finally.
                sBakFile = sFile & ".bak"
                Using oZip As ZipArchive = ZipFile.OpenRead(sFile)
                    ' Takes the first entry whose name ends in .bak. A zip without one throws,
                    ' which ends in False.
                    oZip.Entries.First(Function(e) e.Name.EndsWith(".bak", StringComparison.OrdinalIgnoreCase)).ExtractToFile(sBakFile, True)
                End Using
            End If
            ' This class's own connection is closed and all pools are cleared, so no pooled
            ' connection keeps the database in use during RESTORE WITH REPLACE.
            Disconnect()
            SqlConnection.ClearAllPools()
            ' The restore runs from master because the database being replaced can't be the
            ' connection's current one.
            Using oMaster As New SqlConnection(ConnectionString("master"))
                oMaster.Open()
                ' The database name is bracket-quoted and the file goes in as a parameter. SQL
                ' Server itself reads that path, so it must be reachable from the server.
                Using cmd As New SqlCommand("RESTORE DATABASE [" & Replace(sDatabase, "]", "]]") & "] FROM DISK = @File WITH REPLACE", oMaster)
                    cmd.Parameters.AddWithValue("@File", sBakFile)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' Reconnects to ServerDatabaseName, which need not be sDatabase. A failed reconnect
            ' counts as a failed restore.
            If Not Connect(True, False) Then Throw New Exception(LastError)
            Return True
        Catch ex As Exception
            LastError = ErrorText(ex)
            Try
                RaiseEvent Message("The database could not be restored from " & sFile & ":" & vbCrLf & LastError, True)
            Catch ' the handler raises the error again after showing it; the caller is told by False
            End Try
            Return False
        Finally
            ' Only the temporary extracted file is deleted, never the given sFile.
            If sBakFile <> sFile AndAlso File.Exists(sBakFile) Then File.Delete(sBakFile)
        End Try
    End Function

End Class
