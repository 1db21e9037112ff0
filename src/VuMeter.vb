Imports System.Drawing
Imports System.Drawing.Drawing2D

Class VuMeter

    'CONTROLS
    Dim f As Font
    Dim rec As Rectangle
    Dim stringFormat As New StringFormat

    'VARIABLES
    Dim w, h As Int32    'Width and height of the control on the screen
    Dim b1 As LinearGradientBrush
    Dim b2 As Brush
    Dim db As Double
    Dim g As Graphics

    Private Color1 As Color = Color.FromArgb(255, 0, 0)
    Private Color2 As Color = Color.FromArgb(255, 200, 0)
    Private Color3 As Color = Color.FromArgb(100, 255, 0)

    ''' <summary>
    ''' ColorType 0 gives a red, yellow and green gradient. Red is at the top when vertical and at
    ''' the right when horizontal. ColorType 1 gives plain green through three equal stops.
    ''' </summary>
    Private Function CreateFillBrush(ByVal pbox As PictureBox, ByVal direction As LinearGradientMode, ByVal ColorType As Integer) As LinearGradientBrush
        Dim br As New LinearGradientBrush(pbox.ClientRectangle, Color.Black, Color.Black, direction)
        Dim cb As New ColorBlend

        Select Case ColorType
            Case 0
                If direction = LinearGradientMode.Vertical Then
                    cb.Colors = New Color() {Color1, Color2, Color3}
                Else
                    cb.Colors = New Color() {Color3, Color2, Color1}
                End If
                cb.Positions = New Single() {0.0F, 0.5F, 1.0F}
            Case 1
                cb.Colors = New Color() {Color3, Color3, Color3}
                cb.Positions = New Single() {0.0F, 0.5F, 1.0F}

        End Select

        br.InterpolationColors = cb
        Return br
    End Function

    ''' <summary>
    ''' Draws the level bar for Value into the box's image and shows it. With UseDecibel the bar
    ''' runs from MinDecibel to 0 dB (a Value of 0.1 is -20 dB, half of a -40..0 scale), else from
    ''' MinValue to 1; it grows to the right in a box wider than tall, else upwards. BarHeight is
    ''' the bar's thickness and TextHeight the font's height, both as fractions of the box's
    ''' height (of its width for the thickness of an upright bar). Text is written at the left
    ''' when ShowText is True.
    ''' </summary>
    Friend Sub Draw(ByVal pbox As PictureBox, ByVal Value As Double, ByVal MinValue As Double, ByVal UseDecibel As Boolean, ByVal MinDecibel As Double, ByVal ColorType As Integer, ByVal ShowText As Boolean, ByVal Text As String, ByVal TextHeight As Single, ByVal BarHeight As Single)
        InitPictureboxImage(pbox)
        w = pbox.Image.Width
        h = pbox.Image.Height
        Dim level As Double
        If UseDecibel Then
            db = VoltToDecibel(Value)
            level = (db - MinDecibel) / -MinDecibel
        Else
            level = (Value - MinValue) / (1 - MinValue)
        End If
        ' A Value of 0 gives -Infinity dB, which Max turns into an empty bar.
        level = Math.Max(0, Math.Min(1, level))

        If w > h Then
            b1 = CreateFillBrush(pbox, LinearGradientMode.Horizontal, ColorType)
            rec = New Rectangle(0, CInt(h * (1 - BarHeight) / 2), CInt(w * level), CInt(h * BarHeight))
        Else
            b1 = CreateFillBrush(pbox, LinearGradientMode.Vertical, ColorType)
            rec = New Rectangle(CInt(w * (1 - BarHeight) / 2), h - CInt(h * level), CInt(w * BarHeight), CInt(h * level))
        End If
        g = Graphics.FromImage(pbox.Image)
        g.Clear(pbox.BackColor)
        g.FillRectangle(b1, rec)
        If ShowText Then
            f = New Font("Arial", h * TextHeight, FontStyle.Bold, GraphicsUnit.Pixel)
            b2 = New SolidBrush(pbox.ForeColor)
            stringFormat.LineAlignment = StringAlignment.Center
            g.DrawString(Text, f, b2, New RectangleF(0, 0, w, h), stringFormat)
            f.Dispose()
            b2.Dispose()
        End If
        g.Dispose()
        b1.Dispose()
        ' Refresh paints at once: the MP3 conversion holds the UI thread while it reports progress.
        pbox.Refresh()
    End Sub

    'Convert method
    Private Function VoltToDecibel(ByRef v As Double) As Double
        ' This computes 20 * log10(v). A v of 1 gives 0 dB and 0.5 gives about -6 dB. A v of 0
        ' gives negative infinity, and a negative v gives NaN.
        VoltToDecibel = 20 * Math.Log(v, 10)
    End Function
End Class
