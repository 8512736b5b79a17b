<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeScrambleKeyForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeScrambleKeyForm))
        Me.MainCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.ConfirmNewPasswordTextBox = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.NewPasswordTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.lblInstruction = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.BlockTransparentLayer = New Belrirel.Controls.WinForms.TransparentLayer()
        Me.helpProvider = New System.Windows.Forms.HelpProvider()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MainCleanFrame.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainCleanFrame
        '
        Me.MainCleanFrame.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MainCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainCleanFrame.Controls.Add(Me.Label3)
        Me.MainCleanFrame.Controls.Add(Me.ConfirmNewPasswordTextBox)
        Me.MainCleanFrame.Controls.Add(Me.label2)
        Me.MainCleanFrame.Controls.Add(Me.NewPasswordTextBox)
        Me.MainCleanFrame.Controls.Add(Me.Label1)
        Me.MainCleanFrame.Controls.Add(Me.picIcon)
        Me.MainCleanFrame.Controls.Add(Me.lblInstruction)
        Me.MainCleanFrame.Controls.Add(Me.OkButton)
        Me.MainCleanFrame.Controls.Add(Me.CancelButton)
        Me.MainCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.ForeColor = System.Drawing.Color.White
        Me.MainCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Location = New System.Drawing.Point(0, 0)
        Me.MainCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.MainCleanFrame.Name = "MainCleanFrame"
        Me.MainCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Size = New System.Drawing.Size(496, 213)
        Me.MainCleanFrame.TabIndex = 2
        Me.MainCleanFrame.Title = "{0} - Change Scramble Key"
        Me.MainCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.MainCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.TitleForeColor = System.Drawing.Color.White
        '
        'ConfirmNewPasswordTextBox
        '
        Me.ConfirmNewPasswordTextBox.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.helpProvider.SetHelpNavigator(Me.ConfirmNewPasswordTextBox, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.helpProvider.SetHelpString(Me.ConfirmNewPasswordTextBox, "ChangeAdministrationPassword")
        Me.ConfirmNewPasswordTextBox.Location = New System.Drawing.Point(225, 122)
        Me.ConfirmNewPasswordTextBox.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.ConfirmNewPasswordTextBox.Name = "ConfirmNewPasswordTextBox"
        Me.ConfirmNewPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.helpProvider.SetShowHelp(Me.ConfirmNewPasswordTextBox, True)
        Me.ConfirmNewPasswordTextBox.Size = New System.Drawing.Size(255, 25)
        Me.ConfirmNewPasswordTextBox.TabIndex = 2
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.ForeColor = System.Drawing.Color.Gray
        Me.label2.Location = New System.Drawing.Point(16, 122)
        Me.label2.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(208, 26)
        Me.label2.TabIndex = 69
        Me.label2.Text = "Confirm New Scramble Key:"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NewPasswordTextBox
        '
        Me.NewPasswordTextBox.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.helpProvider.SetHelpNavigator(Me.NewPasswordTextBox, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.helpProvider.SetHelpString(Me.NewPasswordTextBox, "ChangeAdministrationPassword")
        Me.NewPasswordTextBox.Location = New System.Drawing.Point(225, 90)
        Me.NewPasswordTextBox.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.NewPasswordTextBox.Name = "NewPasswordTextBox"
        Me.NewPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.helpProvider.SetShowHelp(Me.NewPasswordTextBox, True)
        Me.NewPasswordTextBox.Size = New System.Drawing.Size(255, 25)
        Me.NewPasswordTextBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(16, 90)
        Me.Label1.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 26)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "New Scramble Key:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(16, 40)
        Me.picIcon.Margin = New System.Windows.Forms.Padding(9, 12, 9, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 65
        Me.picIcon.TabStop = False
        '
        'lblInstruction
        '
        Me.lblInstruction.BackColor = System.Drawing.Color.Transparent
        Me.lblInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstruction.ForeColor = System.Drawing.Color.Blue
        Me.lblInstruction.Location = New System.Drawing.Point(64, 40)
        Me.lblInstruction.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.lblInstruction.Name = "lblInstruction"
        Me.lblInstruction.Size = New System.Drawing.Size(432, 40)
        Me.lblInstruction.TabIndex = 50
        Me.lblInstruction.Text = "Enter your new scramble key, and then confirm your new scramble key.  Click OK to" & _
            " save the changes."
        '
        'OkButton
        '
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.helpProvider.SetHelpNavigator(Me.OkButton, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.helpProvider.SetHelpString(Me.OkButton, "ChangeAdministrationPassword")
        Me.OkButton.Location = New System.Drawing.Point(296, 162)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.OkButton.Name = "OkButton"
        Me.helpProvider.SetShowHelp(Me.OkButton, True)
        Me.OkButton.Size = New System.Drawing.Size(89, 32)
        Me.OkButton.TabIndex = 3
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.helpProvider.SetHelpNavigator(Me.CancelButton, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.helpProvider.SetHelpString(Me.CancelButton, "ChangeAdministrationPassword")
        Me.CancelButton.Location = New System.Drawing.Point(392, 162)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.CancelButton.Name = "CancelButton"
        Me.helpProvider.SetShowHelp(Me.CancelButton, True)
        Me.CancelButton.Size = New System.Drawing.Size(89, 32)
        Me.CancelButton.TabIndex = 4
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'BlockTransparentLayer
        '
        Me.BlockTransparentLayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlockTransparentLayer.Location = New System.Drawing.Point(0, 0)
        Me.BlockTransparentLayer.Name = "BlockTransparentLayer"
        Me.BlockTransparentLayer.Opacity = 0
        Me.BlockTransparentLayer.Size = New System.Drawing.Size(496, 213)
        Me.BlockTransparentLayer.TabIndex = 74
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(20, 158)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(263, 46)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "Note: Scramble key must be 7 characters or more."
        '
        'ChangeScrambleKeyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 213)
        Me.Controls.Add(Me.MainCleanFrame)
        Me.Controls.Add(Me.BlockTransparentLayer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.helpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.helpProvider.SetHelpString(Me, "ChangeAdministrationPassword")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ChangeScrambleKeyForm"
        Me.helpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ChangeScrambleKeyForm"
        Me.MainCleanFrame.ResumeLayout(False)
        Me.MainCleanFrame.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInstruction As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmNewPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents NewPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BlockTransparentLayer As Belrirel.Controls.WinForms.TransparentLayer
    Friend WithEvents helpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
