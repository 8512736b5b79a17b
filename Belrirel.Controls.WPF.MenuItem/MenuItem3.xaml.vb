' Code-behind for a clickable menu item with a title and a description. Title and Description
' write straight to their text blocks and raise PropertyChanged, and pressing the left mouse
' button raises Clicked. Enabling or disabling the control switches its opacity, hit testing and
' text colour. The border background changes colour on mouse enter and leave.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class MenuItem3
    Implements ComponentModel.INotifyPropertyChanged

#Region "Public Events"

    ''' <summary>
    ''' Raised when the left button is pressed, not when it is released, with the
    ''' MouseButtonEventArgs passed on as RoutedEventArgs.
    ''' </summary>
    Public Event Clicked(ByVal sender As Object, ByVal e As RoutedEventArgs)
    Public Event PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#End Region

#Region "Public Properties"

    Public Property Title As String
        Get
            Return TitleTextBlock.Text
        End Get
        Set(ByVal value As String)
            TitleTextBlock.Text = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Title"))
        End Set
    End Property

    Public Property Description As String
        Get
            Return DescriptionTextBlock.Text
        End Get
        Set(ByVal value As String)
            DescriptionTextBlock.Text = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Description"))
        End Set
    End Property

    Protected Sub OnPropertyChanged(ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        RaiseEvent PropertyChanged(Me, e)
    End Sub

#End Region

#Region "Construtor"

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region "Private Events/Methods"

    Private Sub MenuItem3_GotMouseCapture(sender As System.Object, e As System.Windows.Input.MouseEventArgs) Handles Me.GotMouseCapture

    End Sub

    ''' <summary>
    ''' Runs on every IsEnabled change, so these values apply however IsEnabled gets set. The
    ''' foreground brushes written here replace any foreground given in markup.
    ''' </summary>
    Private Sub MenuItem3_IsEnabledChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsEnabledChanged
        If IsEnabled = True Then
            ' ... Set Content Property to Enabled Values ...
            IsHitTestVisible = True
            Opacity = 1
            TitleTextBlock.Foreground = CType(New BrushConverter().ConvertFrom("#FFFFFF"), SolidColorBrush)
            DescriptionTextBlock.Foreground = CType(New BrushConverter().ConvertFrom("#FFFFFF"), SolidColorBrush)
        Else
            ' ... Set Content Property to Disabled Values ...
            IsHitTestVisible = False
            ' With hit testing turned off above, mouse presses never reach the control, so Clicked
            ' is not raised while it is disabled. The 0.5 opacity dims it.
            Opacity = 0.5
            TitleTextBlock.Foreground = CType(New BrushConverter().ConvertFrom("#339933"), SolidColorBrush)
            DescriptionTextBlock.Foreground = CType(New BrushConverter().ConvertFrom("#339933"), SolidColorBrush)
        End If
    End Sub

    Private Sub MenuItem3_LostMouseCapture(sender As System.Object, e As System.Windows.Input.MouseEventArgs) Handles Me.LostMouseCapture

    End Sub

    Private Sub MenuItem3_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        RaiseEvent Clicked(sender, e)
    End Sub

    ''' <summary>
    ''' This handler and the next have no Handles clause, so they run only when attached to
    ''' MainBorder's MouseEnter and MouseLeave events.
    ''' </summary>
    Private Sub MainBorder_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
        MainBorder.Background = CType(New BrushConverter().ConvertFrom("#F09609"), SolidColorBrush)
    End Sub

    Private Sub MainBorder_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
        ' Leaving always restores #1BA1E2, so any other background set on MainBorder is replaced
        ' after the first hover.
        MainBorder.Background = CType(New BrushConverter().ConvertFrom("#1BA1E2"), SolidColorBrush)
    End Sub

#End Region

End Class
