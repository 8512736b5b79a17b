Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

''' <summary>
''' Chooses one of the people in the register. OK closes the form with the chosen person in
''' SelectedPerson; Exit ends the program.
''' </summary>
Public Class SelectPersonForm

    ''' <summary>
    ''' Kept in the same order as the list box items, so an item's index is also the person's index
    ''' here.
    ''' </summary>
    Private _people As List(Of Person)

    Friend ReadOnly Property SelectedPerson As Person
        Get
            ' SelectedIndex is -1 when nothing is selected, which gives Nothing.
            Return If(PeopleListBox.SelectedIndex < 0, Nothing, _people(PeopleListBox.SelectedIndex))
        End Get
    End Property

    Private Sub SelectPersonForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MainCleanFrame.Title = String.Format(MainCleanFrame.Title, _applicationTitle)
        Me.Text = MainCleanFrame.Title
        Me.Cursor = _pointer.Cursor
        ' Sorted by last name, then first name. The items below are added in that order, which
        ' keeps the indices aligned.
        _people = (From p In New Context(_connectionString).People Order By p.LastName, p.FirstName).ToList()
        PeopleListBox.Items.AddRange((From p In _people Select p.LastName & ", " & p.FirstName).ToArray())
    End Sub

    Private Sub PeopleListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeopleListBox.SelectedIndexChanged
        ' OK is enabled only while a person is selected.
        OkButton.Enabled = (PeopleListBox.SelectedIndex >= 0)
    End Sub

    Private Sub ExitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        ' This ends the whole program, not just this form.
        Application.Exit()
    End Sub

End Class
