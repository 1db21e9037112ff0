''' <summary>
''' Checks the custom track bar and text box: their clamping to limits, the ValueChanged count,
''' arrow-key steps and the value restored on losing focus. Each body runs on the UI thread through
''' UiThread.Run. Tests that change a control on the main form put its old value back in Finally, so
''' later tests see the form unchanged. KeyedBox lets a test raise key and focus events directly on
''' fresh boxes.
''' </summary>
Public Class ControlsTests
  <Fact>
  Sub SpeedBarHoldsValuesAtItsEndsAndRaisesValueChangedOncePerChange()
    UiThread.Run(Sub()
                   Dim bar As ValviNex.MyTrackBar = UiThread.MainForm().tkbar_Speed
                   Dim kept As Integer = bar.Value
                   Dim changes As Integer = 0
                   Dim count As EventHandler = Sub() changes += 1
                   AddHandler bar.ValueChanged, count
                   Try
                     bar.Value = 10
                     ' The counter restarts at 10, so only the changes below are counted.
                     changes = 0
                     bar.Value = 100 ' Maximum is 50
                     Assert.Equal(50, bar.Value)
                     ' 100 is clamped to the 50 the bar already holds, so no second event is
                     ' expected.
                     bar.Value = 100
                     Assert.Equal(1, changes)
                     ' -5 clamps to the Minimum of 1, a real change, so the count reaches 2.
                     bar.Value = -5
                     Assert.Equal(1, bar.Value)
                     Assert.Equal(2, changes)
                   Finally
                     RemoveHandler bar.ValueChanged, count
                     bar.Value = kept
                   End Try
                 End Sub)
  End Sub

  <Fact>
  Sub NewSpeedBarStartsAtDefaultHeldAtMaximum()
    UiThread.Run(Sub()
                   ' The designer's order for tkbar_Speed: DefaultValue 100, then Maximum 50, Minimum 1.
                   Dim bar As New ValviNex.MyTrackBar With {.DefaultValue = 100, .Maximum = 50, .Minimum = 1}
                   ' DefaultValue 100 is set before Maximum 50, so the value must be pulled down
                   ' to 50 when the maximum drops.
                   Assert.Equal(50, bar.Value)
                 End Sub)
  End Sub

  <Fact>
  Sub SlotBoxHoldsTypedTextWithinLimitsAndKeepsValueForNonNumbers()
    UiThread.Run(Sub()
                   Dim box As ValviNex.MyTextBox = UiThread.MainForm().txt_SlotGain
                   Dim kept As String = box.Text
                   Try
                     box.Text = "12"
                     Assert.Equal(12, box.NumericValueInteger)
                     box.Text = "5000"
                     Assert.Equal(999, box.NumericValueInteger)
                     box.Text = "-7"
                     Assert.Equal(-1, box.NumericValueInteger)
                     ' "INF" is not taken as a number, so the value stays at the -1 left by "-7".
                     box.Text = "INF"
                     Assert.Equal(-1, box.NumericValueInteger)
                   Finally
                     box.Text = kept
                   End Try
                 End Sub)
  End Sub

  ''' <summary>
  ''' A box that lets the test press keys on it and take its focus away.
  ''' </summary>
  Private Class KeyedBox
    Inherits ValviNex.MyTextBox
    ''' <summary>
    ''' OnKeyDown and OnLostFocus are protected in Windows Forms, so these wrappers expose them to
    ''' the test.
    ''' </summary>
    Sub Press(ByVal key As Keys)
      OnKeyDown(New KeyEventArgs(key))
    End Sub
    Sub LoseFocus()
      OnLostFocus(EventArgs.Empty)
    End Sub
  End Class

  <Fact>
  Sub EmptyOrOutOfRangeBoxShowsItsValueAgainOnLeaving()
    UiThread.Run(Sub()
                   Dim box As New KeyedBox With {.MaxValue = 10, .MinValue = 0, .Text = "5"}
                   box.Text = ""
                   box.LoseFocus()
                   Assert.Equal("5", box.Text)
                   box.Text = "40"
                   box.LoseFocus()
                   ' 40 is above MaxValue 10, so leaving the box shows 10.
                   Assert.Equal("10", box.Text)
                 End Sub)
  End Sub

  <Fact>
  Sub ArrowKeysStepByArrowsIncrementWithinLimits()
    UiThread.Run(Sub()
                   Dim box As New KeyedBox With {.MaxValue = 10, .MinValue = 0, .ArrowsIncrement = 4, .Text = "5"}
                   box.Press(Keys.Up)
                   ' 5 plus the increment of 4 gives 9; the next Up gives 13, which clamps to 10.
                   Assert.Equal("9", box.Text)
                   box.Press(Keys.Up)
                   Assert.Equal("10", box.Text)
                   box.ArrowsIncrement = 0
                   box.Press(Keys.Down)
                   Assert.Equal(10, box.NumericValue)
                 End Sub)
  End Sub
End Class
