Option Explicit On
Imports System.Diagnostics 'per elevazione privilegi per "remove driver" e "change boot flag"

''' <summary>
''' Elevation helpers: a process lacking the Administrators role is relaunched with the "runas"
''' verb, and the current instance ends.
''' </summary>
Module Module_RestartAsAdministrator

    ''' <summary>
    ''' Command line handed to the elevated instance; set it before calling EnsureAdminPrivileges so
    ''' the new process receives it.
    ''' </summary>
    Friend RestartArguments As String = ""

    ' ====================================================================================================
    '   ENSURE ADMIN PRIVILEGES
    ' ====================================================================================================
    '   This functions ask if OK to restart and then restart in privileged mode
    '   Call it and if result = False then exit
    '   This is necessary for functions that require ADMIN permissions themselfs
    '       i.e.   FirewallDisable   FirewallRemoveWinHelper
    '   You can use this syntax, example:
    '
    '     If Not EnsureAdminPrivileges() Then Exit Sub
    '
    ' ====================================================================================================
    Friend Function EnsureAdminPrivileges() As Boolean
        ' Returns True when already elevated and False when the user declines or cancels the
        ' system elevation prompt; accepting both prompts never returns, because the process ends.
        If Not IsAdministrator() Then
            If Not CallUserPermission() Then Return False
        End If
        Return True
    End Function

    '-----
    Private Function CallUserPermission() As Boolean
        If MessageBox.Show("To change this property the administrator privileges are required." & vbCrLf & vbCrLf & "Restart with administrator privileges?",
                           "Message from WinHelper", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                           MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = Windows.Forms.DialogResult.Yes Then ' &H40000 = MB_TOPMOST
            ' Settings are saved and the tray icon hidden first, because End stops the process
            ' without the usual form closing.
            Save_INI()
            Form1.HideTrayIcon()
            Try
                RestartAsAdministrator()
            Catch ex As System.ComponentModel.Win32Exception ' the system elevation prompt was cancelled
                Form1.nfy_TrayIcon.Visible = True
                Return False
            End Try
            Return True ' NOT reached because of "End" in "RestartAsAdministrator"
        End If
        Return False
    End Function

    '=============================================================================================
    '   IS ADMINISTRATOR
    '=============================================================================================
    Private Function IsAdministrator() As Boolean
        Dim identity As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()

        Dim principal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(identity)
        ' Under UAC an administrator account running unelevated reports False here, so the prompt
        ' still appears.
        Return principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

    '=============================================================================================
    '   RESTART AS ADMINISTRATOR
    '=============================================================================================
    Private Sub RestartAsAdministrator()

        ' Find the executable path
        Dim ShellPath As String = System.Diagnostics.Process.GetCurrentProcess.MainModule.FileName

        'Now we have to change ProcessStartInfo so the Verb option is set to 'Runas'
        Dim startInfo As ProcessStartInfo = New ProcessStartInfo(ShellPath) 'exec process
        'Set the Verb to runas.  This is the key for getting admin privs
        startInfo.Verb = "runas"
        startInfo.Arguments = RestartArguments
        startInfo.UseShellExecute = True ' the "runas" verb works only with shell execute
        Process.Start(startInfo)

        End ' Close current app

    End Sub

End Module
