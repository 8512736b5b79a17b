Imports System.Runtime.CompilerServices
Imports System.Windows

Public Module FrameworkElementExtensions

    ''' <summary>
    ''' Fades the element in to full opacity over duration, starting beginTime after the call.
    ''' </summary>
    <Extension()>
    Public Sub FadeIn(element As FrameworkElement, beginTime As TimeSpan, duration As TimeSpan)
        Dim animation As New WpfScriptedAnimation(element)
        animation.ScriptFade(beginTime, element, 1.0, duration)
        animation.Begin()
    End Sub

End Module
