' Shows a custom message dialog whose constructor chain fills in default colors and icon, then
' sets buttons, title, message and colors through properties that write straight into the form's
' controls. Setting Message splits the text on "|" into lines, measures each line and the title,
' and resizes the message label and the form to fit. Title must therefore be set before Message.
' Each button click copies that button's DialogResult into a private field and closes the form,
' and callers read it through the shadowed DialogResult property. Dragging the title bar of
' MainCleanFrame moves the form using a cursor offset captured on mouse down.
Imports ExtCursors

Public Class MessageBoxForm


#Region " Data Members "
    ''' <summary>
    ''' Message text split on "|", one entry per displayed line; rebuilt each time Message is set.
    ''' </summary>
    Private messageLines() As String
    ''' <summary>
    ''' Pixel width of the widest message line, later adjusted into the width given to MessageLabel.
    ''' </summary>
    Private messageLineWidth As Integer

    ''' <summary>
    ''' The cursor is loaded from pointer.cur in the application's base directory, and the
    ''' parameterless constructor applies it to the form.
    ''' </summary>
    Public _pointer As New ExtCursor(AppDomain.CurrentDomain.BaseDirectory & "pointer.cur")

    ''' <summary>
    ''' Written only by Button_Click, so it keeps the default DialogResult.None until a button is
    ''' clicked.
    ''' </summary>
    Private _dialogResult As DialogResult
    Private _buttons As MessageBoxButtons

    Private _icon As MessageBoxIcon

    ''' <summary>
    ''' Drag state: _mouseX and _mouseY hold the cursor's offset from the form's top-left corner at
    ''' mouse down.
    ''' </summary>
    Private _drag As Boolean
    Private _mouseX As Integer
    Private _mouseY As Integer

#End Region


#Region " Contructors "

    '''''''''''''''''''''''''''''''''
    ' Required for the designer
    '''''''''''''''''''''''''''''''''
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.Cursor = _pointer.Cursor

        ' All seven buttons share one handler, which tells them apart only by each button's own
        ' DialogResult value.
        AddHandler AbortButton.Click, AddressOf Button_Click
        AddHandler CancelButton.Click, AddressOf Button_Click
        AddHandler IgnoreButton.Click, AddressOf Button_Click
        AddHandler NoButton.Click, AddressOf Button_Click
        AddHandler OkButton.Click, AddressOf Button_Click
        AddHandler RetryButton.Click, AddressOf Button_Click
        AddHandler YesButton.Click, AddressOf Button_Click

    End Sub

    Sub New(ByVal message As String, _
            ByVal title As String, _
            ByVal buttons As MessageBoxButtons)

        ' Defaults are black message text, a gray title bar, white title text and the Question
        ' icon.
        Me.New(message, title, buttons, Color.Black, Color.Gray, Color.White, MessageBoxIcon.Question)

    End Sub


    Sub New(ByVal message As String, _
            ByVal title As String, _
            ByVal buttons As MessageBoxButtons, _
            ByVal foreColor As Color)

        Me.New(message, title, buttons, foreColor, Color.Gray, Color.White, MessageBoxIcon.Question)

    End Sub

    Sub New(ByVal message As String, _
            ByVal title As String, _
            ByVal buttons As MessageBoxButtons, _
            ByVal foreColor As Color, _
            ByVal titleBackColor As Color)

        Me.New(message, title, buttons, foreColor, titleBackColor, Color.White, MessageBoxIcon.Question)

    End Sub


    Sub New(ByVal message As String, _
            ByVal title As String, _
            ByVal buttons As MessageBoxButtons, _
            ByVal foreColor As Color, _
            ByVal titleBackColor As Color, _
            ByVal titleForeColor As Color)

        Me.New(message, title, buttons, foreColor, titleBackColor, titleForeColor, MessageBoxIcon.Question)

    End Sub


    Sub New(ByVal message As String, _
            ByVal title As String, _
            ByVal buttons As MessageBoxButtons, _
            ByVal foreColor As Color, _
            ByVal titleBackColor As Color, _
            ByVal titleForeColor As Color, _
            ByVal icon As MessageBoxIcon)

        ' Chaining here runs InitializeComponent and attaches the click handlers before the
        ' property setters below touch any control.
        Me.New()

        Me.buttons = buttons

        ' Title is assigned before Message because the Message setter measures the title to choose
        ' the form width.
        Me.Title = title
        Me.Message = message

        Me.ForeColor = foreColor
        Me.TitleBackColor = titleBackColor
        Me.TitleForeColor = titleForeColor

        Me.MessageIcon = icon

        ' The title overrides the text specified on the form
        Me.Text = Me.Title

    End Sub
