''' <summary>
''' Holds an empty help hook and a prototype-typed empty list factory.
''' </summary>
Module ExtensionMethods

    Public Sub HelpRequested(control As Control, helpKey As String)

    End Sub

    Public Function CreateTypedList(Of T)(Prototype As T) As List(Of T)
        Return New List(Of T)()
    End Function
End Module
