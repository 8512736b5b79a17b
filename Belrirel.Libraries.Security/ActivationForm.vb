''' <summary>
''' A dialog that gathers licensee details and a serial number, tries to activate online through an
''' Activation object, and falls back to an offline panel where an activation code is typed in by
''' hand. Three stacked panels (online, offline, completed) take turns at the front, and only the
''' front one is enabled. Accepted values are written into the pipe-separated _activationSettings
''' string, which is handed back through ExitResult on success. Online results come back through the
''' ActivateResult event into RegisterResult. Focus-driven instruction text is detached during
''' validation so that moving focus to a bad field does not overwrite the red error message.
''' </summary>
Friend Class ActivationForm
    ''' <summary>
    ''' Settings string passed in by the caller, rewritten with SetPipeSeparatedValue as fields are
    ''' accepted, and returned whole through ExitResult after a successful activation.
    ''' </summary>
    Private _activationSettings As String
    ''' <summary>
    ''' Created with the form, and its ActivateResult event is routed to RegisterResult in the
    ''' constructor.
    ''' </summary>
    Private _activation As Activation = New Activation
    ''' <summary>
    ''' Sent with online activation, listed in the offline details, and used as the product key for
    ''' ValidateActivationCode.
    ''' </summary>
    Private _clientId As String
    Private _product As String
    ''' <summary>
    ''' Last text box that received focus, recorded by TextBoxFocusInstruction and given focus back
    ''' after a drag on the title bar.
    ''' </summary>
    Private _currentFocusControl As Control

    ''' <summary>
    ''' Stays Nothing unless a button path sets it: the updated settings string after activation,
    ''' "error: cancelled" or "skipped".
    ''' </summary>
    Public Property ExitResult As String

    Public Sub New(product As String, activationSettings As String, clientId As String)

        InitializeComponent()  ' This call is required by the Windows Form Designer.

        _product = product
        _activationSettings = activationSettings
        _clientId = clientId

        Application.EnableVisualStyles()

        ' The result handler must be attached before any Register click can call Activate, so it
        ' is wired in the constructor rather than in Load.
        AddHandler _activation.ActivateResult, AddressOf RegisterResult

        'Add event handlers for text changed so the red border created by
        'error checking, is removed if the user makes changes to fix the
        'incorrect value
        AddHandler LicenceeTextBox.TextChanged, AddressOf TextChangedHandler
        AddHandler InstitutionTextBox.TextChanged, AddressOf TextChangedHandler
        AddHandler PostcodeTextBox.TextChanged, AddressOf TextChangedHandler
        AddHandler EmailTextBox.TextChanged, AddressOf TextChangedHandler
        AddHandler SerialNumberTextBox.TextChanged, AddressOf TextChangedHandler
        AddHandler ActivationCodeTextBox.TextChanged, AddressOf TextChangedHandler

        ' Seeds the focus target so a drag-bar MouseUp before any text box is entered still has a
        ' control to focus.
        _currentFocusControl = LicenceeTextBox
        LicenceeTextBox.Focus()

        ' Paired with RemoveTextBoxEnteredHandlers: every later removal is followed by a re-add,
        ' which keeps one subscription per Enter event.
        AddTextBoxEnteredHandlers()

        ' The designer text of each title is used as a format string, and its {0} placeholder
        ' receives the product name.
        TitleLabel.Text = String.Format(TitleLabel.Text, product)
        OfflineTitleLabel.Text = String.Format(OfflineTitleLabel.Text, product)
        CompletedTitleLabel.Text = String.Format(CompletedTitleLabel.Text, product)

        ' The form opens on the online panel; the other two are disabled until brought forward.
        OnlineActivationPanel.Enabled = True
        OfflineActivationPanel.Enabled = False
        ActivationCompletedPanel.Enabled = False

    End Sub

    Private Sub ActivationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'If we get this far then we really have to show something
        'Get the settings file - because we can safely assume that
        'we have one at this point
        LicenceeTextBox.Text = GetPipeSeparatedValue(_activationSettings, "Licencee")
        ' Institution is stored as "name @ postcode", so the first piece is the name and the last
        ' is the postcode, e.g. "Hill School @ AB1 2CD" gives "Hill School" and "AB1 2CD"; without
        ' the separator both boxes get the whole value.
        InstitutionTextBox.Text = GetPipeSeparatedValue(_activationSettings, "Institution").Split(New String() {" @ "}, StringSplitOptions.None).First
        PostcodeTextBox.Text = GetPipeSeparatedValue(_activationSettings, "Institution").Split(New String() {" @ "}, StringSplitOptions.None).Last
        EmailTextBox.Text = GetPipeSeparatedValue(_activationSettings, "Email")

        ' Selects the first empty detail field so the user starts where input is missing, or the
        ' serial number when all details are filled.
        If LicenceeTextBox.Text = "" Then
            LicenceeTextBox.Select()
        ElseIf InstitutionTextBox.Text = "" Then
            InstitutionTextBox.Select()
        ElseIf PostcodeTextBox.Text = "" Then
            PostcodeTextBox.Select()
        ElseIf EmailTextBox.Text = "" Then
            EmailTextBox.Select()

        Else
            'Focus on serial number textbox
            SerialNumberTextBox.Select()
        End If

        ' Raising the drag layer keeps it above the other controls so it receives the mouse events
        ' that move the borderless form.
        DragBarTransparentLayer.BringToFront()

        'Assign the event handlers
        'Add events to buttons
        OnlineActivationPanel.BringToFront()

        ' The buttons are labels, so their Click events are wired here by hand.
        AddHandler OnlineActivateButtonLabel.Click, AddressOf Register
        AddHandler OfflineActivateButtonLabel.Click, AddressOf OfflineActivate

        AddHandler OnlineCancelButtonLabel.Click, AddressOf Cancelled
        AddHandler OfflineCancelButtonLabel.Click, AddressOf Cancelled

        AddHandler OnlineSkipButtonLabel.Click, AddressOf Skipped
        AddHandler OfflineSkipButtonLabel.Click, AddressOf Skipped

    End Sub

    ''' <summary>
    ''' Checks the required fields in the order licensee, institution, serial number, while postcode
    ''' and email are optional. It stores the details, then either starts online activation, whose
    ''' answer arrives in RegisterResult, or switches to the offline panel when
    ''' GetIsNetworkAvailable reports no service.
    ''' </summary>
    Private Sub Register(ByVal sender As Object, ByVal e As EventArgs)

        'Remove focus events;
        'the textbox panels fill with black or red
        'and the instruction label type based on 
        'the control that has focus
        RemoveTextBoxEnteredHandlers()

        Try

            ' Clears any red border left by an earlier failed attempt before validating again.
            LicenceePanel.BackColor = Color.Black
            InstitutionPanel.BackColor = Color.Black
            SerialNumberPanel.BackColor = Color.Black

            InstructionLabel.BackColor = Color.Transparent
            InstructionLabel.Text = "Please wait, attempting to activate your software..."

            ' Repaints now so the wait text and reset colours appear before the work below runs on
            ' the UI thread.
            Me.Refresh()

            ' The nested checks report only the first missing required field, highlight its panel
            ' in red and move focus there.
            If LicenceeTextBox.Text <> "" Then

                If InstitutionTextBox.Text <> "" Then

                    If SerialNumberTextBox.Text <> "" Then

                        ' Details are saved before the network check so both the online and
                        ' offline paths carry them, and institution is rebuilt in the same "name @
                        ' postcode" form that Load splits.
                        _activationSettings = SetPipeSeparatedValue(_activationSettings, "Licencee", LicenceeTextBox.Text)
                        _activationSettings = SetPipeSeparatedValue(_activationSettings, "Institution", String.Format("{0} @ {1}", InstitutionTextBox.Text, PostcodeTextBox.Text))
                        _activationSettings = SetPipeSeparatedValue(_activationSettings, "Email", EmailTextBox.Text)

                        ' The wait cursor is put back to default in RegisterResult or
                        ' ShowOfflineActivation.
                        Me.Cursor = Cursors.WaitCursor

                        If GetIsNetworkAvailable(My.Settings.ProductControlServiceAddress) Then
                            _activation.Activate(SerialNumberTextBox.Text, _clientId, LicenceeTextBox.Text, String.Format("{0} @ {1}", InstitutionTextBox.Text, PostcodeTextBox.Text), EmailTextBox.Text, _product)
                        Else
                            ShowOfflineActivation()
                        End If

                    Else

                        InstructionLabel.Text = "Please enter your serial number into the serial number textbox!"
                        InstructionLabel.BackColor = Color.Red
                        SerialNumberPanel.BackColor = Color.Red

                        SerialNumberTextBox.Focus()

                    End If

                Else

                    InstructionLabel.Text = "Please enter your institution name into the institution textbox!"

                    InstructionLabel.BackColor = Color.Red
                    InstitutionPanel.BackColor = Color.Red

                    InstitutionTextBox.Focus()

                End If

            Else

                InstructionLabel.Text = "Please enter your licensee name into the licensee name textbox!"

                InstructionLabel.BackColor = Color.Red
                LicenceePanel.BackColor = Color.Red

                LicenceeTextBox.Focus()

            End If

        Catch ex As Exception
            ' Shows the message and the inner exception on separate lines, since format index 2 is
            ' the newline placed between them.
            MessageBox.Show(String.Format("{0}{2}{1}", ex.Message, ex.InnerException, Environment.NewLine), "ActivationForm.Register")
        End Try

        'Replace the focus events for controls
        'and instruction label text based on which
        'control has focus
        AddTextBoxEnteredHandlers()

    End Sub

    ''' <summary>
    ''' Validates the typed activation code against _clientId with ValidateActivationCode and
    ''' matches the returned string against known outcomes. Success moves to the completed panel and
    ''' sets ExitResult; failures mark the offline instruction label red.
    ''' </summary>
    Private Sub OfflineActivate(ByVal sender As Object, ByVal e As EventArgs)
        'Offline activation code

        If ActivationCodeTextBox.Text = "" Then

            OfflineInstructionLabel.Text = String.Format("Please enter your Activation Code. This can be obtained by contacting Belrirel Research and quoting the information shown above.", vbNewLine)
            OfflineInstructionLabel.BackColor = Color.Red
            ActivationCodePanel.BackColor = Color.Red
            ' Enter handlers are detached around Focus so TextBoxFocusInstruction does not replace
            ' the red message just set.
            RemoveTextBoxEnteredHandlers()
            ActivationCodeTextBox.Focus()
            AddTextBoxEnteredHandlers()

        Else

            Dim currentLicence As String = ActivationCodeTextBox.Text
            Dim productKey As String = _clientId
            Dim errorCode As Integer = 0
            Dim res As String = ValidateActivationCode(currentLicence, productKey, errorCode)
            Dim message As String = ""
            Dim icon As MessageBoxIcon = MessageBoxIcon.Exclamation

            Select Case res

                ' Both the serial number and the accepted code are stored, so the returned
                ' settings hold what was activated.
                Case "valid"

                    message = String.Format("{1}Your licence has been activated.{0}{0}{1}Click OK to continue.", vbCrLf, New String(" "c, 4))
                    icon = MessageBoxIcon.Information

                    _activationSettings = SetPipeSeparatedValue(_activationSettings, "SerialNumber", SerialNumberTextBox.Text)
                    _activationSettings = SetPipeSeparatedValue(_activationSettings, "ActivationCode", ActivationCodeTextBox.Text)

                    ActivationCompletedPanel.Enabled = True
                    ActivationCompletedPanel.BringToFront()
                    OfflineActivationPanel.Enabled = False

                    ExitResult = _activationSettings

                Case "error: licence expired"
                    message = String.Format("{1}Your licence has expired.{0}{0}{1}Click OK to continue.", vbCrLf, New String(" "c, 4))
                    icon = MessageBoxIcon.Exclamation

                    OfflineInstructionLabel.Text = String.Format("Your licence has expired.{0}Please contact Belrirel Research.", vbNewLine)
                    OfflineInstructionLabel.BackColor = Color.Red

                ' This case and the invalid-product case show the same text, since both mean the
                ' serial does not fit this product.
                Case "error: licence type product type mismatch"

                    OfflineInstructionLabel.Text = String.Format("This serial number is not intended for use with this Belrirel Product.{0}Please contact Belrirel Research.", vbNewLine)
                    OfflineInstructionLabel.BackColor = Color.Red

                Case "error: invalid product"

                    OfflineInstructionLabel.Text = String.Format("This serial number is not intended for use with this Belrirel Product.{0}Please contact Belrirel Research.", vbNewLine)
                    OfflineInstructionLabel.BackColor = Color.Red

                Case "error: invalid activationcode"

                    OfflineInstructionLabel.Text = String.Format("This activation code is invalid. Please contact Belrirel Research.", vbNewLine)
                    OfflineInstructionLabel.BackColor = Color.Red
                    ActivationCodePanel.BackColor = Color.Red

                ' Any unrecognised result is shown verbatim in a message box.
                Case Else

                    message = res
                    icon = MessageBoxIcon.Exclamation

            End Select

            ' Only the valid, expired and unrecognised cases set a message; the others report
            ' through the red label alone.
            If message <> "" Then
                MessageBox.Show(message, _product, MessageBoxButtons.OK, icon)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Marks the outcome as cancelled for the caller before closing.
    ''' </summary>
    Private Sub Cancelled(ByVal sender As Object, ByVal e As EventArgs)
        ExitResult = "error: cancelled"
        Close()
    End Sub

    ''' <summary>
    ''' Marks the outcome as skipped, which the caller can tell apart from a cancel.
    ''' </summary>
    Private Sub Skipped(ByVal sender As Object, ByVal e As EventArgs)


        ExitResult = "skipped"
        Close()
    End Sub

    ''' <summary>
    ''' Receives the online answer. Any string without "error:" counts as success, and the whole
    ''' string is stored as the activation code, so "0|" would be saved as ActivationCode "0|".
    ''' </summary>
    Private Sub RegisterResult(ByVal result As String)
        'Web services for activation returns this string...
        '"0|" - Success/valid licence
        '"error: licence expired" 
        '"error: invalid activationcode" 
        '"error: licence is in use" 
        '"error: licence does not exist" 
        '"error: licence type product type mismatch" 
        '"error: invalid product" 

        RemoveTextBoxEnteredHandlers()

        Dim message As String = ""
        Dim icon As MessageBoxIcon = MessageBoxIcon.Exclamation

        ' Ends the wait cursor set in Register.
        Me.Cursor = Cursors.Default

        If Not result.Contains("error:") Then

            'Success the licence is valid store activation code
            _activationSettings = SetPipeSeparatedValue(_activationSettings, "SerialNumber", SerialNumberTextBox.Text)
            _activationSettings = SetPipeSeparatedValue(_activationSettings, "ActivationCode", result)

            ActivationCompletedPanel.Enabled = True
            ActivationCompletedPanel.BringToFront()
            OnlineActivationPanel.Enabled = False

            ' ExitResult is set only on success, so closing with OK later returns the updated
            ' settings.
            ExitResult = _activationSettings

        Else

            Select Case result
                Case "error: licence expired"

                    InstructionLabel.Text = String.Format("Your licence has expired.{0}Please contact Belrirel Research.", vbNewLine)
                    InstructionLabel.BackColor = Color.Red

                Case "error: invalid activationcode"

                    InstructionLabel.Text = String.Format("Invalid activation code.{0}Please contact Belrirel Research.", vbNewLine)
                    InstructionLabel.BackColor = Color.Red


                ' Serial-related errors also redden the serial panel and refocus it, while the
                ' Enter handlers are detached so the focus change keeps this message.
                Case "error: licence is in use"

                    InstructionLabel.Text = String.Format("This serial number is already being used by another customer.{0}Please contact Belrirel Research.", vbNewLine)
                    InstructionLabel.BackColor = Color.Red
                    SerialNumberPanel.BackColor = Color.Red
                    SerialNumberTextBox.Focus()

                Case "error: licence does not exist"

                    InstructionLabel.Text = String.Format("This serial number does not exist. Please contact Belrirel Research.", vbNewLine)
                    InstructionLabel.BackColor = Color.Red
                    SerialNumberPanel.BackColor = Color.Red
                    SerialNumberTextBox.Focus()

                Case "error: licence type product type mismatch"

                    InstructionLabel.Text = String.Format("This serial number is not intended for use with this Belrirel Product.{0}Please contact Belrirel Research.", vbNewLine)
                    InstructionLabel.BackColor = Color.Red
                    SerialNumberPanel.BackColor = Color.Red
                    SerialNumberTextBox.Focus()

                Case "error: invalid product"

                    InstructionLabel.Text = String.Format("This serial number is not intended for use with this Belrirel Product.{0}Please contact Belrirel Research.", vbNewLine)
                    InstructionLabel.BackColor = Color.Red
                    SerialNumberPanel.BackColor = Color.Red
                    SerialNumberTextBox.Focus()

                ' Error strings not listed above and not about a missing endpoint leave the panels
                ' as they are.
                Case Else
                    'This also covers fail to connect and IIS not running
                    If result.Contains("error: There was no endpoint listening") Then
                        'Fall back to offline activation if web service is unavailable 
                        ShowOfflineActivation()
                    End If

            End Select

        End If

        ' Restores the Enter handlers removed at the top of this method.
        AddTextBoxEnteredHandlers()

    End Sub

    ''' <summary>
    ''' The sender must be a TextBox, or the cast throws. It records the control for focus
    ''' restoring, then picks help text by control Name; the activation code box writes to the
    ''' offline label, the rest to the online one.
    ''' </summary>
    Private Sub TextBoxFocusInstruction(ByVal sender As Object, ByVal e As EventArgs)

        _currentFocusControl = CType(sender, Control)

        Select Case CType(sender, TextBox).Name

            Case "LicenceeTextBox"
                InstructionLabel.Text = "Enter the name of the person you want to act as the software licensee."
            Case "InstitutionTextBox"
                InstructionLabel.Text = "Enter the name of your school or institution."
            Case "PostcodeTextBox"
                InstructionLabel.Text = "Enter your institutions postcode. This is for reference only and will not be used in the validation process."
            Case "EmailTextBox"
                InstructionLabel.Text = "Enter a contact email address. This is for reference only and will not be used in the validation process."
            Case "SerialNumberTextBox"
                InstructionLabel.Text = "Enter your serial number here. You will find it in your sales confirmation email or in the product box."
            Case "ActivationCodeTextBox"
                OfflineInstructionLabel.Text = "Enter your activation code here. You can obtain by contacting Belrirel Research quoting the information above."

        End Select

        ' Runs for every sender, so entering any box clears a red online instruction.
        InstructionLabel.BackColor = Color.Transparent

    End Sub

    ''' <summary>
    ''' Each text box is assumed to sit directly in a Panel that acts as its border. Editing clears
    ''' the red state on that panel and both labels, then reuses the focus handler to restore the
    ''' help text.
    ''' </summary>
    Private Sub TextChangedHandler(ByVal sender As Object, ByVal e As EventArgs)
        CType(CType(sender, TextBox).Parent, Panel).BackColor = Color.Black
        InstructionLabel.BackColor = Color.Transparent
        OfflineInstructionLabel.BackColor = Color.Transparent

        TextBoxFocusInstruction(sender, e)

    End Sub

