' Plays a text script of timed commands against a WPF container element, splitting the work
' between one Storyboard and a list of one-shot DispatcherTimers. Setting Script clears the
' previous run and parses the text. Each '|'-separated item becomes zero or more ScriptedCommand
' objects. Moves, resizes and fades become animation timelines. Sounds become MediaTimelines that
' drive MediaElements added to the container. Notifications and element changes (create image,
' show, hide, opacity, z-index, image source) become timers that carry their payload in Tag.
' Nothing plays until Begin starts the timers and begins the storyboard as controllable on the
' container, and the Pause, Resume, Stop and state members then reach that same clock through the
' container.
#Region "Imports"

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports System.Threading
Imports System.Reflection
Imports System.IO
Imports System.Windows.Threading

#End Region

''' <summary>
''' All state lives in one instance: the storyboard, the pending timers and the parsed commands.
''' DispatcherTimers created without a dispatcher tick on the thread that created them. Every member
''' also touches WPF elements, so an instance belongs to the container's UI thread.
''' </summary>
Public Class WpfScriptedAnimation

#Region "Constructors"

    ''' <summary>
    ''' The container is stored as Object and is not checked here. Later members cast it to
    ''' FrameworkElement for storyboard control and name lookup. They add or remove children only
    ''' when its exact type is Grid or Canvas, and they create images on it only when it is a
    ''' Canvas.
    ''' </summary>
    Public Sub New(container As Object)
        'set inheriting members
        Me.Container = container
        'create storyboard
        _storyboard = New Storyboard()
        'instantiate list
        _timers = New List(Of DispatcherTimer)()
        _scriptedCommands = New List(Of ScriptedCommand)()
    End Sub

#End Region

#Region "Public Events"

    ''' <summary>
    ''' Raised by the Completed handler that Begin attaches to the last timeline in the storyboard.
    ''' </summary>
    Public Event StoryboardCompleted()
    ''' <summary>
    ''' Raised with the generated name of the MediaElement, after that element has been taken out of
    ''' the container.
    ''' </summary>
    Public Event MediaElementEnded(name As String)
    ''' <summary>
    ''' Raised when a timer whose Tag is a string fires, and carries that string.
    ''' </summary>
    Public Event TimedEventCompleted(message As String)
    ''' <summary>
    ''' Raised with the faded element's name once its opacity animation has completed and been
    ''' replaced by a local value.
    ''' </summary>
    Public Event FadeCompleted(message As String)
    Public Event MoveToCompleted(message As String)
    Public Event ResizeCompleted(message As String)

#End Region

#Region "Public Members"

    ''' <summary>
    ''' Get underlining storyboard
    ''' </summary>
    Public ReadOnly Property Storyboard As System.Windows.Media.Animation.Storyboard
        Get
            Return _storyboard
        End Get
    End Property

    ''' <summary>
    ''' Get or set container for scripted animation, typically where the animation is carried out
    ''' </summary>
    Public Property Container As Object
        Get
            Return _parent
        End Get
        Set(value As Object)
            _parent = value
        End Set
    End Property

    ''' <summary>
    ''' Get underlining storyboard ClockState value
    ''' </summary>
    Public ReadOnly Property CurrentState As ClockState
        Get
            ' These queries address the clock that Begin created for the container with
            ' isControllable True. They report on that clock only, so they have nothing meaningful
            ' to report before Begin or after RemoveMediaElements removes it.
            Return Storyboard.GetCurrentState(DirectCast(_parent, FrameworkElement))
        End Get
    End Property

    ''' <summary>
    ''' Get underlining storyboard current time
    ''' </summary>
    Public ReadOnly Property CurrentTime As TimeSpan
        Get
            Return Storyboard.GetCurrentTime(DirectCast(_parent, FrameworkElement))
        End Get
    End Property

    ''' <summary>
    ''' Get underlining storyboard current progress
    ''' </summary>
    Public ReadOnly Property CurrentProgress As Double
        Get
            Return Storyboard.GetCurrentProgress(DirectCast(_parent, FrameworkElement))
        End Get
    End Property

    ''' <summary>
    ''' Get IsPaused value for underlining storyboard
    ''' </summary>
    Public ReadOnly Property IsPaused As Boolean
        Get
            Return Storyboard.GetIsPaused(DirectCast(_parent, FrameworkElement))
        End Get
    End Property

    ''' <summary>
    ''' Assigning the script is the only way to parse. Clear runs first, so timelines and timers of
    ''' the previous script are dropped before new ones are added. Children already put into the
    ''' container, such as sound elements and created images, stay. Parsing has side effects of its
    ''' own: images are created and media elements are added immediately, before Begin.
    ''' </summary>
    Public Property Script As String
        Get
            Return _script
        End Get
        Set(value As String)
            'clear
            Clear()
            'set script
            _script = value
            'parse script
            ParseScript(Script)
        End Set
    End Property

    ''' <summary>
    ''' Resume play
    ''' </summary>
    ''' <returns>Success or failure</returns>
    Public Function [Resume]() As Boolean
        ' Acts, and returns True, only when the storyboard clock on the container is paused.
        ' Otherwise it returns False and leaves the clock alone.
        If Storyboard.GetIsPaused(DirectCast(_parent, FrameworkElement)) = True Then
            Storyboard.Resume(DirectCast(_parent, FrameworkElement))
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Begin the storyboard and timers
    ''' </summary>
    Public Sub Begin()
        ' StoryboardCompleted is tied to whichever timeline was added last. It marks the end of
        ' the whole storyboard only when that timeline also ends last. An empty storyboard never
        ' raises it, because no handler is attached.
        If _storyboard.Children.Any Then
            'last timeline will signal the end of the storyboard, once however often Begin is called
            RemoveHandler _storyboard.Children.Last.Completed, AddressOf RaiseStoryboardCompleted
            AddHandler _storyboard.Children.Last.Completed, AddressOf RaiseStoryboardCompleted
        End If
        'begin all timers
        For Each timer As DispatcherTimer In _timers
            ' Timers count their intervals from this call. For example, a NOTIFY at 0:0:2:0 fires
            ' about two seconds after Begin, whatever the storyboard is doing.
            timer.Start()
        Next
        'begin storyboard
        _storyboard.Begin(DirectCast(_parent, FrameworkElement), True)
    End Sub

    ''' <summary>
    ''' Pause the storyboard and timers
    ''' </summary>
    Public Sub Pause()
        _storyboard.Pause(DirectCast(_parent, FrameworkElement))
    End Sub

    ''' <summary>
    ''' Remove storyboard and media elements
    ''' </summary>
    Public Sub Quit()
        ' Stops the timers and removes the storyboard clock, but keeps _timers, the parsed
        ' commands and the storyboard's timelines. Only Clear or a new Script drops those.
        RemoveMediaElements()
    End Sub

    ''' <summary>
    ''' Stop the storyboard and timers
    ''' </summary>
    Public Sub [Stop]()
        ' The stopped timers stay in _timers, so the next Begin starts each one that has not fired
        ' again with its full interval.
        Storyboard.Stop(DirectCast(_parent, FrameworkElement))
        'stop all timers
        For Each timer As DispatcherTimer In _timers
            timer.Stop()
        Next
    End Sub

    ''' <summary>
    ''' Remove media elements
    ''' </summary>
    Public Sub RemoveMediaElements()
        'stop all timers
        For Each timer As DispatcherTimer In _timers
            timer.Stop()
        Next
        'remove all media elements from container, otherwise sound will overlap
        Dim container_type As Type = Me.Container.GetType()
        ' The type test is exact, so a class derived from Grid or Canvas is left untouched. For a
        ' Grid or Canvas every child goes, not only media elements: images made by CREATEIMAGE and
        ' any children the container already had are removed as well.
        If container_type = GetType(Grid) Then
            DirectCast(Me.Container, Grid).Children.Clear()
        ElseIf container_type = GetType(Canvas) Then
            DirectCast(Me.Container, Canvas).Children.Clear()
        End If
        ' Removes the clock that Begin created for the container. Pause, Resume and the state
        ' queries then have no clock to act on until Begin runs again.
        Storyboard.Remove(DirectCast(Me.Container, FrameworkElement))
    End Sub

    ''' <summary>
    ''' Stop the storyboard, clear scripted commands and clear timers
    ''' </summary>
    Public Sub Clear()
        ' Drops the pending timers from the list and forgets the parsed commands, but leaves the
        ' container's children in place, so sound elements and created images remain.
        [Stop]()
        _scriptedCommands.Clear()
        _timers.Clear()
        Me.ClearStoryboard()
    End Sub

    ''' <summary>
    ''' Remove all timers and clear all timelines
    ''' </summary>
    Public Sub ClearStoryboard()
        ' Unlike Clear, this keeps _timers and the parsed commands. Timer-driven items of the
        ' current script still fire on the next Begin even though its animations and sounds are
        ' gone.
        [Stop]()
        'clear timelines
        Storyboard.Children.Clear()
    End Sub

