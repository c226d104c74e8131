Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user would: Form1 started as the program starts it, message boxes
''' answered, and what the stand-ins report read back.
''' </summary>
Friend Module Ui

    Friend ReadOnly IniFile As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"

    ''' <summary>Shows a new Form1, from no saved settings unless keepSettings.</summary>
    Friend Function StartForm1(Optional keepSettings As Boolean = False) As Form1
        My.MyProject.Forms.Form1 = Nothing
        If Not keepSettings Then IO.File.Delete(IniFile)
        Dim f = My.MyProject.Forms.Form1
        f.Show()
        Pump(50)
        Return f
    End Function

    Friend Sub Pump(ms As Integer)
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < ms
    End Sub

    ''' <summary>
    ''' Runs action from the root folder: SpecialFolder.Startup is empty here, so the shortcut that
    ''' is created and the one that is removed both lead there.
    ''' </summary>
    Friend Sub InRootFolder(action As Action)
        Dim here = Environment.CurrentDirectory
        Environment.CurrentDirectory = "/"
        Try
            action()
        Finally
            Environment.CurrentDirectory = here
        End Try
    End Sub

    ''' <summary>Answers each message box that action opens with reply; returns their texts.</summary>
    Friend Function Answering(reply As DialogResult, action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToArray()
                                       texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                       box.DialogResult = reply
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>Lets the stand-ins report into a new file, and returns what they wrote once it holds expected.</summary>
    Friend Function StandInReport(action As Action, expected As String) As String
        Dim log = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("STUB_LOG", log)
        Try
            action()
            Dim sw = Stopwatch.StartNew()
            Do Until IO.File.ReadAllText(log).Contains(expected) OrElse sw.ElapsedMilliseconds > 20000
                Pump(100)
            Loop
            Return IO.File.ReadAllText(log)
        Finally
            Environment.SetEnvironmentVariable("STUB_LOG", Nothing)
            IO.File.Delete(log)
        End Try
    End Function

End Module
