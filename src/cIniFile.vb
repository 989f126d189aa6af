Imports System.IO

' A plain INI file: [Section] lines followed by Key=Value lines
Public Class cIniFile

    Public IniFilePath As String

    Public Function GetValue(ByVal sSection As String, ByVal sKey As String, Optional ByVal oDefault As Object = "") As Object
        Dim bInSection As Boolean
        If IniFilePath = "" OrElse Not File.Exists(IniFilePath) Then Return oDefault
        For Each sLine As String In File.ReadAllLines(IniFilePath)
            sLine = Trim(sLine)
            If sLine.StartsWith("[") And sLine.EndsWith("]") Then
                bInSection = String.Equals(Mid(sLine, 2, Len(sLine) - 2).Trim, sSection, StringComparison.OrdinalIgnoreCase)
            ElseIf bInSection AndAlso InStr(sLine, "=") > 0 Then
                If String.Equals(Left(sLine, InStr(sLine, "=") - 1).Trim, sKey, StringComparison.OrdinalIgnoreCase) Then
                    Return Mid(sLine, InStr(sLine, "=") + 1).Trim
                End If
            End If
        Next
        Return oDefault
    End Function

    Public Sub WriteValue(ByVal sSection As String, ByVal sKey As String, ByVal oValue As Object)
        Dim lines As New List(Of String)
        Dim iSection As Integer = -1
        Dim iInsert As Integer = -1
        If File.Exists(IniFilePath) Then lines.AddRange(File.ReadAllLines(IniFilePath))

        For i As Integer = 0 To lines.Count - 1
            Dim sLine As String = Trim(lines(i))
            If sLine.StartsWith("[") And sLine.EndsWith("]") Then
                If iSection >= 0 Then Exit For
                If String.Equals(Mid(sLine, 2, Len(sLine) - 2).Trim, sSection, StringComparison.OrdinalIgnoreCase) Then
                    iSection = i
                    iInsert = i + 1
                End If
            ElseIf iSection >= 0 AndAlso InStr(sLine, "=") > 0 Then
                If String.Equals(Left(sLine, InStr(sLine, "=") - 1).Trim, sKey, StringComparison.OrdinalIgnoreCase) Then
                    lines(i) = sKey & "=" & ToStr(oValue)
                    File.WriteAllLines(IniFilePath, lines)
                    Return
                End If
                iInsert = i + 1
            End If
        Next

        If iSection < 0 Then
            lines.Add("[" & sSection & "]")
            iInsert = lines.Count
        End If
        lines.Insert(iInsert, sKey & "=" & ToStr(oValue))
        File.WriteAllLines(IniFilePath, lines)
    End Sub

End Class
