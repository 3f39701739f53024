''' <summary>
''' Cuts text out of a longer text between a start text and an end text.
''' </summary>
Public Class ClString

    Public Enum instrOption
        Text = CompareMethod.Text
    End Enum

    ''' <summary>
    ''' Returns the text between the first StartText found at or after Index (1-based) and the
    ''' EndText after it, and moves Index past the EndText. When either is not found it returns ""
    ''' and leaves Index as it was.
    ''' </summary>
    Public Function GetIntString(ByRef Index As Integer, Text As String, StartText As String, EndText As String, [Option] As instrOption) As String
        Dim StartPos As Integer = InStr(Index, Text, StartText, [Option])
        If StartPos = 0 Then Return ""
        StartPos += Len(StartText)
        Dim EndPos As Integer = InStr(StartPos, Text, EndText, [Option])
        If EndPos = 0 Then Return ""
        Index = EndPos + Len(EndText)
        Return Mid(Text, StartPos, EndPos - StartPos)
    End Function
End Class
