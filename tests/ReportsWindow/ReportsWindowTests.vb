Imports System.IO
Imports System.Reflection
Imports Belrirel.Applications.RecallAdministrator
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports OfficeOpenXml
Imports PdfSharp.Pdf.Content
Imports PdfSharp.Pdf.Content.Objects
Imports PdfSharp.Pdf.IO
Imports Xunit

''' <summary>
''' The reports section of AdministratorForm on a temporary database (run under xvfb-run): in
''' Activated mode, which the tests set themselves behind the licence check, and in Trial.
''' </summary>
<Collection("Windows Forms")>
Public Class ReportsWindowTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh random folder for each test instance holds the SQLite database and every saved file;
    ''' Dispose deletes it with its contents.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Stays Nothing until Open runs, which is why Dispose uses the null-conditional call.
    ''' </summary>
    Private _form As AdministratorForm

    ''' <summary>
    ''' xunit builds a new instance for each test, so each test starts with its own database seeded
    ''' with the same people and tests.
    ''' </summary>
    Public Sub New()
        ' The program reads BaseDirectory & "images\..." and "Reports\..."; xunit under Mono gives a
        ' base directory without its closing "/", so the files are put where that path then points.
        For Each folder In {"images", "Reports"}
            Dim target = AppDomain.CurrentDomain.BaseDirectory & folder
            ' Skipping an existing folder stops later test instances from copying again, since
            ' File.Copy throws when the target file already exists.
            If Directory.Exists(target) Then Continue For
            Directory.CreateDirectory(target)
            ' Path.Combine adds the separator, so the source is the real folder beside the test
            ' assembly.
            For Each file In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, folder))
                IO.File.Copy(file, Path.Combine(target, Path.GetFileName(file)))
            Next
        Next
        Directory.CreateDirectory(_folder)
        ' The provider name and the connection string are passed as one string joined by "|".
        Program.StartUp("Mono.Data.Sqlite|Data Source=" & Path.Combine(_folder, "main.db"))
        Dim context As New Context(_connectionString)
        Dim ann As New Person("Ann", "Lee", #5/1/2015#, "R1") With {.Gender = "Female", .Class = "3A"}
        Dim bob As New Person("Bob", "Ray", #6/1/2015#, "R2") With {.Gender = "Male", .Class = "3A"}
        ' Ann ends up with two completed tests and one "Not Completed" test; Bob has one completed
        ' test. The report list in the first test therefore holds three entries, which shows that
        ' the unfinished test is left out.
        ann.Tests.Add(Completed(#4/5/2024#))
        ann.Tests.Add(Completed(#3/2/2024#))
        ann.Tests.Add(New Test("Belrirel Recall", "", Today, Nothing, "Not Completed"))
        bob.Tests.Add(Completed(#1/10/2024#))
        context.People.AddObject(ann)
        context.People.AddObject(bob)
        context.SaveChanges()
    End Sub

    ''' <summary>Opens the administrator window in the mode given and shows its reports.</summary>
    Private Sub Open(ByVal windowMode As ApplicationModes)
        ' Mode is set before the form is built, so construction and Show both run in that mode.
        Mode = windowMode
        _form = New AdministratorForm()
        ' Save dialogs start in the temporary folder.
        _form.SaveDialog.InitialDirectory = _folder
        ' Show and the switch to reports run inside Run with no steps, so any dialog they raise
        ' fails the test.
        Run(Sub()
                _form.Show()
                [Call]("Option_Click", _form.ReportsHotLabel, EventArgs.Empty)
            End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form?.Dispose()
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>
    ''' All completed tests carry the same scores, so reports differ only by date. CommentBox1
    ''' starts empty, and the assessor-comment test fills it.
    ''' </summary>
    Private Shared Function Completed(ByVal day As Date) As Test
        Dim test As New Test("Belrirel Recall", "CommentBox1=|CommentBox2=", day, day, "Completed")
        test.Results.Add(New Result("Word Recall", "WORDS_SCORE=12|WORDS_LEVEL=4|WORDS_AVERAGE_TIMINGS=2500", day))
        test.Results.Add(New Result("Pattern Recall", "PATTERNS_SCORE=40|PATTERNS_LEVEL=5|PATTERNS_AVERAGE_TIMINGS=3000", day))
        Return test
    End Function

    ''' <summary>
    ''' The brackets are needed because Call is a keyword. The method invokes a private instance
    ''' method of the form by name through reflection.
    ''' </summary>
    Private Sub [Call](ByVal name As String, ParamArray values As Object())
        GetType(AdministratorForm).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_form, values)
    End Sub

    Private Sub Choose(ByVal entry As Integer, Optional ByVal historical As Boolean = False)
        ' Index 1 of the report type list selects the historical report and index 0 the single
        ' one.
        _form.ReportTypeComboBox.SelectedIndex = If(historical, 1, 0)
        ' Changing the entry produces the report, so it runs under Run's dialog watch.
        Run(Sub() _form.ReportComboListBox.ComboBox.SelectedIndex = entry)
    End Sub

    ''' <summary>
    ''' Runs the action; each dialog that comes up is answered by the next step. A dialog with no
    ''' step left (such as an error message) or still open after 10 s, a failing step or a step left
    ''' over fails the test.
    ''' </summary>
    Private Sub Run(ByVal action As Action, ParamArray steps As Action(Of Form)())
        Dim pending As New Queue(Of Action(Of Form))(steps)
        ' Remembers the last dialog handled, so a dialog that is still closing is not answered
        ' twice. Once ticks reach 200 (10 s at 50 ms, counted from the start of Run), the same
        ' dialog is handled again, and with no step left it fails.
        Dim answered As Form = Nothing
        Dim failure As Exception = Nothing
        Dim ticks = 0
        ' A Windows Forms timer ticks on the UI thread, including inside the message loop of a
        ' modal dialog. So steps run while action is blocked in ShowDialog.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ticks += 1
                ' Takes the newest visible form other than the administrator window.
                Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f IsNot _form AndAlso f.Visible)
                If top Is Nothing OrElse (top Is answered AndAlso ticks < 200) Then Return
                answered = top
                Try
                    If pending.Count = 0 Then Throw New Exception("Unexpected or unanswered " & top.Name & " " & top.Text & " " & TryCast(top.GetType().GetProperty("Message")?.GetValue(top, {False}), String))
                    pending.Dequeue()(top)
                Catch ex As Exception
                    failure = ex
                    ' Clearing the queue and closing every other form lets the modal loops return,
                    ' so action can finish before the failure is rethrown.
                    pending.Clear()
                    Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot _form).ToList().ForEach(Sub(f) f.Close())
                End Try
            End Sub
        timer.Start()
        action()
        ' Disposing the timer stops it, so it cannot tick during later calls.
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        ' Any step still queued means an expected dialog never appeared.
        Assert.Empty(pending)
    End Sub

    Private Sub Click(ByVal button As ToolStripButton, ParamArray steps As Action(Of Form)())
        Run(AddressOf button.PerformClick, steps)
    End Sub

    ''' <summary>Types the path into a file dialog and accepts it.</summary>
    Private Shared Function SaveAs(ByVal file As String) As Action(Of Form)
        Return Sub(f)
                   ' The file dialog's name box is its only editable (DropDown-style) combo box.
                   ' Single throws if there is none or more than one.
                   Descendants(f).OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   ' The click is posted rather than made directly, so the dialog closes after
                   ' this tick handler has returned.
                   f.BeginInvoke(New Action(AddressOf CType(f.AcceptButton, Button).PerformClick))
               End Sub
    End Function

    Private Shared Function Descendants(ByVal control As Control) As IEnumerable(Of Control)
        ' Walks the tree depth first, with each child followed by its own descendants.
        Return control.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(Descendants(child)))
    End Function

    Private Shared Function Texts(ByVal items As IEnumerable(Of CObject)) As IEnumerable(Of String)
        ' Flattens a PDF content stream into its string operands, recursing into operator operands
        ' and sequences and dropping everything else.
        Return items.SelectMany(Function(item) If(TypeOf item Is CString, {DirectCast(item, CString).Value},
                                                  If(TypeOf item Is COperator, Texts(DirectCast(item, COperator).Operands),
                                                     If(TypeOf item Is CSequence, Texts(DirectCast(item, CSequence)), Enumerable.Empty(Of String)()))))
    End Function

    <Fact>
    Public Sub ListsTheCompletedTestsAndPagesAndZoomsTheReportChosen()
        Open(ApplicationModes.Activated)
        Dim combo = _form.ReportComboListBox.ComboBox
        ' Entries are ordered by name and then by date, with dates shown as dd-MMM-yyyy.
        Assert.Equal({"Lee, Ann - (Completed 02-Mar-2024)", "Lee, Ann - (Completed 05-Apr-2024)", "Ray, Bob - (Completed 10-Jan-2024)"}, combo.Items.Cast(Of String)().ToArray())
        Assert.True(_form.NoReportPanel.Visible)

        ' Entry 1 is Ann's 05-Apr test, and its historical report runs to three pages.
        Choose(1, historical:=True)
        Assert.Equal("1/3", _form.PageInfoLabel.Text)
        Assert.False(_form.NoReportPanel.Visible)
        ' Three clicks from page 1 stop at 3/3, so paging does not wrap past the last page.
        For i = 1 To 3
            _form.NextPageButton.PerformClick()
        Next
        Assert.Equal("3/3", _form.PageInfoLabel.Text)
        _form.PreviousPageButton.PerformClick()
        Assert.Equal("2/3", _form.PageInfoLabel.Text)
        ' Zoom moves in steps of 25: 100% → 125%, then two steps out → 75%.
        _form.ZoomInButton.PerformClick()
        Assert.Equal("125%", _form.ZoomTextBox.Text)
        _form.ZoomOutButton.PerformClick()
        _form.ZoomOutButton.PerformClick()
        Assert.Equal("75%", _form.ZoomTextBox.Text)

        ' Entry 2 is Bob's single report, which is one page.
        Choose(2)
        Assert.Equal("1/1", _form.PageInfoLabel.Text)

        Dim context As New Context(_connectionString)
        Dim test = Completed(#1/9/2024#)
        test.PersonId = context.People.Single(Function(p) p.FirstName = "Bob").Id
        context.AddToTests(test)
        context.SaveChanges()
        _form.RefreshReportListButton.PerformClick()
        ' Bob's new 09-Jan test sorts before his 10-Jan one, so it takes index 2 and the list
        ' grows to four entries.
        Assert.Equal("Ray, Bob - (Completed 09-Jan-2024)", combo.Items(2))
        Assert.Equal(4, combo.Items.Count)
    End Sub

    <Fact>
    Public Sub SavesTheReportAsPdfAndItsFiguresAsAWorkbook()
        Dim pdf = Path.Combine(_folder, "report.pdf")
        Dim workbook = Path.Combine(_folder, "report.xlsx")
        Open(ApplicationModes.Activated)
        Choose(1, historical:=True)

        Click(_form.SavePdfButton, SaveAs(pdf))
        Click(_form.SaveToExcelButton, SaveAs(workbook))

        Assert.Equal(3, PdfReader.Open(pdf, PdfDocumentOpenMode.Import).PageCount)
        Using package As New ExcelPackage(New FileInfo(workbook))
            ' The worksheet is named after the historical report.
            Dim sheet = package.Workbook.Worksheets("Historical Results Profile")
            Assert.Equal({"Student", "Ann Lee"}, {sheet.Cells("A1").Text, sheet.Cells("B1").Text})
            Assert.Equal({"Test Completed", "Figure", "Word Recall", "Pattern Recall", "Counting Recall", "Working Memory Composite", "Working Memory Processing Speed"},
                         Enumerable.Range(1, 7).Select(Function(c) sheet.Cells(5, c).Text).ToArray())
            ' Ten rows a test, oldest first.
            Assert.Equal({"02/03/2024", "Raw Score", "12", "40"}, Enumerable.Range(1, 4).Select(Function(c) sheet.Cells(6, c).Text).ToArray())
            ' Scores are stored as numbers, not text.
            Assert.Equal(12.0, sheet.Cells(6, 3).Value)
            Assert.Equal({"05/04/2024", "Raw Score"}, {sheet.Cells(16, 1).Text, sheet.Cells(16, 2).Text})
            Assert.Equal("Average Time Seconds Text", sheet.Cells(25, 2).Text)
            ' An empty row 26 shows that the unfinished test adds no block.
            Assert.Null(sheet.Cells(26, 1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub AssessorsCommentIsSavedAndTheReportGeneratedAgainWithIt()
        Dim pdf = Path.Combine(_folder, "report.pdf")
        Open(ApplicationModes.Activated)
        ' Entry 0 is Ann's 02-Mar test.
        Choose(0)

        ' The comment window is the only dialog expected. Saving it should also regenerate the
        ' report.
        Click(_form.AssessorsCommentButton, Sub(f)
                                                Dim commentForm = CType(f, TeacherCommentsForm)
                                                commentForm.TeachersCommentsRichTextBox1.Text = "Works hard."
                                                commentForm.SaveButton.PerformClick()
                                            End Sub)
        Click(_form.SavePdfButton, SaveAs(pdf))

        ' The VB date literal #3/2/2024# is month first, so this is 2 March, the test shown in
        ' entry 0.
        Dim test = New Context(_connectionString).Tests.Single(Function(t) t.Date = #3/2/2024#)
        Assert.Equal("Works hard.", GetPipeSeparatedValue(test.Data, "CommentBox1"))
        Dim page = PdfReader.Open(pdf, PdfDocumentOpenMode.Import).Pages(0)
        Assert.Contains("hard.", Texts(ContentReader.ReadContent(page)))
    End Sub

    <Fact>
    Public Sub TrialShowsTheSampleReportOnceWithItsControlsDisabled()
        Open(ApplicationModes.Trial)
        ' Leaving the reports section and coming back checks that the sample entry is not added a
        ' second time.
        [Call]("Option_Click", _form.PersonRegisterHotLabel, EventArgs.Empty)
        [Call]("Option_Click", _form.ReportsHotLabel, EventArgs.Empty)

        ' Only the built-in sample appears; none of the seeded database tests are listed.
        Assert.Equal({"Doe, Jane - (Completed 18-Feb-2013)"}, _form.ReportComboListBox.ComboBox.Items.Cast(Of String)().ToArray())
        Assert.False(_form.ReportsToolStrip.Enabled)
        Assert.False(_form.ReportComboListBox.Enabled)
        Assert.False(_form.RefreshReportListButton.Enabled)
        Assert.True(_form.SampleReportPictureBox.Visible)
        Assert.NotNull(_form.SampleReportPictureBox.Image)
        Assert.Equal("1/1", _form.PageInfoLabel.Text)
        ' The sample is shown as a picture, so the PDF viewer holds no pages.
        Assert.Equal(0, _form.SyncfusionPdfViewer.PageCount)
    End Sub

End Class
