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
        ' The base dispose sits in Finally so the form's own handles are released even if
        ' disposing a component throws.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched then, so the container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The viewer control and the document view below are separate fields, so each needs its own
    ''' handling.
    ''' </summary>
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

    ''' <summary>
    ''' Stays Nothing until an archive file name is stored here.
    ''' </summary>
    Private _loadedArchiveFileName As String
    ''' <summary>
    ''' Both document fields start as Nothing.
    ''' </summary>
    Private _pdfLoadedDocument As Syncfusion.Pdf.Parsing.PdfLoadedDocument
    Private _pdfDocument As Syncfusion.Pdf.PdfDocument

    'WINDOWS CONSTANTS FOR FORM MOVEMENT
    Const WM_NCLBUTTONDOWN As Int32 = &HA1
    ''' <summary>
    ''' These hit-test codes and the message number match the Win32 definitions that Windows itself
    ''' reports and accepts, so they must not be renumbered. HTGROWBOX (4) is the same code Win32
    ''' also calls HTSIZE.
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
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private _maxWorkstations As Int32
    ''' <summary>
    ''' Until assigned, this holds Date.MinValue (1 January 0001), so any comparison against the
    ''' current date sees it as already past.
    ''' </summary>
    Private _expiryDate As Date
    Private _personForm As PersonForm
    Private _classManagerForm As ClassManagerForm
    Private _loginConfirmationForm As LoginConfirmationForm
    Private _changePasswordForm As ChangePasswordForm
    Private _teachersCommentsForm As TeacherCommentsForm
    Private _mouseUpLocation As Point
    Private _lastControlClicked As String
    ''' <summary>
    ''' Both ids default to 0 until set.
    ''' </summary>
    Private _testId As Integer
    Private _personId As Integer
    Private _drag As Boolean
    Private _mouseX As Int32
    Private _mouseY As Int32
    Private _menu As Belrirel.Controls.WPF.Menus.RecallMenu.TelvoRiaMenu

#End Region

End Class
