' A clickable exit entry whose caption lives in TitleTextBlock. Title reads and writes that text
' and announces the change, a left mouse press becomes the Clicked event, and toggling IsEnabled
' restyles the item so that a disabled one is dimmed and ignores the mouse.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Public Class ExitMenuItem
    Implements INotifyPropertyChanged

#Region "Properties"

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    Public Event Clicked(ByVal sender As Object, ByVal e As RoutedEventArgs)

    Public Property Title() As String
        Get
            Return TitleTextBlock.Text
        End Get
        Set(ByVal value As String)
            TitleTextBlock.Text = value
            OnPropertyChanged(New PropertyChangedEventArgs("Title"))
        End Set
    End Property

#End Region

#Region "Methods"

    Protected Sub OnPropertyChanged(ByVal e As PropertyChangedEventArgs)
        RaiseEvent PropertyChanged(Me, e)
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Disabling also turns off hit testing, so no MouseLeftButtonDown reaches the handler below
    ''' and Clicked cannot fire while disabled. Enabling restores full opacity and opaque white
    ''' text.
    ''' </summary>
    Private Sub ExitMenuItem_IsEnabledChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsEnabledChanged
        If IsEnabled Then
            IsHitTestVisible = True
            Opacity = 1.0
            TitleTextBlock.Foreground = New SolidColorBrush(Color.FromArgb(255, 255, 255, 255))
        Else
            IsHitTestVisible = False
            Opacity = 0.5
            TitleTextBlock.Foreground = New SolidColorBrush(Color.FromArgb(255, 0, 200, 155))
        End If
    End Sub

    ''' <summary>
    ''' Fires on the press, not on release. The sender is the control itself because the handler is
    ''' bound to Me.
    ''' </summary>
    Private Sub ExitMenuItem_MouseLeftButtonDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        RaiseEvent Clicked(sender, e)
    End Sub

#End Region

End Class
