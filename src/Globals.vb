''' <summary>
''' The program's shared state, read and written by Form1, GraphPaper and the signal reader, and
''' the small helpers that they call.
''' </summary>
Module Globals
  Friend GCI As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
  Friend EventsAreEnabled As Boolean
  Friend OutputValue As Single
  Friend TaValue As Single
  Friend AudioLevel As Single
  Friend NewMarker As Byte
  Friend RecordingSession As Boolean
  Friend PlayingAudio As Boolean
  ''' <summary>
  ''' Milliseconds that the chart is scrolled back from the newest entry.
  ''' </summary>
  Friend DeltaTime As Integer
  Friend GraphPaper1 As New GraphPaper
  Friend DataArray1 As New DataArray
  Friend VuMeter1 As New VuMeter

  ' The signal's -45..75 spans the chart's height, so output 0 lies on the yellow band at 62.5 %.
  ' TA runs from 0 at the top to 6.5 at the bottom, so TA 1..6 fall on every 10th of the 65
  ' divisions, beside their labels.
  Friend Const MinSignalScale As Single = -45
  Friend Const MaxSignalScale As Single = 75
  Friend Const MinTaScale As Single = 6.5
  Friend Const MaxTaScale As Single = 0

  Friend Sub ResetDeltaTime()
    DeltaTime = 0
  End Sub

  Friend Sub LimitDeltaTime()
    DeltaTime = Math.Max(0, Math.Min(DeltaTime, DataArray1.GetNumEntries * 100))
  End Sub

  ''' <summary>
  ''' Gives the box an image of its own size, renewed when the size changes.
  ''' </summary>
  Friend Sub InitPictureboxImage(ByVal pbox As PictureBox)
    Dim w As Integer = Math.Max(1, pbox.ClientSize.Width)
    Dim h As Integer = Math.Max(1, pbox.ClientSize.Height)
    If pbox.Image IsNot Nothing AndAlso pbox.Image.Width = w AndAlso pbox.Image.Height = h Then Exit Sub
    If pbox.Image IsNot Nothing Then pbox.Image.Dispose()
    pbox.Image = New Bitmap(w, h)
  End Sub

  Friend Function MillisecToHMS(ByVal Millisec As Integer) As String
    Return TimeSpan.FromMilliseconds(Millisec).ToString("hh\:mm\:ss", GCI)
  End Function

  ''' <summary>
  ''' 3725000 ms gives "1 h 02 min 05 sec", 65000 ms gives "1 min 05 sec".
  ''' </summary>
  Friend Function MillisecToHourMinAndSec(ByVal Millisec As Integer) As String
    Dim t As TimeSpan = TimeSpan.FromMilliseconds(Math.Max(0, Millisec))
    Dim hours As Integer = CInt(Math.Floor(t.TotalHours))
    If hours > 0 Then Return hours & " h " & t.Minutes.ToString("00") & " min " & t.Seconds.ToString("00") & " sec"
    Return t.Minutes & " min " & t.Seconds.ToString("00") & " sec"
  End Function

  Friend Function RoundTo05(ByVal Value As Single) As Single
    Return CSng(Math.Round(Value * 2) / 2)
  End Function

  Friend Function MouseLeftButtonPressed() As Boolean
    Return (Control.MouseButtons And MouseButtons.Left) = MouseButtons.Left
  End Function

  '==============================================================================================
  ' Signal reader: while a session records, one entry every 100 ms.
  '==============================================================================================
  Private WithEvents SignalReaderTimer As New Timer With {.Interval = 25}
  Private SignalReaderClock As New Stopwatch

  Friend Sub SignalReaderStart()
    SignalReaderClock.Restart()
    SignalReaderTimer.Start()
  End Sub

  Friend Sub SignalReaderStop()
    SignalReaderTimer.Stop()
  End Sub

  ' The entries follow the clock, so a late tick writes the entries that are due.
  Private Sub SignalReaderTimer_Tick(sender As Object, e As EventArgs) Handles SignalReaderTimer.Tick
    Dim due As Long = SignalReaderClock.ElapsedMilliseconds \ 100 - DataArray1.GetNumEntries
    For n As Long = 1 To due
      DataArray1.Add(OutputValue, TaValue, NewMarker, AudioLevelToByte(AudioLevel))
      NewMarker = 0
    Next
  End Sub

  ''' <summary>
  ''' The audio chart spans 0 dB at the top to -20 dB at the bottom (its labels dB, -10, -20), so
  ''' a level of 1 gives 255, 0.1 (-20 dB) or less gives 0.
  ''' </summary>
  Friend Function AudioLevelToByte(ByVal Level As Single) As Byte
    If Level <= 0 Then Return 0
    Return CByte(Math.Max(0, Math.Min(1, 1 + Math.Log10(Level))) * 255)
  End Function

  '==============================================================================================
  ' Status strip: the data file's name and the time at the chart's position.
  '==============================================================================================
  Private StatusFileName As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
  Private StatusTime As New ToolStripStatusLabel

  Friend Sub SetStatusStripControls(ByVal strip As StatusStrip)
    ' The form's colour in place of the designer's Transparent, which Mono paints black.
    strip.BackColor = strip.Parent.BackColor
    strip.Items.AddRange(New ToolStripItem() {StatusFileName, StatusTime})
  End Sub

  Friend Sub StatusStrip_ShowFileName(ByVal FileName As String)
    StatusFileName.Text = IO.Path.GetFileName(FileName)
  End Sub

  Friend Sub UpdateStatusTime()
    StatusTime.Text = MillisecToHourMinAndSec(GraphPaper1.GetTimeMillisec)
  End Sub

  '==============================================================================================
  ' Window helpers: title, picture of the window, click sound.
  '==============================================================================================
  Friend Function AppTitleAndVersion(ByVal Suffix As String) As String
    Return My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString(3) & Suffix
  End Function

  ''' <summary>
  ''' Saves a picture of the form as Images\Prefix + date and time + .png beside the program.
  ''' </summary>
  Friend Sub SaveImage(ByVal Prefix As String, ByVal frm As Form)
    Dim folder As String = IO.Path.Combine(Application.StartupPath, "Images")
    IO.Directory.CreateDirectory(folder)
    Dim name As String = IO.Path.Combine(folder, Prefix & Now.ToString("yyyy-MM-dd_HH-mm-ss", GCI))
    Dim file As String = name & ".png"
    Dim n As Integer = 1
    While IO.File.Exists(file)
      n += 1
      file = name & "_" & n & ".png"
    End While
    Using bmp As New Bitmap(frm.Width, frm.Height), g As Graphics = Graphics.FromImage(bmp)
      g.CopyFromScreen(frm.Location, Point.Empty, frm.Size)
      bmp.Save(file, Imaging.ImageFormat.Png)
    End Using
    MessageBox.Show("Image saved as" & vbNewLine & file, AppTitleAndVersion(""))
  End Sub

  ''' <summary>
  ''' A 10 ms decaying click. Where no sound device is present nothing is played.
  ''' </summary>
  Friend Sub PlayClickSound()
    Dim click(881) As Byte
    For i As Integer = 0 To 440
      BitConverter.GetBytes(CShort(16000 * Math.Exp(-i / 30.0) * If(i Mod 2 = 0, 1, -1))).CopyTo(click, i * 2)
    Next
    Try
      Dim player As New NAudio.Wave.WaveOutEvent
      AddHandler player.PlaybackStopped, Sub() player.Dispose()
      player.Init(New NAudio.Wave.RawSourceWaveStream(New IO.MemoryStream(click), New NAudio.Wave.WaveFormat(44100, 16, 1)))
      player.Play()
    Catch ex As Exception
    End Try
  End Sub
End Module
