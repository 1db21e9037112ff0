''' <summary>
''' A first-order filter for samples that come every Timer1 tick (16 ms). Frequency is the
''' cut-off in Hz; the high-pass output of a step falls to about 0.2 % of the step in 1/Frequency
''' seconds (e^-2π), the low-pass output rises to within as much of it.
''' </summary>
Public Class Filters
  Private Const SampleTime As Double = 0.016
  Private ReadOnly HighPass As Boolean
  ''' <summary>
  ''' The share of each new sample in the low-passed value.
  ''' </summary>
  Private Weight As Double
  Private LowPassed As Double

  Public Sub New(ByVal Frequency As Double, ByVal HighPass As Boolean)
    Me.HighPass = HighPass
    SetFrequency(Frequency)
  End Sub

  ''' <summary>
  ''' Takes x as the settled input: the high-pass output for x is 0 from the next sample on, and
  ''' the low-pass output starts at x.
  ''' </summary>
  Friend Sub ResetTo(ByVal x As Double)
    LowPassed = x
  End Sub

  ''' <summary>
  ''' The high-pass output is what the input has above its low-passed value.
  ''' </summary>
  Friend Function Filter(ByVal x As Double) As Double
    LowPassed += Weight * (x - LowPassed)
    Return If(HighPass, x - LowPassed, LowPassed)
  End Function

  ''' <summary>
  ''' The RC filter's time constant is 1 / (2π Frequency): 3.2 s for a set time of 20 s.
  ''' </summary>
  Friend Sub SetFrequency(ByVal Frequency As Double)
    Dim timeConstant As Double = 1 / (2 * Math.PI * Frequency)
    Weight = SampleTime / (timeConstant + SampleTime)
  End Sub
End Class
