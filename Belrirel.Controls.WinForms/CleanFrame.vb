''' <summary>
''' A user control that acts as a window frame: a caption strip holding the title label and three
''' picture-box buttons, with a two-colour border painted around it. The designer attribute lets
''' other controls be dropped into it at design time. CleanFrame_Resize handles all layout, and it
''' is called on Load, on every resize and after TitleFont changes. Mouse events on the title label
''' are passed on as TitleBarMouseDown and TitleBarMouseMove, so the hosting form can move itself.
''' The button clicks act on the parent form or end the application.
''' </summary>
<System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner, System.Design", GetType(System.ComponentModel.Design.IDesigner))> _
Public Class CleanFrame

    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()
        ' ResizeRedraw makes the whole control repaint on every size change, so the border from
        ' OnPaint follows the new edges instead of leaving stale lines behind.
        Me.SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw, True)

    End Sub

    ''' <summary>
    ''' Raised from the label's handlers with the label as sender, so the coordinates in e are
    ''' relative to lblText, not to the frame.
    ''' </summary>
    Public Event TitleBarMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event TitleBarMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event CleanFrameResize(ByVal sender As Object, ByVal e As System.EventArgs)

    Private _locked As Boolean = False
    <System.ComponentModel.Category("Design"), System.ComponentModel.Description("The locked property determines if we can move or resize the control.")> _
    Public Property Locked() As Boolean
        Get
            Locked = Me._locked
        End Get
        Set(ByVal Value As Boolean)
            Me._locked = Value
            ' Setting Enabled to False also disables every child control, so the title-bar events
            ' and the buttons stop responding while the frame is locked.
            Me.Enabled = Not Me._locked
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("The text in the title bar.")> _
    Public Property Title() As String
        Get
            Return Me.lblText.Text
        End Get
        Set(ByVal Value As String)
            Me.lblText.Text = Value
            ' TextAutoSizeLabel gets the same text and font so that its Height, which
            ' CleanFrame_Resize reads, tracks the current title.
            Me.TextAutoSizeLabel.Text = Me.lblText.Text
        End Set
    End Property


    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("The font used to display text in the title bar.")> _
    Public Property TitleFont() As System.Drawing.Font
        Get
            Return Me.lblText.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            Me.lblText.Font = Value
            Me.TextAutoSizeLabel.Font = Me.lblText.Font
            ' A new font can change the title height, so the layout is rerun at once.
            ' CleanFrameResize is then raised with a Nothing sender.
            Call CleanFrame_Resize(Nothing, New System.EventArgs)
        End Set
    End Property

    Private _showButtons As Boolean
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Displays the minimize, maximize, and close buttons.")> _
    Public Property ShowButtons() As Boolean
        Get
            Return Me._showButtons
        End Get
        Set(ByVal value As Boolean)
            Me._showButtons = value
            ' These are the same offsets CleanFrame_Resize uses. With Width 300, Close sits at x
            ' 274, Maximise at 249 and Minimise at 224, so the buttons are 25 px apart working
            ' leftwards from the right edge.
            With Me.MaximisePictureBox
                .Top = 5
                .Left = Me.Width - 51
                .Visible = Me._showButtons
            End With
            With Me.MinimisePictureBox
                .Top = 5
                .Left = Me.Width - 76
                .Visible = Me._showButtons
            End With
            With Me.ClosePictureBox
                .Top = 5
                .Left = Me.Width - 26
                .Visible = Me._showButtons
            End With
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Sets and gets color of controls bottom/right border.")> _
    Public Property TitleBackColor() As Color
        Get
            Return Me.CaptionPanel.BackColor
        End Get
        Set(ByVal Value As Color)
            Me.CaptionPanel.BackColor = Value
            Me.lblText.BackColor = Value
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Sets and gets color of controls bottom/right border.")> _
    Public Property TitleForeColor() As Color
        Get
            Return Me.lblText.ForeColor
        End Get
        Set(ByVal Value As Color)
            Me.lblText.ForeColor = Value
        End Set
    End Property

    Private _highlightColor As Color = Color.Black
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Sets and gets color of controls top/left border.")> _
    Public Property HighlightColor() As Color
        Get
            Return Me._highlightColor
        End Get
        Set(ByVal Value As Color)
            Me._highlightColor = Value
            Me.Invalidate()
        End Set
    End Property

    Private _shadowColor As Color = Color.Black
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Sets and gets color of controls bottom/right border.")> _
    Public Property ShadowColor() As Color
        Get
            Return Me._shadowColor
        End Get
        Set(ByVal Value As Color)
            Me._shadowColor = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Draws the border in the 2 px strip left around the caption panel.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' The border is drawn over the full client rectangle. The caption panel is inset by 2 px
        ' on each side, so the border shows in that margin.
        WinFormsPanel.DrawBorder(e.Graphics, Me.ClientRectangle, Me._highlightColor, Me._shadowColor)
    End Sub

    Private Sub CleanFrame_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs the layout once the control's starting size is known. CleanFrameResize is raised
        ' here with the Load event's arguments.
        Call CleanFrame_Resize(sender, e)
    End Sub

    Private Sub CleanFrame_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'set height/width of title bar
        Me.lblText.Location = New System.Drawing.Point(5, 5)
        ' Example: if TextAutoSizeLabel is 20 px high, lblText spans y 5 to 25, and the caption
        ' panel starts at y 2 with height 25, ending at y 27.
        Me.lblText.Height = Me.TextAutoSizeLabel.Height
        Me.lblText.Width = Me.Width - 10
        Me.CaptionPanel.Location = New System.Drawing.Point(2, 2)
        Me.CaptionPanel.Size = New System.Drawing.Size(Me.Width - 4, Me.lblText.Height + 5)

        With Me.MaximisePictureBox
            .Top = 5
            .Left = Me.Width - 51
            .Visible = Me._showButtons
        End With
        With Me.MinimisePictureBox
            .Top = 5
            .Left = Me.Width - 76
            .Visible = Me._showButtons
        End With
        With Me.ClosePictureBox
            .Top = 5
            .Left = Me.Width - 26
            .Visible = Me._showButtons
        End With

        ' Raised only after the label, the panel and the buttons have been repositioned, so
        ' handlers see the final layout.
        RaiseEvent CleanFrameResize(sender, e)
    End Sub

    Private Sub lblText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblText.MouseDown
        RaiseEvent TitleBarMouseDown(sender, e)
    End Sub

    Private Sub lblText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblText.MouseMove
        RaiseEvent TitleBarMouseMove(sender, e)
    End Sub

    Private Sub ClosePictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClosePictureBox.Click
        ' This ends the whole application, not only the form that holds the frame.
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub MaximisePictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaximisePictureBox.Click
        ' This needs a parent form. Normal and Maximized swap on each click, and any state other
        ' than Normal, including Minimized, goes back to Normal.
        If Me.ParentForm.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            Me.ParentForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Else : Me.ParentForm.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
    End Sub

    Private Sub MinimisePictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinimisePictureBox.Click
        Me.ParentForm.WindowState = System.Windows.Forms.FormWindowState.Minimized
    End Sub
End Class
