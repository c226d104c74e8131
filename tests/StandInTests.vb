''' <summary>One test a job that reaches the parts of Windows the stand-ins in stubs/ replace.</summary>
Public Class StandInTests

    ''' <summary>
    ''' Folder where the wallpaper buttons are expected to save their pictures.
    ''' </summary>
    Private ReadOnly Pictures As String = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

    <Fact>
    Public Sub WallpaperButton_SavesTheImagesAndSetsTheChosenOne()
        Dim f = StartForm1()
        ' Waits until the report file mentions the wallpaper.
        Dim report = StandInReport(AddressOf f.btn_Wallpaper2.PerformClick, "wallpaper")
        Assert.Contains("SystemParametersInfo(20) wallpaper " & Pictures & "\Wallpaper2.jpg exists", report)
        f.Close()
    End Sub

    <Fact>
    Public Sub ChooseWallpaper_SetsThePictureChosenInTheDialog()
        Dim f = StartForm1()
        Dim picture = IO.Path.GetTempPath() & "chosen.png"
        ' An empty file is enough; the report only states that the path exists.
        IO.File.WriteAllText(picture, "")
        ' Polls for the file dialog, taken as the newest open form other than f. It types the path
        ' into the last ComboBox and presses the button labelled Open.
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x IsNot f)
                                   If dialog Is Nothing Then Exit Sub
                                   t.Stop()
                                   Dim fields = AllControls(dialog)
                                   fields.Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = picture
                                   CType(fields.First(Function(c) c.Text = "Open"), Button).PerformClick()
                               End Sub
            t.Start()
            Dim report = StandInReport(AddressOf f.btn_ChooseWallpaper.PerformClick, "wallpaper")
            Assert.Contains("wallpaper " & picture & " exists", report)
        End Using
        IO.File.Delete(picture)
        f.Close()
    End Sub

    Private Function AllControls(c As Control) As List(Of Control)
        ' Depth-first flattening, with each control listed before its children.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x))).ToList()
    End Function

    <Fact>
    Public Sub WindowsArranging_IsSwitchedOffThroughSystemParametersInfo()
        Dim f = StartForm1()
        Dim texts As List(Of String) = Nothing
        ' Captures both the message text and the report in one run.
        Dim report = StandInReport(Sub() texts = Answering(DialogResult.OK, AddressOf f.btn_DisableWindowsArranging.PerformClick), "SystemParametersInfo")
        Assert.Contains("SystemParametersInfo(131) value 0", report)
        Assert.Contains("Now windows will not be docked", texts.Single())
        f.Close()
    End Sub

    <Fact>
    Public Sub IconCache_RunsTheCommandAndSaysTheCacheIsCleared()
        Dim f = StartForm1()
        Dim texts As List(Of String) = Nothing
        Dim report = StandInReport(Sub() texts = Answering(DialogResult.OK, AddressOf f.btn_DeleteDesktopIconFiles.PerformClick), "cmd.exe")
        ' Mono splits the arguments as a shell would, so the backslashes of the folder do not arrive.
        Assert.Contains("cmd.exe /c taskkill /f /im explorer.exe && cd %homepath%", report)
        ' Checked apart from the first part, because the folder's backslashes do not arrive.
        Assert.Contains("Explorer && del iconcache* && explorer.exe", report)
        Assert.Contains("The icon cache is cleared.", texts.Single())
        Assert.Equal("DeleteDesktoptIconFiles", RestartArguments)
        f.Close()
    End Sub

    <Fact>
    Public Sub SerialPorts_AMissingToolIsReported()
        Dim f = StartForm1()
        ' Precondition: the tool folder is absent beside the program, so the missing-tool message
        ' is shown.
        Assert.False(IO.Directory.Exists(Application.StartupPath & "/ComNameArbiterTool"))
        Dim texts = Answering(DialogResult.OK, AddressOf f.btn_ResetSerialPortNumbers.PerformClick)
        Assert.Contains("Can not find the application ComNameArbiterTool.", texts.Single())
        f.Close()
    End Sub

    <Fact>
    Public Sub RestartArgument_RunsTheSerialPortToolBesideTheProgram()
        ' The program itself, started as the restarted administrator instance would be.
        Dim exe = IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location) & "/TordaVia.exe"
        Dim program As Process = Nothing
        Try
            ' The argument makes Load run the serial-port tweak; the report waits for a line
            ' containing " ran".
            Dim report = StandInReport(Sub() program = Process.Start("mono", """" & exe & """ ResetSerialPortNumbers"), " ran")
            Assert.Contains("ComNameArbiterTool_32.exe ran", report)
        Finally
            ' The started program keeps running otherwise, so it is always killed.
            program.Kill()
        End Try
    End Sub

End Class
