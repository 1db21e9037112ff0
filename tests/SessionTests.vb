''' <summary>
''' Drives recording sessions through the shared main form and checks the program-wide state they
''' leave behind: DataArray1, TaValue, LastDataFile, UnsavedData and RecordingSession. It also tests
''' DataArray directly and tests GraphPaper1's scroll limits. The session tests set UnsavedData
''' (and, where they changed it, chk_RecordAudio) back before they end. The scroll test calls
''' ResetDeltaTime at its end. This keeps the next test that uses the same form from starting in an
''' altered state.
''' </summary>
Public Class SessionTests
  <Fact>
  Sub SessionRecordsAnEntryEvery100msWithItsMarkers()
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   ' The converted audio of a session left unsaved.
                   LastDataFile = "Data file not saved"
                   IO.File.WriteAllText(IO.Path.Combine(DataFolder(), "temp.mp3"), "audio")
                   UnsavedData = False
                   frm.chk_RecordAudio.Checked = False
                   frm.btn_StartSession.PerformClick()
                   Assert.False(IO.File.Exists(IO.Path.Combine(DataFolder(), "temp.mp3")))
                   ' About 550 ms, then a marker, then about 500 ms more: roughly 1050 ms at one
                   ' entry every 100 ms. That gives the expected range of 9 to 12 entries.
                   UiThread.Pump(550)
                   frm.SetNewMarker(2)
                   UiThread.Pump(500)
                   frm.btn_StartSession.PerformClick()
                   ' The count is read right after the stop click. After 300 ms more of pumping it
                   ' must be the same, which shows that recording has really stopped.
                   Dim entries As Integer = DataArray1.GetNumEntries
                   UiThread.Pump(300)
                   Assert.InRange(entries, 9, 12)
                   Assert.Equal(entries, DataArray1.GetNumEntries)
                   Assert.Equal(1, Enumerable.Range(0, entries).Count(Function(i) DataArray1.GetElement(i).Marker = 2))
                   ' The last entry holds the TaValue that was current when the session stopped.
                   Assert.Equal(TaValue, DataArray1.GetElement(entries - 1).TaValue)
                   Assert.Equal("Data file not saved", LastDataFile)
                   Assert.True(UnsavedData)
                   UnsavedData = False
                   frm.chk_RecordAudio.Checked = True
                 End Sub)
  End Sub

  <Fact>
  Sub SaveDuringASessionStopsItAndKeepsItsAudio()
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   Dim tempWav As String = IO.Path.Combine(DataFolder(), "temp.wav")
                   ' Deleting temp.wav first means that, after the save, its presence shows the
                   ' session's recording made it.
                   IO.File.Delete(tempWav)
                   UnsavedData = False
                   frm.chk_RecordAudio.Checked = True
                   frm.btn_StartSession.PerformClick()
                   UiThread.Pump(300)
                   ' The file dialog is closed unanswered.
                   UiThread.CloseDialogs(Sub() frm.btn_SaveData.PerformClick())
                   ' Clicking save stops the session, even though the dialog is closed without a
                   ' file.
                   Assert.False(RecordingSession)
                   Assert.True(IO.File.Exists(tempWav))
                   UnsavedData = False
                 End Sub)
  End Sub

  <Fact>
  Sub OutsideTheEntriesReadsNoDataAndIsNeverWritten()
    Dim data As New DataArray
    ' Every slot gets TaValue 999 and SignalValue -999. Reads outside the recorded entries are
    ' expected to return exactly these values.
    data.Fill(999, -999, 0, 0)
    data.Add(10, 3, 0, 0)
    data.SetMarker(1, 4)
    ' Index 1 is past the single entry and -1 is before it, so both SetMarker calls must change
    ' nothing.
    data.SetMarker(-1, 4)
    Assert.Equal(1, data.GetNumEntries)
    Assert.Equal(999.0F, data.GetElement(1).TaValue)
    Assert.Equal(-999.0F, data.GetElement(-1).SignalValue)
    data.Add(10, 3, 0, 0)
    ' Slot 1 is now a real entry, and its marker of 0 shows that the earlier SetMarker(1, 4) never
    ' wrote to it.
    Assert.Equal(0, data.GetElement(1).Marker)
  End Sub

  <Fact>
  Sub TaCounterAddsTheFallsBetweenCounterPointsAndDeleteAllKeepsThem()
    Dim data As New DataArray
    data.Fill(999, -999, 0, 0)
    For Each ta As Single In {4, 3.5, 3.9, 3.8, 3}
      data.Add(0, ta, If(ta = 3.9F, 1, 12), 0)
    Next
    ' 1.3 is the fall 4→3.5 (0.5) plus the fall 3.8→3 (0.8). 0.5 is the first of these alone. An
    ' argument of 100, past the five entries, gives the same 1.3 as 4.
    Assert.Equal(1.3F, data.CalcTaCounterFromStart(4), 3)
    Assert.Equal(0.5F, data.CalcTaCounterFromStart(3), 3)
    Assert.Equal(1.3F, data.CalcTaCounterFromStart(100), 3)
    data.DeleteAllMarkers()
    Assert.Equal(0, data.GetElement(2).Marker)
    Assert.Equal(1.3F, data.CalcTaCounterFromStart(4), 3)
  End Sub

  <Fact>
  Sub ScrollingStaysWithinTheRecordedTime()
    DataArray1.Flush()
    For i As Integer = 1 To 50
      DataArray1.Add(0, 3, 0, 0)
    Next
    GraphPaper1.UpdateXscale(2)
    ResetDeltaTime()
    ' Scrolling before the start clamps to 0. A step of 20 gives 4000 ms, so each unit is 200 ms
    ' at this scale.
    GraphPaper1.UpdateDeltaTimeBy(-5)
    Assert.Equal(0, DeltaTime)
    GraphPaper1.UpdateDeltaTimeBy(20)
    Assert.Equal(4000, DeltaTime)
    GraphPaper1.UpdateDeltaTimeBy(20)
    ' A second +20 would reach 8000 but stops at 5000, which is 50 entries at 100 ms each.
    Assert.Equal(5000, DeltaTime)
    Assert.Equal(0, GraphPaper1.GetTimeMillisec)
    ResetDeltaTime()
  End Sub
End Class
