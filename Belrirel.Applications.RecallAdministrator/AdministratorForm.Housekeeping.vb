Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

''' <summary>
''' System housekeeping: the administrator password, the scramble key and the scrambled student
''' names, the database archives and the licence reset.
''' </summary>
Partial Public Class AdministratorForm

    Private Const ScrambledState As String = "Scrambled"
    Private Const UnscrambledState As String = "Unscrambled"

#Region "Password and scramble key"

    Private Sub ChangePasswordHotLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChangePasswordHotLabel.Click
        _changePasswordForm = New ChangePasswordForm()
        _changePasswordForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The form stores the new key itself; the key stored afterwards is the one in force.
    ''' </summary>
    Private Sub ChangeScrambleKeyHotLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChangeScrambleKeyHotLabel.Click
        Dim changeScrambleKeyForm As New ChangeScrambleKeyForm()
        changeScrambleKeyForm.ShowDialog(Me)
        CheckScrambleKey()
    End Sub

    ''' <summary>
    ''' Reads the scramble key into _scrambleKey. A database with no key or an empty one gets a new
    ''' random key, so that names can be scrambled and ChangeScrambleKeyForm finds an entry to change.
    ''' </summary>
    Private Sub CheckScrambleKey()
        Dim context = New Context(_connectionString)
        Dim scrambleKey = GetResource(context, "TelvoRia.ScrambleKey")
        If scrambleKey Is Nothing Then
            scrambleKey = New Resource("TelvoRia.ScrambleKey", "")
            context.Resources.AddObject(scrambleKey)
        End If
        If String.IsNullOrEmpty(scrambleKey.Data) Then
            scrambleKey.Data = "$" & Guid.NewGuid().ToString("N")
            context.SaveChanges()
        End If
        _scrambleKey = scrambleKey.Data
    End Sub

    ''' <summary>
    ''' Reads whether the student names are scrambled into _scrambleState.
    ''' </summary>
    Private Sub CheckScrambleState()
        _scrambleState = GetScrambleState(New Context(_connectionString))
    End Sub

    ''' <summary>
    ''' Offers the scramble while the names are plain and the unscramble while they are scrambled. The
    ''' key changes only while the names are plain, so scrambled names always go back with their key.
    ''' </summary>
    Private Sub SetScrambleState()
        ScrambleStudentNamesHotLabel.Enabled = (_scrambleState <> ScrambledState)
        UnscrambleStudentNamesHotLabel.Enabled = (_scrambleState = ScrambledState)
        ChangeScrambleKeyHotLabel.Enabled = (_scrambleState <> ScrambledState)
    End Sub

    Private Sub ScrambleStudentNamesHotLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ScrambleStudentNamesHotLabel.Click
        ScrambleStudentNames(ScrambledState, 1)
    End Sub

    Private Sub UnscrambleStudentNamesHotLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnscrambleStudentNamesHotLabel.Click
        ScrambleStudentNames(UnscrambledState, -1)
    End Sub

    ''' <summary>
    ''' Turns every student's first and last name with the scramble key (direction 1 scrambles, -1
    ''' unscrambles) and stores the names with the new state in one save.
    ''' </summary>
    Private Sub ScrambleStudentNames(ByVal state As String, ByVal direction As Integer)
        Dim context = New Context(_connectionString)
        Dim people = context.People.ToList()
        Dim action = If(direction > 0, "Scrambling", "Unscrambling")
        For i = 0 To people.Count - 1
            ShowProgress(String.Format("{0} student names...", action), i, people.Count)
            people(i).FirstName = ScrambleText(people(i).FirstName, _scrambleKey, direction)
            people(i).LastName = ScrambleText(people(i).LastName, _scrambleKey, direction)
        Next

        Dim scrambleState = GetResource(context, "TelvoRia.ScrambleState")
        If scrambleState Is Nothing Then
            context.Resources.AddObject(New Resource("TelvoRia.ScrambleState", state))
        Else
            scrambleState.Data = state
        End If
        context.SaveChanges()

        _scrambleState = state
        ShowProgress(String.Format("{0} student names {1}.", people.Count, state.ToLower()), people.Count, people.Count)
        SetScrambleState()
        RefreshLists()
    End Sub

    ''' <summary>
    ''' Shifts each letter A-Z or a-z of the text along the alphabet by 1 to 25 places, as the key's
    ''' character at the same place gives (the key repeats), keeping its case; other characters stay.
    ''' Direction -1 shifts back, so the same key gives the text back; direction 0 leaves it.
    ''' </summary>
    Private Shared Function ScrambleText(ByVal text As String, ByVal key As String, ByVal direction As Integer) As String
        If direction = 0 OrElse String.IsNullOrEmpty(text) Then Return text

        Dim characters = text.ToCharArray()
        For i = 0 To characters.Length - 1
            Dim first = AscW(If(Char.IsUpper(characters(i)), "A"c, "a"c))
            Dim position = AscW(characters(i)) - first
            If position >= 0 AndAlso position < 26 Then
                Dim shift = AscW(key(i Mod key.Length)) Mod 25 + 1
                characters(i) = ChrW(first + (position + direction * shift + 26) Mod 26)
            End If
        Next
        Return New String(characters)
    End Function

    Private Shared Function GetScrambleState(ByVal context As Context) As String
        Dim scrambleState = GetResource(context, "TelvoRia.ScrambleState")
        Return If(scrambleState Is Nothing OrElse scrambleState.Data <> ScrambledState, UnscrambledState, ScrambledState)
    End Function

    Private Shared Function GetResource(ByVal context As Context, ByVal name As String) As Resource
        Return context.Resources.SingleOrDefault(Function(r) r.Name = name)
    End Function

#End Region

#Region "Archives"

    Private Sub SaveArchiveHotLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveArchiveHotLabel.Click
        Try
            IO.Directory.CreateDirectory(baseArchiveDirectory)
            SaveDialog.InitialDirectory = baseArchiveDirectory
            SaveDialog.Filter = ArchiveFilter(GetDatabaseFileName(_connectionString))
            SaveDialog.FileName = String.Empty
            If SaveDialog.ShowDialog(Me) = DialogResult.OK Then SaveArchive(SaveDialog.FileName)
        Catch ex As Exception
            HandleHousekeepingError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current database file to the archive file, showing the progress. The file in use
    ''' (a loaded archive) already holds the current data, so saving onto it copies nothing.
    ''' </summary>
    Private Sub SaveArchive(ByVal archiveFileName As String)
        Dim name = IO.Path.GetFileName(archiveFileName)
        Dim databaseFileName = GetDatabaseFileName(_connectionString)
        If IO.Path.GetFullPath(archiveFileName) <> IO.Path.GetFullPath(databaseFileName) Then
            Using source = IO.File.OpenRead(databaseFileName), target = IO.File.Create(archiveFileName)
                Dim buffer(65535) As Byte
                Dim count = source.Read(buffer, 0, buffer.Length)
                While count > 0
                    ShowProgress(String.Format("Saving archive {0}...", name), CInt(source.Position \ 1024), CInt(source.Length \ 1024) + 1)
                    target.Write(buffer, 0, count)
                    count = source.Read(buffer, 0, buffer.Length)
                End While
            End Using
        End If
        ShowProgress(String.Format("Archive {0} saved.", name), 1, 1)
    End Sub

    Private Sub LoadArchiveHotLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadArchiveHotLabel.Click
        Try
            Dim archiveFileName = AskArchiveFileName("Load database archive")
            If archiveFileName IsNot Nothing Then LoadArchive(archiveFileName)
        Catch ex As Exception
            HandleHousekeepingError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the archive the current data: every window works on it from now on. It is read first, so
    ''' a file that is no database leaves the current data as it was. The scramble key and state are
    ''' the archive's own.
    ''' </summary>
    Private Sub LoadArchive(ByVal archiveFileName As String)
        Dim name = IO.Path.GetFileName(archiveFileName)
        ShowProgress(String.Format("Loading archive {0}...", name), 0, 1)
        Dim connectionString = GetArchiveConnectionString(archiveFileName)
        Dim students = New Context(connectionString).People.Count()

        _connectionString = connectionString
        _loadedArchiveFileName = archiveFileName
        CheckScrambleKey()
        CheckScrambleState()
        SetScrambleState()
        RefreshLists()
        ShowProgress(String.Format("Archive {0} loaded: {1} students.", name, students), 1, 1)
    End Sub

    Private Sub MergeDatabaseArchiveHotLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MergeDatabaseArchiveHotLabel.Click
        Try
            Dim archiveFileName = AskArchiveFileName("Merge database archive")
            If archiveFileName IsNot Nothing Then MergeArchive(archiveFileName)
        Catch ex As Exception
            HandleHousekeepingError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the archive's students with their tests and results to the current database. A student
    ''' with the same names and date of birth is already here: only the tests they lack (by name and
    ''' date) are added to them. Names come over in the current database's scramble state.
    ''' </summary>
    Private Sub MergeArchive(ByVal archiveFileName As String)
        Dim archive = New Context(GetArchiveConnectionString(archiveFileName))
        Dim unscramble = If(GetScrambleState(archive) = ScrambledState, -1, 0)
        Dim archiveKey = If(unscramble = 0, Nothing, GetResource(archive, "TelvoRia.ScrambleKey").Data)
        Dim scramble = If(_scrambleState = ScrambledState, 1, 0)
        Dim context = New Context(_connectionString)
        Dim people = context.People.ToList()
        Dim archivePeople = archive.People.ToList()
        Dim students = 0, tests = 0, results = 0

        For i = 0 To archivePeople.Count - 1
            ShowProgress(String.Format("Merging archive {0}...", IO.Path.GetFileName(archiveFileName)), i, archivePeople.Count)
            Dim archivePerson = archivePeople(i)
            Dim firstName = ScrambleText(ScrambleText(archivePerson.FirstName, archiveKey, unscramble), _scrambleKey, scramble)
            Dim lastName = ScrambleText(ScrambleText(archivePerson.LastName, archiveKey, unscramble), _scrambleKey, scramble)
            Dim person = people.FirstOrDefault(Function(p) p.FirstName = firstName AndAlso p.LastName = lastName AndAlso p.Dob = archivePerson.Dob)
            If person Is Nothing Then
                person = New Person(firstName, lastName, archivePerson.Dob, archivePerson.Reference) With {
                    .Gender = archivePerson.Gender, .Class = archivePerson.Class, .Data = archivePerson.Data, .Active = archivePerson.Active}
                context.People.AddObject(person)
                people.Add(person)
                students += 1
            End If
            For Each archiveTest In archivePerson.Tests.ToList()
                If person.Tests.Any(Function(t) t.Name = archiveTest.Name AndAlso t.Date = archiveTest.Date) Then Continue For
                Dim test = New Test(archiveTest.Name, archiveTest.Data, archiveTest.Date, archiveTest.CompletionDate, archiveTest.CompletionState)
                person.Tests.Add(test)
                tests += 1
                For Each archiveResult In archiveTest.Results.ToList()
                    test.Results.Add(New Result(archiveResult.Name, archiveResult.Data, archiveResult.Date))
                    results += 1
                Next
            Next
        Next
        context.SaveChanges()

        RefreshLists()
        ShowProgress(String.Format("Merged {0}: {1} students, {2} tests, {3} results added.", IO.Path.GetFileName(archiveFileName), students, tests, results), 1, 1)
    End Sub

    ''' <summary>
    ''' Asks for an archive file in the archive folder; Nothing when the user cancels.
    ''' </summary>
    Private Function AskArchiveFileName(ByVal title As String) As String
        IO.Directory.CreateDirectory(baseArchiveDirectory)
        OpenDialog.Title = title
        OpenDialog.InitialDirectory = baseArchiveDirectory
        OpenDialog.Filter = ArchiveFilter(GetDatabaseFileName(_connectionString))
        OpenDialog.FileName = String.Empty
        Return If(OpenDialog.ShowDialog(Me) = DialogResult.OK, OpenDialog.FileName, Nothing)
    End Function

    Private Shared Function ArchiveFilter(ByVal databaseFileName As String) As String
        Dim extension = IO.Path.GetExtension(databaseFileName)
        Return String.Format("Database Archive (*{0})|*{0}", extension)
    End Function

    ''' <summary>
    ''' The database file that the "provider|provider connection string" connection string names.
    ''' </summary>
    Private Shared Function GetDatabaseFileName(ByVal connectionString As String) As String
        Dim builder As New Common.DbConnectionStringBuilder()
        builder.ConnectionString = connectionString.Split(New Char() {"|"c}, 2)(1)
        Return CStr(builder("Data Source"))
    End Function

    ''' <summary>
    ''' The current connection string with the archive file in place of the database file.
    ''' </summary>
    Private Shared Function GetArchiveConnectionString(ByVal archiveFileName As String) As String
        Dim parts = _connectionString.Split(New Char() {"|"c}, 2)
        Dim builder As New Common.DbConnectionStringBuilder()
        builder.ConnectionString = parts(1)
        builder("Data Source") = archiveFileName
        Return parts(0) & "|" & builder.ConnectionString
    End Function

