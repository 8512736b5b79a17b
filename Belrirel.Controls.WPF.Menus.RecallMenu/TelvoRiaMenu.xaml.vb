' Each of three recall tests for one student runs as a child control on this menu's Canvas, and
' the student's newest open Test record tracks their progress. The constructor reads that record's
' pipe-separated Data to show, hide or lock each menu item. A menu click locks all menu items,
' builds the test's item list from a Resources row, then registers the test control and shows it
' on the Canvas. When the test raises Exited, the matching handler removes the control and, unless
' the test was abandoned, stores a timestamp and a Result. Once all three entries count as done,
' that handler closes the record and opens a new one. Hide plays a scripted fade, which ends by
' raising this menu's own Exited event through AnimationNotify.
Imports System.Data.Objects
Imports System.Data.Objects.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Belrirel.Libraries.Animation
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

''' <summary>
''' Menu that lists the three recall tests for one student, hosts the chosen test on its Canvas, and
''' records completions in the student's open "Belrirel Recall" Test record.
''' </summary>
Public Class TelvoRiaMenu
    ''' <summary>
    ''' Raised only from AnimationNotify after the Hide script's final Notify step, so its argument
    ''' is always the text "Exited".
    ''' </summary>
    Public Event Exited(ByVal data As String)

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whichever instance the click
    ''' handler last assigned; each click replaces the instance and moves the handler to the new
    ''' one.
    ''' </summary>
    Private WithEvents _countingRecallTest As Belrirel.Controls.WPF.Tests.CountingRecall.CountingRecallTest
    Private WithEvents _patternRecallTest As Belrirel.Controls.WPF.Tests.PatternRecall.PatternRecall
    Private WithEvents _wordRecallTest As Belrirel.Controls.WPF.Tests.WordRecall.WordRecallTest

    ''' <summary>
    ''' Runs text scripts against this control; the two-argument constructor wires its
    ''' TimedEventCompleted to AnimationNotify, which is how Hide's Notify step reaches the Exited
    ''' event.
    ''' </summary>
    Private ReadOnly _animation As New Belrirel.Libraries.Animation.WpfScriptedAnimation(Me)
    Private _dataContext As Belrirel.Libraries.Data.EDMs.BelrirelMain.Context
    ''' <summary>
    ''' Kept as text; each query converts it with CInt, and CreateNewTestRecord assigns it to
    ''' PersonId.
    ''' </summary>
    Private _studentId As String
    Private _data As String = String.Empty

