Option Strict On
Option Explicit On


Namespace ProductControlServiceWCF

    ''' <summary>
    ''' The event data ProductControlClient raises when an Async call completes: the reply is the
    ''' first of its results. Reading Result after a failed call throws the call's error.
    ''' </summary>
    Public MustInherit Class ProductControlCompletedEventArgs(Of T)
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the reply values of the completed call; only the element at index 0 is ever read,
        ''' so the array must hold at least one element before Result is read on a successful call.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Protected, so only the derived event-args classes below create it; the array reference
        ''' is kept as passed, not copied, and exception, cancelled and userState go to
        ''' AsyncCompletedEventArgs, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Protected Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As T
            Get
                ' Runs before the array is touched, so a failed or cancelled call throws its
                ' stored error or cancellation instead of an index error from an empty or missing
                ' results array.
                MyBase.RaiseExceptionIfNecessary()
                ' The cast takes the first result to T; with T = Boolean a Nothing result converts
                ' to False instead of throwing.
                Return CType(Me.results(0), T)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Each derived class only fixes T and passes its arguments straight to the base constructor;
    ''' this one and the next five types read Result as a String.
    ''' </summary>
    Public Class ActivateCompletedEventArgs
        Inherits ProductControlCompletedEventArgs(Of String)

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class ValidateCompletedEventArgs
        Inherits ProductControlCompletedEventArgs(Of String)

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class SendActivationCodeEmailCompletedEventArgs
        Inherits ProductControlCompletedEventArgs(Of String)

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class GetActivationCodeCompletedEventArgs
        Inherits ProductControlCompletedEventArgs(Of String)

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class GenerateLicenceCompletedEventArgs
        Inherits ProductControlCompletedEventArgs(Of String)

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class GenerateLicenceBatchCompletedEventArgs
        Inherits ProductControlCompletedEventArgs(Of String)

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' The only class whose reply is read as a Boolean, not a String.
    ''' </summary>
    Public Class AvailabilityCompletedEventArgs
        Inherits ProductControlCompletedEventArgs(Of Boolean)

        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

End Namespace
