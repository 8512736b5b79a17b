' A lookless control that draws a single bordered rectangle. The constructor creates and styles
' the border and registers it as the only logical and visual child. The two visual-tree overrides
' expose it to layout, and a size handler keeps it matched to the control's Width and Height.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Public Class MyMenuItem
    Inherits Control

#Region "Constructors"

    ''' <summary>
    ''' Points the default style key at this type, so WPF looks up a theme style keyed by MyMenuItem
    ''' instead of the Control style.
    ''' </summary>
    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(GetType(MyMenuItem), New FrameworkPropertyMetadata(GetType(MyMenuItem)))
    End Sub

    Public Sub New()
        ' The field initializer for _border runs before this constructor body, so the border
        ' already exists here.
        _border.Background = New SolidColorBrush(Colors.Red)
        _border.BorderBrush = New SolidColorBrush(Colors.Salmon)
        _border.BorderThickness = New Thickness(10)
        _border.CornerRadius = New CornerRadius(10)
        _border.Width = Width
        _border.Height = Height
        _border.Visibility = Windows.Visibility.Visible
        _border.Opacity = 1.0

        AddLogicalChild(_border)
        AddVisualChild(_border)
    End Sub

#End Region

#Region "Properties"

    Private _border As New Border

#End Region

#Region "Visual Tree"

    ''' <summary>
    ''' The border is the one visual child, so Control's layout measures and arranges it and it is
    ''' drawn.
    ''' </summary>
    Protected Overrides ReadOnly Property VisualChildrenCount As Integer
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Ignores index and returns the border for any value; layout asks only for index 0 because the
    ''' count is 1.
    ''' </summary>
    Protected Overrides Function GetVisualChild(ByVal index As Integer) As Visual
        Return _border
    End Function

#End Region

#Region "Event Handlers"

    Private Sub MyMenuItem_SizeChanged(ByVal sender As Object, ByVal e As System.Windows.SizeChangedEventArgs) Handles Me.SizeChanged
        With _border
            .Width = Width
            .Height = Height
        End With
    End Sub

#End Region

End Class
