<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivationForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActivationForm))
        Me.OnlineActivationPanel = New System.Windows.Forms.Panel()
        Me.PostcodePanel = New System.Windows.Forms.Panel()
        Me.PostcodeTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.OnlineSkipButtonLabel = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.OnlineCancelButtonLabel = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.OnlineActivateButtonLabel = New System.Windows.Forms.Label()
        Me.InstitutionPanel = New System.Windows.Forms.Panel()
        Me.InstitutionTextBox = New System.Windows.Forms.TextBox()
        Me.LicenceePanel = New System.Windows.Forms.Panel()
        Me.LicenceeTextBox = New System.Windows.Forms.TextBox()
        Me.DragBarTransparentLayer = New Belrirel.Controls.WinForms.TransparentLayer()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EmailPanel = New System.Windows.Forms.Panel()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.SerialNumberPanel = New System.Windows.Forms.Panel()
        Me.SerialNumberTextBox = New System.Windows.Forms.TextBox()
        Me.ActivationCompletedPanel = New System.Windows.Forms.Panel()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.OkButtonLabel = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CompletedTitleLabel = New System.Windows.Forms.Label()
        Me.CompletedDragTransparentLayer = New Belrirel.Controls.WinForms.TransparentLayer()
        Me.OfflineActivationPanel = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BackButtonLabel = New System.Windows.Forms.Label()
        Me.OfflineDragBarTransparentLayer = New Belrirel.Controls.WinForms.TransparentLayer()
        Me.OfflineInstructionLabel = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.ActivationCodePanel = New System.Windows.Forms.Panel()
        Me.ActivationCodeTextBox = New System.Windows.Forms.TextBox()
        Me.ActivationDetailsLabel = New System.Windows.Forms.Label()
        Me.ActivationDetailFieldsLabel = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.OfflineSkipButtonLabel = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.OfflineCancelButtonLabel = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.OfflineActivateButtonLabel = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.OfflineTitleLabel = New System.Windows.Forms.Label()
        Me.OnlineActivationPanel.SuspendLayout()
        Me.PostcodePanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.InstitutionPanel.SuspendLayout()
        Me.LicenceePanel.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EmailPanel.SuspendLayout()
        Me.SerialNumberPanel.SuspendLayout()
        Me.ActivationCompletedPanel.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OfflineActivationPanel.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActivationCodePanel.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OnlineActivationPanel
        '
        Me.OnlineActivationPanel.BackgroundImage = Global.Belrirel.Libraries.Security.My.Resources.Resources.DarkBlueBackground
        Me.OnlineActivationPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OnlineActivationPanel.Controls.Add(Me.PostcodePanel)
        Me.OnlineActivationPanel.Controls.Add(Me.Label2)
        Me.OnlineActivationPanel.Controls.Add(Me.Panel1)
        Me.OnlineActivationPanel.Controls.Add(Me.Panel2)
        Me.OnlineActivationPanel.Controls.Add(Me.Panel3)
        Me.OnlineActivationPanel.Controls.Add(Me.InstitutionPanel)
        Me.OnlineActivationPanel.Controls.Add(Me.LicenceePanel)
        Me.OnlineActivationPanel.Controls.Add(Me.DragBarTransparentLayer)
        Me.OnlineActivationPanel.Controls.Add(Me.PictureBox6)
        Me.OnlineActivationPanel.Controls.Add(Me.PictureBox5)
        Me.OnlineActivationPanel.Controls.Add(Me.InstructionLabel)
        Me.OnlineActivationPanel.Controls.Add(Me.PictureBox2)
        Me.OnlineActivationPanel.Controls.Add(Me.PictureBox1)
        Me.OnlineActivationPanel.Controls.Add(Me.Label4)
        Me.OnlineActivationPanel.Controls.Add(Me.Label6)
        Me.OnlineActivationPanel.Controls.Add(Me.Label11)
        Me.OnlineActivationPanel.Controls.Add(Me.Label12)
        Me.OnlineActivationPanel.Controls.Add(Me.TitleLabel)
        Me.OnlineActivationPanel.Controls.Add(Me.Label1)
        Me.OnlineActivationPanel.Controls.Add(Me.EmailPanel)
        Me.OnlineActivationPanel.Controls.Add(Me.SerialNumberPanel)
        Me.OnlineActivationPanel.Location = New System.Drawing.Point(8, 8)
        Me.OnlineActivationPanel.Name = "OnlineActivationPanel"
        Me.OnlineActivationPanel.Size = New System.Drawing.Size(560, 520)
        Me.OnlineActivationPanel.TabIndex = 91
        '
        'PostcodePanel
        '
        Me.PostcodePanel.BackColor = System.Drawing.Color.Black
        Me.PostcodePanel.Controls.Add(Me.PostcodeTextBox)
        Me.PostcodePanel.Location = New System.Drawing.Point(181, 353)
        Me.PostcodePanel.Name = "PostcodePanel"
        Me.PostcodePanel.Size = New System.Drawing.Size(358, 28)
        Me.PostcodePanel.TabIndex = 110
        '
        'PostcodeTextBox
        '
        Me.PostcodeTextBox.BackColor = System.Drawing.Color.Black
        Me.PostcodeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PostcodeTextBox.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.PostcodeTextBox.ForeColor = System.Drawing.Color.Yellow
        Me.PostcodeTextBox.Location = New System.Drawing.Point(3, 3)
        Me.PostcodeTextBox.Name = "PostcodeTextBox"
        Me.PostcodeTextBox.Size = New System.Drawing.Size(352, 22)
        Me.PostcodeTextBox.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Label2.ForeColor = System.Drawing.Color.DarkGray
        Me.Label2.Location = New System.Drawing.Point(-16, 352)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 29)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "Postcode or Area Code:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Panel1.Controls.Add(Me.OnlineSkipButtonLabel)
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Panel1.Location = New System.Drawing.Point(424, 464)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(112, 40)
        Me.Panel1.TabIndex = 103
        '
        'OnlineSkipButtonLabel
        '
        Me.OnlineSkipButtonLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.OnlineSkipButtonLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OnlineSkipButtonLabel.ForeColor = System.Drawing.Color.White
        Me.OnlineSkipButtonLabel.Location = New System.Drawing.Point(0, 0)
        Me.OnlineSkipButtonLabel.Name = "OnlineSkipButtonLabel"
        Me.OnlineSkipButtonLabel.Size = New System.Drawing.Size(112, 40)
        Me.OnlineSkipButtonLabel.TabIndex = 0
        Me.OnlineSkipButtonLabel.Text = "Skip"
        Me.OnlineSkipButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Panel2.Controls.Add(Me.OnlineCancelButtonLabel)
        Me.Panel2.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Panel2.Location = New System.Drawing.Point(304, 464)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(112, 40)
        Me.Panel2.TabIndex = 104
        '
        'OnlineCancelButtonLabel
        '
        Me.OnlineCancelButtonLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.OnlineCancelButtonLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OnlineCancelButtonLabel.ForeColor = System.Drawing.Color.White
        Me.OnlineCancelButtonLabel.Location = New System.Drawing.Point(0, 0)
        Me.OnlineCancelButtonLabel.Name = "OnlineCancelButtonLabel"
        Me.OnlineCancelButtonLabel.Size = New System.Drawing.Size(112, 40)
        Me.OnlineCancelButtonLabel.TabIndex = 0
        Me.OnlineCancelButtonLabel.Text = "Cancel"
        Me.OnlineCancelButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Panel3.Controls.Add(Me.OnlineActivateButtonLabel)
        Me.Panel3.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Panel3.Location = New System.Drawing.Point(184, 464)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(112, 40)
        Me.Panel3.TabIndex = 102
        '
        'OnlineActivateButtonLabel
        '
        Me.OnlineActivateButtonLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.OnlineActivateButtonLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OnlineActivateButtonLabel.ForeColor = System.Drawing.Color.White
        Me.OnlineActivateButtonLabel.Location = New System.Drawing.Point(0, 0)
        Me.OnlineActivateButtonLabel.Name = "OnlineActivateButtonLabel"
        Me.OnlineActivateButtonLabel.Size = New System.Drawing.Size(112, 40)
        Me.OnlineActivateButtonLabel.TabIndex = 0
        Me.OnlineActivateButtonLabel.Text = "Activate"
        Me.OnlineActivateButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InstitutionPanel
        '
        Me.InstitutionPanel.BackColor = System.Drawing.Color.Black
        Me.InstitutionPanel.Controls.Add(Me.InstitutionTextBox)
        Me.InstitutionPanel.Location = New System.Drawing.Point(181, 321)
        Me.InstitutionPanel.Name = "InstitutionPanel"
        Me.InstitutionPanel.Size = New System.Drawing.Size(358, 28)
        Me.InstitutionPanel.TabIndex = 109
        '
        'InstitutionTextBox
        '
        Me.InstitutionTextBox.BackColor = System.Drawing.Color.Black
        Me.InstitutionTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.InstitutionTextBox.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.InstitutionTextBox.ForeColor = System.Drawing.Color.Yellow
        Me.InstitutionTextBox.Location = New System.Drawing.Point(3, 3)
        Me.InstitutionTextBox.Name = "InstitutionTextBox"
        Me.InstitutionTextBox.Size = New System.Drawing.Size(352, 22)
        Me.InstitutionTextBox.TabIndex = 2
        '
        'LicenceePanel
        '
        Me.LicenceePanel.BackColor = System.Drawing.Color.Black
        Me.LicenceePanel.Controls.Add(Me.LicenceeTextBox)
        Me.LicenceePanel.Location = New System.Drawing.Point(181, 289)
        Me.LicenceePanel.Name = "LicenceePanel"
        Me.LicenceePanel.Size = New System.Drawing.Size(358, 28)
        Me.LicenceePanel.TabIndex = 108
        '
        'LicenceeTextBox
        '
        Me.LicenceeTextBox.BackColor = System.Drawing.Color.Black
        Me.LicenceeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LicenceeTextBox.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LicenceeTextBox.ForeColor = System.Drawing.Color.Yellow
        Me.LicenceeTextBox.Location = New System.Drawing.Point(3, 3)
        Me.LicenceeTextBox.Name = "LicenceeTextBox"
        Me.LicenceeTextBox.Size = New System.Drawing.Size(352, 22)
        Me.LicenceeTextBox.TabIndex = 1
        '
        'DragBarTransparentLayer
        '
        Me.DragBarTransparentLayer.Location = New System.Drawing.Point(0, 0)
        Me.DragBarTransparentLayer.Name = "DragBarTransparentLayer"
        Me.DragBarTransparentLayer.Opacity = 0
        Me.DragBarTransparentLayer.Size = New System.Drawing.Size(560, 283)
        Me.DragBarTransparentLayer.TabIndex = 116
        Me.DragBarTransparentLayer.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox6.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.Separator
        Me.PictureBox6.Location = New System.Drawing.Point(8, 72)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(544, 5)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 113
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.Separator
        Me.PictureBox5.Location = New System.Drawing.Point(8, 224)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(544, 5)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 112
        Me.PictureBox5.TabStop = False
        '
        'InstructionLabel
        '
        Me.InstructionLabel.BackColor = System.Drawing.Color.Transparent
        Me.InstructionLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.InstructionLabel.ForeColor = System.Drawing.Color.Yellow
        Me.InstructionLabel.Location = New System.Drawing.Point(8, 235)
        Me.InstructionLabel.Name = "InstructionLabel"
        Me.InstructionLabel.Size = New System.Drawing.Size(544, 48)
        Me.InstructionLabel.TabIndex = 107
        Me.InstructionLabel.Text = "Information about where to find the serial number will go in here!"
        Me.InstructionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(24, 96)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 76)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 106
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.BelrirelLogo
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(128, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 90
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Label4.ForeColor = System.Drawing.Color.DarkGray
        Me.Label4.Location = New System.Drawing.Point(24, 416)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 29)
        Me.Label4.TabIndex = 98
        Me.Label4.Text = "Serial Number:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Label6.ForeColor = System.Drawing.Color.DarkGray
        Me.Label6.Location = New System.Drawing.Point(24, 384)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 29)
        Me.Label6.TabIndex = 97
        Me.Label6.Text = "Email Address:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Label11.ForeColor = System.Drawing.Color.DarkGray
        Me.Label11.Location = New System.Drawing.Point(0, 320)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(176, 29)
        Me.Label11.TabIndex = 96
        Me.Label11.Text = "School or Institution:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Label12.ForeColor = System.Drawing.Color.DarkGray
        Me.Label12.Location = New System.Drawing.Point(24, 288)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(152, 29)
        Me.Label12.TabIndex = 95
        Me.Label12.Text = "Licensee Name:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("Segoe UI Light", 20.0!)
        Me.TitleLabel.ForeColor = System.Drawing.Color.Silver
        Me.TitleLabel.Location = New System.Drawing.Point(120, 24)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(440, 37)
        Me.TitleLabel.TabIndex = 91
        Me.TitleLabel.Text = "{0} Activation"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(104, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(456, 120)
        Me.Label1.TabIndex = 93
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'EmailPanel
        '
        Me.EmailPanel.BackColor = System.Drawing.Color.Black
        Me.EmailPanel.Controls.Add(Me.EmailTextBox)
        Me.EmailPanel.Location = New System.Drawing.Point(181, 385)
        Me.EmailPanel.Name = "EmailPanel"
        Me.EmailPanel.Size = New System.Drawing.Size(358, 28)
        Me.EmailPanel.TabIndex = 111
        '
        'EmailTextBox
        '
        Me.EmailTextBox.BackColor = System.Drawing.Color.Black
        Me.EmailTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EmailTextBox.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.EmailTextBox.ForeColor = System.Drawing.Color.Yellow
        Me.EmailTextBox.Location = New System.Drawing.Point(3, 3)
        Me.EmailTextBox.Name = "EmailTextBox"
        Me.EmailTextBox.Size = New System.Drawing.Size(352, 22)
        Me.EmailTextBox.TabIndex = 5
        '
        'SerialNumberPanel
        '
        Me.SerialNumberPanel.BackColor = System.Drawing.Color.Black
        Me.SerialNumberPanel.Controls.Add(Me.SerialNumberTextBox)
        Me.SerialNumberPanel.Location = New System.Drawing.Point(181, 417)
        Me.SerialNumberPanel.Name = "SerialNumberPanel"
        Me.SerialNumberPanel.Size = New System.Drawing.Size(358, 28)
        Me.SerialNumberPanel.TabIndex = 112
        '
        'SerialNumberTextBox
        '
        Me.SerialNumberTextBox.BackColor = System.Drawing.Color.Black
        Me.SerialNumberTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SerialNumberTextBox.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.SerialNumberTextBox.ForeColor = System.Drawing.Color.Yellow
        Me.SerialNumberTextBox.Location = New System.Drawing.Point(3, 3)
        Me.SerialNumberTextBox.Name = "SerialNumberTextBox"
        Me.SerialNumberTextBox.Size = New System.Drawing.Size(352, 22)
        Me.SerialNumberTextBox.TabIndex = 6
        '
        'ActivationCompletedPanel
        '
        Me.ActivationCompletedPanel.BackgroundImage = Global.Belrirel.Libraries.Security.My.Resources.Resources.DarkBlueBackground
        Me.ActivationCompletedPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ActivationCompletedPanel.Controls.Add(Me.CompletedDragTransparentLayer)
        Me.ActivationCompletedPanel.Controls.Add(Me.PictureBox9)
        Me.ActivationCompletedPanel.Controls.Add(Me.PictureBox10)
        Me.ActivationCompletedPanel.Controls.Add(Me.Panel6)
        Me.ActivationCompletedPanel.Controls.Add(Me.PictureBox11)
        Me.ActivationCompletedPanel.Controls.Add(Me.PictureBox12)
        Me.ActivationCompletedPanel.Controls.Add(Me.Label18)
        Me.ActivationCompletedPanel.Controls.Add(Me.CompletedTitleLabel)
        Me.ActivationCompletedPanel.Location = New System.Drawing.Point(8, 8)
        Me.ActivationCompletedPanel.Name = "ActivationCompletedPanel"
        Me.ActivationCompletedPanel.Size = New System.Drawing.Size(560, 520)
        Me.ActivationCompletedPanel.TabIndex = 93
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox9.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.Separator
        Me.PictureBox9.Location = New System.Drawing.Point(8, 232)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(544, 5)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 124
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox10.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.Separator
        Me.PictureBox10.Location = New System.Drawing.Point(8, 72)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(544, 5)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 123
        Me.PictureBox10.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Panel6.Controls.Add(Me.OkButtonLabel)
        Me.Panel6.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Panel6.Location = New System.Drawing.Point(424, 464)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(112, 40)
        Me.Panel6.TabIndex = 118
        '
        'OkButtonLabel
        '
        Me.OkButtonLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.OkButtonLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButtonLabel.ForeColor = System.Drawing.Color.White
        Me.OkButtonLabel.Location = New System.Drawing.Point(0, 0)
        Me.OkButtonLabel.Name = "OkButtonLabel"
        Me.OkButtonLabel.Size = New System.Drawing.Size(112, 40)
        Me.OkButtonLabel.TabIndex = 0
        Me.OkButtonLabel.Text = "OK"
        Me.OkButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox11.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.Unlocked
        Me.PictureBox11.Location = New System.Drawing.Point(24, 96)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(64, 76)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox11.TabIndex = 113
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox12.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.BelrirelLogo
        Me.PictureBox12.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(128, 48)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 108
        Me.PictureBox12.TabStop = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(112, 88)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(432, 128)
        Me.Label18.TabIndex = 111
        Me.Label18.Text = "Activation Completed!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You have successfully completed your product activati" & _
    "on and may now use your Belrirel software." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click OK to begin using your Belrirel software application."
        '
        'CompletedTitleLabel
        '
        Me.CompletedTitleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompletedTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.CompletedTitleLabel.Font = New System.Drawing.Font("Segoe UI Light", 20.0!)
        Me.CompletedTitleLabel.ForeColor = System.Drawing.Color.Silver
        Me.CompletedTitleLabel.Location = New System.Drawing.Point(120, 24)
        Me.CompletedTitleLabel.Name = "CompletedTitleLabel"
        Me.CompletedTitleLabel.Size = New System.Drawing.Size(440, 37)
        Me.CompletedTitleLabel.TabIndex = 109
        Me.CompletedTitleLabel.Text = "{0} Activation"
        Me.CompletedTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CompletedDragTransparentLayer
        '
        Me.CompletedDragTransparentLayer.Location = New System.Drawing.Point(0, 0)
        Me.CompletedDragTransparentLayer.Name = "CompletedDragTransparentLayer"
        Me.CompletedDragTransparentLayer.Opacity = 0
        Me.CompletedDragTransparentLayer.Size = New System.Drawing.Size(560, 448)
        Me.CompletedDragTransparentLayer.TabIndex = 126
        Me.CompletedDragTransparentLayer.TabStop = False
        '
        'OfflineActivationPanel
        '
        Me.OfflineActivationPanel.BackgroundImage = Global.Belrirel.Libraries.Security.My.Resources.Resources.DarkBlueBackground
        Me.OfflineActivationPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OfflineActivationPanel.Controls.Add(Me.PictureBox3)
        Me.OfflineActivationPanel.Controls.Add(Me.Panel4)
        Me.OfflineActivationPanel.Controls.Add(Me.OfflineDragBarTransparentLayer)
        Me.OfflineActivationPanel.Controls.Add(Me.OfflineInstructionLabel)
        Me.OfflineActivationPanel.Controls.Add(Me.PictureBox8)
        Me.OfflineActivationPanel.Controls.Add(Me.PictureBox7)
        Me.OfflineActivationPanel.Controls.Add(Me.ActivationCodePanel)
        Me.OfflineActivationPanel.Controls.Add(Me.ActivationDetailsLabel)
        Me.OfflineActivationPanel.Controls.Add(Me.ActivationDetailFieldsLabel)
        Me.OfflineActivationPanel.Controls.Add(Me.Panel10)
        Me.OfflineActivationPanel.Controls.Add(Me.Panel11)
        Me.OfflineActivationPanel.Controls.Add(Me.Panel12)
        Me.OfflineActivationPanel.Controls.Add(Me.Label14)
        Me.OfflineActivationPanel.Controls.Add(Me.PictureBox4)
        Me.OfflineActivationPanel.Controls.Add(Me.Label7)
        Me.OfflineActivationPanel.Controls.Add(Me.OfflineTitleLabel)
        Me.OfflineActivationPanel.Location = New System.Drawing.Point(8, 8)
        Me.OfflineActivationPanel.Name = "OfflineActivationPanel"
        Me.OfflineActivationPanel.Size = New System.Drawing.Size(560, 520)
        Me.OfflineActivationPanel.TabIndex = 92
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.Locked
        Me.PictureBox3.Location = New System.Drawing.Point(24, 96)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(64, 76)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 128
        Me.PictureBox3.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Panel4.Controls.Add(Me.BackButtonLabel)
        Me.Panel4.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Panel4.Location = New System.Drawing.Point(24, 464)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(112, 40)
        Me.Panel4.TabIndex = 127
        '
        'BackButtonLabel
        '
        Me.BackButtonLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.BackButtonLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackButtonLabel.ForeColor = System.Drawing.Color.White
        Me.BackButtonLabel.Location = New System.Drawing.Point(0, 0)
        Me.BackButtonLabel.Name = "BackButtonLabel"
        Me.BackButtonLabel.Size = New System.Drawing.Size(112, 40)
        Me.BackButtonLabel.TabIndex = 0
        Me.BackButtonLabel.Text = "Back"
        Me.BackButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OfflineDragBarTransparentLayer
        '
        Me.OfflineDragBarTransparentLayer.Location = New System.Drawing.Point(0, 0)
        Me.OfflineDragBarTransparentLayer.Name = "OfflineDragBarTransparentLayer"
        Me.OfflineDragBarTransparentLayer.Opacity = 0
        Me.OfflineDragBarTransparentLayer.Size = New System.Drawing.Size(560, 408)
        Me.OfflineDragBarTransparentLayer.TabIndex = 126
        Me.OfflineDragBarTransparentLayer.TabStop = False
        '
        'OfflineInstructionLabel
        '
        Me.OfflineInstructionLabel.BackColor = System.Drawing.Color.Transparent
        Me.OfflineInstructionLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.OfflineInstructionLabel.ForeColor = System.Drawing.Color.Yellow
        Me.OfflineInstructionLabel.Location = New System.Drawing.Point(16, 356)
        Me.OfflineInstructionLabel.Name = "OfflineInstructionLabel"
        Me.OfflineInstructionLabel.Size = New System.Drawing.Size(528, 48)
        Me.OfflineInstructionLabel.TabIndex = 125
        Me.OfflineInstructionLabel.Text = "Please enter your Activation Code. This can be obtained by contacting Belrirel Resea" & _
    "rch and quoting the information shown above."
        Me.OfflineInstructionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox8.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.Separator
        Me.PictureBox8.Location = New System.Drawing.Point(8, 344)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(544, 5)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 124
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox7.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.Separator
        Me.PictureBox7.Location = New System.Drawing.Point(8, 72)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(544, 5)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 123
        Me.PictureBox7.TabStop = False
        '
        'ActivationCodePanel
        '
        Me.ActivationCodePanel.BackColor = System.Drawing.Color.Black
        Me.ActivationCodePanel.Controls.Add(Me.ActivationCodeTextBox)
        Me.ActivationCodePanel.Location = New System.Drawing.Point(181, 416)
        Me.ActivationCodePanel.Name = "ActivationCodePanel"
        Me.ActivationCodePanel.Size = New System.Drawing.Size(358, 28)
        Me.ActivationCodePanel.TabIndex = 122
        '
        'ActivationCodeTextBox
        '
        Me.ActivationCodeTextBox.BackColor = System.Drawing.Color.Black
        Me.ActivationCodeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ActivationCodeTextBox.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.ActivationCodeTextBox.ForeColor = System.Drawing.Color.Yellow
        Me.ActivationCodeTextBox.Location = New System.Drawing.Point(3, 3)
        Me.ActivationCodeTextBox.Name = "ActivationCodeTextBox"
        Me.ActivationCodeTextBox.Size = New System.Drawing.Size(352, 22)
        Me.ActivationCodeTextBox.TabIndex = 97
        Me.ActivationCodeTextBox.TabStop = False
        '
        'ActivationDetailsLabel
        '
        Me.ActivationDetailsLabel.AutoSize = True
        Me.ActivationDetailsLabel.BackColor = System.Drawing.Color.Transparent
        Me.ActivationDetailsLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.ActivationDetailsLabel.ForeColor = System.Drawing.Color.Yellow
        Me.ActivationDetailsLabel.Location = New System.Drawing.Point(264, 184)
        Me.ActivationDetailsLabel.Name = "ActivationDetailsLabel"
        Me.ActivationDetailsLabel.Size = New System.Drawing.Size(29, 147)
        Me.ActivationDetailsLabel.TabIndex = 121
        Me.ActivationDetailsLabel.Text = "{0}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{1}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{2}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{3}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{4}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{5}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{6}"
        '
        'ActivationDetailFieldsLabel
        '
        Me.ActivationDetailFieldsLabel.BackColor = System.Drawing.Color.Transparent
        Me.ActivationDetailFieldsLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.ActivationDetailFieldsLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.ActivationDetailFieldsLabel.Location = New System.Drawing.Point(80, 184)
        Me.ActivationDetailFieldsLabel.Name = "ActivationDetailFieldsLabel"
        Me.ActivationDetailFieldsLabel.Size = New System.Drawing.Size(184, 148)
        Me.ActivationDetailFieldsLabel.TabIndex = 120
        Me.ActivationDetailFieldsLabel.Text = "● Product:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "● Licencee Name:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "● School or Institution:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "● Postcode or Area:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "● Email Address:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "● Serial Number:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "● Client ID:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Panel10.Controls.Add(Me.OfflineSkipButtonLabel)
        Me.Panel10.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Panel10.Location = New System.Drawing.Point(424, 464)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(112, 40)
        Me.Panel10.TabIndex = 118
        '
        'OfflineSkipButtonLabel
        '
        Me.OfflineSkipButtonLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.OfflineSkipButtonLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OfflineSkipButtonLabel.ForeColor = System.Drawing.Color.White
        Me.OfflineSkipButtonLabel.Location = New System.Drawing.Point(0, 0)
        Me.OfflineSkipButtonLabel.Name = "OfflineSkipButtonLabel"
        Me.OfflineSkipButtonLabel.Size = New System.Drawing.Size(112, 40)
        Me.OfflineSkipButtonLabel.TabIndex = 0
        Me.OfflineSkipButtonLabel.Text = "Skip"
        Me.OfflineSkipButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Panel11.Controls.Add(Me.OfflineCancelButtonLabel)
        Me.Panel11.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Panel11.Location = New System.Drawing.Point(304, 464)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(112, 40)
        Me.Panel11.TabIndex = 119
        '
        'OfflineCancelButtonLabel
        '
        Me.OfflineCancelButtonLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.OfflineCancelButtonLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OfflineCancelButtonLabel.ForeColor = System.Drawing.Color.White
        Me.OfflineCancelButtonLabel.Location = New System.Drawing.Point(0, 0)
        Me.OfflineCancelButtonLabel.Name = "OfflineCancelButtonLabel"
        Me.OfflineCancelButtonLabel.Size = New System.Drawing.Size(112, 40)
        Me.OfflineCancelButtonLabel.TabIndex = 0
        Me.OfflineCancelButtonLabel.Text = "Cancel"
        Me.OfflineCancelButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Panel12.Controls.Add(Me.OfflineActivateButtonLabel)
        Me.Panel12.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Panel12.Location = New System.Drawing.Point(184, 464)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(112, 40)
        Me.Panel12.TabIndex = 117
        '
        'OfflineActivateButtonLabel
        '
        Me.OfflineActivateButtonLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.OfflineActivateButtonLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OfflineActivateButtonLabel.ForeColor = System.Drawing.Color.White
        Me.OfflineActivateButtonLabel.Location = New System.Drawing.Point(0, 0)
        Me.OfflineActivateButtonLabel.Name = "OfflineActivateButtonLabel"
        Me.OfflineActivateButtonLabel.Size = New System.Drawing.Size(112, 40)
        Me.OfflineActivateButtonLabel.TabIndex = 0
        Me.OfflineActivateButtonLabel.Text = "Activate"
        Me.OfflineActivateButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Segoe UI Light", 12.0!)
        Me.Label14.ForeColor = System.Drawing.Color.DarkGray
        Me.Label14.Location = New System.Drawing.Point(24, 416)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(152, 29)
        Me.Label14.TabIndex = 115
        Me.Label14.Text = "Activation Code:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = Global.Belrirel.Libraries.Security.My.Resources.Resources.BelrirelLogo
        Me.PictureBox4.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(128, 48)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 108
        Me.PictureBox4.TabStop = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(104, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(440, 88)
        Me.Label7.TabIndex = 111
        Me.Label7.Text = "Please enter your Activation Code. This can be obtained from Belrirel Research by te" & _
    "lephoning +44(0)1632 960123 or by emailing activation@vendor.example quoting" & _
    " the following information:"
        '
        'OfflineTitleLabel
        '
        Me.OfflineTitleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OfflineTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.OfflineTitleLabel.Font = New System.Drawing.Font("Segoe UI Light", 20.0!)
        Me.OfflineTitleLabel.ForeColor = System.Drawing.Color.Silver
        Me.OfflineTitleLabel.Location = New System.Drawing.Point(120, 24)
        Me.OfflineTitleLabel.Name = "OfflineTitleLabel"
        Me.OfflineTitleLabel.Size = New System.Drawing.Size(440, 37)
        Me.OfflineTitleLabel.TabIndex = 109
        Me.OfflineTitleLabel.Text = "{0} Activation"
        Me.OfflineTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ActivationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(576, 537)
        Me.Controls.Add(Me.OnlineActivationPanel)
        Me.Controls.Add(Me.ActivationCompletedPanel)
        Me.Controls.Add(Me.OfflineActivationPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ActivationForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Main"
        Me.TopMost = True
        Me.OnlineActivationPanel.ResumeLayout(False)
        Me.OnlineActivationPanel.PerformLayout()
        Me.PostcodePanel.ResumeLayout(False)
        Me.PostcodePanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.InstitutionPanel.ResumeLayout(False)
        Me.InstitutionPanel.PerformLayout()
        Me.LicenceePanel.ResumeLayout(False)
        Me.LicenceePanel.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EmailPanel.ResumeLayout(False)
        Me.EmailPanel.PerformLayout()
        Me.SerialNumberPanel.ResumeLayout(False)
        Me.SerialNumberPanel.PerformLayout()
        Me.ActivationCompletedPanel.ResumeLayout(False)
        Me.ActivationCompletedPanel.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OfflineActivationPanel.ResumeLayout(False)
        Me.OfflineActivationPanel.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActivationCodePanel.ResumeLayout(False)
        Me.ActivationCodePanel.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OnlineActivationPanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents SerialNumberPanel As System.Windows.Forms.Panel
    Friend WithEvents EmailPanel As System.Windows.Forms.Panel
    Friend WithEvents InstitutionPanel As System.Windows.Forms.Panel
    Friend WithEvents LicenceePanel As System.Windows.Forms.Panel
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents OnlineSkipButtonLabel As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents OnlineCancelButtonLabel As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents OnlineActivateButtonLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents OfflineActivationPanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents ActivationCodePanel As System.Windows.Forms.Panel
    Friend WithEvents ActivationDetailsLabel As System.Windows.Forms.Label
    Friend WithEvents ActivationDetailFieldsLabel As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents OfflineSkipButtonLabel As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents OfflineCancelButtonLabel As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents OfflineActivateButtonLabel As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents OfflineTitleLabel As System.Windows.Forms.Label
    Friend WithEvents DragBarTransparentLayer As Belrirel.Controls.WinForms.TransparentLayer
    Friend WithEvents OfflineDragBarTransparentLayer As Belrirel.Controls.WinForms.TransparentLayer
    Friend WithEvents ActivationCompletedPanel As System.Windows.Forms.Panel
    Friend WithEvents CompletedDragTransparentLayer As Belrirel.Controls.WinForms.TransparentLayer
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents OkButtonLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CompletedTitleLabel As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BackButtonLabel As System.Windows.Forms.Label
    Friend WithEvents OfflineInstructionLabel As System.Windows.Forms.Label
    Friend WithEvents PostcodePanel As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ActivationCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents InstitutionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LicenceeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PostcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SerialNumberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox

End Class
