' A menu entry built from a border, a hyperlink caption, a description and optional left and right
' images, all defined in the XAML half of this partial class. Almost every property is a
' pass-through with no backing field: the getter reads the named element and the setter writes it,
' then raises PropertyChanged, so the element itself holds the state. The two font properties
' convert between a text block's five font values and a Font object. The hyperlink's Click is
' re-raised as Click, and Enable pushes the enabled state down to the child elements.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Effects

Partial Public Class MenuItem
    Implements INotifyPropertyChanged

#Region "Properties"

    Public Enum MenuItemAppearance
        CaptionDescriptionAndNoImages
        CaptionDescriptionAndLeftImageOnly
        CaptionDescriptionAndRightImageOnly
        CaptionDescriptionAndBothImages
    End Enum

    Public WithEvents MainGrid As New Grid

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    Public Event Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

    Private _name As String
#End Region

#Region "Methods"

    Protected Sub OnPropertyChanged(ByVal e As PropertyChangedEventArgs)
        RaiseEvent PropertyChanged(Me, e)
    End Sub

#End Region

#Region "Constructor"

    ''' <summary>
    ''' InitializeComponent loads the XAML and fills the named element fields. Every property below
    ''' dereferences those fields, so none of them may be used before this call returns.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Re-raises the hyperlink's click as this control's Click. Handlers receive the Hyperlink, not
    ''' the menu item, as sender.
    ''' </summary>
    Private Sub HyperlinkClick(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Hyperlink.Click
        RaiseEvent Click(sender, e)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Reads with CType, so the getter throws InvalidCastException if the border's Effect was set
    ''' elsewhere to a non-drop-shadow effect; Nothing comes back as Nothing. The title and
    ''' description shadow properties below follow the same pattern on their labels.
    ''' </summary>
    Public Property UserControlDropShadowEffect() As DropShadowEffect
        Get
            Return CType(UserControlBorder.Effect, DropShadowEffect)
        End Get
        Set(ByVal value As DropShadowEffect)
            UserControlBorder.Effect = value

            OnPropertyChanged(New PropertyChangedEventArgs("UserControlDropShadowEffect"))
        End Set
    End Property

    ''' <summary>
    ''' Applies to TitleLabel, whereas Title and TitleFont act on HyperlinkTextBlock, so these
    ''' properties target different elements.
    ''' </summary>
    Public Property TitleLabelDropShadowEffect() As DropShadowEffect
        Get
            Return CType(TitleLabel.Effect, DropShadowEffect)
        End Get
        Set(ByVal value As DropShadowEffect)
            TitleLabel.Effect = value

            OnPropertyChanged(New PropertyChangedEventArgs("TitleLabelDropShadowEffect"))
        End Set
    End Property

    Public Property DescriptionLabelDropShadowEffect() As DropShadowEffect
        Get
            Return CType(DescriptionLabel.Effect, DropShadowEffect)
        End Get
        Set(ByVal value As DropShadowEffect)
            DescriptionLabel.Effect = value

            OnPropertyChanged(New PropertyChangedEventArgs("DescriptionLabelDropShadowEffect"))
        End Set
    End Property

    Public Property UserControlBorderThickness() As Thickness
        Get
            Return UserControlBorder.BorderThickness
        End Get
        Set(ByVal value As Thickness)
            UserControlBorder.BorderThickness = value

            OnPropertyChanged(New PropertyChangedEventArgs("UserControlBorderThickness"))
        End Set
    End Property

    ''' <summary>
    ''' The same cast rule applies here: a gradient or any other non-solid brush on the border makes
    ''' the getter throw.
    ''' </summary>
    Public Property BorderBackground() As SolidColorBrush
        Get
            Return CType(UserControlBorder.Background, SolidColorBrush)
        End Get
        Set(ByVal value As SolidColorBrush)
            UserControlBorder.Background = value

            OnPropertyChanged(New PropertyChangedEventArgs("BorderBackground"))
        End Set
    End Property

    Public Property CornerRadius() As CornerRadius
        Get
            Return UserControlBorder.CornerRadius
        End Get
        Set(ByVal value As CornerRadius)
            UserControlBorder.CornerRadius = value

            OnPropertyChanged(New PropertyChangedEventArgs("CornerRadius"))
        End Set
    End Property

    ''' <summary>
    ''' The caption text is stored only in HyperlinkTextBlock, and the setter notifies even when the
    ''' text is unchanged.
    ''' </summary>
    Public Property Title() As String
        Get
            Return HyperlinkTextBlock.Text
        End Get
        Set(ByVal value As String)
            HyperlinkTextBlock.Text = value
            OnPropertyChanged(New PropertyChangedEventArgs("Title"))
        End Set
    End Property

    ''' <summary>
    ''' Each read builds a new Font snapshot of the text block's five font values, and changing that
    ''' object does not touch the control. Edits must be assigned back, e.g. Dim f = item.TitleFont
    ''' : f.FontSize = 14 : item.TitleFont = f.
    ''' </summary>
    Public Property TitleFont() As Font
        Get
            Dim titleFontTemp As New Font()
            titleFontTemp.FontFamily = HyperlinkTextBlock.FontFamily
            titleFontTemp.FontSize = HyperlinkTextBlock.FontSize
            titleFontTemp.FontStretch = HyperlinkTextBlock.FontStretch
            titleFontTemp.FontStyle = HyperlinkTextBlock.FontStyle
            titleFontTemp.FontWeight = HyperlinkTextBlock.FontWeight

            Return titleFontTemp
        End Get
        Set(ByVal value As Font)
            ' All five values are copied one by one. A Nothing argument throws
            ' NullReferenceException on the first line, and a Font whose FontSize was never set
            ' carries 0, which WPF rejects.
            HyperlinkTextBlock.FontFamily = value.FontFamily
            HyperlinkTextBlock.FontSize = value.FontSize
            HyperlinkTextBlock.FontStretch = value.FontStretch
            HyperlinkTextBlock.FontStyle = value.FontStyle
            HyperlinkTextBlock.FontWeight = value.FontWeight

            OnPropertyChanged(New PropertyChangedEventArgs("TitleFont"))
        End Set
    End Property

    ''' <summary>
    ''' The getter throws if the text block's foreground is any brush other than a SolidColorBrush.
    ''' </summary>
    Public Property TitleForeground() As SolidColorBrush
        Get
            Return CType(HyperlinkTextBlock.Foreground, SolidColorBrush)
        End Get
        Set(ByVal value As SolidColorBrush)
            HyperlinkTextBlock.Foreground = value

            OnPropertyChanged(New PropertyChangedEventArgs("TitleForeground"))
        End Set
    End Property

    Public Property Description() As String
        Get
            Return DescriptionTextBlock.Text
        End Get
        Set(ByVal value As String)
            DescriptionTextBlock.Text = value

            OnPropertyChanged(New PropertyChangedEventArgs("Description"))
        End Set
    End Property

    ''' <summary>
    ''' Mirrors TitleFont for DescriptionTextBlock: each read returns a fresh snapshot and each
    ''' write copies the values field by field.
    ''' </summary>
    Public Property DescriptionFont() As Font
        Get
            Dim descriptionFontTemp As New Font()
            descriptionFontTemp.FontFamily = DescriptionTextBlock.FontFamily
            descriptionFontTemp.FontSize = DescriptionTextBlock.FontSize
            descriptionFontTemp.FontStretch = DescriptionTextBlock.FontStretch
            descriptionFontTemp.FontStyle = DescriptionTextBlock.FontStyle
            descriptionFontTemp.FontWeight = DescriptionTextBlock.FontWeight

            Return descriptionFontTemp
        End Get
        Set(ByVal value As Font)
            DescriptionTextBlock.FontFamily = value.FontFamily
            DescriptionTextBlock.FontSize = value.FontSize
            DescriptionTextBlock.FontStretch = value.FontStretch
            DescriptionTextBlock.FontStyle = value.FontStyle
            DescriptionTextBlock.FontWeight = value.FontWeight

            OnPropertyChanged(New PropertyChangedEventArgs("DescriptionFont"))
        End Set
    End Property

    Public Property DescriptionForeground() As SolidColorBrush
        Get
            Return CType(DescriptionTextBlock.Foreground, SolidColorBrush)
        End Get
        Set(ByVal value As SolidColorBrush)
            DescriptionTextBlock.Foreground = value

            OnPropertyChanged(New PropertyChangedEventArgs("DescriptionForeground"))
        End Set
    End Property

    ''' <summary>
    ''' Each image's visibility, source, width and height are independent, so hiding an image does
    ''' not clear its source or size.
    ''' </summary>
    Public Property LeftImageVisibility() As Visibility
        Get
            Return LeftImage.Visibility
        End Get
        Set(ByVal value As Visibility)
            LeftImage.Visibility = value

            OnPropertyChanged(New PropertyChangedEventArgs("LeftImageVisibility"))
        End Set
    End Property

    Public Property LeftImageSource() As ImageSource
        Get
            Return LeftImage.Source
        End Get
        Set(ByVal value As ImageSource)
            LeftImage.Source = value

            OnPropertyChanged(New PropertyChangedEventArgs("LeftImageSource"))
        End Set
    End Property

    ''' <summary>
    ''' Double.NaN means automatic sizing in WPF, so assigning NaN hands the width back to the image
    ''' source and layout.
    ''' </summary>
    Public Property LeftImageWidth() As Double
        Get
            Return LeftImage.Width
        End Get
        Set(ByVal value As Double)
            LeftImage.Width = value

            OnPropertyChanged(New PropertyChangedEventArgs("LeftImageWidth"))
        End Set
    End Property

    Public Property LeftImageHeight() As Double
        Get
            Return LeftImage.Height
        End Get
        Set(ByVal value As Double)
            LeftImage.Height = value

            OnPropertyChanged(New PropertyChangedEventArgs("LeftImageHeight"))
        End Set
    End Property

    Public Property RightImageVisibility() As Visibility
        Get
            Return RightImage.Visibility
        End Get
        Set(ByVal value As Visibility)
            RightImage.Visibility = value

            OnPropertyChanged(New PropertyChangedEventArgs("RightImageVisibility"))
        End Set
    End Property

    Public Property RightImageSource() As ImageSource
        Get
            Return RightImage.Source
        End Get
        Set(ByVal value As ImageSource)
            RightImage.Source = value

            OnPropertyChanged(New PropertyChangedEventArgs("RightImageSource"))
        End Set
    End Property

    Public Property RightImageWidth() As Double
        Get
            Return RightImage.Width
        End Get
        Set(ByVal value As Double)
            RightImage.Width = value

            OnPropertyChanged(New PropertyChangedEventArgs("RightImageWidth"))
        End Set
    End Property

    Public Property RightImageHeight() As Double
        Get
            Return RightImage.Height
        End Get
        Set(ByVal value As Double)
            RightImage.Height = value

            OnPropertyChanged(New PropertyChangedEventArgs("RightImageHeight"))
        End Set
    End Property

    ''' <summary>
    ''' Returns IsEnabled, which WPF coerces to False while an ancestor is disabled, so setting
    ''' Enable to True can still read back False.
    ''' </summary>
    Public Property Enable() As Boolean
        Get
            Return IsEnabled
        End Get
        Set(ByVal value As Boolean)
            IsEnabled = value

            ' Branches on the value read back after assignment rather than on value, so the
            ' dimming follows the effective state: full opacity when enabled, 0.75 otherwise.
            If IsEnabled Then
                Me.Opacity = 1
            Else
                Me.Opacity = 0.75
            End If

            ' Must run after IsEnabled is set, because it copies IsEnabled to the children.
            EnableDisableControls()

            OnPropertyChanged(New PropertyChangedEventArgs("Enable"))
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Copies this control's effective IsEnabled to the border, the hyperlink and both text blocks.
    ''' Only Enable calls it, so setting IsEnabled directly skips both this step and the opacity
    ''' change.
    ''' </summary>
    Private Sub EnableDisableControls()
        UserControlBorder.IsEnabled = IsEnabled
        Hyperlink.IsEnabled = IsEnabled
        HyperlinkTextBlock.IsEnabled = IsEnabled
        DescriptionTextBlock.IsEnabled = IsEnabled
    End Sub

#End Region

End Class
