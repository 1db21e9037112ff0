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
      Using cursorsBrush As New SolidBrush(cursorsBackColor)
         g.FillRectangle(cursorsBrush, 0, 182, Width, Height - 182)
      End Using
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

   ''' <summary>
   ''' Writes the TA and the session time on their patches, then draws the needle for Value
   ''' (-45..75, 0 upright, positive to the right, 0.6 degrees a unit) with its shadows. While
   ''' RingingCounter > 0 the needle swings about Value, one step of 1.2 degrees smaller at each
   ''' swing; RingingType 1 (FAST) drops two steps a swing, so it settles in about half the time.
   ''' </summary>
   Private Sub DrawLine(ByVal Value As Single, ByVal g As Graphics)
      ' The patches lie above y = 182, where DrawMeter's band would fade them.
      Using patch As New SolidBrush(scaleBackColor)
         g.FillRectangle(patch, 8, 148, 104, 30)
         g.FillRectangle(patch, ClientSize.Width - 90, 148, 82, 30)
      End Using
      g.DrawString("TA " & TaValue.ToString("0.00", GCI), textFont2, textBrush2, 10, 151)
      g.DrawString(TimeString, textFont1, textBrush1, ClientSize.Width - 84, 155)

      ' angle2 is the swing's phase. Each paint moves it on by 30 degrees, so a swing to one side
      ' takes 6 paints, about 0.1 s at Timer1's 16 ms.
      If RingingCounter > 0 Then
         Dim halfSwing As Double = Math.Floor(angle2 / Math.PI)
         angle2 += 30 * Krad
         If Math.Floor(angle2 / Math.PI) > halfSwing Then RingingCounter -= If(RingingType = 1, 2, 1)
         If angle2 >= 2 * Math.PI Then angle2 -= CSng(2 * Math.PI)
         If RingingCounter <= 0 Then RingingCounter = 0 : angle2 = 0
      End If
      angle1 = (Value * 0.6F + RingingCounter * 1.2F * CSng(Math.Sin(angle2))) * Krad

      ' The pivot is 90 px below the face's bottom centre; the shadows fall to the lower right.
      Dim pivot As New PointF(ClientSize.Width / 2.0F, ClientSize.Height + 90)
      Dim tip As New PointF(pivot.X + 270 * CSng(Math.Sin(angle1)), pivot.Y - 270 * CSng(Math.Cos(angle1)))
      g.DrawLine(indicatorShadowBluePen, pivot.X + 7, pivot.Y, tip.X + 7, tip.Y + 4)
      g.DrawLine(indicatorShadowPen, pivot.X + 4, pivot.Y, tip.X + 4, tip.Y + 2)
      g.DrawLine(indicatorPen, pivot, tip)
   End Sub
End Class
