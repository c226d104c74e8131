<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_StartAutomatically = New System.Windows.Forms.CheckBox()
        Me.chk_ShowCpuUsage = New System.Windows.Forms.CheckBox()
        Me.chk_EnableClosingMessage = New System.Windows.Forms.CheckBox()
        Me.chk_RemindToBreak = New System.Windows.Forms.CheckBox()
        Me.nud_BreakMinutes = New System.Windows.Forms.NumericUpDown()
        Me.pbox_Cpu = New System.Windows.Forms.PictureBox()
        Me.btn_GetPublicIP = New System.Windows.Forms.Button()
        Me.txt_IpAddress = New System.Windows.Forms.TextBox()
        Me.btn_ShowAllIcons = New System.Windows.Forms.Button()
        Me.btn_LinkKeywordOff = New System.Windows.Forms.Button()
        Me.btn_DisableWindowsArranging = New System.Windows.Forms.Button()
        Me.btn_DisableAcrylicBackground = New System.Windows.Forms.Button()
        Me.btn_DisableLockScreen = New System.Windows.Forms.Button()
        Me.btn_ResetSerialPortNumbers = New System.Windows.Forms.Button()
        Me.btn_DeleteDesktopIconFiles = New System.Windows.Forms.Button()
        Me.btn_Wallpaper1 = New System.Windows.Forms.Button()
        Me.btn_Wallpaper2 = New System.Windows.Forms.Button()
        Me.btn_Wallpaper3 = New System.Windows.Forms.Button()
        Me.btn_ChooseWallpaper = New System.Windows.Forms.Button()
        Me.tmr_Cpu = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Break = New System.Windows.Forms.Timer(Me.components)
        Me.nfy_TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.nud_BreakMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Cpu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk_StartAutomatically)
        Me.GroupBox1.Controls.Add(Me.chk_ShowCpuUsage)
        Me.GroupBox1.Controls.Add(Me.chk_EnableClosingMessage)
        Me.GroupBox1.Controls.Add(Me.chk_RemindToBreak)
        Me.GroupBox1.Controls.Add(Me.nud_BreakMinutes)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(250, 150)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'chk_StartAutomatically
        '
        Me.chk_StartAutomatically.AutoSize = True
        Me.chk_StartAutomatically.Location = New System.Drawing.Point(12, 22)
        Me.chk_StartAutomatically.Name = "chk_StartAutomatically"
        Me.chk_StartAutomatically.TabIndex = 0
        Me.chk_StartAutomatically.Text = "Start automatically"
        Me.chk_StartAutomatically.UseVisualStyleBackColor = True
        '
        'chk_ShowCpuUsage
        '
        Me.chk_ShowCpuUsage.AutoSize = True
        Me.chk_ShowCpuUsage.Location = New System.Drawing.Point(12, 47)
        Me.chk_ShowCpuUsage.Name = "chk_ShowCpuUsage"
        Me.chk_ShowCpuUsage.TabIndex = 1
        Me.chk_ShowCpuUsage.Text = "Show CPU usage"
        Me.chk_ShowCpuUsage.UseVisualStyleBackColor = True
        '
        'chk_EnableClosingMessage
        '
        Me.chk_EnableClosingMessage.AutoSize = True
        Me.chk_EnableClosingMessage.Location = New System.Drawing.Point(12, 72)
        Me.chk_EnableClosingMessage.Name = "chk_EnableClosingMessage"
        Me.chk_EnableClosingMessage.TabIndex = 2
        Me.chk_EnableClosingMessage.Text = "Ask before closing"
        Me.chk_EnableClosingMessage.UseVisualStyleBackColor = True
        '
        'chk_RemindToBreak
        '
        Me.chk_RemindToBreak.AutoSize = True
        Me.chk_RemindToBreak.Location = New System.Drawing.Point(12, 97)
        Me.chk_RemindToBreak.Name = "chk_RemindToBreak"
        Me.chk_RemindToBreak.TabIndex = 3
        Me.chk_RemindToBreak.Text = "Remind me to take a break every"
        Me.chk_RemindToBreak.UseVisualStyleBackColor = True
        '
        'nud_BreakMinutes
        '
        Me.nud_BreakMinutes.Location = New System.Drawing.Point(32, 120)
        Me.nud_BreakMinutes.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nud_BreakMinutes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud_BreakMinutes.Name = "nud_BreakMinutes"
        Me.nud_BreakMinutes.Size = New System.Drawing.Size(60, 20)
        Me.nud_BreakMinutes.TabIndex = 4
        Me.nud_BreakMinutes.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'pbox_Cpu
        '
        Me.pbox_Cpu.BackColor = System.Drawing.Color.Gainsboro
        Me.pbox_Cpu.Location = New System.Drawing.Point(12, 170)
        Me.pbox_Cpu.Name = "pbox_Cpu"
        Me.pbox_Cpu.Size = New System.Drawing.Size(250, 20)
        Me.pbox_Cpu.TabStop = False
        Me.pbox_Cpu.Visible = False
        '
        'btn_GetPublicIP
        '
        Me.btn_GetPublicIP.Location = New System.Drawing.Point(12, 200)
        Me.btn_GetPublicIP.Name = "btn_GetPublicIP"
        Me.btn_GetPublicIP.Size = New System.Drawing.Size(100, 25)
        Me.btn_GetPublicIP.TabIndex = 1
        Me.btn_GetPublicIP.Text = "Public IP"
        '
        'txt_IpAddress
        '
        Me.txt_IpAddress.Location = New System.Drawing.Point(118, 202)
        Me.txt_IpAddress.Name = "txt_IpAddress"
        Me.txt_IpAddress.Size = New System.Drawing.Size(144, 20)
        Me.txt_IpAddress.TabIndex = 2
        '
        'btn_ShowAllIcons
        '
        Me.btn_ShowAllIcons.Location = New System.Drawing.Point(276, 12)
        Me.btn_ShowAllIcons.Name = "btn_ShowAllIcons"
        Me.btn_ShowAllIcons.Size = New System.Drawing.Size(200, 25)
        Me.btn_ShowAllIcons.TabIndex = 3
        Me.btn_ShowAllIcons.Text = "Show all tray icons"
        '
        'btn_LinkKeywordOff
        '
        Me.btn_LinkKeywordOff.Location = New System.Drawing.Point(276, 40)
        Me.btn_LinkKeywordOff.Name = "btn_LinkKeywordOff"
        Me.btn_LinkKeywordOff.Size = New System.Drawing.Size(200, 25)
        Me.btn_LinkKeywordOff.TabIndex = 4
        Me.btn_LinkKeywordOff.Text = "No ""link"" word in new links"
        '
        'btn_DisableWindowsArranging
        '
        Me.btn_DisableWindowsArranging.Location = New System.Drawing.Point(276, 68)
        Me.btn_DisableWindowsArranging.Name = "btn_DisableWindowsArranging"
        Me.btn_DisableWindowsArranging.Size = New System.Drawing.Size(200, 25)
        Me.btn_DisableWindowsArranging.TabIndex = 5
        Me.btn_DisableWindowsArranging.Text = "Disable windows arranging"
        '
        'btn_DisableAcrylicBackground
        '
        Me.btn_DisableAcrylicBackground.Location = New System.Drawing.Point(276, 96)
        Me.btn_DisableAcrylicBackground.Name = "btn_DisableAcrylicBackground"
        Me.btn_DisableAcrylicBackground.Size = New System.Drawing.Size(200, 25)
        Me.btn_DisableAcrylicBackground.TabIndex = 6
        Me.btn_DisableAcrylicBackground.Text = "Disable logon blur"
        '
        'btn_DisableLockScreen
        '
        Me.btn_DisableLockScreen.Location = New System.Drawing.Point(276, 124)
        Me.btn_DisableLockScreen.Name = "btn_DisableLockScreen"
        Me.btn_DisableLockScreen.Size = New System.Drawing.Size(200, 25)
        Me.btn_DisableLockScreen.TabIndex = 7
        Me.btn_DisableLockScreen.Text = "Disable lock screen"
        '
        'btn_ResetSerialPortNumbers
        '
        Me.btn_ResetSerialPortNumbers.Location = New System.Drawing.Point(276, 152)
        Me.btn_ResetSerialPortNumbers.Name = "btn_ResetSerialPortNumbers"
        Me.btn_ResetSerialPortNumbers.Size = New System.Drawing.Size(200, 25)
        Me.btn_ResetSerialPortNumbers.TabIndex = 8
        Me.btn_ResetSerialPortNumbers.Text = "Reset serial port numbers"
        '
        'btn_DeleteDesktopIconFiles
        '
        Me.btn_DeleteDesktopIconFiles.Location = New System.Drawing.Point(276, 180)
        Me.btn_DeleteDesktopIconFiles.Name = "btn_DeleteDesktopIconFiles"
        Me.btn_DeleteDesktopIconFiles.Size = New System.Drawing.Size(200, 25)
        Me.btn_DeleteDesktopIconFiles.TabIndex = 9
        Me.btn_DeleteDesktopIconFiles.Text = "Clear the icon cache"
        '
        'btn_Wallpaper1
        '
        Me.btn_Wallpaper1.Location = New System.Drawing.Point(276, 208)
        Me.btn_Wallpaper1.Name = "btn_Wallpaper1"
        Me.btn_Wallpaper1.Size = New System.Drawing.Size(200, 25)
        Me.btn_Wallpaper1.TabIndex = 10
        Me.btn_Wallpaper1.Text = "Wallpaper 1"
        '
        'btn_Wallpaper2
        '
        Me.btn_Wallpaper2.Location = New System.Drawing.Point(276, 236)
        Me.btn_Wallpaper2.Name = "btn_Wallpaper2"
        Me.btn_Wallpaper2.Size = New System.Drawing.Size(200, 25)
        Me.btn_Wallpaper2.TabIndex = 11
        Me.btn_Wallpaper2.Text = "Wallpaper 2"
        '
        'btn_Wallpaper3
        '
        Me.btn_Wallpaper3.Location = New System.Drawing.Point(276, 264)
        Me.btn_Wallpaper3.Name = "btn_Wallpaper3"
        Me.btn_Wallpaper3.Size = New System.Drawing.Size(200, 25)
        Me.btn_Wallpaper3.TabIndex = 12
        Me.btn_Wallpaper3.Text = "Wallpaper 3"
        '
        'btn_ChooseWallpaper
        '
        Me.btn_ChooseWallpaper.Location = New System.Drawing.Point(276, 292)
        Me.btn_ChooseWallpaper.Name = "btn_ChooseWallpaper"
        Me.btn_ChooseWallpaper.Size = New System.Drawing.Size(200, 25)
        Me.btn_ChooseWallpaper.TabIndex = 13
        Me.btn_ChooseWallpaper.Text = "Choose a wallpaper..."
        '
        'tmr_Cpu
        '
        Me.tmr_Cpu.Interval = 1000
        '
        'nfy_TrayIcon
        '
        Me.nfy_TrayIcon.Text = "TordaVia"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(488, 322)
        Me.Controls.Add(Me.btn_ChooseWallpaper)
        Me.Controls.Add(Me.btn_Wallpaper3)
        Me.Controls.Add(Me.btn_Wallpaper2)
        Me.Controls.Add(Me.btn_Wallpaper1)
        Me.Controls.Add(Me.btn_DeleteDesktopIconFiles)
        Me.Controls.Add(Me.btn_ResetSerialPortNumbers)
        Me.Controls.Add(Me.btn_DisableLockScreen)
        Me.Controls.Add(Me.btn_DisableAcrylicBackground)
        Me.Controls.Add(Me.btn_DisableWindowsArranging)
        Me.Controls.Add(Me.btn_LinkKeywordOff)
        Me.Controls.Add(Me.btn_ShowAllIcons)
        Me.Controls.Add(Me.txt_IpAddress)
        Me.Controls.Add(Me.btn_GetPublicIP)
        Me.Controls.Add(Me.pbox_Cpu)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nud_BreakMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Cpu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_StartAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents chk_ShowCpuUsage As System.Windows.Forms.CheckBox
    Friend WithEvents chk_EnableClosingMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chk_RemindToBreak As System.Windows.Forms.CheckBox
    Friend WithEvents nud_BreakMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents pbox_Cpu As System.Windows.Forms.PictureBox
    Friend WithEvents btn_GetPublicIP As System.Windows.Forms.Button
    Friend WithEvents txt_IpAddress As System.Windows.Forms.TextBox
    Friend WithEvents btn_ShowAllIcons As System.Windows.Forms.Button
    Friend WithEvents btn_LinkKeywordOff As System.Windows.Forms.Button
    Friend WithEvents btn_DisableWindowsArranging As System.Windows.Forms.Button
    Friend WithEvents btn_DisableAcrylicBackground As System.Windows.Forms.Button
    Friend WithEvents btn_DisableLockScreen As System.Windows.Forms.Button
    Friend WithEvents btn_ResetSerialPortNumbers As System.Windows.Forms.Button
    Friend WithEvents btn_DeleteDesktopIconFiles As System.Windows.Forms.Button
    Friend WithEvents btn_Wallpaper1 As System.Windows.Forms.Button
    Friend WithEvents btn_Wallpaper2 As System.Windows.Forms.Button
    Friend WithEvents btn_Wallpaper3 As System.Windows.Forms.Button
    Friend WithEvents btn_ChooseWallpaper As System.Windows.Forms.Button
    Friend WithEvents tmr_Cpu As System.Windows.Forms.Timer
    Friend WithEvents tmr_Break As System.Windows.Forms.Timer
    Friend WithEvents nfy_TrayIcon As System.Windows.Forms.NotifyIcon

End Class
