Namespace Global.Pribevel
  ''' <summary>
  ''' The HAL's slots 0..999, each a Single, shared with the HAL program through a memory-mapped file.
  ''' The map is backed by a fixed file in the temp folder, opened with FileShare.ReadWrite, because
  ''' Mono does not share a named map between processes. A new file holds zeros.
  ''' </summary>
  Public Class Slots
    Private Const SlotCount As Integer = 1000
    Private Shared ReadOnly View As IO.MemoryMappedFiles.MemoryMappedViewAccessor = OpenView()

    Private Shared Function OpenView() As IO.MemoryMappedFiles.MemoryMappedViewAccessor
      Dim file As New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), "PribevelSlots.bin"),
                                    IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
      ' A new file is empty, and Mono maps no more than the file's length.
      file.SetLength(SlotCount * 4)
      Dim map = IO.MemoryMappedFiles.MemoryMappedFile.CreateFromFile(file, Nothing, SlotCount * 4,
                  IO.MemoryMappedFiles.MemoryMappedFileAccess.ReadWrite, Nothing, IO.HandleInheritability.None, False)
      Return map.CreateViewAccessor()
    End Function

    Public Shared Sub WriteSlot(ByVal Slot As Integer, ByVal Value As Single)
      View.Write(Slot * 4, Value)
    End Sub

    ''' <summary>
    ''' The slot's value, where NaN (no value) reads as 0.
    ''' </summary>
    Public Shared Function ReadSlot_NoNan(ByVal Slot As Integer) As Single
      Dim value As Single = View.ReadSingle(Slot * 4)
      Return If(Single.IsNaN(value), 0, value)
    End Function
  End Class

  ''' <summary>
  ''' Starts and stops the HAL program, PribevelHAL.exe in the program's folder.
  ''' </summary>
  Public Module PribevelHAL
    Private Const HalName As String = "PribevelHAL"
    ' The HAL that this program started; one that already ran is left alone.
    Private HalProcess As Process

    ''' <summary>
    ''' Starts the HAL on another thread, unless it already runs or is not beside the program.
    ''' </summary>
    Public Sub StartPribevelHAL_Async()
      Threading.Tasks.Task.Run(
        Sub()
          Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, HalName & ".exe")
          If Not IO.File.Exists(exe) OrElse HalRuns() Then Exit Sub
          ' Mono runs a managed .exe through mono.
          HalProcess = Process.Start(New ProcessStartInfo(exe) With {.UseShellExecute = False})
        End Sub)
    End Sub

    ''' <summary>
    ''' On Windows the HAL's process has its name. Mono runs a managed .exe in a process named
    ''' mono-sgen, which holds the .exe among its modules.
    ''' </summary>
    Private Function HalRuns() As Boolean
      Return Process.GetProcessesByName(HalName).Length > 0 OrElse
        Process.GetProcessesByName("mono-sgen").Any(
          Function(p) p.Modules.Cast(Of ProcessModule)().Any(Function(m) m.ModuleName = HalName & ".exe"))
    End Function

    Public Sub StopPribevelHAL()
      If HalProcess IsNot Nothing AndAlso Not HalProcess.HasExited Then HalProcess.Kill()
    End Sub
  End Module
End Namespace