#Region "Constructor method."

    ''' <summary>
    ''' The other constructors chain here first, so the XAML is loaded before any named element such
    ''' as ExitMenuItem or Canvas is touched.
    ''' </summary>
    Public Sub New()
        ' Initialization code after InitializeComponent method...

        ' Initialize the component.
        Me.InitializeComponent()

        ' Load.
        ExitMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.InfoImage
    End Sub

    ''' <summary>
    ''' Any exception in the setup below is logged and swallowed, so the menu still constructs; the
    ''' menu items then keep whatever state the XAML gave them.
    ''' </summary>
    Public Sub New(ByVal dataContext As Libraries.Data.EDMs.BelrirelMain.Context, ByVal studentId As String)
        Me.New()

        Try

            ' Store the student ID.
            _studentId = studentId

            ' Initialize the event handler for the scripted animation object.
            AddHandler _animation.TimedEventCompleted, AddressOf Me.AnimationNotify

            ' Get the data context.
            _dataContext = dataContext

            ' Initialize the menu as hidden.
            Me.Visibility = Visibility.Collapsed
            ' The menu starts both collapsed and fully transparent, and Show sets both back before
            ' anything is displayed.
            Me.Opacity = 0.0

            ' Initialize the canvas to its hidden state.
            Canvas.Visibility = Visibility.Collapsed
            Canvas.Opacity = 0.0

            ' Initialize the menu items.
            Dim studentNumber = Integer.Parse(_studentId)
            ' Sorting by Id descending and then taking the first element yields the open record
            ' with the highest Id, the one the exit handlers write to; with no open record the
            ' result is Nothing.
            Dim test = (From t In _dataContext.Tests
                        Where ((t.PersonId = CInt(studentId)) AndAlso
                            (t.Name = "Belrirel Recall") AndAlso
                            (t.CompletionState = "Not Completed"))
                        Order By t.Id Descending
                        Select t).ToList().FirstOrDefault
            ' Data holds key=value pairs joined by pipes, in the layout CreateNewTestRecord
            ' writes, and each call reads back one test's entry. An empty entry means the test has
            ' not been taken, while the exit handlers store a timestamp there on completion.
            Dim countingRecall = Global.GetPipeSeparatedValue(test.Data, "CountingRecall")
            Dim patternRecall = Global.GetPipeSeparatedValue(test.Data, "PatternRecall")
            Dim wordRecall = Global.GetPipeSeparatedValue(test.Data, "WordRecall")

            ' Each test's entry maps to one of three item states: empty gives an enabled item with
            ' the info icon, "Excluded" or "Abandoned" hides the item, and any other non-empty
            ' text gives a disabled item with the success icon.
            If countingRecall.Equals(String.Empty) Then

                CountingRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.InfoImage
                CountingRecallMenuItem.Enable = True
                CountingRecallMenuItem.Visibility = Visibility.Visible

            ElseIf (countingRecall.Equals("Excluded") Or countingRecall.Equals("Abandoned")) Then

                CountingRecallMenuItem.Visibility = Visibility.Collapsed

            Else

                If (countingRecall.Length > 0) Then
                    CountingRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.SuccessImage
                    CountingRecallMenuItem.Enable = False
                    CountingRecallMenuItem.Visibility = Visibility.Visible
                End If

            End If

            ' Same three-state rule as the counting item, applied to the PatternRecall entry.
            If patternRecall.Equals(String.Empty) Then

                PatternRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.InfoImage
                PatternRecallMenuItem.Enable = True
                PatternRecallMenuItem.Visibility = Visibility.Visible

            ElseIf (patternRecall.Equals("Excluded") Or patternRecall.Equals("Abandoned")) Then

                PatternRecallMenuItem.Visibility = Visibility.Collapsed

            Else

                If (patternRecall.Length > 0) Then
                    PatternRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.SuccessImage
                    PatternRecallMenuItem.Enable = False
                    PatternRecallMenuItem.Visibility = Visibility.Visible
                End If
            End If

            ' Same three-state rule again, for the WordRecall entry.
            If wordRecall.Equals(String.Empty) Then

                WordRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.InfoImage
                WordRecallMenuItem.Enable = True
                WordRecallMenuItem.Visibility = Visibility.Visible

            ElseIf (wordRecall.Equals("Excluded") Or wordRecall.Equals("Abandoned")) Then

                WordRecallMenuItem.Visibility = Visibility.Collapsed

            Else

                If (wordRecall.Length > 0) Then
                    WordRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.SuccessImage
                    WordRecallMenuItem.Enable = False
                    WordRecallMenuItem.Visibility = Visibility.Visible
                End If
            End If

        Catch ex As Exception
            ' The error is only logged; no item state is rolled back or changed.
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler
            exceptionHandler.HandleError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Passes an empty student id, which the chained constructor's Integer.Parse rejects, so its
    ''' setup ends in the Catch.
    ''' </summary>
    Public Sub New(ByVal dataContext As Libraries.Data.EDMs.BelrirelMain.Context)
        Me.New(dataContext, "")
    End Sub

