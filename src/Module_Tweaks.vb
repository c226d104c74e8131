' Applies Windows desktop tweaks, each as a Friend routine: some write a registry value, some call
' SystemParametersInfo, and some start external processes. Per-user registry changes under
' HKEY_CURRENT_USER end with RestartExplorerQuestion. Routines that change HKEY_LOCAL_MACHINE or
' run elevated tools first store their own name in RestartArguments, then exit early unless
' EnsureAdminPrivileges returns True. Wallpaper routines write the three embedded images to the
' Pictures folder before passing a path to SystemParametersInfo. Most tweaks report completion
' through ShowMessage.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.IO
Module Module_Tweaks
    ' this code was found here: https://stackoverflow.com/questions/35464935/how-to-change-desktop-wallpaper-in-c-sharp

    Private Const SPIF_UPDATEINIFILE As Integer = 1
    ''' <summary>
    ''' Combined in each call: UPDATEINIFILE saves the setting to the user profile, and SENDCHANGE
    ''' broadcasts it so running programs pick it up.
    ''' </summary>
    Private Const SPIF_SENDCHANGE As Integer = 2

    ''' <summary>
    ''' Two overloads let the same user32 function take a string (the wallpaper path) or an integer
    ''' as lpvParam; with CharSet.Auto the string is marshalled for the Unicode entry point.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Function SystemParametersInfo(uAction As Integer, uParam As Integer, lpvParam As String, fuWinIni As Integer) As Integer
    End Function

    <DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Function SystemParametersInfo(uAction As Integer, uParam As Integer, lpvParam As Integer, fuWinIni As Integer) As Integer
    End Function

    Const SPI_SETWINARRANGING As Integer = &H83
    Const SPI_SETDOCKMOVING As Integer = &H91

    ''' <summary>
    ''' Explorer reads this value when it starts, so the change shows only after a restart; the
    ''' routine therefore ends by offering one.
    ''' </summary>
    Friend Sub ShowAllIcons()
        Dim Path As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Explorer"
        Dim Name As String = "EnableAutoTray"

        My.Computer.Registry.SetValue(Path, Name, &H0, Microsoft.Win32.RegistryValueKind.DWord)
        ShowMessage(" Operation completed succesfully." & vbCrLf _
                  & " The tray area will show all the icons.")
        RestartExplorerQuestion()
    End Sub

    Friend Sub LinkKeyword_OFF()
        Dim Path As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Explorer"
        Dim Name As String = "link"

        Dim RegValue = New Byte() {&H0, &H0, &H0, &H0}

        ' Like ShowAllIcons, this writes to the current user's hive, which needs no elevation, and
        ' Explorer must restart before the change applies.
        My.Computer.Registry.SetValue(Path, Name, RegValue, Microsoft.Win32.RegistryValueKind.Binary)
        ShowMessage(" Operation completed succesfully." & vbCrLf _
                  & " The new links will be created without the ""link"" keyword.")
        RestartExplorerQuestion()
    End Sub

    Friend Sub DisableWindowsArranging()
        'Disable the arrangement of windows when you drag them to the border of the screen
        SystemParametersInfo(SPI_SETWINARRANGING, 0, 0, SPIF_UPDATEINIFILE Or SPIF_SENDCHANGE)

        ShowMessage(" Operation completed succesfully." & vbCrLf & vbCrLf _
                  & " Now windows will not be docked when dragging them to the desktop borders." _
                  & " And when a window is shaked all the other windows are unchanged.")
    End Sub

    Friend Sub DisableAcrylicBackground()
        ' The routine's name is stored before the privilege check; when EnsureAdminPrivileges
        ' returns False, nothing is written to HKEY_LOCAL_MACHINE, a hive that needs administrator
        ' rights.
        RestartArguments = "DisableAcrylicBackground"
        If EnsureAdminPrivileges() = False Then Exit Sub

        Dim Path As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Policies\Microsoft\Windows\System"
        Dim Name As String = "DisableAcrylicBackgroundOnLogon"

        My.Computer.Registry.SetValue(Path, Name, &H1, Microsoft.Win32.RegistryValueKind.DWord)
        ShowMessage(" Operation completed succesfully." & vbCrLf & vbCrLf _
                  & " Now the blur effect at logon is disabled.")
    End Sub


    Private Function PicturesPath() As String
        Return System.Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
    End Function

    ''' <summary>
    ''' Rewrites all three JPEG copies on every call, so the built-in names always resolve to a
    ''' file.
    ''' </summary>
    Private Sub CopyImagesFromResources()
        My.Resources.Resources.Wallpaper1.Save(PicturesPath() & "\Wallpaper1.jpg", ImageFormat.Jpeg)
        My.Resources.Resources.Wallpaper2.Save(PicturesPath() & "\Wallpaper2.jpg", ImageFormat.Jpeg)
        My.Resources.Resources.Wallpaper3.Save(PicturesPath() & "\Wallpaper3.jpg", ImageFormat.Jpeg)
    End Sub

    Friend Sub SetWallpaper(name As String)
        CopyImagesFromResources()
        ' An existing path is used as given; anything else is treated as a file name in Pictures,
        ' so "Wallpaper2.jpg" becomes "<Pictures>\Wallpaper2.jpg".
        If File.Exists(name) = False Then name = PicturesPath() & "\" & name
        SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, name, SPIF_UPDATEINIFILE Or SPIF_SENDCHANGE) 'works
    End Sub

    Private Const SPI_SETDESKWALLPAPER As Integer = 20

    Friend Sub ChooseWallpaper()
        Dim Dlg As New OpenFileDialog
        Dlg.InitialDirectory = PicturesPath()
        ' The filter also accepts .jpg and .tif, which its label does not show.
        Dlg.Filter = "Image files (*.jpeg;*.gif;*.png;*.bmp;*.tiff)|*.jpeg;*.jpg;*.gif;*.png;*.bmp;*.tiff;*.tif|All files (*.*)|*.*"
        If Dlg.ShowDialog() = DialogResult.OK Then
            ' SetWallpaper still refreshes the built-in copies even when a user file is chosen.
            If (File.Exists(Dlg.FileName)) Then
                SetWallpaper(Dlg.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every message uses the same caption and a single OK button.
    ''' </summary>
    Private Sub ShowMessage(message As String)
        MessageBox.Show(message, "Message from WinHelper", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
    End Sub

    Private Sub RestartExplorerQuestion()
        ' Only Yes restarts Explorer; No leaves the change pending until the next restart.
        If MessageBox.Show(" To complete this operation:" & vbCrLf & vbCrLf _
                         & "  - Select ""YES"" to close and restart the ""Explorer""." & vbCrLf & vbCrLf _
                         & "  - Select ""NO"" to restart the computer in a second time." _
                         , "Message from WinHelper", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.Yes Then
            RestartExplorer()
        End If
    End Sub

    Private Sub RestartExplorer()
        ' Processes are first filtered by name, so MainModule is read only for processes named
        ' explorer; each one whose module is explorer.exe is killed.
        For Each P As Process In Process.GetProcesses()
            If P.ProcessName.ToLower <> "explorer" Then Continue For
            If P.MainModule.ModuleName.ToLower.Contains("explorer.exe") Then P.Kill()
        Next
        ' it restarts automatically
    End Sub

    Friend Sub ScrollInactiveWindows()
        ' At moment to me does not work like expected, is different than I expect!
    End Sub

    Private Const SPI_SETTHREADLOCALINPUTSETTINGS As Integer = &H104F
    Private Const SPI_SETWHEELSCROLLCHARS As Integer = 109      'not verified
    Private Const SPI_SETWHEELSCROLLLINES As Integer = 105      'not verified
    Private Const SPI_SETMOUSEWHEELROUTING As Integer = &H201D  'not verified, does not work as expected

    Private Const SPI_SETSCREENSAVEACTIVE As Integer = 17
    Private Const SPI_SETSCREENSAVETIMEOUT As Integer = 15
    Private Const SPI_SETCURSORSHADOW As Integer = &H101B
    Private Const SPI_SETGRADIENTCAPTIONS As Integer = &H1009

    Private Const SPI_SETHOTTRACKING As Integer = &H100F
    Private Const SPI_SETLISTBOXSMOOTHSCROLLING As Integer = &H1007
    Private Const SPI_SETACTIVEWINDOWTRACKING As Integer = &H1001
    Private Const SPI_SETACTIVEWNDTRKZORDER As Integer = &H2003

    Private Const SPI_SETCLEARTYPE As Integer = &H1049
    Private Const SPI_SETDROPSHADOW As Integer = &H1025
    Private Const SPI_SETFLATMENU As Integer = &H1023
    Private Const SPI_SETFONTSMOOTHING As Integer = &H1025

    Private Const SPI_SETKEYBOARDDELAY As Integer = &H17
    Private Const SPI_SETKEYBOARDSPEED As Integer = &H8
    Private Const SPI_SETMOUSESPEED As Integer = &H71

    Private Const SPI_SETMOUSETRAILS As Integer = &H5D

    Friend Sub DisableLockScreen()
        RestartArguments = "DisableLockScreen"
        ' Same pattern as DisableAcrylicBackground: the name is stored first, and nothing is
        ' written unless the privilege check passes.
        If EnsureAdminPrivileges() = False Then Exit Sub

        Dim Path As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Policies\Microsoft\Windows\Personalization"
        Dim Name As String = "NoLockScreen"

        My.Computer.Registry.SetValue(Path, Name, &H1, Microsoft.Win32.RegistryValueKind.DWord)
        ShowMessage(" Operation completed succesfully." & vbCrLf & vbCrLf _
                  & " Now the lock screen at logon is disabled.")
    End Sub

    Friend Sub ResetSerialPortNumbers()
        Dim AppPath As String = Application.StartupPath & "\ComNameArbiterTool\"
        ' The tool build is picked to match the operating system's bitness as judged by IsWin64.
        If IsWin64() Then
            AppPath &= "ComNameArbiterTool_64.exe"
        Else
            AppPath &= "ComNameArbiterTool_32.exe"
        End If
        ' Checked before the privilege prompt, so a missing tool is reported without asking for
        ' elevation.
        If File.Exists(AppPath) = False Then
            ShowMessage(" Can not find the application ComNameArbiterTool." & vbCrLf & vbCrLf _
                      & " Verify that the 32 and 64 bit applications are" & vbCrLf _
                      & " in the ""ComNameArbiterTool"" folder.")
            Exit Sub
        End If
        RestartArguments = "ResetSerialPortNumbers"
        If EnsureAdminPrivileges() = False Then Exit Sub

        If File.Exists(AppPath) = True Then System.Diagnostics.Process.Start(AppPath)
    End Sub

    Friend Function IsWin64() As Boolean
        ' Both folders must exist for True; the paths are fixed to drive C, so the test depends on
        ' Windows living there.
        Const folderA As String = "c:\windows\syswow64"
        Const folderB As String = "c:\program files (x86)"
        If (Directory.Exists(folderA) And Directory.Exists(folderB)) Then Return True Else Return False
    End Function


    Friend Sub DeleteDesktoptIconFiles()
        RestartArguments = "DeleteDesktoptIconFiles"
        If EnsureAdminPrivileges() = False Then Exit Sub

        ' to do this action explorer must be not running, but to restart it with admin privileges, it must run
        ' to solve this problem, the privileges are asked one more time and explorer restarted at the end
        Dim Del = New ProcessStartInfo
        Del.FileName = "cmd.exe"
        ' The commands are joined with &&, so each runs only if the one before succeeded: kill the
        ' shell, change to the icon cache folder (cmd expands %homepath%), delete every iconcache*
        ' file, then start the shell again.
        Del.Arguments = "/c taskkill /f /im explorer.exe "
        Del.Arguments &= " && cd %homepath%\AppData\Local\Microsoft\Windows\Explorer"
        Del.Arguments &= " && del iconcache*"
        Del.Arguments &= " && explorer.exe"
        ' UseShellExecute must be False for RedirectStandardOutput to be allowed; the redirected
        ' output is never read.
        Del.UseShellExecute = False
        Del.RedirectStandardOutput = True

        Dim proc = New Process
        proc.StartInfo = Del
        proc.Start()

        ' Process.Start returns at once, so this message appears without waiting for the command
        ' chain to finish.
        ShowMessage(" Operation completed succesfully." & vbCrLf & vbCrLf _
                  & " The icon cache is cleared.")
    End Sub

End Module
