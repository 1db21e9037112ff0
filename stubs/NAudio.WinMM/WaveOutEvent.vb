' Stand-in for the sound card's WinMM classes of NAudio (package NAudio.WinMM): the output.
' This machine has no sound card. The output reads what it is given at the rate of its format
' (AverageBytesPerSecond), from its own thread, so positions move as on a sound card; nothing is
' heard. PlaybackStopped comes at the end of the data or after Stop.
Namespace Global.NAudio.Wave
  Public Class WaveOutEvent
    Implements IWavePlayer
    Public Event PlaybackStopped As EventHandler(Of StoppedEventArgs) Implements IWavePlayer.PlaybackStopped
    Public Property Volume As Single = 1 Implements IWavePlayer.Volume
    Private Source As IWaveProvider
    Private State As PlaybackState

    Public Sub Init(ByVal waveProvider As IWaveProvider) Implements IWavePlayer.Init
      Source = waveProvider
    End Sub

    Public Sub Play() Implements IWavePlayer.Play
      Dim wasStopped As Boolean = State = PlaybackState.Stopped
      State = PlaybackState.Playing
      If wasStopped Then
        Dim t As New Threading.Thread(AddressOf Playback) With {.IsBackground = True}
        t.Start()
      End If
    End Sub

    Public Sub [Stop]() Implements IWavePlayer.Stop
      State = PlaybackState.Stopped
    End Sub

    Public Sub Pause() Implements IWavePlayer.Pause
      If State = PlaybackState.Playing Then State = PlaybackState.Paused
    End Sub

    Public ReadOnly Property OutputWaveFormat As WaveFormat Implements IWavePlayer.OutputWaveFormat
      Get
        Return Source.WaveFormat
      End Get
    End Property

    Public ReadOnly Property PlaybackState As PlaybackState Implements IWavePlayer.PlaybackState
      Get
        Return State
      End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
      [Stop]()
    End Sub

    ' Every 10 ms it reads the whole blocks that became due while playing.
    Private Sub Playback()
      Dim format As WaveFormat = Source.WaveFormat
      Dim clock As Stopwatch = Stopwatch.StartNew
      Dim last As Double = 0
      Dim due As Double = 0
      While State <> PlaybackState.Stopped
        Threading.Thread.Sleep(10)
        Dim now As Double = clock.Elapsed.TotalSeconds
        If State = PlaybackState.Playing Then due += (now - last) * format.AverageBytesPerSecond
        last = now
        Dim count As Integer = CInt(Math.Floor(due / format.BlockAlign)) * format.BlockAlign
        Dim buffer(Math.Max(0, count - 1)) As Byte
        Dim read As Integer = 0
        While read < count
          Dim n As Integer = Source.Read(buffer, read, count - read)
          If n = 0 Then State = PlaybackState.Stopped : Exit While
          read += n
        End While
        due -= read
      End While
      RaiseEvent PlaybackStopped(Me, New StoppedEventArgs(Nothing))
    End Sub
  End Class
End Namespace
