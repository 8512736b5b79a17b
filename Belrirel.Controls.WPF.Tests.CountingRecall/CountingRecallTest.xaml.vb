''' <summary>
''' The Counting Recall test that the test menu hosts: each gallery's spots to count, then the
''' counts to give in order. CountingRecallSession scores it; Exited gives its result data, or
''' "Abandoned" when the Exit button is clicked.
''' </summary>
Public Class CountingRecallTest
    Public Event Exited(ByVal data As String)

    Private ReadOnly _session As CountingRecallSession
    Private ReadOnly _stopwatch As New Stopwatch

    Public Sub New(ByVal studentId As String, ByVal items As List(Of String))
        InitializeComponent()
        _session = New CountingRecallSession(items)
        For digit As Integer = 0 To 9
            Dim button As New Button With {.Content = digit.ToString, .Tag = digit, .FontSize = 32, .Width = 60, .Margin = New Thickness(4)}
            AddHandler button.Click, AddressOf DigitClick
            DigitStackPanel.Children.Add(button)
        Next
    End Sub

    Public Sub Show()
        Visibility = Visibility.Visible
        ShowGallery()
    End Sub

    ''' <summary>
    ''' Shows the current gallery, or the call for recall once all are counted, or raises Exited
    ''' with the result when the test is over.
    ''' </summary>
    Private Sub ShowGallery()
        GalleryCanvas.Children.Clear()
        If _session.Finished Then
            RaiseEvent Exited(_session.ResultData())
            Return
        End If
        Dim item = _session.Current
        If _session.Counted Then
            PromptTextBlock.Text = "Click the counts in order"
        Else
            PromptTextBlock.Text = "How many spots?"
            For spot As Integer = 0 To item(item.GalleryCount) - 1
                Dim ellipse As New Shapes.Ellipse With {.Width = 40, .Height = 40, .Fill = Brushes.Blue}
                Canvas.SetLeft(ellipse, (spot Mod 5) * 60)
                Canvas.SetTop(ellipse, (spot \ 5) * 60)
                GalleryCanvas.Children.Add(ellipse)
            Next
        End If
        _stopwatch.Restart()
    End Sub

    Private Sub DigitClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim digit = CInt(CType(sender, Button).Tag)
        If Not _session.Counted Then
            _session.Count(digit, CInt(_stopwatch.ElapsedMilliseconds))
            ShowGallery()
        ElseIf _session.Recall(digit, CInt(_stopwatch.ElapsedMilliseconds)) Then
            ShowGallery()
        End If
    End Sub

    Private Sub AbandonButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles AbandonButton.Click
        RaiseEvent Exited("Abandoned")
    End Sub

End Class
