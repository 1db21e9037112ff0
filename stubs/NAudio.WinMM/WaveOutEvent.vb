Namespace Global.NAudio.Wave
  Public Class WaveOutEvent
    Implements IWavePlayer
    Public Event PlaybackStopped As EventHandler(Of StoppedEventArgs) Implements IWavePlayer.PlaybackStopped
    Public Sub Init(waveProvider As IWaveProvider) Implements IWavePlayer.Init
    End Sub
    Public Sub Play() Implements IWavePlayer.Play
    End Sub
    Public Sub [Stop]() Implements IWavePlayer.Stop
    End Sub
    Public Sub Pause() Implements IWavePlayer.Pause
    End Sub
    Public ReadOnly Property OutputWaveFormat As WaveFormat Implements IWavePlayer.OutputWaveFormat
    Public ReadOnly Property PlaybackState As PlaybackState Implements IWavePlayer.PlaybackState
    Public Property Volume As Single Implements IWavePlayer.Volume
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
  End Class
End Namespace
