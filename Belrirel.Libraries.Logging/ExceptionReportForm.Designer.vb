#Region " Namespaces "


#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExceptionReportForm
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
        Me.components = New System.ComponentModel.Container
        Me.titleLabel = New System.Windows.Forms.Label
        Me.messageLabel = New System.Windows.Forms.Label
        Me.closeButton = New System.Windows.Forms.Button
        Me.exceptionDiagnosticsTabControl = New System.Windows.Forms.TabControl
        Me.exceptionSummaryTabPage = New System.Windows.Forms.TabPage
        Me.exceptionSummaryWebControl = New System.Windows.Forms.WebBrowser
        Me.EmailExceptionReportButton = New System.Windows.Forms.Button
        Me.exceptionDetailsTabPage = New System.Windows.Forms.TabPage
        Me.exceptionDetailsWebBrowser = New System.Windows.Forms.WebBrowser
        Me.productDetailsGroupBox = New System.Windows.Forms.GroupBox
        Me.BelrirelExceptionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.exceptionDiagnosticsTabControl.SuspendLayout()
        Me.exceptionSummaryTabPage.SuspendLayout()
        Me.exceptionDetailsTabPage.SuspendLayout()
        CType(Me.BelrirelExceptionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'titleLabel
        '
        Me.titleLabel.AutoSize = True
        Me.titleLabel.BackColor = System.Drawing.Color.Red
        Me.titleLabel.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.titleLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.titleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titleLabel.ForeColor = System.Drawing.Color.White
        Me.titleLabel.Location = New System.Drawing.Point(0, 0)
        Me.titleLabel.Name = "titleLabel"
        Me.titleLabel.Padding = New System.Windows.Forms.Padding(263, 10, 263, 10)
        Me.titleLabel.Size = New System.Drawing.Size(810, 49)
        Me.titleLabel.TabIndex = 0
        Me.titleLabel.Text = "Belrirel Exception Report"
        '
        'messageLabel
        '
        Me.messageLabel.AutoSize = True
        Me.messageLabel.BackColor = System.Drawing.Color.Red
        Me.messageLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.messageLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.messageLabel.ForeColor = System.Drawing.Color.White
        Me.messageLabel.Location = New System.Drawing.Point(0, 49)
        Me.messageLabel.Margin = New System.Windows.Forms.Padding(3, 10, 3, 10)
        Me.messageLabel.MaximumSize = New System.Drawing.Size(825, 0)
        Me.messageLabel.Name = "messageLabel"
        Me.messageLabel.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.messageLabel.Size = New System.Drawing.Size(810, 60)
        Me.messageLabel.TabIndex = 2
        Me.messageLabel.Text = "An exception has occurred handling your request.  This report provides you with t" & _
            "he necessary information to pass on to your technical support team. "
        '
        'closeButton
        '
        Me.closeButton.BackColor = System.Drawing.Color.Red
        Me.closeButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.closeButton.ForeColor = System.Drawing.Color.White
        Me.closeButton.Location = New System.Drawing.Point(766, 6)
        Me.closeButton.Name = "closeButton"
        Me.closeButton.Size = New System.Drawing.Size(38, 37)
        Me.closeButton.TabIndex = 4
        Me.closeButton.Text = "X"
        Me.closeButton.UseVisualStyleBackColor = False
        '
        'exceptionDiagnosticsTabControl
        '
        Me.exceptionDiagnosticsTabControl.Controls.Add(Me.exceptionSummaryTabPage)
        Me.exceptionDiagnosticsTabControl.Controls.Add(Me.exceptionDetailsTabPage)
        Me.exceptionDiagnosticsTabControl.Dock = System.Windows.Forms.DockStyle.Left
        Me.exceptionDiagnosticsTabControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exceptionDiagnosticsTabControl.Location = New System.Drawing.Point(0, 109)
        Me.exceptionDiagnosticsTabControl.Name = "exceptionDiagnosticsTabControl"
        Me.exceptionDiagnosticsTabControl.Padding = New System.Drawing.Point(10, 5)
        Me.exceptionDiagnosticsTabControl.SelectedIndex = 0
        Me.exceptionDiagnosticsTabControl.Size = New System.Drawing.Size(810, 524)
        Me.exceptionDiagnosticsTabControl.TabIndex = 5
        '
        'exceptionSummaryTabPage
        '
        Me.exceptionSummaryTabPage.Controls.Add(Me.exceptionSummaryWebControl)
        Me.exceptionSummaryTabPage.Controls.Add(Me.EmailExceptionReportButton)
        Me.exceptionSummaryTabPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exceptionSummaryTabPage.ForeColor = System.Drawing.Color.Red
        Me.exceptionSummaryTabPage.Location = New System.Drawing.Point(4, 33)
        Me.exceptionSummaryTabPage.Name = "exceptionSummaryTabPage"
        Me.exceptionSummaryTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.exceptionSummaryTabPage.Size = New System.Drawing.Size(802, 487)
        Me.exceptionSummaryTabPage.TabIndex = 0
        Me.exceptionSummaryTabPage.Text = "Exception Summary"
        Me.exceptionSummaryTabPage.UseVisualStyleBackColor = True
        '
        'exceptionSummaryWebControl
        '
        Me.exceptionSummaryWebControl.Dock = System.Windows.Forms.DockStyle.Left
        Me.exceptionSummaryWebControl.Location = New System.Drawing.Point(3, 3)
        Me.exceptionSummaryWebControl.Margin = New System.Windows.Forms.Padding(0)
        Me.exceptionSummaryWebControl.MinimumSize = New System.Drawing.Size(20, 20)
        Me.exceptionSummaryWebControl.Name = "exceptionSummaryWebControl"
        Me.exceptionSummaryWebControl.Size = New System.Drawing.Size(796, 445)
        Me.exceptionSummaryWebControl.TabIndex = 9
        '
        'EmailExceptionReportButton
        '
        Me.EmailExceptionReportButton.BackColor = System.Drawing.Color.Red
        Me.EmailExceptionReportButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.EmailExceptionReportButton.Enabled = False
        Me.EmailExceptionReportButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmailExceptionReportButton.ForeColor = System.Drawing.Color.White
        Me.EmailExceptionReportButton.Location = New System.Drawing.Point(3, 448)
        Me.EmailExceptionReportButton.Name = "EmailExceptionReportButton"
        Me.EmailExceptionReportButton.Size = New System.Drawing.Size(796, 36)
        Me.EmailExceptionReportButton.TabIndex = 8
        Me.EmailExceptionReportButton.Text = "Click Here To Email This Exception Report To Belrirel Research Limited"
        Me.EmailExceptionReportButton.UseVisualStyleBackColor = False
        Me.EmailExceptionReportButton.Visible = False
        '
        'exceptionDetailsTabPage
        '
        Me.exceptionDetailsTabPage.Controls.Add(Me.exceptionDetailsWebBrowser)
        Me.exceptionDetailsTabPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exceptionDetailsTabPage.ForeColor = System.Drawing.Color.Red
        Me.exceptionDetailsTabPage.Location = New System.Drawing.Point(4, 33)
        Me.exceptionDetailsTabPage.Name = "exceptionDetailsTabPage"
        Me.exceptionDetailsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.exceptionDetailsTabPage.Size = New System.Drawing.Size(802, 487)
        Me.exceptionDetailsTabPage.TabIndex = 1
        Me.exceptionDetailsTabPage.Text = "Exception Details"
        Me.exceptionDetailsTabPage.UseVisualStyleBackColor = True
        '
        'exceptionDetailsWebBrowser
        '
        Me.exceptionDetailsWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.exceptionDetailsWebBrowser.Location = New System.Drawing.Point(3, 3)
        Me.exceptionDetailsWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.exceptionDetailsWebBrowser.Name = "exceptionDetailsWebBrowser"
        Me.exceptionDetailsWebBrowser.Size = New System.Drawing.Size(796, 481)
        Me.exceptionDetailsWebBrowser.TabIndex = 0
        '
        'productDetailsGroupBox
        '
        Me.productDetailsGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.productDetailsGroupBox.Location = New System.Drawing.Point(0, 533)
        Me.productDetailsGroupBox.Name = "productDetailsGroupBox"
        Me.productDetailsGroupBox.Size = New System.Drawing.Size(810, 100)
        Me.productDetailsGroupBox.TabIndex = 1
        Me.productDetailsGroupBox.TabStop = False
        Me.productDetailsGroupBox.Text = "Product Details:"
        '
        'BelrirelExceptionBindingSource
        '
        Me.BelrirelExceptionBindingSource.DataSource = GetType(Belrirel.Libraries.Logging.BelrirelException)
        '
        'ExceptionReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(810, 633)
        Me.Controls.Add(Me.exceptionDiagnosticsTabControl)
        Me.Controls.Add(Me.closeButton)
        Me.Controls.Add(Me.messageLabel)
        Me.Controls.Add(Me.productDetailsGroupBox)
        Me.Controls.Add(Me.titleLabel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExceptionReportForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exception Report"
        Me.TopMost = True
        Me.exceptionDiagnosticsTabControl.ResumeLayout(False)
        Me.exceptionSummaryTabPage.ResumeLayout(False)
        Me.exceptionDetailsTabPage.ResumeLayout(False)
        CType(Me.BelrirelExceptionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents titleLabel As System.Windows.Forms.Label
    Friend WithEvents messageLabel As System.Windows.Forms.Label
    Friend WithEvents closeButton As System.Windows.Forms.Button
    Friend WithEvents exceptionDiagnosticsTabControl As System.Windows.Forms.TabControl
    Friend WithEvents exceptionSummaryTabPage As System.Windows.Forms.TabPage
    Friend WithEvents exceptionDetailsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents EmailExceptionReportButton As System.Windows.Forms.Button
    Friend WithEvents productDetailsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents BelrirelExceptionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents exceptionDetailsWebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents exceptionSummaryWebControl As System.Windows.Forms.WebBrowser
End Class
