''' <summary>
''' Each test runs a real update against the stub service that Helpers starts for example.com
''' (secret) and example.net (p&amp;ss #1+). Records is shared static state, so the tests that read
''' it clear it first. Helpers disables parallel tests, so the tests do not race on Records or
''' settings.ini.
''' </summary>
Public Class UpdateTests
    <Fact>
    Public Sub StartUpdatesTheRecordAndSavesTheSettings()
        Global.UpdateService.UpdateService.Records.Clear()
        Using form = ShowForm(Settings("secret", "updatetime=7"))
            form.ButtonStart.PerformClick()
            Assert.Contains("成功更新 home.example.com", form.LabelStatus.Text)
            ' The stub stores the caller's remote address, which over loopback is 127.0.0.1.
            Assert.Equal("127.0.0.1", Global.UpdateService.UpdateService.Records("home.example.com"))
            Assert.EndsWith("(啟動中)", form.Text)
            Assert.True(form.TimerUpdateDNS.Enabled)
            ' updatetime=7 minutes gives 7 × 60 × 1000 = 420000 ms.
            Assert.Equal(7 * 60 * 1000, form.TimerUpdateDNS.Interval)
            Assert.Equal("secret", Global.CytaDex.CytaDex.Decrypt(Global.CytaDex.INIClass.ReadIni(Ini, "settings", "password"), "CHANGEME"))
        End Using
    End Sub

    <Fact>
    Public Sub APasswordWithQuerySignsIsSentWhole()
        ' The password holds '&', a space, '#' and '+'. The stub accepts it only if DomainPassword
        ' arrives unchanged, so the form must escape it in the query.
        Using form = ShowForm(Settings("p&ss #1+"))
            form.domain.Text = "example.net"
            form.ButtonStart.PerformClick()
            Assert.Contains("成功更新 home.example.net", form.LabelStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AWrongPasswordShowsFailure()
        ' A mismatched password makes the stub answer ErrCount=1, which the form must report as a
        ' failure.
        Using form = ShowForm(Settings("wrong"))
            form.ButtonStart.PerformClick()
            Assert.Contains("試圖更新 home.example.com 但是失敗", form.LabelStatus.Text)
            Assert.EndsWith("更新失敗", form.NotifyIcon1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PauseStopsTheTimerAndClearsTheStatus()
        Using form = ShowForm(Settings("secret"))
            form.ButtonStart.PerformClick()
            form.ButtonPause.PerformClick()
            Assert.False(form.TimerUpdateDNS.Enabled)
            Assert.EndsWith("(暫停中)", form.Text)
            Assert.Equal("", form.LabelStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RunOnloadUpdatesWhenShown()
        Global.UpdateService.UpdateService.Records.Clear()
        ' With run_onload=True, the update runs during ShowForm's Shown handling, without any
        ' click.
        Using form = ShowForm(Settings("secret", "run_onload=True"))
            Assert.True(form.TimerUpdateDNS.Enabled)
            Assert.Contains("成功更新 home.example.com", form.LabelStatus.Text)
            Assert.True(Global.UpdateService.UpdateService.Records.ContainsKey("home.example.com"))
        End Using
    End Sub
End Class
