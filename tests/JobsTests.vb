Imports System.Reflection
Imports Microsoft.Win32

''' <summary>One test a job of the main window, through Form1 as the program starts it.</summary>
Public Class JobsTests

    <Fact>
    Public Sub Start_ShowsTitleStyledButtonsAndTrayIconThatBringsTheFormBack()
        ' Checks what Load sets up: title, button colour from the standard style, a visible tray
        ' icon and the shared culture.
        Dim f = StartForm1()
        Assert.Equal(AppTitleAndVersion(), f.Text)
        Assert.Equal(Color.FromArgb(&HE6, &HE6, &HE6), f.btn_ShowAllIcons.BackColor)
        Assert.True(f.nfy_TrayIcon.Visible)
        Assert.Same(Globalization.CultureInfo.InvariantCulture, GCI)

        f.WindowState = FormWindowState.Minimized
        ' The tray click handler is private, so reflection calls it with a simulated left click on
        ' a minimized form.
        GetType(Form1).GetMethod("nfy_TrayIcon_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.nfy_TrayIcon, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        f.Close()
    End Sub

    <Fact>
    Public Sub Settings_PositionAndOptionsComeBackAtTheNextStart()
        Dim f = StartForm1()
        f.Location = New Point(40, 30)
        f.chk_ShowCpuUsage.Checked = True
        f.chk_EnableClosingMessage.Checked = True
        f.chk_RemindToBreak.Checked = True
        f.nud_BreakMinutes.Value = 7
        ' The closing message is on, so the close only goes ahead when its box is answered Yes;
        ' that is also when Save_INI runs.
        Answering(DialogResult.Yes, AddressOf f.Close)

        ' keepSettings keeps the INI written by the previous close, so this start loads it.
        f = StartForm1(keepSettings:=True)
        Assert.Equal(New Point(40, 30), f.Location)
        ' This option was never changed, so it must stay unchecked after loading.
        Assert.False(f.chk_StartAutomatically.Checked)
        Assert.True(f.chk_ShowCpuUsage.Checked AndAlso f.pbox_Cpu.Visible AndAlso f.tmr_Cpu.Enabled)
        Assert.True(f.chk_EnableClosingMessage.Checked)
        Assert.True(f.chk_RemindToBreak.Checked AndAlso f.tmr_Break.Enabled)
        ' 7 minutes reload as 7 * 60000 = 420000 ms.
        Assert.Equal(7 * 60000, f.tmr_Break.Interval)
        Answering(DialogResult.Yes, AddressOf f.Close)
    End Sub

    <Fact>
    Public Sub Settings_LoadSkipsAnOutOfRangeValueAndTriggersNoHandler()
        ' A BreakMinutes of 0 is out of range, so the control keeps its default of 60. StartAuto
        ' loads as checked, but events are off during loading, so no shortcut may be created.
        IO.File.WriteAllLines(IniFile, {"BreakMinutes=          0", "StartAuto=             True"})
        ' Run from the root folder so that any shortcut created would be the file checked below.
        InRootFolder(Sub()
                         Dim f = StartForm1(keepSettings:=True)
                         Assert.Equal(60D, f.nud_BreakMinutes.Value)
                         Assert.True(f.chk_StartAutomatically.Checked)
                         Assert.False(IO.File.Exists("/TordaVia.lnk"))
                         f.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub ClosingMessage_NoKeepsTheFormOpen()
        Dim f = StartForm1()
        f.chk_EnableClosingMessage.Checked = True
        ' Exactly one box opens; answering No keeps the form visible.
        Assert.Equal(1, Answering(DialogResult.No, AddressOf f.Close).Count)
        Assert.True(f.Visible)
        Answering(DialogResult.Yes, AddressOf f.Close)
        ' Answering Yes lets the close finish and dispose the form.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub StartAutomatically_CreatesTheShortcutAndRemovesItByProductName()
        InRootFolder(Sub()
                         Dim f = StartForm1()
                         f.chk_StartAutomatically.Checked = True
                         ' The shortcut is saved as text lines, so its target can be checked as
                         ' "TargetPath=" plus the executable path.
                         Assert.Contains("TargetPath=" & Application.ExecutablePath, IO.File.ReadAllText("/TordaVia.lnk"))
                         f.chk_StartAutomatically.Checked = False
                         Assert.False(IO.File.Exists("/TordaVia.lnk"))
                         f.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub CpuUsage_BarIsFilledEverySecondUntilUnchecked()
        Dim f = StartForm1()
        f.chk_ShowCpuUsage.Checked = True
        ' Pumping messages for 1.5 s lets tmr_Cpu tick, so the bar has drawn an image.
        Pump(1500)
        Assert.True(f.pbox_Cpu.Visible)
        Assert.NotNull(f.pbox_Cpu.Image)
        f.chk_ShowCpuUsage.Checked = False
        Assert.False(f.tmr_Cpu.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub BreakReminder_ShowsTheBannerAndAClickOnItRestartsTheTimer()
        Dim f = StartForm1()
        f.nud_BreakMinutes.Value = 2
        f.chk_RemindToBreak.Checked = True
        Assert.Equal(2 * 60000, f.tmr_Break.Interval)
        ' The interval is checked first and then shortened so the test does not wait two minutes.
        f.tmr_Break.Interval = 100
        Pump(500)
        ' Single also checks that exactly one banner opened.
        Dim banner = Application.OpenForms.OfType(Of Form2).Single()
        Assert.False(f.tmr_Break.Enabled)

        ' OnMouseClick is protected, so reflection raises the click on the banner.
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(banner, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Assert.True(banner.IsDisposed)
        Assert.True(f.tmr_Break.Enabled)
        ' The click restarts the reminder from the numeric value, so the interval is back to 2 *
        ' 60000.
        Assert.Equal(2 * 60000, f.tmr_Break.Interval)
        f.chk_RemindToBreak.Checked = False
        Assert.False(f.tmr_Break.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub PublicIp_ButtonShowsTheAddressTheServiceSees()
        Dim f = StartForm1()
        f.btn_GetPublicIP.PerformClick()
        Assert.Equal("127.0.0.1", f.txt_IpAddress.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub PublicIp_IsEmptyWhenNoServiceAnswers()
        Dim proxy = Net.WebRequest.DefaultWebProxy
        ' Routes requests to port 9 on the local machine so no service answers; Finally restores
        ' the proxy for later tests.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
        Try
            Assert.Equal("", GetPublicIP())
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

    <Fact>
    Public Sub RegistryTweaks_WriteTheirValuesAndNameThemselvesForTheRestart()
        Const Explorer = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Explorer"
        Const Policies = "HKEY_LOCAL_MACHINE\SOFTWARE\Policies\Microsoft\Windows\"
        ' Opposite values are written first, so each assertion shows the tweak wrote its own
        ' value.
        Registry.SetValue(Explorer, "EnableAutoTray", 1)
        Registry.SetValue(Explorer, "link", New Byte() {1})
        Registry.SetValue(Policies & "System", "DisableAcrylicBackgroundOnLogon", 0)
        Registry.SetValue(Policies & "Personalization", "NoLockScreen", 0)
        Dim f = StartForm1()

        ' ShowAllIcons opens two boxes, both answered No.
        Assert.Equal(2, Answering(DialogResult.No, AddressOf f.btn_ShowAllIcons.PerformClick).Count)
        Assert.Equal(0, Registry.GetValue(Explorer, "EnableAutoTray", Nothing))
        Answering(DialogResult.No, AddressOf f.btn_LinkKeywordOff.PerformClick)
        Assert.Equal(New Byte() {0, 0, 0, 0}, Registry.GetValue(Explorer, "link", Nothing))
        Answering(DialogResult.OK, AddressOf f.btn_DisableAcrylicBackground.PerformClick)
        Assert.Equal(1, Registry.GetValue(Policies & "System", "DisableAcrylicBackgroundOnLogon", Nothing))
        ' The tweak names itself for the restart with the exact string Form1_Load matches.
        Assert.Equal("DisableAcrylicBackground", RestartArguments)
        Answering(DialogResult.OK, AddressOf f.btn_DisableLockScreen.PerformClick)
        Assert.Equal(1, Registry.GetValue(Policies & "Personalization", "NoLockScreen", Nothing))
        Assert.Equal("DisableLockScreen", RestartArguments)
        f.Close()
    End Sub

End Class
