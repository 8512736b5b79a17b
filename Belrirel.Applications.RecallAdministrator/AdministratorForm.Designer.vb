Partial Class AdministratorForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdministratorForm))
        Me.TestMenuElementHost = New System.Windows.Forms.Integration.ElementHost()
        Me.MainCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.ControlBoxPanel = New System.Windows.Forms.Panel()
        Me.MinimisePictureBox = New System.Windows.Forms.PictureBox()
        Me.MinimizePictureBox = New System.Windows.Forms.PictureBox()
        Me.MaximisePictureBox = New System.Windows.Forms.PictureBox()
        Me.ClosePictureBox = New System.Windows.Forms.PictureBox()
        Me.OptionsCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.InformationHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.PersonRegisterHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.ReportsHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.SystemHousekeepingHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.HotLabel1 = New Belrirel.Controls.WinForms.HotLabel()
        Me.UserGuideHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.AdministratorManualHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.ExitAdministratorHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.InformationCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.panBorder1 = New Belrirel.Controls.WinForms.WinFormsPanel()
        Me.DemoExpiredPanel = New System.Windows.Forms.Panel()
        Me.InformationPictureBox = New System.Windows.Forms.PictureBox()
        Me.DemoInformationLabel = New System.Windows.Forms.Label()
        Me.ExpiredInformationLabel = New System.Windows.Forms.Label()
        Me.DemoLabel = New System.Windows.Forms.Label()
        Me.LicenseRenewalHelpButton = New Belrirel.Controls.WinForms.HotLabel()
        Me.InformationPanel = New Belrirel.Controls.WinForms.WinFormsPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.AdministratorLabel = New System.Windows.Forms.Label()
        Me.AdministratorTextLabel = New System.Windows.Forms.Label()
        Me.InstitutionLabel = New System.Windows.Forms.Label()
        Me.InstitutionTextLabel = New System.Windows.Forms.Label()
        Me.ProductLabel = New System.Windows.Forms.Label()
        Me.ProductTextLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.VersionTextLabel = New System.Windows.Forms.Label()
        Me.SerialNumberLabel = New System.Windows.Forms.Label()
        Me.SerialNumberTextLabel = New System.Windows.Forms.Label()
        Me.MaxWorkstationsLabel = New System.Windows.Forms.Label()
        Me.MaxWorkstationsTextLabel = New System.Windows.Forms.Label()
        Me.RegistrationDateLabel = New System.Windows.Forms.Label()
        Me.RegistrationDateTextLabel = New System.Windows.Forms.Label()
        Me.ExpiryDateLabel = New System.Windows.Forms.Label()
        Me.ExpiryDateTextLabel = New System.Windows.Forms.Label()
        Me.ActivationCodeLabel = New System.Windows.Forms.Label()
        Me.ActivationCodeTextLabel = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.BelrirelInnovationsHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.RegisterCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.RegisterToolStrip = New System.Windows.Forms.ToolStrip()
        Me.AddPersonButton = New System.Windows.Forms.ToolStripButton()
        Me.EditPersonButton = New System.Windows.Forms.ToolStripButton()
        Me.DeletePersonButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TestMenuButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadPersonExportButton = New System.Windows.Forms.ToolStripButton()
        Me.SavePersonExportButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClassManagerButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddTeacherCommentButton = New System.Windows.Forms.ToolStripButton()
        Me.RegisterFilterToolStrip = New System.Windows.Forms.ToolStrip()
        Me.RegisterShowFilterButton = New System.Windows.Forms.ToolStripButton()
        Me.RegisterFilterTextBox = New System.Windows.Forms.TextBox()
        Me.RegisterCountLabel = New System.Windows.Forms.Label()
        Me.panBorder2 = New Belrirel.Controls.WinForms.WinFormsPanel()
        Me.RegisterPanel = New Belrirel.Controls.WinForms.WinFormsPanel()
        Me.RegisterSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.RegisterDataListView = New BrightIdeasSoftware.DataListView()
        Me.RegisterChildDataListView = New BrightIdeasSoftware.DataListView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RegisterChildCountLabel = New System.Windows.Forms.Label()
        Me.ReportCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.ReportTypeComboBox = New System.Windows.Forms.ComboBox()
        Me.ReportComboListBox = New Belrirel.Controls.WinForms.ComboListBox()
        Me.RefreshToolStrip = New System.Windows.Forms.ToolStrip()
        Me.RefreshReportListButton = New System.Windows.Forms.ToolStripButton()
        Me.ReportsToolStrip = New System.Windows.Forms.ToolStrip()
        Me.SavePdfButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintReportButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToExcelButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomOutButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.ZoomInButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreviousPageButton = New System.Windows.Forms.ToolStripButton()
        Me.PageInfoLabel = New System.Windows.Forms.ToolStripLabel()
        Me.NextPageButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.AssessorsCommentButton = New System.Windows.Forms.ToolStripButton()
        Me.panBorder3 = New Belrirel.Controls.WinForms.WinFormsPanel()
        Me.ReportPanel = New Belrirel.Controls.WinForms.WinFormsPanel()
        Me.SampleReportPictureBox = New System.Windows.Forms.PictureBox()
        Me.NoReportPanel = New System.Windows.Forms.Panel()
        Me.SyncfusionPdfViewer = New Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl()
        Me.SystemHouseKeepingCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.panBorder4 = New Belrirel.Controls.WinForms.WinFormsPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChangePasswordHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ResetLicenseInformationHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ScrambleStudentNamesHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.UnscrambleStudentNamesHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.ChangeScrambleKeyHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SaveArchiveHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.LoadArchiveHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.MergeDatabaseArchiveHotLabel = New Belrirel.Controls.WinForms.HotLabel()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ProgressProgressBar = New System.Windows.Forms.ProgressBar()
        Me.DateTimeLabel = New System.Windows.Forms.Label()
        Me.NetworkAvailablePictureBox = New System.Windows.Forms.PictureBox()
        Me.NetworkUnavailablePictureBox = New System.Windows.Forms.PictureBox()
        Me.DateTimeAutoWidthLabel = New System.Windows.Forms.Label()
        Me.statusStrip = New System.Windows.Forms.StatusStrip()
        Me.BlockTransparentLayer = New Belrirel.Controls.WinForms.TransparentLayer()
        Me.miniToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ttpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.imlMain = New System.Windows.Forms.ImageList(Me.components)
        Me.ListImagesImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenDialog = New System.Windows.Forms.OpenFileDialog()
        Me.DateTimeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ReportTimer = New System.Windows.Forms.Timer(Me.components)
        Me.helpProvider = New System.Windows.Forms.HelpProvider()
        Me.MainCleanFrame.SuspendLayout()
        Me.ControlBoxPanel.SuspendLayout()
        CType(Me.MinimisePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinimizePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaximisePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClosePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsCleanFrame.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InformationCleanFrame.SuspendLayout()
        Me.panBorder1.SuspendLayout()
        Me.DemoExpiredPanel.SuspendLayout()
        CType(Me.InformationPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InformationPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RegisterCleanFrame.SuspendLayout()
        Me.RegisterToolStrip.SuspendLayout()
        Me.RegisterFilterToolStrip.SuspendLayout()
        Me.panBorder2.SuspendLayout()
        Me.RegisterPanel.SuspendLayout()
        CType(Me.RegisterSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RegisterSplitContainer.Panel1.SuspendLayout()
        Me.RegisterSplitContainer.Panel2.SuspendLayout()
        Me.RegisterSplitContainer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ReportCleanFrame.SuspendLayout()
        Me.RefreshToolStrip.SuspendLayout()
        Me.ReportsToolStrip.SuspendLayout()
        Me.panBorder3.SuspendLayout()
        Me.ReportPanel.SuspendLayout()
        CType(Me.SampleReportPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SystemHouseKeepingCleanFrame.SuspendLayout()
        Me.panBorder4.SuspendLayout()
        CType(Me.NetworkAvailablePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetworkUnavailablePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statusStrip.SuspendLayout()
        Me.miniToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'TestMenuElementHost
        '
        Me.TestMenuElementHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TestMenuElementHost.Location = New System.Drawing.Point(0, 0)
        Me.TestMenuElementHost.Name = "TestMenuElementHost"
        Me.TestMenuElementHost.Size = New System.Drawing.Size(1024, 720)
        Me.TestMenuElementHost.TabIndex = 93
        Me.TestMenuElementHost.Visible = False
        '
        'MainCleanFrame
        '
        Me.MainCleanFrame.Controls.Add(Me.ControlBoxPanel)
        Me.MainCleanFrame.Controls.Add(Me.OptionsCleanFrame)
        Me.MainCleanFrame.Controls.Add(Me.InformationCleanFrame)
        Me.MainCleanFrame.Controls.Add(Me.RegisterCleanFrame)
        Me.MainCleanFrame.Controls.Add(Me.ReportCleanFrame)
        Me.MainCleanFrame.Controls.Add(Me.SystemHouseKeepingCleanFrame)
        Me.MainCleanFrame.Controls.Add(Me.StatusLabel)
        Me.MainCleanFrame.Controls.Add(Me.ProgressProgressBar)
        Me.MainCleanFrame.Controls.Add(Me.DateTimeLabel)
        Me.MainCleanFrame.Controls.Add(Me.NetworkAvailablePictureBox)
        Me.MainCleanFrame.Controls.Add(Me.NetworkUnavailablePictureBox)
        Me.MainCleanFrame.Controls.Add(Me.DateTimeAutoWidthLabel)
        Me.MainCleanFrame.Controls.Add(Me.statusStrip)
        Me.MainCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainCleanFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.ForeColor = System.Drawing.Color.White
        Me.MainCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Location = New System.Drawing.Point(0, 0)
        Me.MainCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.MainCleanFrame.Name = "MainCleanFrame"
        Me.MainCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Size = New System.Drawing.Size(1024, 720)
        Me.MainCleanFrame.TabIndex = 92
        Me.MainCleanFrame.Title = "{0} - Administrator"
        Me.MainCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.MainCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.TitleForeColor = System.Drawing.Color.White
        '
        'ControlBoxPanel
        '
        Me.ControlBoxPanel.Controls.Add(Me.MinimisePictureBox)
        Me.ControlBoxPanel.Controls.Add(Me.MinimizePictureBox)
        Me.ControlBoxPanel.Controls.Add(Me.MaximisePictureBox)
        Me.ControlBoxPanel.Controls.Add(Me.ClosePictureBox)
        Me.ControlBoxPanel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.ControlBoxPanel.BackColor = System.Drawing.Color.Gray
        Me.ControlBoxPanel.Location = New System.Drawing.Point(936, 4)
        Me.ControlBoxPanel.Name = "ControlBoxPanel"
        Me.ControlBoxPanel.Size = New System.Drawing.Size(80, 22)
        Me.ControlBoxPanel.TabIndex = 1
        '
        'MinimisePictureBox
        '
        Me.MinimisePictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MinimisePictureBox.Image = CType(resources.GetObject("MinimisePictureBox.Image"), System.Drawing.Image)
        Me.MinimisePictureBox.Location = New System.Drawing.Point(3, 0)
        Me.MinimisePictureBox.Name = "MinimisePictureBox"
        Me.MinimisePictureBox.Size = New System.Drawing.Size(21, 21)
        Me.MinimisePictureBox.TabIndex = 2
        Me.MinimisePictureBox.TabStop = False
        Me.ttpTips.SetToolTip(Me.MinimisePictureBox, "Minimise")
        '
        'MinimizePictureBox
        '
        Me.MinimizePictureBox.Image = CType(resources.GetObject("MinimizePictureBox.Image"), System.Drawing.Image)
        Me.MinimizePictureBox.Location = New System.Drawing.Point(3, 0)
        Me.MinimizePictureBox.Name = "MinimizePictureBox"
        Me.MinimizePictureBox.Size = New System.Drawing.Size(21, 21)
        Me.MinimizePictureBox.TabIndex = 3
        Me.MinimizePictureBox.TabStop = False
        Me.MinimizePictureBox.Visible = False
        '
        'MaximisePictureBox
        '
        Me.MaximisePictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MaximisePictureBox.Image = Global.Belrirel.Applications.RecallAdministrator.My.Resources.Resources.maximise
        Me.MaximisePictureBox.Location = New System.Drawing.Point(29, 0)
        Me.MaximisePictureBox.Name = "MaximisePictureBox"
        Me.MaximisePictureBox.Size = New System.Drawing.Size(21, 21)
        Me.MaximisePictureBox.TabIndex = 4
        Me.MaximisePictureBox.TabStop = False
        Me.ttpTips.SetToolTip(Me.MaximisePictureBox, "Maximise")
        '
        'ClosePictureBox
        '
        Me.ClosePictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ClosePictureBox.Image = CType(resources.GetObject("ClosePictureBox.Image"), System.Drawing.Image)
        Me.ClosePictureBox.Location = New System.Drawing.Point(55, 0)
        Me.ClosePictureBox.Name = "ClosePictureBox"
        Me.ClosePictureBox.Size = New System.Drawing.Size(21, 21)
        Me.ClosePictureBox.TabIndex = 5
        Me.ClosePictureBox.TabStop = False
        Me.ttpTips.SetToolTip(Me.ClosePictureBox, "Close")
        '
        'OptionsCleanFrame
        '
        Me.OptionsCleanFrame.Controls.Add(Me.InformationHotLabel)
        Me.OptionsCleanFrame.Controls.Add(Me.PersonRegisterHotLabel)
        Me.OptionsCleanFrame.Controls.Add(Me.ReportsHotLabel)
        Me.OptionsCleanFrame.Controls.Add(Me.SystemHousekeepingHotLabel)
        Me.OptionsCleanFrame.Controls.Add(Me.PictureBox3)
        Me.OptionsCleanFrame.Controls.Add(Me.HotLabel1)
        Me.OptionsCleanFrame.Controls.Add(Me.UserGuideHotLabel)
        Me.OptionsCleanFrame.Controls.Add(Me.AdministratorManualHotLabel)
        Me.OptionsCleanFrame.Controls.Add(Me.PictureBox4)
        Me.OptionsCleanFrame.Controls.Add(Me.ExitAdministratorHotLabel)
        Me.OptionsCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OptionsCleanFrame.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.OptionsCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptionsCleanFrame.ForeColor = System.Drawing.Color.White
        Me.OptionsCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.OptionsCleanFrame.Location = New System.Drawing.Point(8, 44)
        Me.OptionsCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.OptionsCleanFrame.Name = "OptionsCleanFrame"
        Me.OptionsCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.OptionsCleanFrame.Size = New System.Drawing.Size(216, 640)
        Me.OptionsCleanFrame.TabIndex = 16
        Me.OptionsCleanFrame.Title = "Options"
        Me.OptionsCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.OptionsCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptionsCleanFrame.TitleForeColor = System.Drawing.Color.White
        '
        'InformationHotLabel
        '
        Me.InformationHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.InformationHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformationHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.InformationHotLabel.Location = New System.Drawing.Point(16, 48)
        Me.InformationHotLabel.Name = "InformationHotLabel"
        Me.InformationHotLabel.Size = New System.Drawing.Size(184, 24)
        Me.InformationHotLabel.TabIndex = 6
        Me.InformationHotLabel.Text = "Information"
        '
        'PersonRegisterHotLabel
        '
        Me.PersonRegisterHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.PersonRegisterHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PersonRegisterHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.PersonRegisterHotLabel.Location = New System.Drawing.Point(16, 80)
        Me.PersonRegisterHotLabel.Name = "PersonRegisterHotLabel"
        Me.PersonRegisterHotLabel.Size = New System.Drawing.Size(184, 24)
        Me.PersonRegisterHotLabel.TabIndex = 7
        Me.PersonRegisterHotLabel.Text = "Student Register"
        '
        'ReportsHotLabel
        '
        Me.ReportsHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.ReportsHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportsHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.ReportsHotLabel.Location = New System.Drawing.Point(16, 112)
        Me.ReportsHotLabel.Name = "ReportsHotLabel"
        Me.ReportsHotLabel.Size = New System.Drawing.Size(184, 24)
        Me.ReportsHotLabel.TabIndex = 8
        Me.ReportsHotLabel.Text = "Reports"
        '
        'SystemHousekeepingHotLabel
        '
        Me.SystemHousekeepingHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.SystemHousekeepingHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SystemHousekeepingHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.SystemHousekeepingHotLabel.Location = New System.Drawing.Point(16, 144)
        Me.SystemHousekeepingHotLabel.Name = "SystemHousekeepingHotLabel"
        Me.SystemHousekeepingHotLabel.Size = New System.Drawing.Size(184, 24)
        Me.SystemHousekeepingHotLabel.TabIndex = 9
        Me.SystemHousekeepingHotLabel.Text = "System Housekeeping"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Gray
        Me.PictureBox3.Location = New System.Drawing.Point(16, 180)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(184, 2)
        Me.PictureBox3.TabIndex = 10
        Me.PictureBox3.TabStop = False
        '
        'HotLabel1
        '
        Me.HotLabel1.BackColor = System.Drawing.Color.Transparent
        Me.HotLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HotLabel1.ForeColor = System.Drawing.Color.Gray
        Me.HotLabel1.Location = New System.Drawing.Point(16, 192)
        Me.HotLabel1.Name = "HotLabel1"
        Me.HotLabel1.Size = New System.Drawing.Size(184, 24)
        Me.HotLabel1.TabIndex = 11
        Me.HotLabel1.Text = "Help"
        '
        'UserGuideHotLabel
        '
        Me.UserGuideHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.UserGuideHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserGuideHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.UserGuideHotLabel.Location = New System.Drawing.Point(16, 224)
        Me.UserGuideHotLabel.Name = "UserGuideHotLabel"
        Me.UserGuideHotLabel.Size = New System.Drawing.Size(184, 24)
        Me.UserGuideHotLabel.TabIndex = 12
        Me.UserGuideHotLabel.Text = "User Guide"
        '
        'AdministratorManualHotLabel
        '
        Me.AdministratorManualHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.AdministratorManualHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdministratorManualHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.AdministratorManualHotLabel.Location = New System.Drawing.Point(16, 256)
        Me.AdministratorManualHotLabel.Name = "AdministratorManualHotLabel"
        Me.AdministratorManualHotLabel.Size = New System.Drawing.Size(184, 24)
        Me.AdministratorManualHotLabel.TabIndex = 13
        Me.AdministratorManualHotLabel.Text = "Administrator Manual"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Gray
        Me.PictureBox4.Location = New System.Drawing.Point(16, 292)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(184, 2)
        Me.PictureBox4.TabIndex = 14
        Me.PictureBox4.TabStop = False
        '
        'ExitAdministratorHotLabel
        '
        Me.ExitAdministratorHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.ExitAdministratorHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitAdministratorHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.ExitAdministratorHotLabel.Location = New System.Drawing.Point(16, 304)
        Me.ExitAdministratorHotLabel.Name = "ExitAdministratorHotLabel"
        Me.ExitAdministratorHotLabel.Size = New System.Drawing.Size(184, 24)
        Me.ExitAdministratorHotLabel.TabIndex = 15
        Me.ExitAdministratorHotLabel.Text = "Exit"
        '
        'InformationCleanFrame
        '
        Me.InformationCleanFrame.Controls.Add(Me.panBorder1)
        Me.InformationCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.InformationCleanFrame.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.InformationCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformationCleanFrame.ForeColor = System.Drawing.Color.White
        Me.InformationCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.InformationCleanFrame.Location = New System.Drawing.Point(232, 44)
        Me.InformationCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.InformationCleanFrame.Name = "InformationCleanFrame"
        Me.InformationCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.InformationCleanFrame.Size = New System.Drawing.Size(784, 640)
        Me.InformationCleanFrame.TabIndex = 47
        Me.InformationCleanFrame.Title = "Information"
        Me.InformationCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.InformationCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformationCleanFrame.TitleForeColor = System.Drawing.Color.White
        '
        'panBorder1
        '
        Me.panBorder1.Controls.Add(Me.DemoExpiredPanel)
        Me.panBorder1.Controls.Add(Me.InformationPanel)
        Me.panBorder1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.panBorder1.HighlightColor = System.Drawing.Color.Black
        Me.panBorder1.Location = New System.Drawing.Point(8, 44)
        Me.panBorder1.Name = "panBorder1"
        Me.panBorder1.ShadowColor = System.Drawing.Color.Black
        Me.panBorder1.Size = New System.Drawing.Size(768, 588)
        Me.panBorder1.TabIndex = 46
        Me.panBorder1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'DemoExpiredPanel
        '
        Me.DemoExpiredPanel.Controls.Add(Me.InformationPictureBox)
        Me.DemoExpiredPanel.Controls.Add(Me.DemoInformationLabel)
        Me.DemoExpiredPanel.Controls.Add(Me.ExpiredInformationLabel)
        Me.DemoExpiredPanel.Controls.Add(Me.DemoLabel)
        Me.DemoExpiredPanel.Controls.Add(Me.LicenseRenewalHelpButton)
        Me.DemoExpiredPanel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.DemoExpiredPanel.BackColor = System.Drawing.Color.White
        Me.DemoExpiredPanel.Location = New System.Drawing.Point(16, 128)
        Me.DemoExpiredPanel.Name = "DemoExpiredPanel"
        Me.DemoExpiredPanel.Size = New System.Drawing.Size(736, 200)
        Me.DemoExpiredPanel.TabIndex = 40
        '
        'InformationPictureBox
        '
        Me.InformationPictureBox.Image = CType(resources.GetObject("InformationPictureBox.Image"), System.Drawing.Image)
        Me.InformationPictureBox.Location = New System.Drawing.Point(16, 16)
        Me.InformationPictureBox.Name = "InformationPictureBox"
        Me.InformationPictureBox.Size = New System.Drawing.Size(48, 48)
        Me.InformationPictureBox.TabIndex = 41
        Me.InformationPictureBox.TabStop = False
        Me.InformationPictureBox.Visible = False
        '
        'DemoInformationLabel
        '
        Me.DemoInformationLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DemoInformationLabel.ForeColor = System.Drawing.Color.Blue
        Me.DemoInformationLabel.Location = New System.Drawing.Point(80, 16)
        Me.DemoInformationLabel.Name = "DemoInformationLabel"
        Me.DemoInformationLabel.Size = New System.Drawing.Size(640, 24)
        Me.DemoInformationLabel.TabIndex = 42
        Me.DemoInformationLabel.Text = "Demonstration Mode"
        Me.DemoInformationLabel.Visible = False
        '
        'ExpiredInformationLabel
        '
        Me.ExpiredInformationLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpiredInformationLabel.ForeColor = System.Drawing.Color.Red
        Me.ExpiredInformationLabel.Location = New System.Drawing.Point(80, 16)
        Me.ExpiredInformationLabel.Name = "ExpiredInformationLabel"
        Me.ExpiredInformationLabel.Size = New System.Drawing.Size(640, 24)
        Me.ExpiredInformationLabel.TabIndex = 43
        Me.ExpiredInformationLabel.Text = "Licence Expired"
        Me.ExpiredInformationLabel.Visible = False
        '
        'DemoLabel
        '
        Me.DemoLabel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.DemoLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DemoLabel.ForeColor = System.Drawing.Color.Black
        Me.DemoLabel.Location = New System.Drawing.Point(80, 48)
        Me.DemoLabel.Name = "DemoLabel"
        Me.DemoLabel.Size = New System.Drawing.Size(640, 96)
        Me.DemoLabel.TabIndex = 44
        Me.DemoLabel.Text = ""
        '
        'LicenseRenewalHelpButton
        '
        Me.LicenseRenewalHelpButton.BackColor = System.Drawing.Color.Transparent
        Me.LicenseRenewalHelpButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseRenewalHelpButton.ForeColor = System.Drawing.Color.Blue
        Me.LicenseRenewalHelpButton.Location = New System.Drawing.Point(80, 152)
        Me.LicenseRenewalHelpButton.Name = "LicenseRenewalHelpButton"
        Me.LicenseRenewalHelpButton.Size = New System.Drawing.Size(240, 24)
        Me.LicenseRenewalHelpButton.TabIndex = 45
        Me.LicenseRenewalHelpButton.Text = "Licence Renewal Help"
        Me.LicenseRenewalHelpButton.Visible = False
        '
        'InformationPanel
        '
        Me.InformationPanel.Controls.Add(Me.PictureBox1)
        Me.InformationPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.InformationPanel.Controls.Add(Me.PictureBox2)
        Me.InformationPanel.Controls.Add(Me.BelrirelInnovationsHotLabel)
        Me.InformationPanel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.InformationPanel.BackColor = System.Drawing.Color.White
        Me.InformationPanel.HighlightColor = System.Drawing.Color.Gray
        Me.InformationPanel.Location = New System.Drawing.Point(4, 4)
        Me.InformationPanel.Name = "InformationPanel"
        Me.InformationPanel.ShadowColor = System.Drawing.Color.Gray
        Me.InformationPanel.Size = New System.Drawing.Size(760, 580)
        Me.InformationPanel.TabIndex = 39
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(96, 96)
        Me.PictureBox1.TabIndex = 36
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.AdministratorLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AdministratorTextLabel, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.InstitutionLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.InstitutionTextLabel, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ProductLabel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ProductTextLabel, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.VersionLabel, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.VersionTextLabel, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.SerialNumberLabel, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.SerialNumberTextLabel, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.MaxWorkstationsLabel, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.MaxWorkstationsTextLabel, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.RegistrationDateLabel, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.RegistrationDateTextLabel, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ExpiryDateLabel, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ExpiryDateTextLabel, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ActivationCodeLabel, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ActivationCodeTextLabel, 1, 8)
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(16, 128)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(728, 288)
        Me.TableLayoutPanel1.TabIndex = 35
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        '
        'AdministratorLabel
        '
        Me.AdministratorLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdministratorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdministratorLabel.ForeColor = System.Drawing.Color.Gray
        Me.AdministratorLabel.Location = New System.Drawing.Point(3, 0)
        Me.AdministratorLabel.Name = "AdministratorLabel"
        Me.AdministratorLabel.Size = New System.Drawing.Size(194, 32)
        Me.AdministratorLabel.TabIndex = 17
        Me.AdministratorLabel.Text = "Administrator:"
        Me.AdministratorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AdministratorTextLabel
        '
        Me.AdministratorTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdministratorTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdministratorTextLabel.ForeColor = System.Drawing.Color.Black
        Me.AdministratorTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.AdministratorTextLabel.Name = "AdministratorTextLabel"
        Me.AdministratorTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.AdministratorTextLabel.TabIndex = 18
        Me.AdministratorTextLabel.Text = ""
        Me.AdministratorTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InstitutionLabel
        '
        Me.InstitutionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InstitutionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstitutionLabel.ForeColor = System.Drawing.Color.Gray
        Me.InstitutionLabel.Location = New System.Drawing.Point(3, 0)
        Me.InstitutionLabel.Name = "InstitutionLabel"
        Me.InstitutionLabel.Size = New System.Drawing.Size(194, 32)
        Me.InstitutionLabel.TabIndex = 19
        Me.InstitutionLabel.Text = "Institution:"
        Me.InstitutionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InstitutionTextLabel
        '
        Me.InstitutionTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InstitutionTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstitutionTextLabel.ForeColor = System.Drawing.Color.Black
        Me.InstitutionTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.InstitutionTextLabel.Name = "InstitutionTextLabel"
        Me.InstitutionTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.InstitutionTextLabel.TabIndex = 20
        Me.InstitutionTextLabel.Text = ""
        Me.InstitutionTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProductLabel
        '
        Me.ProductLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductLabel.ForeColor = System.Drawing.Color.Gray
        Me.ProductLabel.Location = New System.Drawing.Point(3, 0)
        Me.ProductLabel.Name = "ProductLabel"
        Me.ProductLabel.Size = New System.Drawing.Size(194, 32)
        Me.ProductLabel.TabIndex = 21
        Me.ProductLabel.Text = "Product:"
        Me.ProductLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProductTextLabel
        '
        Me.ProductTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductTextLabel.ForeColor = System.Drawing.Color.Black
        Me.ProductTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.ProductTextLabel.Name = "ProductTextLabel"
        Me.ProductTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.ProductTextLabel.TabIndex = 22
        Me.ProductTextLabel.Text = ""
        Me.ProductTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VersionLabel
        '
        Me.VersionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VersionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.Gray
        Me.VersionLabel.Location = New System.Drawing.Point(3, 0)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(194, 32)
        Me.VersionLabel.TabIndex = 23
        Me.VersionLabel.Text = "Version:"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VersionTextLabel
        '
        Me.VersionTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VersionTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionTextLabel.ForeColor = System.Drawing.Color.Black
        Me.VersionTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.VersionTextLabel.Name = "VersionTextLabel"
        Me.VersionTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.VersionTextLabel.TabIndex = 24
        Me.VersionTextLabel.Text = ""
        Me.VersionTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SerialNumberLabel
        '
        Me.SerialNumberLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SerialNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialNumberLabel.ForeColor = System.Drawing.Color.Gray
        Me.SerialNumberLabel.Location = New System.Drawing.Point(3, 0)
        Me.SerialNumberLabel.Name = "SerialNumberLabel"
        Me.SerialNumberLabel.Size = New System.Drawing.Size(194, 32)
        Me.SerialNumberLabel.TabIndex = 25
        Me.SerialNumberLabel.Text = "Serial Number:"
        Me.SerialNumberLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SerialNumberTextLabel
        '
        Me.SerialNumberTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SerialNumberTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialNumberTextLabel.ForeColor = System.Drawing.Color.Black
        Me.SerialNumberTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.SerialNumberTextLabel.Name = "SerialNumberTextLabel"
        Me.SerialNumberTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.SerialNumberTextLabel.TabIndex = 26
        Me.SerialNumberTextLabel.Text = ""
        Me.SerialNumberTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxWorkstationsLabel
        '
        Me.MaxWorkstationsLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaxWorkstationsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxWorkstationsLabel.ForeColor = System.Drawing.Color.Gray
        Me.MaxWorkstationsLabel.Location = New System.Drawing.Point(3, 0)
        Me.MaxWorkstationsLabel.Name = "MaxWorkstationsLabel"
        Me.MaxWorkstationsLabel.Size = New System.Drawing.Size(194, 32)
        Me.MaxWorkstationsLabel.TabIndex = 27
        Me.MaxWorkstationsLabel.Text = "Max Workstations:"
        Me.MaxWorkstationsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxWorkstationsTextLabel
        '
        Me.MaxWorkstationsTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaxWorkstationsTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxWorkstationsTextLabel.ForeColor = System.Drawing.Color.Black
        Me.MaxWorkstationsTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.MaxWorkstationsTextLabel.Name = "MaxWorkstationsTextLabel"
        Me.MaxWorkstationsTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.MaxWorkstationsTextLabel.TabIndex = 28
        Me.MaxWorkstationsTextLabel.Text = ""
        Me.MaxWorkstationsTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RegistrationDateLabel
        '
        Me.RegistrationDateLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RegistrationDateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationDateLabel.ForeColor = System.Drawing.Color.Gray
        Me.RegistrationDateLabel.Location = New System.Drawing.Point(3, 0)
        Me.RegistrationDateLabel.Name = "RegistrationDateLabel"
        Me.RegistrationDateLabel.Size = New System.Drawing.Size(194, 32)
        Me.RegistrationDateLabel.TabIndex = 29
        Me.RegistrationDateLabel.Text = "Registration Date:"
        Me.RegistrationDateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RegistrationDateTextLabel
        '
        Me.RegistrationDateTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RegistrationDateTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationDateTextLabel.ForeColor = System.Drawing.Color.Black
        Me.RegistrationDateTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.RegistrationDateTextLabel.Name = "RegistrationDateTextLabel"
        Me.RegistrationDateTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.RegistrationDateTextLabel.TabIndex = 30
        Me.RegistrationDateTextLabel.Text = ""
        Me.RegistrationDateTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExpiryDateLabel
        '
        Me.ExpiryDateLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpiryDateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpiryDateLabel.ForeColor = System.Drawing.Color.Gray
        Me.ExpiryDateLabel.Location = New System.Drawing.Point(3, 0)
        Me.ExpiryDateLabel.Name = "ExpiryDateLabel"
        Me.ExpiryDateLabel.Size = New System.Drawing.Size(194, 32)
        Me.ExpiryDateLabel.TabIndex = 31
        Me.ExpiryDateLabel.Text = "Expiry Date:"
        Me.ExpiryDateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExpiryDateTextLabel
        '
        Me.ExpiryDateTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpiryDateTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpiryDateTextLabel.ForeColor = System.Drawing.Color.Black
        Me.ExpiryDateTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.ExpiryDateTextLabel.Name = "ExpiryDateTextLabel"
        Me.ExpiryDateTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.ExpiryDateTextLabel.TabIndex = 32
        Me.ExpiryDateTextLabel.Text = ""
        Me.ExpiryDateTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ActivationCodeLabel
        '
        Me.ActivationCodeLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActivationCodeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActivationCodeLabel.ForeColor = System.Drawing.Color.Gray
        Me.ActivationCodeLabel.Location = New System.Drawing.Point(3, 0)
        Me.ActivationCodeLabel.Name = "ActivationCodeLabel"
        Me.ActivationCodeLabel.Size = New System.Drawing.Size(194, 32)
        Me.ActivationCodeLabel.TabIndex = 33
        Me.ActivationCodeLabel.Text = "Activation Code:"
        Me.ActivationCodeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ActivationCodeTextLabel
        '
        Me.ActivationCodeTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActivationCodeTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActivationCodeTextLabel.ForeColor = System.Drawing.Color.Black
        Me.ActivationCodeTextLabel.Location = New System.Drawing.Point(203, 0)
        Me.ActivationCodeTextLabel.Name = "ActivationCodeTextLabel"
        Me.ActivationCodeTextLabel.Size = New System.Drawing.Size(522, 32)
        Me.ActivationCodeTextLabel.TabIndex = 34
        Me.ActivationCodeTextLabel.Text = ""
        Me.ActivationCodeTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(16, 500)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox2.TabIndex = 37
        Me.PictureBox2.TabStop = False
        '
        'BelrirelInnovationsHotLabel
        '
        Me.BelrirelInnovationsHotLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.BelrirelInnovationsHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.BelrirelInnovationsHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BelrirelInnovationsHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.BelrirelInnovationsHotLabel.Location = New System.Drawing.Point(88, 520)
        Me.BelrirelInnovationsHotLabel.Name = "BelrirelInnovationsHotLabel"
        Me.BelrirelInnovationsHotLabel.Size = New System.Drawing.Size(300, 24)
        Me.BelrirelInnovationsHotLabel.TabIndex = 38
        Me.BelrirelInnovationsHotLabel.Text = "Belrirel Innovations"
        '
        'RegisterCleanFrame
        '
        Me.RegisterCleanFrame.Controls.Add(Me.RegisterToolStrip)
        Me.RegisterCleanFrame.Controls.Add(Me.RegisterFilterToolStrip)
        Me.RegisterCleanFrame.Controls.Add(Me.RegisterFilterTextBox)
        Me.RegisterCleanFrame.Controls.Add(Me.RegisterCountLabel)
        Me.RegisterCleanFrame.Controls.Add(Me.panBorder2)
        Me.RegisterCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RegisterCleanFrame.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.RegisterCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterCleanFrame.ForeColor = System.Drawing.Color.White
        Me.RegisterCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.RegisterCleanFrame.Location = New System.Drawing.Point(232, 44)
        Me.RegisterCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.RegisterCleanFrame.Name = "RegisterCleanFrame"
        Me.RegisterCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.RegisterCleanFrame.Size = New System.Drawing.Size(784, 640)
        Me.RegisterCleanFrame.TabIndex = 59
        Me.RegisterCleanFrame.Title = "Student Register"
        Me.RegisterCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.RegisterCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterCleanFrame.TitleForeColor = System.Drawing.Color.White
        Me.RegisterCleanFrame.Visible = False
        '
        'RegisterToolStrip
        '
        Me.RegisterToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddPersonButton, Me.EditPersonButton, Me.DeletePersonButton, Me.ToolStripSeparator1, Me.TestMenuButton, Me.ToolStripSeparator2, Me.LoadPersonExportButton, Me.SavePersonExportButton, Me.ToolStripSeparator3, Me.ClassManagerButton, Me.ToolStripSeparator6, Me.AddTeacherCommentButton})
        Me.RegisterToolStrip.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.RegisterToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RegisterToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.RegisterToolStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RegisterToolStrip.Location = New System.Drawing.Point(8, 44)
        Me.RegisterToolStrip.Name = "RegisterToolStrip"
        Me.RegisterToolStrip.Size = New System.Drawing.Size(768, 31)
        Me.RegisterToolStrip.TabIndex = 48
        '
        'AddPersonButton
        '
        Me.AddPersonButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AddPersonButton.Name = "AddPersonButton"
        Me.AddPersonButton.Size = New System.Drawing.Size(23, 28)
        Me.AddPersonButton.Text = "Add"
        '
        'EditPersonButton
        '
        Me.EditPersonButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.EditPersonButton.Name = "EditPersonButton"
        Me.EditPersonButton.Size = New System.Drawing.Size(23, 28)
        Me.EditPersonButton.Text = "Edit"
        '
        'DeletePersonButton
        '
        Me.DeletePersonButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DeletePersonButton.Name = "DeletePersonButton"
        Me.DeletePersonButton.Size = New System.Drawing.Size(23, 28)
        Me.DeletePersonButton.Text = "Delete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'TestMenuButton
        '
        Me.TestMenuButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TestMenuButton.Name = "TestMenuButton"
        Me.TestMenuButton.Size = New System.Drawing.Size(23, 28)
        Me.TestMenuButton.Text = "Test Menu"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'LoadPersonExportButton
        '
        Me.LoadPersonExportButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LoadPersonExportButton.Name = "LoadPersonExportButton"
        Me.LoadPersonExportButton.Size = New System.Drawing.Size(23, 28)
        Me.LoadPersonExportButton.Text = "Load"
        '
        'SavePersonExportButton
        '
        Me.SavePersonExportButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SavePersonExportButton.Name = "SavePersonExportButton"
        Me.SavePersonExportButton.Size = New System.Drawing.Size(23, 28)
        Me.SavePersonExportButton.Text = "Save"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'ClassManagerButton
        '
        Me.ClassManagerButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ClassManagerButton.Name = "ClassManagerButton"
        Me.ClassManagerButton.Size = New System.Drawing.Size(23, 28)
        Me.ClassManagerButton.Text = "Classes"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'AddTeacherCommentButton
        '
        Me.AddTeacherCommentButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AddTeacherCommentButton.Name = "AddTeacherCommentButton"
        Me.AddTeacherCommentButton.Size = New System.Drawing.Size(23, 28)
        Me.AddTeacherCommentButton.Text = "Teacher's Comment"
        '
        'RegisterFilterToolStrip
        '
        Me.RegisterFilterToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegisterShowFilterButton})
        Me.RegisterFilterToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RegisterFilterToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.RegisterFilterToolStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterFilterToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RegisterFilterToolStrip.Location = New System.Drawing.Point(8, 80)
        Me.RegisterFilterToolStrip.Name = "RegisterFilterToolStrip"
        Me.RegisterFilterToolStrip.Size = New System.Drawing.Size(96, 28)
        Me.RegisterFilterToolStrip.TabIndex = 49
        '
        'RegisterShowFilterButton
        '
        Me.RegisterShowFilterButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RegisterShowFilterButton.Name = "RegisterShowFilterButton"
        Me.RegisterShowFilterButton.Size = New System.Drawing.Size(23, 28)
        Me.RegisterShowFilterButton.Text = "Filter"
        '
        'RegisterFilterTextBox
        '
        Me.RegisterFilterTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterFilterTextBox.Location = New System.Drawing.Point(108, 80)
        Me.RegisterFilterTextBox.Name = "RegisterFilterTextBox"
        Me.RegisterFilterTextBox.Size = New System.Drawing.Size(520, 26)
        Me.RegisterFilterTextBox.TabIndex = 50
        '
        'RegisterCountLabel
        '
        Me.RegisterCountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterCountLabel.ForeColor = System.Drawing.Color.Gray
        Me.RegisterCountLabel.Location = New System.Drawing.Point(636, 80)
        Me.RegisterCountLabel.Name = "RegisterCountLabel"
        Me.RegisterCountLabel.Size = New System.Drawing.Size(140, 26)
        Me.RegisterCountLabel.TabIndex = 51
        Me.RegisterCountLabel.Text = "0 Students"
        Me.RegisterCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panBorder2
        '
        Me.panBorder2.Controls.Add(Me.RegisterPanel)
        Me.panBorder2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.panBorder2.HighlightColor = System.Drawing.Color.Black
        Me.panBorder2.Location = New System.Drawing.Point(8, 112)
        Me.panBorder2.Name = "panBorder2"
        Me.panBorder2.ShadowColor = System.Drawing.Color.Black
        Me.panBorder2.Size = New System.Drawing.Size(768, 520)
        Me.panBorder2.TabIndex = 58
        Me.panBorder2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'RegisterPanel
        '
        Me.RegisterPanel.Controls.Add(Me.RegisterSplitContainer)
        Me.RegisterPanel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.RegisterPanel.BackColor = System.Drawing.Color.White
        Me.RegisterPanel.HighlightColor = System.Drawing.Color.Gray
        Me.RegisterPanel.Location = New System.Drawing.Point(4, 4)
        Me.RegisterPanel.Name = "RegisterPanel"
        Me.RegisterPanel.ShadowColor = System.Drawing.Color.Gray
        Me.RegisterPanel.Size = New System.Drawing.Size(760, 512)
        Me.RegisterPanel.TabIndex = 57
        '
        'RegisterSplitContainer
        '
        Me.RegisterSplitContainer.Panel1.Controls.Add(Me.RegisterDataListView)
        Me.RegisterSplitContainer.Panel2.Controls.Add(Me.RegisterChildDataListView)
        Me.RegisterSplitContainer.Panel2.Controls.Add(Me.Panel1)
        Me.RegisterSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RegisterSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.RegisterSplitContainer.Name = "RegisterSplitContainer"
        Me.RegisterSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RegisterSplitContainer.Size = New System.Drawing.Size(760, 512)
        Me.RegisterSplitContainer.SplitterDistance = 300
        Me.RegisterSplitContainer.TabIndex = 54
        '
        'RegisterDataListView
        '
        Me.RegisterDataListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RegisterDataListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterDataListView.FullRowSelect = True
        Me.RegisterDataListView.HideSelection = False
        Me.RegisterDataListView.Location = New System.Drawing.Point(0, 0)
        Me.RegisterDataListView.MultiSelect = False
        Me.RegisterDataListView.Name = "RegisterDataListView"
        Me.RegisterDataListView.SmallImageList = Me.ListImagesImageList
        Me.RegisterDataListView.TabIndex = 55
        Me.RegisterDataListView.UseCompatibleStateImageBehavior = False
        Me.RegisterDataListView.View = System.Windows.Forms.View.Details
        '
        'RegisterChildDataListView
        '
        Me.RegisterChildDataListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RegisterChildDataListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterChildDataListView.FullRowSelect = True
        Me.RegisterChildDataListView.HideSelection = False
        Me.RegisterChildDataListView.Location = New System.Drawing.Point(0, 0)
        Me.RegisterChildDataListView.MultiSelect = False
        Me.RegisterChildDataListView.Name = "RegisterChildDataListView"
        Me.RegisterChildDataListView.SmallImageList = Me.ListImagesImageList
        Me.RegisterChildDataListView.TabIndex = 56
        Me.RegisterChildDataListView.UseCompatibleStateImageBehavior = False
        Me.RegisterChildDataListView.View = System.Windows.Forms.View.Details
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RegisterChildCountLabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 24)
        Me.Panel1.TabIndex = 53
        '
        'RegisterChildCountLabel
        '
        Me.RegisterChildCountLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RegisterChildCountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterChildCountLabel.ForeColor = System.Drawing.Color.Gray
        Me.RegisterChildCountLabel.Location = New System.Drawing.Point(0, 0)
        Me.RegisterChildCountLabel.Name = "RegisterChildCountLabel"
        Me.RegisterChildCountLabel.Size = New System.Drawing.Size(760, 24)
        Me.RegisterChildCountLabel.TabIndex = 52
        Me.RegisterChildCountLabel.Text = "0 Tests"
        Me.RegisterChildCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ReportCleanFrame
        '
        Me.ReportCleanFrame.Controls.Add(Me.ReportTypeComboBox)
        Me.ReportCleanFrame.Controls.Add(Me.ReportComboListBox)
        Me.ReportCleanFrame.Controls.Add(Me.RefreshToolStrip)
        Me.ReportCleanFrame.Controls.Add(Me.ReportsToolStrip)
        Me.ReportCleanFrame.Controls.Add(Me.panBorder3)
        Me.ReportCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ReportCleanFrame.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ReportCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportCleanFrame.ForeColor = System.Drawing.Color.White
        Me.ReportCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.ReportCleanFrame.Location = New System.Drawing.Point(232, 44)
        Me.ReportCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.ReportCleanFrame.Name = "ReportCleanFrame"
        Me.ReportCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.ReportCleanFrame.Size = New System.Drawing.Size(784, 640)
        Me.ReportCleanFrame.TabIndex = 69
        Me.ReportCleanFrame.Title = "Reports"
        Me.ReportCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.ReportCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportCleanFrame.TitleForeColor = System.Drawing.Color.White
        Me.ReportCleanFrame.Visible = False
        '
        'ReportTypeComboBox
        '
        Me.ReportTypeComboBox.Items.AddRange(New Object() {"Results Profile", "Historical Results Profile"})
        Me.ReportTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportTypeComboBox.FormattingEnabled = True
        Me.ReportTypeComboBox.Location = New System.Drawing.Point(8, 48)
        Me.ReportTypeComboBox.Name = "ReportTypeComboBox"
        Me.ReportTypeComboBox.Size = New System.Drawing.Size(240, 28)
        Me.ReportTypeComboBox.TabIndex = 60
        '
        'ReportComboListBox
        '
        Me.ReportComboListBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ReportComboListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportComboListBox.Location = New System.Drawing.Point(256, 48)
        Me.ReportComboListBox.Name = "ReportComboListBox"
        Me.ReportComboListBox.Size = New System.Drawing.Size(440, 28)
        Me.ReportComboListBox.TabIndex = 61
        '
        'RefreshToolStrip
        '
        Me.RefreshToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshReportListButton})
        Me.RefreshToolStrip.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.RefreshToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RefreshToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.RefreshToolStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefreshToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RefreshToolStrip.Location = New System.Drawing.Point(704, 46)
        Me.RefreshToolStrip.Name = "RefreshToolStrip"
        Me.RefreshToolStrip.Size = New System.Drawing.Size(72, 31)
        Me.RefreshToolStrip.TabIndex = 62
        '
        'RefreshReportListButton
        '
        Me.RefreshReportListButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RefreshReportListButton.Name = "RefreshReportListButton"
        Me.RefreshReportListButton.Size = New System.Drawing.Size(23, 28)
        Me.RefreshReportListButton.Text = "Refresh"
        '
        'ReportsToolStrip
        '
        Me.ReportsToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SavePdfButton, Me.PrintReportButton, Me.SaveToExcelButton, Me.ToolStripSeparator4, Me.ZoomOutButton, Me.ZoomTextBox, Me.ZoomInButton, Me.ToolStripSeparator5, Me.PreviousPageButton, Me.PageInfoLabel, Me.NextPageButton, Me.ToolStripSeparator7, Me.AssessorsCommentButton})
        Me.ReportsToolStrip.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ReportsToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ReportsToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ReportsToolStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportsToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ReportsToolStrip.Location = New System.Drawing.Point(8, 84)
        Me.ReportsToolStrip.Name = "ReportsToolStrip"
        Me.ReportsToolStrip.Size = New System.Drawing.Size(768, 31)
        Me.ReportsToolStrip.TabIndex = 63
        '
        'SavePdfButton
        '
        Me.SavePdfButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SavePdfButton.Name = "SavePdfButton"
        Me.SavePdfButton.Size = New System.Drawing.Size(23, 28)
        Me.SavePdfButton.Text = "Save PDF"
        '
        'PrintReportButton
        '
        Me.PrintReportButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PrintReportButton.Name = "PrintReportButton"
        Me.PrintReportButton.Size = New System.Drawing.Size(23, 28)
        Me.PrintReportButton.Text = "Print"
        '
        'SaveToExcelButton
        '
        Me.SaveToExcelButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SaveToExcelButton.Name = "SaveToExcelButton"
        Me.SaveToExcelButton.Size = New System.Drawing.Size(23, 28)
        Me.SaveToExcelButton.Text = "Save to Excel"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'ZoomOutButton
        '
        Me.ZoomOutButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ZoomOutButton.Name = "ZoomOutButton"
        Me.ZoomOutButton.Size = New System.Drawing.Size(23, 28)
        Me.ZoomOutButton.Text = "Zoom Out"
        '
        'ZoomTextBox
        '
        Me.ZoomTextBox.Name = "ZoomTextBox"
        Me.ZoomTextBox.Size = New System.Drawing.Size(50, 31)
        Me.ZoomTextBox.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ZoomInButton
        '
        Me.ZoomInButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ZoomInButton.Name = "ZoomInButton"
        Me.ZoomInButton.Size = New System.Drawing.Size(23, 28)
        Me.ZoomInButton.Text = "Zoom In"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'PreviousPageButton
        '
        Me.PreviousPageButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PreviousPageButton.Name = "PreviousPageButton"
        Me.PreviousPageButton.Size = New System.Drawing.Size(23, 28)
        Me.PreviousPageButton.Text = "Previous"
        '
        'PageInfoLabel
        '
        Me.PageInfoLabel.Name = "PageInfoLabel"
        Me.PageInfoLabel.Size = New System.Drawing.Size(30, 28)
        Me.PageInfoLabel.Text = "0/0"
        '
        'NextPageButton
        '
        Me.NextPageButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NextPageButton.Name = "NextPageButton"
        Me.NextPageButton.Size = New System.Drawing.Size(23, 28)
        Me.NextPageButton.Text = "Next"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'AssessorsCommentButton
        '
        Me.AssessorsCommentButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AssessorsCommentButton.Name = "AssessorsCommentButton"
        Me.AssessorsCommentButton.Size = New System.Drawing.Size(23, 28)
        Me.AssessorsCommentButton.Text = "Assessor's Comment"
        '
        'panBorder3
        '
        Me.panBorder3.Controls.Add(Me.ReportPanel)
        Me.panBorder3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.panBorder3.HighlightColor = System.Drawing.Color.Black
        Me.panBorder3.Location = New System.Drawing.Point(8, 120)
        Me.panBorder3.Name = "panBorder3"
        Me.panBorder3.ShadowColor = System.Drawing.Color.Black
        Me.panBorder3.Size = New System.Drawing.Size(768, 512)
        Me.panBorder3.TabIndex = 68
        Me.panBorder3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'ReportPanel
        '
        Me.ReportPanel.Controls.Add(Me.SampleReportPictureBox)
        Me.ReportPanel.Controls.Add(Me.NoReportPanel)
        Me.ReportPanel.Controls.Add(Me.SyncfusionPdfViewer)
        Me.ReportPanel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ReportPanel.BackColor = System.Drawing.Color.White
        Me.ReportPanel.HighlightColor = System.Drawing.Color.Gray
        Me.ReportPanel.Location = New System.Drawing.Point(4, 4)
        Me.ReportPanel.Name = "ReportPanel"
        Me.ReportPanel.ShadowColor = System.Drawing.Color.Gray
        Me.ReportPanel.Size = New System.Drawing.Size(760, 504)
        Me.ReportPanel.TabIndex = 67
        '
        'SampleReportPictureBox
        '
        Me.SampleReportPictureBox.BackColor = System.Drawing.Color.White
        Me.SampleReportPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SampleReportPictureBox.Location = New System.Drawing.Point(0, 0)
        Me.SampleReportPictureBox.Name = "SampleReportPictureBox"
        Me.SampleReportPictureBox.Size = New System.Drawing.Size(760, 504)
        Me.SampleReportPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.SampleReportPictureBox.TabIndex = 65
        Me.SampleReportPictureBox.TabStop = False
        Me.SampleReportPictureBox.Visible = False
        '
        'NoReportPanel
        '
        Me.NoReportPanel.BackColor = System.Drawing.Color.White
        Me.NoReportPanel.BackgroundImage = Global.Belrirel.Applications.RecallAdministrator.My.Resources.Resources.Pencil_and_Document_48_h_g
        Me.NoReportPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.NoReportPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NoReportPanel.Location = New System.Drawing.Point(0, 0)
        Me.NoReportPanel.Name = "NoReportPanel"
        Me.NoReportPanel.Size = New System.Drawing.Size(760, 504)
        Me.NoReportPanel.TabIndex = 64
        '
        'SyncfusionPdfViewer
        '
        Me.SyncfusionPdfViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SyncfusionPdfViewer.Location = New System.Drawing.Point(0, 0)
        Me.SyncfusionPdfViewer.Name = "SyncfusionPdfViewer"
        Me.SyncfusionPdfViewer.Size = New System.Drawing.Size(760, 504)
        Me.SyncfusionPdfViewer.TabIndex = 66
        '
        'SystemHouseKeepingCleanFrame
        '
        Me.SystemHouseKeepingCleanFrame.Controls.Add(Me.panBorder4)
        Me.SystemHouseKeepingCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SystemHouseKeepingCleanFrame.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.SystemHouseKeepingCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SystemHouseKeepingCleanFrame.ForeColor = System.Drawing.Color.White
        Me.SystemHouseKeepingCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.SystemHouseKeepingCleanFrame.Location = New System.Drawing.Point(232, 44)
        Me.SystemHouseKeepingCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.SystemHouseKeepingCleanFrame.Name = "SystemHouseKeepingCleanFrame"
        Me.SystemHouseKeepingCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.SystemHouseKeepingCleanFrame.Size = New System.Drawing.Size(784, 640)
        Me.SystemHouseKeepingCleanFrame.TabIndex = 84
        Me.SystemHouseKeepingCleanFrame.Title = "System Housekeeping"
        Me.SystemHouseKeepingCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.SystemHouseKeepingCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SystemHouseKeepingCleanFrame.TitleForeColor = System.Drawing.Color.White
        Me.SystemHouseKeepingCleanFrame.Visible = False
        '
        'panBorder4
        '
        Me.panBorder4.Controls.Add(Me.Label1)
        Me.panBorder4.Controls.Add(Me.ChangePasswordHotLabel)
        Me.panBorder4.Controls.Add(Me.Label4)
        Me.panBorder4.Controls.Add(Me.ResetLicenseInformationHotLabel)
        Me.panBorder4.Controls.Add(Me.Label3)
        Me.panBorder4.Controls.Add(Me.ScrambleStudentNamesHotLabel)
        Me.panBorder4.Controls.Add(Me.UnscrambleStudentNamesHotLabel)
        Me.panBorder4.Controls.Add(Me.ChangeScrambleKeyHotLabel)
        Me.panBorder4.Controls.Add(Me.Label2)
        Me.panBorder4.Controls.Add(Me.SaveArchiveHotLabel)
        Me.panBorder4.Controls.Add(Me.LoadArchiveHotLabel)
        Me.panBorder4.Controls.Add(Me.MergeDatabaseArchiveHotLabel)
        Me.panBorder4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.panBorder4.BackColor = System.Drawing.Color.White
        Me.panBorder4.HighlightColor = System.Drawing.Color.Black
        Me.panBorder4.Location = New System.Drawing.Point(8, 44)
        Me.panBorder4.Name = "panBorder4"
        Me.panBorder4.ShadowColor = System.Drawing.Color.Black
        Me.panBorder4.Size = New System.Drawing.Size(768, 588)
        Me.panBorder4.TabIndex = 83
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 24)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Security"
        '
        'ChangePasswordHotLabel
        '
        Me.ChangePasswordHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.ChangePasswordHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChangePasswordHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.ChangePasswordHotLabel.Location = New System.Drawing.Point(32, 48)
        Me.ChangePasswordHotLabel.Name = "ChangePasswordHotLabel"
        Me.ChangePasswordHotLabel.Size = New System.Drawing.Size(400, 24)
        Me.ChangePasswordHotLabel.TabIndex = 72
        Me.ChangePasswordHotLabel.Text = "Change administrator password"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(16, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(400, 24)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "Licence"
        '
        'ResetLicenseInformationHotLabel
        '
        Me.ResetLicenseInformationHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.ResetLicenseInformationHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetLicenseInformationHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.ResetLicenseInformationHotLabel.Location = New System.Drawing.Point(32, 120)
        Me.ResetLicenseInformationHotLabel.Name = "ResetLicenseInformationHotLabel"
        Me.ResetLicenseInformationHotLabel.Size = New System.Drawing.Size(400, 24)
        Me.ResetLicenseInformationHotLabel.TabIndex = 74
        Me.ResetLicenseInformationHotLabel.Text = "Reset licence information"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(16, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(400, 24)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Student names"
        '
        'ScrambleStudentNamesHotLabel
        '
        Me.ScrambleStudentNamesHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.ScrambleStudentNamesHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScrambleStudentNamesHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.ScrambleStudentNamesHotLabel.Location = New System.Drawing.Point(32, 192)
        Me.ScrambleStudentNamesHotLabel.Name = "ScrambleStudentNamesHotLabel"
        Me.ScrambleStudentNamesHotLabel.Size = New System.Drawing.Size(400, 24)
        Me.ScrambleStudentNamesHotLabel.TabIndex = 76
        Me.ScrambleStudentNamesHotLabel.Text = "Scramble student names"
        '
        'UnscrambleStudentNamesHotLabel
        '
        Me.UnscrambleStudentNamesHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.UnscrambleStudentNamesHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnscrambleStudentNamesHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.UnscrambleStudentNamesHotLabel.Location = New System.Drawing.Point(32, 224)
        Me.UnscrambleStudentNamesHotLabel.Name = "UnscrambleStudentNamesHotLabel"
        Me.UnscrambleStudentNamesHotLabel.Size = New System.Drawing.Size(400, 24)
        Me.UnscrambleStudentNamesHotLabel.TabIndex = 77
        Me.UnscrambleStudentNamesHotLabel.Text = "Unscramble student names"
        '
        'ChangeScrambleKeyHotLabel
        '
        Me.ChangeScrambleKeyHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.ChangeScrambleKeyHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChangeScrambleKeyHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.ChangeScrambleKeyHotLabel.Location = New System.Drawing.Point(32, 256)
        Me.ChangeScrambleKeyHotLabel.Name = "ChangeScrambleKeyHotLabel"
        Me.ChangeScrambleKeyHotLabel.Size = New System.Drawing.Size(400, 24)
        Me.ChangeScrambleKeyHotLabel.TabIndex = 78
        Me.ChangeScrambleKeyHotLabel.Text = "Change scramble key"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(16, 296)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(400, 24)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Archives"
        '
        'SaveArchiveHotLabel
        '
        Me.SaveArchiveHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.SaveArchiveHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveArchiveHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.SaveArchiveHotLabel.Location = New System.Drawing.Point(32, 328)
        Me.SaveArchiveHotLabel.Name = "SaveArchiveHotLabel"
        Me.SaveArchiveHotLabel.Size = New System.Drawing.Size(400, 24)
        Me.SaveArchiveHotLabel.TabIndex = 80
        Me.SaveArchiveHotLabel.Text = "Save database archive"
        '
        'LoadArchiveHotLabel
        '
        Me.LoadArchiveHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.LoadArchiveHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoadArchiveHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.LoadArchiveHotLabel.Location = New System.Drawing.Point(32, 360)
        Me.LoadArchiveHotLabel.Name = "LoadArchiveHotLabel"
        Me.LoadArchiveHotLabel.Size = New System.Drawing.Size(400, 24)
        Me.LoadArchiveHotLabel.TabIndex = 81
        Me.LoadArchiveHotLabel.Text = "Load database archive"
        '
        'MergeDatabaseArchiveHotLabel
        '
        Me.MergeDatabaseArchiveHotLabel.BackColor = System.Drawing.Color.Transparent
        Me.MergeDatabaseArchiveHotLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MergeDatabaseArchiveHotLabel.ForeColor = System.Drawing.Color.Blue
        Me.MergeDatabaseArchiveHotLabel.Location = New System.Drawing.Point(32, 392)
        Me.MergeDatabaseArchiveHotLabel.Name = "MergeDatabaseArchiveHotLabel"
        Me.MergeDatabaseArchiveHotLabel.Size = New System.Drawing.Size(400, 24)
        Me.MergeDatabaseArchiveHotLabel.TabIndex = 82
        Me.MergeDatabaseArchiveHotLabel.Text = "Merge database archive"
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.StatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Black
        Me.StatusLabel.Location = New System.Drawing.Point(8, 700)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(400, 18)
        Me.StatusLabel.TabIndex = 85
        Me.StatusLabel.Text = "Ready"
        '
        'ProgressProgressBar
        '
        Me.ProgressProgressBar.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.ProgressProgressBar.Location = New System.Drawing.Point(416, 701)
        Me.ProgressProgressBar.Name = "ProgressProgressBar"
        Me.ProgressProgressBar.Size = New System.Drawing.Size(200, 16)
        Me.ProgressProgressBar.TabIndex = 86
        Me.ProgressProgressBar.Visible = False
        '
        'DateTimeLabel
        '
        Me.DateTimeLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.DateTimeLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateTimeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimeLabel.ForeColor = System.Drawing.Color.Black
        Me.DateTimeLabel.Location = New System.Drawing.Point(684, 700)
        Me.DateTimeLabel.Name = "DateTimeLabel"
        Me.DateTimeLabel.Size = New System.Drawing.Size(300, 18)
        Me.DateTimeLabel.TabIndex = 87
        Me.DateTimeLabel.Text = ""
        Me.DateTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NetworkAvailablePictureBox
        '
        Me.NetworkAvailablePictureBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.NetworkAvailablePictureBox.Image = CType(resources.GetObject("NetworkAvailablePictureBox.Image"), System.Drawing.Image)
        Me.NetworkAvailablePictureBox.Location = New System.Drawing.Point(992, 701)
        Me.NetworkAvailablePictureBox.Name = "NetworkAvailablePictureBox"
        Me.NetworkAvailablePictureBox.Size = New System.Drawing.Size(16, 16)
        Me.NetworkAvailablePictureBox.TabIndex = 88
        Me.NetworkAvailablePictureBox.TabStop = False
        Me.NetworkAvailablePictureBox.Visible = False
        '
        'NetworkUnavailablePictureBox
        '
        Me.NetworkUnavailablePictureBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.NetworkUnavailablePictureBox.Image = CType(resources.GetObject("NetworkUnavailablePictureBox.Image"), System.Drawing.Image)
        Me.NetworkUnavailablePictureBox.Location = New System.Drawing.Point(992, 701)
        Me.NetworkUnavailablePictureBox.Name = "NetworkUnavailablePictureBox"
        Me.NetworkUnavailablePictureBox.Size = New System.Drawing.Size(16, 16)
        Me.NetworkUnavailablePictureBox.TabIndex = 89
        Me.NetworkUnavailablePictureBox.TabStop = False
        Me.NetworkUnavailablePictureBox.Visible = False
        '
        'DateTimeAutoWidthLabel
        '
        Me.DateTimeAutoWidthLabel.AutoSize = True
        Me.DateTimeAutoWidthLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimeAutoWidthLabel.ForeColor = System.Drawing.Color.Black
        Me.DateTimeAutoWidthLabel.Location = New System.Drawing.Point(684, 700)
        Me.DateTimeAutoWidthLabel.Name = "DateTimeAutoWidthLabel"
        Me.DateTimeAutoWidthLabel.TabIndex = 90
        Me.DateTimeAutoWidthLabel.Text = ""
        Me.DateTimeAutoWidthLabel.Visible = False
        '
        'statusStrip
        '
        Me.statusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.statusStrip.Location = New System.Drawing.Point(0, 696)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(1024, 24)
        Me.statusStrip.SizingGrip = False
        Me.statusStrip.TabIndex = 91
        '
        'BlockTransparentLayer
        '
        Me.BlockTransparentLayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlockTransparentLayer.Location = New System.Drawing.Point(0, 0)
        Me.BlockTransparentLayer.Name = "BlockTransparentLayer"
        Me.BlockTransparentLayer.Opacity = 0
        Me.BlockTransparentLayer.Size = New System.Drawing.Size(1024, 720)
        Me.BlockTransparentLayer.TabIndex = 94
        Me.BlockTransparentLayer.TabStop = False
        '
        'miniToolStrip
        '
        Me.miniToolStrip.AccessibleName = "New item selection"
        Me.miniToolStrip.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.miniToolStrip.AutoSize = False
        Me.miniToolStrip.CanOverflow = False
        Me.miniToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.miniToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.miniToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.miniToolStrip.Name = "miniToolStrip"
        Me.miniToolStrip.Size = New System.Drawing.Size(768, 31)
        Me.miniToolStrip.TabIndex = 70
        Me.miniToolStrip.Visible = False
        '
        'imlMain
        '
        Me.imlMain.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlMain.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlMain.TransparentColor = System.Drawing.Color.Transparent
        '
        'ListImagesImageList
        '
        Me.ListImagesImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ListImagesImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ListImagesImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'DateTimeTimer
        '
        Me.DateTimeTimer.Interval = 1000
        '
        'ReportTimer
        '
        Me.ReportTimer.Interval = 500
        '
        'AdministratorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 720)
        Me.Controls.Add(Me.TestMenuElementHost)
        Me.Controls.Add(Me.MainCleanFrame)
        Me.Controls.Add(Me.BlockTransparentLayer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "AdministratorForm"
        Me.Text = "{0} - Administrator"
        Me.miniToolStrip.ResumeLayout(False)
        Me.miniToolStrip.PerformLayout()
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        CType(Me.NetworkUnavailablePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetworkAvailablePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBorder4.ResumeLayout(False)
        Me.panBorder4.PerformLayout()
        Me.SystemHouseKeepingCleanFrame.ResumeLayout(False)
        Me.SystemHouseKeepingCleanFrame.PerformLayout()
        CType(Me.SampleReportPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ReportPanel.ResumeLayout(False)
        Me.ReportPanel.PerformLayout()
        Me.panBorder3.ResumeLayout(False)
        Me.panBorder3.PerformLayout()
        Me.ReportsToolStrip.ResumeLayout(False)
        Me.ReportsToolStrip.PerformLayout()
        Me.RefreshToolStrip.ResumeLayout(False)
        Me.RefreshToolStrip.PerformLayout()
        Me.ReportCleanFrame.ResumeLayout(False)
        Me.ReportCleanFrame.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.RegisterSplitContainer.Panel1.ResumeLayout(False)
        Me.RegisterSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.RegisterSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RegisterSplitContainer.ResumeLayout(False)
        Me.RegisterPanel.ResumeLayout(False)
        Me.RegisterPanel.PerformLayout()
        Me.panBorder2.ResumeLayout(False)
        Me.panBorder2.PerformLayout()
        Me.RegisterFilterToolStrip.ResumeLayout(False)
        Me.RegisterFilterToolStrip.PerformLayout()
        Me.RegisterToolStrip.ResumeLayout(False)
        Me.RegisterToolStrip.PerformLayout()
        Me.RegisterCleanFrame.ResumeLayout(False)
        Me.RegisterCleanFrame.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InformationPanel.ResumeLayout(False)
        Me.InformationPanel.PerformLayout()
        CType(Me.InformationPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DemoExpiredPanel.ResumeLayout(False)
        Me.DemoExpiredPanel.PerformLayout()
        Me.panBorder1.ResumeLayout(False)
        Me.panBorder1.PerformLayout()
        Me.InformationCleanFrame.ResumeLayout(False)
        Me.InformationCleanFrame.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsCleanFrame.ResumeLayout(False)
        Me.OptionsCleanFrame.PerformLayout()
        CType(Me.ClosePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaximisePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinimizePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinimisePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ControlBoxPanel.ResumeLayout(False)
        Me.ControlBoxPanel.PerformLayout()
        Me.MainCleanFrame.ResumeLayout(False)
        Me.MainCleanFrame.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents DateTimeLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkAvailablePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents NetworkUnavailablePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DateTimeAutoWidthLabel As System.Windows.Forms.Label
    Friend WithEvents ttpTips As System.Windows.Forms.ToolTip
    Friend WithEvents ControlBoxPanel As System.Windows.Forms.Panel
    Friend WithEvents ClosePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MaximisePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents imlMain As System.Windows.Forms.ImageList
    Friend WithEvents SaveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ProgressProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents BlockTransparentLayer As Belrirel.Controls.WinForms.TransparentLayer
    Friend WithEvents ListImagesImageList As System.Windows.Forms.ImageList
    Friend WithEvents TestMenuElementHost As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents DateTimeTimer As System.Windows.Forms.Timer
    Friend WithEvents helpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents ReportTimer As System.Windows.Forms.Timer
    Friend WithEvents MinimizePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents statusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents RegisterCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents RegisterToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents AddPersonButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditPersonButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeletePersonButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TestMenuButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadPersonExportButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SavePersonExportButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClassManagerButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddTeacherCommentButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InformationCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents InformationPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ExpiredInformationLabel As System.Windows.Forms.Label
    Friend WithEvents DemoInformationLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents HotLabel1 As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents SystemHouseKeepingCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents ResetLicenseInformationHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents ScrambleStudentNamesHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents UnscrambleStudentNamesHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ChangePasswordHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SaveArchiveHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents LoadArchiveHotLabel As Belrirel.Controls.WinForms.HotLabel
    Friend WithEvents RegisterPanel As WinFormsPanel
    Friend WithEvents ReportPanel As WinFormsPanel
    Friend WithEvents MinimisePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents RegisterSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents RegisterFilterToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents RegisterShowFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RegisterCountLabel As System.Windows.Forms.Label
End Class
