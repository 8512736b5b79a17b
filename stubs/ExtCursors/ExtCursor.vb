' Stand-in for ExtCursors.ExtCursor of the outside ExtCursors library: loads a cursor file and
' hands it on as a Windows Forms cursor. Only the members that callers use.
Public Class ExtCursor

    Private ReadOnly _cursor As Cursor

    Public Sub New(ByVal fileName As String)
        _cursor = New Cursor(fileName)
    End Sub

    Public ReadOnly Property Cursor() As Cursor
        Get
            Return _cursor
        End Get
    End Property

End Class
