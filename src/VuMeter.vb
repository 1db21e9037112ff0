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

    Friend Sub Draw(ByVal pbox As PictureBox, ByVal Value As Double, ByVal MinValue As Double, ByVal UseDecibel As Boolean, ByVal MinDecibel As Double, ByVal ColorType As Integer, ByVal ShowText As Boolean, ByVal Text As String, ByVal TextHeight As Single, ByVal BarHeight As Single)
    End Sub

    'Convert method
    Private Function VoltToDecibel(ByRef v As Double) As Double
        ' This computes 20 * log10(v). A v of 1 gives 0 dB and 0.5 gives about -6 dB. A v of 0
        ' gives negative infinity, and a negative v gives NaN.
        VoltToDecibel = 20 * Math.Log(v, 10)
    End Function
End Class
