Imports Belrirel.Controls.WinForms
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Belrirel.Applications.RecallAdministrator.Helpers
Imports Belrirel.Libraries.Logging

''' <summary>
''' A borderless confirmation dialog asks for the administrator password, compares it with the value
''' stored in a database resource, and closes with OK on a match. On a mismatch it raises a
''' transparent layer over the form while a warning dialog is open, and lowers it again from that
''' dialog's FormClosed handler. The title bar handlers move the window by remembering the cursor's
''' offset from the form's top-left corner at press time. F1 on the form or on any of its controls
''' opens help topic 6.
''' </summary>
Public Class LoginConfirmationForm

#Region " Class Level Member Variables "

    ''' <summary>
    ''' Created along with the form from the shared connection string, and read only by the login
    ''' lookup.
    ''' </summary>
    Private _database As New Context(_connectionString)
    ''' <summary>
    ''' True only after a left-button press on the title bar, so move events without that press
    ''' leave the form where it is.
    ''' </summary>
    Private _drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's left edge at press time; with the cursor at X 500 and Left at
    ''' 420 it is 80.
    ''' </summary>
    Private _mouseX As Integer
    Private _mouseY As Integer

#End Region


#Region " Overrides "

    Private Sub LoginConfirmationForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            'No Context Sensitive help for this form - use Content.
            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "6")
        End If
    End Sub

#End Region

#Region " Events "

    Private Sub LoginForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set Titles
        Me.MainCleanFrame.Title = String.Format(Me.MainCleanFrame.Title, _applicationTitle)
        Me.Text = Me.MainCleanFrame.Title
        Me.Cursor = _pointer.Cursor
    End Sub

    Private Sub ExitButton_Click(sender As Object, e As System.EventArgs) Handles ExitButton.Click
        Application.Exit()
    End Sub

    Private Sub LoginButton_Click(sender As Object, e As System.EventArgs) Handles LoginButton.Click
        'Login to the database
        Try
            ' ToList runs before Where, so every resource row is loaded and the name filter is
            ' applied in memory.
            Dim resources = (From r In _database.Resources _
                            .ToList
                             Where r.Name = "TelvoRia.Administrator.Password"
                             Select r).ToList

            ' The stored Data holds pipe-separated values, and only its Password entry is compared
            ' with the typed text.
            If PasswordMatches(GetPipeSeparatedValue(resources.FirstOrDefault.Data, "Password"), Me.PasswordTextBox.Text) Then
                ' An OK result tells the caller that showed this dialog that the password was
                ' accepted.
                Me.DialogResult = DialogResult.OK
                Me.Close()
                Exit Sub
            End If

            'Failed to login - Output Warning.
            BlockMouse()
            ' The layer raised just before this keeps clicks off the form until the warning's
            ' FormClosed handler lowers it.
            Dim warningForm As New MessageBoxForm
            AddHandler warningForm.FormClosed, AddressOf UnblockLoginConfirmationForm
            With warningForm
                .buttons = MessageBoxButtons.OK
                .Title = Me.Text
                .ForeColor = Color.Red
                .TitleBackColor = Color.Red
                .TitleForeColor = Color.White
                .MessageIcon = MessageBoxForm.MessageBoxIcon.Warning
                .Message = "Invalid Password!|Please re-enter your administrator password.||"
            End With
            warningForm.ShowDialog(Me)
            ' ShowDialog returns only after the warning closes, so disposing it here is the last
            ' use.
            warningForm.Dispose()

        Catch ex As Exception
            ' Any failure in the lookup or comparison goes to ExceptionHandler instead of leaving
            ' the click handler.
            Dim exceptionHandler As New ExceptionHandler
            exceptionHandler.HandleError(Me, ex)
        End Try
    End Sub

    Private Sub UnblockLoginConfirmationForm(sender As Object, e As FormClosedEventArgs)
        UnblockMouse()
    End Sub
    Private Sub CleanFrameMain_TitleBarMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseDown

        If e.Button = MouseButtons.Left Then
            _drag = True
            _mouseX = Cursor.Position.X - Me.Left
            _mouseY = Cursor.Position.Y - Me.Top
        Else
            _drag = False
        End If

    End Sub

    Private Sub CleanFrameMain_TitleBarMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseMove

        If e.Button = MouseButtons.Left AndAlso _drag Then

            ' The new position is the cursor minus the stored offset, so with offset 80 and the
            ' cursor now at X 600, Left becomes 520 and the grab point stays under the pointer.
            Me.Top = Cursor.Position.Y - _mouseY
            Me.Left = Cursor.Position.X - _mouseX

        End If

    End Sub

#End Region

#Region " Private methods "

    Private Sub BlockMouse()

        Me.Opacity = 1
        ' In front of the other controls the layer takes mouse input in their place, and
        ' UnblockMouse sends it back behind them.
        Me.BlockTransparentLayer.BringToFront()

    End Sub

    Private Sub UnblockMouse()

        Me.Opacity = 1
        Me.BlockTransparentLayer.SendToBack()

    End Sub

#Region " Free Standing Help - What's this help for specific controls on the form "

    ''' <summary>
    ''' Catches F1 while the text box has focus and opens the same topic as the form-level handler.
    ''' </summary>
    Private Sub PasswordTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles PasswordTextBox.KeyDown

        If e.KeyCode.Equals(Keys.F1) Then
            'No Context Sensitive help for this form - use Content.
            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "6")
        End If

    End Sub

    Private Sub LoginButton_KeyDown(sender As Object, e As KeyEventArgs) Handles LoginButton.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            'No Context Sensitive help for this form - use Content.
            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "6")
        End If
    End Sub
    Private Sub ExitButton_KeyDown(sender As Object, e As KeyEventArgs) Handles ExitButton.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then
            'No Context Sensitive help for this form - use Content.
            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "6")
        End If
    End Sub

#End Region

#End Region

End Class
