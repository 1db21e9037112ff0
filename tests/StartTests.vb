''' <summary>
''' Checks the shared main window after startup: its title, that Timer1 is running and that it is
''' fully opaque. It also checks the four views the toolbar button steps through. Closing the window
''' must write ValviNex.ini, delete temp.wav and stop Timer1.
''' </summary>
Public Class StartTests
  <Fact>
  Sub MainWindowOpensWithTitleAndTimers()
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   Assert.StartsWith("ValviNex ", frm.Text)
                   Assert.True(frm.Timer1.Enabled)
                   Assert.Equal(1.0, frm.Opacity)
                 End Sub)
  End Sub

  <Fact>
  Sub ToolbarButtonCyclesTheFourViews()
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   Dim seen As New List(Of String)
                   For n As Integer = 1 To 4
                     frm.ToolStripButton_ShowControls.PerformClick()
                     seen.Add(frm.ControlsType & ":" & frm.GroupBox_Input.Visible & frm.GroupBox_AudioOptions.Visible & frm.GroupBox_Controls.Visible)
                   Next
                   Dim expected = {"0:FalseFalseFalse", "1:TrueFalseFalse", "2:FalseTrueFalse", "3:FalseFalseTrue"}
                   ' Other tests may leave any view showing, so the expected list is rotated to
                   ' start after the current ControlsType. Four clicks come back to the start. For
                   ' example, starting at 1 gives 2, 3, 0, 1.
                   Assert.Equal(expected.Skip(frm.ControlsType + 1).Concat(expected.Take(frm.ControlsType + 1)), seen)
                 End Sub)
  End Sub

  <Fact>
  Sub ClosingSavesTheSettingsAndDeletesTheTempFiles()
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   Dim ini As String = IO.Path.Combine(Application.StartupPath, "ValviNex.ini")
                   Dim tempWav As String = IO.Path.Combine(DataFolder(), "temp.wav")
                   ' The ini file is deleted first, so if it exists after closing, the close wrote
                   ' it.
                   IO.File.Delete(ini)
                   IO.File.WriteAllText(tempWav, "audio")
                   ' UnsavedData is cleared before Close, so the close runs with no unsaved
                   ' session.
                   UnsavedData = False
                   frm.Close()
                   Assert.True(IO.File.Exists(ini))
                   Assert.False(IO.File.Exists(tempWav))
                   Assert.False(frm.Timer1.Enabled)
                   IO.File.Delete(ini)
                 End Sub)
  End Sub
End Class
