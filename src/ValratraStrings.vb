' Converts between byte arrays and strings one character per byte, using Chr to decode and Asc to
' encode in the default code page. Each direction returns Nothing for empty or missing input, so
' an empty value converts to Nothing both ways.
Option Strict Off
Option Explicit On

Public Module ValratraStrings

    Public Function getRealStringFromBytes(ByRef Bytes() As Byte) As String
        Dim Chars() As Char
        Dim Index As Integer

        If Bytes Is Nothing Then
            Return Nothing
        Else
            If Bytes.Length = 0 Then
                Return Nothing
            Else
                ReDim Chars(Bytes.Length - 1)
                For Index = 0 To Bytes.Length - 1
                    ' Chr maps each byte through the default code page, so bytes above 127 can
                    ' give non-ASCII characters.
                    Chars(Index) = Chr(Bytes(Index))
                Next Index
                Return New String(Chars)
            End If
        End If
    End Function

    Public Function getBytesFromRealString(ByRef Input As String) As Byte()
        ' Len gives 0 for Nothing too, which getRealStringFromBytes returns for no bytes.
        If Len(Input) = 0 Then
            Return Nothing
        Else
            Dim Result(Input.Length - 1) As Byte
            Dim Chars() As Char = Input.ToCharArray()
            Dim Index As Integer
            For Index = 0 To Chars.Length - 1
                ' A character whose Asc code is outside 0 to 255 makes CByte throw an
                ' OverflowException.
                Result(Index) = CByte(Asc(Chars(Index)))
            Next Index
            Return Result
        End If
    End Function

End Module
