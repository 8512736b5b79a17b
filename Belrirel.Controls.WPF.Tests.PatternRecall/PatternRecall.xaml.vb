''' <summary>
''' The Pattern Recall test that the test menu hosts: a pattern of squares shown for two seconds,
''' then the squares to click. PatternRecallSession scores it; Exited gives its result data, or
''' "Abandoned" when the Exit button is clicked.
''' </summary>
Public Class PatternRecall
    Public Event Exited(ByVal data As String)

    Private ReadOnly _session As PatternRecallSession
    Private ReadOnly _stopwatch As New Stopwatch
    Private WithEvents _timer As New System.Windows.Threading.DispatcherTimer With {.Interval = TimeSpan.FromSeconds(2)}

    Public Sub New(ByVal studentId As String, ByVal items As List(Of String))
        InitializeComponent()
        _session = New PatternRecallSession(items)
    End Sub

    Public Sub Show()
        Visibility = Visibility.Visible
        ShowPattern()
    End Sub

    ''' <summary>
    ''' Shows the current item's pattern, or raises Exited with the result when the test is over.
    ''' </summary>
    Private Sub ShowPattern()
        TileGrid.Children.Clear()
        If _session.Finished Then
            RaiseEvent Exited(_session.ResultData())
            Return
        End If
        Dim item = _session.Current
        PromptTextBlock.Text = "Remember the pattern"
        TileGrid.Columns = item.Width
        TileGrid.Rows = item.Width
        For tile As Integer = 0 To item.Width * item.Width - 1
            Dim button As New Button With {.Tag = tile, .Margin = New Thickness(4), .IsHitTestVisible = False,
                                           .Background = If(item(tile) = 1, Brushes.Blue, Brushes.White)}
            AddHandler button.Click, AddressOf TileClick
            TileGrid.Children.Add(button)
        Next
        _timer.Start()
    End Sub

    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        _timer.Stop()
        PromptTextBlock.Text = "Click the squares"
        For Each button As Button In TileGrid.Children
            button.Background = Brushes.White
            button.IsHitTestVisible = True
        Next
        _stopwatch.Restart()
    End Sub

    Private Sub TileClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim button = CType(sender, Button)
        button.Background = Brushes.Blue
        If _session.Choose(CInt(button.Tag), CInt(_stopwatch.ElapsedMilliseconds)) Then ShowPattern()
    End Sub

    Private Sub AbandonButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles AbandonButton.Click
        _timer.Stop()
        RaiseEvent Exited("Abandoned")
    End Sub

End Class
