''' <summary>
''' The meter's needle, the set-time filter and the VU meter's dB scale.
''' </summary>
Public Class MeterTests
  ' Timer1 gives the filter one sample every 16 ms.
  Private Const TicksPerSecond As Integer = 62

  ''' <summary>
  ''' The Filters constructor gets a frequency of 1/20, so this test gives the filter a 20 s set
  ''' time. The step must pass almost whole at once and then fade out within that time.
  ''' </summary>
  <Fact>
  Sub StepDecaysWithinTheSetTime()
    Dim hipass As New Filters(1 / 20.0, True)
    hipass.ResetTo(0)
    ' After ResetTo(0), the first sample of a unit step must come through almost whole, between
    ' 0.99 and 1.
    Assert.InRange(hipass.Filter(1), 0.99, 1.0)
    Dim out As Double
    ' The loop starts at 2 because the first sample is already taken. It ends at 20 × 62 = 1240
    ' samples, which at 16 ms a tick is about 20 s.
    For i = 2 To 20 * TicksPerSecond : out = hipass.Filter(1) : Next
    Assert.InRange(out, 0, 0.01)
  End Sub

  <Fact>
  Sub ResetToGivesZeroForThatInput()
    Dim hipass As New Filters(0.1, True)
    ' Feeding in the inputs 1 to 50 leaves the filter in some state. ResetTo must then clear it
    ' completely.
    For i = 1 To 50 : hipass.Filter(i) : Next
    hipass.ResetTo(-3.77)
    ' The check is exact equality, not a range, so the reset must match that input with no error
    ' at all.
    Assert.Equal(0.0, hipass.Filter(-3.77))
  End Sub

  <Fact>
  Sub HigherFrequencySettlesSooner()
    Dim slow As New Filters(1 / 20.0, True), fast As New Filters(1 / 20.0, True)
    fast.SetFrequency(1 / 5.0)
    Dim outSlow, outFast As Double
    ' Both filters get 5 × 62 = 310 samples, about 5 s. That is the fast filter's whole set time
    ' but only a quarter of the slow one's.
    For i = 1 To 5 * TicksPerSecond : outSlow = slow.Filter(1) : outFast = fast.Filter(1) : Next
    Assert.InRange(outFast, 0, 0.01)
    Assert.InRange(outSlow, 0.1, 1)
  End Sub

  <Fact>
  Sub VuBarIsHalfAtMinus20DbAndEmptyAtZero()
    UiThread.Run(Sub()
                   Using pbox As New PictureBox With {.Size = New Size(200, 20), .BackColor = Color.White}
                     Dim vu As New VuMeter
                     ' An amplitude of 0.1 is -20 dB. Half of the 200-pixel box is x = 100, so
                     ' pixels 96 and 104 sit just either side of where the bar should end.
                     vu.Draw(pbox, 0.1, 0, True, -40, 1, False, "", 0.4, 0.85)
                     Dim bar As Bitmap = pbox.Image
                     Assert.NotEqual(Color.White.ToArgb, bar.GetPixel(96, 10).ToArgb)
                     Assert.Equal(Color.White.ToArgb, bar.GetPixel(104, 10).ToArgb)
                     vu.Draw(pbox, 0, 0, True, -40, 1, False, "", 0.4, 0.85)
                     ' With an input of 0, even pixel 1 at the far left must stay the background
                     ' colour.
                     Assert.Equal(Color.White.ToArgb, CType(pbox.Image, Bitmap).GetPixel(1, 10).ToArgb)
                   End Using
                 End Sub)
  End Sub

  ''' <summary>
  ''' Paints the meter and gives the x of the needle's darkest pixel on row 140.
  ''' </summary>
  Private Function NeedleX(ByVal meter As AnalogMeter) As Integer
    Using shot As New Bitmap(meter.Width, meter.Height)
      meter.DrawToBitmap(shot, New Rectangle(0, 0, meter.Width, meter.Height))
      ' OrderBy is stable, so if several pixels are equally dark, the leftmost one wins.
      Return Enumerable.Range(0, meter.Width).OrderBy(Function(x) shot.GetPixel(x, 140).GetBrightness).First
    End Using
  End Function

  <Fact>
  Sub NeedleMovesRightForPositiveValuesAndFastRingingSettlesSooner()
    UiThread.Run(Sub()
                   Using meter As New AnalogMeter With {.Size = New Size(428, 230)}
                     meter.Value = -45
                     ' On a 428-pixel-wide meter, -45 puts the needle in the left part and 75 near
                     ' the right edge.
                     Assert.InRange(NeedleX(meter), 100, 150)
                     meter.Value = 75
                     Assert.InRange(NeedleX(meter), 360, 420)
                     Dim paints(1) As Integer
                     For ringingType = 0 To 1
                       meter.RingingType = ringingType
                       meter.RingingCounter = 9
                       ' This loop ends only if painting lowers RingingCounter. Each call to
                       ' NeedleX paints the meter once.
                       While meter.RingingCounter > 0
                         NeedleX(meter)
                         paints(ringingType) += 1
                       End While
                     Next
                     ' Ringing type 1 must settle in fewer than 70% of type 0's paints. The
                     ' message shows both counts if it fails.
                     Assert.True(paints(1) < paints(0) * 0.7, paints(0) & " " & paints(1))
                   End Using
                 End Sub)
  End Sub
End Class
