<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectPersonForm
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
        Me.PeopleListBox = New System.Windows.Forms.ListBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.MainCleanFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainCleanFrame
        '
        Me.MainCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainCleanFrame.Controls.Add(Me.PeopleListBox)
        Me.MainCleanFrame.Controls.Add(Me.OkButton)
        Me.MainCleanFrame.Controls.Add(Me.ExitButton)
        Me.MainCleanFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.ForeColor = System.Drawing.Color.White
        Me.MainCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Location = New System.Drawing.Point(0, 0)
        Me.MainCleanFrame.Name = "MainCleanFrame"
        Me.MainCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Size = New System.Drawing.Size(408, 384)
        Me.MainCleanFrame.TabIndex = 0
        Me.MainCleanFrame.Title = "{0} - Select Student"
        Me.MainCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.MainCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.TitleForeColor = System.Drawing.Color.White
        '
        'PeopleListBox
        '
        Me.PeopleListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PeopleListBox.ForeColor = System.Drawing.Color.Black
        Me.PeopleListBox.FormattingEnabled = True
        Me.PeopleListBox.ItemHeight = 20
        Me.PeopleListBox.Location = New System.Drawing.Point(16, 48)
        Me.PeopleListBox.Name = "PeopleListBox"
        Me.PeopleListBox.Size = New System.Drawing.Size(376, 264)
        Me.PeopleListBox.TabIndex = 1
        '
        'OkButton
        '
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Enabled = False
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.OkButton.Location = New System.Drawing.Point(208, 336)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(89, 32)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'ExitButton
        '
        Me.ExitButton.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.ExitButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Black
        Me.ExitButton.Location = New System.Drawing.Point(304, 336)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(89, 32)
        Me.ExitButton.TabIndex = 3
        Me.ExitButton.Text = "&Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'SelectPersonForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ExitButton
        Me.ClientSize = New System.Drawing.Size(408, 384)
        Me.Controls.Add(Me.MainCleanFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SelectPersonForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "{0} - Select Student"
        Me.MainCleanFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents PeopleListBox As System.Windows.Forms.ListBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
End Class
