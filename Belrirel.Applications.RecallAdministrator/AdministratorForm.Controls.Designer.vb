Partial Class AdministratorForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents RegisterFilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RegisterDataListView As BrightIdeasSoftware.DataListView
    Friend WithEvents RegisterChildDataListView As BrightIdeasSoftware.DataListView
    Friend WithEvents RegisterChildCountLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents OptionsCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents ExitAdministratorHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents InformationHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents PersonRegisterHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents UserGuideHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents SystemHousekeepingHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents ReportsHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents panBorder1 As WinFormsPanel
    Friend WithEvents panBorder2 As WinFormsPanel
    Friend WithEvents panBorder3 As WinFormsPanel
    Friend WithEvents panBorder4 As WinFormsPanel
    Friend WithEvents InformationPanel As WinFormsPanel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents BelrirelInnovationsHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AdministratorLabel As System.Windows.Forms.Label
    Friend WithEvents AdministratorTextLabel As System.Windows.Forms.Label
    Friend WithEvents InstitutionLabel As System.Windows.Forms.Label
    Friend WithEvents InstitutionTextLabel As System.Windows.Forms.Label
    Friend WithEvents ProductLabel As System.Windows.Forms.Label
    Friend WithEvents ProductTextLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents VersionTextLabel As System.Windows.Forms.Label
    Friend WithEvents SerialNumberLabel As System.Windows.Forms.Label
    Friend WithEvents SerialNumberTextLabel As System.Windows.Forms.Label
    Friend WithEvents MaxWorkstationsLabel As System.Windows.Forms.Label
    Friend WithEvents MaxWorkstationsTextLabel As System.Windows.Forms.Label
    Friend WithEvents RegistrationDateLabel As System.Windows.Forms.Label
    Friend WithEvents ExpiryDateLabel As System.Windows.Forms.Label
    Friend WithEvents RegistrationDateTextLabel As System.Windows.Forms.Label
    Friend WithEvents ExpiryDateTextLabel As System.Windows.Forms.Label
    Friend WithEvents ActivationCodeLabel As System.Windows.Forms.Label
    Friend WithEvents ActivationCodeTextLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents DemoExpiredPanel As System.Windows.Forms.Panel
    Friend WithEvents MergeDatabaseArchiveHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents AdministratorManualHotLabel As Belrirel.Controls.WinForms.HotLabel

    '==========================================================================================
    ' Common reports controls
    '==========================================================================================
    Friend WithEvents ReportCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents ReportTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ReportComboListBox As Belrirel.Controls.WinForms.ComboListBox
    Friend WithEvents ReportsToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents SavePdfButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintReportButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToExcelButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomOutButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZoomTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ZoomInButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PreviousPageButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PageInfoLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents NextPageButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents miniToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents SampleReportPictureBox As System.Windows.Forms.PictureBox

End Class
