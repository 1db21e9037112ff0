''' <summary>
''' The session's entries, one every 100 ms. An index outside the entries written reads as the
''' no-data entry given to Fill, and is never written.
''' </summary>
Public Class DataArray
  Friend Structure DataElement
    Friend SignalValue As Single
    Friend TaValue As Single
    Friend Marker As Byte
    Friend AudioLevel As Byte
  End Structure

  ' 24 hours of entries.
  Private Const MaxEntries As Integer = 864000
  Private Elements(MaxEntries - 1) As DataElement
  Private NoData As DataElement
  Private WriteIndex As Integer

  Friend Sub Fill(ByVal TaValue As Single, ByVal SignalValue As Single, ByVal Marker As Byte, ByVal AudioLevel As Byte)
    NoData = New DataElement With {.TaValue = TaValue, .SignalValue = SignalValue, .Marker = Marker, .AudioLevel = AudioLevel}
    For i As Integer = 0 To MaxEntries - 1
      Elements(i) = NoData
    Next
  End Sub

  Friend Sub Flush()
    WriteIndex = 0
  End Sub

  Friend Function GetNumEntries() As Integer
    Return WriteIndex
  End Function

  ''' <summary>
  ''' The index that the next entry takes.
  ''' </summary>
  Friend Function GetWriteIndex() As Integer
    Return WriteIndex
  End Function

  Friend Sub Add(ByVal SignalValue As Single, ByVal TaValue As Single, ByVal Marker As Byte, ByVal AudioLevel As Byte)
    If WriteIndex >= MaxEntries Then Exit Sub
    Elements(WriteIndex) = New DataElement With {.SignalValue = SignalValue, .TaValue = TaValue, .Marker = Marker, .AudioLevel = AudioLevel}
    WriteIndex += 1
  End Sub

  Friend Function GetElement(ByVal Index As Integer) As DataElement
    If Index < 0 OrElse Index >= WriteIndex Then Return NoData
    Return Elements(Index)
  End Function

  Friend Sub SetMarker(ByVal Index As Integer, ByVal Marker As Byte)
    If Index < 0 OrElse Index >= WriteIndex Then Exit Sub
    Elements(Index).Marker = Marker
  End Sub

  ''' <summary>
  ''' Deletes the user's markers (blue, green, orange, red); the set points stay.
  ''' </summary>
  Friend Sub DeleteAllMarkers()
    For i As Integer = 0 To WriteIndex - 1
      If Elements(i).Marker <= 4 Then Elements(i).Marker = 0
    Next
  End Sub

  ''' <summary>
  ''' Adds up the TA's falls between successive TA counter points (marker 12) from the first entry
  ''' up to Index. Points at TA 4, 3.5, 3.8, 3 give 0.5 + 0.8 = 1.3.
  ''' </summary>
  Friend Function CalcTaCounterFromStart(ByVal Index As Integer) As Single
    Dim counter As Single = 0
    Dim lastTa As Single = Single.NaN
    For i As Integer = 0 To Math.Min(Index, WriteIndex - 1)
      If Elements(i).Marker <> 12 OrElse Elements(i).TaValue = NoData.TaValue Then Continue For
      If Elements(i).TaValue < lastTa Then counter += lastTa - Elements(i).TaValue
      lastTa = Elements(i).TaValue
    Next
    Return counter
  End Function
End Class
