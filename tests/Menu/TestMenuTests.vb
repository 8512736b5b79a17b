Imports System.IO
Imports System.Reflection
Imports Belrirel.Applications.RecallAdministrator
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Xunit

''' <summary>
''' AdministratorForm's test menu button where the WPF menu cannot run, on a temporary database
''' (run under xvfb-run).
''' </summary>
<Collection("Windows Forms")>
Public Class TestMenuTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(_folder)
        Program.StartUp("Mono.Data.Sqlite|Data Source=" & Path.Combine(_folder, "main.db"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>Clicks the button and returns the text of the message box it brings up, closing it.</summary>
    Private Shared Function ClickForMessage(ByVal button As ToolStripButton) As String
        Dim message As String = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim box = Application.OpenForms("MessageBoxForm")
                If box Is Nothing Then Return
                message = CType(box, Object).Message
                box.Close()
            End Sub
        timer.Start()
        button.PerformClick()
        timer.Dispose()
        Return message
    End Function

    <Fact>
    Public Sub TestMenuNeedsAStudentAndItsFailureLeavesTheWindowAsItWas()
        Dim context As New Context(_connectionString)
        Dim person As New Person("Ann", "Lee", #5/1/2015#, "R1") With {.Gender = "Female", .Class = "3A"}
        context.People.AddObject(person)
        context.SaveChanges()

        Using form As New AdministratorForm()
            form.Show()
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            GetType(AdministratorForm).GetMethod("Option_Click", flags).Invoke(form, {form.PersonRegisterHotLabel, EventArgs.Empty})
            Dim personId = GetType(AdministratorForm).GetField("_personId", flags)

            personId.SetValue(form, 0)
            Assert.StartsWith("No student selected!", ClickForMessage(form.TestMenuButton))

            ' Loading the WPF menu fails here; the click handler hands the failure to the exception
            ' handler (whose box cannot open in the test host) and the window carries on.
            personId.SetValue(form, person.Id)
            ClickForMessage(form.TestMenuButton)
            Assert.False(form.TestMenuElementHost.Visible)
            Assert.Null(GetType(AdministratorForm).GetField("_menu", flags).GetValue(form))
            Assert.True(form.Visible)
        End Using
    End Sub

End Class
