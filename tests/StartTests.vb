''' <summary>
''' Checks what the form shows after loading settings.ini, including the interval rule, and the
''' Encrypt/Decrypt pair with the key "CHANGEME".
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub FillsTheFormFromSettingsIni()
        Using form = ShowForm(Settings("secret", "updatetime=7", "save_setting=False"))
            Assert.Equal("ElleVel.NET 動態 IP 更新程式 v1.6", form.Text)
            Assert.Equal("home", form.host.Text)
            Assert.Equal("example.com", form.domain.Text)
            Assert.Equal("secret", form.password.Text)
            Assert.Equal(7D, form.updatetime.Value)
            Assert.False(form.save_setting.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub IgnoresAnIntervalUnderThree()
        ' The file has no server or password here. An interval of 2 is expected to leave the value
        ' at 5.
        Using form = ShowForm("[settings]", "updatetime=2")
            Assert.Equal(5D, form.updatetime.Value)
        End Using
    End Sub

    <Fact>
    Public Sub EncryptsThePasswordAndReadsAForeignValueAsEmpty()
        Dim stored As String = Global.CytaDex.CytaDex.Encrypt("pa55 word", "CHANGEME")
        Assert.NotEqual("pa55 word", stored)
        Assert.Equal("pa55 word", Global.CytaDex.CytaDex.Decrypt(stored, "CHANGEME"))
        ' Input that is not hex is expected to decrypt to an empty string rather than fail.
        Assert.Equal("", Global.CytaDex.CytaDex.Decrypt("not hex", "CHANGEME"))
    End Sub
End Class
