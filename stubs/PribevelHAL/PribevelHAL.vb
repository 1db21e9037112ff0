' A stand-in for the Pribevel HAL program (the sensor hardware and its server), which is not part of
' ValviNex. It writes slot values of the user's making into the shared slots, step by step: the
' steps file is named by the first argument or else by the environment variable PRIBEVEL_HAL_STEPS,
' one line a step, each line "slot=value" pairs separated by spaces (an empty line writes nothing).
' Steps are 100 ms apart; after each step it prints what it reads back from the output slot
' (PRIBEVEL_HAL_OUTPUT_SLOT, default 2). After the last step it holds the values until it is ended.
Module PribevelHAL_StandIn
  Sub Main(ByVal args() As String)
    Dim stepsFile As String = If(args.Length > 0, args(0), Environment.GetEnvironmentVariable("PRIBEVEL_HAL_STEPS"))
    Dim outputSlot As Integer = CInt(If(Environment.GetEnvironmentVariable("PRIBEVEL_HAL_OUTPUT_SLOT"), "2"))
    Dim stepNumber As Integer = 0
    If stepsFile <> "" Then
      For Each line As String In IO.File.ReadAllLines(stepsFile)
        For Each pair As String In line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
          Dim parts() As String = pair.Split("="c)
          Pribevel.Slots.WriteSlot(CInt(parts(0)), Single.Parse(parts(1), Globalization.CultureInfo.InvariantCulture))
        Next
        Threading.Thread.Sleep(100)
        stepNumber += 1
        Console.WriteLine("PribevelHAL stand-in: step " & stepNumber & " (" & line & "), output slot " & outputSlot & " = " &
                          Pribevel.Slots.ReadSlot_NoNan(outputSlot).ToString(Globalization.CultureInfo.InvariantCulture))
      Next
    End If
    Threading.Thread.Sleep(Threading.Timeout.Infinite)
  End Sub
End Module
