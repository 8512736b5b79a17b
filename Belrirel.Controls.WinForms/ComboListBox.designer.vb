<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComboListBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.cboComboBox = New System.Windows.Forms.ComboBox()
        Me.btnShowListBox = New System.Windows.Forms.Button()
        Me.lstListBox = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'cboComboBox
        '
        Me.cboComboBox.FormattingEnabled = True
        Me.cboComboBox.Location = New System.Drawing.Point(0, 0)
        Me.cboComboBox.Name = "cboComboBox"
        Me.cboComboBox.Size = New System.Drawing.Size(120, 21)
        Me.cboComboBox.TabIndex = 0
        '
        'btnShowListBox
        '
        Me.btnShowListBox.AutoSize = True
        Me.btnShowListBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnShowListBox.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowListBox.Location = New System.Drawing.Point(332, 0)
        Me.btnShowListBox.Name = "btnShowListBox"
        Me.btnShowListBox.Size = New System.Drawing.Size(26, 150)
        Me.btnShowListBox.TabIndex = 1
        Me.btnShowListBox.Text = "..."
        Me.btnShowListBox.UseVisualStyleBackColor = True
        '
        'lstListBox
        '
        Me.lstListBox.FormattingEnabled = True
        Me.lstListBox.Location = New System.Drawing.Point(0, 24)
        Me.lstListBox.Name = "lstListBox"
        Me.lstListBox.Size = New System.Drawing.Size(120, 95)
        Me.lstListBox.TabIndex = 2
        '
        'ComboListBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstListBox)
        Me.Controls.Add(Me.btnShowListBox)
        Me.Controls.Add(Me.cboComboBox)
        Me.Name = "ComboListBox"
        Me.Size = New System.Drawing.Size(358, 150)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents btnShowListBox As System.Windows.Forms.Button
    Friend WithEvents lstListBox As System.Windows.Forms.ListBox

End Class
