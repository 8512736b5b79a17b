Imports System.IO
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Belrirel.Libraries.Reports.TelvoRia
Imports PdfSharp.Pdf.Content
Imports PdfSharp.Pdf.Content.Objects
Imports PdfSharp.Pdf.IO
Imports Xunit

''' <summary>
''' Builds reports from a SQLite database that holds one student and normative Resource rows, saves
''' each report as a PDF and checks the text runs drawn on its pages.
''' </summary>
Public Class ReportTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _connectionString As String = "Mono.Data.Sqlite|Data Source=" & Path.Combine(_folder, "main.db")
    Private ReadOnly _person As Person

    ' A student aged 9:2 (age band 9:0-9:5), and the normative rows for the raw scores AddCompletedTest gives:
    ' word 12, pattern 40 and counting 15 make a composite of 45; 2500 ms at 50 percent correct make a
    ' processing speed of log10(5) = 0.699, which the table takes down to its key 0.68.
    Public Sub New()
        ' The reports read BaseDirectory & "images\..."; xunit under Mono gives a base directory
        ' without its closing "/", so the logo is put where that path then points.
        Dim logo = AppDomain.CurrentDomain.BaseDirectory & "images"
        ' The logo is copied only when that folder is missing, so the run that creates the folder
        ' also fills it.
        If Not Directory.Exists(logo) Then
            Directory.CreateDirectory(logo)
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", "TelvoRia 300x53.bmp"), Path.Combine(logo, "TelvoRia 300x53.bmp"))
        End If
        Dim context As New Context(_connectionString)
        ' 110 months is 9 years 2 months; the extra 15 days keep the whole-month count away from a
        ' month edge on any day the test runs.
        _person = New Person("Ann", "Lee", Today.AddMonths(-110).AddDays(-15), "R1") With {.Gender = "Female", .Class = "4A"}
        context.People.AddObject(_person)
        ' Each row is Name, a key and Data. WordRecall.ConfidenceBand's key 8 gives 104 - 8 to 104
        ' + 8, the "96-112" checked below, and Pattern Recall has no band row. The 999 cell and
        ' the two processing speed keys serve the tests further down.
        For Each row In {({"TelvoRia.Activation", "", "Institution=Hill School @1"}),
                         ({"TelvoRia.WordRecall.StandardScore", "12", "8:6-8:11=111|9:0-9:5=104|13:00-13:05=999"}),
                         ({"TelvoRia.PatternRecall.StandardScore", "40", "9:0-9:5=97"}),
                         ({"TelvoRia.CountingRecall.StandardScore", "15", "9:0-9:5=113"}),
                         ({"TelvoRia.WorkingMemoryComposite.StandardScore", "45", "9:0-9:5=107"}),
                         ({"TelvoRia.WorkingMemoryProcessingSpeed.StandardScore", "0.68", "9:0-9:5=88"}),
                         ({"TelvoRia.WorkingMemoryProcessingSpeed.StandardScore", "0.70", "8:6-8:11=90|9:0-9:5=86"}),
                         ({"TelvoRia.StandardScoreToCentile", "", "104=61|107=68"}),
                         ({"TelvoRia.WordRecall.ConfidenceBand", "8", ""})}
            context.Resources.AddObject(New Resource(row(0), row(1), row(2)))
        Next
        context.SaveChanges()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(_folder) Then Directory.Delete(_folder, True)
    End Sub

    Private Function AddCompletedTest(completed As Date, Optional countingPart1 As Integer = 2500) As Test
        Dim context As New Context(_connectionString)
        ' The test is saved before its results are added and then saved in turn; every call makes
        ' another completed test with the same three results, and only Counting's part 1 timing
        ' can vary.
        Dim test As New Test("Belrirel Recall", "CommentBox1=Reads well.|CommentBox2=", completed, completed, "Completed") With {.PersonId = _person.Id}
        context.AddToTests(test)
        context.SaveChanges()
        For Each result In {New Result("Word Recall", "WORDS_SCORE=12|WORDS_LEVEL=4|WORDS_AVERAGE_TIMINGS=2500", completed),
                            New Result("Pattern Recall", "PATTERNS_SCORE=40|PATTERNS_LEVEL=5|PATTERNS_AVERAGE_TIMINGS=3000", completed),
                            New Result("Counting Recall", "COUNTING_SCORE=15|COUNTING_LEVEL=3|COUNTING_PART_1_AVERAGE_TIMINGS=" & countingPart1 & "|COUNTING_PART_2_AVERAGE_TIMINGS=1250|COUNTING_PERCENT_CORRECT=50", completed)}
            test.Results.Add(result)
        Next
        context.SaveChanges()
        Return test
    End Function

    ' The text each page draws, one string per text run, in drawing order.
    Private Function SavedPages(document As Syncfusion.Pdf.PdfDocument) As List(Of List(Of String))
        ' Every call writes to the same report.pdf and overwrites the one before.
        Dim file = Path.Combine(_folder, "report.pdf")
        document.Save(file)
        ' PdfSharp opens the saved file in Import mode only to read each page's content stream.
        Return PdfReader.Open(file, PdfDocumentOpenMode.Import).Pages.Cast(Of PdfSharp.Pdf.PdfPage).
            Select(Function(page) Texts(ContentReader.ReadContent(page)).ToList()).ToList()
    End Function

    Private Shared Iterator Function Texts(items As IEnumerable(Of CObject)) As IEnumerable(Of String)
        For Each item In items
            ' Strings are yielded where they stand, and operators and sequences, such as a TJ
            ' operator's array, are walked recursively, so the runs come out in content-stream
            ' order.
            If TypeOf item Is CString Then Yield DirectCast(item, CString).Value
            If TypeOf item Is COperator Then
                For Each s In Texts(DirectCast(item, COperator).Operands) : Yield s : Next
            ElseIf TypeOf item Is CSequence Then
                For Each s In Texts(DirectCast(item, CSequence)) : Yield s : Next
            End If
        Next
    End Function

    Private Shared Function Holds(texts As List(Of String), ParamArray run As String()) As Boolean
        ' True when the run's strings stand back to back somewhere in the texts. With fewer texts
        ' than run strings, Enumerable.Range gets a negative count and throws instead of returning
        ' False.
        Return Enumerable.Range(0, texts.Count - run.Length + 1).Any(Function(i) texts.Skip(i).Take(run.Length).SequenceEqual(run))
    End Function

    <Fact>
    Public Sub ResultsProfileSavesOnePageWithTheStudentAndTheStandardScoresOfTheNormativeRows()
        ' Three days back the student is still 9:2, so the 9:0-9:5 cells apply.
        Dim test = AddCompletedTest(Today.AddDays(-3))

        Dim pages = SavedPages(New ResultsProfile().GenerateReport(_connectionString, _person.Id, test.Id))

        Assert.Equal(1, pages.Count)
        Assert.Contains("Ann Lee", pages(0))
        ' The Activation row's Institution value must appear as the single run "Hill School".
        Assert.Contains("Hill School", pages(0))
        ' The five standard scores must be drawn as consecutive runs in this order; if they are
        ' not, the message lists the page's runs.
        Assert.True(Holds(pages(0), "104", "97", "113", "107", "88"), String.Join("|", pages(0)))
        Assert.True(Holds(pages(0), "12", "40", "15", "45", "0.68"))
        ' CommentBox1's "Reads well." is drawn word by word after the heading.
        Assert.True(Holds(pages(0), "Assessor's Comment", "Reads", "well."))
    End Sub

    <Fact>
    Public Sub HistoricalResultsProfileSavesThreePagesWithTheLastFourCompletedTestsOldestFirst()
        ' Five tests ten days apart, listed oldest first: today minus 50, 40, 30, 20 and 10 days.
        Dim dates = Enumerable.Range(1, 5).Select(Function(i) Today.AddDays(-10 * i)).Reverse().ToList()
        dates.ForEach(Sub(d) AddCompletedTest(d))
        Dim context As New Context(_connectionString)
        ' This newer test is not completed; if the report counted it among the last four, a
        ' completed date would drop out and the page 0 check would fail.
        context.AddToTests(New Test("Belrirel Recall", "", Today, Nothing, "Not Completed") With {.PersonId = _person.Id})
        context.SaveChanges()
        ' The escaped "/" keeps a literal slash whatever the culture's date separator.
        Dim texts = dates.Select(Function(d) d.ToString("dd\/MM\/yyyy")).ToArray()
        ' The oldest of the five falls outside the last four.
        Dim shown = texts.Skip(1).ToArray()

        Dim pages = SavedPages(New HistoricalResultsProfile().GenerateReport(_connectionString, _person.Id))

        Assert.Equal(3, pages.Count)
        Assert.All(pages, Sub(page) Assert.Contains("Ann Lee", page))
        Assert.Equal(shown, pages(0).Where(Function(t) texts.Contains(t)).ToArray())
        ' shown(3) is the newest date, today minus 10 days, and page 1 must show it just before
        ' its standard scores.
        Assert.True(Holds(pages(1), shown(3), "104", "97", "113", "107", "88"))
        Assert.DoesNotContain(texts(0), pages(1))
        ' One "well." for the comment of each of the four tests shown.
        Assert.Equal(4, pages(2).Where(Function(t) t = "well.").Count())
    End Sub

    <Fact>
    Public Sub GetTestWorksOutEachFigureFromTheResultsAndTheNormativeRows()
        Dim test = AddCompletedTest(Today)

        Dim figures = New ReportData(_connectionString, _person.Id, test.Id).GetTest().NormativeResults

        Assert.Equal({"12", "40", "15", "45", "0.68"}, {figures.RawScore.WordRecall, figures.RawScore.PatternRecall, figures.RawScore.CountingRecall,
                                                        figures.RawScore.WorkingMemoryComposite, figures.RawScore.WorkingMemoryProcessingSpeed})
        Assert.Equal({"104", "97", "113", "107", "88"}, {figures.StandardScore.WordRecall, figures.StandardScore.PatternRecall, figures.StandardScore.CountingRecall,
                                                         figures.StandardScore.WorkingMemoryComposite, figures.StandardScore.WorkingMemoryProcessingSpeed})
        ' The StandardScoreToCentile row maps 104 to 61 and 107 to 68.
        Assert.Equal({"61", "68"}, {figures.CentileScore.WordRecall, figures.CentileScore.WorkingMemoryComposite})
        Assert.Equal("96-112", figures.ConfidenceBand.WordRecall)
        Assert.Equal("N/A", figures.ConfidenceBand.PatternRecall)
        ' The age at the test is 110 months, shown as years and months.
        Assert.Equal("9:2", figures.TestAge.WorkingMemoryComposite)
        Assert.Equal(figures.TestAge.CountingRecall, figures.TestAge.WorkingMemoryProcessingSpeed)
    End Sub

    <Fact>
    Public Sub GetTestLooksUpTheStandardScoresInTheAgeBandAtTheTestAndTheProcessingSpeedByItsTableKey()
        ' Six months ago the student was 8:8; 2600 ms at 50 percent make log10(5.2) = 0.716, which the
        ' table takes down to its key 0.70.
        Dim test = AddCompletedTest(Today.AddMonths(-6), 2600)

        Dim figures = New ReportData(_connectionString, _person.Id, test.Id).GetTest().NormativeResults

        ' 111 and 90 are the 8:6-8:11 cells of the word row and of the 0.70 row.
        Assert.Equal({"111", "0.70", "90"}, {figures.StandardScore.WordRecall, figures.RawScore.WorkingMemoryProcessingSpeed, figures.StandardScore.WorkingMemoryProcessingSpeed})
    End Sub

    <Fact>
    Public Sub NormativeResultsTestAgesCountTheWholeYearsAndMonthsFromTheBirthToTheTest()
        ' Born on 16 March 2010 and tested in June 2019, after the birthday, on a day of the month on
        ' the other side of the 16th from today.
        Dim fromThe16th = Today.Day > 15
        Dim test = AddCompletedTest(New Date(2019, 6, If(fromThe16th, 10, 20)))
        ' The NormativeResults methods read these shared fields rather than arguments, so the
        ' fields are set before the calls, and the results are read back from shared fields too.
        Globals._connectionString = _connectionString
        ReportHeaderAndComments._testId = test.Id
        ReportHeaderAndComments._dateOfBirth = New Date(2010, 3, 16)

        NormativeResults.WordRecallTestAge()
        NormativeResults.PatternRecallTestAge()
        NormativeResults.CountingRecallTestAge()
        NormativeResults.WorkingMemoryCompositeTestAge()

        ' Day 10 of June comes before the 16th, so the age is 9 years 2 months; by day 20 the 16th
        ' has passed, which gives 9:3.
        Assert.Equal(Enumerable.Repeat(If(fromThe16th, "9:2", "9:3"), 4),
                     {_wordRecallTestAge, _patternRecallTestAge, _countingRecallTestAge, ComparativeResults._workingMemoryCompositeTestAge})
    End Sub

    <Fact>
    Public Sub NormativeResultsCapsA999CellAndLooksUpTheProcessingSpeedAgeEquivalentByItsRawScore()
        Dim test = AddCompletedTest(Today)
        Dim context As New Context(_connectionString)
        context.Resources.AddObject(New Resource("TelvoRia.WorkingMemoryProcessingSpeed.AgeEquivalentRanges", "", "0.57=9:6"))
        context.SaveChanges()
        Globals._connectionString = _connectionString
        ReportHeaderAndComments._testId = test.Id
        ' In the 13:00-13:05 band the word row's cell is 999, which comes out as ">139".
        ReportHeaderAndComments._ageBand = "13:00-13:05"
        ' The age equivalent is found by the raw score "0.57" as a key of the AgeEquivalentRanges
        ' row added above.
        _workingMemoryProcessingSpeedRawScore = "0.57"
        _workingMemoryCompositeRawScore = "45"

        NormativeResults.WordRecallStandardScore()
        NormativeResults.WorkingMemoryProcessingSpeedAgeEquivalent()

        Assert.Equal(">139", _wordRecallStandardScore)
        Assert.Equal("9:6", _workingMemoryProcessingSpeedAgeEquivalent)
    End Sub

    <Theory>
    <InlineData(83, "<7:0")>
    <InlineData(101, "8:0-8:5")>
    <InlineData(102, "8:6-8:11")>
    <InlineData(107, "8:6-8:11")>
    <InlineData(108, "9:0-9:5")>
    <InlineData(203, "16:6-16:11")>
    <InlineData(204, ">16:11")>
    Public Sub GetAgeBandPutsEachAgeInMonthsInItsBand(months As Integer, band As String)
        ' Each case adds its own student aged the given whole months, with 15 extra days to stay
        ' off a month edge. 83 months is 6:11, below the first band at 7:0; 101 (8:5) and 102
        ' (8:6) fall on either side of a six-month split; 204 is 17:0, past the last band,
        ' 16:6-16:11.
        Dim context As New Context(_connectionString)
        Dim person = New Person("Bo", "Lee", Today.AddMonths(-months).AddDays(-15), "R2") With {.Gender = "Male", .Class = "4A"}
        context.People.AddObject(person)
        context.SaveChanges()

        Assert.Equal(band, New ReportData(_connectionString, person.Id).GetAgeBand())
    End Sub

End Class
