Public Module HexideArrays

Public Function isArraySafe(ByRef Arr As Array) As Boolean
    If Arr Is Nothing Then Return False '<- array is nothing (thus unusable)
    If Arr.Length < 1 Then Return False '<- array is not nothing, but has a zero dimension length
    Return True '<- array is OK for calling
End Function

''' <summary>
''' Grows Arr by one element and stores Item last. A Nothing array becomes one element, and each
''' call copies the array.
''' </summary>
Public Sub addToArray(Of T)(ByRef Arr As T(), ByRef Item As T)
    If Arr Is Nothing Then
        Arr = New T(0) {}
    Else
        ReDim Preserve Arr(Arr.Length)
    End If
    Arr(Arr.Length - 1) = Item
End Sub

End Module
