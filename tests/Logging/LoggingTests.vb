Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Belrirel.Libraries.Logging
Imports Xunit

''' <summary>
''' ExceptionHandler, BelrirelException and the report windows (run under xvfb-run). Logs go to the
''' Logs folder beside the test assembly, as they go beside the program; each test removes the
''' files it wrote.
''' </summary>
<Collection("Windows Forms")>
Public Class LoggingTests

    ''' <summary>
    ''' Log files are looked for in the Logs folder beside the test assembly.
    ''' </summary>
    Private Shared ReadOnly LogFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs")

    ''' <summary>
    ''' The code finds its files as BaseDirectory &amp; name, as the program's folder ends in a
    ''' separator; the test runner's domain folder does not. So, there, the calling test runs again
    ''' in a domain based in the same folder with the separator, and True tells it to stop.
    ''' </summary>
    Private Shared Function InProgramFolder(<Runtime.CompilerServices.CallerMemberName> Optional ByVal test As String = Nothing) As Boolean
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        ' A base directory that already ends in a separator means the test can run here directly.
        If folder.EndsWith(Path.DirectorySeparatorChar) Then Return False
        ' Otherwise a new domain, named after the test, gets the same folder with a separator
        ' added.
        Dim domain = AppDomain.CreateDomain(test, Nothing, New AppDomainSetup With {.ApplicationBase = folder & Path.DirectorySeparatorChar})
        Try
            ' The runner is created inside the new domain and unwrapped as a proxy, so Run
            ' executes the test over there.
            CType(domain.CreateInstanceAndUnwrap(GetType(Runner).Assembly.FullName, GetType(Runner).FullName), Runner).Run(test)
        Finally
            ' The domain is unloaded in Finally, so a failing test leaves no domain behind.
            AppDomain.Unload(domain)
        End Try
        Return True
    End Function

    Private Class Runner
        Inherits MarshalByRefObject
        Public Sub Run(ByVal test As String)
            Try
                ' The public test method is looked up by name and run on a fresh instance. Its own
                ' call to InProgramFolder now finds the separator and returns False.
                GetType(LoggingTests).GetMethod(test).Invoke(New LoggingTests, Nothing)
            Catch ex As TargetInvocationException
                ' The reflection wrapper is dropped, so the failure reported in the calling domain
                ' is the test's own message.
                Throw New Exception(ex.InnerException.Message)
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Runs the call, which shows a modal form; once that form is up, reads it and closes it.
    ''' A failure while reading is thrown once the call has returned.
    ''' </summary>
    Private Shared Sub WhileShown(ByVal formName As String, ByVal showing As Action, ByVal read As Action(Of Form))
        Dim shown As Form = Nothing, failure As Exception = Nothing
        ' The timer polls every 100 ms, ticking inside the modal loop that showing starts.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                shown = Application.OpenForms(formName)
                If shown Is Nothing Then Exit Sub
                ' The timer stops before reading, so no later tick handles the same form again
                ' while it closes.
                timer.Stop()
                Try
                    read(shown)
                Catch ex As Exception
                    failure = ex
                End Try
                ' The form is closed even when reading failed, so showing can return.
                shown.Close()
            End Sub
        timer.Start()
        showing()
        timer.Dispose()
        ' This fails when the call returned without ever showing the named form.
        Assert.NotNull(shown)
        If failure IsNot Nothing Then Throw failure
    End Sub

    Private Shared Function NewFiles(ByVal before As String()) As String()
        ' A missing Logs folder gives an empty array. Files are compared by full path with those
        ' present before.
        Return If(Directory.Exists(LogFolder), Directory.GetFiles(LogFolder).Except(before).ToArray(), {})
    End Function

    <Fact>
    Public Sub HandleErrorShowsTheReportAndWritesALogOfItsOwnHoldingTheMessage()
        If InProgramFolder() Then Return
        Dim before = NewFiles({})
        WhileShown("ExceptionReportForm", Sub() Call New ExceptionHandler().HandleError(New InvalidOperationException("Disk quota reached")), Sub(form) Return)
        WhileShown("ExceptionReportForm", Sub() Call New ExceptionHandler().HandleError(New InvalidOperationException("Disk full")), Sub(form) Return)

        ' Sorting by name follows the writing order, because the time in each name is written to
        ' the millisecond with leading zeros.
        Dim logs = NewFiles(before).OrderBy(Function(f) f).ToArray()
        Try
            ' Each error keeps a log of its own, named to the millisecond with leading zeros.
            Assert.Equal(2, logs.Length)
            Assert.All(logs, Sub(log) Assert.Matches("Exception \d{4}-\d{1,2}-\d{1,2} \d{6}\.\d{3}\.xml$", log))
            Assert.Contains("<Message>Disk quota reached</Message>", File.ReadAllText(logs(0)))
            Assert.Contains("<Message>Disk full</Message>", File.ReadAllText(logs(1)))
        Finally
            ' Each log this test wrote is deleted even when an assertion fails.
            Array.ForEach(logs, AddressOf File.Delete)
        End Try
    End Sub

    <Fact>
    Public Sub HandleErrorWithAFormShowsTheMessageSplitIntoLines()
        If InProgramFolder() Then Return
        Dim message As String = Nothing
        Using owner As New Form
            owner.Show()
            WhileShown("MessageBoxForm", Sub() Call New ExceptionHandler().HandleError(owner, New IOException("The disk is full. Free some space.", New Exception("No room."))),
                       Sub(form) message = CType(form, MessageBoxForm).Message)
        End Using
        ' The message is broken after the first sentence, with the leading space kept. The inner
        ' exception's message follows on its own line, and three empty lines end it.
        Assert.Equal({"The disk is full.", " Free some space.", "No room.", "", "", ""}, message.Split({vbNewLine}, StringSplitOptions.None))
    End Sub

    <Fact>
    Public Sub SaveDebugInfoLeavesTheTextOnDisk()
        If InProgramFolder() Then Return
        Dim before = NewFiles({})
        ' Both calls append to one file, each text followed by a newline, so only one new file
        ' appears.
        Call New BelrirelException().SaveDebugInfo("ReportData failed: row 7")
        Call New BelrirelException().SaveDebugInfo("ReportData failed: row 8")

        Dim saved = Assert.Single(NewFiles(before))
        Try
            Assert.Equal("ReportData failed: row 7" & Environment.NewLine & "ReportData failed: row 8" & Environment.NewLine, File.ReadAllText(saved))
        Finally
            File.Delete(saved)
        End Try
    End Sub

    <Fact>
    Public Sub AdvancedMessageBoxShowsTheDetailsAndItsOkButtonCloses()
        Dim details As String = Nothing
        Using box As New AdvancedMessageBox With {.Exception = New GenericException With {.Message = "Disk full", .StackTrace = "at Reports.Save()", .TargetSite = "Void Save()"}}
            WhileShown("AdvancedMessageBox", Sub() box.ShowDialog(),
                       Sub(form)
                           details = form.Controls.Find("DetailedInformationRichTextBox", True).Single().Text
                           CType(form.Controls.Find("OkButton", True).Single(), Button).PerformClick()
                           ' OK hides the box while it is still being read.
                           Assert.False(form.Visible)
                       End Sub)
        End Using
        Assert.Contains("Disk full", details)
        Assert.Contains("at Reports.Save()", details)
        Assert.Contains("Void Save()", details)
    End Sub

    ''' <summary>
    ''' The report goes through the mail server that the settings name; a one-message SMTP
    ''' listener on this machine stands in for it.
    ''' </summary>
    <Fact>
    Public Sub EmailButtonSendsTheReportThroughTheServerInTheSettings()
        ' Port 0 lets the system choose a free port, which is read back for the settings.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' This is a minimal SMTP server. It greets with 220, answers each command with 250, and
        ' answers DATA with 354, collecting lines up to a lone ".". It stops on QUIT or when the
        ' stream ends.
        Dim received = Task.Run(Function()
                                    Using client = listener.AcceptTcpClient(), stream = client.GetStream(),
                                          reader As New StreamReader(stream), writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                        Dim data As New Text.StringBuilder
                                        writer.WriteLine("220 localhost")
                                        Do
                                            Dim line = reader.ReadLine()
                                            If line Is Nothing OrElse line.StartsWith("QUIT") Then Exit Do
                                            If line.StartsWith("DATA") Then
                                                writer.WriteLine("354 go on")
                                                Do
                                                    line = reader.ReadLine()
                                                    If line = "." Then Exit Do
                                                    data.AppendLine(line)
                                                Loop
                                            End If
                                            writer.WriteLine("250 OK")
                                        Loop
                                        writer.WriteLine("221 bye")
                                        Return data.ToString()
                                    End Using
                                End Function)
        ' The library's settings object is reached by reflection through its type name. Its server
        ' and port are then pointed at the listener.
        Dim settings As Object = GetType(ExceptionHandler).Assembly.GetType("Belrirel.Libraries.Logging.My.MySettings").GetProperty("Default").GetValue(Nothing)
        settings("SmtpServer") = "localhost"
        settings("SmtpPort") = CType(listener.LocalEndpoint, IPEndPoint).Port
        Try
            Using report As New ExceptionReportForm(True, New GenericException With {.Message = "Disk quota reached"})
                ' The button's private click handler is called directly, with no window shown.
                GetType(ExceptionReportForm).GetMethod("EmailExceptionReportButton_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(report, {Nothing, EventArgs.Empty})
            End Using
            ' The test waits up to ten seconds for the listener to receive the message.
            Assert.True(received.Wait(10000))
            Assert.Contains("Disk quota reached", received.Result)
        Finally
            ' Reload drops the changed server and port, so later tests read the stored settings.
            settings.Reload()
            listener.Stop()
        End Try
    End Sub

End Class
