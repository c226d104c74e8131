' Draws a CPU usage bar into a PictureBox's own bitmap. The left half fills with a green-to-orange
' gradient and the part past the middle with orange-to-red. The rest is painted in the control's
' background color, and the truncated percentage is written near the center. The bitmap is created
' on first use to match the client size, and the control is refreshed after each drawing.
Option Explicit On

Module Module_FillBars

    '------------------------------------------------------------------------------------------------------
    '   PROGRESS BAR - CPU LEVELS
    '------------------------------------------------------------------------------------------------------
    Friend Sub ProgressBar_Cpu(ByVal pbox As PictureBox, PercentualCPU As Double)
        If pbox.Image Is Nothing Then InitPictureboxImage(pbox)
        ' InitPictureboxImage skips a control whose client height is under 1, so nothing is drawn
        ' until the control has a size.
        If pbox.Image Is Nothing Then Exit Sub

        ' LIMITS
        '-----------------------------------------------------------------------------------------------------
        If PercentualCPU < 0 Then PercentualCPU = 0
        If PercentualCPU > 100 Then PercentualCPU = 100

        ' BRUSHES
        '-----------------------------------------------------------------------------------------------------
        Dim b As Drawing.Brush
        Dim r As Drawing.Rectangle, BrushLinear, BrushLinear2 As Drawing.Drawing2D.LinearGradientBrush
        r.X = 0
        r.Y = 0
        ' Both gradients span the same left-half rectangle, and a gradient brush tiles outside its
        ' rectangle, so the second fill starting at the center sees the orange-to-red run repeated
        ' there.
        r.Width = CInt(pbox.Width / 2) - 1
        r.Height = pbox.Height
        BrushLinear = New Drawing.Drawing2D.LinearGradientBrush(r, Drawing.Color.FromArgb(100, 255, 0), Drawing.Color.FromArgb(255, 200, 0), Drawing.Drawing2D.LinearGradientMode.Horizontal)
        BrushLinear2 = New Drawing.Drawing2D.LinearGradientBrush(r, Drawing.Color.FromArgb(255, 200, 0), Drawing.Color.FromArgb(255, 0, 0), Drawing.Drawing2D.LinearGradientMode.Horizontal)

        ' DATA
        '-----------------------------------------------------------------------------------------------------
        Dim LevelPixels = CInt(PercentualCPU * pbox.Width / 100)
        Dim CenterPixel = CInt(pbox.Width / 2)
        Dim g As System.Drawing.Graphics = Drawing.Graphics.FromImage(pbox.Image) 'Get the Graphics of the bitmap image

        If PercentualCPU <= 50 Then
            g.FillRectangle(BrushLinear, 0, 0, LevelPixels, pbox.ClientSize.Height) 'First Brush
        Else
            g.FillRectangle(BrushLinear, 0, 0, CenterPixel, pbox.ClientSize.Height) 'First Brush
            g.FillRectangle(BrushLinear2, CenterPixel, 0, LevelPixels - CenterPixel, pbox.ClientSize.Height) 'Second Brush
        End If

        ' ERASE GREY TAIL
        '-----------------------------------------------------------------------------------------------------
        b = New Drawing.SolidBrush(pbox.BackColor)
        ' The bitmap is reused between calls, so painting from the level to the right edge erases
        ' any longer bar left by an earlier call.
        g.FillRectangle(b, LevelPixels, 0, pbox.ClientSize.Width - LevelPixels, pbox.ClientSize.Height)


        Dim oFont As System.Drawing.Font = New Drawing.Font("Tahoma", pbox.ClientSize.Height - 2, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
        '-----------------------------------------------------------------------------------------------------
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        ' Int truncates and Str adds a leading space for non-negative values, so 75.8 is shown as
        ' " 75%". The text starts 17 pixels left of center in a font two pixels shorter than the
        ' client height.
        g.DrawString(Str(Int(PercentualCPU)) + "%", oFont, Drawing.Brushes.Black, CInt(pbox.Width / 2 - 17), -2)
        g.Dispose()
        oFont.Dispose()
        b.Dispose()
        BrushLinear.Dispose()
        BrushLinear2.Dispose()
        '-----------------------------------------------------------------------------------------------------
        pbox.Refresh()

    End Sub

    Friend Sub InitPictureboxImage(ByVal pbox As PictureBox)
        With pbox
            If .ClientSize.Height < 1 Then
                Exit Sub
            End If
            ' The size is fixed here; later calls reuse this bitmap as long as Image is set.
            .Image = New Bitmap(.ClientSize.Width, .ClientSize.Height)
        End With
    End Sub

End Module
