''' <summary>
''' The Word Recall test that the test menu hosts: each item's words shown one a second, then
''' offered to click in order. WordRecallSession scores it; Exited gives its result data, or
''' "Abandoned" when the Exit button is clicked.
''' </summary>
Public Class WordRecallTest
    Public Event Exited(ByVal data As String)

    Private ReadOnly _session As WordRecallSession
    Private ReadOnly _stopwatch As New Stopwatch
    Private WithEvents _timer As New System.Windows.Threading.DispatcherTimer With {.Interval = TimeSpan.FromSeconds(1)}
    Private _word As Integer

    Public Sub New(ByVal studentId As String, ByVal items As List(Of String))
        InitializeComponent()
        _session = New WordRecallSession(items)
    End Sub

    Public Sub Show()
        Visibility = Visibility.Visible
        ShowWords()
    End Sub

    ''' <summary>
    ''' Shows the current item's first word, or raises Exited with the result when the test is over.
    ''' </summary>
    Private Sub ShowWords()
        WordWrapPanel.Children.Clear()
        If _session.Finished Then
            RaiseEvent Exited(_session.ResultData())
            Return
        End If
        PromptTextBlock.Text = "Remember the words"
        _word = 0
        WordTextBlock.Text = _session.Current.Words(0)
        _timer.Start()
    End Sub

    ''' <summary>
    ''' Shows the next word, and after the last one offers the words to click.
    ''' </summary>
    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        _word += 1
        If _word < _session.Current.Level Then
            WordTextBlock.Text = _session.Current.Words(_word)
            Return
        End If
        _timer.Stop()
        WordTextBlock.Text = String.Empty
        PromptTextBlock.Text = "Click the words in order"
        For Each word In _session.Current.Words.OrderBy(Function(w) w)
            Dim button As New Button With {.Content = word, .FontSize = 32, .Margin = New Thickness(8), .Padding = New Thickness(12, 4, 12, 4)}
            AddHandler button.Click, AddressOf WordClick
            WordWrapPanel.Children.Add(button)
        Next
        _stopwatch.Restart()
    End Sub

    Private Sub WordClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim button = CType(sender, Button)
        button.IsEnabled = False
        If _session.Choose(CStr(button.Content), CInt(_stopwatch.ElapsedMilliseconds)) Then ShowWords()
    End Sub

    Private Sub AbandonButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles AbandonButton.Click
        _timer.Stop()
        RaiseEvent Exited("Abandoned")
    End Sub

End Class
