<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CytaDex
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CytaDex))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.host = New System.Windows.Forms.TextBox()
        Me.password = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.domain = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.updatetime = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.TimerUpdateDNS = New System.Windows.Forms.Timer(Me.components)
        Me.ButtonPause = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.ButtonMinimum = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TimerFlashLabelStatus = New System.Windows.Forms.Timer(Me.components)
        Me.save_setting = New System.Windows.Forms.CheckBox()
        Me.run_onload = New System.Windows.Forms.CheckBox()
        Me.minimum_onload = New System.Windows.Forms.CheckBox()
        CType(Me.updatetime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(138, 36)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "網域"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 62)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "密碼"
        '
        'host
        '
        Me.host.Location = New System.Drawing.Point(40, 10)
        Me.host.Margin = New System.Windows.Forms.Padding(2)
        Me.host.Name = "host"
        Me.host.Size = New System.Drawing.Size(84, 22)
        Me.host.TabIndex = 0
        '
        'password
        '
        Me.password.Location = New System.Drawing.Point(40, 60)
        Me.password.Margin = New System.Windows.Forms.Padding(2)
        Me.password.Name = "password"
        Me.password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password.Size = New System.Drawing.Size(116, 22)
        Me.password.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 36)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "主機"
        '
        'domain
        '
        Me.domain.Location = New System.Drawing.Point(140, 10)
        Me.domain.Margin = New System.Windows.Forms.Padding(2)
        Me.domain.Name = "domain"
        Me.domain.Size = New System.Drawing.Size(116, 22)
        Me.domain.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(163, 36)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "(如: domain.com)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(62, 36)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "(如: server1)"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "ElleVel.NET 動態 IP 更新程式"
        Me.NotifyIcon1.Visible = True
        '
        'updatetime
        '
        Me.updatetime.Location = New System.Drawing.Point(40, 85)
        Me.updatetime.Margin = New System.Windows.Forms.Padding(2)
        Me.updatetime.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.updatetime.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.updatetime.Name = "updatetime"
        Me.updatetime.Size = New System.Drawing.Size(35, 22)
        Me.updatetime.TabIndex = 3
        Me.updatetime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 87)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "更新"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(80, 87)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "分鐘"
        '
        'ButtonStart
        '
        Me.ButtonStart.Location = New System.Drawing.Point(64, 198)
        Me.ButtonStart.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonStart.Name = "ButtonStart"
        Me.ButtonStart.Size = New System.Drawing.Size(56, 21)
        Me.ButtonStart.TabIndex = 4
        Me.ButtonStart.Text = "啟動"
        Me.ButtonStart.UseVisualStyleBackColor = True
        '
        'TimerUpdateDNS
        '
        Me.TimerUpdateDNS.Interval = 180000
        '
        'ButtonPause
        '
        Me.ButtonPause.Location = New System.Drawing.Point(126, 198)
        Me.ButtonPause.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonPause.Name = "ButtonPause"
        Me.ButtonPause.Size = New System.Drawing.Size(56, 21)
        Me.ButtonPause.TabIndex = 5
        Me.ButtonPause.Text = "暫停"
        Me.ButtonPause.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(281, 198)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(56, 21)
        Me.ButtonClose.TabIndex = 7
        Me.ButtonClose.Text = "關閉"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LabelStatus.Location = New System.Drawing.Point(7, 123)
        Me.LabelStatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(20, 12)
        Me.LabelStatus.TabIndex = 15
        Me.LabelStatus.Text = "     "
        '
        'ButtonMinimum
        '
        Me.ButtonMinimum.Location = New System.Drawing.Point(186, 198)
        Me.ButtonMinimum.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonMinimum.Name = "ButtonMinimum"
        Me.ButtonMinimum.Size = New System.Drawing.Size(91, 21)
        Me.ButtonMinimum.TabIndex = 6
        Me.ButtonMinimum.Text = "縮小到工具列"
        Me.ButtonMinimum.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 12)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "網址"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label9.Location = New System.Drawing.Point(127, 18)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(9, 12)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "."
        '
        'TimerFlashLabelStatus
        '
        Me.TimerFlashLabelStatus.Interval = 500
        '
        'save_setting
        '
        Me.save_setting.AutoSize = True
        Me.save_setting.Checked = True
        Me.save_setting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.save_setting.Location = New System.Drawing.Point(236, 83)
        Me.save_setting.Margin = New System.Windows.Forms.Padding(2)
        Me.save_setting.Name = "save_setting"
        Me.save_setting.Size = New System.Drawing.Size(72, 16)
        Me.save_setting.TabIndex = 19
        Me.save_setting.Text = "儲存設定"
        Me.save_setting.UseVisualStyleBackColor = True
        '
        'run_onload
        '
        Me.run_onload.AutoSize = True
        Me.run_onload.Location = New System.Drawing.Point(236, 116)
        Me.run_onload.Name = "run_onload"
        Me.run_onload.Size = New System.Drawing.Size(96, 28)
        Me.run_onload.TabIndex = 20
        Me.run_onload.Text = "程式執行時立" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "刻開始更新IP"
        Me.run_onload.UseVisualStyleBackColor = True
        '
        'minimum_onload
        '
        Me.minimum_onload.AutoSize = True
        Me.minimum_onload.Location = New System.Drawing.Point(236, 160)
        Me.minimum_onload.Name = "minimum_onload"
        Me.minimum_onload.Size = New System.Drawing.Size(96, 28)
        Me.minimum_onload.TabIndex = 21
        Me.minimum_onload.Text = "程式執行時立" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "刻縮至工具列"
        Me.minimum_onload.UseVisualStyleBackColor = True
        '
        'CytaDex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 228)
        Me.Controls.Add(Me.minimum_onload)
        Me.Controls.Add(Me.run_onload)
        Me.Controls.Add(Me.save_setting)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ButtonMinimum)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonPause)
        Me.Controls.Add(Me.ButtonStart)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.updatetime)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.domain)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.password)
        Me.Controls.Add(Me.host)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "CytaDex"
        Me.Text = "ElleVel.NET 動態 IP 更新程式"
        CType(Me.updatetime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents host As System.Windows.Forms.TextBox
    Friend WithEvents password As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents domain As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents updatetime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents TimerUpdateDNS As System.Windows.Forms.Timer
    Friend WithEvents ButtonPause As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents ButtonMinimum As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TimerFlashLabelStatus As System.Windows.Forms.Timer
    Friend WithEvents save_setting As System.Windows.Forms.CheckBox
    Friend WithEvents run_onload As System.Windows.Forms.CheckBox
    Friend WithEvents minimum_onload As System.Windows.Forms.CheckBox

End Class
