''' <summary>
''' A TextBox that holds a number: NumericValue follows the typed text (invariant culture), held
''' within MinValue..MaxValue. The Up/Down keys step it by ArrowsIncrement and the mouse wheel by
''' Increment. While the mouse is over it the box takes BackColor_Over. Its rectangle and shadow are
''' drawn on the parent, around and below-right of the box.
''' </summary>
Public Class MyTextBox
  Inherits TextBox

  ''' <summary>
  ''' The step of the Up/Down keys; 0: the keys do nothing.
  ''' </summary>
  Property ArrowsIncrement As Double
  ''' <summary>
  ''' The step of one turn of the mouse wheel; 0: the wheel does nothing.
  ''' </summary>
  Property Increment As Double
  Property BackColor_Over As Color
  Property MaxValue As Double
  Property MinValue As Double
  ''' <summary>
  ''' Above 0, NumericValue is rounded to a multiple of it.
  ''' </summary>
  Property RoundingStep As Double
  Property RectangleColor As Color
  Property RectangleStyle As ButtonBorderStyle
  Property ShadowColor As Color

  Private mNumericValue As Double
  Private BackColorOut As Color
  Private PaintedParent As Control

  ''' <summary>
  ''' Setting it does not change the text; the value is held within MinValue..MaxValue and rounded
  ''' to RoundingStep.
  ''' </summary>
  Property NumericValue As Double
    Get
      Return mNumericValue
    End Get
    Set(value As Double)
      If RoundingStep > 0 Then value = Math.Round(value / RoundingStep) * RoundingStep
      mNumericValue = Math.Max(MinValue, Math.Min(MaxValue, value))
    End Set
  End Property

  Property NumericValueInteger As Integer
    Get
      Return CInt(NumericValue)
    End Get
    Set(value As Integer)
      NumericValue = value
    End Set
  End Property

  ''' <summary>
  ''' Text that is not a number ("", "INF", "22.0 K") leaves NumericValue as it was. NumericValue is
  ''' updated before the TextChanged handlers run, so they read the new value.
  ''' </summary>
  Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
    Dim v As Double
    If Double.TryParse(Text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then NumericValue = v
    MyBase.OnTextChanged(e)
  End Sub

  ''' <summary>
  ''' On leaving, the box shows NumericValue again when its text differs from it (empty, not a
  ''' number, out of range or not rounded); this happens before the LostFocus handlers run.
  ''' </summary>
  Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
    Dim shown As String = NumericValue.ToString(Globalization.CultureInfo.InvariantCulture)
    Dim v As Double
    If Not (Double.TryParse(Text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) AndAlso v = NumericValue) Then Text = shown
    MyBase.OnLostFocus(e)
  End Sub

  Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
    If ArrowsIncrement <> 0 And (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then
      StepBy(If(e.KeyCode = Keys.Up, ArrowsIncrement, -ArrowsIncrement))
      e.Handled = True
    End If
    MyBase.OnKeyDown(e)
  End Sub

  Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
    If Increment <> 0 Then StepBy(Math.Sign(e.Delta) * Increment)
    MyBase.OnMouseWheel(e)
  End Sub

  ''' <summary>
  ''' Moves NumericValue by Delta (within the limits) and writes it into the text.
  ''' </summary>
  Private Sub StepBy(ByVal Delta As Double)
    NumericValue += Delta
    Text = NumericValue.ToString(Globalization.CultureInfo.InvariantCulture)
  End Sub

  Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
    MyBase.OnMouseEnter(e)
    BackColorOut = BackColor
    BackColor = BackColor_Over
  End Sub

  Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
    MyBase.OnMouseLeave(e)
    BackColor = BackColorOut
  End Sub

  '----------------------------------------------------------------------------------------------
  ' The rectangle and the shadow, painted by the parent (the box itself cannot paint under Mono)
  '----------------------------------------------------------------------------------------------
  Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
    MyBase.OnParentChanged(e)
    If PaintedParent IsNot Nothing Then RemoveHandler PaintedParent.Paint, AddressOf Parent_Paint
    PaintedParent = Parent
    If PaintedParent IsNot Nothing Then AddHandler PaintedParent.Paint, AddressOf Parent_Paint
  End Sub

  Private Sub Parent_Paint(sender As Object, e As PaintEventArgs)
    If Not Visible Then Exit Sub
    Dim r As Rectangle = Bounds
    r.Inflate(2, 2)
    Using brush As New SolidBrush(ShadowColor)
      e.Graphics.FillRectangle(brush, r.X + 2, r.Y + 2, r.Width, r.Height)
    End Using
    ControlPaint.DrawBorder(e.Graphics, r, RectangleColor, RectangleStyle)
  End Sub
End Class
