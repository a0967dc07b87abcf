''' <summary>Helpers on text and values.</summary>
Partial Public Module modMain

    ''' <summary>True when buffer is made of pairs of hexadecimal digits (metadata of a transcription).</summary>
    Public Function IsValidHexaBuffer(buffer As String) As Boolean
        If IsNothing(buffer) OrElse buffer.Length Mod 2 <> 0 Then Return False
        For Each c As Char In buffer
            If Not Uri.IsHexDigit(c) Then Return False
        Next
        Return True
    End Function

End Module
