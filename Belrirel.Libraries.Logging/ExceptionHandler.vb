Public Class ExceptionHandler

    Private _belrirelException As BelrirelException

#Region "Constructors"
    Public Sub New()

    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Handles a System.Exception
    ''' </summary>
    Public Overloads Sub HandleError(ByVal exception As Exception)
        ' Each call replaces the stored BelrirelException, so the field only holds the most recently
        ' logged error.
        Me._belrirelException = New BelrirelException()
        Me._belrirelException.AssignExceptionData(exception)
        Me._belrirelException.LogException(True)

    End Sub

    ''' <summary>
    ''' Shows an exception to the user in a message box owned by a form
    ''' </summary>
    Public Overloads Sub HandleError(ByRef parentForm As System.Windows.Forms.Form, ByVal exception As Exception)
        ' Any failure here, including a Nothing exception, is swallowed, so no dialog appears and
        ' nothing is logged.
        Try
            Dim messageString As String

            If Not IsNothing(exception.InnerException) Then
                ' Every period gets a "|" after it, the inner message follows the outer one
                ' directly, and "||" ends the text; e.g. "Disk full." becomes "Disk full.|||".
                messageString = exception.Message.Replace(".", ".|") + exception.InnerException.Message.Replace(".", ".|") + "||"
            Else
                messageString = exception.Message.Replace(".", ".|") + "||"
            End If

            Dim messageBoxForm As MessageBoxForm = New MessageBoxForm(messageString, "TelvoRia Exception", MessageBoxButtons.OK, Color.Red, Color.Red, Color.White, MessageBoxForm.MessageBoxIcon.Error)
            messageBoxForm.ShowDialog(parentForm)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Handles a SqlException exception
    ''' </summary>
    Public Overloads Sub HandleError(ByVal sqlException As System.Data.SqlClient.SqlException)
        Me._belrirelException = New BelrirelException()
        Me._belrirelException.AssignExceptionData(sqlException)
        Me._belrirelException.LogException(True)
    End Sub

    ''' <summary>
    ''' Handles a DirectoryNotFoundException exception
    ''' </summary>
    Public Overloads Sub HandleError(ByVal directoryNotFoundException As System.IO.DirectoryNotFoundException)
        Me._belrirelException = New BelrirelException()
        Me._belrirelException.AssignExceptionData(directoryNotFoundException)
        Me._belrirelException.LogException(True)
    End Sub
#End Region

End Class
