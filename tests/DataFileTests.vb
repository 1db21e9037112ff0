''' <summary>
''' Round-trip tests for session data files and the INI settings, using the shared session state:
''' DataArray1, LastDataFile, UnsavedData and DataFolder. Saving moves the session's temporary audio
''' beside the data file under the same name, and loading reads the entries back. A missing or
''' unnamed file leaves an empty session, and settings saved to an INI come back after being
''' overwritten.
''' </summary>
Public Class DataFileTests
  <Fact>
  Sub SavedSessionLoadsBackWithItsAudioRenamed()
    UiThread.Run(Sub()
                   UiThread.MainForm()
                   ' A new session's data saved to a folder other than DataFiles.
                   Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "ValviNexSaved")).FullName
                   Dim file As String = IO.Path.Combine(folder, "RoundTrip.txt")
                   ' Any wav from an earlier run is deleted, so the Exists check below reflects
                   ' only this save.
                   IO.File.Delete(IO.Path.ChangeExtension(file, ".wav"))
                   ' temp.wav in DataFolder stands for the session's audio. Saving should move it
                   ' to RoundTrip.wav and leave no temp.wav behind.
                   IO.File.WriteAllText(IO.Path.Combine(DataFolder(), "temp.wav"), "audio")
                   LastDataFile = "Data file not saved"
                   DataArray1.Flush()
                   ' The arguments are SignalValue, TaValue, Marker and AudioLevel, in that order,
                   ' as the check below reads them.
                   DataArray1.Add(12.5, 3.77, 12, 200)
                   DataArray1.Add(-45, 6.49, 2, 0)
                   SaveDataTo(file)
                   Assert.False(UnsavedData)
                   Assert.True(IO.File.Exists(IO.Path.ChangeExtension(file, ".wav")))
                   Assert.False(IO.File.Exists(IO.Path.Combine(DataFolder(), "temp.wav")))
                   DataArray1.Flush()
                   LoadDataFrom(file)
                   Assert.Equal(file, LastDataFile)
                   Assert.Equal(2, DataArray1.GetNumEntries)
                   Dim first = DataArray1.GetElement(0)
                   ' Both arrays are Single, so 3.77F must come back exactly after the text round
                   ' trip.
                   Assert.Equal({12.5F, 3.77F, 12, 200}, {first.SignalValue, first.TaValue, first.Marker, first.AudioLevel})
                   Assert.Equal(2, DataArray1.GetElement(1).Marker)
                   ' A new session whose audio was converted to MP3 keeps it.
                   IO.File.Delete(IO.Path.Combine(folder, "Converted.mp3"))
                   ' With temp.mp3 in place of temp.wav, the save is expected to produce
                   ' Converted.mp3 beside the data file.
                   IO.File.WriteAllText(IO.Path.Combine(DataFolder(), "temp.mp3"), "audio")
                   LastDataFile = "Data file not saved"
                   SaveDataTo(IO.Path.Combine(folder, "Converted.txt"))
                   Assert.True(IO.File.Exists(IO.Path.Combine(folder, "Converted.mp3")))
                 End Sub)
  End Sub

  <Fact>
  Sub MissingOrUnnamedFileLeavesAnEmptySession()
    For Each name As String In {"", IO.Path.Combine(DataFolder(), "NotThere.txt")}
      ' An entry is added before each load, so the empty count shows that loading clears the
      ' session even when no file is read.
      DataArray1.Add(1, 3, 0, 0)
      LoadDataFrom(name)
      Assert.Equal(0, DataArray1.GetNumEntries)
      Assert.Equal("", LastDataFile)
    Next
  End Sub

  <Fact>
  Sub SettingsComeBack()
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   ' GetTempFileName creates a new empty file to hold the settings.
                   Dim ini As String = IO.Path.GetTempFileName()
                   Dim oldType As Integer = frm.ControlsType
                   frm.txt_SlotOut.Text = "7"
                   frm.tkbar_Gain.Value = 33
                   frm.chk_Fast.Checked = False
                   frm.ControlsType = 2
                   LastDataFile = "Last.txt"
                   Save_INI(ini)
                   ' Different values are put in before loading, so the assertion can only pass if
                   ' Load_INI restores the saved ones.
                   frm.txt_SlotOut.Text = "-1"
                   frm.tkbar_Gain.Value = 20
                   frm.chk_Fast.Checked = True
                   frm.ControlsType = oldType
                   LastDataFile = ""
                   Load_INI(ini)
                   ' Each value is compared as text, in the order the settings were set above.
                   Assert.Equal({"7", "33", "False", "2", "Last.txt"}, {frm.txt_SlotOut.Text, CStr(frm.tkbar_Gain.Value), CStr(frm.chk_Fast.Checked), CStr(frm.ControlsType), LastDataFile})
                   ' The form's values are put back here, and the temporary INI is deleted.
                   frm.txt_SlotOut.Text = "-1"
                   frm.tkbar_Gain.Value = 20
                   frm.chk_Fast.Checked = True
                   frm.ControlsType = oldType
                   IO.File.Delete(ini)
                 End Sub)
  End Sub
End Class
