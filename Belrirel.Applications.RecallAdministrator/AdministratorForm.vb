' Runs a borderless administrator window. Option labels swap which section frame is shown and
' refresh that section's content. Title-bar mouse events move the window by hand, and a timer
' keeps a clock label current. _lastControlClicked is written by the option labels, the register
' tool strip and the register filter box, and read elsewhere in the class. _drag, _mouseX and
' _mouseY pass state from the title-bar press to the moves that follow it. AddEventHandlers must
' run before the control-box pictures and option labels respond to clicks.
Imports System.Runtime.InteropServices
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Belrirel.Libraries.Reports.TelvoRia
Imports BrightIdeasSoftware
Imports System.ComponentModel
Imports System.Windows.Media.Effects

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AdministratorForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The components are released only on an explicit Dispose call, not when disposing is
            ' False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SyncfusionPdfViewer As Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl
    Friend WithEvents ChangeScrambleKeyHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents DemoLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseRenewalHelpButton As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents RefreshToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents RefreshReportListButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NoReportPanel As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AssessorsCommentButton As System.Windows.Forms.ToolStripButton

#Region "Fields"

    Private _loadedArchiveFileName As String
    Private _pdfLoadedDocument As Syncfusion.Pdf.Parsing.PdfLoadedDocument
    Private _pdfDocument As Syncfusion.Pdf.PdfDocument

    'WINDOWS CONSTANTS FOR FORM MOVEMENT
    Const WM_NCLBUTTONDOWN As Int32 = &HA1
    ''' <summary>
    ''' These are the standard Win32 hit-test codes that go with WM_NCLBUTTONDOWN to name the part
    ''' of the window frame being pressed.
    ''' </summary>
    Const HTBORDER As Int32 = 18
    Const HTBOTTOM As Int32 = 15
    Const HTBOTTOMLEFT As Int32 = 16
    Const HTBOTTOMRIGHT As Int32 = 17
    Const HTCAPTION As Int32 = 2
    Const HTCLOSE As Int32 = 20
    Const HTGROWBOX As Int32 = 4
    Const HTLEFT As Int32 = 10
    Const HTMAXBUTTON As Int32 = 9
    Const HTMINBUTTON As Int32 = 8
    Const HTRIGHT As Int32 = 11
    Const HTSYSMENU As Int32 = 3
    Const HTTOP As Int32 = 12
    Const HTTOPLEFT As Int32 = 13
    Const HTTOPRIGHT As Int32 = 14
    Private _maxWorkstations As Int32
    Private _expiryDate As Date
    Private _personForm As PersonForm
    Private _classManagerForm As ClassManagerForm
    Private _loginConfirmationForm As LoginConfirmationForm
    Private _changePasswordForm As ChangePasswordForm
    Private _teachersCommentsForm As TeacherCommentsForm
    Private _mouseUpLocation As Point
    ''' <summary>
    ''' Holds the Name of the last option label, register tool strip item or register filter box
    ''' clicked, or the strip's own name when no item was hit.
    ''' </summary>
    Private _lastControlClicked As String
    Private _testId As Integer
    Private _personId As Integer
    ''' <summary>
    ''' Set by a left-button press on the title bar and cleared by any other button, so moves only
    ''' follow a drag that began with the left button.
    ''' </summary>
    Private _drag As Boolean
    ''' <summary>
    ''' Cursor offset from the window's top-left at the press. For example, pressing at screen
    ''' (500,300) with the window at (400,250) stores (100,50). Moving the cursor to (600,320) then
    ''' places the window at (500,270), so the grab point stays under the cursor.
    ''' </summary>
    Private _mouseX As Int32
    Private _mouseY As Int32
    ''' <summary>
    ''' The TelvoRiaMenu the test menu shows. Held as Object: under Mono a field of a WPF type stops
    ''' the whole form from loading.
    ''' </summary>
    Private _menu As Object

#End Region

#Region "Window"

    ''' <summary>
    ''' Square-edged tool strips.
    ''' </summary>
    Private Sub SetToolStripRenders()
        For Each toolStrip In {RegisterToolStrip, RegisterFilterToolStrip, ReportsToolStrip, RefreshToolStrip}
            ' Each strip gets its own renderer instance.
            toolStrip.Renderer = New ToolStripProfessionalRenderer() With {.RoundedEdges = False}
        Next
    End Sub

    ''' <summary>
    ''' The program's pointer for the window, which its controls take on, and a hand over the links.
    ''' </summary>
    Private Sub SetControlCursors()
        ' Controls that set no cursor of their own show the form's cursor, and the links below
        ' then override it with the hand.
        Me.Cursor = _pointer.Cursor
        For Each hotLabel In {InformationHotLabel, PersonRegisterHotLabel, ReportsHotLabel, SystemHousekeepingHotLabel, UserGuideHotLabel,
                              AdministratorManualHotLabel, ExitAdministratorHotLabel, BelrirelInnovationsHotLabel, LicenseRenewalHelpButton,
                              ChangePasswordHotLabel, ResetLicenseInformationHotLabel, ScrambleStudentNamesHotLabel, UnscrambleStudentNamesHotLabel,
                              ChangeScrambleKeyHotLabel, SaveArchiveHotLabel, LoadArchiveHotLabel, MergeDatabaseArchiveHotLabel}
            hotLabel.Cursor = Cursors.Hand
        Next
    End Sub

    Private Sub AddEventHandlers()
        ' AddHandler adds another handler on every call, so running this method twice would make
        ' each click run its handler twice.
        For Each pictureBox In {MinimisePictureBox, MaximisePictureBox, ClosePictureBox}
            AddHandler pictureBox.Click, AddressOf ControlBox_Click
        Next
        For Each optionLabel In {InformationHotLabel, PersonRegisterHotLabel, ReportsHotLabel, SystemHousekeepingHotLabel,
                                 UserGuideHotLabel, AdministratorManualHotLabel, ExitAdministratorHotLabel}
            AddHandler optionLabel.Click, AddressOf Option_Click
        Next
    End Sub

    Private Sub ColourPanBorders(ByVal highlightColor As Color, ByVal shadowColor As Color)
        For Each panBorder In {panBorder1, panBorder2, panBorder3, panBorder4}
            panBorder.HighlightColor = highlightColor
            panBorder.ShadowColor = shadowColor
        Next
    End Sub

    ''' <summary>
    ''' The option labels: a section label shows its section in place of the others; the guides open
    ''' the help; Exit closes the window as its close box does.
    ''' </summary>
    Private Sub Option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The cast throws if the sender is not a HotLabel, and the Catch below passes that
            ' exception to the error handler.
            Dim clickedLabel = CType(sender, HotLabel)
            _lastControlClicked = clickedLabel.Name
            Select Case clickedLabel.Name
                Case "InformationHotLabel", "PersonRegisterHotLabel", "ReportsHotLabel", "SystemHousekeepingHotLabel"
                    ' A hidden section is not laid out when the window is resized, so each takes the
                    ' place of the one that was shown.
                    Dim sections = {InformationCleanFrame, RegisterCleanFrame, ReportCleanFrame, SystemHouseKeepingCleanFrame}
                    ' Takes the bounds of the first visible section. If none is visible, it falls
                    ' back to InformationCleanFrame's bounds, so the first switch still has a
                    ' place to show the section.
                    Dim shownBounds = sections.Where(Function(section) section.Visible).Select(Function(section) section.Bounds).DefaultIfEmpty(InformationCleanFrame.Bounds).First()
                    For Each section In sections
                        section.Bounds = shownBounds
                    Next
                    ' The Case matched exactly one section label, so exactly one frame ends up
                    ' visible.
                    InformationCleanFrame.Visible = (clickedLabel Is InformationHotLabel)
                    RegisterCleanFrame.Visible = (clickedLabel Is PersonRegisterHotLabel)
                    ReportCleanFrame.Visible = (clickedLabel Is ReportsHotLabel)
                    SystemHouseKeepingCleanFrame.Visible = (clickedLabel Is SystemHousekeepingHotLabel)
                    ' Content is refreshed only after visibility is set, and only for the section
                    ' now shown.
                    If InformationCleanFrame.Visible Then ShowLicenceInformation()
                    If RegisterCleanFrame.Visible Then PopulateRegisterDataListView()
                    If ReportCleanFrame.Visible Then SetReportPermissions()
                Case "UserGuideHotLabel", "AdministratorManualHotLabel"
                    ' Both guide labels open the same help file at its table of contents. A
                    ' HELPFILE that is not an absolute URI makes the Uri constructor throw, which
                    ' is caught below.
                    Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TableOfContents)
                Case "ExitAdministratorHotLabel"
                    ' Passing ClosePictureBox as the sender makes Exit behave exactly as a click
                    ' on the close box.
                    ControlBox_Click(ClosePictureBox, e)
            End Select
        Catch ex As Exception
            ' Any failure in switching sections or opening help is logged through the handler
            ' instead of escaping the click event.
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler()
            exceptionHandler.HandleError(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The licence table of the information section, from TelvoRia.Activation.
    ''' </summary>
    Private Sub ShowLicenceInformation()
        ' Each licence field is read by its key from the same activation string.
        Dim activation = GetClientId()
        AdministratorTextLabel.Text = GetPipeSeparatedValue(activation, "Licencee")
        InstitutionTextLabel.Text = GetPipeSeparatedValue(activation, "Institution")
        ProductTextLabel.Text = _productTitle
        ' Shows the four-part version of the assembly that contains this form.
        VersionTextLabel.Text = GetType(AdministratorForm).Assembly.GetName().Version.ToString()
        SerialNumberTextLabel.Text = GetPipeSeparatedValue(activation, "SerialNumber")
        MaxWorkstationsTextLabel.Text = GetPipeSeparatedValue(activation, "MaxWorkstations")
        RegistrationDateTextLabel.Text = GetPipeSeparatedValue(activation, "RegistrationDate")
        ExpiryDateTextLabel.Text = GetPipeSeparatedValue(activation, "ExpiryDate")
        ActivationCodeTextLabel.Text = GetPipeSeparatedValue(activation, "ActivationCode")
    End Sub

    ''' <summary>
    ''' The count keeps the right end of the filter row and the filter box takes the width up to it.
    ''' </summary>
    Private Sub ResizeFilterControls(ByVal countLabel As Label, ByVal filterTextBox As TextBox)
        ' Example: with a parent width of 600 and a label width of 80, the label's Left becomes
        ' 512. A filter box at Left 10 then gets width 494, leaving an 8-pixel gap on each side of
        ' the label.
        countLabel.Left = countLabel.Parent.ClientSize.Width - countLabel.Width - 8
        filterTextBox.Width = countLabel.Left - filterTextBox.Left - 8
    End Sub

    ''' <summary>
    ''' An expired licence runs no more tests.
    ''' </summary>
    Private Sub SetApplicationModeRestriction()
        ' The button stays enabled for every mode except Expired.
        TestMenuButton.Enabled = (Mode <> ApplicationModes.Expired)
    End Sub

    ''' <summary>
    ''' Also handles the register frame's own resize, so the filter row is laid out again when the
    ''' frame changes size without the form doing so.
    ''' </summary>
    Private Sub AdministratorForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize, RegisterCleanFrame.Resize
        ResizeFilterControls(RegisterCountLabel, RegisterFilterTextBox)
    End Sub

    Private Sub MainCleanFrame_TitleBarMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseDown
        If e.Button = MouseButtons.Left Then
            _drag = True
            _mouseX = Windows.Forms.Cursor.Position.X - Me.Left
            _mouseY = Windows.Forms.Cursor.Position.Y - Me.Top
        Else
            _drag = False
        End If
    End Sub

    Private Sub MainCleanFrame_TitleBarMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainCleanFrame.TitleBarMouseMove
        ' Checking the button as well as the flag stops the window from moving after the button
        ' has been released outside this handler's view.
        If e.Button = MouseButtons.Left AndAlso _drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - _mouseY
            Me.Left = Windows.Forms.Cursor.Position.X - _mouseX
        End If
    End Sub

    ''' <summary>
    ''' F1 help follows the register button clicked, or the strip itself.
    ''' </summary>
    Private Sub RegisterToolStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegisterToolStrip.Click
        ' GetItemAt takes client coordinates, so the cursor's screen position is converted first.
        ' The result is Nothing when the click falls on empty strip space.
        Dim clickedItem = RegisterToolStrip.GetItemAt(RegisterToolStrip.PointToClient(Windows.Forms.Cursor.Position))
        _lastControlClicked = If(clickedItem Is Nothing, RegisterToolStrip.Name, clickedItem.Name)
    End Sub

    Private Sub RegisterFilterTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegisterFilterTextBox.Click
        _lastControlClicked = RegisterFilterTextBox.Name
    End Sub

    Private Sub LicenseRenewalHelpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LicenseRenewalHelpButton.Click
        ' Opens the same help file at the numbered topic rather than its table of contents.
        Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "7")
    End Sub

    Private Sub DateTimeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimeTimer.Tick
        ' The label shows the full day name, the day without a leading zero, the full month name
        ' and a four-digit year, then two spaces and 24-hour time. The names follow the current
        ' culture.
        DateTimeLabel.Text = Now.ToString("dddd d MMMM yyyy  HH:mm:ss")
    End Sub

#End Region

End Class
