''' <summary>
''' The session's data files in the DataFiles folder beside the program, and the settings file.
''' A data file holds one line an entry: signal;TA;marker;audio level.
''' </summary>
Module DataFiles
  ''' <summary>
  ''' Set by SaveDataTo and by LoadDataFrom, which clears it to "" when nothing is read; Load_INI
  ''' restores it and Save_INI stores it, so the settings remember the last file.
  ''' </summary>
  Friend LastDataFile As String = ""
  Friend UnsavedData As Boolean
  Private Const DataFilter As String = "Data files (*.txt)|*.txt"

  Friend Function DataFolder() As String
    Return IO.Path.Combine(Application.StartupPath, "DataFiles")
  End Function

  ''' <summary>
  ''' Yes leads to the save dialog, where cancelling also saves nothing; No leaves UnsavedData set.
  ''' </summary>
  Friend Sub AskForSaveData()
    If MessageBox.Show("The session's data are not saved." & vbNewLine & vbNewLine & "Do you want to save them?", AppTitleAndVersion(""),
                       MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
      SaveData()
    End If
  End Sub

  Friend Sub SaveData()
    Using dlg As New SaveFileDialog With {.InitialDirectory = DataFolder(), .Filter = DataFilter, .DefaultExt = "txt"}
      If dlg.ShowDialog() = DialogResult.OK Then SaveDataTo(dlg.FileName)
    End Using
  End Sub

  ''' <summary>
  ''' Entries 0..GetNumEntries-1 are written; the floats use the invariant culture, so the decimal
  ''' sign is always '.' and never clashes with the ';' separator.
  ''' </summary>
  Friend Sub SaveDataTo(ByVal FileName As String)
    Using w As New IO.StreamWriter(FileName)
      For i As Integer = 0 To DataArray1.GetNumEntries - 1
        With DataArray1.GetElement(i)
          w.WriteLine(String.Join(";", .SignalValue.ToString(GCI), .TaValue.ToString(GCI), .Marker, .AudioLevel))
        End With
      Next
    End Using
    ' The Using block has closed the file by now, so it is complete before Form1 gets its name and
    ' the status strip shows it.
    My.Forms.Form1.ChangeTempFilesToFinalName(FileName)
    LastDataFile = FileName
    UnsavedData = False
    StatusStrip_ShowFileName(LastDataFile)
  End Sub

  Friend Sub LoadData()
    ' This runs before the open dialog, so the session is saved even if the open is then
    ' cancelled.
    If UnsavedData Then AskForSaveData()
    Using dlg As New OpenFileDialog With {.InitialDirectory = DataFolder(), .Filter = DataFilter}
      If dlg.ShowDialog() = DialogResult.OK Then LoadDataFrom(dlg.FileName)
    End Using
  End Sub

  ''' <summary>
  ''' An empty name or a file that is not there leaves an empty session.
  ''' </summary>
  Friend Sub LoadDataFrom(ByVal FileName As String)
    ' Form1_Load has filled the array with no-data, which every index past the entries reads.
    DataArray1.Flush()
    LastDataFile = ""
    If FileName <> "" AndAlso IO.File.Exists(FileName) Then
      ' A line with fewer than four fields, text that is not a number, or a marker or level above
      ' 255 throws. The entries read so far stay, with LastDataFile "".
      For Each line As String In IO.File.ReadAllLines(FileName)
        Dim v() As String = line.Split(";"c)
        ' DataArray.Add drops entries past its capacity.
        DataArray1.Add(Single.Parse(v(0), GCI), Single.Parse(v(1), GCI), CByte(v(2)), CByte(v(3)))
      Next
      LastDataFile = FileName
    End If
    UnsavedData = False
    StatusStrip_ShowFileName(LastDataFile)
  End Sub

  Friend Sub LimitFormPosition(ByVal frm As Form)
    Dim area As Rectangle = Screen.FromControl(frm).WorkingArea
    ' Math.Min pulls the right edge inside first, and Math.Max then wins for a form wider than the
    ' area. For an area 0..1920, a width of 800 and Left 1500, Left becomes 1120.
    frm.Left = Math.Max(area.Left, Math.Min(frm.Left, area.Right - frm.Width))
    frm.Top = Math.Max(area.Top, Math.Min(frm.Top, area.Bottom - frm.Height))
  End Sub

  '==============================================================================================
  ' Settings: Key=Value lines in ValviNex.ini beside the program (or in the file named).
  '==============================================================================================
  Private Function IniFile(ByVal FileName As String) As String
    Return If(FileName <> "", FileName, IO.Path.Combine(Application.StartupPath, "ValviNex.ini"))
  End Function

  ''' <summary>
  ''' Read at start; the DataFiles folder is made here when it is missing.
  ''' </summary>
  Friend Sub Load_INI(ByVal FileName As String)
    IO.Directory.CreateDirectory(DataFolder())
    If Not IO.File.Exists(IniFile(FileName)) Then Exit Sub
    Dim ini As New Dictionary(Of String, String)
    For Each line As String In IO.File.ReadAllLines(IniFile(FileName))
      Dim pos As Integer = line.IndexOf("="c)
      ' Only the first '=' splits, so a value may hold '='. Lines without a key are skipped, and a
      ' repeated key keeps its last value.
      If pos > 0 Then ini(line.Remove(pos)) = line.Substring(pos + 1)
    Next
    With My.Forms.Form1
      For Each box As MyTextBox In SlotBoxes()
        ' Controls are found by their Name. A text that is not a number leaves the box's value
        ' unchanged.
        If ini.ContainsKey(box.Name) Then box.Text = ini(box.Name)
      Next
      For Each bar As MyTrackBar In {.tkbar_Gain, .tkbar_Speed, .tkbar_SetTime}
        ' A value that is not a number throws; MyTrackBar.Value holds one past an end at that end.
        If ini.ContainsKey(bar.Name) Then bar.Value = CInt(ini(bar.Name))
      Next
      If ini.ContainsKey("ControlsType") Then .ControlsType = CInt(ini("ControlsType"))
      If ini.ContainsKey("Left") Then .Left = CInt(ini("Left"))
      If ini.ContainsKey("Top") Then .Top = CInt(ini("Top"))
      If ini.ContainsKey("Fast") Then .chk_Fast.Checked = CBool(ini("Fast"))
      If ini.ContainsKey("RecordAudio") Then .chk_RecordAudio.Checked = CBool(ini("RecordAudio"))
      If ini.ContainsKey("SelectedAudioIn") Then .SelectedAudioIn = CInt(ini("SelectedAudioIn"))
      If ini.ContainsKey("LastDataFile") Then LastDataFile = ini("LastDataFile")
    End With
  End Sub

  Friend Sub Save_INI(ByVal FileName As String)
    Dim ini As New List(Of String)
    With My.Forms.Form1
      For Each box As MyTextBox In SlotBoxes()
        ' The value is saved as an integer, so a fractional value comes back rounded.
        ini.Add(box.Name & "=" & box.NumericValueInteger)
      Next
      For Each bar As MyTrackBar In {.tkbar_Gain, .tkbar_Speed, .tkbar_SetTime}
        ini.Add(bar.Name & "=" & bar.Value)
      Next
      ini.Add("ControlsType=" & .ControlsType)
      ini.Add("Left=" & .Left)
      ini.Add("Top=" & .Top)
      ' Booleans are written as True or False, which CBool reads back.
      ini.Add("Fast=" & .chk_Fast.Checked)
      ini.Add("RecordAudio=" & .chk_RecordAudio.Checked)
      ini.Add("SelectedAudioIn=" & .SelectedAudioIn)
    End With
    ini.Add("LastDataFile=" & LastDataFile)
    IO.File.WriteAllLines(IniFile(FileName), ini)
  End Sub

  Private Function SlotBoxes() As MyTextBox()
    With My.Forms.Form1
      ' Load_INI and Save_INI share this list, so their keys match.
      Return {.txt_SlotIn, .txt_SlotOut, .txt_SlotSet, .txt_SlotSetTime, .txt_SlotGain, .txt_SlotSpeed}
    End With
  End Function
End Module
