' The rules the settings rest on: config.ini's reader and writer, and the tolerant converters
Public Class ConverterTests

    <Fact>
    Public Sub IniFileCreatesSectionsAndKeepsOtherValues()
        ' GetTempFileName creates the file, so it is deleted to check that the first WriteValue
        ' creates the file and that GetValue on a missing file gives the default.
        Dim sFile As String = Path.GetTempFileName()
        File.Delete(sFile)
        Dim ini As New cIniFile With {.IniFilePath = sFile}
        Assert.Equal("dflt", ini.GetValue("A", "Key", "dflt"))
        ini.WriteValue("A", "Key", "1")
        ini.WriteValue("B", "Key", True)
        ini.WriteValue("A", "Other", "x=y")
        ini.WriteValue("A", "Key", "2")
        ' Section and key lookups ignore case, and rewriting a key replaces its value in place.
        Assert.Equal("2", ini.GetValue("a", "key", ""))
        ' Only the first "=" separates key from value, so "x=y" comes back whole.
        Assert.Equal("x=y", ini.GetValue("A", "Other", ""))
        Assert.Equal("True", ini.GetValue("B", "Key", ""))
        Assert.Equal(0, ini.GetValue("C", "Key", 0))
        ' Sections stay in the order first written, with no duplicate Key lines.
        Assert.Equal({"[A]", "Key=2", "Other=x=y", "[B]", "Key=True"}, File.ReadAllLines(sFile))
    End Sub

    <Fact>
    Public Sub ValuesThatCannotBeConvertedGiveTheDefault()
        ' Unparsable input gives the default passed in, and so does Nothing.
        Assert.Equal(3D, ToDec("abc", 3))
        Assert.Equal(4.05D, ToDec("4.05", 3))
        Assert.Equal(-1D, ToDec(Nothing, -1))
        Assert.Equal(15, ToInt("15"))
        Assert.Equal(0, ToInt("x"))
        Assert.True(ToBool("True"))
        Assert.False(ToBool("False", True))
        Assert.True(ToBool(True))
        Assert.True(ToBool(Newtonsoft.Json.Linq.JToken.Parse("1")))
        Assert.False(ToBool("maybe"))
        ' A date that cannot be parsed becomes Date.MinValue, or an empty string from ToDateStr.
        Assert.Equal(#2000-01-01 18:00#, ToDate("2000-01-01 18:00", ""))
        Assert.Equal(Date.MinValue, ToDate("never", ""))
        Assert.Equal("", ToDateStr("never", "HH:mm", ""))
        Assert.Equal("2026-12-15 21:00:00", ToDateStr(#2026-12-15 21:00#))
        Assert.Null(ToJson("<html>not json</html>"))
        Assert.Equal("ok", ToStr(ToJson("{""msg"":""ok""}")("msg")))
        ' 1572864 is 1.5 × 1048576, so it is shown in MB; 512 is below 1024 and stays in bytes.
        Assert.Equal("1.5 MB", ConvertBytes(1572864, 2))
        Assert.Equal("512 bytes", ConvertBytes(512, 2))
    End Sub

End Class
