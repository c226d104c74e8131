Option Explicit On

Imports System.Environment
Imports System.IO
Imports System

Module Module_CreateShortcut

    Friend Sub CreateShortcutInStartUpFolder(Description As String)
        'NOTA bisogna aggiungere il riferimento da Progetto - Aggiungi riferimento
        'scheda "COM" cercare e aggiungere  "Windows Script Host Object Model " che compare come Windows Script Host (bisogna scrolldown e passare alla terza V di Versione)
        'NOTE serve a creare lo shortcut

        Dim shell As New IWshRuntimeLibrary.WshShellClass
        ' This is the per-user Startup folder; a shortcut placed here launches the program at
        ' logon.
        Dim stStartupDir As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        ' The shortcut is named after the product name, so calling this again overwrites the same
        ' file.
        Dim shortcut As IWshRuntimeLibrary.IWshShortcut = CType(shell.CreateShortcut(Path.Combine(stStartupDir, Application.ProductName) + ".lnk"), IWshRuntimeLibrary.IWshShortcut)
        shortcut.TargetPath = Application.ExecutablePath
        shortcut.WorkingDirectory = Application.StartupPath
        shortcut.Description = Description
        shortcut.Save()

    End Sub

    Friend Sub RemoveShortcutFromStartUpFolder(Description As String)
        'NOTA bisogna aggiungere il riferimento da Progetto - Aggiungi riferimento
        'scheda "COM" cercare e aggiungere  "Windows Script Host Object Model " che compare come Windows Script Host (bisogna scrolldown e passare alla terza V di Versione)
        'NOTE serve a creare lo shortcut
        Dim stStartupDir As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        ' Deletes by Description, so the name matches the created shortcut only when the product
        ' name is passed; a missing file raises no error.
        File.Delete(stStartupDir + "\" + Description + ".lnk")
    End Sub

End Module