#Region "Move form by dragging"

    ''' <summary>
    ''' Drag state shared by the MouseDown and MouseMove handlers: whether a left-button drag is
    ''' active, and the cursor's offset from the form's top-left corner.
    ''' </summary>
    Dim _drag As Boolean
    Dim _mouseX As Integer
    Dim _mouseY As Integer

    ''' <summary>
    ''' Storing the offset keeps the grab point fixed, e.g. a cursor at (500,300) on a form at
    ''' (400,250) gives an offset of (100,50).
    ''' </summary>
    Private Sub DragBarTransparentLayer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DragBarTransparentLayer.MouseDown, OfflineDragBarTransparentLayer.MouseDown, CompletedDragTransparentLayer.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            _drag = True
            _mouseX = Cursor.Position.X - Me.Left
            _mouseY = Cursor.Position.Y - Me.Top
        Else
            _drag = False
        End If
    End Sub

    ''' <summary>
    ''' The new position is the cursor minus the stored offset, so moving the cursor to (520,310)
    ''' puts the form at Left 420, Top 260.
    ''' </summary>
    Private Sub DragBarTransparentLayer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DragBarTransparentLayer.MouseMove, OfflineDragBarTransparentLayer.MouseMove, CompletedDragTransparentLayer.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If _drag Then
                Me.Top = Cursor.Position.Y - _mouseY
                Me.Left = Cursor.Position.X - _mouseX
            End If
        End If
    End Sub

