Public Class MyTextBox
  Inherits TextBox
  Property ArrowsIncrement As Double
  Property BackColor_Over As Color
  Property Increment As Double
  Property MaxValue As Double
  Property MinValue As Double
  Property NumericValue As Double
  Property NumericValueInteger As Integer
  Property RectangleColor As Color
  Property RectangleStyle As ButtonBorderStyle
  Property RoundingStep As Double
  Property ShadowColor As Color
End Class
