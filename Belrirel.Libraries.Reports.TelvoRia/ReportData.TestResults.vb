Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

Partial Public Class ReportData

    ''' <summary>
    ''' The test this ReportData was made for, with every figure of the report worked out. The
    ''' per-test functions read the test, age band and date of birth set here.
    ''' </summary>
    Public Function GetTest() As TestResult
        Dim test = (From t In _context.Tests.ToList
                    Where t.Id = _testIdentifier
                    Select t).SingleOrDefault
        SingleTestResult = GetTestResult(test)
        Return SingleTestResult
    End Function

    ''' <summary>
    ''' The student's last four completed tests, oldest first, each with every figure of the report
    ''' worked out.
    ''' </summary>
    Public Function GetLastFourTests() As List(Of TestResult)
        Dim tests = (From t In _context.Tests.ToList
                     Where t.PersonId = _studentIdentifier AndAlso t.CompletionState = "Completed"
                     Order By If(t.CompletionDate, t.Date), t.Id
                     Select t).ToList
        Return tests.Skip(Math.Max(0, tests.Count - 4)).Select(AddressOf GetTestResult).ToList
    End Function

    Private Function GetTestResult(ByVal test As Test) As TestResult
        _testResult = New TestResult
        With _testResult
            .StudentIdentifier = _studentIdentifier.ToString
            .TestIdentifier = If(test Is Nothing, _testIdentifier, test.Id)
            .SchoolName = GetSchoolName()
            .StudentName = GetStudentName()
            ' In the current culture's form, which the test-age functions read back as a Date.
            .DateOfBirth = (From p In _context.People.ToList
                            Where p.Id = _studentIdentifier
                            Select p.Dob.ToShortDateString).SingleOrDefault
            .DateReportPrinted = Today.ToShortDateString
            .AgeBand = GetAgeBand(If(test?.CompletionDate, test?.Date))
            If test IsNot Nothing Then
                Dim completed = If(test.CompletionDate, test.Date)
                .TestCompletedDate = String.Format("{0}/{1}/{2}", completed.Day.ToString("D2"), completed.Month.ToString("D2"), completed.Year.ToString("D2"))
            End If
            .NormativeResults = GetNormativeResults()
            .ComparativeResults = GetComparativeResults()
            .AssessorComment = AssessorsComments()
            .AssessorCommentPage1 = AssessorsCommentsPage1()
            .AssessorCommentPage2 = AssessorsCommentsPage2()
        End With
        Return _testResult
    End Function

    ''' <summary>True when value lies from low to high, both included.</summary>
    Private Function Between(ByVal low As Integer, ByVal high As Integer, ByVal value As Integer) As Boolean
        Return value >= low AndAlso value <= high
    End Function

    ''' <summary>
    ''' The composite draws on the whole test, so its date is the completed test's own date.
    ''' </summary>
    Public Function WorkingMemoryCompositeTestDate() As String
        Try
            Dim test = CompletedTest()
            If Not IsNothing(test) Then
                Return String.Format("{0}/{1}/{2}", test.Date.Day.ToString("D2"), test.Date.Month.ToString("D2"), test.Date.Year.ToString("D2"))
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    Public Function WorkingMemoryCompositeTestAge() As String
        Try
            Dim dob As Date = _testResult.DateOfBirth
            Dim test = CompletedTest()
            If Not IsNothing(test) Then
                Return StudentTestAge(dob, test.Date)
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    Private Function CompletedTest() As Test
        Return (From t In _context.Tests.ToList
                Where t.Id = _testResult.TestIdentifier AndAlso t.CompletionState = "Completed"
                Select t).SingleOrDefault
    End Function

    ''' <summary>
    ''' Processing speed comes from the Counting Recall result, so its date is that result's date.
    ''' </summary>
    Public Function WorkingMemoryProcessingSpeedTestDate() As String
        Return CountingRecallTestDate()
    End Function

    ''' <summary>
    ''' Processing speed comes from the Counting Recall result, so its age is the age at that
    ''' result.
    ''' </summary>
    Public Function WorkingMemoryProcessingSpeedTestAge() As String
        Return CountingRecallTestAge()
    End Function

End Class
