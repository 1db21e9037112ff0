''' <summary>
''' A drawn slider: a rounded track with a rounded thumb, its Text and Value written on it. The mouse
''' (click or drag on the track, wheel) and the keys (arrows: SmallChange, PageUp/PageDown:
''' LargeChange, Home/End: the ends) move the value; a double-click returns it to DefaultValue.
''' Vertical bars have Maximum at the top.
''' </summary>
Public Class MyTrackBar
  Inherits Control

  ''' <summary>
  ''' Raised when Value changes, whether set by the code or by the user.
  ''' </summary>
  Public Event ValueChanged As EventHandler

  Property BorderRoundRectSize As Size = New Size(8, 8)
  Property LargeChange As UInteger = 5
  Property SmallChange As UInteger = 1
  ''' <summary>
  ''' 1 gives a linear track; above 1 the value grows as (fraction of the track) ^ Logaritmicity, so
  ''' the low values get more of the track.
  ''' </summary>
  Property Logaritmicity As Single = 1
  Property Orientation As Orientation = Orientation.Horizontal
  ''' <summary>
  ''' True: the text and value are always drawn; False: only while the mouse is over the bar or it
  ''' has the focus.
  ''' </summary>
  Property ShowTextAlways As Boolean
  Property TextColor As Color = Color.Black
  Property ThumbRoundRectSize As Size = New Size(12, 12)
  ''' <summary>
  ''' The thumb's length along the track, in pixels.
  ''' </summary>
  Property ThumbSize As Integer = 16
  ''' <summary>
  ''' Kept for the designer, which sets None; no ticks are drawn.
  ''' </summary>
  Property TickStyle As TickStyle
  Property Minimum As Integer
  Property Maximum As Integer = 100

  Private mDefaultValue As Integer
  Private mValue As Integer
  Private MouseIsOver As Boolean

  Public Sub New()
    SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
  End Sub

  ''' <summary>
  ''' The value a double-click returns to. A new bar also starts at it (the designer sets it before
  ''' Value, Maximum and Minimum, so a bar without a Value of its own, like Speed, starts there).
  ''' </summary>
  Property DefaultValue As Integer
    Get
      Return mDefaultValue
    End Get
    Set(value As Integer)
      mDefaultValue = value
      mValue = value
    End Set
  End Property

  ''' <summary>
  ''' Always within Minimum..Maximum: a value past an end is held at that end, also when the ends
  ''' are set after it.
  ''' </summary>
  Property Value As Integer
    Get
      Return Math.Max(Minimum, Math.Min(Maximum, mValue))
    End Get
    Set(value As Integer)
      Dim old As Integer = Me.Value
      mValue = Math.Max(Minimum, Math.Min(Maximum, value))
      If mValue = old Then Exit Property
      Invalidate()
      RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Set
  End Property

  '----------------------------------------------------------------------------------------------
  ' Mapping between the value and the fraction of the track (0 at Minimum, 1 at Maximum)
  '----------------------------------------------------------------------------------------------
  Private Function ValueToFraction(ByVal v As Integer) As Double
    Return ((v - Minimum) / (Maximum - Minimum)) ^ (1 / Logaritmicity)
  End Function

  Private Function FractionToValue(ByVal f As Double) As Integer
    f = Math.Max(0, Math.Min(1, f))
    Return Minimum + CInt((Maximum - Minimum) * f ^ Logaritmicity)
  End Function

  ''' <summary>
  ''' The fraction of the track under a mouse position; the thumb's centre follows the mouse.
  ''' </summary>
  Private Function PointToFraction(ByVal p As Point) As Double
    If Orientation = Orientation.Horizontal Then
      Return (p.X - ThumbSize / 2) / (Width - ThumbSize)
    Else
      Return (Height - ThumbSize / 2 - p.Y) / (Height - ThumbSize)
    End If
  End Function

  '----------------------------------------------------------------------------------------------
  ' Mouse and keys
  '----------------------------------------------------------------------------------------------
  Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
    MyBase.OnMouseDown(e)
    Focus()
    If e.Button = MouseButtons.Left Then Value = FractionToValue(PointToFraction(e.Location))
  End Sub

  Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
    MyBase.OnMouseMove(e)
    If e.Button = MouseButtons.Left Then Value = FractionToValue(PointToFraction(e.Location))
  End Sub

  Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
    MyBase.OnDoubleClick(e)
    Value = DefaultValue
  End Sub

  Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
    MyBase.OnMouseWheel(e)
    Value += Math.Sign(e.Delta) * CInt(SmallChange)
  End Sub

  Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
    MyBase.OnMouseEnter(e)
    MouseIsOver = True
    Invalidate()
  End Sub

  Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
    MyBase.OnMouseLeave(e)
    MouseIsOver = False
    Invalidate()
  End Sub

  Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
    MyBase.OnGotFocus(e)
    Invalidate()
  End Sub

  Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
    MyBase.OnLostFocus(e)
    Invalidate()
  End Sub

  Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
    MyBase.OnTextChanged(e)
    Invalidate()
  End Sub

  ''' <summary>
  ''' The arrow keys move the value instead of the focus.
  ''' </summary>
  Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
    Select Case keyData
      Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
        Return True
    End Select
    Return MyBase.IsInputKey(keyData)
  End Function

  Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
    MyBase.OnKeyDown(e)
    Select Case e.KeyCode
      Case Keys.Right, Keys.Up
        Value += CInt(SmallChange)
      Case Keys.Left, Keys.Down
        Value -= CInt(SmallChange)
      Case Keys.PageUp
        Value += CInt(LargeChange)
      Case Keys.PageDown
        Value -= CInt(LargeChange)
      Case Keys.Home
        Value = Minimum
      Case Keys.End
        Value = Maximum
    End Select
  End Sub

  '----------------------------------------------------------------------------------------------
  ' Drawing
  '----------------------------------------------------------------------------------------------
  Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
    MyBase.OnPaint(e)
    Dim g As Graphics = e.Graphics
    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
    Dim track As New Rectangle(0, 0, Width - 1, Height - 1)
    Using path As Drawing2D.GraphicsPath = RoundRect(track, BorderRoundRectSize), pen As New Pen(ForeColor)
      g.DrawPath(pen, path)
    End Using

    Dim f As Double = ValueToFraction(Value)
    Dim thumb As Rectangle
    If Orientation = Orientation.Horizontal Then
      thumb = New Rectangle(CInt(f * (Width - ThumbSize)), 2, ThumbSize, Height - 5)
    Else
      thumb = New Rectangle(2, CInt((1 - f) * (Height - ThumbSize)), Width - 5, ThumbSize)
    End If
    Using path As Drawing2D.GraphicsPath = RoundRect(thumb, ThumbRoundRectSize), brush As New SolidBrush(Color.FromArgb(110, ForeColor))
      g.FillPath(brush, path)
    End Using

    If Not (ShowTextAlways Or MouseIsOver Or Focused) Then Exit Sub
    Using brush As New SolidBrush(TextColor), sf As New StringFormat
      sf.Alignment = StringAlignment.Center
      sf.LineAlignment = StringAlignment.Center
      Dim s As String = Text & "  " & Value
      If Orientation = Orientation.Horizontal Then
        g.DrawString(s, Font, brush, track, sf)
      Else
        ' Vertical bars write bottom to top.
        g.TranslateTransform(0, Height)
        g.RotateTransform(-90)
        g.DrawString(s, Font, brush, New Rectangle(0, 0, Height, Width), sf)
        g.ResetTransform()
      End If
    End Using
  End Sub

  ''' <summary>
  ''' A rectangle with rounded corners; corner is the size of the ellipse of each corner.
  ''' </summary>
  Private Shared Function RoundRect(ByVal r As Rectangle, ByVal corner As Size) As Drawing2D.GraphicsPath
    Dim path As New Drawing2D.GraphicsPath
    path.AddArc(r.X, r.Y, corner.Width, corner.Height, 180, 90)
    path.AddArc(r.Right - corner.Width, r.Y, corner.Width, corner.Height, 270, 90)
    path.AddArc(r.Right - corner.Width, r.Bottom - corner.Height, corner.Width, corner.Height, 0, 90)
    path.AddArc(r.X, r.Bottom - corner.Height, corner.Width, corner.Height, 90, 90)
    path.CloseFigure()
    Return path
  End Function
End Class
