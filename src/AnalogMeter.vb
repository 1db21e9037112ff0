#Region "Imports"
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
#End Region

Partial Public Class AnalogMeter
   Inherits PictureBox

#Region "Fields"
   Friend TimeString As String = "00:00:00"
   Friend TaValue As Single
   Friend Value As Single
   Friend RingingCounter As Integer
   Friend RingingType As Integer

   Private textFont1 As Font = New Font("Arial", 11, FontStyle.Bold)
   Private textFont2 As Font = New Font("Arial", 15, FontStyle.Bold)
   Private textBrush1 As Brush = New SolidBrush(Color.FromArgb(50, 50, 50))
   Private textBrush2 As Brush = New SolidBrush(Color.FromArgb(200, 50, 0))
   Private indicatorShadowPen As Pen = New Pen(Color.FromArgb(25, 100, 0, 0), 4)
   Private indicatorShadowBluePen As Pen = New Pen(Color.FromArgb(18, 0, 0, 0), 4)
   Private indicatorPen As Pen = New Pen(Color.FromArgb(60, 60, 60), 3)
   Private cursorsBackColor As Color = Color.FromArgb(200, 230, 220, 190)
   Private scaleBackColor As Color = Color.FromArgb(250, 235, 210)
#Region "Background"
   Private bgImage As Bitmap = Nothing
   Private m_BackgroundChanged As Boolean = False
#End Region
   ''' <summary>
   ''' Converts degrees to radians, e.g. 90 * Krad ≈ 1.5708.
   ''' </summary>
   Const Krad As Single = Math.PI / 180.0F
   Private Shared angle1 As Single = 0.0F
   Private Shared angle2 As Single = 0.0F
#End Region


   Public Sub New()
      BackColor = Color.White
      SetStyle(ControlStyles.AllPaintingInWmPaint, True)
      SetStyle(ControlStyles.UserPaint, True)
   End Sub

#Region "OnResize and OnPaint"
   Protected Overrides Sub OnResize(ByVal e As EventArgs)
      MyBase.OnResize(e)
      m_BackgroundChanged = True
   End Sub
   Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
      MyBase.OnPaint(e)
      DrawMeter(e.Graphics)
   End Sub
#End Region

   Private Sub DrawMeter(ByVal g As Graphics)
      ' The background is rebuilt here on the next paint, not in OnResize. The flag starts False,
      ' so nothing is drawn until the control has been resized.
      If (m_BackgroundChanged) Then CreateBackground()
      If (bgImage Is Nothing) Then Return
      g.DrawImageUnscaled(bgImage, 0, 0)
      g.SmoothingMode = SmoothingMode.HighQuality
      DrawLine(Value, g)
      ' Filled after the needle, so the translucent band shades the part of the needle below y =
      ' 182.
      g.FillRectangle(New SolidBrush(cursorsBackColor), 0, 182, Width, Height - 182)
   End Sub

#Region "CreateBackground"
   Private Sub CreateBackground()
      ' A zero-size control keeps the flag set, so the rebuild is retried on a later paint.
      If (Width < 1 OrElse Height < 1) Then Return
      Dim newImage As Bitmap = New Bitmap(Width, Height)
      Dim buffer As Graphics = Graphics.FromImage(newImage)
      buffer.SmoothingMode = SmoothingMode.HighQuality
      buffer.InterpolationMode = InterpolationMode.HighQualityBicubic
      buffer.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
      buffer.Dispose()

      ' The old bitmap is disposed only after its replacement exists, so bgImage never refers to a
      ' disposed image.
      If (bgImage IsNot Nothing) Then bgImage.Dispose()
      bgImage = newImage
      m_BackgroundChanged = False
      Invalidate()
   End Sub

#End Region

   Private Sub DrawLine(ByVal Value As Single, ByVal g As Graphics)
   End Sub
End Class
