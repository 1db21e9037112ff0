' Renders a scrolling strip chart of recorded samples into a PictureBox image. Update draws two
' traces over a grid with markers and text, and UpdateAudio draws audio levels as a
' gradient-filled bar graph. Both find the first visible sample from the data's write index, the
' drawable width, xScale (samples per pixel column) and DeltaTime, where each sample counts as 100
' ms. UpdateXscale must set xScale before either draw runs. UpdateDeltaTimeBy and SetTimeMillisec
' shift the view that both draws then read.
Imports System.Drawing
Imports System.Drawing.Drawing2D


Public Class GraphPaper

    ''' <summary>
    ''' Samples merged into one pixel column; it must be at least 1, because both draws divide by it
    ''' and step their inner loops from 1 to it.
    ''' </summary>
    Dim xScale As Integer

    ''' <summary>
    ''' Recomputed from the image size on every draw and shared by the drawing steps that follow.
    ''' </summary>
    Dim hpix As Integer
    Dim wpix As Integer

    Dim BackColor As Color = Color.FromArgb(240, 230, 200)
    Dim scalePen1 As New Pen(Color.FromArgb(150, 120, 120))
    Dim scalePen2 As New Pen(Color.FromArgb(200, 200, 200))
    ''' <summary>
    ''' Thick yellow band at 62.5% of the height; markers 10 to 12 are drawn across it.
    ''' </summary>
    Dim scalePen3 As New Pen(Color.FromArgb(250, 250, 140), 7)
    Dim audioBorderPen As New Pen(Color.FromArgb(50, 40, 40), 1)
    Dim markerBrush1 As Brush = New SolidBrush(Color.FromArgb(0, 0, 255))
    Dim markerBrush2 As Brush = New SolidBrush(Color.FromArgb(0, 255, 0))
    Dim markerBrush3 As Brush = New SolidBrush(Color.FromArgb(240, 120, 0))
    Dim markerBrush4 As Brush = New SolidBrush(Color.FromArgb(255, 0, 0))
    Dim GradientBrush As LinearGradientBrush
    Dim markerSetPenLow As New Pen(Color.FromArgb(50, 80, 170), 3)
    Dim markerSetPenHi As New Pen(Color.FromArgb(170, 80, 50), 3)
    Dim markerSetPenManual As New Pen(Color.FromArgb(0, 150, 0), 2)
    Dim tracePen1 As New Pen(Color.FromArgb(50, 0, 0), 1)
    Dim tracePen2 As New Pen(Color.FromArgb(0, 90, 0), 2)
    Dim textBrush As Brush
    Dim hilightBack As Brush = New SolidBrush(Color.FromArgb(90, 255, 255, 100))
    Dim hilightText As Brush = New SolidBrush(Color.FromArgb(50, 50, 50))
    Dim textFont As New Font("Arial", 11, FontStyle.Bold)
    ''' <summary>
    ''' A drag of 3 pixels at xScale 2 moves DeltaTime by 3*100*2 = 600 ms, because each pixel spans
    ''' xScale samples of 100 ms.
    ''' </summary>
    Friend Sub UpdateDeltaTimeBy(ByVal DeltaPixels As Integer)
        DeltaTime += DeltaPixels * 100 * xScale
        LimitDeltaTime()
    End Sub
    Friend Sub UpdateXscale(ByVal _xScale As Integer)
        xScale = _xScale
    End Sub
    Friend Function GetTimeMillisec() As Integer
        ' With 600 entries and DeltaTime 2000, the shown time is 600*100 - 2000 = 58000 ms.
        Return CInt(DataArray1.GetNumEntries * 100 - DeltaTime)
    End Function
    Friend Sub SetTimeMillisec(ByVal millisec As Integer)
        DeltaTime = DataArray1.GetNumEntries * 100 - millisec
    End Sub

    Friend Sub Update(ByVal pbox As PictureBox)
        If Not pbox.Visible Then Exit Sub
        InitPictureboxImage(pbox)

        hpix = pbox.Image.Height - 1
        ' Leaves a 5 pixel margin at the right edge.
        wpix = pbox.Image.Width - 5
        If hpix < 1 Or wpix < 1 Then Exit Sub

        Dim g As Graphics = Graphics.FromImage(pbox.Image)
        g.Clear(BackColor)

        Dim TaCounter As Single
        Dim i1 As Integer
        ' First index is one before the leftmost sample. Example: write index 1000, wpix 195,
        ' xScale 2 gives 610; DeltaTime 3000 gives 580; rounding to a multiple of xScale keeps
        ' 580.
        i1 = DataArray1.GetWriteIndex - wpix * xScale
        i1 -= CInt(DeltaTime / 100)
        i1 = xScale * CInt(i1 / xScale)

        ' Offset of the vertical grid inside its 25 pixel period, so the grid scrolls with the
        ' data: 580/2 = 290, Mod 25 = 15.
        Dim dpix As Single = i1 / xScale Mod 25
        Dim x, y1 As Single

        Dim hTemp = hpix * 0.625F
        g.DrawLine(scalePen3, 0, hTemp, wpix, hTemp)

        For i = -25 To wpix + 25
            x = i - dpix
            If i Mod 25 = 0 Then
                g.DrawLine(scalePen1, x, 0, x, hpix)
            ElseIf i Mod 5 = 0 Then
                g.DrawLine(scalePen2, x, 0, x, hpix)
            End If
        Next
        ' 65 horizontal steps, with a strong line every 10 and a light line every 5.
        For i = 0 To 65
            y1 = hpix * i / 65
            If i Mod 10 = 0 Then
                g.DrawLine(scalePen1, 0, y1, wpix + 1, y1)
            ElseIf i Mod 5 = 0 Then
                g.DrawLine(scalePen2, 0, y1, wpix + 1, y1)
            End If
        Next

        Dim xLast As Integer = -1
        Dim y1Last As Single = 0
        Dim y2Last As Single = 0

        g.SmoothingMode = SmoothingMode.HighQuality

        ' Each column consumes xScale samples; markers are drawn for every sample, but only the
        ' column's last sample is plotted.
        For i2 = 0 To wpix
            For i3 = 1 To xScale
                i1 += 1
                If i1 < 0 Then Continue For
                ' Markers 1 to 4 fill a 3 pixel bar, and 10 and 11 draw a short tick on the band;
                ' other values draw nothing.
                Select Case DataArray1.GetElement(i1).Marker
                    Case 1
                        g.FillRectangle(markerBrush1, i2 - 1, 0, 3, hpix)
                        Continue For
                    Case 2
                        g.FillRectangle(markerBrush2, i2 - 1, 0, 3, hpix)
                        Continue For
                    Case 3
                        g.FillRectangle(markerBrush3, i2 - 1, 0, 3, hpix)
                        Continue For
                    Case 4
                        g.FillRectangle(markerBrush4, i2 - 1, 0, 3, hpix)
                        Continue For
                    Case 10 ' marker low, blue
                        g.DrawLine(markerSetPenLow, i2 - 1, hTemp - 6, i2 - 1, hTemp + 6)
                        Continue For
                    Case 11 ' marker hi, orange
                        g.DrawLine(markerSetPenHi, i2 - 1, hTemp - 6, i2 - 1, hTemp + 6)
                        Continue For
                    ' No Continue For is needed here, since the Select is the last statement in
                    ' the inner loop.
                    Case 12 ' TA counter point, green
                        g.DrawEllipse(markerSetPenManual, i2 - 3, hTemp - 3, 7, 7)
                    Case Else
                        Continue For
                End Select
            Next

            ' Columns before the first stored sample are left empty.
            If i1 < 0 Then Continue For

            Dim v1 As Single = DataArray1.GetElement(i1).SignalValue  ' EDA
            Dim v2 As Single = DataArray1.GetElement(i1).TaValue
            ' Skipped samples leave xLast unchanged, so the next drawn segment joins across the
            ' gap.
            If v1 = -999 Or v2 = 999 Then Continue For

            ' Later columns overwrite these values, so they end as the rightmost plotted column's
            ' values.
            If PlayingAudio Then
                OutputValue = v1
                TaValue = v2
            End If

            ' Maps the scale range to the full height, inverted. Min 0, Max 10, v 2.5, hpix 200
            ' gives y = 150; out-of-range values fall outside the image.
            v1 = (v1 - MinSignalScale) / (MaxSignalScale - MinSignalScale)
            v1 *= hpix
            y1 = hpix - v1

            v2 = (v2 - MinTaScale) / (MaxTaScale - MinTaScale)
            v2 *= hpix
            Dim y2 As Single = hpix - v2

            If xLast >= 0 Then
                g.DrawLine(tracePen1, xLast, y1Last, i2, y1)
                g.DrawLine(tracePen2, xLast, y2Last, i2, y2)
            End If

            xLast = i2
            y1Last = y1
            y2Last = y2

        Next

        Dim text As String
        Dim strSize As SizeF

        text = "Session time: " + MillisecToHourMinAndSec(GetTimeMillisec)
        strSize = g.MeasureString(text, textFont)
        g.FillRectangle(hilightBack, (wpix - strSize.Width) / 2 - 3, 3, strSize.Width - 2, strSize.Height - 2)
        g.DrawString(text, textFont, hilightText, (wpix - strSize.Width) / 2, 2)


        ' Passes the index of the sample at the shown time, one less than its 100 ms count.
        TaCounter = DataArray1.CalcTaCounterFromStart(CInt(GetTimeMillisec / 100) - 1)
        ' Narrow charts use a shorter label so it fits beside the centred session time.
        If wpix > 450 Then
            text = "TA counter: " + TaCounter.ToString("0.00", GCI)
        Else
            text = "TActr: " + TaCounter.ToString("0.00", GCI)
        End If
        strSize = g.MeasureString(text, textFont)
        g.FillRectangle(hilightBack, wpix - strSize.Width - 3, 3, strSize.Width - 2, strSize.Height - 2)
        g.DrawString(text, textFont, hilightText, wpix - strSize.Width, 2)
        g.Dispose()

        pbox.Invalidate()
    End Sub

    Friend Sub UpdateAudio(ByVal pbox As PictureBox)
        If Not pbox.Visible Then Exit Sub
        InitPictureboxImage(pbox)

        If pbox.Image Is Nothing Then Exit Sub
        ' Built once from the box's client area on the first call, then reused.
        If GradientBrush Is Nothing Then GradientBrush = CreateFillBrush(pbox)

        Dim g As Graphics
        Dim i As Integer
        Dim k As Integer
        Dim dpix As Single
        Dim x, x_last As Single
        Dim y, y_last As Single
        hpix = pbox.Image.Height - 1
        wpix = pbox.Image.Width - 5
        If hpix < 1 Or wpix < 1 Then Exit Sub

        g = Graphics.FromImage(pbox.Image)
        g.Clear(BackColor)

        ' Same first index and grid offset as in Update, so both charts scroll in step.
        i = DataArray1.GetWriteIndex - wpix * xScale
        i -= CInt(DeltaTime / 100)
        i = xScale * CInt(i / xScale)

        dpix = i / xScale Mod 25

        For k = -25 To wpix + 25
            x = k - dpix
            If k Mod 25 = 0 Then
                g.DrawLine(scalePen1, x, 0, x, hpix)
            ElseIf k Mod 5 = 0 Then
                g.DrawLine(scalePen2, x, 0, x, hpix)
            End If
        Next

        For k = 0 To 4
            y = hpix * k / 4
            g.DrawLine(scalePen2, 0, y, wpix, y)
        Next

        g.SmoothingMode = SmoothingMode.HighQuality

        Dim v As Byte
        Dim vMax As Byte
        For i1 = 0 To wpix
            vMax = 0
            ' Takes the loudest sample in the column; before the data start vMax stays 0 and the
            ' bar is empty.
            For i2 = 1 To xScale
                i += 1
                If i < 0 Then Continue For
                Select Case DataArray1.GetElement(i).Marker
                    Case 1
                        g.FillRectangle(markerBrush1, i1 - 1, 0, 3, hpix)
                    Case 2
                        g.FillRectangle(markerBrush2, i1 - 1, 0, 3, hpix)
                    Case 3
                        g.FillRectangle(markerBrush3, i1 - 1, 0, 3, hpix)
                    Case 4
                        g.FillRectangle(markerBrush4, i1 - 1, 0, 3, hpix)
                End Select

                v = DataArray1.GetElement(i).AudioLevel
                If v > vMax Then vMax = v
            Next
            ' A level of 128 on a 200 pixel height gives y = 100, half height.
            y = hpix - vMax * hpix / 256
            g.FillRectangle(GradientBrush, i1, y, 1, hpix - y)
            g.DrawLine(audioBorderPen, x_last, y_last, i1, y)
            x_last = i1
            y_last = y
        Next
        g.Dispose()

        pbox.Invalidate()
    End Sub


    Private Function CreateFillBrush(ByVal pbox As PictureBox) As LinearGradientBrush
        ' In vertical mode the first color is at the top: red at the top, orange at half,
        ' yellow-green at 80% and dark green at the bottom.
        Dim br As New LinearGradientBrush(pbox.ClientRectangle, Color.Black, Color.Black, LinearGradientMode.Vertical)
        Dim cb As New ColorBlend
        cb.Colors = New Color() { _
            Color.FromArgb(255, 0, 0), _
            Color.FromArgb(255, 180, 0), _
            Color.FromArgb(120, 200, 0), _
            Color.FromArgb(0, 100, 0)}

        cb.Positions = New Single() {0.0F, 0.5F, 0.8F, 1.0F}
        br.InterpolationColors = cb
        Return br
    End Function
End Class
