Imports System.IO
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Xunit

Public Class ContextTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random folder, so databases never meet; Dispose deletes it
    ''' with its contents.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _connectionString As String = "Mono.Data.Sqlite|Data Source=" & Path.Combine(_folder, "main.db")

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(_folder) Then Directory.Delete(_folder, True)
    End Sub

    Private Shared Function NewPerson(firstName As String) As Person
        ' Every person shares these fields; only the first name differs.
        Return New Person(firstName, "Lee", #5/1/2010#, "R1") With {.Gender = "Female", .Class = "3A"}
    End Function

    Private Shared Function OpenTest(state As String) As Test
        Return New Test("Belrirel Recall", "CountingRecall=|PatternRecall=|WordRecall=", Date.Now, Nothing, state)
    End Function

    <Fact>
    Public Sub PersonAndTestAddedThroughPersonTestsComeBackFromANewContext()
        Dim context As New Context(_connectionString)
        ' Making the Context alone is expected to create the database file.
        Assert.True(File.Exists(Path.Combine(_folder, "main.db")))
        Assert.Equal(0, context.People.Count())

        Dim person = NewPerson("Ann")
        person.Tests.Add(OpenTest("Not Completed"))
        context.People.AddObject(person)
        ' Two rows: the person and the test reached through its Tests collection.
        Assert.Equal(2, context.SaveChanges())

        ' A new Context reads from the file, not from the objects the first one holds.
        Dim loaded = New Context(_connectionString).People.Single()
        Assert.Equal(person.Id, loaded.Id)
        Assert.Equal(#5/1/2010#, loaded.Dob)
        Assert.Equal("Not Completed", loaded.Tests.Single().CompletionState)
        ' PersonId is expected to be filled from the relationship, not set by hand.
        Assert.Equal(loaded.Id, loaded.Tests.Single().PersonId)
    End Sub

    <Fact>
    Public Sub ChangedFieldAndResultAddedThroughTestResultsAreSaved()
        ' As PersonForm adds a student: the person is saved first, then a test with its new Id.
        Dim context As New Context(_connectionString)
        Dim person = NewPerson("Ann")
        context.People.AddObject(person)
        context.SaveChanges()
        Dim added = OpenTest("Not Completed")
        ' The Id comes from the save above, so the test row gets a person that exists.
        added.PersonId = person.Id
        context.AddToTests(added)
        context.SaveChanges()

        ' As the test menu records a finished section.
        context = New Context(_connectionString)
        Dim test = (From t In context.Tests Where t.PersonId = person.Id AndAlso t.CompletionState = "Not Completed").Single()
        test.Data = SetPipeSeparatedValue(test.Data, "WordRecall", "2024/01/02 03:04:05")
        ' The context hands back the same instance for the same row, so the unsaved change shows
        ' in later queries.
        Assert.Same(test, context.Tests.Single(Function(t) t.Id = test.Id))
        Assert.Equal(test.Data, context.Tests.Single().Data)
        context.SaveChanges()
        test.Results.Add(New Result("Word Recall", "Raw=5", Date.Now))
        ' Only the new result is written: the data change was saved just before, and the next
        ' save, with nothing changed, writes nothing.
        Assert.Equal(1, context.SaveChanges())
        Assert.Equal(0, context.SaveChanges())

        Dim loaded = New Context(_connectionString)
        Assert.Equal("2024/01/02 03:04:05", GetPipeSeparatedValue(loaded.Tests.Single().Data, "WordRecall"))
        ' TestId is filled from the test the result was added to.
        Assert.Equal(test.Id, loaded.Results.Single().TestId)
        Assert.Equal("Raw=5", loaded.Tests.Single().Results.Single().Data)
    End Sub

    <Fact>
    Public Sub QueriesByResourceNameAndByPersonAndCompletionStateReturnTheRightRows()
        Dim context As New Context(_connectionString)
        context.Resources.AddObject(New Resource("TelvoRia.Activation", "SerialNumber=1"))
        context.Resources.AddObject(New Resource("TelvoRia.WordRecall", "a|b"))
        Dim ann = NewPerson("Ann"), bob = NewPerson("Bob")
        ann.Tests.Add(OpenTest("Completed"))
        ann.Tests.Add(OpenTest("Not Completed"))
        bob.Tests.Add(OpenTest("Not Completed"))
        context.People.AddObject(ann)
        context.People.AddObject(bob)
        context.SaveChanges()

        context = New Context(_connectionString)
        Dim resources = From r In context.Resources Where r.Name = "TelvoRia.WordRecall"
        Assert.Equal("a|b", resources.Single().Data)
        Dim open = (From t In context.Tests Where t.PersonId = ann.Id AndAlso t.CompletionState = "Not Completed" Select t).ToList()
        ' The saved tests of ann got their Ids back, so the open one can be matched by Id.
        Assert.Equal(ann.Tests.Single(Function(t) t.CompletionState = "Not Completed").Id, open.Single().Id)
        Assert.Equal(3, context.Tests.Count())
    End Sub

    <Fact>
    Public Sub TestOfAnUnknownPersonFailsAndNothingOfThatSaveIsWritten()
        Dim context As New Context(_connectionString)
        context.People.AddObject(NewPerson("Ann"))
        context.AddToTests(New Test With {.Name = "Belrirel Recall", .PersonId = 99})
        ' No person has Id 99, so this save must fail.
        Assert.ThrowsAny(Of Exception)(Sub() context.SaveChanges())
        ' The person added in the same save is not written either: the save is all or nothing.
        Assert.Empty(New Context(_connectionString).People)
    End Sub

End Class
