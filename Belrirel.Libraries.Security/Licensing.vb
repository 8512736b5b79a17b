''' <summary>
''' The way in for the program, and the checks ActivationForm makes.
''' </summary>
Public Module Licensing

    ''' <summary>
    ''' Shows ActivationForm modally and returns its ExitResult: the updated settings on success,
    ''' "error: cancelled", "skipped", or Nothing when the form was closed any other way.
    ''' </summary>
    Public Function ShowActivationForm(ByVal product As String, ByVal activationSettings As String, ByVal clientId As String) As String
        Using form As New ActivationForm(product, activationSettings, clientId)
            form.ShowDialog()
            Return form.ExitResult
        End Using
    End Function

    ''' <summary>
    ''' Whether the address answers at all; a reply with an error status counts as an answer.
    ''' </summary>
    Friend Function GetIsNetworkAvailable(ByVal url As String) As Boolean
        Try
            Dim request = System.Net.WebRequest.Create(url)
            request.Timeout = 5000
            request.GetResponse().Close()
            Return True
        Catch ex As System.Net.WebException
            Return ex.Response IsNot Nothing
        End Try
    End Function

    ''' <summary>
    ''' REFUSES EVERY CODE. The offline check of an activation code against the client ID is the
    ''' maker's own rule and no file here holds it, so no code, start, setting or date passes it:
    ''' the result is always "error: invalid activationcode" and errorCode is left as given.
    ''' </summary>
    Public Function ValidateActivationCode(ByVal activationCode As String, ByVal clientId As String, ByRef errorCode As Integer) As String
        Return "error: invalid activationcode"
    End Function

End Module
