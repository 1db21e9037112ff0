Public Class Filters
  Public Sub New(ByVal Frequency As Double, ByVal HighPass As Boolean)
  End Sub
  Friend Sub ResetTo(ByVal x As Double)
  End Sub
  Friend Function Filter(ByVal x As Double) As Double
    Return 0
  End Function
  Friend Sub SetFrequency(ByVal Frequency As Double)
  End Sub
End Class
