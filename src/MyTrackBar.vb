Public Class MyTrackBar
  Inherits Control
  Public Event ValueChanged As EventHandler
  Property BorderRoundRectSize As Size
  Property DefaultValue As Integer
  Property LargeChange As UInteger
  Property SmallChange As UInteger
  Property Logaritmicity As Single
  Property Maximum As Integer
  Property Minimum As Integer
  Property Orientation As Orientation
  Property ShowTextAlways As Boolean
  Property TextColor As Color
  Property ThumbRoundRectSize As Size
  Property ThumbSize As Integer
  Property TickStyle As TickStyle
  Property Value As Integer

  Public Sub New()
    SetStyle(ControlStyles.SupportsTransparentBackColor, True)
  End Sub
End Class
