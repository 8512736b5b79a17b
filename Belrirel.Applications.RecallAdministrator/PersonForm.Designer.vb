<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PersonForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PersonForm))
        Me.MainCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.WordRecallCheckBox = New System.Windows.Forms.CheckBox()
        Me.PatternRecallCheckBox = New System.Windows.Forms.CheckBox()
        Me.CountingRecallCheckBox = New System.Windows.Forms.CheckBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.GenderComboBox = New System.Windows.Forms.ComboBox()
        Me.LastNameTextBox = New System.Windows.Forms.TextBox()
        Me.UseAsPasswordCheckBox = New System.Windows.Forms.CheckBox()
        Me.lblAge = New System.Windows.Forms.Label()
        Me.DobDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ClassComboBox = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.picAdd = New System.Windows.Forms.PictureBox()
        Me.ReferenceTextBox = New System.Windows.Forms.TextBox()
        Me.FirstNameTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.picEdit = New System.Windows.Forms.PictureBox()
        Me.BlockTransparentLayer = New Belrirel.Controls.WinForms.TransparentLayer()
        Me.CountingRecallStatusLabel = New System.Windows.Forms.Label()
        Me.PatternRecallStatusLabel = New System.Windows.Forms.Label()
        Me.WordRecallStatusLabel = New System.Windows.Forms.Label()
        Me.MainCleanFrame.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainCleanFrame
        '
        Me.MainCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainCleanFrame.Controls.Add(Me.GroupBox1)
        Me.MainCleanFrame.Controls.Add(Me.PasswordLabel)
        Me.MainCleanFrame.Controls.Add(Me.PasswordTextBox)
        Me.MainCleanFrame.Controls.Add(Me.GenderComboBox)
        Me.MainCleanFrame.Controls.Add(Me.LastNameTextBox)
        Me.MainCleanFrame.Controls.Add(Me.UseAsPasswordCheckBox)
        Me.MainCleanFrame.Controls.Add(Me.lblAge)
        Me.MainCleanFrame.Controls.Add(Me.DobDateTimePicker)
        Me.MainCleanFrame.Controls.Add(Me.InstructionLabel)
        Me.MainCleanFrame.Controls.Add(Me.Label2)
        Me.MainCleanFrame.Controls.Add(Me.ClassComboBox)
        Me.MainCleanFrame.Controls.Add(Me.Label3)
        Me.MainCleanFrame.Controls.Add(Me.OkButton)
        Me.MainCleanFrame.Controls.Add(Me.CancelButton)
        Me.MainCleanFrame.Controls.Add(Me.Label7)
        Me.MainCleanFrame.Controls.Add(Me.picAdd)
        Me.MainCleanFrame.Controls.Add(Me.ReferenceTextBox)
        Me.MainCleanFrame.Controls.Add(Me.FirstNameTextBox)
        Me.MainCleanFrame.Controls.Add(Me.Label4)
        Me.MainCleanFrame.Controls.Add(Me.Label5)
        Me.MainCleanFrame.Controls.Add(Me.Label6)
        Me.MainCleanFrame.Controls.Add(Me.picEdit)
        Me.MainCleanFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.ForeColor = System.Drawing.Color.White
        Me.MainCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Location = New System.Drawing.Point(0, 0)
        Me.MainCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.MainCleanFrame.Name = "MainCleanFrame"
        Me.MainCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Size = New System.Drawing.Size(424, 508)
        Me.MainCleanFrame.TabIndex = 6
        Me.MainCleanFrame.Title = "{0} - {1}"
        Me.MainCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.MainCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.TitleForeColor = System.Drawing.Color.White
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.WordRecallStatusLabel)
        Me.GroupBox1.Controls.Add(Me.PatternRecallStatusLabel)
        Me.GroupBox1.Controls.Add(Me.CountingRecallStatusLabel)
        Me.GroupBox1.Controls.Add(Me.WordRecallCheckBox)
        Me.GroupBox1.Controls.Add(Me.PatternRecallCheckBox)
        Me.GroupBox1.Controls.Add(Me.CountingRecallCheckBox)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox1.Location = New System.Drawing.Point(16, 326)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(393, 121)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Belrirel Recall Test Components:"
        '
        'WordRecallCheckBox
        '
        Me.WordRecallCheckBox.AutoSize = True
        Me.WordRecallCheckBox.Checked = True
        Me.WordRecallCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WordRecallCheckBox.Location = New System.Drawing.Point(6, 95)
        Me.WordRecallCheckBox.Name = "WordRecallCheckBox"
        Me.WordRecallCheckBox.Size = New System.Drawing.Size(114, 24)
        Me.WordRecallCheckBox.TabIndex = 10
        Me.WordRecallCheckBox.Text = "Word Recall"
        Me.WordRecallCheckBox.UseVisualStyleBackColor = True
        '
        'PatternRecallCheckBox
        '
        Me.PatternRecallCheckBox.AutoSize = True
        Me.PatternRecallCheckBox.Checked = True
        Me.PatternRecallCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PatternRecallCheckBox.Location = New System.Drawing.Point(5, 64)
        Me.PatternRecallCheckBox.Name = "PatternRecallCheckBox"
        Me.PatternRecallCheckBox.Size = New System.Drawing.Size(128, 24)
        Me.PatternRecallCheckBox.TabIndex = 9
        Me.PatternRecallCheckBox.Text = "Pattern Recall"
        Me.PatternRecallCheckBox.UseVisualStyleBackColor = True
        '
        'CountingRecallCheckBox
        '
        Me.CountingRecallCheckBox.AutoSize = True
        Me.CountingRecallCheckBox.Checked = True
        Me.CountingRecallCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CountingRecallCheckBox.Location = New System.Drawing.Point(6, 33)
        Me.CountingRecallCheckBox.Name = "CountingRecallCheckBox"
        Me.CountingRecallCheckBox.Size = New System.Drawing.Size(140, 24)
        Me.CountingRecallCheckBox.TabIndex = 8
        Me.CountingRecallCheckBox.Text = "Counting Recall"
        Me.CountingRecallCheckBox.UseVisualStyleBackColor = True
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordLabel.ForeColor = System.Drawing.Color.Gray
        Me.PasswordLabel.Location = New System.Drawing.Point(17, 226)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(104, 26)
        Me.PasswordLabel.TabIndex = 68
        Me.PasswordLabel.Text = "Password:"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Enabled = False
        Me.PasswordTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordTextBox.Location = New System.Drawing.Point(129, 226)
        Me.PasswordTextBox.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(280, 26)
        Me.PasswordTextBox.TabIndex = 5
        '
        'GenderComboBox
        '
        Me.GenderComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GenderComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GenderComboBox.FormattingEnabled = True
        Me.GenderComboBox.Items.AddRange(New Object() {"Male", "Female", "Unspecified"})
        Me.GenderComboBox.Location = New System.Drawing.Point(128, 159)
        Me.GenderComboBox.Margin = New System.Windows.Forms.Padding(0)
        Me.GenderComboBox.Name = "GenderComboBox"
        Me.GenderComboBox.Size = New System.Drawing.Size(129, 28)
        Me.GenderComboBox.TabIndex = 2
        '
        'LastNameTextBox
        '
        Me.LastNameTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastNameTextBox.Location = New System.Drawing.Point(128, 127)
        Me.LastNameTextBox.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.LastNameTextBox.Name = "LastNameTextBox"
        Me.LastNameTextBox.Size = New System.Drawing.Size(280, 26)
        Me.LastNameTextBox.TabIndex = 1
        '
        'UseAsPasswordCheckBox
        '
        Me.UseAsPasswordCheckBox.AutoSize = True
        Me.UseAsPasswordCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UseAsPasswordCheckBox.ForeColor = System.Drawing.Color.Gray
        Me.UseAsPasswordCheckBox.Location = New System.Drawing.Point(266, 192)
        Me.UseAsPasswordCheckBox.Name = "UseAsPasswordCheckBox"
        Me.UseAsPasswordCheckBox.Size = New System.Drawing.Size(153, 24)
        Me.UseAsPasswordCheckBox.TabIndex = 4
        Me.UseAsPasswordCheckBox.Text = "Use As Password"
        Me.UseAsPasswordCheckBox.UseVisualStyleBackColor = True
        '
        'lblAge
        '
        Me.lblAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAge.Location = New System.Drawing.Point(266, 161)
        Me.lblAge.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(144, 26)
        Me.lblAge.TabIndex = 66
        Me.lblAge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DobDateTimePicker
        '
        Me.DobDateTimePicker.CustomFormat = "dd MMM yyyy"
        Me.DobDateTimePicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DobDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DobDateTimePicker.Location = New System.Drawing.Point(128, 192)
        Me.DobDateTimePicker.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.DobDateTimePicker.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DobDateTimePicker.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.DobDateTimePicker.Name = "DobDateTimePicker"
        Me.DobDateTimePicker.Size = New System.Drawing.Size(129, 26)
        Me.DobDateTimePicker.TabIndex = 3
        Me.DobDateTimePicker.Value = New Date(2013, 3, 20, 0, 0, 0, 0)
        '
        'InstructionLabel
        '
        Me.InstructionLabel.BackColor = System.Drawing.Color.Transparent
        Me.InstructionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstructionLabel.ForeColor = System.Drawing.Color.Blue
        Me.InstructionLabel.Location = New System.Drawing.Point(56, 40)
        Me.InstructionLabel.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.InstructionLabel.Name = "InstructionLabel"
        Me.InstructionLabel.Size = New System.Drawing.Size(343, 40)
        Me.InstructionLabel.TabIndex = 50
        Me.InstructionLabel.Text = "Please enter information about the new student. Click OK to add or Cancel to disc" & _
    "ard them."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(16, 97)
        Me.Label2.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 26)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "First Name:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClassComboBox
        '
        Me.ClassComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ClassComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ClassComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassComboBox.FormattingEnabled = True
        Me.ClassComboBox.Location = New System.Drawing.Point(129, 260)
        Me.ClassComboBox.Margin = New System.Windows.Forms.Padding(0)
        Me.ClassComboBox.Name = "ClassComboBox"
        Me.ClassComboBox.Size = New System.Drawing.Size(280, 28)
        Me.ClassComboBox.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(16, 127)
        Me.Label3.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 26)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Last Name:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OkButton
        '
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.OkButton.Location = New System.Drawing.Point(225, 458)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(89, 32)
        Me.OkButton.TabIndex = 11
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Location = New System.Drawing.Point(321, 458)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(89, 32)
        Me.CancelButton.TabIndex = 12
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(17, 296)
        Me.Label7.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 26)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "UPN:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picAdd
        '
        Me.picAdd.Image = CType(resources.GetObject("picAdd.Image"), System.Drawing.Image)
        Me.picAdd.Location = New System.Drawing.Point(16, 40)
        Me.picAdd.Margin = New System.Windows.Forms.Padding(9, 12, 9, 12)
        Me.picAdd.Name = "picAdd"
        Me.picAdd.Size = New System.Drawing.Size(32, 32)
        Me.picAdd.TabIndex = 49
        Me.picAdd.TabStop = False
        '
        'ReferenceTextBox
        '
        Me.ReferenceTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReferenceTextBox.Location = New System.Drawing.Point(129, 296)
        Me.ReferenceTextBox.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.ReferenceTextBox.Name = "ReferenceTextBox"
        Me.ReferenceTextBox.Size = New System.Drawing.Size(280, 26)
        Me.ReferenceTextBox.TabIndex = 7
        '
        'FirstNameTextBox
        '
        Me.FirstNameTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstNameTextBox.Location = New System.Drawing.Point(128, 96)
        Me.FirstNameTextBox.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.FirstNameTextBox.Name = "FirstNameTextBox"
        Me.FirstNameTextBox.Size = New System.Drawing.Size(280, 26)
        Me.FirstNameTextBox.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(16, 160)
        Me.Label4.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 26)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Gender:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(16, 192)
        Me.Label5.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 26)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Date of Birth:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(18, 260)
        Me.Label6.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 26)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "Class:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picEdit
        '
        Me.picEdit.Image = CType(resources.GetObject("picEdit.Image"), System.Drawing.Image)
        Me.picEdit.Location = New System.Drawing.Point(16, 40)
        Me.picEdit.Margin = New System.Windows.Forms.Padding(9, 12, 9, 12)
        Me.picEdit.Name = "picEdit"
        Me.picEdit.Size = New System.Drawing.Size(32, 32)
        Me.picEdit.TabIndex = 65
        Me.picEdit.TabStop = False
        '
        'BlockTransparentLayer
        '
        Me.BlockTransparentLayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlockTransparentLayer.Location = New System.Drawing.Point(0, 0)
        Me.BlockTransparentLayer.Name = "BlockTransparentLayer"
        Me.BlockTransparentLayer.Opacity = 0
        Me.BlockTransparentLayer.Size = New System.Drawing.Size(424, 508)
        Me.BlockTransparentLayer.TabIndex = 75
        '
        'CountingRecallStatusLabel
        '
        Me.CountingRecallStatusLabel.AutoSize = True
        Me.CountingRecallStatusLabel.ForeColor = System.Drawing.Color.ForestGreen
        Me.CountingRecallStatusLabel.Location = New System.Drawing.Point(152, 33)
        Me.CountingRecallStatusLabel.Name = "CountingRecallStatusLabel"
        Me.CountingRecallStatusLabel.Size = New System.Drawing.Size(48, 20)
        Me.CountingRecallStatusLabel.TabIndex = 11
        Me.CountingRecallStatusLabel.Text = "Done"
        Me.CountingRecallStatusLabel.Visible = False
        '
        'PatternRecallStatusLabel
        '
        Me.PatternRecallStatusLabel.AutoSize = True
        Me.PatternRecallStatusLabel.ForeColor = System.Drawing.Color.ForestGreen
        Me.PatternRecallStatusLabel.Location = New System.Drawing.Point(152, 65)
        Me.PatternRecallStatusLabel.Name = "PatternRecallStatusLabel"
        Me.PatternRecallStatusLabel.Size = New System.Drawing.Size(48, 20)
        Me.PatternRecallStatusLabel.TabIndex = 12
        Me.PatternRecallStatusLabel.Text = "Done"
        Me.PatternRecallStatusLabel.Visible = False
        '
        'WordRecallStatusLabel
        '
        Me.WordRecallStatusLabel.AutoSize = True
        Me.WordRecallStatusLabel.ForeColor = System.Drawing.Color.ForestGreen
        Me.WordRecallStatusLabel.Location = New System.Drawing.Point(152, 96)
        Me.WordRecallStatusLabel.Name = "WordRecallStatusLabel"
        Me.WordRecallStatusLabel.Size = New System.Drawing.Size(48, 20)
        Me.WordRecallStatusLabel.TabIndex = 13
        Me.WordRecallStatusLabel.Text = "Done"
        Me.WordRecallStatusLabel.Visible = False
        '
        'PersonForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 508)
        Me.Controls.Add(Me.MainCleanFrame)
        Me.Controls.Add(Me.BlockTransparentLayer)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PersonForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "{0} - {1}"
        Me.MainCleanFrame.ResumeLayout(False)
        Me.MainCleanFrame.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ClassComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ReferenceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GenderComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LastNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DobDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents picAdd As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FirstNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents picEdit As System.Windows.Forms.PictureBox
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents BlockTransparentLayer As Belrirel.Controls.WinForms.TransparentLayer
    Friend WithEvents UseAsPasswordCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents WordRecallCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PatternRecallCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CountingRecallCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WordRecallStatusLabel As System.Windows.Forms.Label
    Friend WithEvents PatternRecallStatusLabel As System.Windows.Forms.Label
    Friend WithEvents CountingRecallStatusLabel As System.Windows.Forms.Label

End Class
