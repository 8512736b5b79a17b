''' <summary>
''' The report header's student and test details that the NormativeResults module keys on: the age
''' band (the texts GetAgeBand returns), the test's Id and the student's date of birth.
''' </summary>
Friend Module ReportHeaderAndComments

    Friend _ageBand As String = String.Empty
    Friend _testId As Integer
    Friend _dateOfBirth As Date

End Module
