Imports NAudio.Wave

Public Class AudioTests
  ''' <summary>
  ''' Writes Seconds of a 440 Hz tone at half scale, 44.1 kHz mono 16 bit.
  ''' </summary>
  Private Function MakeTone(ByVal Name As String, ByVal Seconds As Integer) As String
    ' The tone is written to the temp folder under the given name, replacing any earlier file;
    ' samples peak at 0.5, and Seconds 1 gives 44100 samples (i from 0 to 44099).
    Dim file As String = IO.Path.Combine(IO.Path.GetTempPath, Name)
    Using w As New WaveFileWriter(file, New WaveFormat(44100, 16, 1))
      For i As Integer = 0 To 44100 * Seconds - 1
        w.WriteSample(CSng(0.5 * Math.Sin(2 * Math.PI * 440 * i / 44100)))
      Next
    End Using
    Return file
  End Function

  <Fact>
  Sub RecordingSavesTheMicrophonesAudio()
    Environment.SetEnvironmentVariable("VALVINEX_MIC_WAV", MakeTone("mic_tone.wav", 1))
    Dim saved As String = IO.Path.Combine(IO.Path.GetTempPath, "recorded.wav")
    Dim audio As New ValviNex.AudioRecPlay
    audio.Record(True, True, 44100, 0)
    Dim clock As Stopwatch = Stopwatch.StartNew
    Threading.Thread.Sleep(1000)
    ' The level meter runs on the same input while recording.
    Assert.InRange(ValviNex.AudioRecPlay.GetLevel, 0.45, 0.55)
    audio.Save(saved)
    Dim elapsed As Long = clock.ElapsedMilliseconds
    Using r As New WaveFileReader(saved)
      ' The saved length should match the time since Record, allowing up to 300 ms of audio not
      ' yet handed over when Save ran.
      Assert.InRange(r.TotalTime.TotalMilliseconds, elapsed - 300, elapsed + 50)
      Dim peak As Single = 0
      ' ReadNextSampleFrame gives Nothing at the end, and frame(0) is the first channel, so the
      ' peak check works for mono or stereo.
      Dim frame As Single() = r.ReadNextSampleFrame
      While frame IsNot Nothing
        peak = Math.Max(peak, Math.Abs(frame(0)))
        frame = r.ReadNextSampleFrame
      End While
      Assert.InRange(peak, 0.45, 0.55)
    End Using
  End Sub

  <Fact>
  Sub PlaybackMovesOnFromTheSeekPosition()
    Dim audio As New ValviNex.AudioRecPlay
    audio.OpenFile(MakeTone("play_tone.wav", 2))
    audio.Seek(500)
    Dim clock As Stopwatch = Stopwatch.StartNew
    audio.Play(0, 0)
    Threading.Thread.Sleep(300)
    Dim position As Integer = audio.GetPosition
    Dim expected As Long = 500 + clock.ElapsedMilliseconds
    audio.Close()
    Assert.InRange(position, expected - 250, expected + 50)
  End Sub

  <Fact>
  Sub WavToMp3WritesAnMp3ThatSeeks()
    Dim wav As String = MakeTone("convert_tone.wav", 2)
    Dim mp3 As String = IO.Path.ChangeExtension(wav, ".mp3")
    IO.File.Delete(mp3)
    Dim progress As New List(Of Single)
    Dim audio As New ValviNex.AudioRecPlay
    audio.WavToMp3(wav, 64, True, 7, 0, 2, Sub(p) progress.Add(p))
    Assert.Equal(1.0F, progress.Last)
    audio.OpenFile(mp3)
    audio.Seek(1000)
    ' MP3 audio comes in frames, so the position after Seek(1000) is allowed to land within 50 ms
    ' either side.
    Assert.InRange(audio.GetPosition, 950, 1050)
    audio.Close()
  End Sub
End Class