#End Region

    ''' <summary>
    ''' The menu becomes fully opaque at once, but the Canvas is reset to opacity zero and then
    ''' faded in, so hosted tests appear gradually.
    ''' </summary>
    Public Sub Show()
        Try

            ' Set the cursor type.
            Me.Cursor = Cursors.Arrow

            ' Initialize the menu as visible.
            Me.Visibility = Visibility.Visible
            Me.Opacity = 1.0

            ' Initialize the canvas to its hidden state.
            Canvas.Visibility = Visibility.Visible
            Canvas.Opacity = 0.0
            ' Puts the Canvas at layer zero among its parent panel's children before the fade
            ' starts.
            Panel.SetZIndex(Canvas, 0)

            ' Show the canvas.
            Canvas.FadeIn(New TimeSpan(0, 0, 0, 0), New TimeSpan(0, 0, 0, 1))

        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler
            exceptionHandler.HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The script holds two timed steps separated by "|": at time zero the Canvas fades out over
    ''' one second, and at two seconds Notify sends the formatted message. Only the Canvas fades;
    ''' the menu's own Visibility is left as it is.
    ''' </summary>
    Public Sub Hide()

        ' Display the initial state.
        Dim script As String = "00:00:00:000 Canvas>FadeOut(00:00:01:000)|00:00:02:000 Notify({0})"
        ' Fills {0} so the final step reads Notify(Exited), the one message AnimationNotify
        ' forwards.
        script = String.Format(script, "Exited")

        ' Initialize the script manager.
        _animation.Script = script
        _animation.Begin()

    End Sub

    ''' <summary>
    ''' Receives each Notify message from the animation script; any message other than "Exited" is
    ''' ignored.
    ''' </summary>
    Private Sub AnimationNotify(ByVal message As String)
        Select Case message
            Case "Exited"
                RaiseEvent Exited(message)
        End Select
    End Sub

#Region "Test Event Handlers"

    ''' <summary>
    ''' Runs when the word test reports its outcome. "Abandoned" only frees the item again; any
    ''' other text is treated as the result and saved.
    ''' </summary>
    Private Sub WordRecallTestExited(ByVal data As String) Handles _wordRecallTest.Exited

        ' Set the cursor type.
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        ' Clearing the override first and then setting Arrow forces the arrow cursor
        ' application-wide, whatever cursor the test left behind.
        System.Windows.Input.Mouse.OverrideCursor = System.Windows.Input.Cursors.Arrow

        ' Unregister the name from the namescope.
        Try

            ' This pairs with RegisterName in the click handler. Because both lines share one Try,
            ' a failed unregister also skips removing the control from the Canvas.
            UnregisterName("WordRecallTest")
            Canvas.Children.Remove(_wordRecallTest)

        Catch
            ' Do nothing...
        End Try

        ' Check if the test was abandoned.
        If (data.Equals("Abandoned")) Then
            ' An abandoned test leaves the database untouched and re-enables only this item, so
            ' the test can be started again.
            WordRecallMenuItem.Enable = True
            RemoveLogicalChild(_wordRecallTest)
        Else

            ' Update the red dot image(s) for the test menu item.
            WordRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.SuccessImage
            WordRecallMenuItem.TestItemStatus = "Test Completed"

            ' Assign the date to the test.
            Dim test = (From t In _dataContext.Tests
                        Where ((t.PersonId = CInt(_studentId)) AndAlso
                            (t.CompletionState = "Not Completed") AndAlso
                            (t.Name = "Belrirel Recall"))
                        Order By t.Id Descending
                        Take 1 Select t).SingleOrDefault

            ' Builds a year/month/day hour:minute:second text with every field padded to at least
            ' two digits, so 9 hours 5 minutes gives "09:05". The "/" separators are what
            ' TestCompleted looks for to count the entry as done.
            Dim timestamp = String.Format("{0}/{1}/{2} {3}:{4}:{5}",
                                      DateTime.Now.Year.ToString("D2"),
                                      DateTime.Now.Month.ToString("D2"),
                                      DateTime.Now.Day.ToString("D2"),
                                      DateTime.Now.Hour.ToString("D2"),
                                      DateTime.Now.Minute.ToString("D2"),
                                      DateTime.Now.Second.ToString("D2"))
            ' The timestamp is saved before the Result is added, so the entry and the result are
            ' committed in separate SaveChanges calls.
            test.Data = Global.SetPipeSeparatedValue(test.Data, "WordRecall", timestamp)
            _dataContext.SaveChanges()

            ' Assign the results to the test.
            test.Results.Add(New Result("Word Recall", data, Date.Now))
            ' The Result keeps the test's display name, the raw text the test passed to Exited,
            ' and the current time.
            _dataContext.SaveChanges()

            ' Update the test.
            If (TestCompleted(test.Data)) Then
                ' When all three entries count as done, the record is closed and a fresh open
                ' record is created, so later queries for "Not Completed" find the new one.
                test.CompletionDate = DateTime.Now
                test.CompletionState = "Completed"
                _dataContext.SaveChanges()
                CreateNewTestRecord()
            End If

        End If

        ' Enable the menus.
        EnableMenus()

    End Sub

    ''' <summary>
    ''' Same sequence as the word handler, using the PatternRecall key, the "Pattern Recall" result
    ''' name and the pattern menu item.
    ''' </summary>
    Private Sub PatternRecallTestExited(ByVal data As String) Handles _patternRecallTest.Exited

        ' Set the cursor type.
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        System.Windows.Input.Mouse.OverrideCursor = System.Windows.Input.Cursors.Arrow

        ' Unregister the name from the namescope.
        Try

            ' Pairs with RegisterName in PatternRecallMenuItemClick; a failure here also skips the
            ' Canvas removal below.
            UnregisterName("PatternRecallTest")
            Canvas.Children.Remove(_patternRecallTest)

        Catch
            ' Do nothing...
        End Try

        ' Check if the test was abandoned.
        If (data.Equals("Abandoned")) Then
            PatternRecallMenuItem.Enable = True
            RemoveLogicalChild(_patternRecallTest)
        Else

            ' Update the red dot image(s) for the test menu item.
            PatternRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.SuccessImage
            PatternRecallMenuItem.TestItemStatus = "Test Completed"

            ' Assign the date to the test.
            Dim test = (From t In _dataContext.Tests
                        Where ((t.PersonId = CInt(_studentId)) AndAlso
                            (t.CompletionState = "Not Completed") AndAlso
                            (t.Name = "Belrirel Recall"))
                        Order By t.Id Descending
                        Take 1 Select t).SingleOrDefault

            Dim timestamp = String.Format("{0}/{1}/{2} {3}:{4}:{5}",
                                      DateTime.Now.Year.ToString("D2"),
                                      DateTime.Now.Month.ToString("D2"),
                                      DateTime.Now.Day.ToString("D2"),
                                      DateTime.Now.Hour.ToString("D2"),
                                      DateTime.Now.Minute.ToString("D2"),
                                      DateTime.Now.Second.ToString("D2"))
            ' Marks the pattern test as done with the same timestamp format that TestCompleted
            ' checks for "/".
            test.Data = Global.SetPipeSeparatedValue(test.Data, "PatternRecall", timestamp)
            _dataContext.SaveChanges()

            ' Assign the results to the test.
            test.Results.Add(New Result("Pattern Recall", data, Date.Now))
            _dataContext.SaveChanges()

            ' Update the test.
            If (TestCompleted(test.Data)) Then
                test.CompletionDate = DateTime.Now
                test.CompletionState = "Completed"
                _dataContext.SaveChanges()
                CreateNewTestRecord()
            End If

        End If

        ' Enable the menus.
        EnableMenus()

    End Sub

    ''' <summary>
    ''' Same sequence as the word handler, using the CountingRecall key, the "Counting Recall"
    ''' result name and the counting menu item.
    ''' </summary>
    Private Sub CountingRecallTestExited(ByVal data As String) Handles _countingRecallTest.Exited

        ' Set the cursor type.
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        System.Windows.Input.Mouse.OverrideCursor = System.Windows.Input.Cursors.Arrow

        ' Unregister the name from the namescope.
        Try

            ' Pairs with RegisterName in CountingRecallMenuItemClick; a failure here also skips
            ' the Canvas removal below.
            UnregisterName("CountingRecallTest")
            Canvas.Children.Remove(_countingRecallTest)

        Catch
            ' Do nothing...
        End Try

        ' Check if the test was abandoned.
        If (data.Equals("Abandoned")) Then
            CountingRecallMenuItem.Enable = True
            RemoveLogicalChild(_countingRecallTest)
        Else

            ' Update the red dot image(s) for the test menu item.
            CountingRecallMenuItem.RightImageSource = WPF.MenuItem.MenuItem2.TestStatusImage.SuccessImage
            CountingRecallMenuItem.TestItemStatus = "Test Completed"

            ' Assign the date to the test.
            Dim test = (From t In _dataContext.Tests
                        Where ((t.PersonId = CInt(_studentId)) AndAlso
                            (t.CompletionState = "Not Completed") AndAlso
                            (t.Name = "Belrirel Recall"))
                        Order By t.Id Descending
                        Take 1 Select t).SingleOrDefault

            Dim timestamp = String.Format("{0}/{1}/{2} {3}:{4}:{5}",
                                      DateTime.Now.Year.ToString("D2"),
                                      DateTime.Now.Month.ToString("D2"),
                                      DateTime.Now.Day.ToString("D2"),
                                      DateTime.Now.Hour.ToString("D2"),
                                      DateTime.Now.Minute.ToString("D2"),
                                      DateTime.Now.Second.ToString("D2"))
            ' Marks the counting test as done with the same timestamp format that TestCompleted
            ' checks for "/".
            test.Data = Global.SetPipeSeparatedValue(test.Data, "CountingRecall", timestamp)
            _dataContext.SaveChanges()

            ' Assign the results to the test.
            test.Results.Add(New Result("Counting Recall", data, Date.Now))
            _dataContext.SaveChanges()

            ' Update the test.
            If (TestCompleted(test.Data)) Then
                test.CompletionDate = DateTime.Now
                test.CompletionState = "Completed"
                _dataContext.SaveChanges()
                CreateNewTestRecord()
            End If

        End If

        ' Enable the menus.
        EnableMenus()

    End Sub

#End Region

    ''' <summary>
    ''' Every key starts with an empty value, so a menu built on this record shows all three tests
    ''' as enabled items with the info icon.
    ''' </summary>
    Public Sub CreateNewTestRecord()
        Dim test As New Test
        With test
            .CompletionState = "Not Completed"
            .Data = "CountingRecall=|PatternRecall=|WordRecall=|CommentBox1=|CommentBox2="
            .Date = DateTime.Now
            ' The menu queries filter on Name "Belrirel Recall", so this setting must hold that
            ' value for the new record to be found.
            .Name = System.Configuration.ConfigurationManager.AppSettings("ProductName")
            .PersonId = _studentId
        End With
        _dataContext.Tests.AddObject(test)
        _dataContext.SaveChanges()
    End Sub

    ''' <summary>
    ''' A test counts as done when its entry holds "/" (a saved timestamp) or "Excluded". For
    ''' example, WordRecall with a timestamp, PatternRecall=Excluded and CountingRecall empty gives
    ''' True, True and False, so the result is False and the record stays open.
    ''' </summary>
    Public Function TestCompleted(ByVal data As String) As Boolean
        Dim wordRecall = (Global.GetPipeSeparatedValue(data, "WordRecall").Contains("/") Or
                            Global.GetPipeSeparatedValue(data, "WordRecall").Contains("Excluded"))
        Dim patternRecall = (Global.GetPipeSeparatedValue(data, "PatternRecall").Contains("/") Or
                            Global.GetPipeSeparatedValue(data, "PatternRecall").Contains("Excluded"))
        Dim countingRecall = (Global.GetPipeSeparatedValue(data, "CountingRecall").Contains("/") Or
                            Global.GetPipeSeparatedValue(data, "CountingRecall").Contains("Excluded"))
        Return (wordRecall And patternRecall And countingRecall)
    End Function


