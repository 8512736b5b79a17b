' Shows a modal report for one GenericException and lets the user email it. The constructor stores
' the exception. ViewReport then renders two HTML pages into the form's browser controls and opens
' the dialog. The detailed page holds the message, inner exception, stack trace and target site.
' The summary page holds the message, inner exception and advice from GetTroubleshootMessage.
' While the dialog is open, the email button serializes the same stored exception to XML and mails
' it, and the close button ends the dialog.
#Region " Namespaces "

Imports System.ComponentModel
Imports System.Environment
Imports System.Xml.XPath
Imports System.Xml.Serialization


#End Region

Public Class ExceptionReportForm
    Inherits Form

#Region " Private Fields "

#End Region


#Region " Properties "

    ''' <summary>
    ''' Set once by the constructor and read by ViewReport and the email handler, which both
    ''' dereference it, so the constructor needs a non-Nothing exception.
    ''' </summary>
    Private _genericException As GenericException

#End Region


#Region " Contructors "

    ''' <summary>
    ''' The form shows nothing until ViewReport is called on the instance built here.
    ''' </summary>
    Public Sub New(ByVal verbose As Boolean, ByVal genericException As GenericException, Optional ByVal displayMessage As Boolean = True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me._genericException = genericException

    End Sub

#End Region


#Region " Public Methods "

    ''' <summary>
    ''' Both browser controls are filled before ShowDialog, so the pages are ready when the dialog
    ''' appears. ShowDialog blocks the caller until the form closes.
    ''' </summary>
    Public Sub ViewReport()

        Dim exceptionMessage As String = Me._genericException.Message
        ' IIf returns Object, so ToString gives the literal text Nothing when there is no inner
        ' exception, and the stored inner exception text otherwise.
        Dim innerException As String = iif(IsNothing(Me._genericException.InnerException), "Nothing", Me._genericException.InnerException).ToString
        Dim stackTrace As String = Me._genericException.StackTrace
        Dim targetSite As String = String.Empty

        ' A missing target site becomes an empty string, so the TARGET SITE section renders as an
        ' empty paragraph.
        If Not IsNothing(Me._genericException.TargetSite) Then
            targetSite = Me._genericException.TargetSite
        Else
            targetSite = String.Empty
        End If

        ' Every value is HTML-encoded before insertion, so markup characters in exception text,
        ' such as the angle brackets of a generic type name, show as text instead of being parsed
        ' as tags.
        exceptionDetailsWebBrowser.DocumentText = "<h1 style='color:red;font-family:Arial'>MESSAGE</h1><p style='color:blue;font-family:Arial'>" & _
                                                   System.Net.WebUtility.HtmlEncode(exceptionMessage) & _
                                                   "</p><h1 style='color:red;font-family:Arial'>INNER EXCEPTION</h1><p style='color:blue;font-family:Arial'>" & _
                                                   System.Net.WebUtility.HtmlEncode(innerException) & _
                                                   "</p><h1 style='color:red;font-family:Arial'>STACK TRACE</h1><p style='color:blue;font-family:Arial'>" & _
                                                   System.Net.WebUtility.HtmlEncode(stackTrace) & _
                                                   "</p><h1 style='color:red;font-family:Arial'>TARGET SITE (ORIGINATING METHOD)</h1><p style='color:blue;font-family:Arial'>" & _
                                                   System.Net.WebUtility.HtmlEncode(targetSite) & _
                                                   "</p>"

        ' The summary page replaces the stack trace and target site with troubleshooting advice
        ' chosen from the raw message.
        exceptionSummaryWebControl.DocumentText = "<h1 style='color:red;font-family:Arial'>MESSAGE</h1><p style='color:blue;font-family:Arial'>" & _
                                            System.Net.WebUtility.HtmlEncode(exceptionMessage) & _
                                            "</p><h1 style='color:red;font-family:Arial'>INNER EXCEPTION</h1><p style='color:blue;font-family:Arial'>" & _
                                            System.Net.WebUtility.HtmlEncode(innerException) & _
                                            "</p><h1 style='color:red;font-family:Arial'>TROUBLESHOOTING</h1><p style='color:blue;font-family:Arial'>" & _
                                            System.Net.WebUtility.HtmlEncode(GetTroubleshootMessage(Me._genericException.Message)) & _
                                            "</p>"

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Picks advice by substring match on the message, testing the phrases in order so the first
    ''' match wins. Example: a message containing Error Locating Server/Instance Specified returns
    ''' that message followed by eight numbered checks, each after a blank line. The second phrase
    ''' returns a fixed heading plus three checks and drops the original text. Any other message is
    ''' replaced by a contact notice.
    ''' </summary>
    Private Function GetTroubleshootMessage(ByVal message As String) As String

        'Add conditional troubleshooting messages here to display in report to assist in debugging/troubleshooting
        If message.Contains("Error Locating Server/Instance Specified") Then

            ' Each pair of vbCrLf puts a blank line between the kept message and each numbered
            ' check.
            message = message & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[1] Is the database server that you are trying to connect to turned on?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[2] Are the database server services running?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[3] Is the firewall turned on on the database server?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[4] Is the database server TCP/IP protocol enabled?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[5] Is the database server UDP protocol enabled?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[6] Is firewall port 1433 enabled to allow remote TCP/IP connections?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[7] Is firewall port 1434 enabled to allow remote UDP connections?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[8] Are the database server and client database connections using the same native client?"

        ElseIf message.Contains("The underlying provider failed on open.") Then

            message = "The underlying provider failed on open." & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[1] Is SQL Server running?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[2] Is SQL Server Browser running?" & _
                      Microsoft.VisualBasic.vbCrLf & _
                      Microsoft.VisualBasic.vbCrLf & _
                      "[3] Has the connection string been set correctly?"

        Else
            ' Fallback for every unmatched message, including an empty one. The original text is
            ' dropped here but still appears in the MESSAGE section.
            message = "In the first instance please contact your system administrator." & _
                      " If your system administrator is unavailable and it cannot wait then" & _
                      " please call Belrirel Research Limited on 01632 960 000."

        End If

        Return message

    End Function

#End Region

#Region " Event Handlers "

    Private Sub CloseButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles closeButton.Click
        ' Closing a form shown with ShowDialog ends the dialog and returns control to the caller
        ' of ViewReport.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sends the exception, as XML, to the report address through the mail server that the
    ''' settings name.
    ''' </summary>
    Private Sub EmailExceptionReportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailExceptionReportButton.Click

        ' Any failure in serialization, settings lookup or sending lands in the catch below, so
        ' the dialog stays open and the user can press the button again.
        Try
            Dim report As New System.IO.StringWriter
            ' XmlSerializer writes each public read-write property of GenericException as an
            ' element named after it.
            Dim xmlSerializer As New XmlSerializer(GetType(GenericException))
            xmlSerializer.Serialize(report, Me._genericException)

            ' The settings address is both sender and recipient, the form's caption becomes the
            ' subject, and the XML becomes the body. The Using blocks dispose the message and the
            ' client even when Send throws.
            Using message As New System.Net.Mail.MailMessage(My.Settings.ExceptionReportEmailAddress, My.Settings.ExceptionReportEmailAddress, Me.Text, report.ToString)
                Using smtpClient As New System.Net.Mail.SmtpClient(My.Settings.SmtpServer, My.Settings.SmtpPort)
                    smtpClient.Send(message)
                End Using
            End Using
        Catch ex As Exception
            ' Only the caught exception's message is shown; nothing is logged or retried.
            MsgBox(String.Format("Your message failed to send. {0}", ex.Message), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try

    End Sub

#End Region

End Class
