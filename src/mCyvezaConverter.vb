Imports Newtonsoft.Json.Linq

' Tolerant conversions: each returns the given default (or an empty value) when the value
' can't be converted, instead of raising an error.
Module mCyvezaConverter

    Private Function Unwrap(ByVal oValue As Object) As Object
        ' JSON values are unwrapped to their .NET values, so a JSON null becomes Nothing. JArrays
        ' and JObjects pass through unchanged.
        If TypeOf oValue Is JValue Then Return CType(oValue, JValue).Value
        ' DBNull also becomes Nothing, so database NULLs fall back to the default.
        If TypeOf oValue Is DBNull Then Return Nothing
        Return oValue
    End Function

    Public Function ToStr(ByVal oValue As Object, Optional ByVal sDefault As String = "") As String
        oValue = Unwrap(oValue)
        If oValue Is Nothing Then Return sDefault
        Try
            ' CStr fails for types without a conversion, and ToString is used then.
            Return CStr(oValue)
        Catch ex As Exception
            Return oValue.ToString
        End Try
    End Function

    Public Function ToDec(ByVal oValue As Object, Optional ByVal decDefault As Decimal = 0) As Decimal
        oValue = Unwrap(oValue)
        If oValue Is Nothing Then Return decDefault
        Dim d As Decimal
        If TypeOf oValue Is String Then
            ' Strings are parsed with the invariant culture: "1,234.50" gives 1234.50, while
            ' "1.234,50" gives the default.
            If Decimal.TryParse(CStr(oValue).Trim, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d) Then Return d
            Return decDefault
        End If
        Try
            ' Other types go through CDec, and anything it can't convert gives the default.
            Return CDec(oValue)
        Catch ex As Exception
            Return decDefault
        End Try
    End Function

    Public Function ToInt(ByVal oValue As Object, Optional ByVal iDefault As Integer = 0) As Integer
        oValue = Unwrap(oValue)
        If oValue Is Nothing Then Return iDefault
        ' True gives 1, where CInt(True) would give -1.
        If TypeOf oValue Is Boolean Then Return IIf(oValue, 1, 0)
        ' Decimal.MinValue marks "not numeric". Values are truncated toward zero, so "3.9" gives 3
        ' and "-3.9" gives -3. Values outside the Integer range give the default.
        Dim d As Decimal = ToDec(oValue, Decimal.MinValue)
        If d = Decimal.MinValue OrElse d > Integer.MaxValue OrElse d < Integer.MinValue Then Return iDefault
        Return CInt(Math.Truncate(d))
    End Function

    Public Function ToBool(ByVal oValue As Object, Optional ByVal bDefault As Boolean = False) As Boolean
        oValue = Unwrap(oValue)
        If oValue Is Nothing Then Return bDefault
        If TypeOf oValue Is Boolean Then Return oValue
        Dim s As String = ToStr(oValue).Trim
        Dim b As Boolean
        ' "true" or "FALSE" parse directly. Otherwise numbers count, so "0" is False and "2" is
        ' True; "yes" gives the default.
        If Boolean.TryParse(s, b) Then Return b
        Dim d As Decimal = ToDec(s, Decimal.MinValue)
        If d = Decimal.MinValue Then Return bDefault
        Return d <> 0
    End Function

    Public Function ToDate(ByVal oValue As Object, Optional ByVal oDefault As Object = Nothing) As Date
        oValue = Unwrap(oValue)
        If TypeOf oValue Is Date Then Return oValue
        ' Strings are parsed by IsDate and CDate under the current culture. The default is used
        ' only when it is itself a date; otherwise the empty Date comes back, which
        ' PushDataToTrackPlus tests for.
        If oValue IsNot Nothing AndAlso IsDate(oValue) Then Return CDate(oValue)
        If TypeOf oDefault Is Date OrElse IsDate(oDefault) Then Return CDate(oDefault)
        Return Nothing
    End Function

    Public Function ToDateStr(ByVal oValue As Object, Optional ByVal sFormat As String = "yyyy-MM-dd HH:mm:ss", Optional ByVal sDefault As String = "") As String
        oValue = Unwrap(oValue)
        ' Non-dates give sDefault. Strings that IsDate accepts are parsed first and then
        ' formatted.
        If oValue Is Nothing OrElse Not (TypeOf oValue Is Date OrElse IsDate(oValue)) Then Return sDefault
        Return CDate(oValue).ToString(sFormat)
    End Function

    Public Function ToJson(ByVal sText As String) As JObject
        Try
            ' Any failure gives Nothing, including "" and a top-level JSON array.
            Return JObject.Parse(sText)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function ConvertBytes(ByVal lBytes As Double, Optional ByVal iDecimals As Integer = 2) As String
        Dim sUnits() As String = {"bytes", "KB", "MB", "GB", "TB"}
        Dim i As Integer = 0
        ' Divides by 1024 until the value is below 1024 or the unit is TB. 1536 gives "1.5 KB";
        ' plain bytes keep no decimals, so 500 gives "500 bytes".
        While Math.Abs(lBytes) >= 1024 And i < sUnits.Length - 1
            lBytes /= 1024
            i += 1
        End While
        Return Math.Round(lBytes, If(i = 0, 0, iDecimals)).ToString(Globalization.CultureInfo.InvariantCulture) & " " & sUnits(i)
    End Function

End Module