#End Region

#Region "Public Scripted Methods"

    ''' <summary>
    ''' Schedules a one-shot action for beginTime after the next Begin; the timer is only created
    ''' and listed here. Its Tag decides what happens on Tick: a string is raised through
    ''' TimedEventCompleted, and a ScriptedCommand is applied to its target. data must not be
    ''' Nothing, since its type is read.
    ''' </summary>
    Friend Sub ScriptTimedEvent(beginTime As TimeSpan, data As Object)
        Dim timer As New DispatcherTimer()
        ' An interval of zero, which CreateTimeSpan gives for a malformed time, fires on the first
        ' dispatcher pass after Begin.
        timer.Interval = beginTime
        timer.Tag = data
        AddHandler timer.Tick, AddressOf RaiseTimedEventCompleted
        'add timer
        If data.GetType() Is GetType(String) Then
            'notify
        End If
        _timers.Add(timer)
    End Sub


    ''' <summary>
    ''' Unlike the other helpers, this hands the message straight to the timer without parsing it,
    ''' so the message may contain spaces or '|'.
    ''' </summary>
    Friend Sub ScriptNotify(beginTime As TimeSpan, message As String)
        ScriptTimedEvent(beginTime, message)
    End Sub

    Friend Sub ScriptCreateImage(beginTime As TimeSpan, name As String, source As String, x As Integer, y As Integer, width As Integer, height As Integer, opacity As Double)
        ' The command is rebuilt as script text so it goes through the same parsing as a Script
        ' item. For example, 1.5 seconds, name logo and opacity 80 give '0:0:1:500
        ' CREATEIMAGE(logo,source,x,y,w,h,80)'. Parsing creates the image on the container right
        ' away, so the container must be a Canvas. The timer only reapplies the opacity later.
        Dim scriptText As String = String.Format("{0} CREATEIMAGE({1},{2},{3},{4},{5},{6},{7})",
                                             String.Format("{0}:{1}:{2}:{3}", beginTime.Hours, beginTime.Minutes, beginTime.Seconds, beginTime.Milliseconds),
                                             name, source, x, y, width, height, opacity)
        ScriptTimedEvent(beginTime, ParseScriptItem(scriptText).First)
    End Sub

    Friend Sub ScriptHide(beginTime As TimeSpan, element As FrameworkElement)
        ' The element is looked up again by name in the container when the text is parsed, so it
        ' must carry a Name registered there. Otherwise the target stays Nothing and the action
        ' fails silently when the timer fires.
        Me.ScriptHide(beginTime, element.Name)
    End Sub

    Friend Sub ScriptHide(beginTime As TimeSpan, elementName As String)
        ' Gives, for example, '0:0:3:0 box>HIDE()'. The element name must contain no space,
        ' because parsing reads only the second space-separated piece.
        Dim scriptText As String = String.Format("{0} {1}>HIDE()",
                                             String.Format("{0}:{1}:{2}:{3}", beginTime.Hours, beginTime.Minutes, beginTime.Seconds, beginTime.Milliseconds),
                                             elementName)
        ScriptTimedEvent(beginTime, ParseScriptItem(scriptText).First)
    End Sub

    Friend Sub ScriptShow(beginTime As TimeSpan, element As FrameworkElement)
        Me.ScriptShow(beginTime, element.Name)
    End Sub

    Friend Sub ScriptShow(beginTime As TimeSpan, elementName As String)
        Dim scriptText As String = String.Format("{0} {1}>SHOW()",
                                     String.Format("{0}:{1}:{2}:{3}", beginTime.Hours, beginTime.Minutes, beginTime.Seconds, beginTime.Milliseconds),
                                     elementName)
        ScriptTimedEvent(beginTime, ParseScriptItem(scriptText).First)
    End Sub

    Friend Sub ScriptZIndex(beginTime As TimeSpan, element As FrameworkElement, value As Integer)
        Me.ScriptZIndex(beginTime, element.Name, value)
    End Sub

    Friend Sub ScriptZIndex(beginTime As TimeSpan, elementName As String, value As Integer)
        ' When the timer fires, the value is applied with Panel.SetZIndex, which orders the
        ' element only among the children of its panel.
        Dim scriptText As String = String.Format("{0} {1}>ZINDEX({2})",
                                             String.Format("{0}:{1}:{2}:{3}", beginTime.Hours, beginTime.Minutes, beginTime.Seconds, beginTime.Milliseconds),
                                             elementName, value)
        ScriptTimedEvent(beginTime, ParseScriptItem(scriptText).First)
    End Sub

    Friend Sub ScriptOpacity(beginTime As TimeSpan, element As FrameworkElement, opacity As Integer)
        Me.ScriptOpacity(beginTime, element.Name, opacity)
    End Sub

    ''' <summary>
    ''' opacity is a percentage: 40 becomes 0.4 when the timer fires.
    ''' </summary>
    Friend Sub ScriptOpacity(beginTime As TimeSpan, elementName As String, opacity As Integer)
        Dim scriptText As String = String.Format("{0} {1}>OPACITY({2})",
                                             String.Format("{0}:{1}:{2}:{3}", beginTime.Hours, beginTime.Minutes, beginTime.Seconds, beginTime.Milliseconds),
                                             elementName, opacity)
        ScriptTimedEvent(beginTime, ParseScriptItem(scriptText).First)
    End Sub

    Friend Sub ScriptSetImageSource(beginTime As TimeSpan, element As FrameworkElement, source As String)
        Me.ScriptSetImageSource(beginTime, element.Name, source)
    End Sub

    ''' <summary>
    ''' The source stays text until the timer fires and only then becomes a BitmapImage. A source
    ''' whose Uri or bitmap cannot be created leaves the image unchanged, because SetImageSource
    ''' catches the failure.
    ''' </summary>
    Friend Sub ScriptSetImageSource(beginTime As TimeSpan, imageName As String, source As String)
        Dim scriptText As String = String.Format("{0} {1}>SETIMAGESOURCE({2})",
             String.Format("{0}:{1}:{2}:{3}", beginTime.Hours, beginTime.Minutes, beginTime.Seconds, beginTime.Milliseconds),
                                             imageName, source)
        ScriptTimedEvent(beginTime, ParseScriptItem(scriptText).First)
    End Sub

    ''' <summary>
    ''' Builds one MediaElement and a MediaTimeline that drives it from the storyboard clock at
    ''' beginTime. volume is a percentage, so 75 becomes 0.75. With PlayMediaSound, the source is
    ''' treated as a relative Uri that ResourceMediaPlayer writes to a temporary file, and the Uri
    ''' it returns is played instead.
    ''' </summary>
    Friend Sub ScriptPlaySound(beginTime As TimeSpan, source As String, volume As Integer, Optional PlayMediaSound As Boolean = False)
        Dim mediaElement As MediaElement
        Dim mediaTimeline As MediaTimeline
        Dim uri As Uri = Nothing
        'check if source is for an application resource
        If PlayMediaSound = True Then
            'create a new media player for the purpose of creating a temp file
            Dim mediaPlayer As New ResourceMediaPlayer()
            'the resource containing the media you want to play
            uri = New Uri(source, UriKind.Relative)
            'create temp file
            uri = mediaPlayer.WriteResourceFileToTemp(uri)
        Else
            uri = New Uri(source, UriKind.RelativeOrAbsolute)
        End If
        ' A Static local in an instance method keeps its count per instance across calls, and
        ' Clear never resets it. Element and timeline names therefore stay distinct, e.g.
        ' mediaElement_0 and then mediaElement_1.
        Static id As Integer = 0
        mediaElement = New MediaElement()
        AddHandler mediaElement.MediaEnded, AddressOf RaiseMediaElementEnded
        mediaElement.Name = String.Format("mediaElement_{0}", id)
        'fix timeout issue when playing audio
        mediaElement.LoadedBehavior = MediaState.Manual
        mediaElement.Volume = volume / 100.0
        'create animation
        mediaTimeline = New MediaTimeline()
        mediaTimeline.BeginTime = beginTime
        ' The timeline carries the source, so the storyboard clock, not the element, opens and
        ' plays the media.
        mediaTimeline.Source = uri
        mediaTimeline.Name = String.Format("mediaTimeline_{0}", id)
        id += 1
        'add timeline to storyboard
        Storyboard.Children.Add(mediaTimeline)
        ' SetTarget holds the element object itself, so the timeline reaches it without the
        ' element being registered by name.
        Storyboard.SetTarget(mediaTimeline, mediaElement)
        Dim container_type As Type = Me.Container.GetType()
        ' The element is added only when the container's exact type is Grid or Canvas.
        ' RaiseMediaElementEnded removes it again when playback ends.
        If container_type = GetType(Grid) Then
            DirectCast(Me.Container, Grid).Children.Add(mediaElement)
        ElseIf container_type = GetType(Canvas) Then
            DirectCast(Me.Container, Canvas).Children.Add(mediaElement)
        End If

    End Sub

    ''' <summary>
    ''' The name is resolved through the container's FindName. An unknown name yields Nothing, and
    ''' the fade then throws out to the caller when the animation is named.
    ''' </summary>
    Friend Sub ScriptFade(beginTime As TimeSpan, elementName As String, opacity As Double, duration As TimeSpan)
        ScriptFade(beginTime, DirectCast(DirectCast(Me.Container, FrameworkElement).FindName(elementName), FrameworkElement), opacity, duration)
    End Sub

    ''' <summary>
    ''' The fade runs as a DoubleAnimation from the element's current opacity to the target. opacity
    ''' is already between 0 and 1 here; FADE(40) arrives as 0.4. The Completed handler turns the
    ''' held final value into a local value, so later OPACITY commands can still change it.
    ''' </summary>
    Friend Sub ScriptFade(beginTime As TimeSpan, element As FrameworkElement, opacity As Double, duration As TimeSpan)
        'create opacity animation
        Dim opacityAnimation As DoubleAnimation = CreateDoubleAnimation(element, opacity, "FrameworkElement.Opacity", beginTime, duration)
        AddHandler opacityAnimation.Completed, AddressOf OpacityAnimationCompleted
        'add animation timeline to storyboard
        Storyboard.Children.Add(opacityAnimation)
    End Sub

    ''' <summary>
    ''' Resolves the element by name in the container's namescope before animating it, with the same
    ''' Nothing outcome as ScriptFade for an unknown name.
    ''' </summary>
    Public Sub ScriptMoveTo(beginTime As TimeSpan, elementName As String, left As Double, top As Double, duration As TimeSpan)
        ScriptMoveTo(beginTime, DirectCast(DirectCast(Me.Container, FrameworkElement).FindName(elementName), FrameworkElement), left, top, duration)
    End Sub

    ''' <summary>
    ''' Animates the Canvas.Left and Canvas.Top attached properties, so it only moves elements
    ''' placed on a Canvas. For example, MOVETO(100,50,0:0:2:0) at 0:0:1:0 moves from the current
    ''' position to (100,50) between the first and third second.
    ''' </summary>
    Friend Sub ScriptMoveTo(beginTime As TimeSpan, element As FrameworkElement, left As Double, top As Double, duration As TimeSpan)
        'create animations
        Storyboard.Children.Add(CreateDoubleAnimationUsingKeyFrames(element, left, "Canvas.Left", beginTime, duration))
        Storyboard.Children.Add(CreateDoubleAnimationUsingKeyFrames(element, top, "Canvas.Top", beginTime, duration))
    End Sub

    Friend Sub ScriptResize(beginTime As TimeSpan, elementName As String, width As Double, height As Double, duration As TimeSpan)
        ScriptResize(beginTime, DirectCast(DirectCast(Me.Container, FrameworkElement).FindName(elementName), FrameworkElement), width, height, duration)
    End Sub

    ''' <summary>
    ''' Width and height change together, with the same begin time, duration and eased key frame
    ''' that moves use.
    ''' </summary>
    Friend Sub ScriptResize(beginTime As TimeSpan, element As FrameworkElement, width As Double, height As Double, duration As TimeSpan)
        'create animations
        Storyboard.Children.Add(CreateDoubleAnimationUsingKeyFrames(element, width, "FrameworkElement.Width", beginTime, duration))
        Storyboard.Children.Add(CreateDoubleAnimationUsingKeyFrames(element, height, "FrameworkElement.Height", beginTime, duration))
    End Sub

