Imports System.IO
Imports System.Reflection
Imports Belrirel.Applications.RecallAdministrator
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Xunit

''' <summary>
''' Drives the student register of AdministratorForm on a temporary database (run under xvfb-run):
''' the register's buttons are clicked, and each dialog they open is answered in turn by a step.
''' </summary>
<Collection("Windows Forms")>
Public Class RegisterTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets a new folder name; its databases and export files go there, and
    ''' Dispose deletes the folder with all its contents.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' The one main form; Dialogs() excludes it, so every other visible form is taken as a dialog
    ''' to answer.
    ''' </summary>
    Private ReadOnly _form As AdministratorForm

    Public Sub New()
        ' StartUp points the program at main.db in the test folder before the form is made; a
        ' later StartUp, as in the export test, switches it to another file.
        StartUp(Database("main.db"))
        _form = New AdministratorForm()
        _form.Show()
        Reach(_form, "baseExportDirectory", _folder)
        ' The private click handler is called as if the register's label were clicked, which
        ' brings up the student register that the tests use.
        Reach(_form, "Option_Click", _form.PersonRegisterHotLabel, EventArgs.Empty)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Dispose()
        Directory.Delete(_folder, True)
    End Sub

    Private Function Database(ByVal name As String) As String
        Return "Mono.Data.Sqlite|Data Source=" & Path.Combine(_folder, name)
    End Function

    ''' <summary>Sets a private field, or calls a private method, of the form.</summary>
    Private Shared Sub Reach(ByVal target As Object, ByVal name As String, ParamArray values As Object())
        ' Only private instance members are looked up; a field wins over a method of the same
        ' name, and a field takes only the first value.
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim field = target.GetType().GetField(name, flags)
        If field IsNot Nothing Then field.SetValue(target, values(0)) Else target.GetType().GetMethod(name, flags).Invoke(target, values)
    End Sub

    ''' <summary>
    ''' Clicks the button; each time another dialog comes up on top, the next step answers it. A
    ''' failing step, a step left over or a dialog still open after 20 s fails the test.
    ''' </summary>
    Private Sub Click(ByVal button As ToolStripButton, ParamArray steps As Action(Of Form)())
        ' Steps are used first in, first out, so the first dialog to come up gets the first step.
        Dim pending As New Queue(Of Action(Of Form))(steps)
        ' This holds the dialog that got the last step. It gets no second step while it stays on
        ' top, but it does get one if it comes back on top after another dialog closes, which the
        ' empty-first-name test needs.
        Dim answered As Form = Nothing
        Dim failure As Exception = Nothing
        ' Ticks counts the 50 ms ticks from the start, so 400 of them make the 20 s limit; the
        ' check is made only at tick 400, not once for each dialog.
        Dim ticks = 0
        ' A Windows Forms timer raises Tick on the UI thread, including inside the modal loop of a
        ' dialog that the click shows, which is how the steps reach that dialog.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' The last visible form in OpenForms is taken as the one on top.
                Dim top = Dialogs().LastOrDefault()
                ticks += 1
                ' On timeout every dialog is closed, which ends the wait loop below, and the
                ' stored exception fails the test there.
                If ticks = 400 AndAlso top IsNot Nothing Then
                    failure = New TimeoutException(top.Text & " is still open.")
                    Dialogs().ForEach(Sub(f) f.Close())
                End If
                ' The tick does nothing when there is no dialog, when the same one is still on top
                ' or when no step is left; a dialog with no step left then waits for the timeout.
                If top Is Nothing OrElse top Is answered OrElse pending.Count = 0 Then Return
                answered = top
                Dim [step] = pending.Dequeue()
                ' Run from the message loop, so that a dialog the step opens is answered in turn.
                top.BeginInvoke(Sub()
                                    Try
                                        [step](top)
                                    Catch ex As Exception
                                        ' A failing step empties the queue so that no further
                                        ' dialog is answered, and it closes the dialogs so the
                                        ' click returns; the error is thrown again after the loop,
                                        ' on the test's own stack.
                                        failure = ex
                                        pending.Clear()
                                        Dialogs().ForEach(Sub(f) f.Close())
                                    End Try
                                End Sub)
            End Sub
        timer.Start()
        ' The loop after the click keeps pumping messages while any dialog is still visible.
        button.PerformClick()
        Do While Dialogs().Any()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        timer.Dispose()
        ' The new exception keeps the step's message and holds the original as its inner
        ' exception.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        ' A step still in the queue means a dialog the test expected never came up.
        Assert.Empty(pending)
    End Sub

    Private Function Dialogs() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot _form AndAlso f.Visible).ToList()
    End Function

    ''' <summary>
    ''' Every student made this way is Female, born 1 May 2015, which is why each register row below
    ''' reads "Female,01-May-2015".
    ''' </summary>
    Private Shared Function Enter(ByVal firstName As String, ByVal lastName As String, ByVal [class] As String) As Action(Of Form)
        Return Sub(f)
                   Dim personForm = CType(f, PersonForm)
                   personForm.FirstNameTextBox.Text = firstName
                   personForm.LastNameTextBox.Text = lastName
                   personForm.GenderComboBox.SelectedItem = "Female"
                   personForm.DobDateTimePicker.Value = #5/1/2015#
                   personForm.ClassComboBox.Text = [class]
                   ' OK either saves the entry or brings up a warning, which the next step must
                   ' answer.
                   personForm.OkButton.PerformClick()
               End Sub
    End Function

    ''' <summary>Types the path into a file dialog and accepts it.</summary>
    Private Shared Function Choose(ByVal file As String) As Action(Of Form)
        Return Sub(f)
                   ' Walks the dialog's control tree breadth first: each control's children are
                   ' appended to the list, and the loop runs until it reaches the end of the list.
                   Dim controls As New List(Of Control) From {f}
                   Dim i = 0
                   Do While i < controls.Count
                       controls.AddRange(controls(i).Controls.Cast(Of Control)())
                       i += 1
                   Loop
                   ' Single needs exactly one editable combo box in the dialog, taken as its
                   ' file-name box; the accept button then confirms the typed path.
                   controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Private Function Rows(ByVal listView As ListView) As String()
        ' Each row becomes its sub-item texts joined by commas, so an empty last column leaves a
        ' trailing comma, as in "Lee,Ann,Female,01-May-2015,3A,".
        Return listView.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(",", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    Private Sub SelectStudent(ByVal lastName As String)
        ' Matches on the row's own text, the last-name column; Single fails if no row, or more
        ' than one row, shows that name.
        _form.RegisterDataListView.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = lastName).Selected = True
    End Sub

    <Fact>
    Public Sub StudentsAreAddedEditedKeepingTheirClassFilteredAndDeletedWithTheirTestsAndResults()
        Click(_form.AddPersonButton, Enter("Ann", "Lee", "3A"))
        Click(_form.AddPersonButton, Enter("Bob", "Ray", "4B"))
        Assert.Equal({"Lee,Ann,Female,01-May-2015,3A,", "Ray,Bob,Female,01-May-2015,4B,"}, Rows(_form.RegisterDataListView))
        Assert.Equal("2 Students", _form.RegisterCountLabel.Text)
        ' A new Context reads what the form saved, not anything already loaded.
        Dim ann = New Context(_connectionString).People.Single(Function(p) p.FirstName = "Ann")
        ' The password sits in the person's pipe-separated Data under the lowercase key
        ' "password", and no "Password=" entry is kept.
        Assert.Equal("UseDOB", GetPipeSeparatedValue(ann.Data, "password"))
        Assert.DoesNotContain("Password=", ann.Data)

        SelectStudent("Lee")
        ' A new student comes with exactly one test, "Belrirel Recall", which the child list
        ' shows.
        Assert.Equal("Belrirel Recall", _form.RegisterChildDataListView.Items.Cast(Of ListViewItem)().Single().Text)
        Click(_form.EditPersonButton, Sub(f)
                                          CType(f, PersonForm).LastNameTextBox.Text = "Lee-Hall"
                                          CType(f, PersonForm).OkButton.PerformClick()
                                      End Sub)
        Dim edited = New Context(_connectionString).People.Single(Function(p) p.FirstName = "Ann")
        Assert.Equal("Lee-Hall", edited.LastName)
        ' The edit changed only the last name; the class stays 3A.
        Assert.Equal("3A", edited.Class)

        SelectStudent("Ray")
        SelectStudent("Lee-Hall")
        ' Selecting Ray and then Lee-Hall refills the child list twice. Once pending messages are
        ' pumped, the screen pixel at (3, 3) inside the child list must differ from the list's
        ' background colour, so something, the header by its name, is drawn there.
        ControlTests.Pump()
        Using header As New Bitmap(1, 1)
            Using graphics = Drawing.Graphics.FromImage(header)
                graphics.CopyFromScreen(_form.RegisterChildDataListView.PointToScreen(New Point(3, 3)), Point.Empty, header.Size)
            End Using
            Assert.NotEqual(_form.RegisterChildDataListView.BackColor.ToArgb(), header.GetPixel(0, 0).ToArgb())
        End Using
        ' The filter matches "ray" to "Ray" whatever the case. It also hides Lee-Hall's selected
        ' row, so Delete below finds no student selected and only warns.
        _form.RegisterFilterTextBox.Text = "ray"
        Assert.Equal(1, _form.RegisterDataListView.Items.Count)
        Assert.Equal("1 Students", _form.RegisterCountLabel.Text)
        Dim warning As String = Nothing
        Click(_form.DeletePersonButton, Sub(f)
                                            warning = CType(f, MessageBoxForm).MessageLabel.Text
                                            CType(f, MessageBoxForm).OkButton.PerformClick()
                                        End Sub)
        Assert.StartsWith("No student selected!", warning)

        Dim context As New Context(_connectionString)
        ' A result is added to Bob's only test so that the delete below is seen to remove results
        ' as well as tests.
        context.People.Single(Function(p) p.FirstName = "Bob").Tests.Single().Results.Add(New Result("CountingRecall", "", Date.Now))
        context.SaveChanges()
        SelectStudent("Ray")
        _form.RegisterChildDataListView.Items(0).Selected = True
        ' Typing the filter again as "Ray" reapplies it; the asserts check that both the student
        ' and the test selections survive.
        _form.RegisterFilterTextBox.Text = "Ray"
        Assert.Single(_form.RegisterDataListView.SelectedItems)
        Assert.Single(_form.RegisterChildDataListView.SelectedItems)
        Click(_form.DeletePersonButton, Sub(f) CType(f, MessageBoxForm).YesButton.PerformClick())
        context = New Context(_connectionString)
        ' After Yes, Bob, his test and its result are gone, while Ann and her one test remain.
        Assert.Equal("Ann", context.People.Single().FirstName)
        Assert.Single(context.Tests)
        Assert.Empty(context.Results)
        _form.RegisterShowFilterButton.PerformClick()
        Assert.False(_form.RegisterFilterTextBox.Visible)
        ' Hiding the filter clears it, so the list shows every student again, here only Ann; with
        ' "Ray" still applied it would show none.
        Assert.Equal(1, _form.RegisterDataListView.Items.Count)
    End Sub

    <Fact>
    Public Sub AnEmptyFirstNameIsRefusedWithItsWarning()
        Dim warning As String = Nothing
        ' The steps meet the dialogs in this order: the PersonForm, then the warning it raises on
        ' OK, then the same PersonForm again once the warning closes, where Cancel leaves without
        ' saving.
        Click(_form.AddPersonButton, Enter("", "Ray", "4B"),
              Sub(f)
                  warning = CType(f, MessageBoxForm).MessageLabel.Text
                  CType(f, MessageBoxForm).OkButton.PerformClick()
              End Sub,
              Sub(f) CType(f, PersonForm).CancelButton.PerformClick())
        Assert.StartsWith("Missing first name!", warning)
        Assert.Empty(New Context(_connectionString).People)
    End Sub

    <Fact>
    Public Sub ACommentIsSavedOnTheSelectedTest()
        Click(_form.AddPersonButton, Enter("Ann", "Lee", "3A"))
        SelectStudent("Lee")
        Dim kept As String = Nothing
        ' The notice gets no step of its own; the timer below closes each form with that title,
        ' and the set counts each form once across ticks.
        Dim notices As New HashSet(Of Form)
        Using closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Text = "Text Limit Reached").ToList().ForEach(Sub(f)
                                                                                                                                         notices.Add(f)
                                                                                                                                         f.Close()
                                                                                                                                     End Sub)
            closer.Start()
            Click(_form.AddTeacherCommentButton, Sub(f)
                                                     Dim box = CType(f, TeacherCommentsForm).TeachersCommentsRichTextBox1
                                                     box.Text = "Worked well."
                                                     ' A paste past the limit is taken back whole, with one notice.
                                                     box.SelectionStart = box.TextLength
                                                     ' 25 lines of about 50 characters each, added at the
                                                     ' end of the box, go past the limit.
                                                     box.SelectedText = String.Concat(Enumerable.Repeat(vbLf & "Recalled each word in order, then lost the thread.", 25))
                                                     kept = box.Text
                                                     CType(f, TeacherCommentsForm).SaveButton.PerformClick()
                                                 End Sub)
        End Using
        Assert.Single(notices)
        Assert.Equal("Worked well.", kept)
        Assert.Equal("Worked well.", GetPipeSeparatedValue(New Context(_connectionString).Tests.Single().Data, "CommentBox1"))
        ' The saved comment is the last column of the test's row in the child list.
        Assert.EndsWith(",Worked well.", Rows(_form.RegisterChildDataListView).Single())
    End Sub

    <Fact>
    Public Sub ClassesAreRenamedAndRemovedOnTheirStudents()
        Click(_form.AddPersonButton, Enter("Ann", "Lee", "3A"))
        Click(_form.AddPersonButton, Enter("Bob", "Ray", "3A"))
        Click(_form.ClassManagerButton, Sub(f)
                                            Dim manager = CType(f, ClassManagerForm)
                                            ' Renaming 3A to 4C moves both students; the database
                                            ' is read while the manager is still open.
                                            manager.ClassListBox.SelectedItem = "3A"
                                            manager.ClassNameTextBox.Text = "4C"
                                            manager.RenameButton.PerformClick()
                                            Assert.Equal({"4C"}, manager.ClassListBox.Items.Cast(Of String)())
                                            Assert.Equal({"4C", "4C"}, New Context(_connectionString).People.Select(Function(p) p.Class))
                                            ' Remove brings up a message that the next step
                                            ' answers; the manager is then on top again, and the
                                            ' last step closes it.
                                            manager.RemoveButton.PerformClick()
                                        End Sub,
              Sub(f) CType(f, MessageBoxForm).OkButton.PerformClick(),
              Sub(f) CType(f, ClassManagerForm).CloseButton.PerformClick())
        ' Students of a removed class end up with the class "None".
        Assert.Equal({"None", "None"}, New Context(_connectionString).People.Select(Function(p) p.Class))
        Assert.All(Rows(_form.RegisterDataListView), Sub(row) Assert.EndsWith(",None,", row))
    End Sub

    <Fact>
    Public Sub StudentsExportedWithTheirTestsAndResultsLoadIntoAFreshDatabase()
        Click(_form.AddPersonButton, Enter("Ann", "Lee", "3A"))
        Dim context As New Context(_connectionString)
        Dim test = context.Tests.Single()
        ' The test gets a completion state, a date and a result before the export, so each of them
        ' can be checked after the load.
        test.CompletionState = "Completed"
        test.CompletionDate = #3/2/2024#
        test.Results.Add(New Result("CountingRecall", "raw=12", #3/2/2024#))
        context.SaveChanges()
        Dim file = Path.Combine(_folder, "students.xml")
        Click(_form.SavePersonExportButton, Choose(file))

        ' StartUp switches the program to an empty fresh.db in the same folder, and the export
        ' file stays where it is.
        StartUp(Database("fresh.db"))
        Click(_form.LoadPersonExportButton, Choose(file))
        context = New Context(_connectionString)
        Dim ann = context.People.Single()
        Assert.Equal({"Ann", "Lee", "Female", "3A"}, {ann.FirstName, ann.LastName, ann.Gender, ann.Class})
        Assert.Equal(#5/1/2015#, ann.Dob)
        Assert.Equal("UseDOB", GetPipeSeparatedValue(ann.Data, "password"))
        Dim loaded = ann.Tests.Single()
        Assert.Equal({"Belrirel Recall", "Completed"}, {loaded.Name, loaded.CompletionState})
        Assert.Equal(#3/2/2024#, loaded.CompletionDate.Value)
        Assert.Equal("raw=12", loaded.Results.Single().Data)
        ' After the load, the register shows the student read from the fresh database.
        Assert.Equal({"Lee,Ann,Female,01-May-2015,3A,"}, Rows(_form.RegisterDataListView))
    End Sub

End Class
