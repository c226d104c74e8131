Option Explicit On

''' <summary>
''' Main window: options are restored from the INI file at start and saved on closing, two timers
''' drive the CPU bar and the break reminder, and each button hands its job to a routine of the same
''' name. Command-line arguments let an instance that was restarted as administrator finish one
''' tweak.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Created on the first CPU tick and then reused, so each NextValue is measured against the
    ''' previous sample of the same counter.
    ''' </summary>
    Dim CpuCounter As PerformanceCounter

    ' ========================================================================================
    '   FORM 1 LOAD
    ' ========================================================================================
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set first, so anything that formats or parses through GCI during loading already sees
        ' the invariant culture; a test checks that it is this exact instance.
        GCI = Globalization.CultureInfo.InvariantCulture
        Me.Text = AppTitleAndVersion()
        SetButtonsStyle_Standard(Me)
        ' The tray icon reuses the form's icon and stays visible until HideTrayIcon runs while the
        ' form closes.
        nfy_TrayIcon.Icon = Me.Icon
        nfy_TrayIcon.Visible = True

        ' While the flag is False, every option handler returns at once. Load_INI can therefore
        ' tick boxes, for example StartAuto=True, without creating the startup shortcut; a test
        ' checks that no shortcut file appears.
        EventsAreEnabled = False
        Load_INI()
        EventsAreEnabled = True
        ' The loaded options take effect once, without creating the shortcut again.
        chk_ShowCpuUsage_CheckedChanged(Nothing, Nothing)
        ' Runs after the flag is restored, so the loaded minutes and checkbox start or leave the
        ' break timer exactly as saved.
        InitBreakReminder()

        ' An instance restarted as administrator receives the tweak to complete.
        For Each arg As String In My.Application.CommandLineArgs
            ' Each argument is compared exactly and case-sensitively, and unknown ones are
            ' ignored. The strings must stay identical to the names the tweaks put in
            ' RestartArguments, which the tests check (e.g. "DeleteDesktoptIconFiles").
            Select Case arg
                Case "DisableAcrylicBackground" : DisableAcrylicBackground()
                Case "DisableLockScreen" : DisableLockScreen()
                Case "ResetSerialPortNumbers" : ResetSerialPortNumbers()
                Case "DeleteDesktoptIconFiles" : DeleteDesktoptIconFiles()
            End Select
        Next
    End Sub

    ' ========================================================================================
    '   FORM 1 CLOSING
    ' ========================================================================================
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' AndAlso means the question is asked only when the option is on; answering No cancels the
        ' close and skips saving.
        If chk_EnableClosingMessage.Checked AndAlso MessageBox.Show("Do you want to close the program?", "Message from WinHelper", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        ' Saving happens only for a close that goes ahead; the location and options stored here
        ' come back at the next start.
        Save_INI()
        HideTrayIcon()
    End Sub

    Friend Sub HideTrayIcon()
        nfy_TrayIcon.Visible = False
    End Sub

    Private Sub nfy_TrayIcon_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nfy_TrayIcon.MouseClick
        ' Show, then Normal, then Activate brings back a form that was hidden or minimized and
        ' puts it in front.
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    ' ========================================================================================
    '   OPTIONS
    ' ========================================================================================
    Private Sub chk_StartAutomatically_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_StartAutomatically.CheckedChanged
        If Not EventsAreEnabled Then Exit Sub
        If chk_StartAutomatically.Checked Then
            ' Creation passes the title with version, while removal passes only the product name;
            ' the startup test expects both calls to address the same shortcut file.
            CreateShortcutInStartUpFolder(AppTitleAndVersion())
        Else
            RemoveShortcutFromStartUpFolder(Application.ProductName)
        End If
    End Sub

    Private Sub chk_ShowCpuUsage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_ShowCpuUsage.CheckedChanged
        If Not EventsAreEnabled Then Exit Sub
        ' Bar visibility and the timer both follow the checkbox, so unchecking stops sampling as
        ' well as hiding the bar.
        pbox_Cpu.Visible = chk_ShowCpuUsage.Checked
        tmr_Cpu.Enabled = chk_ShowCpuUsage.Checked
    End Sub

    Private Sub tmr_Cpu_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Cpu.Tick
        ' "_Total" is the combined instance across all processors.
        If CpuCounter Is Nothing Then CpuCounter = New PerformanceCounter("Processor", "% Processor Time", "_Total")
        ProgressBar_Cpu(pbox_Cpu, CpuCounter.NextValue())
    End Sub

    ''' <summary>
    ''' Also handles nud_BreakMinutes.ValueChanged, so changing the minutes restarts the countdown
    ''' immediately.
    ''' </summary>
    Private Sub chk_RemindToBreak_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_RemindToBreak.CheckedChanged, nud_BreakMinutes.ValueChanged
        If Not EventsAreEnabled Then Exit Sub
        InitBreakReminder()
    End Sub

    ''' <summary>
    ''' Starts the break timer anew with the chosen minutes, or stops it when the reminder is off.
    ''' </summary>
    Friend Sub InitBreakReminder()
        ' Stopping first makes every change restart the countdown from the full interval, not
        ' continue the old one.
        tmr_Break.Stop()
        ' Minutes become milliseconds: 7 gives 7 * 60000 = 420000. The product is Integer
        ' arithmetic, so it stays in range only up to 35791 minutes.
        tmr_Break.Interval = CInt(nud_BreakMinutes.Value) * 60000
        If chk_RemindToBreak.Checked Then tmr_Break.Start()
    End Sub

    Private Sub tmr_Break_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Break.Tick
        ' The timer stays stopped so only one banner appears per countdown; a test shows that
        ' clicking the banner starts it again with the chosen minutes.
        tmr_Break.Stop()
        Form2.Show()
    End Sub

    ' ========================================================================================
    '   BUTTONS
    ' ========================================================================================
    Private Sub btn_GetPublicIP_Click(sender As Object, e As EventArgs) Handles btn_GetPublicIP.Click
        ' The box is empty when no service answers, as a test checks.
        txt_IpAddress.Text = GetPublicIP()
    End Sub

    Private Sub btn_ShowAllIcons_Click(sender As Object, e As EventArgs) Handles btn_ShowAllIcons.Click
        ShowAllIcons()
    End Sub

    Private Sub btn_LinkKeywordOff_Click(sender As Object, e As EventArgs) Handles btn_LinkKeywordOff.Click
        LinkKeyword_OFF()
    End Sub

    Private Sub btn_DisableWindowsArranging_Click(sender As Object, e As EventArgs) Handles btn_DisableWindowsArranging.Click
        DisableWindowsArranging()
    End Sub

    Private Sub btn_DisableAcrylicBackground_Click(sender As Object, e As EventArgs) Handles btn_DisableAcrylicBackground.Click
        DisableAcrylicBackground()
    End Sub

    Private Sub btn_DisableLockScreen_Click(sender As Object, e As EventArgs) Handles btn_DisableLockScreen.Click
        DisableLockScreen()
    End Sub

    Private Sub btn_ResetSerialPortNumbers_Click(sender As Object, e As EventArgs) Handles btn_ResetSerialPortNumbers.Click
        ResetSerialPortNumbers()
    End Sub

    Private Sub btn_DeleteDesktopIconFiles_Click(sender As Object, e As EventArgs) Handles btn_DeleteDesktopIconFiles.Click
        DeleteDesktoptIconFiles()
    End Sub

    ''' <summary>
    ''' A test shows that the named picture is saved into the user's Pictures folder and applied
    ''' from there.
    ''' </summary>
    Private Sub btn_Wallpaper1_Click(sender As Object, e As EventArgs) Handles btn_Wallpaper1.Click
        SetWallpaper("Wallpaper1.jpg")
    End Sub

    Private Sub btn_Wallpaper2_Click(sender As Object, e As EventArgs) Handles btn_Wallpaper2.Click
        SetWallpaper("Wallpaper2.jpg")
    End Sub

    Private Sub btn_Wallpaper3_Click(sender As Object, e As EventArgs) Handles btn_Wallpaper3.Click
        SetWallpaper("Wallpaper3.jpg")
    End Sub

    Private Sub btn_ChooseWallpaper_Click(sender As Object, e As EventArgs) Handles btn_ChooseWallpaper.Click
        ChooseWallpaper()
    End Sub

End Class
