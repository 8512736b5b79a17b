' Adds two WPF extension methods. MoveTo slides an Image between two points. Refresh lets queued
' dispatcher work up to render priority run, then pauses the calling thread.
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports System.Windows.Threading
Imports System.Windows.Media
Imports System.Windows
Module MyExtensions
''' <extension>
    <Extension()> _
    Public Sub MoveTo(ByVal target As Image, ByVal startPoint As Point, ByVal endPoint As Point)
        ' This replaces any existing RenderTransform. The animated offsets are relative to the
        ' image's layout position, and both axes run for 10 seconds.
        Dim transform As New TranslateTransform()
        target.RenderTransform = transform

        Dim animationY As DoubleAnimation
        animationY = New DoubleAnimation(startPoint.Y, endPoint.Y, TimeSpan.FromSeconds(10))

        Dim animationX As DoubleAnimation
        animationX = New DoubleAnimation(startPoint.X, endPoint.X, TimeSpan.FromSeconds(10))

        transform.BeginAnimation(TranslateTransform.XProperty, animationX)
        transform.BeginAnimation(TranslateTransform.YProperty, animationY)
    End Sub
    ''' <extension>
    <Extension()> _
    Friend Sub Refresh(ByVal uiElement As UIElement)
        ' Invoke blocks until the dispatcher runs this empty call at Render priority, after queued
        ' higher-priority work has run. The Sleep then holds the calling thread for 500 ms.
        uiElement.Dispatcher.Invoke(DispatcherPriority.Render, _
                                    New ThreadStart(AddressOf EmptyDelegate))
        Thread.Sleep(500)
    End Sub
    Private Function EmptyDelegate() As [Delegate]
        Return Nothing
    End Function
End Module
