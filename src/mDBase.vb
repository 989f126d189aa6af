Imports System.Data.OleDb

''' <summary>
''' Reads each *.env file found directly in a fixed folder through the Visual FoxPro OLE DB
''' provider, loading it into a fresh DataTable. One connection and one adapter are reused across
''' all files.
''' </summary>
Module mDBase

    Public Sub ReadDBF()

        Dim oConnection As New OleDbConnection
        Dim oDataAdapter As New OleDbDataAdapter
        Dim oDatatable As New DataTable
        Dim sFiles() As String
        Dim sFile As String
        Dim sFileNameOnly As String

        sFiles = GetFileList("C:\PPS\EMS\MITCHELL", "*.env", False)

        For Each sFile In sFiles
            sFileNameOnly = GetFileNameOnly(sFile)

            oConnection.ConnectionString = "Provider=vfpoledb;Data Source='" & sFile & "';Collating Sequence=machine;Extended Properties=dBase IV;"
            oConnection.Open()
            Try

                ' The table name is the whole file name, extension included, so a.env gives SELECT
                ' * FROM a.env.
                oDataAdapter.SelectCommand = New OleDbCommand(String.Format("SELECT * FROM {0}", sFileNameOnly), oConnection)

                oDatatable = New DataTable
                oDataAdapter.Fill(oDatatable)

            Finally
                ' Closing in Finally lets the same connection object be reopened with the next
                ' file's connection string.
                oConnection.Close()
            End Try

        Next

        End

    End Sub

End Module
