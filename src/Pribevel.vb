Namespace Global.Pribevel
  Public Class Slots
    Public Shared Sub WriteSlot(ByVal Slot As Integer, ByVal Value As Single)
    End Sub
    Public Shared Function ReadSlot_NoNan(ByVal Slot As Integer) As Single
      Return 0
    End Function
  End Class

  Public Module PribevelHAL
    Public Sub StartPribevelHAL_Async()
    End Sub
    Public Sub StopPribevelHAL()
    End Sub
  End Module
End Namespace