#End Region

    ''' <summary>
    ''' Shows the security library's activation form with the stored activation settings and stores what it hands back.
    ''' </summary>
    Private Sub ResetLicenseInformationHotLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetLicenseInformationHotLabel.Click
        Try
            Dim context = New Context(_connectionString)
            Dim activation = GetResource(context, "TelvoRia.Activation")
            Dim result = Belrirel.Libraries.Security.ShowActivationForm(_productTitle, activation.Data, GetClientId())
            If result IsNot Nothing AndAlso Not result.StartsWith("error") AndAlso result <> "skipped" Then
                activation.Data = result
                context.SaveChanges()
                ShowLicenceInformation()
            End If
        Catch ex As Exception
            HandleHousekeepingError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The register and, outside Trial (which shows a fixed sample), the report list show the names
    ''' as they now are.
    ''' </summary>
    Private Sub RefreshLists()
        PopulateRegisterDataListView()
        If Mode <> ApplicationModes.Trial Then PopulateReportComboListBox()
    End Sub

    Private Sub HandleHousekeepingError(ByVal ex As Exception)
        ShowProgress("Ready", 1, 1)
        Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
        exceptionHandler.HandleError(Me, ex)
    End Sub

    ''' <summary>
    ''' Shows the text and, while value is below maximum, the progress bar at value.
    ''' </summary>
    Private Sub ShowProgress(ByVal text As String, ByVal value As Integer, ByVal maximum As Integer)
        StatusLabel.Text = text
        ProgressProgressBar.Maximum = Math.Max(maximum, 1)
        ProgressProgressBar.Value = Math.Min(Math.Max(value, 0), ProgressProgressBar.Maximum)
        ProgressProgressBar.Visible = value < maximum
        StatusLabel.Refresh()
        ProgressProgressBar.Refresh()
    End Sub

End Class
