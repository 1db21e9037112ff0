Imports NAudio.Wave

''' <summary>
''' The program's audio: the input devices, the level of the chosen input, recording it to a WAV
''' file, playing a WAV or MP3 file from a position, and converting WAV to MP3 with LAME.
''' </summary>
Public Class AudioRecPlay
  ' One input runs at a time. It feeds the level meter and, while recording, the writer.
  Private Shared Input As WaveInEvent
  Private Shared InputFormat As New WaveFormat(44100, 16, 1)
  Private Shared Writer As WaveFileWriter
  Private Shared Peak As Single
  Private Shared ReadOnly InputLock As New Object

  Private Reader As WaveStream
  Private Output As WaveOutEvent
  Private LastPosition As Integer
  Private ReadOnly SeekClock As New Stopwatch

  ''' <summary>
  ''' The names of the audio inputs, in device order.
  ''' </summary>
  Friend Shared Function GetDevNames() As String()
    Return Enumerable.Range(0, WaveIn.DeviceCount).Select(Function(i) WaveIn.GetCapabilities(i).ProductName).ToArray
  End Function

  ''' <summary>
  ''' The input DeviceIndex starts feeding the level (and a recording in progress), in the format
  ''' of the last recording. With ReportErrors False, an input that cannot start leaves the level
  ''' at 0; with True, its exception goes to the caller.
  ''' </summary>
  Friend Shared Sub StartLevelMeter(ByVal DeviceIndex As Integer, ByVal ReportErrors As Boolean)
    Try
      OpenInput(DeviceIndex, InputFormat)
    Catch ex As Exception When Not ReportErrors
    End Try
  End Sub

  Private Shared Sub OpenInput(ByVal DeviceIndex As Integer, ByVal Format As WaveFormat)
    If Input IsNot Nothing Then Input.Dispose()
    InputFormat = Format
    Input = New WaveInEvent With {.DeviceNumber = DeviceIndex, .WaveFormat = Format, .BufferMilliseconds = 50}
    AddHandler Input.DataAvailable, AddressOf Input_DataAvailable
    Peak = 0
    Input.StartRecording()
  End Sub

  ' The peak uses the top 16 bits of each sample, so 16 and 24 bit input both read 0..1.
  Private Shared Sub Input_DataAvailable(sender As Object, e As WaveInEventArgs)
    If sender IsNot Input Then Exit Sub
    Dim bytes As Integer = InputFormat.BlockAlign \ InputFormat.Channels
    Dim max As Integer = 0
    For i As Integer = bytes - 2 To e.BytesRecorded - 2 Step bytes
      max = Math.Max(max, Math.Abs(CInt(BitConverter.ToInt16(e.Buffer, i))))
    Next
    SyncLock InputLock
      Peak = Math.Max(Peak, max / 32768.0F)
      If Writer IsNot Nothing Then Writer.Write(e.Buffer, 0, e.BytesRecorded)
    End SyncLock
  End Sub

  ''' <summary>
  ''' The input's peak since the last call, 0..1.
  ''' </summary>
  Friend Shared Function GetLevel() As Single
    SyncLock InputLock
      GetLevel = Peak
      Peak = 0
    End SyncLock
  End Function

  ''' <summary>
  ''' Restarts the input DeviceIndex in mono or stereo, 16 or 24 bits, at SampleRate, and records
  ''' it into a temporary file until Save.
  ''' </summary>
  Friend Sub Record(ByVal MonoChannel As Boolean, ByVal Bits16 As Boolean, ByVal SampleRate As Integer, ByVal DeviceIndex As Integer)
    Dim format As New WaveFormat(SampleRate, If(Bits16, 16, 24), If(MonoChannel, 1, 2))
    OpenInput(DeviceIndex, format)
    SyncLock InputLock
      Writer = New WaveFileWriter(IO.Path.GetTempFileName, format)
    End SyncLock
  End Sub

  ''' <summary>
  ''' Ends the recording and moves it to WavFile, replacing that file. The player is closed first,
  ''' as it may hold the old file.
  ''' </summary>
  Friend Sub Save(ByVal WavFile As String)
    If Writer Is Nothing Then Exit Sub
    Dim temp As String
    SyncLock InputLock
      temp = Writer.Filename
      Writer.Dispose()
      Writer = Nothing
    End SyncLock
    Close()
    IO.File.Delete(WavFile)
    IO.File.Move(temp, WavFile)
  End Sub

  ''' <summary>
  ''' Opens a .wav or .mp3 file for playback, at its start.
  ''' </summary>
  Friend Sub OpenFile(ByVal FileName As String)
    Close()
    If IO.Path.GetExtension(FileName).ToLower = ".mp3" Then
      Reader = New Mp3Stream(FileName)
    Else
      Reader = New WaveFileReader(FileName)
    End If
    LastPosition = 0
  End Sub

  Friend Sub Seek(ByVal Millisec As Integer)
    If Reader Is Nothing Then Exit Sub
    Reader.CurrentTime = TimeSpan.FromMilliseconds(Millisec)
  End Sub

  ''' <summary>
  ''' Plays from FromMillisec to ToMillisec; 0 means from the current position and to the end.
  ''' </summary>
  Friend Sub Play(ByVal FromMillisec As Integer, ByVal ToMillisec As Integer)
    If Reader Is Nothing Then Exit Sub
    If FromMillisec > 0 Then Seek(FromMillisec)
    [Stop]()
    Dim source As ISampleProvider = Reader.ToSampleProvider
    If ToMillisec > 0 Then source = source.Take(TimeSpan.FromMilliseconds(ToMillisec) - Reader.CurrentTime)
    Output = New WaveOutEvent
    Output.Init(source)
    Output.Play()
  End Sub

  Friend Sub [Stop]()
    If Output Is Nothing Then Exit Sub
    Output.Dispose()
    Output = Nothing
  End Sub

  ''' <summary>
  ''' The playback position in ms; after Close, the last one.
  ''' </summary>
  Friend Function GetPosition() As Integer
    If Reader IsNot Nothing Then LastPosition = CInt(Reader.CurrentTime.TotalMilliseconds)
    Return LastPosition
  End Function

  ''' <summary>
  ''' Seeks and plays, but at most once every 200 ms; the calls between are dropped.
  ''' </summary>
  Friend Sub SeekAndPlay_RepetitionLimited(ByVal Millisec As Integer)
    If SeekClock.IsRunning AndAlso SeekClock.ElapsedMilliseconds < 200 Then Exit Sub
    SeekClock.Restart()
    Seek(Millisec)
    Play(0, 0)
  End Sub

  ''' <summary>
  ''' Stops playback and releases the file.
  ''' </summary>
  Friend Sub Close()
    [Stop]()
    GetPosition()
    If Reader IsNot Nothing Then Reader.Dispose()
    Reader = Nothing
  End Sub

  ''' <summary>
  ''' Encodes WavFile with LAME into the .mp3 beside it: Kbps constant (or, with ConstantBitRate
  ''' False, average) bit rate, Quality 0 (best) .. 9 (fastest), Resample the output rate in kHz (0:
  ''' LAME's choice), Priority 0..4 the encoder's process priority (idle, below normal, normal,
  ''' above normal, high). Returns when the file is written; Progress gets 0..1 on this thread.
  ''' </summary>
  Friend Sub WavToMp3(ByVal WavFile As String, ByVal Kbps As Integer, ByVal ConstantBitRate As Boolean, ByVal Quality As Integer, ByVal Resample As Integer, ByVal Priority As Integer, ByVal Progress As Action(Of Single))
    ' LAME is another program: it gets real paths, without the backslashes that MONO_IOMAP allows.
    WavFile = IO.Path.GetFullPath(WavFile.Replace("\"c, IO.Path.DirectorySeparatorChar))
    Dim args As String = If(ConstantBitRate, "-b ", "--abr ") & Kbps & " -q " & Quality & " --nohist"
    If Resample > 0 Then args &= " --resample " & Resample
    args &= " """ & WavFile & """ """ & IO.Path.ChangeExtension(WavFile, ".mp3") & """"
    Dim info As New ProcessStartInfo("lame", args) With {.UseShellExecute = False, .RedirectStandardError = True, .CreateNoWindow = True}
    Using lame As Process = Process.Start(info)
      Try
        lame.PriorityClass = {ProcessPriorityClass.Idle, ProcessPriorityClass.BelowNormal, ProcessPriorityClass.Normal, ProcessPriorityClass.AboveNormal, ProcessPriorityClass.High}(Priority)
      Catch ex As InvalidOperationException
        ' A short file can be encoded before its priority is set.
      End Try
      ' LAME rewrites its progress line, ending it with a carriage return: "  100/767  (13%)| ...".
      Dim line As New Text.StringBuilder
      Dim c As Integer = lame.StandardError.Read
      While c >= 0
        If c = 13 OrElse c = 10 Then
          Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(line.ToString, "\(\s*(\d+)%\)")
          If m.Success Then Progress(CInt(m.Groups(1).Value) / 100.0F)
          line.Clear()
        Else
          line.Append(ChrW(c))
        End If
        c = lame.StandardError.Read
      End While
      lame.WaitForExit()
      If lame.ExitCode <> 0 Then Throw New Exception("lame failed on " & WavFile & ": " & line.ToString)
    End Using
    Progress(1)
  End Sub

  ''' <summary>
  ''' An MP3 file decoded by NLayer, as 32 bit float samples.
  ''' </summary>
  Private Class Mp3Stream
    Inherits WaveStream
    Private ReadOnly Mp3 As NLayer.MpegFile
    Private ReadOnly Format As WaveFormat

    Sub New(ByVal FileName As String)
      Mp3 = New NLayer.MpegFile(FileName)
      Format = WaveFormat.CreateIeeeFloatWaveFormat(Mp3.SampleRate, Mp3.Channels)
    End Sub

    Public Overrides ReadOnly Property WaveFormat As WaveFormat
      Get
        Return Format
      End Get
    End Property

    Public Overrides ReadOnly Property Length As Long
      Get
        Return Mp3.Length
      End Get
    End Property

    ' A position past the end is held at the last sample, where NLayer can still seek.
    Public Overrides Property Position As Long
      Get
        Return Mp3.Position
      End Get
      Set(value As Long)
        Mp3.Position = Math.Min(value, Length - Format.BlockAlign)
      End Set
    End Property

    Public Overrides Function Read(buffer() As Byte, offset As Integer, count As Integer) As Integer
      Return Mp3.ReadSamples(buffer, offset, count)
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
      Mp3.Dispose()
      MyBase.Dispose(disposing)
    End Sub
  End Class
End Class
