' Shows a semi-transparent blue banner as a break reminder, as wide as all screens together and
' placed at the bottom, with a message that scrolls by rotating its text on a timer. Clicking the
' form, either picture box or the label asks Form1 to restart its break reminder and then closes
' the banner.
Option Explicit On

Imports Microsoft.Win32


Public Class Form2

    Dim LabelText As String = "   "

    ' ========================================================================================
    '   FORM 2 LOAD
    ' ========================================================================================
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenAsReminder()

    End Sub


    ' ========================================================================================
    '   CONTROLS CLICK
    ' ========================================================================================
    Private Sub Controls_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick, PictureBox1.MouseClick, PictureBox2.MouseClick, Label1.MouseClick
        Form1.InitBreakReminder()
        Me.Close()
    End Sub

    ' ========================================================================================
    '   REMINDER
    ' ========================================================================================
    Private Sub OpenAsReminder()
        Me.Opacity = 0.7
        Me.ForeColor = Color.Gold
        Me.BackColor = Color.Blue

        Me.Width = GetAllScreensRectangle.Width

        ' Since the width was just set to the full width, Left comes out as 0, and Top puts the
        ' form's bottom edge on the bottom of the combined screen rectangle.
        Me.Left = GetAllScreensRectangle.Width - Me.Width
        Me.Top = GetAllScreensRectangle.Height - Me.Height
        Label1.Font = New System.Drawing.Font("Lucida Console", 50.0!)
        Label1.Width = Me.Width + 240
        LabelText = ""
        For I = 1 To 6
            LabelText = LabelText & "- - - Remember to take a break! "
        Next
        Timer1.Interval = 250
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Moves the first character to the end on each tick, so the 192-character text (six copies
        ' of 32 characters) scrolls one character left every 250 ms.
        LabelText = LabelText.Substring(1) & LabelText(0)
        Label1.Text = LabelText
    End Sub

End Class
