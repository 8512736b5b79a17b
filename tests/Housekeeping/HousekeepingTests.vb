Imports System.IO
Imports System.Reflection
Imports Belrirel.Applications.RecallAdministrator
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Xunit

''' <summary>
''' System housekeeping in AdministratorForm on temporary databases that the program's own start
''' prepares (run under xvfb-run). Dialogs are driven from a timer while they run modally.
''' </summary>
<Collection("Windows Forms")>
Public Class HousekeepingTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random folder under the temporary path, so the databases and
    ''' archives of different tests never meet. Dispose removes the folder.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _form As AdministratorForm
    ''' <summary>
    ''' This holds the first exception raised inside a dialog step. An exception thrown in a timer
    ''' tick during a modal dialog would not reach the test, so ThrowFailure rethrows this one once
    ''' the dialog has returned.
    ''' </summary>
    Private _failure As Exception

    Public Sub New()
        ' The program's start points the shared _connectionString at main.db in this folder. Data,
        ' Names, AddPeople and the form all work through that connection string.
        StartUp("main.db")
        _form = New AdministratorForm()
        ' The private archive directory is sent into the test folder before any archive operation
        ' runs.
        GetType(AdministratorForm).GetField("baseArchiveDirectory", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(_form, Path.Combine(_folder, "Archives"))
        ' Both private checks run here as they would at the form's start. The scramble and archive
        ' tests rely on what they set, and the merge test repeats them after it switches database.
        Invoke("CheckScrambleKey")
        Invoke("CheckScrambleState")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Dispose()
        If Directory.Exists(_folder) Then Directory.Delete(_folder, True)
    End Sub

    Private Sub StartUp(ByVal database As String)
        ' The provider name goes before the pipe and the SQLite data source after it.
        Program.StartUp("Mono.Data.Sqlite|Data Source=" & Path.Combine(_folder, database))
    End Sub

    Private Function Invoke(ByVal name As String, ParamArray args As Object()) As Object
        ' A wrong name makes GetMethod return Nothing, and the call then throws, so a renamed
        ' private method fails the test.
        Return GetType(AdministratorForm).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_form, args)
    End Function

    Private Function Field(ByVal name As String) As Object
        Return GetType(AdministratorForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(_form)
    End Function

    Private Shared Function Find(ByVal form As Form, ByVal name As String) As Control
        ' Single throws unless exactly one control of this name exists anywhere in the form's
        ' tree.
        Return form.Controls.Find(name, True).Single()
    End Function

    Private Shared Sub Click(ByVal control As Control)
        ' The protected OnClick is called through reflection. It raises Click on labels and other
        ' controls that have no PerformClick.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs the steps on the named form once it is open, then closes it if they left it open.
    ''' Disposing the timer returned stops the wait.
    ''' </summary>
    Private Function OnOpen(ByVal name As String, ByVal steps As Action(Of Form)) As Timer
        ' The timer polls every 50 ms for the named form among the open forms.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms(name)
                If dialog Is Nothing Then Return
                ' The timer is disposed before the steps run. Steps that open further modal
                ' dialogs then cannot re-enter this tick, so each dialog is handled once.
                timer.Dispose()
                Try
                    steps(dialog)
                Catch ex As Exception
                    ' Only the first failure is kept, since later ones usually follow from it.
                    If _failure Is Nothing Then _failure = ex
                End Try
                ' Closing a dialog the steps left open lets the modal call in the test return
                ' instead of waiting forever.
                If Not dialog.IsDisposed Then dialog.Close()
            End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>
    ''' Clicks the dialog's OK and returns the warning it shows then, or Nothing.
    ''' </summary>
    Private Function ClickOk(ByVal dialog As Form) As String
        Dim warning As String = Nothing
        Dim closings = 0
        ' This counts FormClosing events while OK is clicked, so the closing can be checked
        ' against whether a warning appeared.
        Dim closing As FormClosingEventHandler = Sub() closings += 1
        AddHandler dialog.FormClosing, closing
        ' A refused entry opens a message box. A nested poller reads its label, and OnOpen then
        ' closes the box.
        Dim timer = OnOpen("MessageBoxForm", Sub(box) warning = Find(box, "MessageLabel").Text)
        Click(Find(dialog, "OkButton"))
        ' When OK was accepted, no box appears, so disposing the poller stops its wait.
        timer.Dispose()
        RemoveHandler dialog.FormClosing, closing
        ' A refused entry leaves the dialog open for another try; an accepted one closes it.
        Assert.Equal(If(warning Is Nothing, 1, 0), closings)
        Return warning
    End Function

    Private Sub ThrowFailure()
        ' The original exception is wrapped as the inner exception, so its stack trace survives.
        If _failure IsNot Nothing Then Throw New Exception(_failure.Message, _failure)
    End Sub

    Private Shared Function Data(ByVal name As String) As String
        ' A new context on each call reads what is saved in the database at that moment. Single
        ' throws unless exactly one resource has the name.
        Return New Context(_connectionString).Resources.Single(Function(r) r.Name = name).Data
    End Function

    Private Shared Function Names() As String()
        ' The names come in the order the query returns them, and the tests compare them position
        ' by position.
        Return New Context(_connectionString).People.Select(Function(p) p.FirstName & " " & p.LastName).ToArray()
    End Function

    <Fact>
    Public Sub ChangedPasswordLogsInAndAWrongConfirmationIsRefused()
        Dim warning As String = Nothing
        OnOpen("ChangePasswordForm",
            Sub(dialog)
                Find(dialog, "NewPasswordTextBox").Text = "apple7"
                Find(dialog, "ConfirmNewPasswordTextBox").Text = "apple8"
                warning = ClickOk(dialog)
                ' After the refused confirmation, the stored password is still the seeded empty
                ' value.
                Assert.Equal("Password=", Data("TelvoRia.Administrator.Password"))
                Find(dialog, "ConfirmNewPasswordTextBox").Text = "apple7"
                Assert.Null(ClickOk(dialog))
            End Sub)
        ' The click opens the dialog modally. OnOpen's timer drives the dialog, and the click
        ' returns once it closes.
        Click(_form.ChangePasswordHotLabel)
        ThrowFailure()
        Assert.StartsWith("Invalid password confirmation!", warning)
        ' Only a salted hash of the password is stored.
        Assert.Matches("^Password=[0-9A-F]{32}:[0-9A-F]{64}$", Data("TelvoRia.Administrator.Password"))

        ' The login checks the typed password against the stored hash, so it proves the accepted
        ' password was kept.
        Using login As New LoginConfirmationForm()
            OnOpen("LoginConfirmationForm",
                Sub(dialog)
                    Find(dialog, "PasswordTextBox").Text = "apple7"
                    Click(Find(dialog, "LoginButton"))
                End Sub)
            Assert.Equal(DialogResult.OK, login.ShowDialog())
        End Using
        ThrowFailure()
    End Sub

    <Fact>
    Public Sub ScrambleKeyChangeRefusesAWrongConfirmationAndTakesTheNewKey()
        Dim warning As String = Nothing
        Dim focused As String = Nothing
        OnOpen("ChangeScrambleKeyForm",
            Sub(dialog)
                Find(dialog, "NewPasswordTextBox").Text = "orchard1"
                Find(dialog, "ConfirmNewPasswordTextBox").Text = "orchard2"
                warning = ClickOk(dialog)
                ' This walks ActiveControl down through nested containers, for example form to
                ' panel to text box, and stops at the first control that is not a container. That
                ' control holds the focus.
                Dim active As Control = dialog
                Do While TypeOf active Is ContainerControl
                    active = CType(active, ContainerControl).ActiveControl
                Loop
                focused = active.Name
                Find(dialog, "ConfirmNewPasswordTextBox").Text = "orchard1"
                Assert.Null(ClickOk(dialog))
            End Sub)
        Click(_form.ChangeScrambleKeyHotLabel)
        ThrowFailure()
        Assert.StartsWith("Invalid scramble key confirmation!", warning)
        Assert.Equal("ConfirmNewPasswordTextBox", focused)
        ' The key is stored and held with a leading "$" before the typed text, so "orchard1"
        ' becomes "$orchard1".
        Assert.Equal("$orchard1", Data("TelvoRia.ScrambleKey"))
        Assert.Equal("$orchard1", Field("_scrambleKey"))
    End Sub

    Private Shared Sub AddPeople(ParamArray names As String())
        Dim context As New Context(_connectionString)
        For Each name In names
            ' Each name splits at the spaces into first and last name. Words after the second are
            ' dropped, and a name with no space throws.
            context.People.AddObject(New Person(name.Split(" "c)(0), name.Split(" "c)(1), #5/1/2010#, "R1") With {.Gender = "Female", .Class = "3A"})
        Next
        context.SaveChanges()
    End Sub

    <Fact>
    Public Sub NamesScrambleAndUnscrambleBackToTheOriginals()
        Dim originals = {"Ann-Marie O'Neil", "Zoë Lee"}
        AddPeople(originals)

        Click(_form.ScrambleStudentNamesHotLabel)
        Dim scrambled = Names()
        ' The check goes letter by letter. Each ASCII letter must change and keep its case, for
        ' example the "A" of "Ann-Marie" becomes another capital. The hyphen, apostrophe, space
        ' and "ë" stay where they were.
        For i = 0 To originals.Length - 1
            For j = 0 To originals(i).Length - 1
                Dim c = originals(i)(j)
                If (c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "a"c AndAlso c <= "z"c) Then
                    Assert.NotEqual(c, scrambled(i)(j))
                    Assert.Equal(Char.IsUpper(c), Char.IsUpper(scrambled(i)(j)))
                Else
                    Assert.Equal(c, scrambled(i)(j))
                End If
            Next
        Next
        Assert.Equal("Scrambled", Data("TelvoRia.ScrambleState"))
        Assert.Equal("2 student names scrambled.", _form.StatusLabel.Text)
        ' While names are scrambled, only Unscramble is enabled, and both Scramble and the key
        ' change are blocked.
        Assert.Equal({False, True, False}, {_form.ScrambleStudentNamesHotLabel.Enabled, _form.UnscrambleStudentNamesHotLabel.Enabled, _form.ChangeScrambleKeyHotLabel.Enabled})

        Click(_form.UnscrambleStudentNamesHotLabel)
        Assert.Equal(originals, Names())
        Assert.Equal("Unscrambled", Data("TelvoRia.ScrambleState"))
        Assert.Equal({True, False, True}, {_form.ScrambleStudentNamesHotLabel.Enabled, _form.UnscrambleStudentNamesHotLabel.Enabled, _form.ChangeScrambleKeyHotLabel.Enabled})
    End Sub

    <Fact>
    Public Sub ArchiveIsSavedLoadedAndMergedIntoAnotherDatabaseWithTheRightCounts()
        AddPeople("Ann Lee", "Ben Cho")
        Dim context As New Context(_connectionString)
        Dim test = New Test("Belrirel Recall", "", #3/1/2024#, #3/2/2024#, "Completed")
        test.Results.Add(New Result("WordRecall", "Score=1", #3/2/2024#))
        test.Results.Add(New Result("PatternRecall", "Score=2", #3/2/2024#))
        context.People.First().Tests.Add(test)
        context.SaveChanges()
        ' The names are scrambled before archiving, so the archive carries scrambled names.
        Click(_form.ScrambleStudentNamesHotLabel)

        Dim archives = Path.Combine(_folder, "Archives")
        Dim archive = Path.Combine(archives, "2024.db")
        Directory.CreateDirectory(archives)
        Invoke("SaveArchive", archive)
        ' The saved archive is a byte-for-byte copy of main.db.
        Assert.Equal(File.ReadAllBytes(Path.Combine(_folder, "main.db")), File.ReadAllBytes(archive))
        Assert.Equal("Archive 2024.db saved.", _form.StatusLabel.Text)

        File.WriteAllText(Path.Combine(archives, "notes.db"), "no database")
        ' A file that is not a database is refused with an exception, and the connection stays on
        ' main.db.
        Assert.ThrowsAny(Of Exception)(Sub() Invoke("LoadArchive", Path.Combine(archives, "notes.db")))
        Assert.EndsWith("main.db", _connectionString)
        ' Loading switches the shared connection string to the archive and remembers its file
        ' name.
        Invoke("LoadArchive", archive)
        Assert.EndsWith("2024.db", _connectionString)
        Assert.Equal(archive, Field("_loadedArchiveFileName"))
        Assert.Equal("Archive 2024.db loaded: 2 students.", _form.StatusLabel.Text)
        ' Unscramble is enabled because the loaded archive holds scrambled names.
        Assert.True(_form.UnscrambleStudentNamesHotLabel.Enabled)
        ' Saving over the archive that is currently loaded keeps its two people.
        Invoke("SaveArchive", archive)
        Assert.Equal(2, New Context(_connectionString).People.Count())

        ' Another database with its own key, unscrambled, that has Ann already but not her test.
        StartUp("other.db")
        AddPeople("Ann Lee", "Cy Park")
        Invoke("CheckScrambleKey")
        Invoke("CheckScrambleState")
        ' The first person is already present, so only the second is added: 1 student. Her test
        ' and its 2 results are added too. The added name arrives unscrambled even though the
        ' archive's names were scrambled.
        Invoke("MergeArchive", archive)
        Assert.Equal("Merged 2024.db: 1 students, 1 tests, 2 results added.", _form.StatusLabel.Text)
        Assert.Equal({"Ann Lee", "Cy Park", "Ben Cho"}, Names())
        Assert.Equal(2, New Context(_connectionString).People.First().Tests.Single().Results.Count)
        ' A second merge of the same archive adds no rows, so repeated merges leave no duplicates.
        Invoke("MergeArchive", archive)
        Assert.Equal("Merged 2024.db: 0 students, 0 tests, 0 results added.", _form.StatusLabel.Text)
    End Sub

    <Fact>
    Public Sub LicenceResetShowsTheStoredSettingsAndKeepsThemWhenCancelled()
        Dim context As New Context(_connectionString)
        context.Resources.Single(Function(r) r.Name = "TelvoRia.Activation").Data = "Licencee=Ann Lee|SerialNumber=SN-1"
        context.SaveChanges()
        Dim licencee As String = Nothing
        OnOpen("ActivationForm",
            Sub(dialog)
                licencee = Find(dialog, "LicenceeTextBox").Text
                Click(Find(dialog, "OnlineCancelButtonLabel"))
            End Sub)
        Click(_form.ResetLicenseInformationHotLabel)
        ThrowFailure()
        Assert.Equal("Ann Lee", licencee)
        ' Cancelling the activation dialog leaves the stored activation data exactly as it was.
        Assert.Equal("Licencee=Ann Lee|SerialNumber=SN-1", Data("TelvoRia.Activation"))
    End Sub

End Class
