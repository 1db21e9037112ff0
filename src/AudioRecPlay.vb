Public Class AudioRecPlay
  Friend Shared Function GetDevNames() As String()
    Return New String() {}
  End Function
  Friend Shared Sub StartLevelMeter(ByVal DeviceIndex As Integer, ByVal ReportErrors As Boolean)
  End Sub
  Friend Shared Function GetLevel() As Single
    Return 0
  End Function
  Friend Sub Record(ByVal MonoChannel As Boolean, ByVal Bits16 As Boolean, ByVal SampleRate As Integer, ByVal DeviceIndex As Integer)
  End Sub
  Friend Sub Save(ByVal WavFile As String)
  End Sub
  Friend Sub OpenFile(ByVal FileName As String)
  End Sub
  Friend Sub Seek(ByVal Millisec As Integer)
  End Sub
  Friend Sub Play(ByVal FromMillisec As Integer, ByVal ToMillisec As Integer)
  End Sub
  Friend Sub [Stop]()
  End Sub
  Friend Function GetPosition() As Integer
    Return 0
  End Function
  Friend Sub SeekAndPlay_RepetitionLimited(ByVal Millisec As Integer)
  End Sub
  Friend Sub Close()
  End Sub
  Friend Sub WavToMp3(ByVal WavFile As String, ByVal Kbps As Integer, ByVal ConstantBitRate As Boolean, ByVal Quality As Integer, ByVal Resample As Integer, ByVal Priority As Integer, ByVal Progress As Action(Of Single))
  End Sub
End Class
