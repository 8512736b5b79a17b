' Dialog for adding a student or editing one, together with the open test record that says which
' of the three recall components (counting, pattern, word) the student will take. The caller picks
' the mode through the constructor and assigns Person before showing the form. The Person setter
' fills the controls and the component boxes, Load adjusts them for the mode, and the OK handler
' validates, writes the person and test through the shared _context and closes. Test progress
' lives in pipe-separated Data strings: a component value of "Excluded" means skipped, and one
' containing "/" is treated as done. When an edit excludes components after others are done,
' TestStatus may close the test and start a fresh one.
Imports Belrirel.Libraries.Logging

Public Class PersonForm
    ''' <summary>
    ''' One data context serves the whole form: the class list, the Load lookup, the validation
    ''' queries and every add and save. Entities loaded through it are tracked, so the SaveChanges
    ''' calls in the OK handler and TestStatus persist edits made to them.
    ''' </summary>
    Private _context As New Belrirel.Libraries.Data.EDMs.BelrirelMain.Context(_connectionString)
    ''' <summary>
    ''' _drag, _mouseX and _mouseY let the custom title bar move the form; the two offsets are the
    ''' cursor's distance from the form's top-left corner when the left button went down.
    ''' </summary>
    Private _drag As Boolean
    Private _mouseX As Integer
    Private _mouseY As Integer
    Private _mode As FormMode
    ''' <summary>
    ''' True only after the Cancel button; the OK handler resets it to False before validating.
    ''' </summary>
    Private _cancelled As Boolean
    ''' <summary>
    ''' Must be assigned before Load in Edit mode and before OK in either mode, since both
    ''' dereference it.
    ''' </summary>
    Private _person As Belrirel.Libraries.Data.EDMs.BelrirelMain.Person

    ''' <summary>
    ''' Read by the caller after the dialog closes to tell a Cancel click from a save; a failed
    ''' validation leaves it False while the form stays open.
    ''' </summary>
    Public Property Cancelled() As Boolean
        Get
            Return _cancelled
        End Get
        Set(ByVal value As Boolean)
            _cancelled = value
        End Set
    End Property

    ''' <summary>
    ''' Given a test that is still open, populates comments (if necessary) and sets status to complete
    ''' once every component is either done or excluded
    ''' </summary>
    Private Sub TestStatus(ByRef test As Libraries.Data.EDMs.BelrirelMain.Test)

        ' A null test is ignored. The test must be tracked by _context for its changes to be
        ' written by the SaveChanges below.
        If Not IsNothing(test) Then
            ' Data without a CommentBox key gets both comment keys appended, matching the five-key
            ' layout the other creation paths write; this is only stored when a later SaveChanges
            ' runs.
            If Not test.Data.Contains("CommentBox") Then
                test.Data &= "|CommentBox1=|CommentBox2="
            End If

            ' A component counts as finished when its value contains "Excluded" or a slash.
            ' Example: CountingRecall=Excluded, PatternRecall holding a slash value and WordRecall
            ' empty give True, True, False, so nothing changes.
            Dim Lwordcheck As Boolean = GetPipeSeparatedValue(test.Data, "WordRecall").Contains("Excluded") _
               OrElse GetPipeSeparatedValue(test.Data, "WordRecall").Contains("/")

            Dim Lpatterncheck As Boolean = GetPipeSeparatedValue(test.Data, "PatternRecall").Contains("Excluded") _
               OrElse GetPipeSeparatedValue(test.Data, "PatternRecall").Contains("/")

            Dim Lcountingcheck As Boolean = GetPipeSeparatedValue(test.Data, "CountingRecall").Contains("Excluded") _
                OrElse GetPipeSeparatedValue(test.Data, "CountingRecall").Contains("/")

            ' The test is closed only when all three are finished; the replacement starts with
            ' every component blank and takes PersonId from the form's Person, not from the test
            ' argument.
            If Lwordcheck AndAlso Lpatterncheck AndAlso Lcountingcheck Then
                'Set status of test to completed
                test.CompletionState = "Completed"
                test.CompletionDate = Now

                'A new test for a student is implied if an excluded test is fully completed
                'Create new test
                Dim newTest As New Belrirel.Libraries.Data.EDMs.BelrirelMain.Test With _
                                {.CompletionState = "Not Completed", _
                                .Data = "CountingRecall=|PatternRecall=|WordRecall=|CommentBox1=|CommentBox2=", _
                                .Date = Date.Now, _
                                .Name = _productTitle, _
                                .PersonId = Person.Id}

                ' This one save commits both the closed test and the new one.
                _context.AddToTests(newTest)
                _context.SaveChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting Mode swaps which header picture is on top and the instruction text. It touches
    ''' controls, so it can only run after InitializeComponent, as the constructor does; a value
    ''' other than Add or Edit changes only the stored field.
    ''' </summary>
    Friend Property Mode() As FormMode
        Get
            Return _mode
        End Get
        Set(ByVal value As FormMode)
            _mode = value

            Select Case Mode
                Case FormMode.Add
                    picAdd.BringToFront()
                    InstructionLabel.Text = "Please enter information about the new student." & vbNewLine & _
                                            "Click OK to add or Cancel to discard them."
                Case FormMode.Edit
                    picEdit.BringToFront()
                    InstructionLabel.Text = "Please edit information about the student." & vbNewLine & _
                                           "Click OK to add or Cancel to discard them."

            End Select
        End Set
    End Property

    ''' <summary>
    ''' Setting Person copies it into the controls at once, so the form must already be constructed;
    ''' a null value throws on _person.Data.
    ''' </summary>
    Public Property Person() As Belrirel.Libraries.Data.EDMs.BelrirelMain.Person
        Get
            Return _person
        End Get
        Set(ByVal value As Belrirel.Libraries.Data.EDMs.BelrirelMain.Person)
            _person = value

            'Populate form fields with person information
            UseAsPasswordCheckBox.Checked = GetPipeSeparatedValue(_person.Data, "password").Equals("UseDOB")
            ' VB reads this as assigning a comparison: the text box is enabled only when the DOB
            ' option is unticked, and only then is the stored password shown.
            PasswordTextBox.Enabled = UseAsPasswordCheckBox.Checked = False
            If PasswordTextBox.Enabled = True Then PasswordTextBox.Text = GetPipeSeparatedValue(_person.Data, "password")

            FirstNameTextBox.Text = _person.FirstName
            LastNameTextBox.Text = _person.LastName

            'Gender
            GenderComboBox.Text = _person.Gender
            'Dob
            DobDateTimePicker.Value = _person.Dob.Date
            'Class
            ClassComboBox.Text = _person.Class
            'UPN
            ReferenceTextBox.Text = _person.Reference

            ' Restores the boxes from the newest open test (highest Id) named exactly "Belrirel
            ' Recall". A component is unticked only on an exact "Excluded", and with no such test
            ' the boxes keep their current state.
            Dim testList = From t In _person.Tests Where t.PersonId.Equals(_person.Id) AndAlso t.Name = "Belrirel Recall" AndAlso t.CompletionState.Equals("Not Completed") Order By t.Id Descending Select t

            ' testList is a deferred query, so Count and each First below enumerate the person's
            ' Tests collection again.
            If testList.Count > 0 Then
                'Get the last test taken
                If GetPipeSeparatedValue(testList.First.Data, "CountingRecall") = "Excluded" Then
                    CountingRecallCheckBox.Checked = False
                Else
                    CountingRecallCheckBox.Checked = True
                End If

                If GetPipeSeparatedValue(testList.First.Data, "PatternRecall") = "Excluded" Then
                    PatternRecallCheckBox.Checked = False
                Else
                    PatternRecallCheckBox.Checked = True
                End If

                If GetPipeSeparatedValue(testList.First.Data, "WordRecall") = "Excluded" Then
                    WordRecallCheckBox.Checked = False
                Else
                    WordRecallCheckBox.Checked = True
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' F1 opens the help file at topic 12 in Add mode and topic 20 in Edit mode; HELPFILE must be
    ''' an absolute URI or the Uri constructor throws.
    ''' </summary>
    Private Sub PersonForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Edit mode reads Person.Id here, so Person must be set before the form is shown.
    ''' </summary>
    Private Sub PersonForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load in the required form (either adding a new student or editing an existing student)
        Select Case Mode
            Case FormMode.Add
                ' Title is used as a format string, filled with the application title and the
                ' action name; the result also becomes the window text at the end of Load.
                MainCleanFrame.Title = String.Format(MainCleanFrame.Title, _applicationTitle, "Add Student")
                ' A new student defaults to all three components and the date of birth as
                ' password, so the password box starts disabled.
                CountingRecallCheckBox.Checked = True
                PatternRecallCheckBox.Checked = True
                WordRecallCheckBox.Checked = True
                UseAsPasswordCheckBox.Checked = True
                PasswordTextBox.Enabled = False

                'Select the 'none' option
                ClassComboBox.SelectedIndex = 0

            Case FormMode.Edit
                MainCleanFrame.Title = String.Format(MainCleanFrame.Title, _applicationTitle, "Edit Student")

                ' Mark test components that have already been done
                Dim wordRecall As String
                Dim patternRecall As String
                Dim countingRecall As String
                ' Loads every test into memory, keeps this person's, and takes the last in list
                ' order; Last throws if the person has no tests.
                Dim lastTest = (From t In _context.Tests.ToList() Where t.PersonId = Person.Id Select t).Last

                wordRecall = GetPipeSeparatedValue(lastTest.Data, "WordRecall")
                patternRecall = GetPipeSeparatedValue(lastTest.Data, "PatternRecall")
                countingRecall = GetPipeSeparatedValue(lastTest.Data, "CountingRecall")

                ' A value containing a slash marks a component as already done: its status label
                ' shows and its box is disabled so it cannot be unticked. The OK handler later
                ' reads these labels' visibility to decide whether to warn before excluding.
                If wordRecall.Contains("/") Then
                    WordRecallStatusLabel.Visible = True
                    WordRecallCheckBox.Enabled = False
                Else
                    WordRecallStatusLabel.Visible = False
                End If

                If patternRecall.Contains("/") Then
                    PatternRecallStatusLabel.Visible = True
                    PatternRecallCheckBox.Enabled = False
                Else
                    PatternRecallStatusLabel.Visible = False
                End If

                If countingRecall.Contains("/") Then
                    CountingRecallStatusLabel.Visible = True
                    CountingRecallCheckBox.Enabled = False
                Else
                    CountingRecallStatusLabel.Visible = False
                End If

        End Select

        ' Set title of dialog
        Me.Text = MainCleanFrame.Title

        FirstNameTextBox.Focus()
    End Sub

    ''' <summary>
    ''' The parameterless constructor opens in Add mode.
    ''' </summary>
    Public Sub New()
        Me.New(FormMode.Add)
    End Sub

    ''' <summary>
    ''' InitializeComponent has to come first because both the Mode setter and the class binding
    ''' touch controls.
    ''' </summary>
    Friend Sub New(ByVal initialMode As FormMode)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Mode = initialMode

        ' Takes the class of every stored person; "None" is put in front and Distinct then drops
        ' repeats so each class appears once. Index 0 is then selected, and the date picker is
        ' capped at 100 years before construction time, which with ValidAge limits accepted ages
        ' to roughly 3 to 100.
        Dim classes As List(Of String) = (From p In _context.People Select p.Class).ToList
        'Insert a none class string, call this None
        classes.Insert(0, "None")

        'Bind the distinct classes to the combo box
        ClassComboBox.DataSource = (From c In classes.Distinct).ToList

        'Select the None option
        ClassComboBox.SelectedIndex = 0

        'Set earliest date limit for DOB dtp
        DobDateTimePicker.MinDate = Now.AddYears(-100)
    End Sub

    ''' <summary>
    ''' Cancel only flags and closes; nothing pending in _context is saved here.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Cancelled = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates, then writes the person and test through _context. Each failing check overwrites
    ''' msg and moves focus, so only the last failure in the order gender, date of birth, last name,
    ''' first name, duplicate, components is reported and focused.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Try
            ' Initially assume the entry is not cancelled
            Dim msg As String = ""
            Cancelled = False

            ' Re-applies the same rule as the checkbox Click handler before anything is read.
            PasswordTextBox.Enabled = Not UseAsPasswordCheckBox.Checked

            If GenderComboBox.Text = "" Then
                msg = "Missing gender!|Please select a gender.||"
                GenderComboBox.Focus()
            End If

            ' Same three-year test as the picker's LostFocus handler.
            If Not ValidAge(DobDateTimePicker.Value, Now) Then
                msg = "Invalid date of birth!|Please enter a date of birth of 3 years or older.||"
                DobDateTimePicker.Focus()
            End If

            If LastNameTextBox.Text = "" Then
                msg = "Missing last name!|Please enter a last name.||"
                LastNameTextBox.Focus()
            End If

            If FirstNameTextBox.Text = "" Then
                msg = "Missing first name!|Please enter a first name.||"
                FirstNameTextBox.Focus()
            End If

            'Check if such a student exists -- check name, gender, and DOB
            Dim existingPeople = From p In _context.People _
                         Where p.FirstName.ToUpper.Equals(FirstNameTextBox.Text.ToUpper) And _
                                p.LastName.ToUpper.Equals(LastNameTextBox.Text.ToUpper) And _
                                p.Dob.Equals(DobDateTimePicker.Value) And _
                                p.Gender.ToUpper.Equals(GenderComboBox.Text.ToUpper) _
                                        Select p

            ' Matches case-insensitively on first name, last name and gender, plus date of birth;
            ' only Add mode blocks, and only when exactly one match exists.
            If existingPeople.Count = 1 And Mode = FormMode.Add Then
                msg = "Duplicate Student!|A student with this name and date of birth already exists.|If you wish to still add this person, please consider modifying their surname.||"
                LastNameTextBox.Focus()
            End If

            'A student should be able to take a diagnostic at some level -- make sure they have at least 1 test included.
            If CountingRecallCheckBox.Checked = False AndAlso PatternRecallCheckBox.Checked = False AndAlso _
                WordRecallCheckBox.Checked = False Then
                ' At least one component must stay ticked, otherwise the student would have
                ' nothing to take.
                msg = "You must select at least one test!||"
                CountingRecallCheckBox.Focus()
            End If

            If msg = "" Then
                'We are good to save.

                'First update the fields for person
                Person.FirstName = FirstNameTextBox.Text
                Person.LastName = LastNameTextBox.Text
                Person.Dob = DobDateTimePicker.Value.Date
                Person.Gender = GenderComboBox.Text
                Person.Class = ClassComboBox.Text
                Person.Reference = ReferenceTextBox.Text
                ' Data is replaced wholesale by GetData, so any other keys the person held before
                ' are dropped; SetDataElement then sets the password key once more.
                Person.Data = GetData() 'Decides whether to use Dob as password
                Person.Active = True
                'Password can only be one value
                If UseAsPasswordCheckBox.Checked Then
                    Person.SetDataElement("password", "UseDOB")
                Else
                    Person.SetDataElement("password", PasswordTextBox.Text)
                End If

                Dim tData As String

                ' Add mode builds the test string in the fixed order CountingRecall,
                ' PatternRecall, WordRecall, CommentBox1, CommentBox2, writing Excluded for an
                ' unticked box. Example: only Word unticked gives
                ' CountingRecall=|PatternRecall=|WordRecall=Excluded|CommentBox1=|CommentBox2=.
                If Mode = FormMode.Add Then
                    'Create a new profile - first create a pipe seperated string for the Test Data
                    Dim newTest As New Belrirel.Libraries.Data.EDMs.BelrirelMain.Test

                    If CountingRecallCheckBox.Checked Then
                        tData = "CountingRecall="
                    Else : tData = "CountingRecall=Excluded"
                    End If

                    If PatternRecallCheckBox.Checked Then
                        tData &= "|PatternRecall="
                    Else : tData &= "|PatternRecall=Excluded"
                    End If

                    If WordRecallCheckBox.Checked Then
                        tData &= "|WordRecall="
                    Else : tData &= "|WordRecall=Excluded"
                    End If

                    tData &= "|CommentBox1=|CommentBox2="

                    'Add the person to the database so their id is generated
                    _context.People.AddObject(Person)
                    ' This first save is needed so the database generates Person.Id before the
                    ' test references it.
                    _context.SaveChanges()

                    'Now, because the id of this person is generated, create a new test for this person data
                    With newTest
                        .CompletionState = "Not Completed"
                        .Data = tData
                        .Date = Date.Now
                        ' The name comes from the assembly product attribute here, while the other
                        ' creation paths use _productTitle. The Person setter finds open tests
                        ' only by the name "Belrirel Recall".
                        .Name = CType(Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly(), GetType(System.Reflection.AssemblyProductAttribute)), System.Reflection.AssemblyProductAttribute).Product
                        .PersonId = Person.Id
                    End With

                    ' The new test is stored by the final SaveChanges.
                    _context.Tests.AddObject(newTest)
                Else
                    'Update person and personcategories
                    Dim persons = From p In _context.People Where p.Id = Person.Id Select p

                    ' Edit mode writes through the copy of the person tracked by _context. Each
                    ' persons.First runs the query again, and the context hands back the same
                    ' tracked entity each time, so these edits accumulate for the final save.
                    persons.First.FirstName = FirstNameTextBox.Text
                    persons.First.LastName = LastNameTextBox.Text
                    persons.First.Dob = DobDateTimePicker.Value.Date
                    persons.First.Gender = GenderComboBox.Text
                    persons.First.Class = ClassComboBox.Text
                    persons.First.Reference = ReferenceTextBox.Text
                    persons.First.Data = GetData()

                    If UseAsPasswordCheckBox.Checked Then
                        persons.First.SetDataElement("password", "UseDOB")
                    Else
                        persons.First.SetDataElement("password", PasswordTextBox.Text)
                    End If

                    'Update the status of the test
                    'Pick up the test included in the subset
                    Dim pid As Integer = persons.First.Id

                    ' Open tests are found by state alone, whatever their name; only the first one
                    ' is updated.
                    Dim tests As List(Of Belrirel.Libraries.Data.EDMs.BelrirelMain.Test) = (From t In _context.Tests.ToList() Where t.PersonId = pid AndAlso t.CompletionState = "Not Completed" Select t).ToList

                    ' With no open test the else branch creates one instead.
                    If tests.Any Then
                        'There should only be one test
                        If Not IsNothing(tests.First.Data) Then
                            tData = tests.First.Data

                            ' For each component a ticked box clears an Excluded value to empty,
                            ' and an unticked box excludes an empty value; a value already holding
                            ' progress is left alone either way. Example: CountingRecall=Excluded
                            ' with its box ticked becomes empty, an empty WordRecall with its box
                            ' unticked becomes Excluded, and a PatternRecall with a slash value
                            ' stays as it is.
                            If CountingRecallCheckBox.Checked Then
                                If GetPipeSeparatedValue(tData, "CountingRecall").Equals("Excluded") Then
                                    tData = SetPipeSeparatedValue(tData, "CountingRecall", String.Empty)
                                End If
                            Else
                                If GetPipeSeparatedValue(tData, "CountingRecall").Length = 0 Then
                                    tData = SetPipeSeparatedValue(tData, "CountingRecall", "Excluded")
                                End If
                            End If

                            If PatternRecallCheckBox.Checked Then
                                If GetPipeSeparatedValue(tData, "PatternRecall").Equals("Excluded") Then
                                    tData = SetPipeSeparatedValue(tData, "PatternRecall", String.Empty)
                                End If

                            Else
                                If GetPipeSeparatedValue(tData, "PatternRecall").Length = 0 Then
                                    tData = SetPipeSeparatedValue(tData, "PatternRecall", "Excluded")
                                End If
                            End If


                            If WordRecallCheckBox.Checked Then
                                If GetPipeSeparatedValue(tData, "WordRecall").Equals("Excluded") Then
                                    tData = SetPipeSeparatedValue(tData, "WordRecall", String.Empty)
                                End If
                            Else
                                If GetPipeSeparatedValue(tData, "WordRecall").Length = 0 Then
                                    tData = SetPipeSeparatedValue(tData, "WordRecall", "Excluded")
                                End If
                            End If

                            ' The updated string goes onto the tracked test, so whichever
                            ' SaveChanges runs next stores it.
                            tests.First.Data = tData

                            ' The warning appears only when something is excluded and at least one
                            ' component was already done at load time (a visible status label);
                            ' otherwise the final SaveChanges stores the change without a prompt.
                            If tData.Contains("Excluded") Then
                                If CountingRecallStatusLabel.Visible OrElse PatternRecallStatusLabel.Visible _
                                OrElse WordRecallStatusLabel.Visible Then
                                    'Warn the user that a new test will automatically be created if they exclude components
                                    Dim result As DialogResult
                                    Dim messageForm As New MessageBoxForm("Excluding test components will mark this test as completed.|A new test will automatically be created for this student.|Do you wish to continue?||", "Edit Student", MessageBoxButtons.OKCancel, Color.Red, Color.Red, Color.White)
                                    messageForm.ShowDialog(Me)
                                    result = messageForm.DialogResult

                                    ' Cancel returns without closing or saving, leaving the form
                                    ' open for further changes.
                                    If result = Windows.Forms.DialogResult.Cancel Then
                                        CountingRecallCheckBox.Focus()
                                        Exit Sub
                                    Else
                                        'Update the test record and the person record and update the status on question for these test elements
                                        _context.SaveChanges()

                                        ' Check for completeness of set
                                        TestStatus(tests.First)
                                    End If
                                End If


                            End If
                        End If
                    Else
                        'Need to create a new test
                        Dim newTest As New Libraries.Data.EDMs.BelrirelMain.Test
                        ' Same string layout as in Add mode, used when the person has no open
                        ' test.
                        If CountingRecallCheckBox.Checked Then
                            tData = "CountingRecall="
                        Else : tData = "CountingRecall=Excluded"
                        End If

                        If PatternRecallCheckBox.Checked Then
                            tData &= "|PatternRecall="
                        Else : tData &= "|PatternRecall=Excluded"
                        End If

                        If WordRecallCheckBox.Checked Then
                            tData &= "|WordRecall="
                        Else : tData &= "|WordRecall=Excluded"
                        End If

                        tData &= "|CommentBox1=|CommentBox2="

                        'Create a new test for this person
                        With newTest
                            .CompletionState = "Not Completed"
                            .Data = tData
                            .Date = Date.Now
                            ' Named with _productTitle, as TestStatus does.
                            .Name = _productTitle
                            .PersonId = Person.Id
                        End With

                        _context.AddToTests(newTest)

                    End If

                End If

                ' One save commits the person edits, the test update or new test, and anything
                ' TestStatus left pending; the form then closes with Cancelled still False.
                _context.SaveChanges()

                Me.Close()
            Else
                ' The transparent layer covers the form while the message is up; UnblockPersonForm
                ' removes it when the message form closes.
                BlockMouse()

                Dim messageForm As New MessageBoxForm(msg, Me.Text, MessageBoxButtons.OK, Color.Red, Color.Red, Color.Wheat, MessageBoxForm.MessageBoxIcon.Warning, False)

                AddHandler messageForm.FormClosed, AddressOf UnblockPersonForm
                messageForm.ShowDialog(Me)
            End If

        Catch ex As Exception
            ' Any exception from validation, queries or saving goes to ExceptionHandler; Close is
            ' not reached, so the form stays open.
            Dim handler As New ExceptionHandler()
            handler.HandleError(Me, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns "|password=" followed by "UseDOB" or the typed password; the leading pipe is part of
    ''' the string.
    ''' </summary>
    Private Function GetData() As String
        Dim data As String = "|password="

        If UseAsPasswordCheckBox.Checked Then
            data &= "UseDOB"
        Else
            data &= PasswordTextBox.Text
        End If

        Return data

    End Function

    ''' <summary>
    ''' True when strictly more than 1,095 days (three 365-day years) lie between dob and onDate,
    ''' time of day included. Example: a birth 1,096 days back passes, one exactly 1,095 days back
    ''' at the same time fails; three calendar years spanning a leap day are 1,096 days and pass.
    ''' </summary>
    Public Function ValidAge(ByVal dob As Date, ByVal onDate As Date) As Boolean

        If (onDate.Subtract(dob).TotalDays > 1095) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Leaving the picker with a date under three years shows the warning and pulls focus back to
    ''' the picker.
    ''' </summary>
    Private Sub DobDateTimePicker_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DobDateTimePicker.LostFocus

        If Not ValidAge(DobDateTimePicker.Value, Now) Then
            Dim msg As String = "Invalid date of birth!|Please enter a date of birth of 3 years or older.||"

            Dim messageForm As New MessageBoxForm(msg, Me.Text, MessageBoxButtons.OK, Color.Red, Color.Red, Color.Wheat, MessageBoxForm.MessageBoxIcon.Warning, False)

            messageForm.ShowDialog(Me)

            DobDateTimePicker.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Turns AgeString's "years:months" into the label text, dropping the month's leading zero:
    ''' "11:06" becomes "11Y 6M".
    ''' </summary>
    Private Sub dtpDob_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DobDateTimePicker.ValueChanged
        Dim age As String = AgeString(DobDateTimePicker.Value)
        lblAge.Text = age.Split(":"c)(0) & "Y " & CType(age.Split(":"c)(1), Integer).ToString("#0") & "M"
    End Sub

    ''' <summary>
    ''' FormClosed handler attached in the OK path; it ends the mouse block for that message.
    ''' </summary>
    Private Sub UnblockPersonForm(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        UnblockMouse()
    End Sub

    ''' <summary>
    ''' Only a left press starts a drag; the stored offsets keep the cursor at the same spot on the
    ''' form while it moves.
    ''' </summary>
    Private Sub lfrMain_TitleBarMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            _drag = True
            _mouseX = Cursor.Position.X - Me.Left
            _mouseY = Cursor.Position.Y - Me.Top
        Else
            _drag = False
        End If
    End Sub

    ''' <summary>
    ''' Example: pressing 40 px right of and 10 px below the form's corner, then moving the cursor
    ''' to (500, 300), puts the form at Left 460, Top 290.
    ''' </summary>
    Private Sub lfrMain_TitleBarMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseMove
        ' Drag form around screen
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If _drag Then
                Me.Top = Cursor.Position.Y - _mouseY
                Me.Left = Cursor.Position.X - _mouseX
            End If
        End If
    End Sub

    ''' <summary>
    ''' While on top, the transparent layer sits over the controls and takes the clicks; Opacity is
    ''' set to 1 on both block and unblock.
    ''' </summary>
    Private Sub BlockMouse()
        Me.Opacity = 1
        BlockTransparentLayer.BringToFront()
    End Sub

    Private Sub UnblockMouse()
        Me.Opacity = 1
        BlockTransparentLayer.SendToBack()
    End Sub

    ''' <summary>
    ''' Keeps the password box enabled only while the DOB option is unticked.
    ''' </summary>
    Private Sub UseAsPasswordCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UseAsPasswordCheckBox.Click
        PasswordTextBox.Enabled = Not UseAsPasswordCheckBox.Checked
    End Sub


    ''' <summary>
    ''' Each input control repeats the Add/Edit F1 mapping so help opens from whichever control has
    ''' focus.
    ''' </summary>
    Private Sub FirstNameTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FirstNameTextBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub LastNameTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LastNameTextBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub GenderComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GenderComboBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub DobDateTimePicker_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DobDateTimePicker.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub UseAsPasswordCheckBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UseAsPasswordCheckBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub PasswordTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PasswordTextBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub ClassComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ClassComboBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub ReferenceTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ReferenceTextBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub CountingRecallCheckBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CountingRecallCheckBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub PatternRecallCheckBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PatternRecallCheckBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub WordRecallCheckBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles WordRecallCheckBox.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The buttons carry the mapping too, so F1 works after tabbing onto them.
    ''' </summary>
    Private Sub OkButton_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OkButton.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    Private Sub CancelButton_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CancelButton.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Select Case Me.Mode
                Case FormMode.Add
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case FormMode.Edit
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns "years:months" with months as two digits, counting completed years and months up to
    ''' Now. Example: born 15 August, now 10 March twelve years later: DateDiff gives 12 years, the
    ''' birthday is not yet reached, so 11; months are 139, minus 1 because 15 &gt; 10 gives 138,
    ''' and mod 12 gives 6, so the result is "11:06".
    ''' </summary>
    Public Function AgeString(ByVal dob As Date) As String

        ' Exception for leap year
        If dob.Month = 2 And dob.Day = 29 Then
            ' A 29 February birth is treated as 1 March so the birthday date built below exists in
            ' non-leap years.
            dob = New Date(dob.Year, 3, 1)
        End If

        'Calculate age in years and months from the difference between the dates,
        'not simply from the difference between the years
        Dim MonthAge As Integer
        Dim YearAge As Integer

        'If date to day is before dob within the year, take one off
        If Now < New Date(Now.Year, dob.Month, dob.Day) Then
            ' DateDiff by year counts calendar-year boundaries, so before this year's birthday it
            ' is one too high and is reduced.
            YearAge = DateDiff(DateInterval.Year, dob, Now()) - 1
        Else
            YearAge = DateDiff(DateInterval.Year, dob, Now())
        End If
        ' Month boundaries overcount by one when the day of birth falls later in the month than
        ' today.
        If dob.Day > Now.Day Then MonthAge = DateDiff(DateInterval.Month, dob, Now()) - 1 Else MonthAge = DateDiff(DateInterval.Month, dob, Now())
        ' A negative count, from a future date, becomes 0; otherwise only the months beyond whole
        ' years are kept.
        If MonthAge < 0 Then MonthAge = 0 Else MonthAge = MonthAge Mod 12

        'Create age string
        Return YearAge.ToString("#0") & ":" & MonthAge.ToString("00")

    End Function

End Class
