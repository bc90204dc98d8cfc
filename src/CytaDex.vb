Imports System.IO, System.Security.Cryptography, System.Text, System.Net

''' <summary>
''' Main window of a dynamic DNS updater: it loads settings from an INI file beside the executable,
''' and on a timer it sends the host, zone and password to an HTTP update interface. The result is
''' shown in a status label, the window title and the tray icon.
''' </summary>
Public Class CytaDex
    Private Const CMDNAME As String = "ElleVel.NET 動態 IP 更新程式 v1.6"
    ''' <summary>
    ''' Serves as both the DES key and the IV in Encrypt and Decrypt. DES needs exactly 8 bytes for
    ''' each, so this must stay 8 ASCII characters or setting des.Key throws.
    ''' </summary>
    Private Const SKEY As String = "CHANGEME"
    Private INIFILE As String = My.Application.Info.DirectoryPath & "\settings.ini"
    Private NotifyIcon_ok As String = My.Application.Info.DirectoryPath & "\icon\ellevel.ico"
    Private NotifyIcon_fail As String = My.Application.Info.DirectoryPath & "\icon\failure.ico"
    ''' <summary>
    ''' Timestamp of the INI file as this form last read or wrote it. FormClosing compares it with
    ''' the file on disk to detect outside edits.
    ''' </summary>
    Private INIFILE_LastWriteTime As Date = Nothing

    Private Sub CytaDex_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmp As String = ""

        ' 更新視窗標題
        Me.Text = CMDNAME

        ' 讀取設定檔
        If My.Computer.FileSystem.FileExists(INIFILE) Then
            ' Taken before any reads so that a later save by this form can be told apart from an
            ' edit made by another process.
            INIFILE_LastWriteTime = My.Computer.FileSystem.GetFileInfo(INIFILE).LastWriteTime

            domain.Text = INIClass.ReadIni(INIFILE, "settings", "domain")
            host.Text = INIClass.ReadIni(INIFILE, "settings", "hostname")
            ' Decrypt returns an empty string for a missing, malformed or undecryptable value, so
            ' a bad stored password just leaves the box blank.
            password.Text = Decrypt(INIClass.ReadIni(INIFILE, "settings", "password"), SKEY)

            tmp = INIClass.ReadIni(INIFILE, "settings", "updatetime")
            ' Only stored values of 3 minutes or more are applied. Anything smaller leaves the
            ' control at its existing value.
            If ((tmp <> "") And (tmp IsNot Nothing) AndAlso (tmp >= 3)) Then
                updatetime.Value = CDec(tmp)
            End If

            tmp = INIClass.ReadIni(INIFILE, "settings", "run_onload")
            If ((tmp <> "") And (tmp IsNot Nothing)) Then
                ' Values are the "True"/"False" text that saving_settings writes from Checked.
                If CBool(tmp) Then
                    run_onload.CheckState = CheckState.Checked
                Else
                    run_onload.CheckState = CheckState.Unchecked
                End If
            End If

            tmp = INIClass.ReadIni(INIFILE, "settings", "minimum_onload")
            If ((tmp <> "") And (tmp IsNot Nothing)) Then
                If CBool(tmp) Then
                    minimum_onload.CheckState = CheckState.Checked
                Else
                    minimum_onload.CheckState = CheckState.Unchecked
                End If
            End If

            tmp = INIClass.ReadIni(INIFILE, "settings", "save_setting")
            If ((tmp <> "") And (tmp IsNot Nothing)) Then
                If CBool(tmp) Then
                    save_setting.CheckState = CheckState.Checked
                Else
                    save_setting.CheckState = CheckState.Unchecked
                End If
            End If
        End If
    End Sub

    Private Sub CytaDex_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' 程式執行時立刻開始更新IP
        If run_onload.CheckState = CheckState.Checked Then
            TimerUpdateDNS.Enabled = True
            ' Minutes are converted to milliseconds, for example 5 * 60 * 1000 = 300000.
            TimerUpdateDNS.Interval = updatetime.Value * 60 * 1000

            update_title() ' 更新視窗標題
            update_dns() ' 更新DNS
        End If

        ' 程式執行時立刻縮至工具列
        If minimum_onload.CheckState = CheckState.Checked Then
            ' Hiding the taskbar button leaves only the tray icon, whose double-click restores the
            ' window.
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
        End If
    End Sub

    Private Sub CytaDex_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' 儲存設定
        If My.Computer.FileSystem.FileExists(INIFILE) Then
            ' Saves only if the file's timestamp is unchanged since this form last read or wrote
            ' it. Edits made to the INI while the program runs are therefore not overwritten. A
            ' missing file is always written.
            If INIFILE_LastWriteTime = My.Computer.FileSystem.GetFileInfo(INIFILE).LastWriteTime Then
                saving_settings()
            End If
        Else
            saving_settings()
        End If
    End Sub

    Private Sub CytaDex_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Fires on every resize, so the taskbar button follows the window state however it was
        ' minimized or restored.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.ShowInTaskbar = False
        Else
            Me.ShowInTaskbar = True
        End If
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Toggles between Normal and Minimized only. A maximized window is left as it is.
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Minimized
        ElseIf Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub TimerUpdateDNS_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdateDNS.Tick
        update_dns()
    End Sub

    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        TimerUpdateDNS.Enabled = True
        TimerUpdateDNS.Interval = updatetime.Value * 60 * 1000

        update_title() ' 更新視窗標題
        update_dns() ' 更新DNS
        saving_settings() ' 儲存設定
    End Sub

    Private Sub ButtonPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPause.Click
        TimerUpdateDNS.Enabled = False
        changeNotifyIcon(True)
        update_title() ' 更新視窗標題
    End Sub

    Private Sub ButtonMinimum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMinimum.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' 關閉程式前儲存設定
        Me.Close()
    End Sub

    Private Sub TimerFlashLabelStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFlashLabelStatus.Tick
        If LabelStatus.Visible Then
            LabelStatus.Visible = False
        Else
            LabelStatus.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Auto-start needs the settings to be persisted, because saving_settings blanks run_onload
    ''' when save_setting is off. So save_setting is forced on and locked, and it is unlocked only
    ''' when neither startup option is checked.
    ''' </summary>
    Private Sub run_onload_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles run_onload.CheckedChanged
        If run_onload.Checked Then
            save_setting.CheckState = CheckState.Checked
            save_setting.Enabled = False
        Else
            save_setting.Enabled = Not minimum_onload.Checked
        End If
    End Sub

    Private Sub minimum_onload_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles minimum_onload.CheckedChanged
        If minimum_onload.Checked Then
            save_setting.CheckState = CheckState.Checked
            save_setting.Enabled = False
        Else
            save_setting.Enabled = Not run_onload.Checked
        End If
    End Sub

    ''' <summary>
    ''' Runs synchronously on the UI thread, so the form does not respond until the request finishes
    ''' or the 10-second timeout expires.
    ''' </summary>
    Private Sub update_dns()
        ' Installed process-wide on every call. The callback accepts a server certificate only
        ' when there are no SSL policy errors.
        ServicePointManager.ServerCertificateValidationCallback = AddressOf RemoteCertificateValidationCallback

        ' The server base URL is re-read from the INI on each update, so editing it takes effect
        ' at the next tick. An empty value falls back to the built-in address.
        Dim server As String = INIClass.ReadIni(INIFILE, "settings", "server")
        If server = "" Then server = "https://dynamic.name-services.com"
        ' Each value is percent-escaped, so characters such as & or spaces in the password cannot
        ' split the query string.
        Dim request As HttpWebRequest = HttpWebRequest.Create(server & "/interface.asp?Command=SetDNSHost&HostName=" & Uri.EscapeDataString(host.Text) & "&Zone=" & Uri.EscapeDataString(domain.Text) & "&DomainPassword=" & Uri.EscapeDataString(password.Text))

        request.Timeout = 10000
        request.Method = "GET"
        request.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1; SV1; InfoPath.1; .NET CLR 2.0.50727; .NET CLR 1.1.4322)"
        Dim response As HttpWebResponse
        Try
            response = request.GetResponse
        Catch responseException As WebException
            ' An HTTP error status still carries a response whose body is read below. Timeouts and
            ' other failures yield Nothing and therefore an empty body.
            response = responseException.Response
        Catch generalException As Exception
            response = Nothing
        End Try
        Dim retText As String = ""
        If response IsNot Nothing Then
            Dim reader As StreamReader = New StreamReader(response.GetResponseStream, Encoding.Default)
            retText = reader.ReadToEnd()
            response.Close()
        End If

        ' Success is judged only by this marker in the response body. An empty body, from no
        ' response, always takes the failure branch.
        If retText.Contains("ErrCount=0") Then
            LabelStatus.Text = Now.ToLongTimeString & " 成功更新 " & host.Text & "." & domain.Text
            NotifyIcon1.Text = CMDNAME & " - " & Now.ToLongTimeString & " 更新成功"
            changeNotifyIcon(True)
        Else
            LabelStatus.Text = Now.ToLongTimeString & " 試圖更新 " & host.Text & "." & domain.Text & " 但是失敗, " & vbCrLf & "請檢查您的設定, 或者聯絡我們的客服人員"
            NotifyIcon1.Text = CMDNAME & " - " & Now.ToLongTimeString & " 更新失敗"
            changeNotifyIcon(False)
        End If

        TimerFlashLabelStatus.Enabled = False
    End Sub

    Private Sub update_title()
        Dim title As String

        ' Called after the timer is switched on or off, so the title and tray tooltip reflect the
        ' running or paused state. Pausing also clears the status line.
        If TimerUpdateDNS.Enabled Then
            title = CMDNAME & " (啟動中)"
        Else
            title = CMDNAME & " (暫停中)"
            TimerFlashLabelStatus.Enabled = False
            LabelStatus.Text = ""
        End If

        Me.Text = title
        NotifyIcon1.Text = title
    End Sub

    Private Sub saving_settings()
        Try
            ' With saving off, the per-user keys are blanked rather than removed, so Load reads
            ' empty strings and keeps the control defaults.
            If save_setting.Checked Then
                INIClass.WriteIni(INIFILE, "settings", "domain", domain.Text)
                INIClass.WriteIni(INIFILE, "settings", "hostname", host.Text)
                INIClass.WriteIni(INIFILE, "settings", "password", Encrypt(password.Text, SKEY))
                INIClass.WriteIni(INIFILE, "settings", "updatetime", updatetime.Value)
                INIClass.WriteIni(INIFILE, "settings", "run_onload", run_onload.Checked)
                INIClass.WriteIni(INIFILE, "settings", "minimum_onload", minimum_onload.Checked)
            Else
                INIClass.WriteIni(INIFILE, "settings", "domain", "")
                INIClass.WriteIni(INIFILE, "settings", "hostname", "")
                INIClass.WriteIni(INIFILE, "settings", "password", "")
                INIClass.WriteIni(INIFILE, "settings", "updatetime", "")
                INIClass.WriteIni(INIFILE, "settings", "run_onload", "")
                INIClass.WriteIni(INIFILE, "settings", "minimum_onload", "")
            End If
            ' Written in both branches so the next Load restores the checkbox even when nothing
            ' else was kept.
            INIClass.WriteIni(INIFILE, "settings", "save_setting", save_setting.Checked)
            ' Re-recorded after writing so that FormClosing sees an unchanged timestamp and is
            ' allowed to save again.
            INIFILE_LastWriteTime = My.Computer.FileSystem.GetFileInfo(INIFILE).LastWriteTime
        Catch ex As Exception

        End Try
    End Sub

    Private Sub changeNotifyIcon(ByVal success As Boolean)
        ' Both icon files must exist or the current icon is kept unchanged.
        If My.Computer.FileSystem.FileExists(NotifyIcon_ok) And My.Computer.FileSystem.FileExists(NotifyIcon_fail) Then
            Dim OldIcon As Icon = NotifyIcon1.Icon
            If success Then
                NotifyIcon1.Icon = New Icon(NotifyIcon_ok)
            Else
                NotifyIcon1.Icon = New Icon(NotifyIcon_fail)
            End If
            ' The previous icon is disposed only after the new one is assigned, so the tray never
            ' refers to a disposed icon.
            If OldIcon IsNot Nothing Then OldIcon.Dispose()
        End If
    End Sub

    Public Shared Function RemoteCertificateValidationCallback(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        ' Returns True only when SslPolicyErrors is None.
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Text is turned into bytes with the system default code page, DES-encrypted with CBC mode and
    ''' PKCS7 padding (the provider defaults), and returned as uppercase hex. For example, a 5-byte
    ''' password pads to one 8-byte block, giving 16 hex characters, and an 8-byte password gives 16
    ''' bytes, or 32 characters.
    ''' </summary>
    Public Shared Function Encrypt(ByVal pToEncrypt As String, ByVal sKey As String) As String
        Dim des As New DESCryptoServiceProvider
        Dim inputByteArray() As Byte
        inputByteArray = Encoding.Default.GetBytes(pToEncrypt)
        des.Key = ASCIIEncoding.ASCII.GetBytes(sKey)
        des.IV = ASCIIEncoding.ASCII.GetBytes(sKey)
        Dim ms As New System.IO.MemoryStream
        Dim cs As New CryptoStream(ms, des.CreateEncryptor, CryptoStreamMode.Write)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        ' Flushing the final block writes the padding. Without it the last block would be missing
        ' from ms.
        cs.FlushFinalBlock()
        Dim ret As New StringBuilder
        Dim b As Byte
        For Each b In ms.ToArray
            ret.AppendFormat("{0:X2}", b)
        Next
        Return ret.ToString
    End Function

    Public Shared Function Decrypt(ByVal pToDecrypt As String, ByVal sKey As String) As String
        Try
            Dim des As New DESCryptoServiceProvider
            ' The upper bound is half the hex length minus one. For 16 characters that is 7,
            ' giving an 8-byte array. An odd length makes the last Substring run past the end and
            ' throw.
            Dim len As Integer = pToDecrypt.Length / 2 - 1
            Dim inputByteArray(len) As Byte
            Dim x As Integer
            For x = 0 To len
                ' Each pair of hex digits becomes one byte. A non-hex pair throws, and the catch
                ' turns that into an empty result.
                inputByteArray(x) = Convert.ToByte(pToDecrypt.Substring(x * 2, 2), 16)
            Next
            des.Key = ASCIIEncoding.ASCII.GetBytes(sKey)
            des.IV = ASCIIEncoding.ASCII.GetBytes(sKey)
            Dim ms As New System.IO.MemoryStream
            Dim cs As New CryptoStream(ms, des.CreateDecryptor, CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Return Encoding.Default.GetString(ms.ToArray)
        Catch ex As Exception
            ' A wrong key, bad padding or malformed hex all end here as an empty string, never as
            ' an exception.
            Return ""
        End Try
    End Function
End Class
