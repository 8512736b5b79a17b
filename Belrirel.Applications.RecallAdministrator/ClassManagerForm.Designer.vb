<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClassManagerForm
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
        Me.MainCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.ClassesLabel = New System.Windows.Forms.Label()
        Me.ClassListBox = New System.Windows.Forms.ListBox()
        Me.ClassNameLabel = New System.Windows.Forms.Label()
        Me.ClassNameTextBox = New System.Windows.Forms.TextBox()
        Me.RenameButton = New System.Windows.Forms.Button()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.BlockTransparentLayer = New Belrirel.Controls.WinForms.TransparentLayer()
        Me.MainCleanFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainCleanFrame
        '
        Me.MainCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainCleanFrame.Controls.Add(Me.InstructionLabel)
        Me.MainCleanFrame.Controls.Add(Me.ClassesLabel)
        Me.MainCleanFrame.Controls.Add(Me.ClassListBox)
        Me.MainCleanFrame.Controls.Add(Me.ClassNameLabel)
        Me.MainCleanFrame.Controls.Add(Me.ClassNameTextBox)
        Me.MainCleanFrame.Controls.Add(Me.RenameButton)
        Me.MainCleanFrame.Controls.Add(Me.RemoveButton)
        Me.MainCleanFrame.Controls.Add(Me.CloseButton)
        Me.MainCleanFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.ForeColor = System.Drawing.Color.White
        Me.MainCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Location = New System.Drawing.Point(0, 0)
        Me.MainCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.MainCleanFrame.Name = "MainCleanFrame"
        Me.MainCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Size = New System.Drawing.Size(496, 328)
        Me.MainCleanFrame.TabIndex = 0
        Me.MainCleanFrame.Title = "{0} - Class Manager"
        Me.MainCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.MainCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.TitleForeColor = System.Drawing.Color.White
        '
        'InstructionLabel
        '
        Me.InstructionLabel.BackColor = System.Drawing.Color.Transparent
        Me.InstructionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstructionLabel.ForeColor = System.Drawing.Color.Blue
        Me.InstructionLabel.Location = New System.Drawing.Point(16, 40)
        Me.InstructionLabel.Name = "InstructionLabel"
        Me.InstructionLabel.Size = New System.Drawing.Size(464, 40)
        Me.InstructionLabel.TabIndex = 10
        Me.InstructionLabel.Text = "Select a class to rename or to remove. Removing a class" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "leaves its students without a class."
        '
        'ClassesLabel
        '
        Me.ClassesLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassesLabel.ForeColor = System.Drawing.Color.Gray
        Me.ClassesLabel.Location = New System.Drawing.Point(16, 88)
        Me.ClassesLabel.Name = "ClassesLabel"
        Me.ClassesLabel.Size = New System.Drawing.Size(224, 26)
        Me.ClassesLabel.TabIndex = 11
        Me.ClassesLabel.Text = "Classes:"
        Me.ClassesLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClassListBox
        '
        Me.ClassListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassListBox.ForeColor = System.Drawing.Color.Black
        Me.ClassListBox.IntegralHeight = False
        Me.ClassListBox.Location = New System.Drawing.Point(16, 116)
        Me.ClassListBox.Name = "ClassListBox"
        Me.ClassListBox.Size = New System.Drawing.Size(224, 156)
        Me.ClassListBox.TabIndex = 0
        '
        'ClassNameLabel
        '
        Me.ClassNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassNameLabel.ForeColor = System.Drawing.Color.Gray
        Me.ClassNameLabel.Location = New System.Drawing.Point(256, 88)
        Me.ClassNameLabel.Name = "ClassNameLabel"
        Me.ClassNameLabel.Size = New System.Drawing.Size(224, 26)
        Me.ClassNameLabel.TabIndex = 12
        Me.ClassNameLabel.Text = "New Name:"
        Me.ClassNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClassNameTextBox
        '
        Me.ClassNameTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassNameTextBox.Location = New System.Drawing.Point(256, 116)
        Me.ClassNameTextBox.Name = "ClassNameTextBox"
        Me.ClassNameTextBox.Size = New System.Drawing.Size(224, 26)
        Me.ClassNameTextBox.TabIndex = 1
        '
        'RenameButton
        '
        Me.RenameButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RenameButton.ForeColor = System.Drawing.Color.Black
        Me.RenameButton.Location = New System.Drawing.Point(256, 152)
        Me.RenameButton.Name = "RenameButton"
        Me.RenameButton.Size = New System.Drawing.Size(108, 32)
        Me.RenameButton.TabIndex = 2
        Me.RenameButton.Text = "&Rename"
        Me.RenameButton.UseVisualStyleBackColor = True
        '
        'RemoveButton
        '
        Me.RemoveButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemoveButton.ForeColor = System.Drawing.Color.Black
        Me.RemoveButton.Location = New System.Drawing.Point(372, 152)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.Size = New System.Drawing.Size(108, 32)
        Me.RemoveButton.TabIndex = 3
        Me.RemoveButton.Text = "Re&move"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Black
        Me.CloseButton.Location = New System.Drawing.Point(392, 282)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(89, 32)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'BlockTransparentLayer
        '
        Me.BlockTransparentLayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlockTransparentLayer.Location = New System.Drawing.Point(0, 0)
        Me.BlockTransparentLayer.Name = "BlockTransparentLayer"
        Me.BlockTransparentLayer.Opacity = 0
        Me.BlockTransparentLayer.Size = New System.Drawing.Size(496, 328)
        Me.BlockTransparentLayer.TabIndex = 13
        '
        'ClassManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 328)
        Me.Controls.Add(Me.MainCleanFrame)
        Me.Controls.Add(Me.BlockTransparentLayer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "ClassManagerForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ClassManagerForm"
        Me.MainCleanFrame.ResumeLayout(False)
        Me.MainCleanFrame.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents ClassesLabel As System.Windows.Forms.Label
    Friend WithEvents ClassListBox As System.Windows.Forms.ListBox
    Friend WithEvents ClassNameLabel As System.Windows.Forms.Label
    Friend WithEvents ClassNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RenameButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents BlockTransparentLayer As Belrirel.Controls.WinForms.TransparentLayer
End Class