#End Region


#Region " Properties "
    ''''''''''''''''''''''''''''''''''''
    ' Properties specific to this Form
    ''''''''''''''''''''''''''''''''''''
    Public Shadows ReadOnly Property DialogResult() As DialogResult
        Get

            ' Returns the value recorded from the clicked button rather than Form.DialogResult.
            Return _dialogResult

        End Get
    End Property


    Public Enum MessageBoxIcon
        Question = 0
        Warning = 1
        [Error] = 2
        Information = 3
    End Enum

#End Region


#Region " Properties Overrides "

    '''''''''''''''''''
    ' Properties Overrides
    '''''''''''''''''''
    Public Shadows Property buttons() As MessageBoxButtons

        Get
            Return _buttons
        End Get

        Set(ByVal value As MessageBoxButtons)

            _buttons = value

            ' Buttons sit in 96-pixel slots ending at Left 552, so two buttons use 456 and 552 and
            ' three use 360, 456 and 552; the setter only makes buttons visible and never hides
            ' any.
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


    Public Shadows Property MessageIcon() As MessageBoxIcon

        Get
            Return _icon
        End Get

        Set(ByVal value As MessageBoxIcon)

            _icon = value

            ' The icon is chosen by bringing its picture box to the top of the stack; Question
            ' brings nothing forward, so the stacking stays as it was.
            Select Case value

                Case MessageBoxIcon.Information

                    InformationPictureBox.BringToFront()

                Case MessageBoxIcon.Error

                    ErrorPictureBox.BringToFront()

                Case MessageBoxIcon.Question

                Case MessageBoxIcon.Warning

                    WarningPictureBox.BringToFront()

            End Select

        End Set

    End Property


    Public Shadows Property TitleBackColor() As Color

        Get
            ' Title text and colors live on MainCleanFrame; the form only forwards them.
            Return MainCleanFrame.TitleBackColor
        End Get

        Set(ByVal value As Color)
            MainCleanFrame.TitleBackColor = value
        End Set

    End Property


    Public Shadows Property TitleForeColor() As Color

        Get
            Return MainCleanFrame.TitleForeColor
        End Get

        Set(ByVal value As Color)
            MainCleanFrame.TitleForeColor = value
        End Set

    End Property


    Public Shadows Property ForeColor() As Color
        Get
            ' ForeColor is redirected to the message label only, so other controls keep their
            ' colors.
            Return MessageLabel.ForeColor
        End Get

        Set(ByVal value As Color)
            MessageLabel.ForeColor = value
        End Set

    End Property


    Public Shadows Property Title() As String

        Get
            Return MainCleanFrame.Title
        End Get

        Set(ByVal value As String)
            MainCleanFrame.Title = value
        End Set

    End Property


    Public Shadows Property Message() As String

        Get
            Return MessageLabel.Text
        End Get

        Set(ByVal value As String)

            ' "|" is the line separator; the label shows real line breaks while messageLines keeps
            ' the pieces for measuring.
            MessageLabel.Text = value.Replace("|", vbNewLine)
            messageLines = value.Split("|"c)

            messageLineWidth = 0
            ' Each line is put into the measuring label and its resulting Width is read, keeping
            ' the largest.
            For Each line As String In messageLines

                LongestMessageLineLabel.Text = line

                If LongestMessageLineLabel.Width > messageLineWidth Then
                    messageLineWidth = LongestMessageLineLabel.Width
                End If

            Next line

            LongestMessageLineLabel.Text = Title
            If MessageLabel.Left * 2 + messageLineWidth > LongestMessageLineLabel.Width Then
                messageLineWidth = MessageLabel.Left * 2 + messageLineWidth - 64
            Else
                messageLineWidth = LongestMessageLineLabel.Width + 16
            End If

            MessageLabel.Width = messageLineWidth
            ' One line height per message line plus one spare, e.g. 3 lines at 13 px give 52.
            MessageLabel.Height = LongestMessageLineLabel.Height * (messageLines.Count + 1)

            Dim lblTitle As New Label
            lblTitle.Text = MainCleanFrame.Title

            Dim g As Graphics = lblTitle.CreateGraphics()
            Dim s As String = lblTitle.Text

            ' The title is measured in a 12-point font on a temporary label's Graphics; the form
            ' takes the larger of that and the message width plus its left margin, minus 48.
            Dim f As New Font("Microsoft Sans Serif", 12.0!)
            Dim sz As SizeF = g.MeasureString(s, f)
            Dim maxFrameSize As New SizeF
            maxFrameSize.Width = messageLineWidth + MessageLabel.Left
            If sz.Width > maxFrameSize.Width Then
                Me.Width = CInt(sz.Width)
            Else
                Me.Width = messageLineWidth + MessageLabel.Left
            End If

            Me.Width = Me.Width - 48
            ' The form's bottom edge is placed at the bottom of the message label.
            Me.Height = MessageLabel.Top + MessageLabel.Height

            ' The temporary font, Graphics and label are released here because they exist only for
            ' measuring.
            f.Dispose()
            g.Dispose()
            lblTitle.Dispose()

        End Set

    End Property

