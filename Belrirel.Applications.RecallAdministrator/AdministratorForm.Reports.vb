Imports System.Text.RegularExpressions
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Belrirel.Libraries.Reports.TelvoRia
Imports OfficeOpenXml
Imports Syncfusion.Pdf.Parsing

''' <summary>
''' The reports: the list of completed tests, the report of the one chosen in the viewer, and the
''' report tool strip.
''' </summary>
Partial Public Class AdministratorForm

    ''' <summary>The completed tests, in the order of the list's entries.</summary>
    Private _reportTests As New List(Of Test)
    ''' <summary>The test of the report shown, and whether it is the historical report.</summary>
    Private _reportTest As Test
    Private _reportHistorical As Boolean

    ''' <summary>
    ''' Lists every completed test as "Last, First - (Completed dd-MMM-yyyy)", by student. Filling
    ''' the list generates no report.
    ''' </summary>
    Private Sub PopulateReportComboListBox()
        Dim context = New Context(_connectionString)
        _generateReport = False
        _reportTests = (From p In context.People.ToList() From t In p.Tests
                        Where t.CompletionState = "Completed"
                        Order By p.LastName, p.FirstName, If(t.CompletionDate, t.Date)
                        Select t).ToList()

        ReportComboListBox.ComboBox.Items.Clear()
        For Each test In _reportTests
            ReportComboListBox.ComboBox.Items.Add(String.Format("{0}, {1} - (Completed {2:dd-MMM-yyyy})", test.Person.LastName, test.Person.FirstName, If(test.CompletionDate, test.Date)))
        Next
        _generateReport = True
    End Sub

    ''' <summary>
    ''' Choosing an entry of the list generates the report type chosen for its test.
    ''' </summary>
    Private Sub ReportComboListBox_ComboTextChanged(sender As Object, e As EventArgs)
        If Not _generateReport Then Exit Sub
        _selectedIndex = ReportComboListBox.ComboBox.SelectedIndex
        If _selectedIndex = -1 Then _selectedIndex = ReportComboListBox.ComboBox.FindStringExact(ReportComboListBox.ComboBox.Text)
        If _selectedIndex < 0 OrElse _selectedIndex >= _reportTests.Count Then Exit Sub

        GenerateReport(_reportTests(_selectedIndex), ReportTypeComboBox.SelectedIndex = 1)
    End Sub

    ''' <summary>
    ''' Generates the Results Profile of the test, or the student's Historical Results Profile, and
    ''' shows it from its first page.
    ''' </summary>
    Private Sub GenerateReport(ByVal test As Test, ByVal historical As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor
            If historical Then
                _pdfDocument = New HistoricalResultsProfile().GenerateReport(_connectionString, test.PersonId)
            Else
                _pdfDocument = New ResultsProfile().GenerateReport(_connectionString, test.PersonId, test.Id)
            End If
            Using stream As New IO.MemoryStream()
                _pdfDocument.Save(stream)
                _pdfLoadedDocument = New PdfLoadedDocument(New IO.MemoryStream(stream.ToArray()))
            End Using
            SyncfusionPdfViewer.Load(_pdfLoadedDocument)
            _reportTest = test
            _reportHistorical = historical
            _reportViewVisible = True
            NoReportPanel.Visible = False
            ShowPageInfo()
        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
            exceptionHandler.HandleError(Me, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ShowPageInfo()
        PageInfoLabel.Text = String.Format("{0}/{1}", SyncfusionPdfViewer.CurrentPageIndex, SyncfusionPdfViewer.PageCount)
    End Sub

    Private Sub RefreshReportListButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshReportListButton.Click
        PopulateReportComboListBox()
    End Sub

    Private Sub NextPageButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextPageButton.Click
        SyncfusionPdfViewer.GoToNextPage()
        ShowPageInfo()
    End Sub

    Private Sub PreviousPageButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousPageButton.Click
        SyncfusionPdfViewer.GoToPreviousPage()
        ShowPageInfo()
    End Sub

    Private Sub ZoomInButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomInButton.Click
        SyncfusionPdfViewer.ZoomTo(SyncfusionPdfViewer.ZoomPercentage + 25)
        ZoomTextBox.Text = SyncfusionPdfViewer.ZoomPercentage & "%"
    End Sub

    Private Sub ZoomOutButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomOutButton.Click
        SyncfusionPdfViewer.ZoomTo(SyncfusionPdfViewer.ZoomPercentage - 25)
        ZoomTextBox.Text = SyncfusionPdfViewer.ZoomPercentage & "%"
    End Sub

    Private Sub SavePdfButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SavePdfButton.Click
        If _pdfDocument Is Nothing Then Exit Sub
        SaveDialog.Filter = "PDF Document (*.pdf)|*.pdf"
        If SaveDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then _pdfDocument.Save(SaveDialog.FileName)
    End Sub

    Private Sub PrintReportButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintReportButton.Click
        If _pdfDocument Is Nothing Then Exit Sub
        Using printDialog As New PrintDialog()
            If printDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then SyncfusionPdfViewer.Print(printDialog.PrinterSettings.PrinterName)
        End Using
    End Sub

    ''' <summary>
    ''' Writes the figures of the report shown to a workbook the user names: the student, then for
    ''' each test of the report one row a figure, with a column for each recall test and composite.
    ''' </summary>
    Private Sub SaveToExcelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToExcelButton.Click
        If _reportTest Is Nothing Then Exit Sub
        SaveDialog.Filter = "Excel Workbook (*.xlsx)|*.xlsx"
        If SaveDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Try
            Dim reportData As New ReportData(_connectionString, _reportTest.PersonId, _reportTest.Id)
            Dim testResults = If(_reportHistorical, reportData.GetLastFourTests(), New List(Of ReportData.TestResult) From {reportData.GetTest()})
            Dim columns = {"WordRecall", "PatternRecall", "CountingRecall", "WorkingMemoryComposite", "WorkingMemoryProcessingSpeed"}
            Dim words = Function(name As String) Regex.Replace(name, "\B([A-Z])", " $1")

            Using package As New ExcelPackage()
                Dim sheet = package.Workbook.Worksheets.Add(If(_reportHistorical, "Historical Results Profile", "Results Profile"))
                Dim first = testResults.First()
                sheet.Cells("A1:B3").LoadFromArrays({New Object() {"Student", first.StudentName}, New Object() {"Date of Birth", first.DateOfBirth}, New Object() {"School", first.SchoolName}})
                sheet.Cells("A5").LoadFromArrays({New Object() {"Test Completed", "Figure"}.Concat(columns.Select(words)).ToArray()})
                Dim row = 5
                For Each testResult In testResults
                    Dim figures As New List(Of Object())
                    For Each figure In {"RawScore", "StandardScore", "ConfidenceBand", "CentileScore", "AgeEquivalent", "TestAge"}
                        Dim values = CallByName(testResult.NormativeResults, figure, CallType.Get)
                        figures.Add(New Object() {testResult.TestCompletedDate, words(figure)}.Concat(columns.Select(Function(c) CellValue(CallByName(values, c, CallType.Get)))).ToArray())
                    Next
                    For Each figure In {"MemorySpanItems", "AverageTimeSeconds"}
                        Dim values = CallByName(testResult.ComparativeResults, figure, CallType.Get)
                        For Each part In {"Value", "Text"}
                            figures.Add(New Object() {testResult.TestCompletedDate, words(figure) & " " & part}.Concat(columns.Take(3).Select(Function(c) CellValue(CallByName(values, c & part, CallType.Get)))).ToArray())
                        Next
                    Next
                    sheet.Cells(row + 1, 1).LoadFromArrays(figures)
                    row += figures.Count
                Next
                sheet.Cells.AutoFitColumns()
                package.SaveAs(New IO.FileInfo(SaveDialog.FileName))
            End Using
        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
            exceptionHandler.HandleError(Me, ex)
        End Try
    End Sub

    ''' <summary>A figure as a number where it reads as one, else as its text.</summary>
    Private Shared Function CellValue(ByVal value As String) As Object
        Dim number As Double
        Return If(Double.TryParse(value, number), CObj(number), value)
    End Function

    ''' <summary>
    ''' Opens the assessor's comment of the report's test and generates the report again with it.
    ''' </summary>
    Private Sub AssessorsCommentButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AssessorsCommentButton.Click
        If _reportTest Is Nothing Then Exit Sub
        _teachersCommentsForm = New TeacherCommentsForm(_reportTest.Id)
        _teachersCommentsForm.ShowDialog(Me)

        GenerateReport(_reportTest, _reportHistorical)
    End Sub

End Class
