' Stand-in for the sound card's WinMM classes of NAudio (package NAudio.WinMM): the microphone.
' This machine has no sound card. Its one input plays the WAV file named by the environment
' variable VALVINEX_MIC_WAV, looped, in real time and in the format asked for (silence when the
' variable is not set or names no file). The variable is read each time recording starts.
Namespace Global.NAudio.Wave
  Public Class WaveIn
    Public Shared ReadOnly Property DeviceCount As Integer = 1

    Public Shared Function GetCapabilities(ByVal devNumber As Integer) As WaveInCapabilities
      Return New WaveInCapabilities
    End Function
  End Class

  Public Structure WaveInCapabilities
    Public ReadOnly Property ProductName As String
      Get
        Return "Stand-in microphone (WAV file)"
      End Get
    End Property
  End Structure

  ''' <summary>
  ''' Raises DataAvailable with BufferMilliseconds of the file every BufferMilliseconds, from its
  ''' own thread, until StopRecording.
  ''' </summary>
  Public Class WaveInEvent
    Implements IWaveIn
    Public Property DeviceNumber As Integer
    Public Property BufferMilliseconds As Integer = 100
    Public Property WaveFormat As WaveFormat = New WaveFormat(8000, 16, 1) Implements IWaveIn.WaveFormat
    Public Event DataAvailable As EventHandler(Of WaveInEventArgs) Implements IWaveIn.DataAvailable
    Public Event RecordingStopped As EventHandler(Of StoppedEventArgs) Implements IWaveIn.RecordingStopped
    Private Recording As Boolean

    Public Sub StartRecording() Implements IWaveIn.StartRecording
      Recording = True
      Dim t As New Threading.Thread(AddressOf Capture) With {.IsBackground = True}
      t.Start()
    End Sub

    Public Sub StopRecording() Implements IWaveIn.StopRecording
      Recording = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Recording = False
    End Sub

    Private Sub Capture()
      Dim file As String = Environment.GetEnvironmentVariable("VALVINEX_MIC_WAV")
      Dim source As IWaveProvider = OpenSource(file)
      Dim clock As Stopwatch = Stopwatch.StartNew
      Dim blocks As Long = 0
      While Recording
        blocks += 1
        Threading.Thread.Sleep(CInt(Math.Max(0, blocks * BufferMilliseconds - clock.ElapsedMilliseconds)))
        If Not Recording Then Exit While
        Dim buffer(WaveFormat.ConvertLatencyToByteSize(BufferMilliseconds) - 1) As Byte
        Dim filled As Integer = 0
        While source IsNot Nothing AndAlso filled < buffer.Length
          Dim n As Integer = source.Read(buffer, filled, buffer.Length - filled)
          ' At the file's end it starts again.
          If n = 0 Then source = OpenSource(file)
          filled += n
        End While
        RaiseEvent DataAvailable(Me, New WaveInEventArgs(buffer, buffer.Length))
      End While
      RaiseEvent RecordingStopped(Me, New StoppedEventArgs(Nothing))
    End Sub

    ''' <summary>
    ''' The file converted by NAudio.Core to WaveFormat (its rate and channels, 16 or 24 bits).
    ''' </summary>
    Private Function OpenSource(ByVal file As String) As IWaveProvider
      If String.IsNullOrEmpty(file) OrElse Not IO.File.Exists(file) Then Return Nothing
      Dim s As ISampleProvider = New WaveFileReader(file).ToSampleProvider
      If s.WaveFormat.Channels = 1 AndAlso WaveFormat.Channels = 2 Then s = New SampleProviders.MonoToStereoSampleProvider(s)
      If s.WaveFormat.Channels = 2 AndAlso WaveFormat.Channels = 1 Then s = New SampleProviders.StereoToMonoSampleProvider(s)
      If s.WaveFormat.SampleRate <> WaveFormat.SampleRate Then s = New SampleProviders.WdlResamplingSampleProvider(s, WaveFormat.SampleRate)
      If WaveFormat.BitsPerSample = 24 Then Return New SampleProviders.SampleToWaveProvider24(s)
      Return New SampleProviders.SampleToWaveProvider16(s)
    End Function
  End Class
End Namespace
