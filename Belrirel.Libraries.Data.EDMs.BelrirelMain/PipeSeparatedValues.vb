Namespace Global

    ''' <summary>
    ''' Reads and writes the "key=value|key=value" data that Resources, Tests and Results hold.
    ''' Keys match exactly; a missing key reads as an empty string.
    ''' </summary>
    Public Module PipeSeparatedValues

        Public Function GetPipeSeparatedValue(data As String, key As String) As String
            For Each pair In If(data, String.Empty).Split("|"c)
                Dim separator = pair.IndexOf("="c)
                If separator >= 0 AndAlso pair.Substring(0, separator) = key Then Return pair.Substring(separator + 1)
            Next
            Return String.Empty
        End Function

        Public Function SetPipeSeparatedValue(data As String, key As String, value As String) As String
            Dim pairs = If(data, String.Empty).Split("|"c).Where(Function(p) p.Length > 0).ToList()
            Dim index = pairs.FindIndex(Function(p) p.Split("="c)(0) = key)
            If index >= 0 Then
                pairs(index) = key & "=" & value
            Else
                pairs.Add(key & "=" & value)
            End If
            Return String.Join("|", pairs)
        End Function

    End Module

End Namespace
