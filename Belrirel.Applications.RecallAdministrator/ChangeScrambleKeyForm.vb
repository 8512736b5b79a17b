' Lets the user enter and confirm a new scramble key, then validates it and stores it as the
' "TelvoRia.ScrambleKey" resource through the form's own database context, creating that resource
' if it does not exist. OkButton_Click runs validation, then either saves and closes or shows a
' warning box. While the warning box is open, a transparent layer is brought to the front, and the
' box's FormClosed handler sends it back again. The title-bar mouse handlers let the user drag the
' form: mouse down stores the cursor's offset from the form, and mouse move reapplies that offset.
Imports Belrirel.Libraries.Data.EDMs

Public Class ChangeScrambleKeyForm

#Region "Class Variables"
    ''' <summary>
    ''' Created with the form, using _connectionString from outside this class; it tracks the
    ''' fetched or added resource until SaveChanges.
    ''' </summary>
    Private _database As New BelrirelMain.Context(_connectionString)
    Private _scrambleKey As String
    ''' <summary>
    ''' Set False only after a successful save; cancelling and failed validation both set it True.
    ''' </summary>
    Private _cancelCloseForm As Boolean = True
    Private _drag As Boolean
    Private _mouseX As Integer
    Private _mouseY As Integer
#End Region

#Region "Properties"
    ''' <summary>
    ''' After a successful OK, this holds the stored value, including its leading "$".
    ''' </summary>
    Public Property ScrambleKey() As String
        Get
            Return _scrambleKey
        End Get
        Set(ByVal value As String)
            _scrambleKey = value
        End Set
    End Property
#End Region

#Region "Public Methods"
    Private Sub ChangeScrambleKeyForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub ChangeScrambleKeyForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '   Set Title
        MainCleanFrame.Title = String.Format(MainCleanFrame.Title, _applicationTitle)
        Text = MainCleanFrame.Title
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        _cancelCloseForm = True
        Close()
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Dim errorString As String = ""
        ' Each failing check overwrites errorString, so only the last one is shown: a mismatch
        ' beats an empty key, and an empty key beats a short one.
        If NewPasswordTextBox.Text.Length < 7 Then
            errorString = "Scramble key is too short!|Please enter your new scramble key with 7 or more characters.||"
            NewPasswordTextBox.Focus()
        End If

        ' ToList loads every resource before filtering in memory. SingleOrDefault gives Nothing
        ' when no entry exists and throws if more than one has this name.
        Dim scrambleKeyEntry = (From resource In _database.Resources.ToList
                                Where resource.Name = "TelvoRia.ScrambleKey"
                                Select resource).SingleOrDefault

        '   Validate the entry form
        If NewPasswordTextBox.Text = "" Then
            errorString = "Missing new scramble key!|Please enter your new scramble key.||"
            NewPasswordTextBox.Focus()
        End If
        If ConfirmNewPasswordTextBox.Text <> NewPasswordTextBox.Text Then
            errorString = "Invalid scramble key confirmation!|Please confirm your new scramble key.||"
            ConfirmNewPasswordTextBox.Focus()
        End If
        ' Only a valid key is taken; the entry is added when none exists.
        If errorString = "" Then
            If IsNothing(scrambleKeyEntry) Then
                scrambleKeyEntry = New BelrirelMain.Resource("TelvoRia.ScrambleKey", "")
                _database.Resources.AddObject(scrambleKeyEntry)
            End If
            ' The key is stored with a "$" prefix, so "abcdefg" is saved and exposed as
            ' "$abcdefg".
            scrambleKeyEntry.Data = "$" & NewPasswordTextBox.Text
            _scrambleKey = scrambleKeyEntry.Data
        End If

        If errorString = "" Then
            ' Persists either the newly added resource or the changed Data of the existing one.
            _database.SaveChanges()

            '   Valid Entry
            _cancelCloseForm = False
            Close()
        Else
            BlockMouse()
            Dim messageBoxForm As MessageBoxForm = New MessageBoxForm(errorString, Text, MessageBoxButtons.OK, Color.Red, Color.Red, Color.White, MessageBoxForm.MessageBoxIcon.Warning, False)
            AddHandler messageBoxForm.FormClosed, AddressOf UnblockChangeScrambleKeyForm
            ' ShowDialog blocks until the box closes, and by then its FormClosed handler has
            ' already unblocked the form.
            messageBoxForm.ShowDialog(Me)
            _cancelCloseForm = True
        End If
    End Sub

    Private Sub UnblockChangeScrambleKeyForm(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        UnblockMouse()
    End Sub

    Private Sub CleanFrameMain_TitleBarMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseDown
        If e.Button = MouseButtons.Left Then
            _drag = True
            ' With the cursor at X 500 and Left 300, _mouseX is 200. Moving the cursor to 550 then
            ' puts Left at 350.
            _mouseX = Windows.Forms.Cursor.Position.X - Left
            _mouseY = Windows.Forms.Cursor.Position.Y - Top
        Else
            _drag = False
        End If
    End Sub

    Private Sub CleanFrameMain_TitleBarMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseMove
        If e.Button = MouseButtons.Left Then
            If _drag Then
                Top = Windows.Forms.Cursor.Position.Y - _mouseY
                Left = Windows.Forms.Cursor.Position.X - _mouseX
            End If
        End If
    End Sub

    Private Sub BlockMouse()
        ' Both block and unblock keep Opacity at 1; only the layer's z-order changes.
        Opacity = 1
        BlockTransparentLayer.BringToFront()
    End Sub

    Private Sub UnblockMouse()
        Opacity = 1
        BlockTransparentLayer.SendToBack()
    End Sub

#End Region

End Class
