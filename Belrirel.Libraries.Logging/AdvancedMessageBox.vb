Imports System.Text

''' <summary>
''' Report window for one GenericException; set Exception before showing the form, because Load
''' reads it only once.
''' </summary>
Public Class AdvancedMessageBox
#Region "Variable Declarations"
    Private _exception As GenericException
#End Region

#Region "Properties"
    Public Property Exception() As GenericException
        Get
            Return _exception
        End Get
        Set(ByVal value As GenericException)
            _exception = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Runs when the form first loads, so both rich text boxes are filled from whatever _exception
    ''' holds at that moment.
    ''' </summary>
    Private Sub AdvancedMessageBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no exception set, both tabs show the same generic text and Load stops here.
        If IsNothing(_exception) Then
            BasicInformationRichTextBox.Text = "An unexpected error has occurred processing your request."
            DetailedInformationRichTextBox.Text = "An unexpected error has occurred processing your request."
            Exit Sub
        Else
            ' The basic tab shows only the message, while the detailed tab gets a fuller report
            ' built below.
            BasicInformationRichTextBox.Text = _exception.Message
            Dim stringBuilder As StringBuilder = New StringBuilder
            With stringBuilder
                ' Each section is a heading line followed by its value on the next line, in the
                ' order message, inner exception, stack trace, target site.
                .AppendLine("Message")
                .AppendLine(_exception.Message)
                .AppendLine("Inner Exception")
                .AppendLine(_exception.InnerException)
                .AppendLine("Stack Trace")
                .AppendLine(_exception.StackTrace)
                .AppendLine("Target Site")
                .AppendLine(_exception.TargetSite)
            End With
            ' Setting Text replaces the box's whole contents rather than adding to them.
            DetailedInformationRichTextBox.Text = stringBuilder.ToString
        End If

    End Sub

    ''' <summary>
    ''' The OK button's only action is to close the form.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

    Public Overloads Sub Dispose()

    End Sub
#End Region

End Class
