''' <summary>
''' An empty class that holds no state and defines no behaviour.
''' </summary>
Public Class PatternRecallTestItem	

End Class
