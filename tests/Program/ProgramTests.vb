Imports System.IO
Imports System.Reflection
Imports Belrirel.Applications
Imports Belrirel.Applications.RecallAdministrator
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Xunit

''' <summary>
''' The program's start and its windows, on a fresh database file in a temporary folder (run under
''' xvfb-run).
''' </summary>
<Collection("Windows Forms")>
Public Class ProgramTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _database As String

    Public Sub New()
        Directory.CreateDirectory(_folder)
        ' The connection string is kept so the test can open contexts and start the program again
        ' on the same file.
        _database = "Mono.Data.Sqlite|Data Source=" & Path.Combine(_folder, "BelrirelMain.db")
        Program.StartUp(_database)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Reload drops the window size a test set, so the next test starts from the stored
        ' settings.
        RecallAdministrator.My.MySettings.Default.Reload()
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>
    ''' Runs the step on the message loop every 100 ms until it returns True, closing any message
    ''' box it finds first and handing its text to the next step (a step posts its clicks, as Mono
    ''' runs no tick inside another). A failing or endless run closes every form and fails the test.
    ''' </summary>
    Private Shared Sub RunSteps(ByVal start As Action, ByVal [step] As Func(Of String, Boolean))
        Dim failure As Exception = Nothing
        Dim ticks = 0
        Dim message As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' The ticks are counted so a run that never finishes stops after about ten
                ' seconds.
                ticks += 1
                Try
                    Dim box = Application.OpenForms("MessageBoxForm")
                    If box IsNot Nothing Then
                        ' The message is read late-bound from the box before it is closed. It is
                        ' then passed to each later step until another box appears.
                        message = CType(box, Object).Message
                        box.Close()
                    ElseIf [step](message) Then
                        timer.Stop()
                    End If
                    ' More than 100 ticks, about ten seconds at 100 ms, counts as an endless run.
                    If ticks > 100 Then Throw New TimeoutException()
                Catch ex As Exception
                    failure = ex
                    timer.Stop()
                    ' The open forms are copied to a list first, because closing a form changes
                    ' the collection. Closing them lets the blocked start call return.
                    For Each form In Application.OpenForms.Cast(Of Form).ToList()
                        form.Close()
                    Next
                End Try
            End Sub
        timer.Start()
        ' start blocks in its modal loop while the timer drives the steps.
        start()
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception("step failed", failure)
    End Sub

    Private Shared Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
        ' DoEvents runs the layout and visibility changes the click queued before the test asserts
        ' on them.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub StartSeedsTheFirstRowsOnceAndRunsInTrialWhateverCodeIsStored()
        Dim context As New Context(_database)
        ' A fresh start seeds exactly these six resources, listed here in name order.
        Assert.Equal({"TelvoRia.Activation", "TelvoRia.Administrator.Password", "TelvoRia.CountingRecall", "TelvoRia.PatternRecall", "TelvoRia.ScrambleKey", "TelvoRia.WordRecall"},
                     (From r In context.Resources Select r.Name Order By Name).ToArray())
        Assert.Equal(ApplicationModes.Trial, Mode)

        ' A stored serial and activation code do not make the program activated. The start again
        ' leaves six rows and puts Mode back to Trial.
        context.Resources.First(Function(r) r.Name = "TelvoRia.Activation").Data = "SerialNumber=1234|ActivationCode=ABCD-EFGH-1234"
        context.SaveChanges()
        Mode = ApplicationModes.Activated
        Program.StartUp(_database)
        Assert.Equal(6, New Context(_database).Resources.Count())
        Assert.Equal(ApplicationModes.Trial, Mode)
    End Sub

    <Fact>
    Public Sub TheOfferOfActivationCanBeSkippedAndTheProgramStaysInTrial()
        Dim offered = False
        RunSteps(AddressOf Program.OfferActivation,
                 Function(message)
                     Dim form = Application.OpenForms("ActivationForm")
                     If form Is Nothing Then Return False
                     offered = True
                     ' The click is posted with BeginInvoke, so it runs after this tick returns.
                     form.BeginInvoke(New Action(Sub() Click(form.Controls.Find("OnlineSkipButtonLabel", True).Single())))
                     Return True
                 End Function)
        Assert.True(offered)
        Assert.Equal(ApplicationModes.Trial, Mode)
        ' Skipping leaves both activation fields empty.
        Assert.Equal("SerialNumber=|ActivationCode=", New Context(_database).Resources.First(Function(r) r.Name = "TelvoRia.Activation").Data)
    End Sub

    <Fact>
    Public Sub ModalLoginWarnsOnAWrongPasswordAndAcceptsTheRightOne()
        Dim warning As String = Nothing
        Dim result As DialogResult
        Using login As New LoginConfirmationForm()
            RunSteps(Sub() result = login.ShowDialog(),
                     Function(message)
                         warning = message
                         ' With no message yet, a wrong password is typed. After the warning has
                         ' been closed, an empty entry is clicked, and it matches the seeded empty
                         ' password.
                         login.PasswordTextBox.Text = If(message Is Nothing, "wrong", "")
                         login.BeginInvoke(New Action(AddressOf login.LoginButton.PerformClick))
                         ' Returning True after the second click ends the steps, and ShowDialog
                         ' gives OK.
                         Return message IsNot Nothing
                     End Function)
        End Using
        Assert.StartsWith("Invalid Password!", warning)
        Assert.Equal(DialogResult.OK, result)
    End Sub

    <Fact>
    Public Sub AdministratorWindowOpensInTrialAtItsKeptSizeSwitchesSectionsInsideItAndFitsTheFilterRow()
        RecallAdministrator.My.MySettings.Default.Width = 900
        RecallAdministrator.My.MySettings.Default.Height = 650
        Using form As New AdministratorForm()
            form.Show()
            Application.DoEvents()
            Assert.True(form.Visible)
            Assert.StartsWith("Demonstration Mode", form.DemoLabel.Text)
            Assert.False(form.TableLayoutPanel1.Visible)

            Dim sections = {form.InformationCleanFrame, form.RegisterCleanFrame, form.ReportCleanFrame, form.SystemHouseKeepingCleanFrame}
            Dim options = {form.InformationHotLabel, form.PersonRegisterHotLabel, form.ReportsHotLabel, form.SystemHousekeepingHotLabel}
            For Each width In {900, 800}
                form.Width = width
                Application.DoEvents()
                ' Each section is visited and the order comes back to the first, so only the
                ' clicked section shows after any switch.
                For Each index In {1, 2, 3, 0, 1}
                    Click(options(index))
                    Assert.Equal({index}, Enumerable.Range(0, 4).Where(Function(i) sections(i).Visible))
                    ' A section sits at 232 by 44, with its width 240 less than the form's and its
                    ' height 650 − 80 = 570. At width 900 it is 660 wide.
                    Assert.Equal(New Rectangle(232, 44, width - 240, 650 - 80), sections(index).Bounds)
                Next
                ' The count label ends 8 pixels from the frame's edge, and the filter box ends 8
                ' pixels left of the label, at both widths.
                Assert.Equal(form.RegisterCleanFrame.ClientSize.Width - 8, form.RegisterCountLabel.Right)
                Assert.Equal(form.RegisterCountLabel.Left - 8, form.RegisterFilterTextBox.Right)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SelectPersonFormGivesTheChosenPerson()
        Dim context As New Context(_database)
        For Each lastName In {"Smith", "Jones"}
            context.People.AddObject(New Person("Ann", lastName, #1/1/2005#, "") With {.Gender = "F", .Class = "1A", .Active = True})
        Next
        context.SaveChanges()
        Using form As New SelectPersonForm()
            form.Show()
            ' The people are listed as "Last, First" in last-name order, so Jones comes before
            ' Smith. OK stays disabled until one is chosen.
            Assert.Equal({"Jones, Ann", "Smith, Ann"}, form.PeopleListBox.Items.Cast(Of String)())
            Assert.False(form.OkButton.Enabled)
            form.PeopleListBox.SelectedIndex = 1
            Assert.True(form.OkButton.Enabled)
            Assert.Equal("Smith", form.SelectedPerson.LastName)
        End Using
    End Sub

    <Fact>
    Public Sub MessageBoxShowsTheErrorIcon()
        Using box As New MessageBoxForm("Failed.", "Title", MessageBoxButtons.OK, Color.Red, Color.Red, Color.White, MessageBoxForm.MessageBoxIcon.Error)
            ' Child index 0 puts the error icon at the front of its container's z-order.
            Assert.Equal(0, box.ErrorPictureBox.Parent.Controls.GetChildIndex(box.ErrorPictureBox))
        End Using
    End Sub

End Class
