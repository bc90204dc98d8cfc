' Stand-in: 代替動態 DNS 供應商的更新服務 (interface.asp 的 SetDNSHost), 只在 127.0.0.1 上回應.
' 用法: mono UpdateService.exe <port> <domain>:<password> [<domain>:<password> ...]
Public Module UpdateService
    ' host.zone -> 更新者的位址
    Public ReadOnly Records As New Dictionary(Of String, String)

    Sub Main(ByVal args() As String)
        Dim accounts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each account As String In args.Skip(1)
            accounts(account.Substring(0, account.IndexOf(":"c))) = account.Substring(account.IndexOf(":"c) + 1)
        Next
        Start(CInt(args(0)), accounts)
        Console.WriteLine("listening on http://127.0.0.1:" & args(0) & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ' 開始在 127.0.0.1:port 上回應, accounts 為 domain -> password
    Public Sub Start(ByVal port As Integer, ByVal accounts As IDictionary(Of String, String))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim serving As New Threading.Thread(
            Sub()
                While listener.IsListening
                    Dim context As HttpListenerContext = listener.GetContext()
                    Dim body As Byte() = Text.Encoding.ASCII.GetBytes(Answer(context.Request, accounts))
                    context.Response.ContentType = "text/plain"
                    context.Response.OutputStream.Write(body, 0, body.Length)
                    context.Response.Close()
                End While
            End Sub)
        serving.IsBackground = True
        serving.Start()
    End Sub

    Private Function Answer(ByVal request As HttpListenerRequest, ByVal accounts As IDictionary(Of String, String)) As String
        Dim query As Specialized.NameValueCollection = request.QueryString
        Dim host As String = query("HostName"), zone As String = If(query("Zone"), "")
        Dim why As String = Nothing
        If Not request.Url.AbsolutePath.EndsWith("/interface.asp", StringComparison.OrdinalIgnoreCase) OrElse
           Not String.Equals(query("Command"), "SetDNSHost", StringComparison.OrdinalIgnoreCase) Then
            why = "unknown command"
        ElseIf Not accounts.ContainsKey(zone) Then
            why = "domain " & zone & " is not served here"
        ElseIf accounts(zone) <> query("DomainPassword") Then
            why = "wrong password for " & zone
        ElseIf String.IsNullOrEmpty(host) Then
            why = "no host name"
        End If
        If why IsNot Nothing Then Return "ErrCount=1" & vbCrLf & "Err1=" & why & vbCrLf

        ' The stub ignores any Address query parameter and always records the caller's own
        ' connection address, which is a loopback address on this listener, whereas the real
        ' SetDNSHost command can also take an explicit Address to record.
        Dim address As String = request.RemoteEndPoint.Address.ToString()
        SyncLock Records
            Records(host & "." & zone) = address
        End SyncLock
        Console.WriteLine(host & "." & zone & " -> " & address)
        Return "IP=" & address & vbCrLf & "ErrCount=0" & vbCrLf
    End Function
End Module
