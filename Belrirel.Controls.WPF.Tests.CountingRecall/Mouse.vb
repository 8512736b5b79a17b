Imports System
Imports System.ComponentModel
Imports System.Runtime.InteropServices
' Imports for wpc controls
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Interop
Imports System.Windows.Media.Animation
Imports System.Windows.Media
Imports System.Windows.Input
Imports Belrirel.Libraries.Animation
Imports System.Collections.Generic

Public Class Mouse

    'Declare the Function that is used to set the Cursor position
    <DllImport("user32.dll", EntryPoint:="SetCursorPos", SetLastError:=True)> _
    Public Shared Function SetCursorPos(ByVal X As Integer, ByVal Y As Integer) As Boolean
    End Function

    Private Shared Function GetScreen(ByVal window As Window) As Forms.Screen

        ' Get the screen that the window is currently on

        Return Forms.Screen.FromHandle(New WindowInteropHelper(window).Handle)

    End Function

    Private Shared Function RealPixelsToWpf(ByVal w As Window, ByVal p As Point) As Point

        ' Convert real pixels to WPF pixels

        Dim m As Media.Matrix = PresentationSource.FromVisual(w).CompositionTarget.TransformFromDevice
        Return m.Transform(p)

    End Function
    Private Shared Sub SetPositionBottomLeftCorner(ByVal sourceWindow As Window, ByVal targetWindow As Window)

        ' Place targetWindow at the bottom left corner of the screen sourceWindow is the most on
        Dim workingArea As System.Drawing.Rectangle = GetScreen(sourceWindow).WorkingArea
        Dim bottomLeft As Point = RealPixelsToWpf(sourceWindow, New Point(workingArea.Left, workingArea.Bottom))
        targetWindow.Left = bottomLeft.X
        ' The top edge is found by subtracting ActualHeight, which is 0 until the target
        ' window has been laid out.
        targetWindow.Top = bottomLeft.Y - targetWindow.ActualHeight
    End Sub


    Public Shared Sub HideCursor(ByRef parentWindow As ContentControl)
        ' OverrideCursor is application-wide, so parentWindow has no effect. ShowCursor undoes
        ' this by clearing the override.
        System.Windows.Input.Mouse.OverrideCursor = System.Windows.Input.Cursors.None
        Return
    End Sub
    Public Shared Sub ShowCursor(ByVal parentWindow As ContentControl)
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        Return
    End Sub

    Public Shared Sub MoveCursor(ByVal parent As Panel, ByVal startPoint As Point, ByVal endPoint As Point)
        ' make sure this is rounded; the start point too, so neither is written with a decimal
        ' separator, which is a comma in some cultures and would shift the script's arguments
        startPoint.X = Math.Round(startPoint.X)
        startPoint.Y = Math.Round(startPoint.Y)
        endPoint.X = Math.Round(endPoint.X)
        endPoint.Y = Math.Round(endPoint.Y)

        Dim anim As WpfScriptedAnimation = New WpfScriptedAnimation(parent)

        ' remember to clear it
        anim.Clear()
        Dim child As Image = FindChild(Of Image)(parent, "MyCursor")

        ' Any image left by an earlier call is removed so that the name can be registered
        ' again. If no image is present, the exception is ignored.
        Try
            parent.UnregisterName("MyCursor")
            parent.Children.Remove(child)
        Catch
        End Try


        ' The script creates the cursor image at the start point at time 0. At 1 second it
        ' starts moving it to the end point over 1 second.
        anim.Script = "00:00:00:0 CreateImage(MyCursor,/Belrirel.Controls.WPF.Tests.CountingRecall;component/Resources/CountingRecall/Graphics/ArrowCursor.png," & startPoint.X.ToString & "," & startPoint.Y.ToString & ",13,20,100)|00:00:01:0 MyCursor>MoveTo(" & endPoint.X.ToString & "," & endPoint.Y.ToString & ",00:00:01:000)"

        ' begin the animation
        anim.Begin()
    End Sub
    ''' <summary>
    ''' This is a depth-first pre-order walk. The parent itself is not added. Results are
    ''' appended to what the list already holds.
    ''' </summary>
    Public Shared Sub EnumVisual(ByRef parent As Visual, ByRef collection As List(Of Visual))
        Dim v As Visual
        Dim i As Integer
        For i = 0 To VisualTreeHelper.GetChildrenCount(parent) - 1
            v = VisualTreeHelper.GetChild(parent, i)
            collection.Add(v)
            EnumVisual(v, collection)
        Next
    End Sub

    ''' <summary>
    ''' Returns the first match found depth-first, or Nothing if there is none. With a null or
    ''' empty name, the first descendant of type T matches. The search descends only into
    ''' children that are not of type T.
    ''' </summary>
    Public Shared Function FindChild(Of T As DependencyObject)( _
      ByVal parent As DependencyObject, ByVal childName As String) As T


        ' Confirm parent is valid. 
        If parent Is Nothing Then
            Return Nothing
        End If

        Dim foundChild As T = Nothing


        Dim childrenCount As Integer = VisualTreeHelper.GetChildrenCount(parent)
        For i As Integer = 0 To childrenCount - 1

            Dim child As DependencyObject = VisualTreeHelper.GetChild(parent, i)

            ' If the child is not of the request child type child 
            Dim typedChild As T = TryCast(child, T)
            If typedChild Is Nothing Then
                ' recursively drill down the tree 
                foundChild = FindChild(Of T)(child, childName)

                ' If the child is found, break so we do not overwrite the found child. 
                If foundChild IsNot Nothing Then
                    Exit For
                End If
            ElseIf (Not String.IsNullOrEmpty(childName)) Then


                Dim frameworkElement As FrameworkElement = TryCast(child, FrameworkElement)
                ' If the child's name is set for search 
                If frameworkElement IsNot Nothing AndAlso frameworkElement.Name = childName Then


                    ' if the child's name is of the request name 
                    foundChild = DirectCast(child, T)
                    Exit For
                End If
            Else
                ' child element found. 
                foundChild = DirectCast(child, T)
                Exit For
            End If
        Next

        Return foundChild
    End Function

End Class
