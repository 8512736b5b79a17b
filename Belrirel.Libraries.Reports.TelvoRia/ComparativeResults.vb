''' <summary>
''' The composite test age that the NormativeResults module works out, kept beside its own fields.
''' </summary>
Friend Module ComparativeResults

    Friend _workingMemoryCompositeTestAge As String = String.Empty

End Module
