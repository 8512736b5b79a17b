' Code-behind for a menu-item control that shows a clickable title, a description, a status text
' and optional images on each side. Nearly every property reads and writes straight through to a
' named child element, so the visible elements hold the state and the class keeps few fields of
' its own. Setters raise PropertyChanged with the property's name so bindings refresh. A click on
' the title hyperlink is passed on as this control's Click event. Enable ties IsEnabled to a
' dimmed opacity and copies the same flag onto the child elements.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging

Partial Public Class MenuItem2
    Implements ComponentModel.INotifyPropertyChanged

#Region "Public Enums"

    Public Enum TestStatusImage
        InfoImage
        SuccessImage
    End Enum

    Public Enum MenuItemAppearance
        CaptionDescriptionAndNoImages
        CaptionDescriptionAndLeftImageOnly
        CaptionDescriptionAndRightImageOnly
        CaptionDescriptionAndBothImages
    End Enum

#End Region

#Region "Public Events"

    ''' <summary>
    ''' In this class only HyperlinkClick raises it, so clicks on other parts of the control do not
    ''' raise it.
    ''' </summary>
    Public Event Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
    Public Event PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#End Region

#Region "Private Vars"

    Dim _name As String
    ''' <summary>
    ''' Starts True, but only the ShowTestCompleted setter changes visibility. This field alone does
    ''' not, so the elements keep their starting visibility until that setter runs.
    ''' </summary>
    Private _showTestStatus As Boolean = True
    ''' <summary>
    ''' Remembers the last enum value chosen through RightImageSource, because the loaded
    ''' BitmapImage cannot be mapped back to an enum value.
    ''' </summary>
    Private _testStatusImage As TestStatusImage

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Protected so subclasses can raise change notifications. The name passed must match the
    ''' property exactly, or bound targets will not refresh.
    ''' </summary>
    Protected Sub OnPropertyChanged(ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        RaiseEvent PropertyChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Reads and writes the status text block directly, and unlike the other text properties it
    ''' raises no PropertyChanged, so bindings to it see no updates.
    ''' </summary>
    Public Property TestItemStatus As String
        Get
            Return TestCompletedTextBlock.Text
        End Get
        Set(value As String)
            TestCompletedTextBlock.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Collapsed takes the status text out of layout, while Hidden keeps the right image's space
    ''' reserved. Turning this back on forces RightImage visible, overriding any earlier
    ''' RightImageVisibility setting.
    ''' </summary>
    Public Property ShowTestCompleted As Boolean
        Get
            Return _showTestStatus
        End Get
        Set(value As Boolean)
            _showTestStatus = value
            If _showTestStatus = True Then
                TestCompletedTextBlock.Visibility = Windows.Visibility.Visible
                RightImage.Visibility = Windows.Visibility.Visible
            Else
                TestCompletedTextBlock.Visibility = Windows.Visibility.Collapsed
                RightImage.Visibility = Windows.Visibility.Hidden
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passes the hyperlink's own sender through, so Click handlers receive TestNameHyperlink as
    ''' sender, not this control.
    ''' </summary>
    Private Sub HyperlinkClick(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles TestNameHyperlink.Click
        RaiseEvent Click(sender, e)
    End Sub

    Public Property Title As String
        Get
            Return TestNameTextBlock.Text
        End Get
        Set(ByVal value As String)
            TestNameTextBlock.Text = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Title"))
        End Set
    End Property

    ''' <summary>
    ''' The getter builds a new Font from the text block on each call, so editing the returned
    ''' object changes nothing until it is assigned back. The setter copies all five values from
    ''' value, so passing Nothing throws a NullReferenceException.
    ''' </summary>
    Public Property TitleFont As Font
        Get
            Dim _font As New Font
            _font.FontFamily = TestNameTextBlock.FontFamily
            _font.FontSize = TestNameTextBlock.FontSize
            _font.FontStretch = TestNameTextBlock.FontStretch
            _font.FontStyle = TestNameTextBlock.FontStyle
            _font.FontWeight = TestNameTextBlock.FontWeight
            Return _font
        End Get
        Set(ByVal value As Font)
            TestNameTextBlock.FontFamily = value.FontFamily
            TestNameTextBlock.FontSize = value.FontSize
            TestNameTextBlock.FontStretch = value.FontStretch
            TestNameTextBlock.FontStyle = value.FontStyle
            TestNameTextBlock.FontWeight = value.FontWeight
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("TitleFont"))
        End Set
    End Property

    Public Property TitleForeground As Windows.Media.SolidColorBrush
        Get
            Return TestNameTextBlock.Foreground
        End Get
        Set(ByVal value As Windows.Media.SolidColorBrush)
            TestNameTextBlock.Foreground = value
            OnPropertyChanged(New ComponentModel.PropertyChangedEventArgs("TitleForeground"))
        End Set
    End Property

    Public Property Description As String
        Get
            Return TestDescriptionTextBlock.Text
        End Get
        Set(ByVal value As String)
            TestDescriptionTextBlock.Text = value
            OnPropertyChanged(New ComponentModel.PropertyChangedEventArgs("Description"))
        End Set
    End Property

    ''' <summary>
    ''' Uses the same copy-in, copy-out pattern as TitleFont, applied to the description text block.
    ''' </summary>
    Public Property DescriptionFont As Font
        Get
            Dim _font As New Font
            _font.FontFamily = TestDescriptionTextBlock.FontFamily
            _font.FontSize = TestDescriptionTextBlock.FontSize
            _font.FontStretch = TestDescriptionTextBlock.FontStretch
            _font.FontStyle = TestDescriptionTextBlock.FontStyle
            _font.FontWeight = TestDescriptionTextBlock.FontWeight
            Return _font
        End Get
        Set(ByVal value As Font)
            TestDescriptionTextBlock.FontFamily = value.FontFamily
            TestDescriptionTextBlock.FontSize = value.FontSize
            TestDescriptionTextBlock.FontStretch = value.FontStretch
            TestDescriptionTextBlock.FontStyle = value.FontStyle
            TestDescriptionTextBlock.FontWeight = value.FontWeight
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("DescriptionFont"))
        End Set
    End Property

    Public Property DescriptionForeground As Windows.Media.SolidColorBrush
        Get
            Return TestDescriptionTextBlock.Foreground
        End Get
        Set(ByVal value As Windows.Media.SolidColorBrush)
            TestDescriptionTextBlock.Foreground = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("DescriptionForeground"))
        End Set
    End Property

    ''' <summary>
    ''' Separate from ShowTestCompleted, which touches only the right image and the status text.
    ''' </summary>
    Public Property LeftImageVisibility As Windows.Visibility
        Get
            Return LeftImage.Visibility
        End Get
        Set(ByVal value As Windows.Visibility)
            LeftImage.Visibility = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("LeftImageVisibility"))
        End Set
    End Property

    Public Property LeftImageSource As System.Windows.Media.ImageSource
        Get
            Return LeftImage.Source
        End Get
        Set(ByVal value As System.Windows.Media.ImageSource)
            LeftImage.Source = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("LeftImageSource"))
        End Set
    End Property

    Public Property LeftImageWidth As Double
        Get
            Return LeftImage.Width
        End Get
        Set(ByVal value As Double)
            LeftImage.Width = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("LeftImageWidth"))
        End Set
    End Property

    Public Property LeftImageHeight As Double
        Get
            Return LeftImage.Height
        End Get
        Set(ByVal value As Double)
            LeftImage.Height = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("LeftImageHeight"))
        End Set
    End Property

    Public Property RightImageVisibility As Windows.Visibility
        Get
            Return RightImage.Visibility
        End Get
        Set(ByVal value As Windows.Visibility)
            RightImage.Visibility = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("RightImageVisibility"))
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored enum, not an ImageSource. The decoded bitmap exists only in
    ''' RightImage.Source.
    ''' </summary>
    Public Property RightImageSource As TestStatusImage
        Get
            Return _testStatusImage
        End Get
        Set(ByVal value As TestStatusImage)
            _testStatusImage = value
            Dim _bitMapImage As BitmapImage

            ' Properties set between BeginInit and EndInit are applied together when EndInit loads
            ' the image.
            _bitMapImage = New BitmapImage()
            _bitMapImage.BeginInit()
            ' Only InfoImage and SuccessImage set UriSource. Any other value leaves it unset, and
            ' BitmapImage.EndInit then throws because it needs a UriSource or a StreamSource.
            Select Case value
                Case TestStatusImage.InfoImage
                    ' Pack URIs name the assembly, so these images load only while it builds
                    ' as Belrirel.Controls.WPF.MenuItem with the PNGs included as resources.
                    _bitMapImage.UriSource = New Uri("pack://application:,,,/Belrirel.Controls.WPF.MenuItem;component/Resources/Graphics/Red2Cross.png")
                Case TestStatusImage.SuccessImage
                    _bitMapImage.UriSource = New Uri("pack://application:,,,/Belrirel.Controls.WPF.MenuItem;component/Resources/Graphics/Green2Tick.png")
            End Select
            ' Only the width is given, so the decoder keeps the aspect ratio: a 90x60 PNG decodes
            ' to 45x30 pixels, while RightImageWidth and RightImageHeight still control the
            ' displayed size.
            _bitMapImage.DecodePixelWidth = 45
            _bitMapImage.EndInit()
            RightImage.Source = _bitMapImage
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("RightImageSource"))
        End Set
    End Property

    Public Property RightImageWidth As Double
        Get
            Return RightImage.Width
        End Get
        Set(ByVal value As Double)
            RightImage.Width = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("RightImageWidth"))
        End Set
    End Property

    Public Property RightImageHeight As Double
        Get
            Return RightImage.Height
        End Get
        Set(ByVal value As Double)
            RightImage.Height = value
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("RightImageHeight"))
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides any inherited member of the same name. Setting False assigns IsEnabled and
    ''' then dims the control to 0.75 opacity. Setting True restores it to 1.
    ''' </summary>
    Public Shadows Property Enable As Boolean
        Get
            Return IsEnabled
        End Get
        Set(ByVal value As Boolean)
            IsEnabled = value

            If IsEnabled = True Then
                Opacity = 1
            Else
                Opacity = 0.75
            End If

            ' Must run after IsEnabled is assigned, because EnableDisableControls copies the
            ' current IsEnabled onto the child elements.
            EnableDisableControls()
            OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Enable"))
        End Set
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Enable or disable all controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnableDisableControls()
        ' Each child takes the current IsEnabled. A disabled hyperlink stops raising its Click,
        ' which in turn stops this control's Click event.
        MenuItemBorder.IsEnabled = IsEnabled
        TestNameHyperlink.IsEnabled = IsEnabled
        TestNameTextBlock.IsEnabled = IsEnabled
        TestDescriptionTextBlock.IsEnabled = IsEnabled
    End Sub

#End Region

End Class
