Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Belrirel.Libraries.Logging

''' <summary>
''' A class is only the Class value that its students hold ("None" for no class), so renaming a
''' class rewrites that value on each of its students and removing it sets theirs to "None".
''' </summary>
Public Class ClassManagerForm
    ''' <summary>
    ''' Drag state shared by the two title bar handlers: whether a left-button drag is under way and
    ''' the cursor's offset from the form's top-left corner.
    ''' </summary>
    Private _drag As Boolean
    Private _mouseX As Integer
    Private _mouseY As Integer

    Private Sub ClassManagerForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The designer title is used as a format string, so a {0} in it becomes the application
        ' title.
        MainCleanFrame.Title = String.Format(MainCleanFrame.Title, _applicationTitle)
        Me.Text = MainCleanFrame.Title

        PopulateClassListBox()
    End Sub

    Private Sub ClassManagerForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "25")
        End If
    End Sub

    Private Sub PopulateClassListBox()
        Dim context As New Context(_connectionString)

        ' People are loaded in full before filtering, and empty and "None" are left out because
        ' both mean no class. For example, classes "B", "A", "None", "B" list as A, B.
        ClassListBox.DataSource = (From p In context.People.ToList() Where p.Class <> "" AndAlso p.Class <> "None" Select p.Class).Distinct().OrderBy(Function(c) c).ToList()
    End Sub

    Private Sub RenameButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RenameButton.Click
        Dim msg As String = ""

        ' Both checks run. When both fail, the second message replaces the first, so the warning
        ' and focus go to the class list.
        If ClassNameTextBox.Text.Trim() = "" Then
            msg = "Missing class name!|Please enter the new name of the class.||"
            ClassNameTextBox.Focus()
        End If

        If ClassListBox.SelectedItem Is Nothing Then
            msg = "No class selected!|Please select the class to rename.||"
            ClassListBox.Focus()
        End If

        If msg = "" Then
            ' The new name is trimmed. Renaming to a class that already exists merges the two,
            ' since the list shows distinct values.
            SetClass(ClassListBox.SelectedItem.ToString(), ClassNameTextBox.Text.Trim())
            ClassNameTextBox.Text = ""
        Else
            ShowWarning(msg)
        End If
    End Sub

    Private Sub RemoveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveButton.Click
        If ClassListBox.SelectedItem Is Nothing Then
            ShowWarning("No class selected!|Please select the class to remove.||")
            Exit Sub
        End If

        Dim messageForm As New MessageBoxForm(String.Format("Remove the class {0}?|Its students will be left without a class.|Do you wish to continue?||", ClassListBox.SelectedItem), Me.Text, MessageBoxButtons.OKCancel, Color.Red, Color.Red, Color.White)
        messageForm.ShowDialog(Me)

        If messageForm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Removing is a rename to "None", which the list filters out, so the class disappears
            ' from it.
            SetClass(ClassListBox.SelectedItem.ToString(), "None")
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SetClass(ByVal oldClass As String, ByVal newClass As String)
        Try
            Dim context As New Context(_connectionString)

            ' Only exact matches of oldClass change. The matches are read into a list before
            ' editing, and one SaveChanges writes them all together.
            For Each person In (From p In context.People Where p.Class = oldClass Select p).ToList()
                person.Class = newClass
            Next

            context.SaveChanges()

            ' The list is refreshed only after a successful save. On an exception the handler
            ' reports it and the list stays as it was.
            PopulateClassListBox()
        Catch ex As Exception
            Dim handler As New ExceptionHandler()
            handler.HandleError(Me, ex)
        End Try
    End Sub

    Private Sub ShowWarning(ByVal msg As String)
        ' The layer sits in front only while the warning is shown, and goes back once ShowDialog
        ' returns.
        BlockTransparentLayer.BringToFront()

        Dim messageForm As New MessageBoxForm(msg, Me.Text, MessageBoxButtons.OK, Color.Red, Color.Red, Color.White, MessageBoxForm.MessageBoxIcon.Warning, False)
        messageForm.ShowDialog(Me)

        BlockTransparentLayer.SendToBack()
    End Sub

    Private Sub MainCleanFrame_TitleBarMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            _drag = True
            ' The offset lets the form keep its place under the cursor instead of jumping its
            ' corner to it.
            _mouseX = Cursor.Position.X - Me.Left
            _mouseY = Cursor.Position.Y - Me.Top
        Else
            _drag = False
        End If
    End Sub

    Private Sub MainCleanFrame_TitleBarMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseMove
        ' The form moves only while the left button is still held and the drag began with a left
        ' press.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso _drag Then
            Me.Top = Cursor.Position.Y - _mouseY
            Me.Left = Cursor.Position.X - _mouseX
        End If
    End Sub

End Class
