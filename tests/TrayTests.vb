''' <summary>
''' Checks that either on-load option forces save_setting on and greys it out, and that the minimise
''' button takes the form off the taskbar.
''' </summary>
Public Class TrayTests
    <Fact>
    Public Sub OnloadOptionsForceAndGreySaveSetting()
        Using form = ShowForm()
            form.save_setting.Checked = False
            ' save_setting is unchecked first so the test proves the option turns it back on.
            form.run_onload.Checked = True
            Assert.True(form.save_setting.Checked)
            Assert.False(form.save_setting.Enabled)
            form.run_onload.Checked = False
            Assert.True(form.save_setting.Enabled)
            form.save_setting.Checked = False
            form.minimum_onload.Checked = True
            Assert.True(form.save_setting.Checked)
            Assert.False(form.save_setting.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub MinimiseButtonLeavesTheTaskbar()
        Using form = ShowForm()
            form.ButtonMinimum.PerformClick()
            ' 視窗管理員縮小視窗後, SizeChanged 才把它移出工作列
            For i As Integer = 1 To 40
                If Not form.ShowInTaskbar Then Exit For
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Next
            Assert.False(form.ShowInTaskbar)
        End Using
    End Sub
End Class
