''' <summary>
''' Record of one Word Recall item: its type, the words given, the words chosen, score and time
''' taken.
''' </summary>
Public Class WordRecallTestItem
    Public Property ItemType As String
    Public Property Words As String()
    Public ReadOnly Property Chosen As New List(Of String)
    Public Property Score As Integer
    Public Property Time As Integer

    Public ReadOnly Property Level() As Integer
        Get
            Return Words.Length
        End Get
    End Property
End Class
