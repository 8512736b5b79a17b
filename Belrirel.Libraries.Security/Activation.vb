Imports Belrirel.Libraries.Security.ProductControlServiceWCF

''' <summary>
''' Online activation through the licence service at the address in My.Settings. The outcome comes
''' back through ActivateResult on the thread that called Activate: the service's reply, or
''' "error: " and the message of any failure.
''' </summary>
Friend Class Activation

    Public Event ActivateResult(ByVal result As String)

    Public Sub Activate(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String)
        ' The client's completion may come on a worker thread (it does under Mono), so the result
        ' is posted back to the caller's thread.
        Dim operation = System.ComponentModel.AsyncOperationManager.CreateOperation(Nothing)
        ' A new client each time, because a channel that failed once cannot be used again.
        Dim client As New ProductControlClient(New System.ServiceModel.BasicHttpBinding(), New System.ServiceModel.EndpointAddress(My.Settings.ProductControlServiceAddress))
        AddHandler client.ActivateCompleted,
            Sub(sender As Object, e As ActivateCompletedEventArgs)
                client.Abort()
                operation.PostOperationCompleted(AddressOf RaiseActivateResult, If(e.Error Is Nothing, e.Result, "error: " & e.Error.Message))
            End Sub
        Try
            client.ActivateAsync(serialNumber, clientId, licencee, institution, email, product)
        Catch ex As Exception
            client.Abort()
            operation.PostOperationCompleted(AddressOf RaiseActivateResult, "error: " & ex.Message)
        End Try
    End Sub

    Private Sub RaiseActivateResult(ByVal result As Object)
        RaiseEvent ActivateResult(CStr(result))
    End Sub

End Class