#Region "Menu Click Handlers"

    ''' <summary>
    ''' The Resources lookup is guarded by a count check, so a missing "TelvoRia.CountingRecall" row
    ''' starts the test with an empty item list instead of failing.
    ''' </summary>
    Private Sub CountingRecallMenuItemClick(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles CountingRecallMenuItem.Click

        Try

            ' Disable the menus.
            DisableMenus()
            ' DisableMenus only blocks clicks; clearing Enable also changes this item's state
            ' until its exit handler runs.
            CountingRecallMenuItem.Enable = False

            Dim testItems = New List(Of String)

            Dim resources = (From resource In _dataContext.Resources
                             Where resource.Name = "TelvoRia.CountingRecall").ToList()

            If resources.Count > 0 Then

                Dim resourceItem = resources.Item(0).Data

                ' Each pipe-separated part of the resource text becomes one test item, so "a|b|c"
                ' gives three items. An empty Data string still yields one empty item.
                For i As Integer = 0 To resourceItem.Split("|").ToList.Count - 1

                    testItems.Add(resourceItem.Split("|").ToList(i))

                Next i

            End If

            ' Initialize the test.
            _countingRecallTest = New Tests.CountingRecall.CountingRecallTest(_studentId, testItems)
            ' The name must be free: registering it again before the exit handler unregisters it
            ' throws, and the Catch below handles that.
            Me.RegisterName("CountingRecallTest", _countingRecallTest)
            Canvas.Children.Add(_countingRecallTest)

            ' Show the test.
            _countingRecallTest.Show()

        Catch ex As Exception
            ' Only logging happens here, so the menus stay as DisableMenus left them.
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler
            exceptionHandler.HandleError(ex)
        End Try

    End Sub

    Private Sub PatternRecallMenuItemClick(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles PatternRecallMenuItem.Click

        Try

            ' Disable the menus.
            DisableMenus()
            PatternRecallMenuItem.Enable = False

            Dim testItems = New List(Of String)

            ' Indexing with (0) throws when no "TelvoRia.PatternRecall" row exists, and the Catch
            ' below handles that.
            Dim resourceItem = (From resource In _dataContext.Resources
                               Where resource.Name = "TelvoRia.PatternRecall").ToList()(0).Data

            ' Splits the resource text on "|" the same way as the counting handler, one item per
            ' part.
            For i As Integer = 0 To resourceItem.Split("|").ToList.Count - 1

                testItems.Add(resourceItem.Split("|").ToList(i))

            Next i

            ' Initialize the test.
            _patternRecallTest = New Tests.PatternRecall.PatternRecall(_studentId, testItems)
            Me.RegisterName("PatternRecallTest", _patternRecallTest)
            Canvas.Children.Add(_patternRecallTest)

            ' Show the test.
            _patternRecallTest.Show()

        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler
            exceptionHandler.HandleError(ex)
            ' The test did not start, e.g. for want of its items, so the menu is usable again.
            PatternRecallMenuItem.Enable = True
            EnableMenus()
        End Try

    End Sub

    Private Sub WordRecallMenuItemClick(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles WordRecallMenuItem.Click

        Try

            ' Disable the menus.
            DisableMenus()
            WordRecallMenuItem.Enable = False

            Dim testItems = New List(Of String)

            ' Indexing with (0) throws when no "TelvoRia.WordRecall" row exists, and the Catch
            ' below handles that.
            Dim resourceItem = (From resource In _dataContext.Resources
                               Where resource.Name = "TelvoRia.WordRecall").ToList()(0).Data

            For i As Integer = 0 To resourceItem.Split("|").ToList.Count - 1

                testItems.Add(resourceItem.Split("|").ToList(i))

            Next i

            ' Initialize the test.
            _wordRecallTest = New Tests.WordRecall.WordRecallTest(_studentId, testItems)
            ' Pairs with UnregisterName in WordRecallTestExited; a second registration before that
            ' runs throws.
            Me.RegisterName("WordRecallTest", _wordRecallTest)
            Canvas.Children.Add(_wordRecallTest)

            ' Show the test.
            _wordRecallTest.Show()

        Catch ex As Exception
            Dim exceptionHandler As New Libraries.Logging.ExceptionHandler
            exceptionHandler.HandleError(ex)
            ' The test did not start, e.g. for want of its items, so the menu is usable again.
            WordRecallMenuItem.Enable = True
            EnableMenus()
        End Try

    End Sub

    ''' <summary>
    ''' Turning off hit testing stops clicks from reaching all four items, including Exit, while
    ''' each item's Enable state and icon stay as they are.
    ''' </summary>
    Public Sub DisableMenus()
        WordRecallMenuItem.IsHitTestVisible = False
        PatternRecallMenuItem.IsHitTestVisible = False
        CountingRecallMenuItem.IsHitTestVisible = False
        ExitMenuItem.IsHitTestVisible = False
    End Sub

    ''' <summary>
    ''' Restores clicks only; items whose Enable was cleared for a completed test stay disabled.
    ''' </summary>
    Public Sub EnableMenus()
        WordRecallMenuItem.IsHitTestVisible = True
        PatternRecallMenuItem.IsHitTestVisible = True
        CountingRecallMenuItem.IsHitTestVisible = True
        ExitMenuItem.IsHitTestVisible = True
    End Sub

    ''' <summary>
    ''' Starts the Hide fade, so the Exited event arrives about two seconds after the click.
    ''' </summary>
    Private Sub ExitMenuItemClick(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles ExitMenuItem.Click

        Hide()

    End Sub

#End Region

    ''' <summary>
    ''' Sets the arrow cursor once the element named Menu has loaded.
    ''' </summary>
    Private Sub Menu_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Menu.Loaded
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Resets the cursor to an arrow whenever this control gets focus.
    ''' </summary>
    Private Sub TelvoRiaMenu_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.GotFocus
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub TelvoRiaMenu_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub TelvoRiaMenu_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

    End Sub

End Class