#End Region

#Region "Scripting Methods"

    ''' <summary>
    ''' Works in two passes. First every '|'-separated item is turned into ScriptedCommand objects.
    ''' Then each command is handed, by its name compared without case, to the method that schedules
    ''' it. Argument positions are fixed per command, and the duration, volume or message is taken
    ''' from the last argument.
    ''' </summary>
    Private Sub ParseScript(scriptText As String)
        'clear
        _scriptedCommands.Clear()
        For Each scriptItem As String In scriptText.Split("|"c).ToList()
            _scriptedCommands.AddRange(ParseScriptItem(scriptItem))
        Next
        'parse scripted commands
        For Each scriptedItem As ScriptedCommand In _scriptedCommands
            Select Case scriptedItem.Command.ToUpper()
                Case "MOVE"
                    ScriptMoveTo(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, CDbl(scriptedItem.Arguments(0)), CDbl(scriptedItem.Arguments(1)), CreateTimeSpan(scriptedItem.Arguments.Last))
                Case "MOVETO"
                    ScriptMoveTo(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, CDbl(scriptedItem.Arguments(0)), CDbl(scriptedItem.Arguments(1)), CreateTimeSpan(scriptedItem.Arguments.Last))
                Case "RESIZE"
                    ScriptResize(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, CDbl(scriptedItem.Arguments(0)), CDbl(scriptedItem.Arguments(1)), CreateTimeSpan(scriptedItem.Arguments.Last))
                ' Takes width, height, left and top and resizes and moves over the same span, e.g.
                ' RESIZETO(200,100,10,20,0:0:1:0).
                Case "RESIZETO"
                    'change size
                    ScriptResize(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, CDbl(scriptedItem.Arguments(0)), CDbl(scriptedItem.Arguments(1)), CreateTimeSpan(scriptedItem.Arguments.Last))
                    'move
                    ScriptMoveTo(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, CDbl(scriptedItem.Arguments(2)), CDbl(scriptedItem.Arguments(3)), CreateTimeSpan(scriptedItem.Arguments.Last))
                Case "FADEIN"
                    ScriptFade(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, 1.0, CreateTimeSpan(scriptedItem.Arguments.Last))
                Case "FADEOUT"
                    ScriptFade(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, 0.0, CreateTimeSpan(scriptedItem.Arguments.Last))
                Case "FADE"
                    ' The first argument is a percentage, so FADE(40,0:0:1:0) fades to 0.4 over
                    ' one second.
                    ScriptFade(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, CDbl(scriptedItem.Arguments(0)) / 100.0, CreateTimeSpan(scriptedItem.Arguments.Last))
                ' Cross-fades: the target fades out while the element named by the first argument
                ' fades in, with the same start and duration.
                Case "FADEINTO"
                    'fade out
                    ScriptFade(scriptedItem.BeginTime, scriptedItem.TargetFrameworkElement, 0.0, CreateTimeSpan(scriptedItem.Arguments.Last))
                    'fade in
                    ScriptFade(scriptedItem.BeginTime, DirectCast(DirectCast(Me.Container, FrameworkElement).FindName(scriptedItem.Arguments(0)), FrameworkElement), 1.0, CreateTimeSpan(scriptedItem.Arguments.Last))
                ' A source naming an assembly component is played through a temporary copy. A
                ' first argument that is exactly the site-of-origin scheme is joined with the
                ' fourth argument into a pack Uri. Any other source is used as given.
                Case "PLAYSOUND"
                    'check if source is in this assembly resource
                    If scriptedItem.Arguments(0).Contains(";component") Then
                        'play media element and set arguments
                        ScriptPlaySound(scriptedItem.BeginTime, scriptedItem.Arguments(0), CInt(scriptedItem.Arguments.Last), True)
                    ElseIf scriptedItem.Arguments(0) = "pack://siteoforigin:" Then
                        'play media element and set arguments
                        ScriptPlaySound(scriptedItem.BeginTime, "pack://siteoforigin:,,," & scriptedItem.Arguments(3), CInt(scriptedItem.Arguments.Last))
                    Else
                        'play media element and set arguments
                        ScriptPlaySound(scriptedItem.BeginTime, scriptedItem.Arguments(0), CInt(scriptedItem.Arguments.Last))
                    End If
                Case "NOTIFY"
                    'send event
                    ScriptTimedEvent(scriptedItem.BeginTime, scriptedItem.Arguments.Last)
                ' These run on DispatcherTimers instead of the storyboard clock, so their begin
                ' time counts from Begin in wall time and pausing the storyboard does not hold
                ' them back; Stop stops them.
                Case "CREATEIMAGE", "HIDE", "SHOW", "OPACITY", "ZINDEX", "SETIMAGESOURCE"
                    'send event
                    ScriptTimedEvent(scriptedItem.BeginTime, scriptedItem)
                ' Commands with no matching case are skipped without error.
                Case Else
                    'do nothing
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Turns one item into ScriptedCommand objects. The text before the first space is the begin
    ''' time, and only the second space-separated piece is read, so anything after a further space
    ''' is ignored. Cases are tested in order against the upper-cased item, and the first whose word
    ''' appears anywhere in it wins. This is why PLAYSOUND and NOTIFY are checked before the forms
    ''' that use '&gt;'.
    ''' </summary>
    Private Function ParseScriptItem(scriptItem As String) As IEnumerable(Of ScriptedCommand)
        'create results list
        Dim results As New List(Of ScriptedCommand)()
        ' When the item has no space, the whole item is handed to CreateTimeSpan.
        Dim beginTime As TimeSpan = CreateTimeSpan(scriptItem.Split(" "c)(0))
        Dim playSoundArgument As String
        Dim notifyArgument As String
        Dim showHideArgument As String
        Dim createImageArgument As String
        Dim setImageSourceArgument As String
        Dim imageTargetName As String
        Dim opacityArgument As String
        Dim opacityTargetName As String
        Dim setImageSourceTargetName As String
        Dim imageControl As FrameworkElement
        Dim createImageParentName As String
        Dim createImageParentControl As FrameworkElement
        Dim commands As List(Of String)
        Dim scriptCommand As String
        Select Case True
            Case scriptItem.ToUpper().Contains("PLAYSOUND")
                playSoundArgument = scriptItem.Split(" "c)(1)
                results.Add(New ScriptedCommand(beginTime, DirectCast(Me.Container, FrameworkElement), playSoundArgument))
            Case scriptItem.ToUpper().Contains("NOTIFY")
                notifyArgument = scriptItem.Split(" "c)(1)
                results.Add(New ScriptedCommand(beginTime, DirectCast(Me.Container, FrameworkElement), notifyArgument))
            ' SHOW, HIDE, OPACITY and SETIMAGESOURCE items take the form 'name>COMMAND(args)'. The
            ' target is resolved here by FindName, and a missing name leaves it Nothing, which
            ' fails only when the timer fires.
            Case scriptItem.ToUpper().Contains("SHOW") Or scriptItem.ToUpper().Contains("HIDE")
                ' targetFrameworkElementName is a class field used here as scratch space.
                targetFrameworkElementName = (scriptItem.Split(" "c)(1)).Split(">"c)(0)
                showHideArgument = (scriptItem.Split(" "c))(1).Split(">"c)(1)
                results.Add(New ScriptedCommand(beginTime, DirectCast(Me.Container, FrameworkElement), showHideArgument))
                results.Last.TargetFrameworkElement = DirectCast(Me.Container, FrameworkElement).FindName(targetFrameworkElementName)
            ' With a '>', the part before it names the Canvas that will hold the image; without
            ' one, the image goes onto the container itself. Either way the image is built now,
            ' during parsing, from the arguments name, source, x, y, width, height and opacity.
            Case scriptItem.ToUpper().Contains("CREATEIMAGE")
                If scriptItem.Contains(">") Then
                    createImageParentName = scriptItem.Split(" "c)(1).Split(">"c)(0)
                    createImageArgument = (scriptItem.Split(" "c))(1).Split(">"c)(1)
                    createImageParentControl = DirectCast(Me.Container, FrameworkElement).FindName(createImageParentName)
                    results.Add(New ScriptedCommand(beginTime, DirectCast(Me.Container, FrameworkElement), createImageArgument))
                    results.Last.TargetFrameworkElement = CreateImageOnCanvas(DirectCast(createImageParentControl, Canvas), results.Last.Arguments(0), results.Last.Arguments(1), CInt(results.Last.Arguments(2)), CInt(results.Last.Arguments(3)), CInt(results.Last.Arguments(4)), CInt(results.Last.Arguments(5)), CInt(results.Last.Arguments(6)))
                Else
                    createImageArgument = scriptItem.Split(" "c)(1)
                    results.Add(New ScriptedCommand(beginTime, DirectCast(Me.Container, FrameworkElement), createImageArgument))
                    results.Last.TargetFrameworkElement = CreateImageOnCanvas(results.Last.Arguments(0), results.Last.Arguments(1), CInt(results.Last.Arguments(2)), CInt(results.Last.Arguments(3)), CInt(results.Last.Arguments(4)), CInt(results.Last.Arguments(5)), CInt(results.Last.Arguments(6)))
                End If
            Case scriptItem.ToUpper().Contains("OPACITY")
                opacityTargetName = (scriptItem.Split(" "c)(1)).Split(">"c)(0)
                opacityArgument = (scriptItem.Split(" "c))(1).Split(">"c)(1)
                results.Add(New ScriptedCommand(beginTime, DirectCast(Me.Container, FrameworkElement), opacityArgument))
                results.Last.TargetFrameworkElement = DirectCast(Me.Container, FrameworkElement).FindName(opacityTargetName)
            Case scriptItem.ToUpper().Contains("SETIMAGESOURCE")
                setImageSourceTargetName = (scriptItem.Split(" "c)(1)).Split(">"c)(0)
                setImageSourceArgument = (scriptItem.Split(" "c))(1).Split(">"c)(1)
                results.Add(New ScriptedCommand(beginTime, DirectCast(Me.Container, FrameworkElement), setImageSourceArgument))
                results.Last.TargetFrameworkElement = DirectCast(Me.Container, FrameworkElement).FindName(setImageSourceTargetName)
            ' Any other 'name>...' item can chain commands with dots, e.g.
            ' 'box>FADEIN(0:0:1:0).MOVETO(100,50,0:0:2:0)'. Each link becomes its own command with
            ' the same element and begin time.
            Case scriptItem.ToUpper().Contains(">")
                'get the name of the image control we are targeting (if any)
                imageTargetName = (scriptItem.Split(" "c)(1)).Split(">"c)(0)
                imageControl = DirectCast(Me.Container, FrameworkElement).FindName(imageTargetName)
                'get the actions we are targeting
                commands = (scriptItem.Split(" "c)(1).Split(">"c)(1)).Split("."c).ToList()
                'loop through each command
                For Each scriptCommand In commands
                    'add command to results
                    results.Add(New ScriptedCommand(beginTime, imageControl, scriptCommand))
                Next
        End Select
        'return results
        Return results
    End Function

    ''' <summary>
    ''' Reads 'hours:minutes:seconds:milliseconds', so '0:1:2:500' is 1 minute 2.5 seconds, and
    ''' parts may exceed their usual range ('0:0:90:0' is 90 seconds). Any other number of parts
    ''' gives zero. A part that is not a number leaves the function's default value, also zero, so
    ''' the item starts at once.
    ''' </summary>
    Private Function CreateTimeSpan(time As String) As TimeSpan
        If time.Split(":"c).Count() = 4 Then
            'parse parameters
            Dim parameters As List(Of String) = time.Split(":"c).ToList()
            'create time
            Try
                CreateTimeSpan = New TimeSpan(0, CInt(parameters(0)), CInt(parameters(1)), CInt(parameters(2)), CInt(parameters(3)))
            Catch ex As Exception
                'failed to parse
            End Try
            Return CreateTimeSpan
        End If
        'error
        Return New TimeSpan(0, 0, 0, 0)
    End Function

    ''' <summary>
    ''' Builds an Image at (x, y) on the container, stretched to fill its box, with opacity as a
    ''' percentage (80 gives 0.8). The image is added and its name registered before its source is
    ''' set, so a source that fails to load leaves an image with no picture rather than an error.
    ''' </summary>
    Private Function CreateImageOnCanvas(name As String, source As String, x As Integer, y As Integer, Optional width As Integer = -1, Optional height As Integer = -1, Optional opacity As Integer = 100) As Image
        ' Any failure, including a container that is not a Canvas, is thrown on to the caller.
        Try
            'create image
            Dim image As New Image()
            'set properties
            image.Name = name
            image.SetValue(Canvas.LeftProperty, CDbl(x))
            image.SetValue(Canvas.TopProperty, CDbl(y))
            image.Opacity = CDbl(opacity) / 100.0
            image.Stretch = Stretch.Fill
            image.HorizontalAlignment = HorizontalAlignment.Stretch
            image.VerticalAlignment = VerticalAlignment.Stretch
            ' A negative width or height is left automatic, so the image takes its source's size.
            If width < 0 Then
                image.Width = Double.NaN
            Else
                image.Width = CDbl(width)
            End If
            If height < 0 Then
                image.Height = Double.NaN
            Else
                image.Height = CDbl(height)
            End If
            ' An image of the same name left by an earlier script, e.g. the same script set again
            ' after Clear or Quit, is replaced: its name is unregistered and it is taken away.
            Dim earlierImage As Image = TryCast(DirectCast(Me.Container, Canvas).FindName(name), Image)
            If earlierImage IsNot Nothing Then
                DirectCast(Me.Container, Canvas).UnregisterName(name)
                TryCast(earlierImage.Parent, Panel)?.Children.Remove(earlierImage)
            End If
            'add to root canvas
            DirectCast(Me.Container, Canvas).Children.Add(image)
            ' Registering the name lets later items find the image through FindName. RegisterName
            ' still throws on a name that another kind of element holds, with the image already
            ' added.
            DirectCast(Me.Container, Canvas).RegisterName(image.Name, image)
            'set source
            Me.SetImageSource(image, source)
            'return image
            Return image
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Works like the overload above, but the lookup, removal, adding and name registration all go
    ''' through parentCanvas. A parentCanvas of Nothing, from a parent name that was not found,
    ''' throws here and out through ParseScriptItem.
    ''' </summary>
    Private Function CreateImageOnCanvas(parentCanvas As Canvas, name As String, source As String, x As Integer, y As Integer, Optional width As Integer = -1, Optional height As Integer = -1, Optional opacity As Integer = 100) As Image
        Try
            'create image
            Dim image As New Image()
            'set properties
            image.Name = name
            image.SetValue(Canvas.LeftProperty, CDbl(x))
            image.SetValue(Canvas.TopProperty, CDbl(y))
            image.Opacity = CDbl(opacity) / 100.0
            image.Stretch = Stretch.Fill
            image.HorizontalAlignment = HorizontalAlignment.Stretch
            image.VerticalAlignment = VerticalAlignment.Stretch
            If width < 0 Then
                image.Width = Double.NaN
            Else
                image.Width = CDbl(width)
            End If
            If height < 0 Then
                image.Height = Double.NaN
            Else
                image.Height = CDbl(height)
            End If
            ' As above, an earlier image of the same name is replaced.
            Dim earlierImage As Image = TryCast(parentCanvas.FindName(name), Image)
            If earlierImage IsNot Nothing Then
                parentCanvas.UnregisterName(name)
                TryCast(earlierImage.Parent, Panel)?.Children.Remove(earlierImage)
            End If
            'add to canvas
            parentCanvas.Children.Add(image)
            parentCanvas.RegisterName(image.Name, image)
            'set source
            Me.SetImageSource(image, source)
            'return image
            Return image
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False instead of throwing when the Uri or the bitmap cannot be created, and the
    ''' image keeps its previous source.
    ''' </summary>
    Private Function SetImageSource(image As Image, source As String) As Boolean
        Try
            'set source
            image.Source = New BitmapImage(New Uri(source, UriKind.RelativeOrAbsolute))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The timeline name joins the element name and the upper-cased property path with brackets and
    ''' dots removed: 'logo' with 'FrameworkElement.Opacity' gives 'logo_FRAMEWORKELEMENTOPACITY'.
    ''' The target path is wrapped in brackets so WPF reads it as an owner-qualified property. With
    ''' no From set, the animation starts from the current value, and HoldEnd keeps the final value
    ''' until OpacityAnimationCompleted replaces it.
    ''' </summary>
    Private Function CreateDoubleAnimation(element As FrameworkElement, value As Double, propertyPath As String, beginTime As TimeSpan, duration As TimeSpan) As DoubleAnimation
        'create animation
        Dim doubleAnimation As New DoubleAnimation()
        CreateDoubleAnimation = Nothing
        Try
            'configure animation
            doubleAnimation.Name = String.Format("{0}_{1}", element.Name, propertyPath.Replace("(", "").Replace(")", "").Replace(".", "").ToUpper())
            doubleAnimation.[To] = value
            doubleAnimation.BeginTime = beginTime
            doubleAnimation.Duration = duration
            doubleAnimation.FillBehavior = FillBehavior.HoldEnd
            'add animation to storyboard (via timeline)
            Storyboard.SetTarget(doubleAnimation, element)
            Storyboard.SetTargetProperty(doubleAnimation, New PropertyPath(String.Format("({0})", propertyPath)))
            'return animation
            CreateDoubleAnimation = doubleAnimation
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' One spline key frame at the duration's key time carries the property from its current value
    ''' to value, with the two control points setting the pace. No Duration is set, so the
    ''' timeline's length comes from that key time.
    ''' </summary>
    Private Function CreateDoubleAnimationUsingKeyFrames(element As FrameworkElement, value As Double, propertyPath As String, beginTime As TimeSpan, duration As TimeSpan) As DoubleAnimationUsingKeyFrames
        'create animation
        Dim doubleAnimation As New DoubleAnimationUsingKeyFrames()
        CreateDoubleAnimationUsingKeyFrames = Nothing
        Try
            'configure animation
            doubleAnimation.Name = String.Format("{0}_{1}", element.Name, propertyPath.Replace("(", "").Replace(")", "").Replace(".", "").ToUpper())
            doubleAnimation.KeyFrames.Add(New SplineDoubleKeyFrame() With {.KeySpline = New KeySpline() With {.ControlPoint1 = New Point(0.528, 0), .ControlPoint2 = New Point(0.142, 0.847)}})
            doubleAnimation.KeyFrames(0).Value = value
            doubleAnimation.BeginTime = beginTime
            doubleAnimation.KeyFrames(0).KeyTime = KeyTime.FromTimeSpan(duration)
            'add animation to storyboard (via timeline)
            Storyboard.SetTarget(doubleAnimation, element)
            Storyboard.SetTargetProperty(doubleAnimation, New PropertyPath(String.Format("({0})", propertyPath)))
            'return animation
            CreateDoubleAnimationUsingKeyFrames = doubleAnimation
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Private Events"

    ''' <summary>
    ''' The sender is the AnimationClock made from the fade timeline, and its Timeline gives the
    ''' faded element back. The opacity is read before the animation is removed, because removing it
    ''' returns the property to its base value.
    ''' </summary>
    Private Sub OpacityAnimationCompleted(sender As Object, e As EventArgs)
        'stop opacity animation on target
        Dim fadeFrameworkElement As FrameworkElement = DirectCast(Storyboard.GetTarget(DirectCast(sender, AnimationClock).Timeline), FrameworkElement)
        'get current opacity of element
        Dim opacity As Double = fadeFrameworkElement.Opacity
        'stop any opacity animations on the framework element
        fadeFrameworkElement.BeginAnimation(UIElement.OpacityProperty, Nothing)
        'now that the animation has been removed, we can change the value of opacity
        fadeFrameworkElement.Opacity = opacity
        'raise event
        RaiseEvent FadeCompleted(fadeFrameworkElement.Name)
    End Sub

    Private Sub RaiseStoryboardCompleted(sender As Object, e As EventArgs)
        RaiseEvent StoryboardCompleted()
    End Sub

    ''' <summary>
    ''' Runs for each sound element when its media ends. The element is taken out of a Grid or
    ''' Canvas container before MediaElementEnded reports its name.
    ''' </summary>
    Private Sub RaiseMediaElementEnded(sender As Object, e As RoutedEventArgs)
        'remove media element from container
        Dim container_type As Type = Me.Container.GetType()
        If container_type = GetType(Grid) Then
            DirectCast(Me.Container, Grid).Children.Remove(DirectCast(sender, MediaElement))
        ElseIf container_type = GetType(Canvas) Then
            DirectCast(Me.Container, Canvas).Children.Remove(DirectCast(sender, MediaElement))
        End If
        'raise media ended event
        RaiseEvent MediaElementEnded(DirectCast(sender, MediaElement).Name)
    End Sub

    ''' <summary>
    ''' Applies a timer's payload once. CREATEIMAGE only sets the opacity from the seventh argument,
    ''' because the image itself was made during parsing. OPACITY reads its first argument as a
    ''' percentage. Any exception, such as a target that was never found and is Nothing, is caught
    ''' and no event reports it.
    ''' </summary>
    Private Sub RaiseTimedEventCompleted(sender As Object, e As EventArgs)
        Try
            'cast sender object to a DispatcherTimer
            Dim timer As DispatcherTimer = DirectCast(sender, DispatcherTimer)
            'unhook event
            RemoveHandler timer.Tick, AddressOf RaiseTimedEventCompleted
            'select type of scripted item
            Select Case timer.Tag.GetType()
                Case GetType(ScriptedCommand)
                    Dim timedCommand As ScriptedCommand = DirectCast(timer.Tag, ScriptedCommand)
                    'parse scripted command
                    Select Case timedCommand.Command.ToUpper
                        Case "CREATEIMAGE"
                            'set opacity
                            timedCommand.TargetFrameworkElement.Opacity = CDbl(timedCommand.Arguments(6)) / 100.0
                        Case "SETIMAGESOURCE"
                            'set image source
                            SetImageSource(DirectCast(timedCommand.TargetFrameworkElement, Controls.Image), timedCommand.Arguments(0))
                        Case "HIDE"
                            'set visibility to collapsed
                            timedCommand.TargetFrameworkElement.Visibility = Visibility.Collapsed
                        Case "SHOW"
                            'set visibility to visible
                            timedCommand.TargetFrameworkElement.Visibility = Visibility.Visible
                        Case "OPACITY"
                            'change opacity
                            timedCommand.TargetFrameworkElement.Opacity = CDbl(timedCommand.Arguments(0)) / 100.0
                        Case "ZINDEX"
                            'change z-index
                            Panel.SetZIndex(timedCommand.TargetFrameworkElement, CInt(timedCommand.Arguments(0)))
                    End Select
                Case GetType(String)
                    'string
                    'send notify event
                    RaiseEvent TimedEventCompleted(timer.Tag.ToString())
            End Select
        Catch ex As Exception
        Finally
            'stop this animation from executing again
            DirectCast(sender, DispatcherTimer).Stop()
            ' Each timer fires once, even when its command fails: it stops itself and leaves the
            ' list, so a later Begin or RemoveMediaElements only touches timers that have not
            ' fired yet.
            _timers.Remove(DirectCast(sender, DispatcherTimer))
        End Try
    End Sub

    Private Sub PositionAnimationCompleted(sender As Object, e As EventArgs)
        RaiseEvent MoveToCompleted(Storyboard.GetTargetName(DirectCast(sender, DoubleAnimationUsingKeyFrames)))
    End Sub

    Private Sub SizeAnimationCompleted(sender As Object, e As EventArgs)
        RaiseEvent ResizeCompleted(Storyboard.GetTargetName(DirectCast(sender, DoubleAnimationUsingKeyFrames)))
    End Sub

#End Region

#Region "Private Members"

    ''' <summary>
    ''' The storyboard exposed through the Storyboard property. Its children are the animation and
    ''' media timelines added while parsing, and Begin starts it on the container.
    ''' </summary>
    Private _storyboard As System.Windows.Media.Animation.Storyboard
    Private _mediaElement As MediaElement
    Private _mediaTimeline As MediaTimeline
    ''' <summary>
    ''' Timers still waiting to fire. Each one removes itself after its single tick, and Clear
    ''' empties the list.
    ''' </summary>
    Private _timers As List(Of DispatcherTimer)
    ''' <summary>
    ''' Commands from the most recent parse, rebuilt each time Script is set.
    ''' </summary>
    Private _scriptedCommands As List(Of ScriptedCommand)
    Dim targetFrameworkElementName As String
    ''' <summary>
    ''' The container object, read and written through the Container property.
    ''' </summary>
    Private _parent As Object
    Private _currentState As ClockState
    Private _currentTime As TimeSpan
    Private _currentProgress As Double
    Private _isPaused As Boolean
    ''' <summary>
    ''' The text last assigned to Script, kept exactly as given.
    ''' </summary>
    Private _script As String
    Public IsAbandoned As Boolean = False

#End Region

End Class
