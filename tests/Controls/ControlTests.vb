Imports System.Runtime.InteropServices
Imports Belrirel.Controls.WinForms
Imports Xunit

''' <summary>
''' The Belrirel.Controls.WinForms controls on a shown form (run under xvfb-run). Clicks are real
''' pointer presses made through the X server's XTest extension, so the X server decides which
''' control gets them.
''' </summary>
<Collection("Windows Forms")>
Public Class ControlTests
    Implements IDisposable

    ''' <summary>
    ''' The form sits at the screen's top-left corner and above other windows, so the X server gives
    ''' it the pointer presses sent to its controls' screen positions; a new form is made for each
    ''' test and disposed after it.
    ''' </summary>
    Private ReadOnly _form As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .Size = New Size(400, 300), .TopMost = True}

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Dispose()
    End Sub

    <DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XCloseDisplay(ByVal display As IntPtr) As Integer
    End Function
    ''' <summary>
    ''' Screen -1 means the pointer's current screen, and delay 0 sends the event at once.
    ''' </summary>
    <DllImport("libXtst.so.6")>
    Private Shared Function XTestFakeMotionEvent(ByVal display As IntPtr, ByVal screen As Integer, ByVal x As Integer, ByVal y As Integer, ByVal delay As ULong) As Integer
    End Function
    ''' <summary>
    ''' Button 1 is the left button; press 1 presses it and 0 releases it.
    ''' </summary>
    <DllImport("libXtst.so.6")>
    Private Shared Function XTestFakeButtonEvent(ByVal display As IntPtr, ByVal button As UInteger, ByVal press As Integer, ByVal delay As ULong) As Integer
    End Function

    ''' <summary>
    ''' Moves the pointer to the centre of the control, presses the left button, optionally moves
    ''' by 5 px while held, releases, and lets the form handle what follows.
    ''' </summary>
    Private Shared Sub PressOn(ByVal target As Control, Optional ByVal dragBy As Integer = 0)
        ' The centre is in screen coordinates because XTest moves the real pointer; a 120 by 40
        ' button gives the point (60, 20) from its corner, moved by the form's place on screen.
        Dim point = target.PointToScreen(New Point(target.Width \ 2, target.Height \ 2))
        ' A null name opens the display that the DISPLAY variable names, as xvfb-run sets it.
        Dim display = XOpenDisplay(IntPtr.Zero)
        Try
            XTestFakeMotionEvent(display, -1, point.X, point.Y, 0)
            XTestFakeButtonEvent(display, 1, 1, 0)
            ' The diagonal move happens with the button held, so the control sees a mouse move
            ' with the left button down before the release.
            If dragBy <> 0 Then XTestFakeMotionEvent(display, -1, point.X + dragBy, point.Y + dragBy, 0)
            XTestFakeButtonEvent(display, 1, 0, 0)
        Finally
            ' Closing the display also flushes the queued fake events to the server, so they are
            ' sent before the pump below runs.
            XCloseDisplay(display)
        End Try
        Pump()
    End Sub

    ''' <summary>
    ''' Gives at least about 300 ms of handling on this thread, so X events that arrive late are
    ''' still dispatched before the asserts.
    ''' </summary>
    Friend Shared Sub Pump()
        For i = 1 To 30
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Pumping after Show lets the form be mapped and painted before any press or screen copy.
    ''' </summary>
    Private Sub ShowForm()
        _form.Show()
        Pump()
    End Sub

    <Fact>
    Public Sub CleanFrameCaptionRaisesTitleBarEventsOnceUntilLockedAndTitleTakesItsFormat()
        ' The title is a format string that the test fills in below.
        Dim frame As New CleanFrame With {.Dock = DockStyle.Fill, .TitleFont = New Font("Microsoft Sans Serif", 12.0!), .Title = "{0} - {1}"}
        _form.Controls.Add(frame)
        Dim downs As New List(Of MouseButtons), moves As New List(Of MouseButtons)
        AddHandler frame.TitleBarMouseDown, Sub(s, e) downs.Add(e.Button)
        AddHandler frame.TitleBarMouseMove, Sub(s, e) moves.Add(e.Button)
        ShowForm()

        frame.Title = String.Format(frame.Title, "Recall", "Administrator")
        Assert.Equal("Recall - Administrator", frame.Title)

        ' Find searches all nested children; Single fails unless exactly one control is named
        ' lblText.
        PressOn(frame.Controls.Find("lblText", True).Single(), dragBy:=5)
        ' Assert.Single returns the one element, so exactly one press was seen, and it was with
        ' the left button.
        Assert.Equal(MouseButtons.Left, Assert.Single(downs))
        Assert.Contains(MouseButtons.Left, moves)

        ' A locked frame can't be moved: its caption takes no more presses.
        frame.Locked = True
        ' Still one press: the second one, made on the locked frame, added nothing.
        PressOn(frame.Controls.Find("lblText", True).Single())
        Assert.Single(downs)
    End Sub

    <Fact>
    Public Sub ComboListBoxOpensItsListInThePopupAndRaisesItsEvents()
        Dim combo As New ComboListBox With {.Location = New Point(10, 10), .Width = 300}
        _form.Controls.Add(combo)
        ShowForm()
        combo.ListBoxDataSource = New List(Of String) From {"Doe, Jane", "Roe, Richard", "Poe, Edgar"}
        Dim raised As New List(Of String)
        AddHandler combo.ListBoxSelectedIndexChanged, Sub() raised.Add("list:" & combo.ListBox.SelectedIndex)
        AddHandler combo.ComboBoxTextChanged, Sub() raised.Add("text:" & combo.ComboBox.Text)

        ' Single also checks the combo holds exactly one Button.
        combo.Controls.OfType(Of Button)().Single().PerformClick()
        Pump()
        ' The list's parent is taken as the pop-up: it must be shown, as wide as the combo box,
        ' and its top, compared with a screen coordinate, no higher than the combo box's bottom
        ' edge.
        Assert.True(combo.ListBox.Parent.Visible)
        Assert.Equal(combo.ComboBox.Width, combo.ListBox.Parent.Width)
        Assert.True(combo.ListBox.Parent.Top >= combo.ComboBox.PointToScreen(Point.Empty).Y + combo.ComboBox.Height)

        combo.ListBox.SelectedIndex = 1
        combo.ComboBox.Text = "Roe"
        ' Setting both values in code raises each event once, in this order.
        Assert.Equal({"list:1", "text:Roe"}, raised)
    End Sub

    <Fact>
    Public Sub TransparentLayerInFrontTakesTheClicksMeantForTheControlsBehindIt()
        Dim button As New Button With {.Location = New Point(20, 20), .Size = New Size(120, 40)}
        Dim layer As New TransparentLayer With {.Dock = DockStyle.Fill, .Opacity = 0}
        Dim clicks As New List(Of String)
        AddHandler button.Click, Sub() clicks.Add("button")
        AddHandler layer.MouseDown, Sub() clicks.Add("layer")
        _form.Controls.Add(button)
        _form.Controls.Add(layer)
        ' In front of the button in z-order, the layer covers the button's centre, where the press
        ' is made.
        layer.BringToFront()
        ShowForm()

        PressOn(button)
        Assert.Equal({"layer"}, clicks)

        ' Behind the button, the layer no longer gets the press, and the list keeps the earlier
        ' entry.
        layer.SendToBack()
        Pump()
        PressOn(button)
        Assert.Equal({"layer", "button"}, clicks)
    End Sub

    <Fact>
    Public Sub TransparentLayerShowsTheControlBehindItAsItIsNowWithTheControlsItHolds()
        Dim panel As New Panel With {.Location = New Point(10, 10), .Size = New Size(200, 100), .BackColor = Color.White}
        panel.Controls.Add(New Label With {.Location = New Point(20, 20), .Size = New Size(120, 40), .BackColor = Color.Red})
        ' Added first, the layer has the lower index in the form's controls, which puts it in
        ' front of the panel.
        _form.Controls.Add(New TransparentLayer With {.Dock = DockStyle.Fill, .Opacity = 0})
        _form.Controls.Add(panel)
        ShowForm()

        ' The colour changes after showing, so the layer must show the panel as it is now, not as
        ' it was first drawn.
        panel.BackColor = Color.Blue
        Pump()
        Using screen As New Bitmap(panel.Width, panel.Height)
            Using graphics = Drawing.Graphics.FromImage(screen)
                ' Reads the pixels the X server shows at the panel's place, so what is checked is
                ' the layer's output, not the panel's own state.
                graphics.CopyFromScreen(panel.PointToScreen(Point.Empty), Point.Empty, screen.Size)
            End Using
            Assert.Equal(Color.Blue.ToArgb(), screen.GetPixel(5, 5).ToArgb())
            ' Point (80, 40) of the panel lies inside the label, which spans 20 to 140 across and
            ' 20 to 60 down; (5, 5) lies outside it, on the panel itself.
            Assert.Equal(Color.Red.ToArgb(), screen.GetPixel(80, 40).ToArgb())
        End Using
    End Sub

End Class
