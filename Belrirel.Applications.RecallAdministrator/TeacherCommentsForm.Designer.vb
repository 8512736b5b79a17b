<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeacherCommentsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherCommentsForm))
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.TeachersCommentsRichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.MainCleanFrame = New Belrirel.Controls.WinForms.CleanFrame()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.picAdd = New System.Windows.Forms.PictureBox()
        Me.MainCleanFrame.SuspendLayout()
        CType(Me.picAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.ForeColor = System.Drawing.Color.Blue
        Me.HeaderLabel.Location = New System.Drawing.Point(50, 33)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(346, 38)
        Me.HeaderLabel.TabIndex = 7
        Me.HeaderLabel.Text = "Add comments about the student's performance and behaviour during the tests."
        '
        'TeachersCommentsRichTextBox1
        '
        Me.TeachersCommentsRichTextBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeachersCommentsRichTextBox1.Location = New System.Drawing.Point(12, 74)
        Me.TeachersCommentsRichTextBox1.MaxLength = 0
        Me.TeachersCommentsRichTextBox1.Name = "TeachersCommentsRichTextBox1"
        Me.TeachersCommentsRichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.TeachersCommentsRichTextBox1.Size = New System.Drawing.Size(764, 322)
        Me.TeachersCommentsRichTextBox1.TabIndex = 4
        Me.TeachersCommentsRichTextBox1.Text = resources.GetString("TeachersCommentsRichTextBox1.Text")
        '
        'SaveButton
        '
        Me.SaveButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.Location = New System.Drawing.Point(594, 404)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(89, 32)
        Me.SaveButton.TabIndex = 5
        Me.SaveButton.Text = "&Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.Location = New System.Drawing.Point(689, 404)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(89, 32)
        Me.CancelButton.TabIndex = 6
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'MainCleanFrame
        '
        Me.MainCleanFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainCleanFrame.Controls.Add(Me.picAdd)
        Me.MainCleanFrame.Controls.Add(Me.CancelButton)
        Me.MainCleanFrame.Controls.Add(Me.OkButton)
        Me.MainCleanFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainCleanFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.ForeColor = System.Drawing.Color.White
        Me.MainCleanFrame.HighlightColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Location = New System.Drawing.Point(0, 0)
        Me.MainCleanFrame.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.MainCleanFrame.Name = "MainCleanFrame"
        Me.MainCleanFrame.ShadowColor = System.Drawing.Color.Black
        Me.MainCleanFrame.Size = New System.Drawing.Size(786, 445)
        Me.MainCleanFrame.TabIndex = 8
        Me.MainCleanFrame.Title = "{0} - {1}"
        Me.MainCleanFrame.TitleBackColor = System.Drawing.Color.Gray
        Me.MainCleanFrame.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainCleanFrame.TitleForeColor = System.Drawing.Color.White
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
        'picAdd
        '
        Me.picAdd.Image = My.Resources.Resources.Pencil_and_Document_48_h_g
        Me.picAdd.Location = New System.Drawing.Point(12, 33)
        Me.picAdd.Margin = New System.Windows.Forms.Padding(9, 12, 9, 12)
        Me.picAdd.Name = "picAdd"
        Me.picAdd.Size = New System.Drawing.Size(32, 32)
        Me.picAdd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAdd.TabIndex = 50
        Me.picAdd.TabStop = False
        '
        'TeacherCommentsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(786, 445)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.TeachersCommentsRichTextBox1)
        Me.Controls.Add(Me.MainCleanFrame)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TeacherCommentsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Teacher Comments"
        Me.MainCleanFrame.ResumeLayout(False)
        Me.MainCleanFrame.PerformLayout()
        CType(Me.picAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents TeachersCommentsRichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents MainCleanFrame As Belrirel.Controls.WinForms.CleanFrame
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents picAdd As System.Windows.Forms.PictureBox
End Class
