<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageBoxForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessageBoxForm))
        Me.WarningPictureBox = New System.Windows.Forms.PictureBox()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.MainCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.QuestionPictureBox = New System.Windows.Forms.PictureBox()
        Me.ErrorPictureBox = New System.Windows.Forms.PictureBox()
        Me.YesButton = New System.Windows.Forms.Button()
        Me.NoButton = New System.Windows.Forms.Button()
        Me.RetryButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.AbortButton = New System.Windows.Forms.Button()
        Me.LongestMessageLineLabel = New System.Windows.Forms.Label()
        Me.IgnoreButton = New System.Windows.Forms.Button()
        Me.InformationPictureBox = New System.Windows.Forms.PictureBox()
        CType(Me.WarningPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainCleanFrame.SuspendLayout()
        CType(Me.QuestionPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InformationPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WarningPictureBox
        '
        Me.WarningPictureBox.Image = CType(resources.GetObject("WarningPictureBox.Image"), System.Drawing.Image)
        Me.WarningPictureBox.Location = New System.Drawing.Point(16, 40)
        Me.WarningPictureBox.Margin = New System.Windows.Forms.Padding(9, 12, 9, 12)
        Me.WarningPictureBox.Name = "WarningPictureBox"
        Me.WarningPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.WarningPictureBox.TabIndex = 65
        Me.WarningPictureBox.TabStop = False
        '
        'MessageLabel
        '
        Me.MessageLabel.BackColor = System.Drawing.Color.Transparent
        Me.MessageLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.Blue
        Me.MessageLabel.Location = New System.Drawing.Point(56, 40)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(561, 45)
        Me.MessageLabel.TabIndex = 50
        Me.MessageLabel.Text = "Please enter information about the new student. Click OK to add or Cancel to disc" & _
    "ard them."
        '
        'MainCleanFrame
        '
        Me.MainCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainCleanFrame.Controls.Add(Me.QuestionPictureBox)
        Me.MainCleanFrame.Controls.Add(Me.ErrorPictureBox)
        Me.MainCleanFrame.Controls.Add(Me.YesButton)
        Me.MainCleanFrame.Controls.Add(Me.NoButton)
        Me.MainCleanFrame.Controls.Add(Me.RetryButton)
        Me.MainCleanFrame.Controls.Add(Me.CancelButton)
        Me.MainCleanFrame.Controls.Add(Me.OkButton)
        Me.MainCleanFrame.Controls.Add(Me.AbortButton)
        Me.MainCleanFrame.Controls.Add(Me.LongestMessageLineLabel)
        Me.MainCleanFrame.Controls.Add(Me.IgnoreButton)
        Me.MainCleanFrame.Controls.Add(Me.MessageLabel)
        Me.MainCleanFrame.Controls.Add(Me.InformationPictureBox)
        Me.MainCleanFrame.Controls.Add(Me.WarningPictureBox)
        Me.MainCleanFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.ForeColor = System.Drawing.Color.White
        Me.MainCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Location = New System.Drawing.Point(0, 0)
        Me.MainCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.MainCleanFrame.Name = "MainCleanFrame"
        Me.MainCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Size = New System.Drawing.Size(657, 272)
        Me.MainCleanFrame.TabIndex = 33
        Me.MainCleanFrame.Title = "{0} - {1}"
        Me.MainCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.MainCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.TitleForeColor = System.Drawing.Color.White
        '
        'QuestionPictureBox
        '
        Me.QuestionPictureBox.Image = CType(resources.GetObject("QuestionPictureBox.Image"), System.Drawing.Image)
        Me.QuestionPictureBox.Location = New System.Drawing.Point(16, 40)
        Me.QuestionPictureBox.Margin = New System.Windows.Forms.Padding(9, 12, 9, 12)
        Me.QuestionPictureBox.Name = "QuestionPictureBox"
        Me.QuestionPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.QuestionPictureBox.TabIndex = 75
        Me.QuestionPictureBox.TabStop = False
        '
        'ErrorPictureBox
        '
        Me.ErrorPictureBox.Image = CType(resources.GetObject("ErrorPictureBox.Image"), System.Drawing.Image)
        Me.ErrorPictureBox.Location = New System.Drawing.Point(16, 40)
        Me.ErrorPictureBox.Margin = New System.Windows.Forms.Padding(9, 12, 9, 12)
        Me.ErrorPictureBox.Name = "ErrorPictureBox"
        Me.ErrorPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.ErrorPictureBox.TabIndex = 74
        Me.ErrorPictureBox.TabStop = False
        '
        'YesButton
        '
        Me.YesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YesButton.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.YesButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YesButton.ForeColor = System.Drawing.Color.Black
        Me.YesButton.Location = New System.Drawing.Point(144, 224)
        Me.YesButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.YesButton.Name = "YesButton"
        Me.YesButton.Size = New System.Drawing.Size(89, 32)
        Me.YesButton.TabIndex = 2
        Me.YesButton.Text = "&Yes"
        Me.YesButton.UseVisualStyleBackColor = True
        Me.YesButton.Visible = False
        '
        'NoButton
        '
        Me.NoButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NoButton.DialogResult = System.Windows.Forms.DialogResult.No
        Me.NoButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoButton.ForeColor = System.Drawing.Color.Black
        Me.NoButton.Location = New System.Drawing.Point(240, 224)
        Me.NoButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.NoButton.Name = "NoButton"
        Me.NoButton.Size = New System.Drawing.Size(89, 32)
        Me.NoButton.TabIndex = 3
        Me.NoButton.Text = "&No"
        Me.NoButton.UseVisualStyleBackColor = True
        Me.NoButton.Visible = False
        '
        'RetryButton
        '
        Me.RetryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetryButton.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.RetryButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RetryButton.ForeColor = System.Drawing.Color.Black
        Me.RetryButton.Location = New System.Drawing.Point(336, 224)
        Me.RetryButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.RetryButton.Name = "RetryButton"
        Me.RetryButton.Size = New System.Drawing.Size(89, 32)
        Me.RetryButton.TabIndex = 4
        Me.RetryButton.Text = "&Retry"
        Me.RetryButton.UseVisualStyleBackColor = True
        Me.RetryButton.Visible = False
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Location = New System.Drawing.Point(432, 224)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(89, 32)
        Me.CancelButton.TabIndex = 5
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        Me.CancelButton.Visible = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.OkButton.Location = New System.Drawing.Point(16, 224)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(89, 32)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        Me.OkButton.Visible = False
        '
        'AbortButton
        '
        Me.AbortButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AbortButton.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.AbortButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AbortButton.ForeColor = System.Drawing.Color.Black
        Me.AbortButton.Location = New System.Drawing.Point(32, 224)
        Me.AbortButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.AbortButton.Name = "AbortButton"
        Me.AbortButton.Size = New System.Drawing.Size(89, 32)
        Me.AbortButton.TabIndex = 1
        Me.AbortButton.Text = "&Abort"
        Me.AbortButton.UseVisualStyleBackColor = True
        Me.AbortButton.Visible = False
        '
        'LongestMessageLineLabel
        '
        Me.LongestMessageLineLabel.AutoSize = True
        Me.LongestMessageLineLabel.BackColor = System.Drawing.Color.Transparent
        Me.LongestMessageLineLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LongestMessageLineLabel.ForeColor = System.Drawing.Color.Blue
        Me.LongestMessageLineLabel.Location = New System.Drawing.Point(16, 80)
        Me.LongestMessageLineLabel.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.LongestMessageLineLabel.Name = "LongestMessageLineLabel"
        Me.LongestMessageLineLabel.Size = New System.Drawing.Size(0, 20)
        Me.LongestMessageLineLabel.TabIndex = 66
        Me.LongestMessageLineLabel.Visible = False
        '
        'IgnoreButton
        '
        Me.IgnoreButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IgnoreButton.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.IgnoreButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IgnoreButton.ForeColor = System.Drawing.Color.Black
        Me.IgnoreButton.Location = New System.Drawing.Point(528, 224)
        Me.IgnoreButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.IgnoreButton.Name = "IgnoreButton"
        Me.IgnoreButton.Size = New System.Drawing.Size(89, 32)
        Me.IgnoreButton.TabIndex = 6
        Me.IgnoreButton.Text = "&Ignore"
        Me.IgnoreButton.UseVisualStyleBackColor = True
        Me.IgnoreButton.Visible = False
        '
        'InformationPictureBox
        '
        Me.InformationPictureBox.Image = CType(resources.GetObject("InformationPictureBox.Image"), System.Drawing.Image)
        Me.InformationPictureBox.Location = New System.Drawing.Point(16, 40)
        Me.InformationPictureBox.Margin = New System.Windows.Forms.Padding(9, 12, 9, 12)
        Me.InformationPictureBox.Name = "InformationPictureBox"
        Me.InformationPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.InformationPictureBox.TabIndex = 49
        Me.InformationPictureBox.TabStop = False
        '
        'MessageBoxForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 272)
        Me.Controls.Add(Me.MainCleanFrame)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "MessageBoxForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "{0}"
        Me.TopMost = True
        CType(Me.WarningPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainCleanFrame.ResumeLayout(False)
        Me.MainCleanFrame.PerformLayout()
        CType(Me.QuestionPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InformationPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WarningPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents MainCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents LongestMessageLineLabel As System.Windows.Forms.Label
    Friend WithEvents InformationPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents RetryButton As System.Windows.Forms.Button
    Friend WithEvents NoButton As System.Windows.Forms.Button
    Friend WithEvents YesButton As System.Windows.Forms.Button
    Friend WithEvents AbortButton As System.Windows.Forms.Button
    Friend WithEvents IgnoreButton As System.Windows.Forms.Button
    Friend WithEvents QuestionPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorPictureBox As System.Windows.Forms.PictureBox
End Class
