''' <summary>
''' Calls WriteIni three times on a temp file to cover replacing a key, inserting one into an
''' existing section, and appending a new section. It then checks ReadIni against another section, a
''' missing key and a deleted file.
''' </summary>
Public Class INIClassTests
    <Fact>
    Public Sub WritingOneKeyKeepsTheRest()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllLines(file, {"; comment", "[other]", "domain=a", "[settings]", "domain=b", "hostname=c"})
        Global.CytaDex.INIClass.WriteIni(file, "settings", "domain", "d")
        ' The Decimal 5D and the Boolean True are converted implicitly to the String parameter as
        ' "5" and "True". The new key lands after hostname=c, the last key of [settings].
        Global.CytaDex.INIClass.WriteIni(file, "settings", "updatetime", 5D)
        Global.CytaDex.INIClass.WriteIni(file, "new", "save_setting", True)
        Assert.Equal({"; comment", "[other]", "domain=a", "[settings]", "domain=d", "hostname=c", "updatetime=5", "[new]", "save_setting=True"},
                     IO.File.ReadAllLines(file))
        Assert.Equal("a", Global.CytaDex.INIClass.ReadIni(file, "other", "domain"))
        Assert.Equal("", Global.CytaDex.INIClass.ReadIni(file, "settings", "password"))
        IO.File.Delete(file)
        Assert.Equal("", Global.CytaDex.INIClass.ReadIni(file, "settings", "domain"))
    End Sub
End Class
