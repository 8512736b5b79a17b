<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CleanFrame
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CleanFrame))
        Me.TextAutoSizeLabel = New System.Windows.Forms.Label()
        Me.lblText = New System.Windows.Forms.Label()
        Me.CaptionPanel = New System.Windows.Forms.Panel()
        Me.MaximisePictureBox = New System.Windows.Forms.PictureBox()
        Me.ClosePictureBox = New System.Windows.Forms.PictureBox()
        Me.MinimisePictureBox = New System.Windows.Forms.PictureBox()
        Me.CaptionPanel.SuspendLayout()
        CType(Me.MaximisePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClosePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinimisePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextAutoSizeLabel
        '
        Me.TextAutoSizeLabel.AutoSize = True
        Me.TextAutoSizeLabel.Location = New System.Drawing.Point(75, 69)
        Me.TextAutoSizeLabel.Name = "TextAutoSizeLabel"
        Me.TextAutoSizeLabel.Size = New System.Drawing.Size(0, 13)
        Me.TextAutoSizeLabel.TabIndex = 11
        Me.TextAutoSizeLabel.Visible = False
        '
        'lblText
        '
        Me.lblText.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.lblText.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblText.Location = New System.Drawing.Point(3, 5)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(234, 29)
        Me.lblText.TabIndex = 10
        Me.lblText.Text = "Hello World!"
        '
        'CaptionPanel
        '
        Me.CaptionPanel.BackColor = System.Drawing.Color.DimGray
        Me.CaptionPanel.Controls.Add(Me.lblText)
        Me.CaptionPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.CaptionPanel.Location = New System.Drawing.Point(0, 0)
        Me.CaptionPanel.Name = "CaptionPanel"
        Me.CaptionPanel.Size = New System.Drawing.Size(321, 40)
        Me.CaptionPanel.TabIndex = 9
        '
        'MaximisePictureBox
        '
        Me.MaximisePictureBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MaximisePictureBox.BackColor = System.Drawing.Color.DimGray
        Me.MaximisePictureBox.Image = CType(resources.GetObject("MaximisePictureBox.Image"), System.Drawing.Image)
        Me.MaximisePictureBox.Location = New System.Drawing.Point(269, 8)
        Me.MaximisePictureBox.Name = "MaximisePictureBox"
        Me.MaximisePictureBox.Size = New System.Drawing.Size(21, 21)
        Me.MaximisePictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MaximisePictureBox.TabIndex = 23
        Me.MaximisePictureBox.TabStop = False
        '
        'ClosePictureBox
        '
        Me.ClosePictureBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ClosePictureBox.BackColor = System.Drawing.Color.DimGray
        Me.ClosePictureBox.Image = CType(resources.GetObject("ClosePictureBox.Image"), System.Drawing.Image)
        Me.ClosePictureBox.Location = New System.Drawing.Point(295, 8)
        Me.ClosePictureBox.Name = "ClosePictureBox"
        Me.ClosePictureBox.Size = New System.Drawing.Size(21, 21)
        Me.ClosePictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ClosePictureBox.TabIndex = 22
        Me.ClosePictureBox.TabStop = False
        '
        'MinimisePictureBox
        '
        Me.MinimisePictureBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MinimisePictureBox.BackColor = System.Drawing.Color.DimGray
        Me.MinimisePictureBox.Image = CType(resources.GetObject("MinimisePictureBox.Image"), System.Drawing.Image)
        Me.MinimisePictureBox.Location = New System.Drawing.Point(243, 8)
        Me.MinimisePictureBox.Name = "MinimisePictureBox"
        Me.MinimisePictureBox.Size = New System.Drawing.Size(21, 21)
        Me.MinimisePictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MinimisePictureBox.TabIndex = 24
        Me.MinimisePictureBox.TabStop = False
        '
        'CleanFrame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.MinimisePictureBox)
        Me.Controls.Add(Me.MaximisePictureBox)
        Me.Controls.Add(Me.ClosePictureBox)
        Me.Controls.Add(Me.TextAutoSizeLabel)
        Me.Controls.Add(Me.CaptionPanel)
        Me.Name = "CleanFrame"
        Me.Size = New System.Drawing.Size(321, 264)
        Me.CaptionPanel.ResumeLayout(False)
        CType(Me.MaximisePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClosePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinimisePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextAutoSizeLabel As System.Windows.Forms.Label
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents CaptionPanel As System.Windows.Forms.Panel
    Friend WithEvents MaximisePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ClosePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MinimisePictureBox As System.Windows.Forms.PictureBox
End Class
