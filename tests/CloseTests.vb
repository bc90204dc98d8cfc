''' <summary>
''' Each test opens the form through ShowForm, clicks Close and then reads settings.ini back.
''' Together they check that a value changed after Start reaches the file, that unchecking
''' save_setting empties the stored keys, and that closing without Start leaves a file another
''' program rewrote untouched.
''' </summary>
Public Class CloseTests
    <Fact>
    Public Sub CloseAfterStartSavesTheChange()
        Using form = ShowForm(Settings("secret"))
            ' Start is clicked before the interval changes, so the file is expected to hold the
            ' later 9, not the loaded value.
            form.ButtonStart.PerformClick()
            form.updatetime.Value = 9
            form.ButtonClose.PerformClick()
        End Using
        Assert.Equal("9", Global.CytaDex.INIClass.ReadIni(Ini, "settings", "updatetime"))
    End Sub

    <Fact>
    Public Sub CloseWithSaveSettingUncheckedEmptiesTheKeys()
        Using form = ShowForm(Settings("secret", "updatetime=7"))
            ' The file holds updatetime=7 here, so an empty result shows the key was actually
            ' cleared.
            form.save_setting.Checked = False
            form.ButtonClose.PerformClick()
        End Using
        Assert.Equal("", Global.CytaDex.INIClass.ReadIni(Ini, "settings", "hostname"))
        Assert.Equal("", Global.CytaDex.INIClass.ReadIni(Ini, "settings", "password"))
        Assert.Equal("", Global.CytaDex.INIClass.ReadIni(Ini, "settings", "updatetime"))
        Assert.Equal("False", Global.CytaDex.INIClass.ReadIni(Ini, "settings", "save_setting"))
    End Sub

    <Fact>
    Public Sub CloseKeepsAnotherProgramsChange()
        Using form = ShowForm(Settings("secret"))
            ' The exact-lines assertion fails if Close writes any key at all.
            File.WriteAllLines(Ini, {"[settings]", "hostname=other"})
            form.ButtonClose.PerformClick()
        End Using
        Assert.Equal({"[settings]", "hostname=other"}, File.ReadAllLines(Ini))
    End Sub
End Class
