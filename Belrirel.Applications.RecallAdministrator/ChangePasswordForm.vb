Imports Belrirel.Libraries.Data.EDMs
Imports System.Windows.Forms

''' <summary>
''' Lets the administrator change the stored administrator password, kept as one named resource row
''' in the main data context. Pressing OK reads that row and checks the typed current password
''' against the hashed value in its pipe-separated data. It then checks that the new password and
''' its confirmation agree and are long enough, and only then writes a new hash and saves. On any
''' failure, a transparent layer blocks the form while a warning dialog is open, and the dialog's
''' close event removes it. Dragging the custom title bar moves the window, and F1 opens help topic
''' "30".
''' </summary>
Public Class ChangePasswordForm

#Region " Member Variables "

    ''' <summary>
    ''' One context lives for the whole form, so the row changed in OkButton_Click is tracked by the
    ''' same instance whose SaveChanges writes it.
    ''' </summary>
    Private _database As New BelrirelMain.Context(_connectionString)
    ''' <summary>
    ''' Set only by a left-button press on the title bar; the move handler acts only while it is
    ''' set.
    ''' </summary>
    Private _drag As Boolean
    Private _mouseX As Integer
    Private _mouseY As Integer

#End Region

#Region " Form Events "

    Private Sub ChangePasswordForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode.Equals(Keys.F1) Then

            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "30")

        End If

    End Sub

    Private Sub ChangePasswordForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Title holds a format placeholder that is filled with the application title once, and the
        ' window caption is copied from the result.
        MainCleanFrame.Title = String.Format(MainCleanFrame.Title, _applicationTitle)

        Me.Text = MainCleanFrame.Title

    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click

        Me.Close()

    End Sub

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click

        Dim result As String = ""
        ' The filter runs in memory over every resource row after ToList, not in the database.
        Dim administratorPassword = _
                    (From resource As BelrirelMain.Resource In _database.Resources.ToList() _
                       Where resource.Name = "TelvoRia.Administrator.Password" _
                    Select resource).SingleOrDefault()

        'Validation for current password
        If PasswordMatches(GetPipeSeparatedValue(administratorPassword.Data, "Password"), CurrentPasswordTextBox.Text) Then

            'Validation for new password
            If NewPasswordTextBox.Text = ConfirmNewPasswordTextBox.Text Then

                ' The length is counted in characters, so "abc" is rejected and "abcd" is
                ' accepted.
                If NewPasswordTextBox.Text.Length < 4 Then

                    result = "Password must be 4 characters or more!|Please enter your new password.||"
                    NewPasswordTextBox.Focus()

                Else

                    administratorPassword = _
                        (From resource As BelrirelMain.Resource In _database.Resources.ToList() _
                           Where resource.Name = "TelvoRia.Administrator.Password" _
                        Select resource).SingleOrDefault()

                    ' The whole data string is replaced, so it ends up holding only the "Password"
                    ' entry with the new hash.
                    administratorPassword.Data = String.Format("Password={0}", HashPassword(NewPasswordTextBox.Text))

                    _database.SaveChanges()

                    Me.Close()

                End If

            Else

                If NewPasswordTextBox.Text = "" Then

                    result = "Missing new password!|Please enter your new password.||"
                    NewPasswordTextBox.Focus()

                End If

                ' This check runs after the empty check and overwrites its message and focus, so
                ' empty new text with a non-empty confirmation shows only the confirmation
                ' message.
                If ConfirmNewPasswordTextBox.Text <> NewPasswordTextBox.Text Then

                    result = "Invalid password confirmation!|Please confirm your new password.||"
                    ConfirmNewPasswordTextBox.Focus()

                End If

            End If

        Else

            If CurrentPasswordTextBox.Text = "" Then

                result = "Missing current password!|Please enter your current password.||"
                CurrentPasswordTextBox.Focus()

            ElseIf Not PasswordMatches(GetPipeSeparatedValue(administratorPassword.Data, "Password"), CurrentPasswordTextBox.Text) Then

                result = "The current password is wrong!|Please try again.||"
                CurrentPasswordTextBox.Focus()

            End If

        End If

        ' An empty result means either the save succeeded and the form closed, or no message was
        ' set.
        If result <> "" Then

            BlockMouse()

            Dim messageBoxForm As MessageBoxForm = New MessageBoxForm(result, Me.Text, MessageBoxButtons.OK, _
                                                 Color.Red, Color.Red, Color.White, _
                                                 MessageBoxForm.MessageBoxIcon.Warning, False)
            ' The handler is attached before the modal ShowDialog call so that closing the warning
            ' removes the blocking layer.
            AddHandler messageBoxForm.FormClosed, AddressOf UnblockChangePasswordForm
            messageBoxForm.ShowDialog(Me)

        End If

    End Sub

    Private Sub UnblockChangePasswordForm(ByVal sender As Object, ByVal e As FormClosedEventArgs)

        UnblockMouse()

    End Sub

#End Region

#Region " CleanFrame Events "

    Private Sub CleanFrameMain_TitleBarMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Left Then

            _drag = True
            ' This stores the cursor's offset from the form's top-left corner. With the cursor at
            ' (500,300), Left 400 and Top 250, the offset is (100,50).
            _mouseX = Cursor.Position.X - Left
            _mouseY = Cursor.Position.Y - Top

        Else

            _drag = False

        End If

    End Sub

    Private Sub CleanFrameMain_TitleBarMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseMove

        If e.Button = System.Windows.Forms.MouseButtons.Left Then

            If _drag Then

                ' Keeping the stored offset, a cursor at (520,310) moves the form to Left 420 and
                ' Top 260.
                Top = Cursor.Position.Y - _mouseY
                Left = Cursor.Position.X - _mouseX

            End If

        End If

    End Sub

#End Region

#Region " Private Methods "

    Private Sub BlockMouse()

        Opacity = 1

        ' With the layer in front, clicks on the form's controls are stopped while the warning
        ' dialog is shown.
        BlockTransparentLayer.BringToFront()

    End Sub

    Private Sub UnblockMouse()

        Opacity = 1

        BlockTransparentLayer.SendToBack()

    End Sub

#End Region

    ''' <summary>
    ''' Each text box repeats the form's F1 handling, so help opens whichever control has focus.
    ''' </summary>
    Private Sub CurrentPasswordTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CurrentPasswordTextBox.KeyDown

        If e.KeyCode.Equals(Keys.F1) Then

            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "30")

        End If

    End Sub

    Private Sub NewPasswordTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NewPasswordTextBox.KeyDown

        If e.KeyCode.Equals(Keys.F1) Then

            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "30")

        End If

    End Sub

    Private Sub ConfirmNewPasswordTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ConfirmNewPasswordTextBox.KeyDown

        If e.KeyCode.Equals(Keys.F1) Then

            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "30")

        End If

    End Sub

End Class
