' Builds the text values of a test report for one student and one test from a data context: header
' details (school name, student name, date of birth, age band), comparative results (average
' response time and memory-span level with descriptors for counting, pattern and word recall) and
' normative results (raw, standard, confidence band, centile, age equivalent, test date and test
' age for each measure and two composites). Raw results come from pipe-separated Data strings on
' Results rows named per test, and norms come from Resources rows chosen by Name and Value, often
' with an age-band column as the key. GetNormativeResults must fill its groups in the order
' written, because later scores read earlier ones back through _testResult.NormativeResults.
' Failures are mostly turned into the strings "N/A", "Error" or an empty string rather than
' thrown, and later steps treat "N/A" and "Error" as missing values. The nested classes are plain
' string holders that carry these results to the caller.
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

Partial Public Class ReportData

    'Purpose : 
    '   Exposes all functions used to extract data for reporting.
    'Created : 
    '   31 Aug 2010
    'Maintenance History : 
    '   31 Aug 2010 - First implementation.
    'Private members.
    Private _studentIdentifier As Integer = 0
    ''' <summary>
    ''' Stored from the constructor; the result and comment queries below filter on
    ''' _testResult.TestIdentifier, not on this field.
    ''' </summary>
    Private _testIdentifier As Integer = 0
    ''' <summary>
    ''' Data context built from the connection string in the constructor; all queries in this class
    ''' go through it.
    ''' </summary>
    Private _context As Context
    ''' <summary>
    ''' Shared working state for the score methods: TestIdentifier and AgeBand select result rows
    ''' and norm-table rows, and GetNormativeResults stores its NormativeResults here so later
    ''' methods can read the raw and standard scores computed before them. A new instance starts
    ''' with TestIdentifier 0 and its string and object properties Nothing, so these must be set on
    ''' this instance before the comparative or normative methods run.
    ''' </summary>
    Private _testResult As New TestResult   'Declare an instance.
    ''' <summary>
    ''' Written by GetAgeBand: cleared for ages of 84 to 161 months, set to "&gt;13:5" for 162
    ''' months and over, and left as it was below 84 months.
    ''' </summary>
    Private _standardScoreAgeBand As String

    'Constructor.
    Public Sub New(ByVal connectionString As String, ByVal studentIdentifier As Integer, Optional ByVal testIdentifier As Integer = 0)
        _studentIdentifier = studentIdentifier
        _testIdentifier = testIdentifier
        'Save the connection string to the "Globals" module.
        Globals._connectionString = connectionString
        ' The context is created from the global value just written, so both use the same string;
        ' constructing another ReportData replaces the global value for any code that reads it
        ' later.
        _context = New Context(Globals._connectionString)

    End Sub

#Region "R e p o r t   D a t a"

#Region "R e p o r t   H e a d e r   D a t a"

    ''' <summary>
    ''' Reads the Institution field of the "TelvoRia.Activation" resource. If there is no such
    ''' resource, or more than one, the Try catches the throw and returns "Error".
    ''' </summary>
    Public Function GetSchoolName() As String
        Try
            'Get the centre description.
            Dim schoolName = (From r In _context.Resources
                              Where r.Name = "TelvoRia.Activation"
                              Select r).SingleOrDefault.Data
            ' The Institution value is read by key from the resource's pipe-separated Data; if no
            ' row matched, reading Data on Nothing has already thrown and the Catch returns
            ' "Error".
            schoolName = GetPipeSeparatedValue(schoolName, "Institution")
            ' Keeps the text before the character that precedes the first "@": "Hill School @x"
            ' has "@" at index 12, so the length is 11 and the result is "Hill School". With no
            ' "@" the length is -2, Substring throws and "Error" is returned.
            schoolName = schoolName.Substring(0, schoolName.IndexOf("@") - 1)
            Return schoolName
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' ToList loads the People set into memory and the Id filter runs there. No person with
    ''' _studentIdentifier leaves studentName Nothing, so reading FirstName throws and "Error" is
    ''' returned; two people with that Id make SingleOrDefault throw, with the same result. The name
    ''' is first name and last name joined by one space.
    ''' </summary>
    Public Function GetStudentName() As String
        Try
            Dim studentName = (From p In (From pr In _context.People.ToList
                                         Where pr.Id = _studentIdentifier)
                               Select p).SingleOrDefault

            Return String.Format("{0} {1}", studentName.FirstName, studentName.LastName)
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Returns the birth date as two-digit day, two-digit month and the year separated by "/", so
    ''' it is always ten characters for four-digit years. GetAge and GetAgeBand cut this text by
    ''' position, so changing the layout breaks both. No matching person or duplicates give "Error".
    ''' </summary>
    Public Function GetDob() As String
        Try


            Dim studentDetails = (From p In (From pr In _context.People.ToList
                                             Where pr.Id = _studentIdentifier)
                                  Select p).SingleOrDefault
            Dim dob As String
            dob = String.Format("{0}/{1}/{2}", studentDetails.Dob.Day.ToString("D2"), studentDetails.Dob.Month.ToString("D2"), studentDetails.Dob.Year.ToString("D2"))
            Return dob

        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Current age as "years:months", built from GetDob and DateTime.Now. If GetDob returned
    ''' "Error", the Substring calls below throw on the five-character text and this method also
    ''' returns "Error".
    ''' </summary>
    Private Function GetAge() As String
        'NOTE: This takes the DOB and Current Date as input and determines the student age currently. 
        Dim dob As String, dateRaised As Date, dateNow As Date
        Try

            dob = GetDob()
            dateNow = DateTime.Now
            ' Rebuilds the birth date by position from the day/month/year text: characters 6 to 9
            ' are the year, 3 and 4 the month, 0 and 1 the day (zero-based).
            dateRaised = New DateTime(CInt(dob.Substring(6, 4)), CInt(dob.Substring(3, 2)), CInt(dob.Substring(0, 2)))

            'Get the current date and the date raised.
            Dim diff As TimeSpan
            diff = dateNow - dateRaised
            ' Adding the elapsed span to Date.MinValue (1 January of year 1) turns it into a
            ' calendar date whose month and day, each minus one, give the months and days past
            ' whole years of that calendar. A birth date after today makes the span negative, the
            ' addition throws, and "Error" is returned.
            Dim d As Date = Date.MinValue + diff

            Dim years As Short, Months As Short, Days As Short

            ' Whole years are the elapsed days divided by 365 after the remainder is removed, so
            ' leap days are not allowed for: 3000 days gives (3000 - 80) / 365 = 8.
            years = CShort((diff.Days - diff.Days Mod 365) / 365)
            ' For 3000 days the calendar date is 20 March of year 9, so Months is 2, Days is 19
            ' and the returned text is "8:2".
            Months = d.Month - 1
            Days = d.Day - 1

            Return years.ToString & ":" & Months.ToString

        Catch ex As Exception
            Return "Error"
        End Try

    End Function

    ''' <summary>The student's age band on onDate, or today when no date is given.</summary>
    Public Function GetAgeBand(Optional ByVal onDate As Date? = Nothing) As String
        ' Uses the same day counting as GetAge, but measured to onDate when one is supplied, then
        ' converts the age into a six-month band label.
        Try
            Dim dob As String, dateRaised As Date, dateNow As Date
            Dim age = GetAge()


            ' Same by-position parse as GetAge; if GetDob returned "Error" the Substring throws
            ' and the Catch returns "Error".
            dob = GetDob()
            dateRaised = New DateTime(CInt(dob.Substring(6, 4)), CInt(dob.Substring(3, 2)), CInt(dob.Substring(0, 2)))
            'Get the date of the band (today unless given) and the date raised.
            Dim diff As TimeSpan
            ' If takes onDate when it has a value and the current time otherwise, so passing a
            ' test date gives the band the student was in on that day.
            Dim dateNow2 = If(onDate, DateTime.Now)
            diff = dateNow2 - dateRaised
            Dim d As Date = Date.MinValue + diff

            Dim years As Short, Months As Short, Days As Short
            years = CShort((diff.Days - diff.Days Mod 365) / 365)
            Months = d.Month - 1
            Days = d.Day - 1
            ' Folds years into one month count: 3000 days gives 8 years and 2 months, so 8 * 12 +
            ' 2 = 98 months, which falls in the 96 to 101 branch and returns "8:0-8:5".
            Months = Months + (years * 12)

            ' The branches step in six-month blocks from 84 months upward. Below 84 months returns
            ' "<7:0" and above 203 months returns ">16:11"; the standard-score methods map these
            ' two labels onto the nearest real column of their tables and use every other label as
            ' a column key as it stands.
            If Months < 84 Then
                Return "<7:0"
            ElseIf Between(84, 89, Months) = True Then
                ' Each branch from 84 to 161 months clears the field, and each from 162 months
                ' upward sets it to ">13:5", so the most recent call decides its value.
                _standardScoreAgeBand = String.Empty
                Return "7:0-7:5"
            ElseIf Between(90, 95, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "7:6-7:11"
            ElseIf Between(96, 101, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "8:0-8:5"
            ElseIf Between(102, 107, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "8:6-8:11"
            ElseIf Between(108, 113, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "9:0-9:5"
            ElseIf Between(114, 119, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "9:6-9:11"
            ElseIf Between(120, 125, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "10:0-10:5"
            ElseIf Between(126, 131, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "10:6-10:11"
            ElseIf Between(132, 137, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "11:0-11:5"
            ElseIf Between(138, 143, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "11:6-11:11"
            ElseIf Between(144, 149, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "12:0-12:5"
            ElseIf Between(150, 155, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "12:6-12:11"
            ElseIf Between(156, 161, Months) = True Then
                _standardScoreAgeBand = String.Empty
                Return "13:0-13:5"
            ElseIf Between(162, 167, Months) = True Then
                _standardScoreAgeBand = ">13:5"
                Return "13:6-13:11"
            ElseIf Between(168, 173, Months) = True Then
                _standardScoreAgeBand = ">13:5"
                Return "14:0-14:5"
            ElseIf Between(174, 179, Months) = True Then
                _standardScoreAgeBand = ">13:5"
                Return "14:6-14:11"
            ElseIf Between(180, 185, Months) = True Then
                _standardScoreAgeBand = ">13:5"
                Return "15:0-15:5"
            ElseIf Between(186, 191, Months) = True Then
                _standardScoreAgeBand = ">13:5"
                Return "15:6-15:11"
            ElseIf Between(192, 197, Months) = True Then
                _standardScoreAgeBand = ">13:5"
                Return "16:0-16:5"
            ElseIf Between(198, 203, Months) = True Then
                _standardScoreAgeBand = ">13:5"
                Return "16:6-16:11"
            ElseIf Months > 203 Then
                _standardScoreAgeBand = ">13:5"
                Return ">16:11"
            End If

            ' Reached only when none of the branches above matched.
            Return "Error"

        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region

#Region "C o m p a r a t i v e"

    ''' <summary>
    ''' Fills a ComparativeResults with the average time in seconds and the memory-span level for
    ''' each of the three recall tests, each paired with a descriptor text. The child objects are
    ''' created before the Try, so the caller gets non-null AverageTimeSeconds and MemorySpanItems
    ''' even if filling stops part way. Each helper does its own query and catches its own
    ''' exceptions, returning a marker string instead, so the calls do not depend on one another's
    ''' order.
    ''' </summary>
    Public Function GetComparativeResults() As ComparativeResults
        Dim testResultId = _testResult.TestIdentifier
        Dim testResult As New ComparativeResults
        With testResult
            .AverageTimeSeconds = New AverageTimeSeconds
            .MemorySpanItems = New MemorySpanItems
        End With
        Try
            With testResult.AverageTimeSeconds
                .CountingRecallText = CountingRecallTimeDescriptors()
                .CountingRecallValue = CountingRecallAverageTimings()
                .PatternRecallText = PatternRecallTimeDescriptors()
                .PatternRecallValue = PatternRecallAverageTimings()
                .WordRecallText = WordRecallTimeDescriptors()
                .WordRecallValue = WordRecallAverageTimings()
            End With

            With testResult.MemorySpanItems
                .CountingRecallText = CountingRecallLevelDescriptors()
                .CountingRecallValue = CountingRecallMemorySpan()
                .PatternRecallText = PatternRecallLevelDescriptors()
                .PatternRecallValue = PatternRecallMemorySpan()
                .WordRecallText = WordRecallLevelDescriptors()
                .WordRecallValue = WordRecallMemorySpan()
            End With


            Return testResult

        Catch ex As Exception
            ' Logs the full exception text and still returns the partly filled object; properties
            ' not reached keep Nothing.
            Dim logging As New Belrirel.Libraries.Logging.BelrirelException
            logging.SaveDebugInfo(ex.ToString)
            Return testResult

        End Try
    End Function


#Region "C o u n t i n g   R e c a l l"

    ''' <summary>
    ''' Adds the part 1 and part 2 average timings (milliseconds) of the one Counting Recall row for
    ''' this test and returns the total in seconds rounded to two places: 1234 + 2345 = 3579 ms
    ''' gives "3.58". No row gives "N/A"; a total of zero or less, a value that will not parse, or
    ''' more than one matching row gives "Error".
    ''' </summary>
    Public Function CountingRecallAverageTimings() As String
        Try

            Dim result = (From r In _context.Results.ToList
                          Where r.Name = "Counting Recall" AndAlso r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            Dim milliseconds As Double, seconds As Double
            If Not IsNothing(result) Then
                milliseconds = Double.Parse(GetPipeSeparatedValue(result.Data, "COUNTING_PART_1_AVERAGE_TIMINGS")) + Double.Parse(GetPipeSeparatedValue(result.Data, "COUNTING_PART_2_AVERAGE_TIMINGS"))
                If milliseconds > 0 Then
                    seconds = milliseconds / 1000
                    ' Math.Round uses round-half-to-even by default, and ToString writes the
                    ' number with the current culture's decimal separator.
                    Return Math.Round(seconds, 2).ToString
                Else
                    Return "Error"
                End If

            Else
                Return "N/A"
            End If

        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Returns the COUNTING_LEVEL text as stored, without parsing it; "N/A" when the test has no
    ''' counting row and "Error" when the query or lookup throws.
    ''' </summary>
    Public Function CountingRecallMemorySpan() As String
        Try

            Dim result = (From r In _context.Results.ToList
                          Where r.TestId = _testResult.TestIdentifier AndAlso r.Name = "Counting Recall"
                          Select r).SingleOrDefault

            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, "COUNTING_LEVEL")
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Classifies the counting memory-span level as "(low)", "(avg)" or "(high)" against the
    ''' level-descriptor row for the student's age band. No counting row or no descriptor row gives
    ''' "N/A"; a level that fits no range or any parse failure gives "Error".
    ''' </summary>
    Public Function CountingRecallLevelDescriptors() As String
        Try
            Dim result = (From r In _context.Results.ToList
                          Where r.TestId = _testResult.TestIdentifier AndAlso r.Name = "Counting Recall"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                ' CInt accepts numeric level text; text such as "N/A" throws and the method
                ' returns "Error".
                Dim countingLevel = CInt(GetPipeSeparatedValue(result.Data, "COUNTING_LEVEL"))
                ' The descriptor row is chosen by name and by Value equal to _testResult.AgeBand,
                ' so the band must be set and must match the stored Value text exactly; otherwise
                ' ld is Nothing and "N/A" is returned.
                Dim ld = (From r In _context.Resources.ToList
                          Where r.Name = "TelvoRia.CountingRecall.LevelDescriptors" AndAlso r.Value = _testResult.AgeBand
                          Select r).SingleOrDefault
                If Not IsNothing(ld) Then
                    ' Data is split on "|" and the first four pieces are read with the keys low,
                    ' avgLow, avgHigh and high in that order, so a row with fewer than four pieces
                    ' throws and returns "Error".
                    Dim d = ld.Data.Split("|")
                    Dim l As Integer = CInt(GetPipeSeparatedValue(d(0), "low"))
                    Dim aL As Integer = CInt(GetPipeSeparatedValue(d(1), "avgLow"))
                    Dim aH As Integer = CInt(GetPipeSeparatedValue(d(2), "avgHigh"))
                    Dim hn As String
                    ' A high of "N/A" is kept as text; it is used only by the last comparison,
                    ' where CDbl("N/A") throws and the Catch returns "Error".
                    If GetPipeSeparatedValue(d(3), "high") = "N/A" Then
                        hn = "N/A"
                    Else
                        hn = CInt(GetPipeSeparatedValue(d(3), "high"))
                    End If
                    ' With low 5, avgLow 5, avgHigh 8 and high 8: a level of 4 gives "(low)", 6
                    ' gives "(avg)" and 9 gives "(high)". A level in no range, such as 9 when high
                    ' is 10, reaches the final Else and returns "Error".
                    If countingLevel < l Then
                        Return "(low)"
                    ElseIf countingLevel >= aL AndAlso countingLevel <= aH Then
                        Return "(avg)"
                    ElseIf countingLevel > CDbl(hn) Then
                        Return "(high)"
                    Else
                        Return "Error"
                    End If
                Else
                    Return "N/A"
                End If

            Else
                Return "N/A"

            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Places the counting average time, in seconds, against the lower and upper limits of average
    ''' stored for the student's age band. The descriptor row is looked up first, so a missing band
    ''' row gives "N/A" even when the counting result exists.
    ''' </summary>
    Public Function CountingRecallTimeDescriptors() As String
        Try
            Dim timeDescriptorRow = (From r In _context.Resources.ToList
                      Where r.Name = "TelvoRia.CountingRecall.TimeDescriptors" AndAlso r.Value = _testResult.AgeBand
                      Select r).SingleOrDefault
            If Not IsNothing(timeDescriptorRow) Then
                Dim countingRecall = (From r In _context.Results.ToList
                                      Where r.Name = "Counting Recall" AndAlso r.TestId = _testResult.TestIdentifier
                                      Select r).SingleOrDefault
                If Not IsNothing(countingRecall) Then
                    Dim averageTime As Double
                    ' Each part is converted to seconds before adding, giving the same total as
                    ' CountingRecallAverageTimings without rounding: 1234 and 2345 ms give 3.579.
                    averageTime = (CDbl(GetPipeSeparatedValue(countingRecall.Data, "COUNTING_PART_1_AVERAGE_TIMINGS")) / 1000) + (CDbl(GetPipeSeparatedValue(countingRecall.Data, "COUNTING_PART_2_AVERAGE_TIMINGS")) / 1000)

                    Dim lowerLimit As Double = Double.Parse(GetPipeSeparatedValue(timeDescriptorRow.Data, "Lower Limit of Average"))
                    Dim upperLimit As Double = Double.Parse(GetPipeSeparatedValue(timeDescriptorRow.Data, "Upper Limit of Average"))

                    ' Strictly below the lower limit is "(fast)", strictly above the upper limit
                    ' is "(slow)", and everything else, including a value equal to either limit,
                    ' is "(avg)". With limits 2.5 and 4.0, 3.579 is "(avg)" and so is 4.0.
                    Select Case averageTime
                        Case Is < lowerLimit
                            Return "(fast)"
                        Case Is > upperLimit
                            Return "(slow)"
                        Case Else
                            Return "(avg)"
                    End Select
                Else
                    Return "N/A"
                End If

            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region

#Region "P a t t e r n   R e c a l l"

    ''' <summary>
    ''' Pattern version of the average-time conversion, using the single PATTERNS_AVERAGE_TIMINGS
    ''' value: 2468 ms gives "2.47". Unlike the counting version, a missing pattern row returns an
    ''' empty string rather than "N/A".
    ''' </summary>
    Public Function PatternRecallAverageTimings() As String
        Try

            Dim result = (From r In _context.Results.ToList
                          Where r.TestId = _testResult.TestIdentifier AndAlso r.Name = "Pattern Recall"
                          Select r).SingleOrDefault
            Dim milliseconds As Double, seconds As Double
            If Not IsNothing(result) Then
                milliseconds = Double.Parse(GetPipeSeparatedValue(result.Data, "PATTERNS_AVERAGE_TIMINGS"))
                If milliseconds > 0 Then
                    seconds = milliseconds / 1000
                    Return Math.Round(seconds, 2).ToString
                Else
                    Return "Error"
                End If
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Returns PATTERNS_LEVEL as stored; both a missing row and any exception give an empty string
    ''' here, so the caller cannot tell them apart.
    ''' </summary>
    Public Function PatternRecallMemorySpan() As String
        Try
            Dim result = (From r In _context.Results.ToList
                          Where r.TestId = _testResult.TestIdentifier AndAlso r.Name = "Pattern Recall"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, "PATTERNS_LEVEL")
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Same classification as CountingRecallLevelDescriptors, using PATTERNS_LEVEL and the pattern
    ''' descriptor row for the age band, with the same strict "above high" rule.
    ''' </summary>
    Public Function PatternRecallLevelDescriptors() As String
        Try

            Dim result = (From r In _context.Results.ToList
                          Where r.TestId = _testResult.TestIdentifier AndAlso r.Name = "Pattern Recall"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Dim pl = CInt(GetPipeSeparatedValue(result.Data, "PATTERNS_LEVEL"))
                Dim ld = (From r In _context.Resources.ToList
                          Where r.Name = "TelvoRia.PatternRecall.LevelDescriptors" AndAlso r.Value = _testResult.AgeBand
                          Select r).SingleOrDefault
                If Not IsNothing(ld) Then
                    Dim d = ld.Data.Split("|")
                    Dim l As Integer = CInt(GetPipeSeparatedValue(d(0), "low"))
                    Dim aL As Integer = CInt(GetPipeSeparatedValue(d(1), "avgLow"))
                    Dim aH As Integer = CInt(GetPipeSeparatedValue(d(2), "avgHigh"))
                    Dim hn As String
                    If GetPipeSeparatedValue(d(3), "high") = "N/A" Then
                        hn = "N/A"
                    Else
                        hn = CInt(GetPipeSeparatedValue(d(3), "high"))
                    End If
                    If pl < l Then
                        Return "(low)"
                    ElseIf pl >= aL AndAlso pl <= aH Then
                        Return "(avg)"
                    ElseIf pl > CDbl(hn) Then
                        Return "(high)"
                    Else
                        Return "Error"
                    End If
                Else
                    Return "N/A"
                End If

            Else
                Return "N/A"

            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same fast, average and slow rule as the counting version, but the average is the single
    ''' pattern timing in milliseconds divided by 1000, with no rounding before the comparison.
    ''' </summary>
    Public Function PatternRecallTimeDescriptors() As String
        Try

            Dim timeDescriptorRow = (From r In _context.Resources.ToList
                      Where r.Name = "TelvoRia.PatternRecall.TimeDescriptors" AndAlso r.Value = _testResult.AgeBand
                      Select r).SingleOrDefault
            If Not IsNothing(timeDescriptorRow) Then
                Dim patternRecall = (From r In _context.Results.ToList
                                     Where r.Name = "Pattern Recall" AndAlso r.TestId = _testResult.TestIdentifier
                                     Select r).SingleOrDefault
                If Not IsNothing(patternRecall) Then
                    Dim averageTime As Double
                    averageTime = CDbl(GetPipeSeparatedValue(patternRecall.Data, "PATTERNS_AVERAGE_TIMINGS")) / 1000

                    Dim lowerLimit As Double = CDbl(GetPipeSeparatedValue(timeDescriptorRow.Data, "Lower Limit of Average"))
                    Dim upperLimit As Double = CDbl(GetPipeSeparatedValue(timeDescriptorRow.Data, "Upper Limit of Average"))

                    Select Case averageTime
                        Case Is < lowerLimit
                            Return "(fast)"
                        Case Is > upperLimit
                            Return "(slow)"
                        Case Else
                            Return "(avg)"
                    End Select
                Else
                    Return "N/A"
                End If

            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region

#Region "W o r d   R e c a l l"

    ''' <summary>
    ''' Word recall average in seconds, rounded to two places. There is no zero or negative check
    ''' here, so 0 ms returns "0" where the counting and pattern versions return "Error"; a missing
    ''' word row gives "N/A".
    ''' </summary>
    Public Function WordRecallAverageTimings() As String
        Try

            Dim result = (From r In _context.Results.ToList
                          Where r.TestId = _testResult.TestIdentifier AndAlso r.Name = "Word Recall"
                          Select r).SingleOrDefault
            Dim milliseconds As Double, seconds As Double
            If Not IsNothing(result) Then
                milliseconds = Double.Parse(GetPipeSeparatedValue(result.Data, "WORDS_AVERAGE_TIMINGS"))

                seconds = milliseconds / 1000
                Return Math.Round(seconds, 2).ToString
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"

        End Try
    End Function

    ''' <summary>
    ''' Returns WORDS_LEVEL as stored; no word row or an exception gives an empty string.
    ''' </summary>
    Public Function WordRecallMemorySpan() As String
        Try
            Dim result = (From r In _context.Results.ToList
                          Where r.TestId = _testResult.TestIdentifier AndAlso r.Name = "Word Recall"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, "WORDS_LEVEL")
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Same classification as the counting version with WORDS_LEVEL and the word descriptor row,
    ''' except that the high test is "at or above high": with avgHigh 8 and high 9, a level of 9 is
    ''' "(high)" here.
    ''' </summary>
    Public Function WordRecallLevelDescriptors() As String
        Try
            Dim result = (From r In _context.Results.ToList
                          Where r.TestId = _testResult.TestIdentifier AndAlso r.Name = "Word Recall"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Dim pl = CInt(GetPipeSeparatedValue(result.Data, "WORDS_LEVEL"))
                Dim ld = (From r In _context.Resources.ToList
                          Where r.Name = "TelvoRia.WordRecall.LevelDescriptors" AndAlso r.Value = _testResult.AgeBand
                          Select r).SingleOrDefault
                If Not IsNothing(ld) Then
                    Dim d = ld.Data.Split("|")
                    Dim l As Integer = CInt(GetPipeSeparatedValue(d(0), "low"))
                    Dim aL As Integer = CInt(GetPipeSeparatedValue(d(1), "avgLow"))
                    Dim aH As Integer = CInt(GetPipeSeparatedValue(d(2), "avgHigh"))
                    Dim hn As String
                    If GetPipeSeparatedValue(d(3), "high") = "N/A" Then
                        hn = "N/A"

                    Else
                        hn = CInt(GetPipeSeparatedValue(d(3), "high"))
                    End If
                    If pl < l Then
                        Return "(low)"
                    ElseIf pl >= aL AndAlso pl <= aH Then
                        Return "(avg)"
                    ElseIf pl >= CDbl(hn) Then
                        Return "(high)"
                    Else
                        Return "Error"
                    End If
                Else
                    Return "N/A"
                End If

            Else
                Return "N/A"

            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same fast, average and slow rule using WORDS_AVERAGE_TIMINGS in seconds against the word
    ''' descriptor row for the age band; a missing descriptor row or word row gives "N/A".
    ''' </summary>
    Public Function WordRecallTimeDescriptors() As String
        Try
            Dim timeDescriptorRow = (From r In _context.Resources.ToList
                      Where r.Name = "TelvoRia.WordRecall.TimeDescriptors" AndAlso r.Value = _testResult.AgeBand
                      Select r).SingleOrDefault
            If Not IsNothing(timeDescriptorRow) Then
                Dim wordRecall = (From r In _context.Results.ToList
                                  Where r.Name = "Word Recall" AndAlso r.TestId = _testResult.TestIdentifier
                                  Select r).SingleOrDefault
                If Not IsNothing(wordRecall) Then
                    Dim averageTime As Double
                    averageTime = CDbl(GetPipeSeparatedValue(wordRecall.Data, "WORDS_AVERAGE_TIMINGS")) / 1000
                    Dim lowerLimit As Double = CDbl(GetPipeSeparatedValue(timeDescriptorRow.Data, "Lower Limit of Average"))
                    Dim upperLimit As Double = CDbl(GetPipeSeparatedValue(timeDescriptorRow.Data, "Upper Limit of Average"))
                    Select Case averageTime
                        Case Is < lowerLimit
                            Return "(fast)"
                        Case Is > upperLimit
                            Return "(slow)"
                        Case Else
                            Return "(avg)"
                    End Select
                Else
                    Return "N/A"
                End If

            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region

#End Region

#Region "_ N O R M A T I V E"

    ''' <summary>
    ''' Builds the normative results for this test. nr is attached to _testResult before any score
    ''' is computed, because the later methods read earlier scores back through
    ''' _testResult.NormativeResults: raw scores feed standard scores, standard scores gate the
    ''' confidence band, centile and age equivalent, and the composite raw score reads the three
    ''' single raw scores. The groups must run in the order written; moving a group earlier leaves
    ''' the values it reads as Nothing.
    ''' </summary>
    Public Function GetNormativeResults() As NormativeResults
        Dim nr As New NormativeResults
        _testResult.NormativeResults = nr
        With nr
            .AgeEquivalent = New AgeEquivalent
            .CentileScore = New CentileScore
            .ConfidenceBand = New ConfidenceBand
            .RawScore = New RawScore
            .StandardScore = New StandardScore
            .TestAge = New TestAge
            .TestDate = New TestDate
        End With
        Try
            ' WorkingMemoryCompositeRawScore is called after the three single raw scores in this
            ' block because it reads them back from this same RawScore object.
            With nr.RawScore
                .CountingRecall = CountingRecallRawScore()
                .PatternRecall = PatternRecallRawScore()
                .WordRecall = WordRecallRawScore()
                .WorkingMemoryComposite = WorkingMemoryCompositeRawScore()
                .WorkingMemoryProcessingSpeed = WorkingMemoryProcessingSpeedRawScore()
            End With

            ' The counting and pattern standard-score methods test the raw score with Contains
            ' outside their Try, so if a raw score were left Nothing they would throw straight
            ' into the Catch below.
            With nr.StandardScore
                .CountingRecall = CountingRecallStandardScore()
                .PatternRecall = PatternRecallStandardScore()
                .WordRecall = WordRecallStandardScore()
                .WorkingMemoryComposite = WorkingMemoryCompositeStandardScore()
                .WorkingMemoryProcessingSpeed = WorkingMemoryProcessingSpeedStandardScore()
            End With

            ' From here on each group reads the standard scores just stored; a standard score
            ' containing "N/A" or "Error" makes the confidence band, centile and age equivalent
            ' for that measure return "N/A".
            With nr.ConfidenceBand
                .CountingRecall = CountingRecallConfidenceBand()
                .PatternRecall = PatternRecallConfidenceBand()
                .WordRecall = WordRecallConfidenceBand()
                .WorkingMemoryComposite = WorkingMemoryCompositeConfidenceBand()
                .WorkingMemoryProcessingSpeed = WorkingMemoryProcessingSpeedConfidenceBand()
            End With

            With nr.CentileScore
                .CountingRecall = CountingRecallCentileScore()
                .PatternRecall = PatternRecallCentileScore()
                .WordRecall = WordRecallCentileScore()
                .WorkingMemoryComposite = WorkingMemoryCompositeCentileScore()
                .WorkingMemoryProcessingSpeed = WorkingMemoryProcessingSpeedCentileScore()
            End With

            ' The age-equivalent methods are gated on the standard score but build their lookup
            ' key from the raw score.
            With nr.AgeEquivalent
                .CountingRecall = CountingRecallAgeEquivalent()
                .PatternRecall = PatternRecallAgeEquivalent()
                .WordRecall = WordRecallAgeEquivalent()
                .WorkingMemoryComposite = WorkingMemoryCompositeAgeEquivalent()
                .WorkingMemoryProcessingSpeed = WorkingMemoryProcessingSpeedAgeEquivalent()
            End With

            ' Test dates and test ages do not use the earlier groups; they read the result rows
            ' and _testResult.DateOfBirth directly.
            With nr.TestDate
                .CountingRecall = CountingRecallTestDate()
                .PatternRecall = PatternRecallTestDate()
                .WordRecall = WordRecallTestDate()
                .WorkingMemoryComposite = WorkingMemoryCompositeTestDate()
                .WorkingMemoryProcessingSpeed = WorkingMemoryProcessingSpeedTestDate()
            End With

            ' CountingRecallTestAge has no Try of its own, so a bad date of birth, a missing date,
            ' or duplicate rows there throw into the Catch below and leave the remaining TestAge
            ' values Nothing.
            With nr.TestAge
                .CountingRecall = CountingRecallTestAge()
                .PatternRecall = PatternRecallTestAge()
                .WordRecall = WordRecallTestAge()
                .WorkingMemoryComposite = WorkingMemoryCompositeTestAge()
                .WorkingMemoryProcessingSpeed = WorkingMemoryProcessingSpeedTestAge()
            End With

            Return nr
        Catch ex As Exception
            ' Logs and returns nr as filled so far; values not reached stay Nothing.
            Dim logging As New Belrirel.Libraries.Logging.BelrirelException
            logging.SaveDebugInfo(ex.ToString)
            Return nr
        End Try

    End Function

#Region "C o u n t i n g   R e c a l l"

    ''' <summary>
    ''' Finds the counting standard-score row whose Value equals the raw score text exactly, so "12"
    ''' matches only a Value of "12", then reads the column for the age band. A missing row gives
    ''' "N/A"; the "N/A"/"Error" test uses Contains and sits outside the Try, so a raw score of
    ''' Nothing throws to the caller.
    ''' </summary>
    Public Function CountingRecallStandardScore() As String
        If _testResult.NormativeResults.RawScore.CountingRecall.Contains("N/A") = True Or _testResult.NormativeResults.RawScore.CountingRecall.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A raw score.
        End If
        Try
            Dim ss = (From r In _context.Resources.ToList
                      Where r.Name = "TelvoRia.CountingRecall.StandardScore" AndAlso r.Value = _testResult.NormativeResults.RawScore.CountingRecall
                      Select r).SingleOrDefault
            If Not IsNothing(ss) Then
                ' Bands outside the table are clamped: "<7:0" reads the youngest column "7:0-7:5"
                ' and ">16:11" the oldest "16:6-16:11"; every other band label is used as the
                ' column key as it stands.
                If _testResult.AgeBand = "<7:0" Then
                    Return GetPipeSeparatedValue(ss.Data, "7:0-7:5")
                ElseIf _testResult.AgeBand = ">16:11" Then
                    Return GetPipeSeparatedValue(ss.Data, "16:6-16:11")
                Else
                    Return GetPipeSeparatedValue(ss.Data, _testResult.AgeBand)
                End If

            Else
                Return "N/A"

            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Confidence band around the counting standard score. The half-width is the Value of the
    ''' single counting ConfidenceBand row, with no age band involved, and any "&lt;" or "&gt;" is
    ''' stripped from the standard score before it is parsed.
    ''' </summary>
    Public Function CountingRecallConfidenceBand() As String
        If _testResult.NormativeResults.StandardScore.CountingRecall.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.CountingRecall.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            'Now we have the standard score for this result, process it. 
            Dim confidenceBandRow = (From r In _context.Resources.ToList
                              Where r.Name = "TelvoRia.CountingRecall.ConfidenceBand"
                              Select r).SingleOrDefault

            If Not IsNothing(confidenceBandRow) Then
                Dim halfWidth = Double.Parse(confidenceBandRow.Value)
                Dim standardScore As Double = Double.Parse(_testResult.NormativeResults.StandardScore.CountingRecall.Replace(">", String.Empty).Replace("<", String.Empty))
                ' The lower limit is clamped at 0; IIf evaluates both branches and returns an
                ' Object that is converted to text. A score of 95 with half-width 8 gives
                ' "87-103", and a score of "<5" gives 5 - 8 = -3, clamped, so "0-13".
                Dim lowerBandLimit As String = IIf(standardScore - halfWidth < 0, 0, standardScore - halfWidth)
                Dim upperBandLimit As String = standardScore + halfWidth
                Return lowerBandLimit & "-" & upperBandLimit
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Converts the counting standard score to a centile through the single StandardScoreToCentile
    ''' row; unlike most lookups here, Resources is queried without ToList first.
    ''' </summary>
    Public Function CountingRecallCentileScore() As String
        If _testResult.NormativeResults.StandardScore.CountingRecall.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.CountingRecall.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            'Now we have the standard score for this result, process it. 
            Dim percentile = (From r In _context.Resources
                              Where r.Name = "TelvoRia.StandardScoreToCentile"
                              Select r).SingleOrDefault
            If Not IsNothing(percentile) Then
                Dim standardScore As String = _testResult.NormativeResults.StandardScore.CountingRecall
                ' "<70" is tested first and gives "1"; text containing ">" or whose leading number
                ' is 135 or more gives "99". Val reads only leading digits, so "140" gives 140
                ' while "<65" gives 0 and falls through to the table lookup.
                If standardScore.Contains("<70") Then
                    Return "1"
                ElseIf standardScore.Contains(">") OrElse Val(standardScore) >= 135 Then
                    Return "99"
                Else
                    ' Otherwise the standard score text is the key in the centile row, so a score
                    ' such as "100" must exist as a key there.
                    Return GetPipeSeparatedValue(percentile.Data, standardScore)
                End If
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Age equivalent for counting recall, read from the counting AgeEquivalentRanges row with a
    ''' key built from the raw score. No row gives "N/A"; any parse failure gives "Error".
    ''' </summary>
    Public Function CountingRecallAgeEquivalent() As String
        If _testResult.NormativeResults.StandardScore.CountingRecall.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.CountingRecall.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If

        Try
            Dim ageEquivalent As String
            ' Integer.Parse accepts only whole numbers once "<" and ">" are removed, so a decimal
            ' raw score throws and the method returns "Error".
            Dim numericScore As Integer = Integer.Parse(_testResult.NormativeResults.RawScore.CountingRecall.Replace(">", String.Empty).Replace("<", String.Empty))
            ' Raw scores above 21 share the key ">21"; 21 and below use the raw text as the key,
            ' and this version has no lower bound key.
            If numericScore > 21 Then
                ageEquivalent = ">21"
            Else
                ageEquivalent = _testResult.NormativeResults.RawScore.CountingRecall
                Dim tempValue As Integer = Double.Parse(ageEquivalent) * 100
                If tempValue Mod 2 > 0 Then
                    Dim tempValue2 = Double.Parse(ageEquivalent) + 0.01
                    ageEquivalent = tempValue2.ToString
                End If
            End If

            Dim result = (From r In _context.Resources
                          Where r.Name = "TelvoRia.CountingRecall.AgeEquivalentRanges"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, ageEquivalent)
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Returns COUNTING_SCORE from the counting row as text, or "N/A" when the test has no such
    ''' row. The standard-score and composite steps later read this value back from _testResult.
    ''' </summary>
    Public Function CountingRecallRawScore() As String
        Try

            Dim result = (From r In _context.Results.ToList
                          Where r.Name = "Counting Recall" AndAlso r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, "COUNTING_SCORE")
            Else
                Return "N/A"
            End If

        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Formats the counting result's Date as two-digit day, two-digit month and the year separated
    ''' by "/"; no row gives "N/A".
    ''' </summary>
    Public Function CountingRecallTestDate() As String
        Try
            Dim result = (From r In _context.Results.ToList
                          Where r.Name = "Counting Recall" AndAlso r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return String.Format("{0}/{1}/{2}", result.Date.Day.ToString("D2"), result.Date.Month.ToString("D2"), result.Date.Year.ToString("D2"))
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Age on the counting test date as "years:months" through StudentTestAge. DateOfBirth is a
    ''' String converted implicitly to Date, so its text must parse as a date in the current
    ''' culture; there is no Try, so failures reach the caller.
    ''' </summary>
    Public Function CountingRecallTestAge() As String

        Dim dob As Date = _testResult.DateOfBirth
        Dim result = (From r In _context.Results.ToList
                      Where r.Name = "Counting Recall" AndAlso r.TestId = _testResult.TestIdentifier
                      Select r).SingleOrDefault()
        If Not IsNothing(result) Then
            Dim tDate As Date = result.Date
            Return StudentTestAge(dob, tDate)
        Else
            Return "N/A"
        End If

    End Function

#End Region

#Region "P a t t e r n   R e c a l l"

    ''' <summary>
    ''' Same lookup as CountingRecallStandardScore on the pattern table, with the same age-band
    ''' clamping and the same guard outside the Try.
    ''' </summary>
    Public Function PatternRecallStandardScore() As String
        If _testResult.NormativeResults.RawScore.PatternRecall.Contains("N/A") = True Or _testResult.NormativeResults.RawScore.PatternRecall.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A raw score.
        End If
        Try
            Dim ss = (From r In _context.Resources.ToList
                      Where r.Name = "TelvoRia.PatternRecall.StandardScore" AndAlso r.Value = _testResult.NormativeResults.RawScore.PatternRecall
                      Select r).SingleOrDefault
            If Not IsNothing(ss) Then
                Dim standardScore As String = String.Empty
                If _testResult.AgeBand = "<7:0" Then
                    Return GetPipeSeparatedValue(ss.Data, "7:0-7:5")
                ElseIf _testResult.AgeBand = ">16:11" Then
                    Return GetPipeSeparatedValue(ss.Data, "16:6-16:11")
                Else
                    Return GetPipeSeparatedValue(ss.Data, _testResult.AgeBand)
                End If

            Else
                Return "N/A"

            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same band arithmetic as CountingRecallConfidenceBand, using the pattern half-width row.
    ''' </summary>
    Public Function PatternRecallConfidenceBand() As String
        If _testResult.NormativeResults.StandardScore.PatternRecall.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.PatternRecall.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            'Now we have the standard score for this result, process it. 
            Dim confidenceBandRow = (From r In _context.Resources.ToList
                              Where r.Name = "TelvoRia.PatternRecall.ConfidenceBand"
                              Select r).SingleOrDefault

            If Not IsNothing(confidenceBandRow) Then
                Dim halfWidth = Double.Parse(confidenceBandRow.Value)
                Dim standardScore As Double = Double.Parse(_testResult.NormativeResults.StandardScore.PatternRecall.Replace(">", String.Empty).Replace("<", String.Empty))
                Dim lowerBandLimit As String = IIf(standardScore - halfWidth < 0, 0, standardScore - halfWidth)
                Dim upperBandLimit As String = standardScore + halfWidth
                Return lowerBandLimit & "-" & upperBandLimit
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same centile mapping as the counting version: "&lt;70" gives "1", "&gt;" or 135 and over
    ''' gives "99", otherwise the table value for the score text.
    ''' </summary>
    Public Function PatternRecallCentileScore() As String
        If _testResult.NormativeResults.StandardScore.PatternRecall.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.PatternRecall.Contains("Error") = True Then
            Return "N/A"
        End If
        Try
            Dim percentile = (From r In _context.Resources
                              Where r.Name = "TelvoRia.StandardScoreToCentile"
                              Select r).SingleOrDefault
            If Not IsNothing(percentile) Then
                Dim standardScore As String = _testResult.NormativeResults.StandardScore.PatternRecall
                If standardScore.Contains("<70") Then
                    Return "1"
                ElseIf standardScore.Contains(">") OrElse Val(standardScore) >= 135 Then
                    Return "99"
                Else
                    Return GetPipeSeparatedValue(percentile.Data, standardScore)
                End If
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Pattern age equivalent; the key is built from the pattern raw score and looked up in the
    ''' pattern AgeEquivalentRanges row.
    ''' </summary>
    Public Function PatternRecallAgeEquivalent() As String
        If _testResult.NormativeResults.StandardScore.PatternRecall.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.PatternRecall.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            Dim ageEquivalent As String
            Dim numericScore As Integer = Integer.Parse(_testResult.NormativeResults.RawScore.PatternRecall.Replace(">", String.Empty).Replace("<", String.Empty))
            ' Raw scores below 9 share the key "<9" and above 42 share ">42"; 9 to 42 use the raw
            ' text.
            If numericScore < 9 Then
                ageEquivalent = "<9"
            ElseIf numericScore > 42 Then
                ageEquivalent = ">42"
            Else
                ageEquivalent = _testResult.NormativeResults.RawScore.PatternRecall
                ' Deal with odd number percentages.
                Dim tempValue As Integer = Double.Parse(ageEquivalent) * 100
                If tempValue Mod 2 > 0 Then
                    Dim tempValue2 = Double.Parse(ageEquivalent) + 0.01
                    ageEquivalent = tempValue2.ToString
                End If
            End If

            Dim result = (From r In _context.Resources
                          Where r.Name = "TelvoRia.PatternRecall.AgeEquivalentRanges"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, ageEquivalent)
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Returns PATTERNS_SCORE as text; "N/A" when the test has no pattern row.
    ''' </summary>
    Public Function PatternRecallRawScore() As String
        Try
            Dim result = (From r In _context.Results.ToList
                          Where r.Name = "Pattern Recall" AndAlso r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, "PATTERNS_SCORE")
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    Public Function PatternRecallTestDate() As String
        Try


            ' Queries Results without ToList; the date is formatted the same way as in the
            ' counting version.
            Dim result = (From r In _context.Results
                          Where r.Name = "Pattern Recall" AndAlso r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return String.Format("{0}/{1}/{2}", result.Date.Day.ToString("D2"), result.Date.Month.ToString("D2"), result.Date.Year.ToString("D2"))
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same age arithmetic as GetAge between two given dates: whole years are elapsed days divided
    ''' by 365 ignoring leap days, and months come from adding the span to Date.MinValue. A test
    ''' date before the birth date gives a negative span and the addition throws.
    ''' </summary>
    Public Function StudentTestAge(ByVal dob As Date, ByVal testDate As Date) As String
        Dim dateRaised As Date, dateNow As Date
        Dim diff As TimeSpan, d As Date, years As Short, Months As Short, Days As Short

        dateRaised = dob
        dateNow = testDate
        diff = dateNow - dateRaised
        d = Date.MinValue + diff
        years = CShort((diff.Days - diff.Days Mod 365) / 365)
        Months = d.Month - 1
        Days = d.Day - 1
        ' "#0" keeps at least one digit, so 3000 days gives "8:2" and 200 days gives "0:6".
        Return years.ToString("#0") + ":" + Months.ToString("#0")
    End Function

    ''' <summary>
    ''' Age on the pattern test date; unlike the counting version, any failure here returns "Error".
    ''' </summary>
    Public Function PatternRecallTestAge() As String
        Try
            Dim dob As Date = _testResult.DateOfBirth
            Dim result = (From r In _context.Results.ToList
                          Where r.Name = "Pattern Recall" AndAlso r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Dim tDate As Date = result.Date
                Return StudentTestAge(dob, tDate)
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region

#Region "W o r d   R e c a l l"

    ''' <summary>
    ''' Same lookup as the counting version on the word table. Here the "N/A"/"Error" guard is
    ''' inside the Try, so a raw score of Nothing returns "Error" instead of throwing.
    ''' </summary>
    Public Function WordRecallStandardScore() As String
        Try
            If _testResult.NormativeResults.RawScore.WordRecall.Contains("N/A") = True Or _testResult.NormativeResults.RawScore.WordRecall.Contains("Error") = True Then
                Return "N/A"  'This can not be calculated on an N/A raw score.
            End If
            Dim ss = (From r In _context.Resources.ToList
                      Where r.Name = "TelvoRia.WordRecall.StandardScore" AndAlso r.Value = _testResult.NormativeResults.RawScore.WordRecall
                      Select r).SingleOrDefault
            If Not IsNothing(ss) Then
                If _testResult.AgeBand = "<7:0" Then
                    Return GetPipeSeparatedValue(ss.Data, "7:0-7:5")
                ElseIf _testResult.AgeBand = ">16:11" Then
                    Return GetPipeSeparatedValue(ss.Data, "16:6-16:11")
                Else
                    Return GetPipeSeparatedValue(ss.Data, _testResult.AgeBand)
                End If

            Else
                Return "N/A"

            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same band arithmetic as the counting version using the word half-width row; the guard is
    ''' inside the Try, so a missing standard score gives "Error".
    ''' </summary>
    Public Function WordRecallConfidenceBand() As String
        Try
            If _testResult.NormativeResults.StandardScore.WordRecall.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.WordRecall.Contains("Error") = True Then
                Return "N/A"  'This can not be calculated on an N/A standard score.
            End If
            'Now we have the standard score for this result, process it. 
            Dim confidenceBandRow = (From r In _context.Resources.ToList
                              Where r.Name = "TelvoRia.WordRecall.ConfidenceBand"
                              Select r).SingleOrDefault

            If Not IsNothing(confidenceBandRow) Then
                Dim halfWidth = Double.Parse(confidenceBandRow.Value)
                Dim standardScore As Double = Double.Parse(_testResult.NormativeResults.StandardScore.WordRecall.Replace(">", String.Empty).Replace("<", String.Empty))
                Dim lowerBandLimit As String = IIf(standardScore - halfWidth < 0, 0, standardScore - halfWidth)
                Dim upperBandLimit As String = standardScore + halfWidth
                Return lowerBandLimit & "-" & upperBandLimit
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same centile mapping as the counting version for the word standard score.
    ''' </summary>
    Public Function WordRecallCentileScore() As String
        Try
            If _testResult.NormativeResults.StandardScore.WordRecall.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.WordRecall.Contains("Error") = True Then
                Return "N/A"  'This can not be calculated on an N/A standard score.
            End If
            Dim percentile = (From r In _context.Resources
                              Where r.Name = "TelvoRia.StandardScoreToCentile"
                              Select r).SingleOrDefault
            If Not IsNothing(percentile) Then
                Dim standardScore As String = _testResult.NormativeResults.StandardScore.WordRecall
                If standardScore.Contains("<70") Then
                    Return "1"
                ElseIf standardScore.Contains(">") OrElse Val(standardScore) >= 135 Then
                    Return "99"
                Else
                    Return GetPipeSeparatedValue(percentile.Data, standardScore)
                End If
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Word age equivalent built from the word raw score and the word AgeEquivalentRanges row.
    ''' </summary>
    Public Function WordRecallAgeEquivalent() As String
        If _testResult.NormativeResults.StandardScore.WordRecall.Contains("N/A") Or _testResult.NormativeResults.StandardScore.WordRecall.Contains("Error") Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            Dim ageEquivalent As String
            Dim numericScore As Integer = Integer.Parse(_testResult.NormativeResults.RawScore.WordRecall.Replace(">", String.Empty).Replace("<", String.Empty))
            ' Raw scores below 3 share the key "<3" and above 20 share ">20"; 3 to 20 use the raw
            ' text.
            If numericScore < 3 Then
                ageEquivalent = "<3"
            ElseIf numericScore > 20 Then
                ageEquivalent = ">20"
            Else
                ageEquivalent = _testResult.NormativeResults.RawScore.WordRecall
                ' Deal with odd number percentages.
                Dim tempValue As Integer = Double.Parse(ageEquivalent) * 100
                If tempValue Mod 2 > 0 Then
                    Dim tempValue2 = Double.Parse(ageEquivalent) + 0.01
                    ageEquivalent = tempValue2.ToString
                End If
            End If

            Dim result = (From r In _context.Resources
                          Where r.Name = "TelvoRia.WordRecall.AgeEquivalentRanges"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, ageEquivalent)
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Returns WORDS_SCORE as text; "N/A" when the test has no word row.
    ''' </summary>
    Public Function WordRecallRawScore() As String
        Try

            Dim result = (From r In _context.Results.ToList
                          Where r.Name = "Word Recall" And r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, "WORDS_SCORE")
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Queries Results without ToList and formats the date like the other test-date methods.
    ''' </summary>
    Public Function WordRecallTestDate() As String
        Try
            Dim result = (From r In _context.Results
                          Where r.Name = "Word Recall" And r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return String.Format("{0}/{1}/{2}", result.Date.Day.ToString("D2"), result.Date.Month.ToString("D2"), result.Date.Year.ToString("D2"))
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Age on the word test date; any failure returns "Error".
    ''' </summary>
    Public Function WordRecallTestAge() As String
        Try
            Dim dob As Date = _testResult.DateOfBirth
            Dim result = (From r In _context.Results.ToList
                          Where r.Name = "Word Recall" AndAlso r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Dim tDate As Date = result.Date
                Return StudentTestAge(dob, tDate)
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region

#Region "W o r k i n g   M e m o r y   C o m p o s i t e"

    ''' <summary>
    ''' Composite standard score. Unlike the single tests, the raw score is parsed as an integer and
    ''' matched numerically, so a raw "05" finds a row whose Value is "5". Each row with this table
    ''' name has its Value converted by CDbl, so one non-numeric Value there makes the method return
    ''' "Error".
    ''' </summary>
    Public Function WorkingMemoryCompositeStandardScore() As String
        Try
            If _testResult.NormativeResults.RawScore.WorkingMemoryComposite.Contains("N/A") = True Or _testResult.NormativeResults.RawScore.WorkingMemoryComposite.Contains("Error") = True Then
                Return "N/A"  'This can not be calculated on an N/A raw score.
            End If
            Dim rawScore As Integer = Integer.Parse(_testResult.NormativeResults.RawScore.WorkingMemoryComposite)
            Dim ss = (From r In _context.Resources.ToList
                      Where r.Name = "TelvoRia.WorkingMemoryComposite.StandardScore" AndAlso CDbl(r.Value) = rawScore
                      Select r).SingleOrDefault
            If Not IsNothing(ss) Then
                Dim sscore As String = String.Empty
                ' Same age-band clamping as the single tests before the column is read.
                If _testResult.AgeBand = "<7:0" Then
                    sscore = GetPipeSeparatedValue(ss.Data, "7:0-7:5")
                ElseIf _testResult.AgeBand = ">16:11" Then
                    sscore = GetPipeSeparatedValue(ss.Data, "16:6-16:11")
                Else
                    sscore = GetPipeSeparatedValue(ss.Data, _testResult.AgeBand)
                End If
                Return sscore

            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same band arithmetic as the other confidence bands, using the composite half-width row.
    ''' </summary>
    Public Function WorkingMemoryCompositeConfidenceBand() As String
        If _testResult.NormativeResults.StandardScore.WorkingMemoryComposite.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.WorkingMemoryComposite.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            'Now we have the standard score for this result, process it. 
            Dim confidenceBandRow = (From r In _context.Resources.ToList
                              Where r.Name = "TelvoRia.WorkingMemoryComposite.ConfidenceBand"
                              Select r).SingleOrDefault
            If Not IsNothing(confidenceBandRow) Then
                Dim halfWidth = Double.Parse(confidenceBandRow.Value)
                Dim standardScore As Double = Double.Parse(_testResult.NormativeResults.StandardScore.WorkingMemoryComposite.Replace("<", String.Empty).Replace(">", String.Empty))
                Dim lowerBandLimit As String = IIf(standardScore - halfWidth < 0, 0, standardScore - halfWidth)
                Dim upperBandLimit As String = standardScore + halfWidth
                Return lowerBandLimit & "-" & upperBandLimit
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same centile mapping as the single tests for the composite standard score.
    ''' </summary>
    Public Function WorkingMemoryCompositeCentileScore() As String
        If _testResult.NormativeResults.StandardScore.WorkingMemoryComposite.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.WorkingMemoryComposite.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            Dim percentile = (From r In _context.Resources
                              Where r.Name = "TelvoRia.StandardScoreToCentile"
                              Select r).SingleOrDefault
            If Not IsNothing(percentile) Then
                Dim standardScore = _testResult.NormativeResults.StandardScore.WorkingMemoryComposite
                If standardScore.Contains("<70") Then
                    Return "1"
                ElseIf standardScore.Contains(">") OrElse Val(standardScore) >= 135 Then
                    Return "99"
                Else
                    Return GetPipeSeparatedValue(percentile.Data, standardScore)
                End If
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Composite age equivalent built from the composite raw score.
    ''' </summary>
    Public Function WorkingMemoryCompositeAgeEquivalent() As String
        If _testResult.NormativeResults.StandardScore.WorkingMemoryComposite.Contains("N/A") Or _testResult.NormativeResults.StandardScore.WorkingMemoryComposite.Contains("Error") Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            Dim ageEquivalent As String
            Dim numericScore As Integer = Integer.Parse(_testResult.NormativeResults.RawScore.WorkingMemoryComposite.Replace(">", String.Empty).Replace("<", String.Empty))
            ' Raw values below 14 share the key "<14" and above 58 share ">58"; 14 to 58 use the
            ' raw text.
            If numericScore < 14 Then
                ageEquivalent = "<14"
            ElseIf numericScore > 58 Then
                ageEquivalent = ">58"
            Else
                ageEquivalent = _testResult.NormativeResults.RawScore.WorkingMemoryComposite
                ' Deal with odd number percentages.
                Dim tempValue As Integer = Double.Parse(ageEquivalent) * 100
                If tempValue Mod 2 > 0 Then
                    Dim tempValue2 = Double.Parse(ageEquivalent) + 0.01
                    ageEquivalent = tempValue2.ToString
                End If
            End If

            Dim result = (From r In _context.Resources
                          Where r.Name = "TelvoRia.WorkingMemoryComposite.AgeEquivalentRanges"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, ageEquivalent)
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Composite raw score = word + pattern scaled by 30/66 + counting, written with at least two
    ''' digits: word 10, pattern 33 and counting 12 give 10 + 15 + 12 = "37"; a pattern score of 40
    ''' adds 18.18 and gives "40".
    ''' </summary>
    Public Function WorkingMemoryCompositeRawScore() As String
        Try
            Dim wordRecall = _testResult.NormativeResults.RawScore.WordRecall
            Dim patternRecall = _testResult.NormativeResults.RawScore.PatternRecall
            Dim countingRecall = _testResult.NormativeResults.RawScore.CountingRecall
            ' Any component containing "N/A" or "Error" gives "N/A"; a component that is Nothing
            ' throws and the method returns "Error".
            If wordRecall.Contains("N/A") Or wordRecall.Contains("Error") Or patternRecall.Contains("N/A") Or patternRecall.Contains("Error") Or countingRecall.Contains("N/A") Or countingRecall.Contains("Error") Then
                Return "N/A"
            Else
                Return Format(CInt(wordRecall) + (CInt(patternRecall) / 66 * 30) + CInt(countingRecall), "00")
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region

#Region "W o r k i n g    M e m o r y    P r o c e s s i n g    S p e e d"

    ''' <summary>
    ''' Standard score for the processing-speed measure. A counting result row must exist for this
    ''' test, otherwise "N/A"; the raw score is then placed in one of three ranges, matched to a
    ''' Value in the processing-speed table and read at the age-band column. There is no "N/A"
    ''' guard: a raw "N/A" or "Error" fails Decimal.Parse and the method returns "Error", which the
    ''' later processing-speed methods treat as missing.
    ''' </summary>
    Public Function WorkingMemoryProcessingSpeedStandardScore() As String
        Try
            Dim countingRecall = (From r In _context.Results.ToList
                                  Where r.TestId = _testResult.TestIdentifier And r.Name = "Counting Recall"
                                  Select r).SingleOrDefault
            If Not IsNothing(countingRecall) Then
                Dim processingSpeedScore As String = _testResult.NormativeResults.RawScore.WorkingMemoryProcessingSpeed

                ' A raw score already written as "<0.1" or ">1.13" is used as its text. A numeric
                ' one is placed into the same three ranges again. Assigning the Decimal back to the
                ' String variable writes it in the current culture with the decimals it was written
                ' with, so "0.70" stays "0.70", and that text must equal a Value in the table.
                If processingSpeedScore.Contains("<") = False AndAlso processingSpeedScore.Contains(">") = False Then
                    Dim speedScore = Decimal.Parse(_testResult.NormativeResults.RawScore.WorkingMemoryProcessingSpeed)
                    If speedScore < 0.1 Then
                        processingSpeedScore = "<0.1"
                    ElseIf speedScore >= 0.1 AndAlso speedScore <= 1.13 Then
                        processingSpeedScore = speedScore
                    ElseIf speedScore > 1.13 Then
                        processingSpeedScore = ">1.13"
                    Else
                        Dim speedScoreCheck As Integer = speedScore * 100
                        If speedScoreCheck Mod 2 > 0 Then
                            speedScore += 0.01
                            processingSpeedScore = speedScore
                        End If

                    End If
                End If

                If Not IsNothing(countingRecall) Then
                    ' The match is on exact text, and the clamp texts "<0.1" and ">1.13" match the
                    ' table's bound rows.
                    Dim sss = (From r In _context.Resources.ToList
                               Where r.Name = "TelvoRia.WorkingMemoryProcessingSpeed.StandardScore" AndAlso r.Value = processingSpeedScore
                               Select r).SingleOrDefault
                    If Not IsNothing(sss) Then
                        ' Same age-band clamping as the other standard scores.
                        If _testResult.AgeBand = "<7:0" Then
                            Return GetPipeSeparatedValue(sss.Data, "7:0-7:5")
                        ElseIf _testResult.AgeBand = ">16:11" Then
                            Return GetPipeSeparatedValue(sss.Data, "16:6-16:11")
                        Else
                            Return GetPipeSeparatedValue(sss.Data, _testResult.AgeBand)
                        End If

                    Else
                        Return "N/A"
                    End If

                Else
                    Return "N/A"
                End If
            Else
                Return "N/A"  'This can not be calculated on an N/A standard score.
            End If


        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Confidence band for processing speed, built with Double values: a score of 95 and a
    ''' half-width of 7.5 give "87.5-102.5", and a lower limit below zero is written as 0. Unlike
    ''' the other bands, an exception returns "N/A" rather than "Error".
    ''' </summary>
    Public Function WorkingMemoryProcessingSpeedConfidenceBand() As String
        If _testResult.NormativeResults.StandardScore.WorkingMemoryProcessingSpeed.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.WorkingMemoryProcessingSpeed.Contains("Error") = True Then
            Return "N/A"
        End If
        Try
            'Now we have the standard score for this result, process it. 
            Dim confidenceBandRow = (From r In _context.Resources.ToList
                              Where r.Name = "TelvoRia.WorkingMemoryProcessingSpeed.ConfidenceBand"
                              Select r).SingleOrDefault
            If Not IsNothing(confidenceBandRow) Then
                Dim halfWidth = Double.Parse(confidenceBandRow.Value)
                Dim standardScore As Double = Double.Parse(_testResult.NormativeResults.StandardScore.WorkingMemoryProcessingSpeed.Replace("<", String.Empty).Replace(">", String.Empty))
                Dim lowerBandLimit = standardScore - halfWidth
                Dim upperBandLimit = standardScore + halfWidth
                If lowerBandLimit < 0 Then
                    Return "0-" & (upperBandLimit).ToString
                Else
                    Return (lowerBandLimit).ToString & "-" & (upperBandLimit).ToString
                End If
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "N/A"
        End Try
    End Function

    ''' <summary>
    ''' Same centile mapping as the other measures for the processing-speed standard score.
    ''' </summary>
    Public Function WorkingMemoryProcessingSpeedCentileScore() As String
        If _testResult.NormativeResults.StandardScore.WorkingMemoryProcessingSpeed.Contains("N/A") = True Or _testResult.NormativeResults.StandardScore.WorkingMemoryProcessingSpeed.Contains("Error") = True Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            Dim percentile = (From r In _context.Resources
                              Where r.Name = "TelvoRia.StandardScoreToCentile"
                              Select r).SingleOrDefault
            If Not IsNothing(percentile) Then
                Dim standardScore = _testResult.NormativeResults.StandardScore.WorkingMemoryProcessingSpeed
                If standardScore.Contains("<70") Then
                    Return "1"
                ElseIf standardScore.Contains(">") OrElse Val(standardScore) >= 135 Then
                    Return "99"
                Else
                    Return GetPipeSeparatedValue(percentile.Data, standardScore)
                End If
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Processing-speed age equivalent; the key comes from the raw processing-speed value, which
    ''' may hold a decimal.
    ''' </summary>
    Public Function WorkingMemoryProcessingSpeedAgeEquivalent() As String
        If _testResult.NormativeResults.StandardScore.WorkingMemoryProcessingSpeed.Contains("N/A") Or _testResult.NormativeResults.StandardScore.WorkingMemoryProcessingSpeed.Contains("Error") Then
            Return "N/A"  'This can not be calculated on an N/A standard score.
        End If
        Try
            Dim ageEquivalent As String
            Dim numericScore As Double = Double.Parse(_testResult.NormativeResults.RawScore.WorkingMemoryProcessingSpeed.Replace(">", String.Empty).Replace("<", String.Empty))
            ' Values below 0.4 share the key "<0.4" and above 0.88 share ">0.88"; stripped clamp
            ' texts fall into these, since "<0.1" becomes 0.1 and ">1.13" becomes 1.13.
            If numericScore < 0.4 Then
                ageEquivalent = "<0.4"
            ElseIf numericScore > 0.88 Then
                ageEquivalent = ">0.88"
            Else
                Dim tempVar As Double = Double.Parse(_testResult.NormativeResults.RawScore.WorkingMemoryProcessingSpeed.Replace(">", String.Empty).Replace("<", String.Empty))
                ' Passing through Double drops trailing zeros, so "0.60" becomes "0.6" and that
                ' shorter text is the key.
                ageEquivalent = tempVar.ToString
                ' Deal with odd number percentages.
                Dim tempValue As Integer = Double.Parse(ageEquivalent) * 100
                ' When the value in hundredths is odd, 0.01 is added before it is turned back into
                ' key text: 0.57 is 57 hundredths, odd, so it moves up to 0.58, while 0.6 is 60
                ' hundredths and stays. The Integer conversion rounds, so 0.57 * 100 counts as 57.
                If tempValue Mod 2 > 0 Then
                    Dim tempValue2 = Double.Parse(ageEquivalent) + 0.01
                    ageEquivalent = tempValue2.ToString
                End If
            End If

            Dim result = (From r In _context.Resources
                          Where r.Name = "TelvoRia.WorkingMemoryProcessingSpeed.AgeEquivalentRanges"
                          Select r).SingleOrDefault
            If Not IsNothing(result) Then
                Return GetPipeSeparatedValue(result.Data, ageEquivalent)
            Else
                Return "N/A"
            End If
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Returns the Value of the last processing-speed table row whose number does not exceed value,
    ''' leaving out the two clamp rows, with rows ordered by their Value text rather than by number.
    ''' With rows "0.38", "0.40" and "0.42" and a value of 0.398, only "0.38" qualifies and 0.38 is
    ''' returned.
    ''' </summary>
    Private Function GetLowerEvenValue(value As Double) As Decimal
        Dim evens = (From r In _context.Resources.ToList
                     Where r.Name = "TelvoRia.WorkingMemoryProcessingSpeed.StandardScore" AndAlso
                        r.Value <> "<0.1" AndAlso r.Value <> ">1.13" AndAlso CDbl(r.Value) <= value
                     Order By r.Value
                     Select r).ToList

        If evens IsNot Nothing Then
            ' An empty match leaves lastValue Nothing, so reading its Value throws to the caller,
            ' which returns "Error".
            Dim lastValue = evens.LastOrDefault
            Return lastValue.Value
        Else
            Throw New Exception("Invalid Raw Score Value.")
        End If
    End Function

    ''' <summary>
    ''' Raw processing-speed score from the counting result row: the log of part 1 average time
    ''' against percent correct, clamped to the range the standard-score table covers. No counting
    ''' row gives "N/A"; any failure gives "Error".
    ''' </summary>
    Public Function WorkingMemoryProcessingSpeedRawScore() As String
        Try

            Dim avgResponder As Double = 0.0
            Dim cpc As Double = 0.0

            Dim result = (From r In _context.Results.ToList
                          Where r.Name = "Counting Recall" AndAlso r.TestId = _testResult.TestIdentifier
                          Select r).SingleOrDefault
            If (Not IsNothing(result)) Then
                ' Both pipe values are converted implicitly from text to Double, so they must
                ' parse in the current culture; the timing is turned from milliseconds to seconds.
                avgResponder = GetPipeSeparatedValue(result.Data, "COUNTING_PART_1_AVERAGE_TIMINGS") / 1000
                cpc = GetPipeSeparatedValue(result.Data, "COUNTING_PERCENT_CORRECT")

                ' Log10 of seconds times 100 over percent correct: 2000 ms and 80 percent give
                ' log10(2 * 100 / 80) = log10 2.5, about 0.398. A time of 0 or a percent correct
                ' of 0 gives an infinite or undefined result that cannot convert to Decimal, so
                ' "Error" is returned.
                Dim unrounded As Decimal = Math.Log10(avgResponder * 100 / cpc)

                ' Values outside 0.1 to 1.13 return the clamp texts the standard-score table
                ' stores as Values.
                If unrounded < 0.1 Then
                    Return "<0.1"
                ElseIf unrounded > 1.13 Then
                    Return ">1.13"
                Else
                    ' Values inside the range are moved down to a listed table Value, so the later
                    ' standard-score lookup can match by exact text; 0.398 becomes 0.38 with the
                    ' rows above.
                    Dim lowerValue = GetLowerEvenValue(unrounded)
                    Return lowerValue
                End If

            Else
                Return "N/A"
            End If

        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Reads the CommentBox1 value from the Data of this test's row in Tests.
    ''' </summary>
    Public Function AssessorsComments() As String
        Try
            ' The Tests query runs in the database. An unknown test Id leaves test Nothing, so
            ' the next line throws and "Error" is returned.
            Dim test = (From t In _context.Tests
                             Where t.Id = _testResult.TestIdentifier
                             Select t).SingleOrDefault
            Return GetPipeSeparatedValue(test.Data, "CommentBox1")
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Reads the same CommentBox1 key as AssessorsComments, so both return the same text; an
    ''' unknown test Id returns "Error".
    ''' </summary>
    Public Function AssessorsCommentsPage1() As String
        Try
            Dim test = (From t In _context.Tests
                             Where t.Id = _testResult.TestIdentifier
                             Select t).SingleOrDefault
            Return GetPipeSeparatedValue(test.Data, "CommentBox1")
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Reads CommentBox2 from the same test row; an unknown test Id returns "Error".
    ''' </summary>
    Public Function AssessorsCommentsPage2() As String
        Try
            Dim test = (From t In _context.Tests
                             Where t.Id = _testResult.TestIdentifier
                             Select t).SingleOrDefault
            Return GetPipeSeparatedValue(test.Data, "CommentBox2")
        Catch ex As Exception
            Return "Error"
        End Try
    End Function
#End Region


    Private _HistoricalTestResults As List(Of TestResult)
    Public Property HistoricalTestResults() As List(Of TestResult)
        Get
            Return _HistoricalTestResults
        End Get
        Set(ByVal value As List(Of TestResult))
            _HistoricalTestResults = value
        End Set
    End Property

    Private _SingleTestResult As TestResult
    Public Property SingleTestResult() As TestResult
        Get
            Return _SingleTestResult
        End Get
        Set(ByVal value As TestResult)
            _SingleTestResult = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the two comparative groups that GetComparativeResults creates and fills.
    ''' </summary>
    Public Class ComparativeResults

        Private _MemorySpanItems As MemorySpanItems
        Public Property MemorySpanItems() As MemorySpanItems
            Get
                Return _MemorySpanItems
            End Get
            Set(ByVal value As MemorySpanItems)
                _MemorySpanItems = value
            End Set
        End Property

        Private _AverageTimeSeconds As AverageTimeSeconds
        Public Property AverageTimeSeconds() As AverageTimeSeconds
            Get
                Return _AverageTimeSeconds
            End Get
            Set(ByVal value As AverageTimeSeconds)
                _AverageTimeSeconds = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' In GetComparativeResults the Value properties take the level text from the MemorySpan
    ''' methods and the Text properties take "(low)", "(avg)", "(high)", "N/A" or "Error" from the
    ''' LevelDescriptors methods; pattern and word values can also be empty strings.
    ''' </summary>
    Public Class MemorySpanItems

        Private _WordRecallValue As String
        Public Property WordRecallValue() As String
            Get
                Return _WordRecallValue
            End Get
            Set(ByVal value As String)
                _WordRecallValue = value
            End Set
        End Property

        Private _WordRecallText As String
        Public Property WordRecallText() As String
            Get
                Return _WordRecallText
            End Get
            Set(ByVal value As String)
                _WordRecallText = value
            End Set
        End Property

        Private _PatternRecallValue As String
        Public Property PatternRecallValue() As String
            Get
                Return _PatternRecallValue
            End Get
            Set(ByVal value As String)
                _PatternRecallValue = value
            End Set
        End Property

        Private _PatternRecallText As String
        Public Property PatternRecallText() As String
            Get
                Return _PatternRecallText
            End Get
            Set(ByVal value As String)
                _PatternRecallText = value
            End Set
        End Property

        Private _CountingRecallValue As String
        Public Property CountingRecallValue() As String
            Get
                Return _CountingRecallValue
            End Get
            Set(ByVal value As String)
                _CountingRecallValue = value
            End Set
        End Property

        Private _CountingRecallText As String
        Public Property CountingRecallText() As String
            Get
                Return _CountingRecallText
            End Get
            Set(ByVal value As String)
                _CountingRecallText = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Value properties hold seconds as text from the AverageTimings methods, and Text properties
    ''' hold "(fast)", "(avg)", "(slow)", "N/A" or "Error" from the TimeDescriptors methods.
    ''' </summary>
    Public Class AverageTimeSeconds

        Private _WordRecallValue As String
        Public Property WordRecallValue() As String
            Get
                Return _WordRecallValue
            End Get
            Set(ByVal value As String)
                _WordRecallValue = value
            End Set
        End Property

        Private _WordRecallText As String
        Public Property WordRecallText() As String
            Get
                Return _WordRecallText
            End Get
            Set(ByVal value As String)
                _WordRecallText = value
            End Set
        End Property

        Private _PatternRecallValue As String
        Public Property PatternRecallValue() As String
            Get
                Return _PatternRecallValue
            End Get
            Set(ByVal value As String)
                _PatternRecallValue = value
            End Set
        End Property

        Private _PatternRecallText As String
        Public Property PatternRecallText() As String
            Get
                Return _PatternRecallText
            End Get
            Set(ByVal value As String)
                _PatternRecallText = value
            End Set
        End Property

        Private _CountingRecallValue As String
        Public Property CountingRecallValue() As String
            Get
                Return _CountingRecallValue
            End Get
            Set(ByVal value As String)
                _CountingRecallValue = value
            End Set
        End Property

        Private _CountingRecallText As String
        Public Property CountingRecallText() As String
            Get
                Return _CountingRecallText
            End Get
            Set(ByVal value As String)
                _CountingRecallText = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' One standard score text per measure; "N/A" or "Error" here makes the confidence band,
    ''' centile and age equivalent for that measure return "N/A".
    ''' </summary>
    Public Class StandardScore

        Private _CountingRecall As String
        Public Property CountingRecall() As String
            Get
                Return _CountingRecall
            End Get
            Set(ByVal value As String)
                _CountingRecall = value
            End Set
        End Property

        Private _PatternRecall As String
        Public Property PatternRecall() As String
            Get
                Return _PatternRecall
            End Get
            Set(ByVal value As String)
                _PatternRecall = value
            End Set
        End Property

        Private _WordRecall As String
        Public Property WordRecall() As String
            Get
                Return _WordRecall
            End Get
            Set(ByVal value As String)
                _WordRecall = value
            End Set
        End Property

        Private _WorkingMemoryComposite As String
        Public Property WorkingMemoryComposite() As String
            Get
                Return _WorkingMemoryComposite
            End Get
            Set(ByVal value As String)
                _WorkingMemoryComposite = value
            End Set
        End Property

        Private _WorkingMemoryProcessingSpeed As String
        Public Property WorkingMemoryProcessingSpeed() As String
            Get
                Return _WorkingMemoryProcessingSpeed
            End Get
            Set(ByVal value As String)
                _WorkingMemoryProcessingSpeed = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Each value is written as "lower-upper", such as "87-103", with the lower limit never below
    ''' 0.
    ''' </summary>
    Public Class ConfidenceBand

        Private _CountingRecall As String
        Public Property CountingRecall() As String
            Get
                Return _CountingRecall
            End Get
            Set(ByVal value As String)
                _CountingRecall = value
            End Set
        End Property

        Private _PatternRecall As String
        Public Property PatternRecall() As String
            Get
                Return _PatternRecall
            End Get
            Set(ByVal value As String)
                _PatternRecall = value
            End Set
        End Property

        Private _WordRecall As String
        Public Property WordRecall() As String
            Get
                Return _WordRecall
            End Get
            Set(ByVal value As String)
                _WordRecall = value
            End Set
        End Property

        Private _WorkingMemoryComposite As String
        Public Property WorkingMemoryComposite() As String
            Get
                Return _WorkingMemoryComposite
            End Get
            Set(ByVal value As String)
                _WorkingMemoryComposite = value
            End Set
        End Property

        Private _WorkingMemoryProcessingSpeed As String
        Public Property WorkingMemoryProcessingSpeed() As String
            Get
                Return _WorkingMemoryProcessingSpeed
            End Get
            Set(ByVal value As String)
                _WorkingMemoryProcessingSpeed = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Centile text per measure: "1", "99", a table value, "N/A" or "Error".
    ''' </summary>
    Public Class CentileScore

        Private _CountingRecall As String
        Public Property CountingRecall() As String
            Get
                Return _CountingRecall
            End Get
            Set(ByVal value As String)
                _CountingRecall = value
            End Set
        End Property

        Private _PatternRecall As String
        Public Property PatternRecall() As String
            Get
                Return _PatternRecall
            End Get
            Set(ByVal value As String)
                _PatternRecall = value
            End Set
        End Property

        Private _WordRecall As String
        Public Property WordRecall() As String
            Get
                Return _WordRecall
            End Get
            Set(ByVal value As String)
                _WordRecall = value
            End Set
        End Property

        Private _WorkingMemoryComposite As String
        Public Property WorkingMemoryComposite() As String
            Get
                Return _WorkingMemoryComposite
            End Get
            Set(ByVal value As String)
                _WorkingMemoryComposite = value
            End Set
        End Property

        Private _WorkingMemoryProcessingSpeed As String
        Public Property WorkingMemoryProcessingSpeed() As String
            Get
                Return _WorkingMemoryProcessingSpeed
            End Get
            Set(ByVal value As String)
                _WorkingMemoryProcessingSpeed = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Age-equivalent text per measure, read from the AgeEquivalentRanges rows, or "N/A" or
    ''' "Error".
    ''' </summary>
    Public Class AgeEquivalent

        Private _CountingRecall As String
        Public Property CountingRecall() As String
            Get
                Return _CountingRecall
            End Get
            Set(ByVal value As String)
                _CountingRecall = value
            End Set
        End Property

        Private _PatternRecall As String
        Public Property PatternRecall() As String
            Get
                Return _PatternRecall
            End Get
            Set(ByVal value As String)
                _PatternRecall = value
            End Set
        End Property

        Private _WordRecall As String
        Public Property WordRecall() As String
            Get
                Return _WordRecall
            End Get
            Set(ByVal value As String)
                _WordRecall = value
            End Set
        End Property

        Private _WorkingMemoryComposite As String
        Public Property WorkingMemoryComposite() As String
            Get
                Return _WorkingMemoryComposite
            End Get
            Set(ByVal value As String)
                _WorkingMemoryComposite = value
            End Set
        End Property

        Private _WorkingMemoryProcessingSpeed As String
        Public Property WorkingMemoryProcessingSpeed() As String
            Get
                Return _WorkingMemoryProcessingSpeed
            End Get
            Set(ByVal value As String)
                _WorkingMemoryProcessingSpeed = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Raw score text per measure as read or computed; "N/A" means a needed result row or component
    ''' score was missing, and the later groups read these values back.
    ''' </summary>
    Public Class RawScore

        Private _CountingRecall As String
        Public Property CountingRecall() As String
            Get
                Return _CountingRecall
            End Get
            Set(ByVal value As String)
                _CountingRecall = value
            End Set
        End Property

        Private _PatternRecall As String
        Public Property PatternRecall() As String
            Get
                Return _PatternRecall
            End Get
            Set(ByVal value As String)
                _PatternRecall = value
            End Set
        End Property

        Private _WordRecall As String
        Public Property WordRecall() As String
            Get
                Return _WordRecall
            End Get
            Set(ByVal value As String)
                _WordRecall = value
            End Set
        End Property

        Private _WorkingMemoryComposite As String
        Public Property WorkingMemoryComposite() As String
            Get
                Return _WorkingMemoryComposite
            End Get
            Set(ByVal value As String)
                _WorkingMemoryComposite = value
            End Set
        End Property

        Private _WorkingMemoryProcessingSpeed As String
        Public Property WorkingMemoryProcessingSpeed() As String
            Get
                Return _WorkingMemoryProcessingSpeed
            End Get
            Set(ByVal value As String)
                _WorkingMemoryProcessingSpeed = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Test dates written as two-digit day, two-digit month and the year separated by "/".
    ''' </summary>
    Public Class TestDate

        Private _CountingRecall As String
        Public Property CountingRecall() As String
            Get
                Return _CountingRecall
            End Get
            Set(ByVal value As String)
                _CountingRecall = value
            End Set
        End Property

        Private _PatternRecall As String
        Public Property PatternRecall() As String
            Get
                Return _PatternRecall
            End Get
            Set(ByVal value As String)
                _PatternRecall = value
            End Set
        End Property

        Private _WordRecall As String
        Public Property WordRecall() As String
            Get
                Return _WordRecall
            End Get
            Set(ByVal value As String)
                _WordRecall = value
            End Set
        End Property

        Private _WorkingMemoryComposite As String
        Public Property WorkingMemoryComposite() As String
            Get
                Return _WorkingMemoryComposite
            End Get
            Set(ByVal value As String)
                _WorkingMemoryComposite = value
            End Set
        End Property

        Private _WorkingMemoryProcessingSpeed As String
        Public Property WorkingMemoryProcessingSpeed() As String
            Get
                Return _WorkingMemoryProcessingSpeed
            End Get
            Set(ByVal value As String)
                _WorkingMemoryProcessingSpeed = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Ages on the test dates, written as "years:months".
    ''' </summary>
    Public Class TestAge

        Private _CountingRecall As String
        Public Property CountingRecall() As String
            Get
                Return _CountingRecall
            End Get
            Set(ByVal value As String)
                _CountingRecall = value
            End Set
        End Property

        Private _PatternRecall As String
        Public Property PatternRecall() As String
            Get
                Return _PatternRecall
            End Get
            Set(ByVal value As String)
                _PatternRecall = value
            End Set
        End Property

        Private _WordRecall As String
        Public Property WordRecall() As String
            Get
                Return _WordRecall
            End Get
            Set(ByVal value As String)
                _WordRecall = value
            End Set
        End Property

        Private _WorkingMemoryComposite As String
        Public Property WorkingMemoryComposite() As String
            Get
                Return _WorkingMemoryComposite
            End Get
            Set(ByVal value As String)
                _WorkingMemoryComposite = value
            End Set
        End Property

        Private _WorkingMemoryProcessingSpeed As String
        Public Property WorkingMemoryProcessingSpeed() As String
            Get
                Return _WorkingMemoryProcessingSpeed
            End Get
            Set(ByVal value As String)
                _WorkingMemoryProcessingSpeed = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Container filled by GetNormativeResults, which creates all seven groups before computing any
    ''' score, so none of them is Nothing afterwards.
    ''' </summary>
    Public Class NormativeResults

        Private _StandardScore As StandardScore
        Public Property StandardScore() As StandardScore
            Get
                Return _StandardScore
            End Get
            Set(ByVal value As StandardScore)
                _StandardScore = value
            End Set
        End Property

        Private _ConfidenceBand As ConfidenceBand
        Public Property ConfidenceBand() As ConfidenceBand
            Get
                Return _ConfidenceBand
            End Get
            Set(ByVal value As ConfidenceBand)
                _ConfidenceBand = value
            End Set
        End Property

        Private _CentileScore As CentileScore
        Public Property CentileScore() As CentileScore
            Get
                Return _CentileScore
            End Get
            Set(ByVal value As CentileScore)
                _CentileScore = value
            End Set
        End Property

        Private _AgeEquivalent As AgeEquivalent
        Public Property AgeEquivalent() As AgeEquivalent
            Get
                Return _AgeEquivalent
            End Get
            Set(ByVal value As AgeEquivalent)
                _AgeEquivalent = value
            End Set
        End Property

        Private _RawScore As RawScore
        Public Property RawScore() As RawScore
            Get
                Return _RawScore
            End Get
            Set(ByVal value As RawScore)
                _RawScore = value
            End Set
        End Property

        Private _TestDate As TestDate
        Public Property TestDate() As TestDate
            Get
                Return _TestDate
            End Get
            Set(ByVal value As TestDate)
                _TestDate = value
            End Set
        End Property

        Private _TestAge As TestAge
        Public Property TestAge() As TestAge
            Get
                Return _TestAge
            End Get
            Set(ByVal value As TestAge)
                _TestAge = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Per-test state: TestIdentifier and AgeBand drive the lookups, DateOfBirth is converted to
    ''' Date by the test-age methods, and NormativeResults is where normative scores are stored and
    ''' read back.
    ''' </summary>
    Public Class TestResult

        Private _StudentIdentifier As String
        Public Property StudentIdentifier() As String
            Get
                Return _StudentIdentifier
            End Get
            Set(value As String)
                _StudentIdentifier = value
            End Set
        End Property

        ''' <summary>
        ''' Matched against Results.TestId and Tests.Id by the queries in ReportData; 0 until set.
        ''' </summary>
        Private _TestIdentifier As Integer
        Public Property TestIdentifier() As Integer
            Get
                Return _TestIdentifier
            End Get
            Set(value As Integer)
                _TestIdentifier = value
            End Set
        End Property

        Private _SchoolName As String
        Public Property SchoolName() As String
            Get
                Return _SchoolName
            End Get
            Set(value As String)
                _SchoolName = value
            End Set
        End Property

        Private _StudentName As String
        Public Property StudentName() As String
            Get
                Return _StudentName
            End Get
            Set(value As String)
                _StudentName = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text; the test-age methods convert it implicitly to Date in the current culture.
        ''' </summary>
        Private _DateOfBirth As String
        Public Property DateOfBirth() As String
            Get
                Return _DateOfBirth
            End Get
            Set(value As String)
                _DateOfBirth = value
            End Set
        End Property

        Private _DateReportPrinted As String
        Public Property DateReportPrinted() As String
            Get
                Return _DateReportPrinted
            End Get
            Set(value As String)
                _DateReportPrinted = value
            End Set
        End Property

        ''' <summary>
        ''' The descriptor and standard-score lookups use this text as a row Value or a column key,
        ''' so it must match the band labels stored in those tables, such as the ones GetAgeBand
        ''' returns.
        ''' </summary>
        Private _AgeBand As String
        Public Property AgeBand() As String
            Get
                Return _AgeBand
            End Get
            Set(value As String)
                _AgeBand = value
            End Set
        End Property

        Private _TestCompletedDate As String
        Public Property TestCompletedDate() As String
            Get
                Return _TestCompletedDate
            End Get
            Set(value As String)
                _TestCompletedDate = value
            End Set
        End Property

        Private _ComparativeResults As ComparativeResults
        Public Property ComparativeResults() As ComparativeResults
            Get
                Return _ComparativeResults
            End Get
            Set(ByVal value As ComparativeResults)
                _ComparativeResults = value
            End Set
        End Property

        Private _NormativeResults As NormativeResults
        Public Property NormativeResults() As NormativeResults
            Get
                Return _NormativeResults
            End Get
            Set(ByVal value As NormativeResults)
                _NormativeResults = value
            End Set
        End Property

        Private _AssessorComment As String
        Public Property AssessorComment() As String
            Get
                Return _AssessorComment
            End Get
            Set(value As String)
                _AssessorComment = value
            End Set
        End Property

        Private _AssessorCommentPage1 As String
        Public Property AssessorCommentPage1() As String
            Get
                Return _AssessorCommentPage1
            End Get
            Set(value As String)
                _AssessorCommentPage1 = value
            End Set
        End Property

        Private _AssessorCommentPage2 As String
        Public Property AssessorCommentPage2() As String
            Get
                Return _AssessorCommentPage2
            End Get
            Set(value As String)
                _AssessorCommentPage2 = value
            End Set
        End Property

    End Class

End Class
