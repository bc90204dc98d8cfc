' 依程式本身的方式開啟表單: settings.ini 放在程式旁邊, 顯示後處理 Load 與 Shown
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers
    Public ReadOnly Ini As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.ini")
    ' stubs/ 的更新服務, 在空著的 loopback 埠上, 服務 example.com (密碼 secret) 與 example.net (密碼 p&ss #1+)
    Public ReadOnly Server As String = StartUpdateService()

    Private Function StartUpdateService() As String
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Global.UpdateService.UpdateService.Start(port, New Dictionary(Of String, String) From {{"example.com", "secret"}, {"example.net", "p&ss #1+"}})
        Return "http://127.0.0.1:" & port
    End Function

    ' 指向 stubs/ 更新服務的 settings.ini 內容
    Public Function Settings(ByVal password As String, ParamArray extra() As String) As String()
        Return {"[settings]", "server=" & Server, "domain=example.com", "hostname=home",
                "password=" & Global.CytaDex.CytaDex.Encrypt(password, "CHANGEME")}.Concat(extra).ToArray()
    End Function

    ' lines 為 settings.ini 的內容; 沒有 lines 時不放 settings.ini
    Public Function ShowForm(ParamArray lines() As String) As Global.CytaDex.CytaDex
        File.Delete(Ini)
        If lines.Length > 0 Then File.WriteAllLines(Ini, lines)
        Dim form As New Global.CytaDex.CytaDex()
        form.Show()
        Application.DoEvents()
        Return form
    End Function
End Module
