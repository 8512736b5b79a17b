Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

' The tests run the NormativeResults module.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Belrirel.Tests")>

''' <summary>
''' The connection the reports were last given (ReportData's constructor sets it), and the data and
''' helper that the NormativeResults module reads through.
''' </summary>
Friend Module Globals

    Friend _connectionString As String

    ''' <summary>A context on the last connection; each read gets the rows as they stand.</summary>
    Friend ReadOnly Property _database As Context
        Get
            Return New Context(_connectionString)
        End Get
    End Property

    ''' <summary>The value of the named property of an entity, as text.</summary>
    Friend Function GetProperty(ByVal entity As Object, ByVal propertyName As String) As String
        Return CStr(CallByName(entity, propertyName, CallType.Get))
    End Function

End Module
