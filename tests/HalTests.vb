Imports Pribevel

''' <summary>
''' The HAL link: slot values in, Form1's readouts and output slot out, and the slot rules.
''' The tests use slots of their own (990..992) and put the slot boxes back to their defaults.
''' </summary>
Public Class HalTests
  Private Const SlotIn As Integer = 990
  Private Const SlotOut As Integer = 991
  Private Const SlotSet As Integer = 992

  ''' <summary>
  ''' Points the form's slot boxes at the test's slots for the body, in Manual SET.
  ''' </summary>
  Private Sub WithTestSlots(ByVal body As Action(Of ValviNex.Form1))
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   Dim setTime As Integer = frm.tkbar_SetTime.Value
                   Try
                     frm.tkbar_SetTime.Value = 0
                     frm.txt_SlotIn.Text = SlotIn.ToString()
                     frm.txt_SlotOut.Text = SlotOut.ToString()
                     frm.txt_SlotSet.Text = SlotSet.ToString()
                     body(frm)
                   Finally
                     frm.txt_SlotIn.Text = "1"
                     frm.txt_SlotOut.Text = "-1"
                     frm.txt_SlotSet.Text = "-1"
                     frm.tkbar_SetTime.Value = setTime
                   End Try
                 End Sub)
  End Sub

  <Fact>
  Sub InputSlotShowsInputResTaAndOutputSlotGetsTheNeedle()
    WithTestSlots(Sub(frm)
                    Slots.WriteSlot(SlotOut, -1)
                    Slots.WriteSlot(SlotIn, 500)
                    UiThread.Pump(100)
                    Assert.Equal("500", frm.txt_InputValue.Text)
                    Assert.Equal("22.0 K", frm.txt_Res.Text)
                    Assert.Equal("3.77", frm.txt_Ta.Text)
                    ' The output slot maps the needle's -45..75 onto 0..1000.
                    Assert.Equal((ValviNex.OutputValue + 45) / 120 * 1000, Slots.ReadSlot_NoNan(SlotOut), 2)
                  End Sub)
  End Sub

  <Fact>
  Sub SetSlotAbove500SetsTheNeedlesZeroAnd500DoesNot()
    WithTestSlots(Sub(frm)
                    ' At the zero the needle is at 0, which the output slot gives as 375.
                    Slots.WriteSlot(SlotIn, 500)
                    Slots.WriteSlot(SlotSet, 501)
                    UiThread.Pump(100)
                    Assert.Equal(375, Slots.ReadSlot_NoNan(SlotOut), 1)
                    Slots.WriteSlot(SlotSet, 500)
                    Slots.WriteSlot(SlotIn, 600)
                    UiThread.Pump(100)
                    Assert.NotEqual(375, Math.Round(Slots.ReadSlot_NoNan(SlotOut)))
                    Slots.WriteSlot(SlotSet, 501)
                    UiThread.Pump(100)
                    Slots.WriteSlot(SlotSet, 0)
                    Assert.Equal(375, Slots.ReadSlot_NoNan(SlotOut), 1)
                  End Sub)
  End Sub

  <Fact>
  Sub RawAutosetRecentresAndSetTimeDriftsBack()
    WithTestSlots(Sub(frm)
                    ' Raw autoset: input 500 to 400 takes the TA from 3.77 to 3.21, at Gain 20 past the
                    ' right edge, where the needle is set again at 0 (375).
                    frm.tkbar_SetTime.Value = 1
                    StepInput(500, 400)
                    Assert.Equal(375, Slots.ReadSlot_NoNan(SlotOut), 1)
                    ' Set time 2 s: input 500 to 480 moves the needle right, and it drifts back to 0.
                    frm.tkbar_SetTime.Value = 2
                    StepInput(500, 480)
                    Assert.InRange(Slots.ReadSlot_NoNan(SlotOut), 500, 750)
                    UiThread.Pump(2500)
                    Assert.InRange(Slots.ReadSlot_NoNan(SlotOut), 375, 380)
                  End Sub)
  End Sub

  ''' <summary>
  ''' Sets the needle at the first input through the Set slot, then steps to the second.
  ''' </summary>
  Private Sub StepInput(ByVal FromValue As Single, ByVal ToValue As Single)
    Slots.WriteSlot(SlotIn, FromValue)
    Slots.WriteSlot(SlotSet, 501)
    UiThread.Pump(100)
    Slots.WriteSlot(SlotSet, 0)
    Slots.WriteSlot(SlotIn, ToValue)
    UiThread.Pump(100)
  End Sub

  <Fact>
  Sub SpeedSlotScalesLikeTheOtherSlots()
    WithTestSlots(Sub(frm)
                    Dim speed As Integer = frm.tkbar_Speed.Value
                    Try
                      frm.txt_SlotSpeed.Text = "993"
                      Slots.WriteSlot(993, 600)
                      UiThread.Pump(100)
                      Assert.Equal(30, frm.tkbar_Speed.Value)
                    Finally
                      frm.txt_SlotSpeed.Text = "-1"
                      frm.tkbar_Speed.Value = speed
                    End Try
                  End Sub)
  End Sub

  <Fact>
  Sub NaNSlotReadsZero()
    Slots.WriteSlot(SlotIn, Single.NaN)
    Assert.Equal(0, Slots.ReadSlot_NoNan(SlotIn))
  End Sub

  ''' <summary>
  ''' Another process sees the slots in the temp folder's file, slot n at byte 4n.
  ''' </summary>
  <Fact>
  Sub SlotsLiveInTheSharedFile()
    Slots.WriteSlot(SlotIn, 123.5F)
    Using file As New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), "PribevelSlots.bin"),
                                    IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
      Dim bytes(3) As Byte
      file.Position = SlotIn * 4
      file.Read(bytes, 0, 4)
      Assert.Equal(123.5F, BitConverter.ToSingle(bytes, 0))
    End Using
  End Sub
End Class
