Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports BrightIdeasSoftware

''' <summary>
''' The student register: the list of students, the tests of the selected one, the filter and the
''' register tool strip.
''' </summary>
Partial Public Class AdministratorForm

    ''' <summary>
    ''' Lists every student, keeping the filter. Each row's student id sits in a hidden column.
    ''' Nothing is selected afterwards, so the tests list empties.
    ''' </summary>
    Private Sub PopulateRegisterDataListView()
        Dim context = New Context(_connectionString)
        Dim register As New DataTable()

        register.Columns.Add("Id", GetType(Integer)).ColumnMapping = MappingType.Hidden
        For Each column In {"Last Name", "First Name", "Gender", "Date of Birth", "Class", "UPN"}
            register.Columns.Add(column)
        Next
        For Each person In From p In context.People.ToList() Order By p.LastName, p.FirstName
            register.Rows.Add(person.Id, person.LastName, person.FirstName, person.Gender, person.Dob.ToString("dd-MMM-yyyy"), person.Class, person.Reference)
        Next

        RegisterDataListView.DataSource = register
        RegisterFilterTextBox_TextChanged(RegisterFilterTextBox, EventArgs.Empty)

        _personId = 0
        PopulateRegisterChildDataListView(_personId)
    End Sub

    ''' <summary>
    ''' Lists the tests of the student, newest first, and makes the newest the current test. With no
    ''' student the list is empty and its panel collapses. The panel is shown before the list is filled:
    ''' Mono leaves the header blank on a list filled while hidden and shown again in the same click.
    ''' </summary>
    Private Sub PopulateRegisterChildDataListView(ByVal personId As Integer)
        RegisterSplitContainer.Panel2Collapsed = (personId = 0)
        Dim context = New Context(_connectionString)
        Dim tests As New DataTable()

        tests.Columns.Add("Id", GetType(Integer)).ColumnMapping = MappingType.Hidden
        For Each column In {"Test", "Date", "Status", "Completed", "Word Recall", "Pattern Recall", "Counting Recall", "Assessor's Comment"}
            tests.Columns.Add(column)
        Next
        Dim personTests = (From t In context.Tests.ToList() Where t.PersonId = personId Order By t.Id Descending).ToList()
        For Each test In personTests
            tests.Rows.Add(test.Id, test.Name, test.Date.ToString("dd-MMM-yyyy"), test.CompletionState,
                           If(test.CompletionState = "Completed" AndAlso test.CompletionDate.HasValue, test.CompletionDate.Value.ToString("dd-MMM-yyyy"), ""),
                           GetPipeSeparatedValue(test.Data, "WordRecall"), GetPipeSeparatedValue(test.Data, "PatternRecall"),
                           GetPipeSeparatedValue(test.Data, "CountingRecall"), GetPipeSeparatedValue(test.Data, "CommentBox1"))
        Next

        RegisterChildDataListView.DataSource = tests
        RegisterChildCountLabel.Text = String.Format("{0} Tests", RegisterChildDataListView.GetItemCount())

        _testId = If(personTests.Any(), personTests.First().Id, 0)
    End Sub

    Private Sub RegisterDataListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RegisterDataListView.SelectedIndexChanged
        Dim row = TryCast(RegisterDataListView.SelectedObject, DataRowView)

        _personId = If(row Is Nothing, 0, CInt(row("Id")))
        PopulateRegisterChildDataListView(_personId)
    End Sub

    Private Sub RegisterChildDataListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RegisterChildDataListView.SelectedIndexChanged
        Dim row = TryCast(RegisterChildDataListView.SelectedObject, DataRowView)

        If row IsNot Nothing Then _testId = CInt(row("Id"))
    End Sub

    ''' <summary>
    ''' Shows or hides the filter box; hiding it clears the filter.
    ''' </summary>
    Private Sub RegisterShowFilterButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RegisterShowFilterButton.Click
        RegisterShowFilterButton.Checked = Not RegisterShowFilterButton.Checked
        RegisterFilterTextBox.Visible = RegisterShowFilterButton.Checked
        If Not RegisterShowFilterButton.Checked Then RegisterFilterTextBox.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Shows only the students with the text in any of their columns.
    ''' </summary>
    Private Sub RegisterFilterTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RegisterFilterTextBox.TextChanged
        RegisterDataListView.UseFiltering = True
        RegisterDataListView.ModelFilter = If(RegisterFilterTextBox.Text = "", Nothing, New TextMatchFilter(RegisterDataListView, RegisterFilterTextBox.Text))
        RegisterCountLabel.Text = String.Format("{0} Students", RegisterDataListView.GetItemCount())
    End Sub

    Private Sub AddPersonButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddPersonButton.Click
        _personForm = New PersonForm(FormMode.Add)
        _personForm.Person = New Person()
        ShowPersonForm()
    End Sub

    Private Sub EditPersonButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditPersonButton.Click
        If _personId = 0 Then
            ShowRegisterWarning("No student selected!|Please select the student to edit.||")
            Exit Sub
        End If

        Dim context = New Context(_connectionString)
        _personForm = New PersonForm(FormMode.Edit)
        _personForm.Person = context.People.Single(Function(p) p.Id = _personId)
        ShowPersonForm()
    End Sub

    ''' <summary>
    ''' PersonForm's OK button carries DialogResult OK, which would close a modal PersonForm even when
    ''' it refuses the entry, so it is shown modeless while the transparent layer blocks this window.
    ''' The register is filled again once it closes.
    ''' </summary>
    Private Sub ShowPersonForm()
        BlockTransparentLayer.BringToFront()
        AddHandler _personForm.FormClosed, AddressOf PersonForm_FormClosed
        _personForm.Show(Me)
    End Sub

    Private Sub PersonForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        BlockTransparentLayer.SendToBack()
        PopulateRegisterDataListView()
    End Sub

    ''' <summary>
    ''' Removes the selected student with their tests and results, once the user agrees.
    ''' </summary>
    Private Sub DeletePersonButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeletePersonButton.Click
        If _personId = 0 Then
            ShowRegisterWarning("No student selected!|Please select the student to delete.||")
            Exit Sub
        End If

        Try
            Dim context = New Context(_connectionString)
            Dim person = context.People.Single(Function(p) p.Id = _personId)

            Dim messageForm As New MessageBoxForm(String.Format("Delete {0} {1}?|The student's tests and results are deleted too.|Do you wish to continue?||", person.FirstName, person.LastName),
                                                  Me.Text, MessageBoxButtons.YesNo, Color.Red, Color.Red, Color.White)
            messageForm.ShowDialog(Me)
            If messageForm.DialogResult <> Windows.Forms.DialogResult.Yes Then Exit Sub

            For Each test In person.Tests.ToList()
                For Each result In test.Results.ToList()
                    context.DeleteObject(result)
                Next
                context.DeleteObject(test)
            Next
            context.DeleteObject(person)
            context.SaveChanges()

            PopulateRegisterDataListView()
        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
            exceptionHandler.HandleError(Me, ex)
        End Try
    End Sub

    Private Sub ClassManagerButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClassManagerButton.Click
        _classManagerForm = New ClassManagerForm()
        _classManagerForm.ShowDialog(Me)

        PopulateRegisterDataListView()
    End Sub

    Private Sub AddTeacherCommentButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddTeacherCommentButton.Click
        If _testId = 0 Then
            ShowRegisterWarning("No test selected!|Please select a student and one of their tests.||")
            Exit Sub
        End If

        _teachersCommentsForm = New TeacherCommentsForm(_testId)
        _teachersCommentsForm.ShowDialog(Me)

        PopulateRegisterChildDataListView(_personId)
    End Sub

    ''' <summary>
    ''' Saves every student, with their tests and the tests' results, to an XML file that the user
    ''' names in the export folder.
    ''' </summary>
    Private Sub SavePersonExportButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SavePersonExportButton.Click
        Try
            IO.Directory.CreateDirectory(baseExportDirectory)
            SaveDialog.InitialDirectory = baseExportDirectory
            SaveDialog.Filter = "Student Export (*.xml)|*.xml"
            If SaveDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim context = New Context(_connectionString)
            Dim export = <Students>
                             <%= From p In context.People.ToList() Select
                                 <Person FirstName=<%= p.FirstName %> LastName=<%= p.LastName %> Gender=<%= p.Gender %> Dob=<%= p.Dob %>
                                     Class=<%= p.Class %> Reference=<%= p.Reference %> Data=<%= p.Data %> Active=<%= p.Active %>>
                                     <%= From t In p.Tests Select
                                         <Test Name=<%= t.Name %> Data=<%= t.Data %> Date=<%= t.Date %> CompletionDate=<%= t.CompletionDate %>
                                             CompletionState=<%= t.CompletionState %>>
                                             <%= From r In t.Results Select <Result Name=<%= r.Name %> Data=<%= r.Data %> Date=<%= r.Date %>/> %>
                                         </Test> %>
                                 </Person> %>
                         </Students>
            export.Save(SaveDialog.FileName)
        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
            exceptionHandler.HandleError(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the students of a file that SavePersonExportButton wrote, with their tests and results,
    ''' as new students.
    ''' </summary>
    Private Sub LoadPersonExportButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadPersonExportButton.Click
        Try
            IO.Directory.CreateDirectory(baseExportDirectory)
            OpenDialog.InitialDirectory = baseExportDirectory
            OpenDialog.Filter = "Student Export (*.xml)|*.xml"
            If OpenDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim context = New Context(_connectionString)
            For Each p In XElement.Load(OpenDialog.FileName).<Person>
                Dim person As New Person With {.FirstName = p.@FirstName, .LastName = p.@LastName, .Gender = p.@Gender, .Dob = CType(p.Attribute("Dob"), Date),
                                               .Class = p.@Class, .Reference = p.@Reference, .Data = p.@Data, .Active = CType(p.Attribute("Active"), Boolean)}
                For Each t In p.<Test>
                    Dim test As New Test With {.Name = t.@Name, .Data = t.@Data, .Date = CType(t.Attribute("Date"), Date),
                                               .CompletionDate = CType(t.Attribute("CompletionDate"), Date?), .CompletionState = t.@CompletionState}
                    For Each r In t.<Result>
                        test.Results.Add(New Result With {.Name = r.@Name, .Data = r.@Data, .Date = CType(r.Attribute("Date"), Date)})
                    Next
                    person.Tests.Add(test)
                Next
                context.People.AddObject(person)
            Next
            context.SaveChanges()

            PopulateRegisterDataListView()
        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
            exceptionHandler.HandleError(Me, ex)
        End Try
    End Sub

    Private Sub ShowRegisterWarning(ByVal msg As String)
        Dim messageForm As New MessageBoxForm(msg, Me.Text, MessageBoxButtons.OK, Color.Red, Color.Red, Color.White, MessageBoxForm.MessageBoxIcon.Warning, False)
        messageForm.ShowDialog(Me)
    End Sub

End Class
