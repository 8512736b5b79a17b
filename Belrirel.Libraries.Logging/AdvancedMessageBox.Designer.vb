<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedMessageBox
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
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ExceptionInformationTabControl = New System.Windows.Forms.TabControl()
        Me.BasicInformationTabPage = New System.Windows.Forms.TabPage()
        Me.DetailedInformationTabPage = New System.Windows.Forms.TabPage()
        Me.BasicInformationRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.DetailedInformationRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.ExceptionInformationTabControl.SuspendLayout()
        Me.BasicInformationTabPage.SuspendLayout()
        Me.DetailedInformationTabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(601, 344)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'ExceptionInformationTabControl
        '
        Me.ExceptionInformationTabControl.Controls.Add(Me.BasicInformationTabPage)
        Me.ExceptionInformationTabControl.Controls.Add(Me.DetailedInformationTabPage)
        Me.ExceptionInformationTabControl.Location = New System.Drawing.Point(13, 13)
        Me.ExceptionInformationTabControl.Name = "ExceptionInformationTabControl"
        Me.ExceptionInformationTabControl.SelectedIndex = 0
        Me.ExceptionInformationTabControl.Size = New System.Drawing.Size(667, 325)
        Me.ExceptionInformationTabControl.TabIndex = 3
        '
        'BasicInformationTabPage
        '
        Me.BasicInformationTabPage.Controls.Add(Me.BasicInformationRichTextBox)
        Me.BasicInformationTabPage.Location = New System.Drawing.Point(4, 22)
        Me.BasicInformationTabPage.Name = "BasicInformationTabPage"
        Me.BasicInformationTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.BasicInformationTabPage.Size = New System.Drawing.Size(659, 299)
        Me.BasicInformationTabPage.TabIndex = 0
        Me.BasicInformationTabPage.Text = "Basic Information"
        Me.BasicInformationTabPage.UseVisualStyleBackColor = True
        '
        'DetailedInformationTabPage
        '
        Me.DetailedInformationTabPage.Controls.Add(Me.DetailedInformationRichTextBox)
        Me.DetailedInformationTabPage.Location = New System.Drawing.Point(4, 22)
        Me.DetailedInformationTabPage.Name = "DetailedInformationTabPage"
        Me.DetailedInformationTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.DetailedInformationTabPage.Size = New System.Drawing.Size(659, 299)
        Me.DetailedInformationTabPage.TabIndex = 1
        Me.DetailedInformationTabPage.Text = "Detailed Information"
        Me.DetailedInformationTabPage.UseVisualStyleBackColor = True
        '
        'BasicInformationRichTextBox
        '
        Me.BasicInformationRichTextBox.Location = New System.Drawing.Point(4, 4)
        Me.BasicInformationRichTextBox.Name = "BasicInformationRichTextBox"
        Me.BasicInformationRichTextBox.Size = New System.Drawing.Size(651, 289)
        Me.BasicInformationRichTextBox.TabIndex = 0
        Me.BasicInformationRichTextBox.Text = ""
        '
        'DetailedInformationRichTextBox
        '
        Me.DetailedInformationRichTextBox.Location = New System.Drawing.Point(7, 7)
        Me.DetailedInformationRichTextBox.Name = "DetailedInformationRichTextBox"
        Me.DetailedInformationRichTextBox.Size = New System.Drawing.Size(646, 286)
        Me.DetailedInformationRichTextBox.TabIndex = 0
        Me.DetailedInformationRichTextBox.Text = ""
        '
        'AdvancedMessageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(693, 376)
        Me.Controls.Add(Me.ExceptionInformationTabControl)
        Me.Controls.Add(Me.OkButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AdvancedMessageBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exception Report"
        Me.TopMost = True
        Me.ExceptionInformationTabControl.ResumeLayout(False)
        Me.BasicInformationTabPage.ResumeLayout(False)
        Me.DetailedInformationTabPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents ExceptionInformationTabControl As System.Windows.Forms.TabControl
    Friend WithEvents BasicInformationTabPage As System.Windows.Forms.TabPage
    Friend WithEvents BasicInformationRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents DetailedInformationTabPage As System.Windows.Forms.TabPage
    Friend WithEvents DetailedInformationRichTextBox As System.Windows.Forms.RichTextBox
End Class
