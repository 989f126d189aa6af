' SKELETON - to be filled in
Public Class cDatabase

    Public Event Message(ByVal message As String, ByVal isError As Boolean)

    Public ServerAddress As String = ""
    Public ServerPort As String = ""
    Public ServerInstance As String = ""
    Public ServerDatabaseName As String = ""
    Public ServerUser As String = ""
    Public ServerPassword As String = ""
    Public LastError As String = ""
    Public Version As Decimal

    Public ReadOnly Property VersionAsString As String
        Get
            Return Version.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property

    Public Function Connect(Optional ByVal bReconnect As Boolean = True, Optional ByVal bShowErrors As Boolean = True) As Boolean
        Return False
    End Function

    Public Sub Disconnect()
    End Sub

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return False
        End Get
    End Property

    Public Function ConnectedOk() As Boolean
        Return False
    End Function

    Public Function ExecuteNonQuery(ByVal sSQL As String, Optional ByVal bShowErrors As Boolean = True, Optional ByVal oParameters As Dictionary(Of String, Object) = Nothing) As Integer
        Return -1
    End Function

    Public Function GetDataTable(ByVal sSQL As String, Optional ByVal oParameters As Dictionary(Of String, Object) = Nothing) As DataTable
        Return Nothing
    End Function

    Public Function RecordCount(ByVal sTable As String) As Integer
        Return 0
    End Function

    Default Public Property Item(ByVal sName As String, Optional ByVal oDefault As Object = "") As Object
        Get
            Return oDefault
        End Get
        Set(value As Object)
        End Set
    End Property

    Public Function RestoreDatabase(ByVal sFile As String, ByVal sDatabase As String) As Boolean
        Return False
    End Function

End Class
