' Saves the main form's position and several option controls to a plain-text file of name=value
' lines beside the executable, and reads them back. Save_INI writes each setting through a
' TabString overload. Load_INI splits each line with ExtractParamName and sends the value to the
' control with that name. When loading finishes, LimitFormPosition runs GetMaxScreenBounds to fill
' the shared rectangle SB, then EnsureFormCompletelyVisible clamps the form inside it. The module
' also builds the title-and-version text.
Imports System.IO
Imports System.Globalization

Module Module_SaveLoad

    Friend EventsAreEnabled As Boolean
    ''' <summary>
    ''' Culture used to format Double values on save; the reading side parses with Val, which
    ''' recognises only a period as the decimal separator.
    ''' </summary>
    Friend GCI As CultureInfo

    Friend Function AppTitleAndVersion(Optional ByVal RemovePribevelPrefix As Boolean = False) As String
        Dim AppName As String = System.IO.Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath)
        Dim Title As String = Replace(AppName, "_", " ")
        If RemovePribevelPrefix Then Title = Replace(Title, "Pribevel ", "")
        Return Title & " - V" & GetVersionString()
    End Function


    Friend Function GetVersionString() As String
        Dim V() As String = Split(My.Application.Info.Version.ToString, ".")
        Dim Ver As String = V(0) & "." & V(1)
        If V(2) <> "0" Then
            Ver &= "." & V(2)
            If V(3) <> "0" Then Ver &= "." & V(3)
        End If
        Return Ver
    End Function

    ''' <summary>
    ''' Maximized and minimized forms are left alone, since their bounds are controlled by the
    ''' window state.
    ''' </summary>
    Friend Sub LimitFormPosition(ByVal f As System.Windows.Forms.Form)


        ' Move forms if completely out of screen bounds
        If f.WindowState = Windows.Forms.FormWindowState.Normal Then
            GetMaxScreenBounds()
            EnsureFormCompletelyVisible(f)
        End If
    End Sub

    ''' <summary>
    ''' Shared by the routines below and never reset, so each call widens it by union with the
    ''' current working areas; because it starts as an empty rectangle at the origin, the result
    ''' also spans the point (0,0).
    ''' </summary>
    Dim SB As Rectangle
    Private Sub GetMaxScreenBounds()
        For Each s As Screen In Screen.AllScreens
            SB = Rectangle.Union(SB, s.WorkingArea)
        Next
    End Sub
    Friend Function GetAllScreensRectangle() As Rectangle
        GetMaxScreenBounds()
        Return SB
    End Function

    ''' <summary>
    ''' Size is clamped first, to fit SB with a floor of 32x24, so the edge clamps that follow can
    ''' place the whole form. Example: SB spans x 0..1920, Left 1900, Width 400 gives Left =
    ''' Min(1900, 1520) = 1520. Left and top are clamped last, so they take priority.
    ''' </summary>
    Private Sub EnsureFormCompletelyVisible(ByVal frm As System.Windows.Forms.Form)
        With frm
            .Width = Math.Min(.Width, SB.Width)
            .Height = Math.Min(.Height, SB.Height)
            .Width = Math.Max(.Width, 32)
            .Height = Math.Max(.Height, 24)
            .Left = Math.Min(.Left, SB.Right - .Width)
            .Top = Math.Min(.Top, SB.Bottom - .Height)
            .Left = Math.Max(.Left, SB.Left)
            .Top = Math.Max(.Top, SB.Top)
        End With
    End Sub

    ''' <summary>
    ''' Looser variant: a form may stick out, but its left edge stays at least 100 px from SB's
    ''' right and bottom, and its right edge stays at least 150 px past SB's left.
    ''' </summary>
    Private Sub EnsureFormVisible(ByVal frm As System.Windows.Forms.Form)
        With frm
            .Width = Math.Min(.Width, SB.Width)
            .Height = Math.Min(.Height, SB.Height)
            .Width = Math.Max(.Width, 32)
            .Height = Math.Max(.Height, 24)
            .Left = Math.Min(.Left, SB.Right - 100)
            .Top = Math.Min(.Top, SB.Bottom - 100)
            .Left = Math.Max(.Left, SB.Left + 150 - .Width)
            .Top = Math.Max(.Top, SB.Top + 0)
        End With
    End Sub

    ''' <summary>
    ''' RestoreBounds holds the normal-state rectangle while the form is maximized or minimized, so
    ''' the saved position is the one the form returns to.
    ''' </summary>
    Friend Function GetFormRectangle(ByVal frm As System.Windows.Forms.Form) As Rectangle
        If frm.WindowState = FormWindowState.Normal Then
            Return frm.Bounds
        Else
            Return frm.RestoreBounds
        End If
    End Function


    ''' <summary>
    ''' The name is padded so values line up from column 23: "Form1_Top" (9 chars) gets "=" plus 13
    ''' spaces. With the NaN default, only the name is returned.
    ''' </summary>
    Private Function TabString(ByVal Name As String, Optional ByVal Value As Double = Double.NaN, Optional ByVal fmt As String = "") As String
        Dim TabL As Integer = Math.Max(0, 22 - Name.Length)
        If Double.IsNaN(Value) Then
            Return Name
        Else
            Return Name & "=" & StrDup(TabL, " ") & Value.ToString(fmt, GCI)
        End If
    End Function

    ''' <summary>
    ''' Value.ToString gives "True" or "False", which Load_INI compares against exactly.
    ''' </summary>
    Private Function TabString(ByVal Name As String, ByVal Value As Boolean) As String
        Dim TabL As Integer = Math.Max(0, 22 - Name.Length)
        Return Name & "=" & StrDup(TabL, " ") & Value.ToString
    End Function

    Private Function TabString(ByVal Name As String, ByVal Value As String) As String
        Dim TabL As Integer = Math.Max(0, 22 - Name.Length)
        Return Name & "=" & StrDup(TabL, " ") & Value
    End Function

    Private Function Val_Double(ByVal l As String) As Double
        ' Commas become periods before Val, so "1,5" yields 1.5.
        Return Val(l.Replace(",", "."))
    End Function

    Private Function Val_Int(ByVal l As String) As Integer
        ' Val stops at the first character it cannot read, and CInt then rounds the Double to an
        ' Integer.
        Return CInt(Val(l))
    End Function

    ''' <summary>
    ''' Example: "BreakMinutes=   45" returns "BreakMinutes" and leaves s as "45". A line without
    ''' "=" becomes all name and leaves s empty, so header lines match no Case.
    ''' </summary>
    Private Function ExtractParamName(ByRef s As String) As String
        Dim n As Integer = InStr(s, "=")
        If n > 0 Then
            ExtractParamName = Trim$(Left$(s, n - 1))
            s = Trim$(Mid$(s, n + 1))
        Else
            ExtractParamName = Trim$(s)
            s = ""
        End If
    End Function


    Friend Function AssemblyName() As String
        Return My.Application.Info.AssemblyName
    End Function


    ''' <summary>
    ''' If CreateText throws, sw stays Nothing and the Close in the second Try throws too; both
    ''' Catch blocks swallow their errors, so Save_INI never raises.
    ''' </summary>
    Friend Sub Save_INI()
        Dim FileName As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"

        ' Create text file
        Dim sw As StreamWriter = Nothing
        Try
            sw = File.CreateText(FileName)
            sw.WriteLine(" Program Params")
            sw.WriteLine("===========================================")

            Dim rect = GetFormRectangle(Form1)
            sw.WriteLine(TabString("Form1_Top", rect.Top))
            sw.WriteLine(TabString("Form1_Left", rect.Left))

            sw.WriteLine(TabString("StartAuto", Form1.chk_StartAutomatically.Checked))
            sw.WriteLine(TabString("ShowCpuUsage", Form1.chk_ShowCpuUsage.Checked))
            sw.WriteLine(TabString("EnableClosingMessage", Form1.chk_EnableClosingMessage.Checked))
            sw.WriteLine(TabString("RemindToBreak", Form1.chk_RemindToBreak.Checked))
            sw.WriteLine(TabString("BreakMinutes", Form1.nud_BreakMinutes.Value))


        Catch
        End Try
        Try
            sw.Close()
        Catch
        End Try
    End Sub

    Friend Sub Load_INI()
        ' Any failing statement is skipped, such as a BreakMinutes value outside the control's
        ' range, and reading carries on with the next line.
        On Error Resume Next

        Dim FileName As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"

        If My.Computer.FileSystem.FileExists(FileName) Then

            Dim l As String
            Dim sr As StreamReader = File.OpenText(FileName)
            Do While sr.EndOfStream = False

                l = sr.ReadLine
                Select Case ExtractParamName(l)
                    ' Saved coordinates are applied unchecked here and then pulled back on screen
                    ' by the LimitFormPosition call below.
                    Case "Form1_Top" : Form1.Top = Val(l)
                    Case "Form1_Left" : Form1.Left = Val(l)

                    ' A box is ticked only for the exact text "True"; any other value unticks it.
                    Case "StartAuto" : Form1.chk_StartAutomatically.Checked = (l = "True")
                    Case "ShowCpuUsage" : Form1.chk_ShowCpuUsage.Checked = (l = "True")
                    Case "EnableClosingMessage" : Form1.chk_EnableClosingMessage.Checked = (l = "True")
                    Case "RemindToBreak" : Form1.chk_RemindToBreak.Checked = (l = "True")
                    Case "BreakMinutes" : Form1.nud_BreakMinutes.Value = CInt(Val(l))

                End Select
            Loop
            sr.Close()
        End If

        ' Runs even when no file exists, so the form's starting position is clamped as well.
        LimitFormPosition(Form1)

    End Sub

End Module
