''' <summary>
''' Stores a Single position, a Color and a Boolean flag, all set at construction and writable
''' afterwards.
''' </summary>
Friend Class cblPointer
    Sub New(ByVal pt As Single, ByVal c As Color, ByVal IsCurr As Boolean)
        pPos = pt : pColor = c : pIsCurr = IsCurr
    End Sub
    Property pPos() As Single
    Property pColor() As Color
    Property pIsCurr() As Boolean
End Class
