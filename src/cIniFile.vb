Imports System.IO

' A plain INI file: [Section] lines followed by Key=Value lines
Public Class cIniFile

    Public IniFilePath As String

    ''' <summary>
    ''' Reads the whole file on each call. A missing path, file, section or key gives oDefault.
    ''' </summary>
    Public Function GetValue(ByVal sSection As String, ByVal sKey As String, Optional ByVal oDefault As Object = "") As Object
        Dim iInsert As Integer
        If IniFilePath = "" OrElse Not File.Exists(IniFilePath) Then Return oDefault
        Dim lines As New List(Of String)(File.ReadAllLines(IniFilePath))
        Dim iKey As Integer = FindKey(lines, sSection, sKey, iInsert)
        If iKey < 0 Then Return oDefault
        ' Returns everything after the first "=", trimmed: "Password = a=b " gives "a=b".
        Return Mid(lines(iKey), InStr(lines(iKey), "=") + 1).Trim
    End Function

    Public Sub WriteValue(ByVal sSection As String, ByVal sKey As String, ByVal oValue As Object)
        Dim lines As New List(Of String)
        Dim iInsert As Integer
        If File.Exists(IniFilePath) Then lines.AddRange(File.ReadAllLines(IniFilePath))

        Dim iKey As Integer = FindKey(lines, sSection, sKey, iInsert)
        If iKey >= 0 Then
            ' An existing line is replaced whole and written as Key=Value without spaces.
            lines(iKey) = sKey & "=" & ToStr(oValue)
        Else
            ' A missing section is appended at the end of the file, with the key below it.
            If iInsert < 0 Then
                lines.Add("[" & sSection & "]")
                iInsert = lines.Count
            End If
            ' Otherwise the key goes after the section's last key line, or directly under the
            ' header when the section has no keys yet.
            lines.Insert(iInsert, sKey & "=" & ToStr(oValue))
        End If
        ' The whole file is rewritten on every write.
        File.WriteAllLines(IniFilePath, lines)
    End Sub

    ' The line of the key in the (first) section, -1 when missing; iInsert is where a new key of the
    ' section goes, -1 when there is no such section
    Private Function FindKey(ByVal lines As List(Of String), ByVal sSection As String, ByVal sKey As String, ByRef iInsert As Integer) As Integer
        Dim bInSection As Boolean
        iInsert = -1
        ' Only the first matching section is searched, since the next header ends the loop.
        ' Section names and keys are trimmed and compared case-insensitively. Lines without "="
        ' neither match nor move iInsert.
        For i As Integer = 0 To lines.Count - 1
            Dim sLine As String = Trim(lines(i))
            If sLine.StartsWith("[") And sLine.EndsWith("]") Then
                If bInSection Then Exit For
                bInSection = String.Equals(Mid(sLine, 2, Len(sLine) - 2).Trim, sSection, StringComparison.OrdinalIgnoreCase)
                If bInSection Then iInsert = i + 1
            ElseIf bInSection AndAlso InStr(sLine, "=") > 0 Then
                If String.Equals(Left(sLine, InStr(sLine, "=") - 1).Trim, sKey, StringComparison.OrdinalIgnoreCase) Then Return i
                iInsert = i + 1
            End If
        Next
        Return -1
    End Function

End Class