#End Region

#Region "Focus, MouseDown and MouseMove event handling"

    ''' <summary>
    ''' Enter handlers drive the instruction text, and Register, RegisterResult and OfflineActivate
    ''' detach them while they set error text and focus.
    ''' </summary>
    Private Sub AddTextBoxEnteredHandlers()

        'These are responsible for changing the instructions depending on
        'what textbox or control has focus
        AddHandler LicenceeTextBox.Enter, AddressOf TextBoxFocusInstruction
        AddHandler InstitutionTextBox.Enter, AddressOf TextBoxFocusInstruction
        AddHandler PostcodeTextBox.Enter, AddressOf TextBoxFocusInstruction
        AddHandler EmailTextBox.Enter, AddressOf TextBoxFocusInstruction
        AddHandler SerialNumberTextBox.Enter, AddressOf TextBoxFocusInstruction
        AddHandler ActivationCodeTextBox.Enter, AddressOf TextBoxFocusInstruction

    End Sub

    ''' <summary>
    ''' Removing a handler that is not attached does nothing, so calling this twice is harmless.
    ''' </summary>
    Private Sub RemoveTextBoxEnteredHandlers()
        RemoveHandler LicenceeTextBox.Enter, AddressOf TextBoxFocusInstruction
        RemoveHandler InstitutionTextBox.Enter, AddressOf TextBoxFocusInstruction
        RemoveHandler PostcodeTextBox.Enter, AddressOf TextBoxFocusInstruction
        RemoveHandler EmailTextBox.Enter, AddressOf TextBoxFocusInstruction
        RemoveHandler SerialNumberTextBox.Enter, AddressOf TextBoxFocusInstruction
        RemoveHandler ActivationCodeTextBox.Enter, AddressOf TextBoxFocusInstruction
    End Sub

    ''' <summary>
    ''' Only the online panel's drag layer gives focus back to the last text box after a drag.
    ''' </summary>
    Private Sub DragBarTransparentLayer_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DragBarTransparentLayer.MouseUp
        _currentFocusControl.Focus()
    End Sub

    ''' <summary>
    ''' On the completed panel ExitResult is already set, so OK just closes.
    ''' </summary>
    Private Sub OkButtonLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButtonLabel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Returns to the online panel and clears the offline error colours so a later offline attempt
    ''' starts clean.
    ''' </summary>
    Private Sub BackButtonLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackButtonLabel.Click
        OnlineActivationPanel.Enabled = True
        OnlineActivationPanel.BringToFront()
        OfflineActivationPanel.Enabled = False
        ActivationCodePanel.BackColor = Color.Black
        OfflineInstructionLabel.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Lists the details needed for a manual code and centres the caption and value labels as a
    ''' pair within their parent. With a parent 600 wide and labels 150 and 250 wide, the offset is
    ''' 400, so the captions sit at 100 and the values at 250.
    ''' </summary>
    Private Sub ShowOfflineActivation()
        Me.Cursor = Cursors.Default

        ' Product, licensee, institution, postcode, email, serial and client id go one per line in
        ' this order, with the newline passed as format index 7.
        ActivationDetailsLabel.Text = String.Format("{0}{7}{1}{7}{2}{7}{3}{7}{4}{7}{5}{7}{6}", _product, LicenceeTextBox.Text, InstitutionTextBox.Text, PostcodeTextBox.Text, EmailTextBox.Text, SerialNumberTextBox.Text, _clientId, vbNewLine)
        Dim offset As Integer = ActivationDetailFieldsLabel.Width + ActivationDetailsLabel.Width
        ActivationDetailFieldsLabel.Left = CInt((ActivationDetailFieldsLabel.Parent.Width / 2) - offset / 2)
        ActivationDetailsLabel.Left = ActivationDetailFieldsLabel.Left + ActivationDetailFieldsLabel.Width

        OfflineActivationPanel.Enabled = True
        OfflineActivationPanel.BringToFront()
        OnlineActivationPanel.Enabled = False
    End Sub

#End Region

End Class
