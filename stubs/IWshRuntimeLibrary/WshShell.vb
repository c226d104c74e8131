' Stand-in for the Windows Script Host Object Model (COM type library IWshRuntimeLibrary), which
' this machine lacks: a shortcut is saved as a plain text file holding its target, working folder
' and description.
Namespace IWshRuntimeLibrary

    Public Class WshShellClass
        Public Function CreateShortcut(PathLink As String) As Object
            Return New IWshShortcut With {.FullName = PathLink}
        End Function
    End Class

    Public Class IWshShortcut
        Public Property FullName As String
        Public Property TargetPath As String
        Public Property WorkingDirectory As String
        Public Property Description As String

        Public Sub Save()
            IO.File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory, "Description=" & Description})
        End Sub
    End Class

End Namespace
