' A custom-framed message dialog that sizes itself to its text and records which button closed it.
' The parameterless constructor wires all seven buttons to one click handler. The full constructor
' then sets buttons, title, message, colours and icon in that order. Setting the message measures
' each line with an auto-size label and resizes the message label and the form to fit the widest
' line or the title. Dragging the frame's title bar moves the form by the cursor offset captured
' on mouse down.
Imports System.Windows.Forms
Imports Belrirel.Controls.WinForms.CleanFrame

Public Class MessageBoxForm

    Private messageLines() As String
    Private messageLineWidth As Integer

    Private _dialogResult As DialogResult

    ''' <summary>
    ''' Returns the value stored by Button_Click, so it stays at the enum's default, None, until a
    ''' button is clicked.
    ''' </summary>
    ReadOnly Property DialogResult As DialogResult
        Get
            Return _dialogResult
        End Get
    End Property

    Private _buttons As MessageBoxButtons
    ''' <exclude />
    Property buttons As MessageBoxButtons
        Get
            Return _buttons
        End Get
        Set(value As MessageBoxButtons)
            _buttons = value
            ' Buttons are right-aligned in slots 96 px apart, with the rightmost at Left 552. For
            ' example, YesNoCancel puts Yes at 360, No at 456 and Cancel at 552. This setter only
            ' makes buttons visible; it never hides any.
            Select Case value
                Case MessageBoxButtons.AbortRetryIgnore
                    AbortButton.Visible = True
                    RetryButton.Visible = True
                    IgnoreButton.Visible = True
                    AbortButton.Left = 360
                    RetryButton.Left = 456
                    IgnoreButton.Left = 552
                Case MessageBoxButtons.OK
                    OkButton.Visible = True
                    OkButton.Left = 552
                Case MessageBoxButtons.OKCancel
                    OkButton.Visible = True
                    CancelButton.Visible = True
                    OkButton.Left = 456
                    CancelButton.Left = 552
                Case MessageBoxButtons.RetryCancel
                    RetryButton.Visible = True
                    CancelButton.Visible = True
                    RetryButton.Left = 456
                    CancelButton.Left = 552
                Case MessageBoxButtons.YesNo
                    YesButton.Visible = True
                    NoButton.Visible = True
                    YesButton.Left = 456
                    NoButton.Left = 552
                Case MessageBoxButtons.YesNoCancel
                    YesButton.Visible = True
                    NoButton.Visible = True
                    CancelButton.Visible = True
                    YesButton.Left = 360
                    NoButton.Left = 456
                    CancelButton.Left = 552
            End Select
        End Set
    End Property

    Public Enum MessageBoxIcon
        ''' <exclude/>
        Question
        ''' <exclude />
        Warning
        ''' <exclude />
        [Error]
        ''' <exclude />
        Information
    End Enum

    Private _icon As MessageBoxIcon
    ''' <exclude />
    Property MessageIcon() As MessageBoxIcon
        Get
            Return _icon
        End Get
        Set(value As MessageBoxIcon)
            _icon = value
            ' The icon picture boxes are stacked, and each case brings one to the front. Question
            ' changes nothing, so whichever box is already in front stays visible.
            Select Case value
                Case MessageBoxIcon.Question
                Case MessageBoxIcon.Warning
                    WarningPictureBox.BringToFront()
                Case MessageBoxIcon.Error
                    ErrorPictureBox.BringToFront()
                Case MessageBoxIcon.Information
                    InformationPictureBox.BringToFront()
            End Select
        End Set
    End Property

    ''' <exclude />
    Property TitleBackColor() As Color
        Get
            Return MainCleanFrame.TitleBackColor
        End Get
        Set(value As Color)
            MainCleanFrame.TitleBackColor = value
        End Set
    End Property

    ''' <exclude />
    Property TitleForeColor() As Color
        Get
            Return MainCleanFrame.TitleForeColor
        End Get
        Set(value As Color)
            MainCleanFrame.TitleForeColor = value
        End Set
    End Property

    ''' <exclude />
    Overloads Property ForeColor() As Color
        Get
            Return MessageLabel.ForeColor
        End Get
        Set(value As Color)
            MessageLabel.ForeColor = value
        End Set
    End Property

    ''' <exclude />
    Property Message(Optional convertSpaces As Boolean = False) As String
        Get
            Return MessageLabel.Text
        End Get
        Set(value As String)
            ' "|" marks a line break. It becomes CRLF for display and is also used to split the
            ' text into lines for measuring. With convertSpaces, each period gets a "|" after it,
            ' so "Saved. Close?" shows as two lines, and the second keeps its leading space.
            If convertSpaces Then value = value.Replace(".", ".|")
            MessageLabel.Text = value.Replace("|", vbCrLf)
            messageLines = value.Split("|"c)
            ' Determine the width of each line in the new message, and save the largest value.
            messageLineWidth = 0
            For Each line As String In messageLines
                ' The measuring label is AutoSize, so its Width follows its text. This loop keeps
                ' the widest line.
                LongestMessageLineLabel.Text = line
                If LongestMessageLineLabel.Width > messageLineWidth Then
                    messageLineWidth = LongestMessageLineLabel.Width
                End If
            Next
            ' If the width of the back ground is greater than that of the longest message line, then
            ' set the label to the width of the background. If not, then set the label to the width of
            ' the longest message line.
            LongestMessageLineLabel.Text = Title
            ' Chooses between the padded widest line and the title width. With MessageLabel.Left
            ' 40 and a widest line of 300, the padded width is 80+300=380. If the title measures
            ' 200, the width becomes 380-64=316. If the title measures 400, it becomes 400+16=416.
            If (MessageLabel.Left * 2) + messageLineWidth > LongestMessageLineLabel.Width Then
                messageLineWidth = (MessageLabel.Left * 2) + messageLineWidth - 64
            Else
                messageLineWidth = LongestMessageLineLabel.Width + 16
            End If
            MessageLabel.Width = messageLineWidth
            ' Leaves room for one line more than the count. For example, 3 lines at 13 px each
            ' give a height of 52.
            MessageLabel.Height = LongestMessageLineLabel.Height * (messageLines.Count + 1)

            ' set form Width
            Dim titleLabel As New Label()
            ' The frame title is measured separately in 12-point Microsoft Sans Serif, through a
            ' throwaway label's Graphics, so that a long title can widen the form beyond the
            ' message.
            titleLabel.Text = MainCleanFrame.Title
            Dim g As Graphics = titleLabel.CreateGraphics()
            Dim f As New Font("Microsoft Sans Serif", 12)
            Dim stringSize As SizeF = g.MeasureString(titleLabel.Text, f)

            Dim size As New SizeF
            size.Width = messageLineWidth + MessageLabel.Left

            If stringSize.Width > size.Width Then
                Width = CInt(stringSize.Width)
            Else
                Width = messageLineWidth + MessageLabel.Left
            End If

            Width = Width - 48
            Height = MessageLabel.Top + MessageLabel.Height

            ' The font, graphics and label exist only for this measurement and are released here.
            f.Dispose()
            g.Dispose()
            titleLabel.Dispose()

        End Set
    End Property

    ''' <exclude/>
    Property Title As String
        Get
            Return MainCleanFrame.Title
        End Get
        Set(value As String)
            MainCleanFrame.Title = value
        End Set
    End Property

    Public Sub New(message As String, title As String, buttons As MessageBoxButtons)
        Me.New(message, title, buttons, Color.Black, Color.Gray, Color.White, MessageBoxIcon.Question)
    End Sub
    Public Sub New(message As String, title As String, buttons As MessageBoxButtons, foreColor As Color)
        Me.New(message, title, buttons, foreColor, Color.Gray, Color.White, MessageBoxIcon.Question)
    End Sub
    Public Sub New(message As String, title As String, buttons As MessageBoxButtons, foreColor As Color, titleBackColor As Color)
        Me.New(message, title, buttons, foreColor, titleBackColor, Color.White, MessageBoxIcon.Question)
    End Sub
    Public Sub New(message As String, title As String, buttons As MessageBoxButtons, foreColor As Color, titleBackColor As Color, titleForeColor As Color)
        Me.New(message, title, buttons, foreColor, titleBackColor, titleForeColor, MessageBoxIcon.Question)
    End Sub
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Set the pointer to the default mouse pointer.
        Cursor = _pointer.Cursor

        ' Add event handlers for all buttons defined.
        AddHandler AbortButton.Click, AddressOf Button_Click
        ' Every button shares one handler. The result comes from the clicked button's own
        ' DialogResult property, so each button needs that property set for its result to be
        ' distinct.
        AddHandler CancelButton.Click, AddressOf Button_Click
        AddHandler IgnoreButton.Click, AddressOf Button_Click
        AddHandler NoButton.Click, AddressOf Button_Click
        AddHandler OkButton.Click, AddressOf Button_Click
        AddHandler RetryButton.Click, AddressOf Button_Click
        AddHandler YesButton.Click, AddressOf Button_Click

    End Sub
    ''' <summary>
    ''' convertSpaces is used only by the Message setter. The other overloads fill in black text, a
    ''' gray title bar, white title text and the Question icon.
    ''' </summary>
    Public Sub New(message As String, title As String, buttons As MessageBoxButtons, foreColor As Color, titleBackColor As Color, titleForeColor As Color, icon As MessageBoxIcon, Optional convertSpaces As Boolean = False)
        Me.New()

        Me.buttons = buttons

        ' Title must be assigned before Message, because the Message setter measures Title and
        ' MainCleanFrame.Title to choose the label and form widths.
        Me.Title = title

        Me.Message(convertSpaces) = message

        Me.ForeColor = foreColor
        Me.TitleBackColor = titleBackColor
        Me.TitleForeColor = titleForeColor

        Me.MessageIcon = icon

        ' Copies the frame title into the form's Text, so the window caption matches the title
        ' drawn by the frame.
        Me.Text = Me.Title

    End Sub

    ''' <summary>
    ''' Drag state: _drag is set by a left-button press on the title bar. _mouseX and _mouseY hold
    ''' the cursor's offset from the form's top-left corner.
    ''' </summary>
    Dim _drag As Boolean
    Dim _mouseX As Integer
    Dim _mouseY As Integer
    Private Sub lfrMain_TitleBarMouseDown(sender As Object, e As MouseEventArgs) Handles MainCleanFrame.TitleBarMouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            _drag = True
            ' Storing the offset keeps the grabbed point under the cursor; otherwise the form's
            ' corner would jump to the cursor on the first move.
            _mouseX = Cursor.Position.X - Left
            _mouseY = Cursor.Position.Y - Top
        Else
            _drag = False
        End If
    End Sub

    Private Sub lfrMain_TitleBarMouseMove(sender As Object, e As MouseEventArgs) Handles MainCleanFrame.TitleBarMouseMove
        ' Moves only while the left button is held during a drag that began on the title bar.
        ' _drag is not cleared on release, but the button check stops the movement.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If _drag Then
                Me.Top = Cursor.Position.Y - _mouseY
                Me.Left = Cursor.Position.X - _mouseX
            End If
        End If
    End Sub

    Private Sub Button_Click(sender As Object, e As EventArgs)
        ' Only buttons are wired to this handler, so the cast holds. Callers read the outcome
        ' through this form's DialogResult property after it closes.
        _dialogResult = DirectCast(sender, Button).DialogResult
        Close()
    End Sub

    Private Sub MessageBoxForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Focus goes to OkButton on load, so Enter activates it when the OK or OKCancel layout
        ' shows that button.
        OkButton.Focus()
    End Sub

End Class
