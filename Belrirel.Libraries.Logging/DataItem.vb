''' <summary>
''' Pairs a string key with a string value; the constructor sets both, and either public field can
''' be reassigned later.
''' </summary>
Public Class DataItem
#Region "Variable Declarations"
    Public Key As String
    Public Value As String
#End Region

#Region "Constructors"
    Public Sub New(ByVal itemKey As String, ByVal itemValue As String)
        Me.Key = itemKey
        Me.Value = itemValue
    End Sub
#End Region
End Class
