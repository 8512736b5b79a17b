Imports System.Windows

''' <summary>
''' One command of an animation script: when it begins, the element it acts on, the command word
''' and its arguments. The text "MoveTo(10,20,00:00:01:000)" gives the command "MoveTo" and the
''' arguments "10", "20" and "00:00:01:000"; "Hide()" gives one empty argument.
''' </summary>
Public Class ScriptedCommand

    ''' <summary>
    ''' target is a FrameworkElement; it is taken and held as Object so that commands can be made
    ''' and read where the presentation assemblies are absent.
    ''' </summary>
    Public Sub New(beginTime As TimeSpan, target As Object, text As String)
        Me.BeginTime = beginTime
        _targetFrameworkElement = target
        Dim openBracket As Integer = text.IndexOf("("c)
        Dim closeBracket As Integer = text.LastIndexOf(")"c)
        If openBracket < 0 OrElse closeBracket < openBracket Then
            Command = text
            Arguments = New List(Of String)()
        Else
            Command = text.Substring(0, openBracket)
            Arguments = text.Substring(openBracket + 1, closeBracket - openBracket - 1).Split(","c).ToList()
        End If
    End Sub

    Public Property BeginTime As TimeSpan

    Public Property TargetFrameworkElement As FrameworkElement
        Get
            Return DirectCast(_targetFrameworkElement, FrameworkElement)
        End Get
        Set(value As FrameworkElement)
            _targetFrameworkElement = value
        End Set
    End Property

    Public Property Command As String

    Public Property Arguments As List(Of String)

    Private _targetFrameworkElement As Object

End Class