#End Region


#Region " Form Events "
    '''''''''''''''''''
    ' Form Events
    '''''''''''''''''''
    Private Sub MainCleanFrame_TitleBarMouseDown(ByVal sender As Object, _
                                                 ByVal e As System.Windows.Forms.MouseEventArgs) _
                                                 Handles MainCleanFrame.TitleBarMouseDown

        ' Only the left button starts a drag; any other button clears the flag so later moves are
        ' ignored.
        If e.Button = Windows.Forms.MouseButtons.Left Then

            _drag = True

            _mouseX = Cursor.Position.X - Me.Left
            _mouseY = Cursor.Position.Y - Me.Top

        Else

            _drag = False

        End If

    End Sub


    Private Sub MainCleanFrame_TitleBarMouseMove(ByVal sender As Object, _
                                                 ByVal e As System.Windows.Forms.MouseEventArgs) _
                                                 Handles MainCleanFrame.TitleBarMouseMove

        If e.Button = Windows.Forms.MouseButtons.Left Then

            If _drag = True Then

                ' Subtracting the stored offset keeps the grab point under the cursor: form Left
                ' 100 and cursor 150 give offset 50, so a cursor at 180 moves Left to 130.
                Me.Top = Cursor.Position.Y - _mouseY
                Me.Left = Cursor.Position.X - _mouseX

            End If

        End If

    End Sub


    Private Sub Button_Click(ByVal sender As Object, _
                                  ByVal e As System.EventArgs)

        ' Only the button Click events are wired to this handler, so sender is a Button; Close
        ' then ends the dialog with the recorded result.
        _dialogResult = DirectCast(sender, Button).DialogResult
        Me.Close()

    End Sub


    Private Sub MessageBoxForm_Load(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK gets focus when the form loads.
        OkButton.Focus()
    End Sub

#End Region


End Class
