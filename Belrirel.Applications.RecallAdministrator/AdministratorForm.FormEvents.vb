' Sets up the administrator window and handles its lifecycle events. On load it reads the
' activation resource from the database, restores the saved window geometry, and wires an F1 help
' handler into every child control. It then switches panels and labels according to the licence
' mode and runs the start-up clicks, timer and scramble checks in a fixed order. Closing through
' the custom control box saves the geometry and routes to the login or person-selection form.
' Regaining focus refreshes the register and report lists.
Imports Syncfusion.Windows.Forms.PdfViewer
Imports Belrirel.Libraries.Data.EDMs
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

Partial Public Class AdministratorForm
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Both directories resolve to the same Archives folder under the all-users application data
    ''' path. The trailing backslash lets a file name be appended directly.
    ''' </summary>
    Private baseArchiveDirectory As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData + "\Data\Archives\"
    Private baseExportDirectory As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData + "\Data\Archives\"
    Private _reportViewVisible As Boolean = False
    ''' <summary>
    ''' Becomes True only after Main_Load finishes its setup without throwing.
    ''' </summary>
    Private _formLoaded As Boolean = False
    ''' <summary>
    ''' Starts at -1, the WinForms value for no selection.
    ''' </summary>
    Private _selectedIndex As Integer = -1
    Private _scrambleKey As String = String.Empty
    Private _scrambleState As String = String.Empty
    Private WithEvents SyncfusionPDFDocumentView As PdfDocumentView
    Private _sortOrder As SortOrder = SortOrder.Ascending
    Private x As Integer = 0
    Private _generateReport As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form/Control Events"

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' A new context is created per handler rather than shared across the form.
            Dim context = New BelrirelMain.Context(_connectionString)
            Dim resources = From information In context.Resources
                Where information.Name = "TelvoRia.Activation"
                Select information

            ' First() throws when no resource has the activation name; the Catch below then logs
            ' the error and exits the application. The serial number read here is used only in the
            ' expired-licence message.
            Dim clientSerialKey As String = GetPipeSeparatedValue(resources.First().Data, "SerialNumber")

            ' Position is restored only after a close has saved it, because ControlBox_Click sets
            ' FirstLoad to False. Width and height are restored even on the first run.
            If My.Settings.FirstLoad = False Then
                Me.Top = My.Settings.Top
                Me.Left = My.Settings.Left
            End If
            Me.Width = My.Settings.Width
            Me.Height = My.Settings.Height

            ' The register's second panel starts hidden.
            RegisterSplitContainer.Panel2Collapsed = True
            'you need to do a recursive find on all the kephandlers
            'for every control on the form
            AssignKeyDownEventHandler(Me)

            ' The designer title acts as a format template, so {0} takes the application title.
            ' Once replaced, a second call would find no placeholder and leave the title
            ' unchanged.
            MainCleanFrame.Title = String.Format(MainCleanFrame.Title, _applicationTitle)
            Me.Text = MainCleanFrame.Title
            SetToolStripRenders()
            SetControlCursors()
            AddEventHandlers()

            ColourPanBorders(Color.LightGreen, Color.White)

            ' Trial keeps reports reachable but disables licence reset. Expired shows the serial
            ' key and the renewal help button. Any other mode hides the demo/expired panel and
            ' shows the normal layout.
            If Mode = ApplicationModes.Trial Then
                ReportsHotLabel.Enabled = True
                InformationPanel.SendToBack()
                DemoExpiredPanel.BringToFront()
                DemoInformationLabel.Visible = True
                DemoLabel.Text = "Demonstration Mode. Some functionality is disabled.  Please activate your software to enable all the features."
                InformationPictureBox.Visible = True

                ResetLicenseInformationHotLabel.Enabled = False
                TableLayoutPanel1.Visible = False

            ElseIf Mode = ApplicationModes.Expired Then
                InformationPanel.SendToBack()
                DemoExpiredPanel.BringToFront()
                DemoLabel.Text = "Your Licence has expired. Some functionality will be disabled. Please contact your supplier in order to renew your licence." & " Your serial key is: " & clientSerialKey & ".  Please click on the Licence Renewal Help button for more information."
                ExpiredInformationLabel.Visible = True
                InformationPictureBox.Visible = True
                LicenseRenewalHelpButton.Visible = True
                TableLayoutPanel1.Visible = False
            Else
                InformationPanel.SendToBack()
                DemoExpiredPanel.SendToBack()
                DemoInformationLabel.Visible = False
                ExpiredInformationLabel.Visible = False
                InformationPictureBox.Visible = False
                TableLayoutPanel1.Visible = True
            End If

            ' The click handler is invoked directly so the filter area starts in the state that
            ' handler sets.
            RegisterShowFilterButton_Click(RegisterShowFilterButton, New System.EventArgs())

            ' The load event's own EventArgs is passed through to open the information view as the
            ' first page.
            Option_Click(InformationHotLabel, e)
            DateTimeTimer.Start()
            ControlBoxPanel.BringToFront()
            _formLoaded = True


            'start it up...
            Me.UseWaitCursor = False
            ReportComboListBox.ButtonVisible = False
            ' These four calls run in this order, after _formLoaded is already True.
            CheckScrambleKey()
            CheckScrambleState()
            SetApplicationModeRestriction()
            SetScrambleState()

            ' The text-changed handler is attached only at the end of setup.
            AddHandler ReportComboListBox.ComboBox.TextChanged, AddressOf ReportComboListBox_ComboTextChanged
            ZoomTextBox.Text = "100%"
        Catch ex As Exception
            ' Any failure during load is logged with this form as owner, and the application then
            ' exits instead of showing a half-initialised window.
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
            exceptionHandler.HandleError(Me, ex)
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' In Trial mode the report controls are locked to one fixed entry, and a static sample image
    ''' replaces the PDF viewer. In other modes the sample image is hidden and the list is filled
    ''' from real data with nothing selected.
    ''' </summary>
    Private Sub SetReportPermissions()
        If Mode = ApplicationModes.Trial Then
            ReportsToolStrip.Enabled = False
            ReportTypeComboBox.SelectedIndex = 0
            ReportTypeComboBox.Enabled = False
            ReportComboListBox.ComboBox.Items.Clear()
            ReportComboListBox.ComboBox.Items.Add("Doe, Jane - (Completed 18-Feb-2013)")
            ReportComboListBox.ComboBox.SelectedIndex = 0
            ReportComboListBox.Enabled = False
            ReportComboListBox.ComboBox.Enabled = False
            RefreshReportListButton.Enabled = False

            SampleReportPictureBox.Visible = False
            ' The picture box is raised while still hidden and made visible only after the image
            ' loads, so the old content is not shown over the viewer.
            SampleReportPictureBox.BringToFront()
            ' The absolute file path is turned into a URI string, a form PictureBox.Load accepts.
            Dim sampleReportLocation As String = New Uri(AppDomain.CurrentDomain.BaseDirectory + "Reports\SampleReport.png",
                                                         UriKind.RelativeOrAbsolute).ToString
            SampleReportPictureBox.Load(sampleReportLocation)
            SampleReportPictureBox.Visible = True
            PageInfoLabel.Text = "1/1"
        Else
            SampleReportPictureBox.Visible = False
            SampleReportPictureBox.SendToBack()
            SetScrambleState()
            PopulateReportComboListBox()
            ReportComboListBox.ComboBox.SelectedIndex = -1
            ' When the report view is not showing, the viewer is unloaded and the list is filled a
            ' second time.
            If _reportViewVisible = False Then
                SyncfusionPdfViewer.Unload()
                PopulateReportComboListBox()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only F1 is handled. The name of the last clicked control picks a help topic ID. With no
    ''' control recorded, it falls back to topic 7, the same as the information page. Unknown names
    ''' use topic 0.
    ''' </summary>
    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyCode.Equals(Keys.F1)) Then
            If (IsNothing(_lastControlClicked)) Then
                ' HELPFILE must be an absolute path or URI, otherwise the Uri constructor throws.
                Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "7")
                Exit Sub
            End If
            Select Case _lastControlClicked
                Case "InformationHotLabel"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "7")
                Case "PersonRegisterHotLabel"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "8")
                Case "ReportsHotLabel"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "9")
                Case "SystemHousekeepingHotLabel"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "10")
                Case "AddPersonButton"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "12")
                Case "EditPersonButton"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "20")
                Case "DeletePersonButton"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "21")
                Case "SavePersonExportButton"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "24")
                Case "LoadPersonExportButton"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "23")
                Case "ClassManagerButton"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "25")
                Case "AddTeacherCommentButton"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "39")
                Case "RegisterFilterToolStrip", "RegisterFilterTextBox"
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "37")
                Case Else
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "0")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and attaches the handler to every existing descendant,
    ''' but not to the form itself. Controls added later get no handler, and a second call would
    ''' attach duplicates, so F1 would open help twice.
    ''' </summary>
    Private Sub AssignKeyDownEventHandler(ByVal control As Control)
        For Each childControl As Control In control.Controls
            AddHandler childControl.KeyDown, New KeyEventHandler(AddressOf HandleKeyDown)
            AssignKeyDownEventHandler(childControl)
        Next
    End Sub

    Private Sub AdministratorForm_GotFocus(sender As System.Object, e As System.EventArgs) Handles Me.GotFocus
        ' The register list is reloaded for the current _personId each time the form regains
        ' focus.
        PopulateRegisterChildDataListView(_personId)
        ' Trial mode skips the reload so the fixed sample entry set by SetReportPermissions is
        ' kept.
        If Mode <> ApplicationModes.Trial Then
            PopulateReportComboListBox()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three caption picture boxes and dispatches on the sender's Name. The
    ''' cast throws if the sender is not a PictureBox.
    ''' </summary>
    Private Sub ControlBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim clickedPictureBox = CType(sender, PictureBox)

        Select Case clickedPictureBox.Name
            Case "ClosePictureBox"
                My.Settings.Top = Me.Top
                My.Settings.Left = Me.Left
                My.Settings.Width = Me.Width
                My.Settings.Height = Me.Height
                ' Clearing FirstLoad makes the next Main_Load restore the saved position.
                My.Settings.FirstLoad = False
                My.Settings.Save()

                Me.UseWaitCursor = True
                Me.Cursor = Cursors.WaitCursor

                ' The person count below is queried only when Mode is Activated or Trial.
                Dim context = New BelrirelMain.Context(_connectionString)
                ' AndAlso binds tighter than OrElse, so Expired always returns to LoginConfirmationForm,
                ' and Activated or Trial returns there only when no people exist. Otherwise
                ' Activated or Trial opens SelectPersonForm.
                If (Mode = ApplicationModes.Expired) OrElse ((Mode = ApplicationModes.Activated) OrElse (Mode = ApplicationModes.Trial)) AndAlso (context.People.Count() = 0) Then
                    My.Application.ShowForm(My.Forms.LoginConfirmationForm, Me)
                ElseIf (Mode = ApplicationModes.Activated) OrElse (Mode = ApplicationModes.Trial) Then
                    My.Application.ShowForm(My.Forms.SelectPersonForm, Me)
                End If

            Case "MaximisePictureBox"
                If Me.WindowState = FormWindowState.Normal Then
                    Me.WindowState = FormWindowState.Maximized
                    ' The icon shows the action the next click will perform.
                    MaximisePictureBox.Image = My.Resources.restore
                Else
                    Me.WindowState = FormWindowState.Normal
                    MaximisePictureBox.Image = My.Resources.maximise
                End If
                ' Filter controls are resized after the window state changes because the available
                ' width has changed.
                ResizeFilterControls(RegisterCountLabel, RegisterFilterTextBox)
            Case "MinimisePictureBox"
                Me.WindowState = FormWindowState.Minimized
        End Select
    End Sub

    ''' <summary>
    ''' Returns the whole Data string of the activation resource, not a single field. It returns an
    ''' empty string both when the resource is missing and when any exception occurs, so callers
    ''' cannot tell those cases apart.
    ''' </summary>
    Private Function GetClientId() As String
        Try
            Dim context = New BelrirelMain.Context(_connectionString)
            Dim resources = From information In context.Resources
                            Where information.Name = "TelvoRia.Activation"
                            Select information

            ' Any() and First() each run their own query against the database.
            Return If(resources.Any(), resources.First().Data, String.Empty)
        Catch
            Return String.Empty
        End Try
    End Function

#End Region

End Class
