' Simulates a mouse pointer inside a WPF panel and controls the real cursor. MoveCursor rounds its
' two points and removes any earlier image named MyCursor, which it finds with FindChild. It then
' gives WpfScriptedAnimation a script that creates an arrow image at the start point and later
' moves it to the end point. HideCursor and ShowCursor set and clear the application-wide override
' cursor, so the system pointer stays hidden until ShowCursor runs. The private helpers convert
' device pixels to WPF units so one window can be placed at the bottom-left of another window's
' screen.
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Forms
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Interop
Imports Belrirel.Libraries.Animation

Public Class Mouse    
   ''' <summary>
   ''' Win32 call that places the system cursor in physical screen pixels, not WPF units.
   ''' </summary>
   Public Declare Function SetCursorPos Lib "user32" Alias "SetCursorPos" _
                       (ByVal X As Integer, _
                       ByVal Y As Integer) _
                       As Boolean

   Private Shared Function GetScreen(ByVal window As Window) As Screen
       ' Handle is zero until the window's source has been created, so the window must already be
       ' shown.
       Dim wih As WindowInteropHelper = New WindowInteropHelper(window)
       Return Screen.FromHandle(wih.Handle)
   End Function

   Private Shared Function RealPixelsToWpf(ByVal w As Window, ByVal p As Point) As Point
       ' Maps device pixels to device-independent units: at 150% scaling pixel (1500,900) becomes
       ' (1000,600). FromVisual returns Nothing for a window that is not yet shown.
       Dim m As Matrix = PresentationSource.FromVisual(w).CompositionTarget.TransformFromDevice
       Return m.Transform(p)
   End Function

   Private Shared Sub SetPositionBottomLeftCorner(ByVal sourceWindow As Window, _
                                                  ByVal targetWindow As Window)
       Dim screen As Screen = GetScreen(sourceWindow)
       Dim target As Point = RealPixelsToWpf(sourceWindow, New Point(screen.WorkingArea.Left, screen.WorkingArea.Bottom))
       targetWindow.Left = target.X
       ' Subtracting ActualHeight puts the window's bottom edge on the working area's bottom;
       ' before layout ActualHeight is 0.
       targetWindow.Top = target.Y - targetWindow.ActualHeight
   End Sub

   Public Shared Sub HideCursor(ByRef parentWindow As ContentControl)

       ' OverrideCursor applies to the whole application whatever parentWindow is.
       System.Windows.Input.Mouse.OverrideCursor = System.Windows.Input.Cursors.None
   End Sub

   Public Shared Sub ShowCursor(ByVal parentWindow As ContentControl)
       System.Windows.Input.Mouse.OverrideCursor = Nothing
   End Sub

   Public Shared Sub MoveCursor(ByVal parent As System.Windows.Controls.Panel, ByVal startPoint As Point, ByVal endPoint As Point)
       Dim animation As WpfScriptedAnimation

       ' Both points are rounded, so they are written without a decimal separator, which would be a
       ' comma in some cultures and shift the script's arguments. Math.Round rounds halves to even,
       ' so 2.5 becomes 2.
       startPoint.X = Math.Round(startPoint.X)
       startPoint.Y = Math.Round(startPoint.Y)
       endPoint.X = Math.Round(endPoint.X)
       endPoint.Y = Math.Round(endPoint.Y)

       animation = New WpfScriptedAnimation(parent)
       animation.Clear()

       ' Returns Nothing when no Image named MyCursor exists.
       Dim priorCursor As System.Windows.Controls.Image = Mouse.FindChild(Of System.Windows.Controls.Image)(parent, "MyCursor")
       Try
           ' On a first call the name is not registered, so UnregisterName throws and the Catch
           ' skips the Remove as well.
           parent.UnregisterName("MyCursor")
           parent.Children.Remove(priorCursor)
       Catch
       End Try

       animation.Script = "00:00:00:0 CreateImage(MyCursor,/Belrirel.Controls.WPF.Tests.CountingRecall;component/Resources/CountingRecall/Graphics/ArrowCursor.png," & _
                   startPoint.X.ToString & "," & startPoint.Y.ToString & ",13,20,100)|" & _
                   "00:00:01:0 MyCursor>MoveTo(" & endPoint.X.ToString & "," & endPoint.Y.ToString & ",00:00:02:000)"
       animation.Begin()
   End Sub

   ''' <summary>
   ''' Depth-first, pre-order, parent excluded: children A (holding A1) and B give A, A1, B.
   ''' </summary>
   Public Shared Sub EnumVisual(ByRef parent As Visual, ByRef collection As List(Of Visual))
       Dim v As Visual
       For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(parent) - 1
           v = VisualTreeHelper.GetChild(parent, i)
           collection.Add(v)
           EnumVisual(v, collection)
       Next
   End Sub

   ''' <summary>
   ''' Depth-first search returning the first T whose Name matches, or the first T at all when
   ''' childName is empty. A T with another name is skipped without searching below it.
   ''' </summary>
   Public Shared Function FindChild(Of T As DependencyObject)(ByVal parent As DependencyObject, ByVal childName As String) As T


       If parent Is Nothing Then Return Nothing

       Dim validatedChild As T = Nothing
       Dim foundChild As T = Nothing
       Dim childrenCount As Integer = VisualTreeHelper.GetChildrenCount(parent)

       For i As Integer = 0 To childrenCount - 1
           Dim child As DependencyObject
           child = VisualTreeHelper.GetChild(parent, i)
           validatedChild = TryCast(child, T)

           If validatedChild Is Nothing Then
               foundChild = FindChild(Of T)(child, childName)
               If foundChild IsNot Nothing Then Exit For
           Else
               If Not String.IsNullOrEmpty(childName) Then
                   Dim frameworkElement As FrameworkElement
                   frameworkElement = TryCast(child, FrameworkElement)

                   If frameworkElement IsNot Nothing AndAlso frameworkElement.Name = childName Then
                       foundChild = CType(child, T)
                       Exit For
                   End If
               Else
                   foundChild = CType(child, T)
                   Exit For
               End If
           End If
       Next
       Return foundChild
   End Function


End Class
