''' <summary>
''' Walks a control and all its nested children recursively, gives every Button the standard flat
''' style and a light grey background, and attaches mouse enter and leave handlers that swap between
''' the two shared colors. On leave, focus also moves to a group box on Form1.
''' </summary>
Module ButtonsStyleStandard
    Private ColorDefault As Color = Color.FromArgb(&HE6, &HE6, &HE6)
    Private ColorHover As Color = Color.FromArgb(&HF5, &HF5, &HF0)

    Friend Sub SetButtonsStyle_Standard(ByVal ctrl As Control)

        For Each c As Control In ctrl.Controls
            If TypeOf c Is Button Then
                Dim b As Button = DirectCast(c, Button)
                b.FlatStyle = FlatStyle.Standard

                b.BackColor = ColorDefault

                ' Handlers are only ever added, never removed, so a second call on the same tree
                ' attaches another copy of each.
                AddHandler c.MouseEnter, AddressOf All_Button_Hover_MouseEnter
                AddHandler c.MouseLeave, AddressOf All_Button_Hover_MouseLeave

            End If

            ' Get all child controls
            If c.Controls.Count > 0 Then
                SetButtonsStyle_Standard(c)
            End If
        Next
    End Sub

    Private Sub All_Button_Hover_MouseEnter(sender As Object, e As EventArgs)
        Dim b As Button = DirectCast(sender, Button)
        b.BackColor = ColorHover
    End Sub

    Private Sub All_Button_Hover_MouseLeave(sender As Object, e As EventArgs)
        Dim b As Button = DirectCast(sender, Button)
        b.BackColor = ColorDefault
        Form1.GroupBox1.Select() ' Exit from IP address text field
    End Sub

End Module
