' Reads a raw input value from a numbered slot every 16 ms and converts it through a resistance
' formula into a Ta reading. The distance of that reading from a zero reference becomes a clamped
' needle value, which is shown on an analog meter and written back to an output slot. The set-time
' trackbar picks the zeroing mode: manual, raw autoset that re-zeros when the needle leaves its
' range, or an adaptive high-pass filter. A 100 ms timer redraws the VU meter and graph paper.
' Session recording, audio playback that follows the graph cursor, markers and temp-file renaming
' share the flags RecordingSession, PlayingAudio, UnsavedData and LastDataFile. Handlers test
' EventsAreEnabled, which Form1_Load sets last, so control changes made while loading neither save
' settings nor re-read properties.
Imports System.IO
Imports Pribevel

Public Class Form1
  ''' <summary>
  ''' Slot indices come from the slot text boxes through Set_Props. Timer1_Tick reads or writes a
  ''' slot only when its index is zero or more, so a negative index turns that link off.
  ''' </summary>
  Private Slot_Input As Integer
  Private Slot_Output As Integer
  Private Slot_Set As Integer
  Private Slot_SetTime As Integer
  Private Slot_Gain As Integer
  Private Slot_Speed As Integer
  ''' <summary>
  ''' InputValue is the raw slot reading. ResValue is the resistance derived from it and shown in
  ''' txt_Res.
  ''' </summary>
  Private InputValue As Single
  Private ResValue As Single
  ''' <summary>
  ''' Gain is kept in 1..50 by the trackbar or the gain slot, and it scales the needle deflection by
  ''' Gain*20.
  ''' </summary>
  Private Gain As Integer
  ''' <summary>
  ''' TaZero is the reference Ta that manual and raw-autoset modes subtract from. SetZero sets it,
  ''' and so does an autoset rollover in Timer1_Tick.
  ''' </summary>
  Private TaZero As Single
  Friend ControlsType As Integer '0=Short form,1=no controls,2=audio controls,3=edit controls
  ''' <summary>
  ''' oldx and EditDeltaTime hold the state of a left-button drag on the graph, which shifts its
  ''' time cursor.
  ''' </summary>
  Private oldx As Integer
  Private EditDeltaTime As Boolean
  ''' <summary>
  ''' In filter mode this filter is fed -TaValue each tick. SetZero and a session start reset it,
  ''' and Timer1_Tick retunes its frequency on every tick.
  ''' </summary>
  Dim hipass1 As New Filters(0.1, True)
  ''' <summary>
  ''' UpdateGraphPaper is a redraw request. Timer2_Tick consumes and clears it.
  ''' </summary>
  Private UpdateGraphPaper As Boolean
  Private Audio1 As New AudioRecPlay
  ''' <summary>
  ''' SelectedAudioIn indexes the device combo. It is the input used for recording and for the level
  ''' meter.
  ''' </summary>
  Friend SelectedAudioIn As Integer = 0
  ''' <summary>
  ''' VuMeter2 draws MP3 conversion progress into the audio-level box, separate from the recording
  ''' VU meter.
  ''' </summary>
  Dim VuMeter2 As New VuMeter

  Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    StartPribevelHAL_Async()
    ToolStrip1.Renderer = New ToolStripButtonRenderer
    ' Settings load before the device combo is filled and before Set_Props reads the controls, so
    ' both see the saved values.
    Load_INI("")

    EnableAudioControls()
    FillAudioDevicesCombo()
    cmb_BitsPerSec.Text = "128 kbps"

    Set_Props()
    ShowControls()

    ' The data array is filled the same way a new session fills it, before any last data file is
    ' loaded.
    DataArray1.Fill(999, -999, 0, 0)
    SetStatusStripControls(StatusStrip1)
    LoadDataFrom(LastDataFile)
    UpdateStatusTime()

    ' Seeds the input slot with 1000. Timer1 clamps that to 998, giving ResValue = 22000*998/2 =
    ' 10,978,000 (shown as INF) and Ta of about 6.49, the same value Timer_InitialAutoSet zeros
    ' on.
    Slots.WriteSlot(Slot_Input, 1000)

    Me.Text = AppTitleAndVersion("")

    GraphPaper1.Update(pbox_Paper)
    GraphPaper1.UpdateAudio(pbox_AudioLevel)

    Me.Refresh()
    Me.Opacity = 1

    ' Timer1 at 16 ms drives the meter and slot I/O. Timer2 at 100 ms handles the slower redraws.
    Timer1.Interval = 16
    Timer1.Start()
    Timer2.Interval = 100
    Timer2.Start()
    Timer_InitialAutoSet.Start()

    '-----------------------
    EventsAreEnabled = True
  End Sub
  '========================================================================================
  '========================================================================================
  Private Sub Form_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.FormClosing
    ' A session still recording is stopped first, so that its audio is saved with it. Unsaved
    ' data is offered for saving before settings are written and devices are stopped.
    StopSession()
    If UnsavedData Then AskForSaveData()
    Save_INI("")
    Me.Refresh()
    e.Cancel = False
    ' Timer1 is stopped before the HAL and audio are shut down. Audio1 is closed before
    ' DeleteTempFiles, whose On Error Resume Next skips any file that cannot be deleted.
    Timer1.Stop()
    StopPribevelHAL()
    Audio1.Close()
    DeleteTempFiles()
  End Sub
  Private Sub Form_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
    If Not EventsAreEnabled Then Exit Sub
    LimitFormPosition(Me)
  End Sub
  '========================================================================================
  '========================================================================================
  'Timer_InitialAutoSet
  '========================================================================================
  Private Sub Timer_InitialAutoSet_Tick(sender As Object, e As EventArgs) Handles Timer_InitialAutoSet.Tick
    ' Static counter: the tick that pushes it past 50 stops the timer but still zeros, so 51
    ' zeroings happen in all.
    Static iterations As Integer = 0
    iterations += 1
    If iterations > 50 Then Timer_InitialAutoSet.Stop()
    '-----------------------
    TaValue = 6.49
    SetZero()
  End Sub
  '========================================================================================
  Private Sub ToolStrip1_Paint(sender As Object, e As PaintEventArgs) Handles ToolStrip1.Paint
    Dim rec As New Rectangle(0, 0, ToolStrip1.Width, ToolStrip1.Height)
    ' Paints the whole strip with a vertical gradient from white to light gray.
    Using sfondo As New System.Drawing.Drawing2D.LinearGradientBrush(rec, Color.White, Color.FromArgb(200, 200, 200), System.Drawing.Drawing2D.LinearGradientMode.Vertical)
      e.Graphics.FillRectangle(sfondo, rec)
    End Using
  End Sub

  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    ' &H210 is WM_PARENTNOTIFY, which a parent receives when a child window gets a mouse button
    ' press. Activating the unfocused form here lets a click on one of its controls bring it
    ' forward.
    If m.Msg = &H210 AndAlso Me.Focused = False Then
      Me.Activate()
    End If
    MyBase.WndProc(m)

  End Sub
  '========================================================================================
  '========================================================================================
  Private Sub ToolStripButton_ShowControls_Click(sender As Object, e As EventArgs) Handles ToolStripButton_ShowControls.Click
    ' Cycles the layouts 0→1→2→3→0 and saves the choice at once.
    ControlsType = (ControlsType + 1) Mod 4
    ShowControls()
    GraphPaper1.Update(pbox_Paper)
    GraphPaper1.UpdateAudio(pbox_AudioLevel)
    Save_INI("")
  End Sub

  ''' <summary>
  ''' The short form is 460 wide and the other layouts are 615. Layouts 2 and 3 move their group
  ''' boxes onto GroupBox_Input's spot so they take its place, and compression is stacked 8 px below
  ''' the audio options. The button text names the layout the next click will show.
  ''' </summary>
  Private Sub ShowControls()
    Select Case ControlsType
      Case 0
        Me.Width = 460
        GroupBox_Input.Visible = False
        GroupBox_InOutSlots.Visible = False
        GroupBox_Controls.Visible = False
        GroupBox_AudioOptions.Visible = False
        GroupBox_Compression.Visible = False
        ToolStripButton_ShowControls.Text = "Show inputs"
        ToolStripButton_EditNotes.Text = "Edit"
        ToolStripButton_About.Visible = False
      Case 1
        Me.Width = 615
        GroupBox_Input.Visible = True
        GroupBox_InOutSlots.Visible = True
        GroupBox_Controls.Visible = False
        GroupBox_AudioOptions.Visible = False
        GroupBox_Compression.Visible = False
        ToolStripButton_ShowControls.Text = "Show audio options"
        ToolStripButton_EditNotes.Text = "Edit annotations"
        ToolStripButton_About.Visible = True
      Case 2
        Me.Width = 615
        GroupBox_AudioOptions.Location = GroupBox_Input.Location
        GroupBox_Compression.Location = GroupBox_Input.Location
        GroupBox_Compression.Top = GroupBox_AudioOptions.Bottom + 8
        GroupBox_Input.Visible = False
        GroupBox_InOutSlots.Visible = False
        GroupBox_AudioOptions.Visible = True
        GroupBox_Compression.Visible = True
        GroupBox_Controls.Visible = False
        ToolStripButton_ShowControls.Text = "Show markers"
        ToolStripButton_EditNotes.Text = "Edit annotations"
        ToolStripButton_About.Visible = True
      Case 3
        Me.Width = 615
        GroupBox_Controls.Location = GroupBox_Input.Location
        GroupBox_Input.Visible = False
        GroupBox_InOutSlots.Visible = False
        GroupBox_AudioOptions.Visible = False
        GroupBox_Compression.Visible = False
        GroupBox_Controls.Visible = True
        ToolStripButton_ShowControls.Text = "Hide all controls"
        ToolStripButton_EditNotes.Text = "Edit annotations"
        ToolStripButton_About.Visible = True
    End Select
  End Sub

  Private Sub btn_LoadData_Click(sender As Object, e As EventArgs) Handles btn_LoadData.Click
    StopSession()
    PlayAudioStop()
    LoadData()
    ' Mouse messages queued during the load dialog are handled while the form is disabled, so a
    ' leftover click does not start a drag on the graph.
    FlushMouseEvents(Me)
    ' Resets the graph offset so the loaded data is shown from its start.
    DeltaTime = 0
    UpdateGraphPaper = True
  End Sub
  Private Sub FlushMouseEvents(frm As Form)
    frm.Enabled = False
    Application.DoEvents()
    frm.Enabled = True
  End Sub

  Private Sub btn_SaveData_Click(sender As Object, e As EventArgs) Handles btn_SaveData.Click
    StopSession()
    PlayAudioStop()
    SaveData()
  End Sub

  Private Sub ToolStripButton_SaveImage_Click(sender As Object, e As EventArgs) Handles ToolStripButton_SaveImage.Click
    ' Hiding and re-showing the button, then Refresh, repaints the toolbar before SaveImage
    ' captures the form.
    ToolStripButton_SaveImage.Visible = False
    ToolStripButton_SaveImage.Visible = True
    Me.Refresh()
    SaveImage("ValviNex_", Me)
  End Sub

  Private Sub ToolStripButton_EditNotes_Click(sender As Object, e As EventArgs) Handles ToolStripButton_EditNotes.Click
    Dim txtpath As String
    ' An unsaved session keeps its notes in temp.rtf. Saved sessions use an .rtf file beside the
    ' data file.
    If LastDataFile = "" Or LastDataFile.ToLower.Contains("not saved") Then
      txtpath = Application.StartupPath & "\DataFiles\temp.rtf"
    Else
      txtpath = System.IO.Path.ChangeExtension(LastDataFile, ".rtf")
    End If
    If Not System.IO.File.Exists(txtpath) Then
      ' An empty file is created so the system opener has a document to open. Close releases the
      ' handle right away.
      System.IO.File.Create(txtpath).Close()
    End If
    ' Mono does not hand a document to the system's opener by itself.
    If Environment.OSVersion.Platform = PlatformID.Unix Then
      ' Backslashes become forward slashes and the path is quoted so paths with spaces survive.
      Process.Start("xdg-open", """" & txtpath.Replace("\"c, "/"c) & """")
    Else
      Process.Start(txtpath)
    End If
  End Sub

  Private Sub ToolStripButton_About_Click(sender As Object, e As EventArgs) Handles ToolStripButton_About.Click
    Form_About.ShowDialog()
  End Sub

  ''' <summary>
  ''' Settings are written whenever any of these controls loses focus.
  ''' </summary>
  Private Sub Properties_LostFocus(sender As Object, e As EventArgs) Handles tkbar_Gain.LostFocus, tkbar_Speed.LostFocus, tkbar_SetTime.LostFocus, txt_SlotSet.LostFocus, txt_SlotSetTime.LostFocus, txt_SlotIn.LostFocus, txt_SlotSpeed.LostFocus, txt_SlotGain.LostFocus, txt_SlotOut.LostFocus, cmb_BitsPerSec.LostFocus, chk_RecordAudio.LostFocus, chk_Fast.LostFocus, cmb_AudioInDevices.LostFocus
    If Not EventsAreEnabled Then Exit Sub
    Save_INI("")
  End Sub

  Private Sub Properties_TextChanged(sender As Object, e As System.EventArgs) Handles txt_SlotSet.TextChanged, txt_SlotOut.TextChanged, txt_SlotIn.TextChanged, txt_SlotGain.TextChanged, txt_SlotSetTime.TextChanged, txt_SlotSpeed.TextChanged
    If Not EventsAreEnabled Then Exit Sub
    Set_Props()
  End Sub

  Private Sub Set_Props()
    ' Trackbar value 0 is manual zeroing and 1 is raw autoset. From 2 up, the value is the filter
    ' time in seconds used by Timer1_Tick.
    If tkbar_SetTime.Value = 0 Then
      tkbar_SetTime.Text = "Manual SET"
    ElseIf tkbar_SetTime.Value = 1 Then
      tkbar_SetTime.Text = "Raw autoset"
    Else
      tkbar_SetTime.Text = "Set time (sec)"
    End If
    AnalogMeter1.RingingType = If(chk_Fast.Checked, 1, 0)
    Gain = tkbar_Gain.Value
    ' The speed scale is inverted: speed 50 gives an x-scale of 1, and speed 1 gives 50.
    GraphPaper1.UpdateXscale(51 - tkbar_Speed.Value)
    Slot_Input = txt_SlotIn.NumericValueInteger
    Slot_Output = txt_SlotOut.NumericValueInteger
    Slot_Set = txt_SlotSet.NumericValueInteger
    Slot_SetTime = txt_SlotSetTime.NumericValueInteger
    Slot_Gain = txt_SlotGain.NumericValueInteger
    Slot_Speed = txt_SlotSpeed.NumericValueInteger
  End Sub

  Private Sub chk_Fast_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Fast.CheckedChanged
    If Not EventsAreEnabled Then Exit Sub
    Set_Props()
  End Sub

  Private Sub tkbar_SetTime_ValueChanged(sender As Object, e As EventArgs) Handles tkbar_SetTime.ValueChanged
    If Not EventsAreEnabled Then Exit Sub
    Set_Props()
  End Sub

  Private Sub tkbar_Gain_ValueChanged(sender As Object, e As EventArgs) Handles tkbar_Gain.ValueChanged
    If Not EventsAreEnabled Then Exit Sub
    Set_Props()
  End Sub

  Private Sub tkbar_Speed_ValueChanged(sender As Object, e As EventArgs) Handles tkbar_Speed.ValueChanged
    If Not EventsAreEnabled Then Exit Sub
    Set_Props()
    UpdateGraphPaper = True
  End Sub
  '==============================================================================================
  Private Sub pbox_Paper_MouseDown(sender As Object, e As MouseEventArgs) Handles pbox_AudioLevel.MouseDown, pbox_Paper.MouseDown
    ' The time cursor cannot be dragged during recording, because EditDeltaTime stays false.
    If RecordingSession Then Exit Sub
    If e.Button = Windows.Forms.MouseButtons.Left Then
      oldx = e.X
      EditDeltaTime = True
    End If
  End Sub
  '==============================================================================================
  Private Sub pbox_Paper_MouseMove(sender As Object, e As MouseEventArgs) Handles pbox_AudioLevel.MouseMove, pbox_Paper.MouseMove
    If e.Button = Windows.Forms.MouseButtons.Left Then
      If EditDeltaTime = True Then
        Dim dx As Integer
        ' dx is the pixel movement since the last event. Shift multiplies it by 100 and Ctrl by
        ' 10, so both together give 1000.
        dx = e.X - oldx
        If My.Computer.Keyboard.ShiftKeyDown Then dx *= 100
        If My.Computer.Keyboard.CtrlKeyDown Then dx *= 10
        GraphPaper1.UpdateDeltaTimeBy(dx)
        TrackAudioPosition_RepetitionLimited()
        ' Moving oldx forward makes each event add only its own increment.
        oldx = e.X
        UpdateStatusTime()
        UpdateGraphPaper = True
      End If
    End If
  End Sub
  '==============================================================================================
  Private Sub pbox_Paper_MouseUp(sender As Object, e As MouseEventArgs) Handles pbox_AudioLevel.MouseUp, pbox_Paper.MouseUp
    EditDeltaTime = False
    TrackAudioPosition_Immediate()
  End Sub

  Private Sub pbox_Paper_MouseWheel(sender As Object, e As MouseEventArgs) Handles pbox_AudioLevel.MouseWheel, pbox_Paper.MouseWheel
    If RecordingSession Then Exit Sub
    ' The wheel delta is negated so rolling forward moves back. One standard notch of 120 becomes
    ' -120, then -12 times the speed factor.
    Dim dsample As Single = -e.Delta
    If My.Computer.Keyboard.ShiftKeyDown Then dsample *= 100
    If My.Computer.Keyboard.CtrlKeyDown Then dsample *= 10
    GraphPaper1.UpdateDeltaTimeBy(CInt(dsample * 0.1 * VariableScrollSpeed()))
    UpdateStatusTime()
    TrackAudioPosition_RepetitionLimited()
    UpdateGraphPaper = True
  End Sub

  Private Function VariableScrollSpeed() As Single
    Static d_time As DateTime
    Static d_zoom As Double
    ' Steps are measured from the previous call. Two wheel events 0.01 s apart give 0.05/0.01 = 5,
    ' squared to 25. Events 0.1 s apart give 0.25, raised to the floor of 1.
    Dim d_scroll As Double = 0.05 / DateTime.Now.Subtract(d_time).TotalSeconds
    d_time = DateTime.Now

    ' Square it
    d_scroll ^= 2

    ' limit it
    d_scroll = Math.Max(d_scroll, 1)
    d_scroll = Math.Min(d_scroll, 50)

    ' Move the actual zoom motion threshold
    ' part way
    d_zoom += 0.3 * (d_scroll - d_zoom)
    Return CSng(d_zoom)
  End Function

  Private Sub AnalogMeter1_Click(sender As Object, e As EventArgs) Handles AnalogMeter1.Click
    SetZero()
  End Sub
  Private Sub SetZero()
    If tkbar_SetTime.Value > 1 Then '1 is used for autoSet
      ' In filter mode the filter state restarts at the current -Ta, so the filtered needle starts
      ' from zero.
      hipass1.ResetTo(-TaValue)
    Else
      TaZero = TaValue
    End If
    AnalogMeter1.RingingCounter = 9
    NewMarker = 12
  End Sub
  '==============================================================================================
  '==============================================================================================
  'Timer1  16 msec
  '==============================================================================================
  '==============================================================================================
  Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
    If Not EventsAreEnabled Then Exit Sub
    '-------------------------------------------
    Dim calcTa As Single
    Dim limitedInput As Single
    '------------------------------- input value
    calcTa = 0
    ' When the input slot is disabled, calcTa stays 0 and that 0 becomes TaValue.
    If Slot_Input >= 0 Then

      InputValue = Slots.ReadSlot_NoNan(Slot_Input)
      limitedInput = InputValue
      ' Clamping to 0..998 keeps the denominator 1000-x at 2 or more. An input of 500 gives 22000
      ' ohms, shown as "22.0 K", and Ta = 22000/43250*5.559+0.941 ≈ 3.77. An input of 0 gives Ta
      ' 0.941.
      If limitedInput > 998 Then limitedInput = 998
      If limitedInput < 0 Then limitedInput = 0
      ResValue = 22000 * limitedInput / (1000 - limitedInput)
      calcTa = (ResValue / (ResValue + 21250) * 5.559F) + 0.941F

      txt_InputValue.Text = InputValue.ToString("0", GCI)
      ' Display ladder: INF from 10 M, one decimal in M from 1 M, whole K from 50 K, K rounded
      ' through RoundTo05 from 10 K, and plain ohms below that.
      If ResValue >= 10000000 Then
        txt_Res.Text = "INF"
      ElseIf ResValue >= 1000000 Then
        txt_Res.Text = (ResValue / 1000000).ToString("0.0", GCI) & " M"
      ElseIf ResValue >= 50000 Then
        txt_Res.Text = (ResValue / 1000).ToString("0", GCI) & " K"
      ElseIf ResValue >= 10000 Then
        txt_Res.Text = RoundTo05(ResValue / 1000).ToString("0.0", GCI) & " K"
      Else
        txt_Res.Text = ResValue.ToString("0")
      End If
      txt_Ta.Text = calcTa.ToString("0.00", GCI)

    End If
    '------------------------------- output value

    If PlayingAudio = False Then
      TaValue = calcTa
      If tkbar_SetTime.Value = 0 Then 'change zero only when set
        ' Deflection is the zero minus the current Ta. With TaZero 3.77, Ta 3.70 and Gain 10, the
        ' result is 0.07*200 = 14.
        OutputValue = (TaZero - TaValue) * Gain * 20
      ElseIf tkbar_SetTime.Value = 1 Then 'this is for autoSet
        OutputValue = (TaZero - TaValue) * Gain * 20 'autoset
        ' When the needle leaves -45..75, it is drawn clamped four times, then TaZero jumps to the
        ' current Ta and the needle returns to 0.
        If OutputValue < -45 Or OutputValue > 75 Then
          If OutputValue < -45 Then OutputValue = -45
          If OutputValue > 75 Then OutputValue = 75
          PlayClickSound()
          For counterstart As Integer = 1 To 4
            AnalogMeter1.RingingCounter = 9
            AnalogMeter1.TaValue = TaValue
            AnalogMeter1.Value = OutputValue
            AnalogMeter1.Refresh()
          Next
          TaZero = TaValue
          OutputValue = 0
          AnalogMeter1.RingingCounter = 9
          AnalogMeter1.Refresh()
          NewMarker = 10
        End If
      Else 'all the rest
        Dim filtered As Double

        filtered = hipass1.Filter(-TaValue)
        OutputValue = CSng(filtered) * Gain * 20

        Dim limit As Double
        ' limit measures how far past full scale the filtered output goes, times 1.5. An output of
        ' 150 gives 150/75*1.5 = 3, and the filter frequency becomes 3^4/SetTime, which is 8.1 for
        ' a SetTime of 10. At 30 the value is 0.6, floored to 1, leaving 1/SetTime.
        If OutputValue > 0 Then limit = (OutputValue) / 75
        If OutputValue < 0 Then limit = (OutputValue) / -45
        limit *= 1.5
        If limit < 1 Then limit = 1

        hipass1.SetFrequency((limit ^ 4) * 1 / tkbar_SetTime.Value)

      End If
      ' The needle is clamped to -45..75 in every mode.
      If OutputValue > 75 Then OutputValue = 75
      If OutputValue < -45 Then OutputValue = -45
    End If

    AnalogMeter1.TaValue = TaValue
    AnalogMeter1.Value = OutputValue
    ' Each data array entry counts as 100 ms of session time.
    AnalogMeter1.TimeString = MillisecToHMS(DataArray1.GetNumEntries * 100)
    AnalogMeter1.Refresh()
    '-------------------------------
    '-------------------------------
    If Slot_Output >= 0 Then
      ' Maps -45..75 onto 0..1000: a needle at 0 writes 375, -45 writes 0 and 75 writes 1000.
      Slots.WriteSlot(Slot_Output, ((OutputValue + 45) / 120 * 1000))
    End If

    If Slot_Set >= 0 Then
      ' A set slot above 500 zeros on every tick for as long as it stays high.
      If Slots.ReadSlot_NoNan(Slot_Set) > 500 Then
        SetZero()
      End If
    End If

    If Slot_SetTime >= 0 Then
      Static oldtempSetTime As Integer = -1
      Dim tempSetTime As Single
      ' Slot 0..1000 times 0.05 gives 0..50. CInt rounds half to even, so 430 gives 21.5, which
      ' becomes 22.
      tempSetTime = CInt(Slots.ReadSlot_NoNan(Slot_SetTime)) 'from 0 to 1000
      tempSetTime *= 0.05F
      tempSetTime = CInt(tempSetTime)
      If tempSetTime < 0 Then tempSetTime = 0
      If tempSetTime > 50 Then tempSetTime = 50
      ' The trackbar is written only when the slot value changes, so a steady slot still lets the
      ' user move the trackbar. The write fires ValueChanged and so Set_Props.
      If tempSetTime <> oldtempSetTime Then
        oldtempSetTime = CInt(tempSetTime)
        tkbar_SetTime.Value = CInt(tempSetTime)
      End If
    End If

    If Slot_Gain >= 0 Then
      Static oldtempGain As Single = -1
      Dim tempGain As Single
      tempGain = CInt(Slots.ReadSlot_NoNan(Slot_Gain)) 'from 0 to 1000
      tempGain *= 0.05F
      tempGain = CInt(tempGain)
      ' Gain has a floor of 1, so the deflection never drops to zero.
      If tempGain < 1 Then tempGain = 1
      If tempGain > 50 Then tempGain = 50
      If tempGain <> oldtempGain Then
        oldtempGain = tempGain
        Gain = CInt(tempGain)
        tkbar_Gain.Value = Gain
      End If
    End If

    If Slot_Speed >= 0 Then
      Static oldtempSpeed As Integer = -1
      Dim tempSpeed As Single
      tempSpeed = CInt(Slots.ReadSlot_NoNan(Slot_Speed)) 'from 0 to 1000
      ' Like the other slots it scales by 0.05, so the slot range 0..1000 gives 1..50, the
      ' trackbar range, after clamping.
      tempSpeed *= 0.05F
      tempSpeed = CInt(tempSpeed)
      If tempSpeed < 1 Then tempSpeed = 1
      If tempSpeed > 50 Then tempSpeed = 50
      If tempSpeed <> oldtempSpeed Then
        oldtempSpeed = CInt(tempSpeed)
        tkbar_Speed.Value = CInt(tempSpeed)
      End If
    End If
  End Sub

  Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
    ' The level meter is polled only while audio recording is enabled.
    If chk_RecordAudio.Checked Then

      AudioLevel = AudioRecPlay.GetLevel
      VuMeter1.Draw(pbox_VuMeter, AudioLevel, 0, True, -40, 0, False, "", 0.4, 0.85)

    End If
    '-----------------------------------
    If PlayingAudio And Not MouseLeftButtonPressed() Then
      GraphPaper1.SetTimeMillisec(Audio1.GetPosition)
    End If
    ' Playback and recording redraw on every 100 ms tick. Otherwise a redraw happens once per
    ' request, and the flag is cleared first.
    If PlayingAudio Or RecordingSession Or UpdateGraphPaper Then
      UpdateGraphPaper = False
      GraphPaper1.Update(pbox_Paper)
      GraphPaper1.UpdateAudio(pbox_AudioLevel)
    End If
  End Sub

  Private Sub btn_RedMarker_Click(sender As Object, e As EventArgs) Handles btn_RedMarker.Click
    SetNewMarker(4)
  End Sub

  Private Sub btn_OrangeMarker_Click(sender As Object, e As EventArgs) Handles btn_OrangeMarker.Click
    SetNewMarker(3)
  End Sub

  Private Sub btn_GreenMarker_Click(sender As Object, e As EventArgs) Handles btn_GreenMarker.Click
    SetNewMarker(2)
  End Sub

  Private Sub btn_BlueMarker_Click(sender As Object, e As EventArgs) Handles btn_BlueMarker.Click
    SetNewMarker(1)
  End Sub

  ''' <summary>
  ''' With the annotation button checked, the color goes to NewMarker. Otherwise it is written at
  ''' the entry before the cursor: 2350 ms gives CInt(23.5) = 24, minus 1, so entry 23.
  ''' </summary>
  Friend Sub SetNewMarker(ColorIndex As Byte)
    If ToolStripButton_EditNotes.Checked Then
      NewMarker = ColorIndex
    Else
      DataArray1.SetMarker(CInt(GraphPaper1.GetTimeMillisec / 100) - 1, ColorIndex)
    End If
    UnsavedData = True
    UpdateGraphPaper = True
  End Sub

  Private Sub btn_DeleteMarker_Click(sender As Object, e As EventArgs) Handles btn_DeleteMarker.Click
    ' Clears six entries, from three before to two after the cursor entry. This covers the entry
    ' SetNewMarker writes: 2350 ms clears entries 21..26.
    For i As Integer = -3 To 2
      DataArray1.SetMarker(CInt(GraphPaper1.GetTimeMillisec / 100) + i, 0)
    Next
    UnsavedData = True
    UpdateGraphPaper = True
  End Sub

  Private Sub btn_DeleteAllMarkers_Click(sender As Object, e As EventArgs) Handles btn_DeleteAllMarkers.Click
    Dim result As DialogResult
    ' &H40000 is the Win32 MB_TOPMOST flag, passed through the cast to keep the box on top. No is
    ' the default button.
    result = MessageBox.Show("You are about to delete all the markers. " & vbNewLine & vbNewLine & "Do you want to proceed?" _
              , "Warning from Emotion Meter", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, CType(&H40000, MessageBoxOptions))
    If result = DialogResult.Yes Then
      DataArray1.DeleteAllMarkers()
      UnsavedData = True
      UpdateGraphPaper = True
    End If
  End Sub

  Private Sub btn_StartSession_Click(sender As Object, e As EventArgs) Handles btn_StartSession.Click
    PlayAudioStop()
    ' The flag is flipped first, and Session_StartStop acts on its new value.
    RecordingSession = Not RecordingSession
    Session_StartStop()
  End Sub

  Friend Sub Session_StartStop()
    If RecordingSession Then
      '-----
      If UnsavedData Then AskForSaveData()
      ' A session left unsaved leaves its temp audio and notes behind, which the new session
      ' would play and save as its own.
      If LastDataFile.ToLower.Contains("not saved") Then
        Audio1.Close()
        DeleteTempFiles()
      End If
      '-----
      btn_StartSession.Text = "Stop"
      btn_StartSession.BackColor = Color.FromArgb(255, 230, 0)
      btn_StartSession.FlatAppearance.MouseOverBackColor = Color.FromArgb(245, 245, 0)
      '-----
      DataArray1.Flush()
      DataArray1.Fill(999, -999, 0, 0)
      ResetDeltaTime()
      hipass1.ResetTo(-TaValue)

      ' Audio recording starts before the signal reader. StartRecord does nothing while audio
      ' recording is unchecked.
      StartRecord()
      SignalReaderStart()

      ' The "not saved" text routes notes to temp.rtf. The playback paths derived from it are
      ' relative names, so playback normally falls back to the temp audio files.
      LastDataFile = "Data file not saved"
      StatusStrip_ShowFileName(LastDataFile)

      UnsavedData = True
    Else 'not RecordingSession
      ' RecordingSession is already false here, so StopSession would not call StopRecord. It is
      ' called explicitly to save temp.wav.
      StopRecord()
      StopSession()
      UpdateGraphPaper = True
    End If
  End Sub

  Friend Sub StopSession()
    btn_StartSession.Text = "Start session"
    btn_StartSession.BackColor = Color.FromArgb(240, 230, 150)
    btn_StartSession.FlatAppearance.MouseOverBackColor = Color.LightYellow
    ' Save, load, play and convert stop a recording session here: its audio goes to temp.wav.
    If RecordingSession Then StopRecord()
    SignalReaderStop()
    RecordingSession = False
  End Sub

  Private Sub btn_AudioInputs_Click(sender As Object, e As EventArgs) Handles btn_AudioInputs.Click
    ' Opens the Windows Sound control panel at its Recording tab.
    Shell("control mmsys.cpl,,1", AppWinStyle.NormalFocus)
  End Sub

  Private Sub btn_PlayAudio_Click(sender As Object, e As EventArgs) Handles btn_PlayAudio.Click
    PlayingAudio = Not PlayingAudio
    StartStopPlayAudio()
  End Sub

  Private Sub StartStopPlayAudio()
    If PlayingAudio Then
      ' Search order is the data file's .mp3, temp.mp3, the data file's .wav, then temp.wav. If
      ' none exists, the flag reverts and nothing plays.
      Dim audiofile As String = Path.ChangeExtension(LastDataFile, ".mp3")
      If Not File.Exists(audiofile) Then audiofile = Application.StartupPath & "\DataFiles\temp.mp3"
      If Not File.Exists(audiofile) Then audiofile = Path.ChangeExtension(LastDataFile, ".wav")
      If Not File.Exists(audiofile) Then audiofile = Application.StartupPath & "\DataFiles\temp.wav"
      If File.Exists(audiofile) Then
        btn_PlayAudio.Text = "Stop"
        btn_PlayAudio.BackColor = Color.FromArgb(255, 230, 0)
        btn_PlayAudio.FlatAppearance.MouseOverBackColor = Color.FromArgb(245, 245, 0)
        ' Any session is stopped before the file is opened, and playback starts at the graph
        ' cursor's time.
        StopSession()
        Audio1.OpenFile(audiofile)
        Audio1.Seek(GraphPaper1.GetTimeMillisec)
        Audio1.Play(0, 0)
      Else
        PlayingAudio = False
      End If
    Else
      PlayAudioStop()
    End If
  End Sub

  Friend Sub PlayAudioStop()
    btn_PlayAudio.Text = "Play"
    btn_PlayAudio.BackColor = Color.FromArgb(240, 230, 150)
    btn_PlayAudio.FlatAppearance.MouseOverBackColor = Color.LightYellow
    PlayingAudio = False
    Audio1.Stop()
  End Sub
  '------------------------------------------------------------------------------------------------
  Private Sub TrackAudioPosition_RepetitionLimited()
    If PlayingAudio Then
      ' Used during drags and wheel steps, where seeks come in rapid bursts. Mouse-up seeks once
      ' more immediately.
      Audio1.SeekAndPlay_RepetitionLimited(GraphPaper1.GetTimeMillisec)
    End If
  End Sub
  Private Sub TrackAudioPosition_Immediate()
    If PlayingAudio Then
      Audio1.Seek(GraphPaper1.GetTimeMillisec)
      Audio1.Play(0, 0)
    End If
  End Sub
  '------------------------------------------------------------------------------------------------

  Private Sub chk_RecordAudio_CheckedChanged(sender As Object, e As EventArgs) Handles chk_RecordAudio.CheckedChanged
    EnableAudioControls()
  End Sub
  Private Sub EnableAudioControls()
    If chk_RecordAudio.Checked Then
      btn_AudioInputs.Enabled = True
      btn_AudioInputs.BackColor = Color.White
      cmb_AudioInDevices.Enabled = True
      GroupBox_Compression.Enabled = True
      ' The taller form shows the VU meter area. When recording is off the meter is cleared and
      ' the form shrinks.
      Me.Height = 533
    Else
      btn_AudioInputs.Enabled = False
      btn_AudioInputs.BackColor = Color.LightGray
      cmb_AudioInDevices.Enabled = False
      GroupBox_Compression.Enabled = False
      VuMeter1.Draw(pbox_VuMeter, 0, 0, False, -40, 0, False, "", 0.4, 0.85)
      Me.Height = 490
    End If
  End Sub

  Private Sub cmb_AudioInDevices_DropDown(sender As Object, e As System.EventArgs) Handles cmb_AudioInDevices.DropDown
    'when in dropdown it shows all the names fully
    cmb_AudioInDevices.ItemHeight = 16
    ' The list is rebuilt on each opening, so devices attached since the last opening appear.
    FillAudioDevicesCombo()
  End Sub
  Private Sub cmb_AudioInDevices_DropDownClosed(sender As Object, e As System.EventArgs) Handles cmb_AudioInDevices.DropDownClosed
    cmb_AudioInDevices.ItemHeight = 11
  End Sub
  Private Sub cmb_AudioInDevices_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmb_AudioInDevices.SelectedIndexChanged
    SelectedAudioIn = cmb_AudioInDevices.SelectedIndex
    ' The level meter restarts on the newly chosen input.
    AudioRecPlay.StartLevelMeter(SelectedAudioIn, False)
  End Sub

  Private Sub FillAudioDevicesCombo()
    Dim names() As String = AudioRecPlay.GetDevNames
    ' An empty device list becomes one blank entry, so the combo always has an item for
    ' Combo_SetIndex to select.
    If names.Length = 0 Then
      ReDim names(0)
      names(0) = ""
    End If

    cmb_AudioInDevices.Items.Clear()
    For n As Integer = 0 To names.Length - 1
      cmb_AudioInDevices.Items.Add(ExtractDeviceName(names(n)))
    Next

    ' SelectedAudioIn is passed ByRef and clamped in place. Setting SelectedIndex also fires
    ' SelectedIndexChanged, which restarts the level meter.
    Combo_SetIndex(cmb_AudioInDevices, SelectedAudioIn)


  End Sub

  Private Sub Combo_SetIndex(ByVal combo As ComboBox, ByRef index As Integer)
    'Prevent extreme reply to a bad index value
    Dim c As Integer = combo.Items.Count
    If c = 0 Then Exit Sub
    ' Clamps into range: with 5 items, an index of 7 becomes 4 and -2 becomes 0.
    If index < 0 Then index = 0
    If index > c - 1 Then index = c - 1
    combo.SelectedIndex = index
  End Sub

  Private Function ExtractDeviceName(ByVal s As String) As String
    If s = Nothing Then Return ""
    ' posa is the zero-based position of the first "(". A name like "Mic (2- USB Audio)" becomes
    ' "Mic USB". A name with no "(", or with "(" in its first two characters, keeps only the
    ' optional " USB".
    Dim posa As Integer = InStr(s, "(") - 1
    Dim ris As String = ""
    If posa > 1 Then ris = s.Remove(posa)
    ris = ris.Trim
    If s.ToLower.Contains("usb") Then ris &= " USB"
    Return ris
  End Function
  '-------------------------------------------------------------------------
  '-------------------------------------------------------------------------
  Private Sub StartRecord()
    If Not chk_RecordAudio.Checked Then Exit Sub

    ' Records at 44100 Hz from the selected input, and only when audio recording is checked.
    Audio1.Record(True, True, 44100, SelectedAudioIn)
  End Sub

  Private Sub StopRecord()
    If Not chk_RecordAudio.Checked Then Exit Sub
    Dim wavfile As String
    wavfile = Application.StartupPath & "\DataFiles\temp.wav"
    ' A session's audio always lands in temp.wav. ChangeTempFilesToFinalName later moves it beside
    ' the saved data file.
    Audio1.Save(wavfile)
  End Sub

  Friend Sub ChangeTempFilesToFinalName(ByVal FinalName As String)
    Audio1.Close()
    ' An unsaved session (as Edit annotations tells it) keeps its audio, converted or not, and its
    ' notes in the temp files, which are moved to the new name. Otherwise the files beside
    ' LastDataFile are copied under the new name.
    If LastDataFile = "" Or LastDataFile.ToLower.Contains("not saved") Then
      ChangeTempFileToFinalName(".wav", FinalName)
      ChangeTempFileToFinalName(".mp3", FinalName)
      ChangeTempFileToFinalName(".rtf", FinalName)
    Else
      CopyFileToFinalName(".wav", FinalName)
      CopyFileToFinalName(".mp3", FinalName)
      CopyFileToFinalName(".rtf", FinalName)
    End If
  End Sub

  Private Sub ChangeTempFileToFinalName(ByVal extension As String, ByVal finalname As String)
    Dim tempname As String = Application.StartupPath & "\DataFiles\temp" & extension
    If Not IO.File.Exists(tempname) Then Exit Sub
    finalname = System.IO.Path.ChangeExtension(finalname, extension)
    ' The file goes beside the data file, in whatever folder that is, replacing one there.
    My.Computer.FileSystem.MoveFile(tempname, finalname, True)
  End Sub

  Private Sub CopyFileToFinalName(ByVal extension As String, ByVal finalname As String)
    Dim oldname As String = LastDataFile
    oldname = System.IO.Path.ChangeExtension(oldname, extension)
    If Not IO.File.Exists(oldname) Then Exit Sub
    finalname = System.IO.Path.ChangeExtension(finalname, extension)
    ' The copy is skipped when the data file is saved again under its own name, since source and
    ' target would be the same.
    If oldname <> finalname Then
      My.Computer.FileSystem.CopyFile(oldname, finalname, True)
    End If
  End Sub

  Friend Sub DeleteTempFiles()
    ' With errors ignored, a missing or locked file does not stop the other deletions.
    On Error Resume Next
    Dim ftempWav As String
    Dim ftempMp3 As String
    Dim ftempNotes As String
    ftempWav = Application.StartupPath & "\DataFiles\temp.wav"
    ftempMp3 = Application.StartupPath & "\DataFiles\temp.mp3"
    ftempNotes = Application.StartupPath & "\DataFiles\temp.rtf"
    System.IO.File.Delete(ftempWav)
    System.IO.File.Delete(ftempMp3)
    System.IO.File.Delete(ftempNotes)

  End Sub
  '-------------------------------------------------------------------------
  '-------------------------------------------------------------------------
  Private Sub btn_ConvertAllToMp3_Click(sender As Object, e As EventArgs) Handles btn_ConvertAllToMp3.Click
    StopSession()
    PlayAudioStop()

    ' Audio1 is closed so no WAV stays open while files are converted and deleted.
    Audio1.Close()
    '-----------------------------------------------------------
    '-----------------------------------------------------------
    '-----------------------------------------------------------
    Dim MyFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
    Dim listtypes(0) As String
    listtypes(0) = "*.wav"
    '-----------------------------------------------------------
    MyFiles = My.Computer.FileSystem.GetFiles(Application.StartupPath & "\DataFiles\", FileIO.SearchOption.SearchAllSubDirectories, listtypes)

    Dim WavFileName As String
    For Each WavFileName In MyFiles
      ConvertToMp3(WavFileName)
    Next
  End Sub

  Private Sub ConvertToMp3(WavFileName As String)

    ' The bitrate comes from the combo text: Val("128 kbps") is 128. Progress is reported through
    ' ProgressCallback.
    Audio1.WavToMp3(WavFileName, CInt(Val(cmb_BitsPerSec.Text)), True, 7, 0, 2, AddressOf ProgressCallback)
    ' The WAV is deleted once converted. Playback then finds the MP3 first.
    IO.File.Delete(WavFileName)
    VuMeter2.Draw(pbox_AudioLevel, 0, 0, False, -40, 0, False, "", 0.4, 0.85)
    GraphPaper1.UpdateAudio(pbox_AudioLevel)
  End Sub

  Private Sub ProgressCallback(progress As Single)
    ' Draws the conversion progress as a bar in the audio-level box.
    VuMeter2.Draw(pbox_AudioLevel, progress, 0, False, -40, 1, True, "  Converting to MP3", 0.25, 0.7)
  End Sub
  '==================================================================================
  '==================================================================================
  'ToolStripButtonRenderer in form
  '==================================================================================
  '==================================================================================
  Public Class ToolStripButtonRenderer
    Inherits ToolStripProfessionalRenderer
    Protected Overrides Sub OnRenderButtonBackground(ByVal e As ToolStripItemRenderEventArgs)
      Dim btn As ToolStripButton = CType(e.Item, ToolStripButton)

      ' A checked CheckOnClick button gets a gold-to-near-white gradient with an orange border.
      ' Every other button keeps the default background.
      If btn IsNot Nothing AndAlso btn.CheckOnClick AndAlso btn.Checked Then
        Dim rec As New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
        Using sfondo As New System.Drawing.Drawing2D.LinearGradientBrush(rec, Color.Gold, Color.FromArgb(250, 250, 250), System.Drawing.Drawing2D.LinearGradientMode.Vertical)
          e.Graphics.FillRectangle(sfondo, rec)
        End Using
        e.Graphics.DrawRectangle(Pens.Orange, rec)
      Else
        MyBase.OnRenderButtonBackground(e)
      End If
    End Sub
  End Class
  '==================================================================================
  '==================================================================================
End Class
