Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Belrirel.Libraries.Security
Imports Xunit

''' <summary>
''' Drives ActivationForm through Licensing.ShowActivationForm (run under xvfb-run). The licence
''' service address points at a free loopback port: nothing listens there unless a test starts
''' the stand-in on it.
''' </summary>
Public Class ActivationFormTests
    Implements IDisposable

    Private ReadOnly _address As String = String.Format("http://localhost:{0}/ProductControlService", FreePort())

    Public Sub New()
        Belrirel.Libraries.Security.My.MySettings.Default("ProductControlServiceAddress") = _address
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Belrirel.Libraries.Security.My.MySettings.Default.Reload()
    End Sub

    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>
    ''' Shows the form, runs the steps on it once it is up, closes it if they leave it open and
    ''' returns its ExitResult. A failing step closes the form and fails the test.
    ''' </summary>
    Private Shared Function Run(ByVal settings As String, ByVal steps As Action(Of Form)) As String
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                timer.Stop()
                Dim form = Application.OpenForms("ActivationForm")
                Try
                    steps(form)
                Catch ex As Exception
                    failure = ex
                End Try
                If Not form.IsDisposed Then form.Close()
            End Sub
        timer.Start()
        Dim result = ShowActivationForm("Recall", settings, "CLIENT-1")
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Return result
    End Function

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Sub Click(ByVal form As Form, ByVal name As String)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(Of Control)(form, name), {EventArgs.Empty})
    End Sub

    Private Shared Sub Fill(ByVal form As Form)
        Find(Of TextBox)(form, "LicenceeTextBox").Text = "Ann Lee"
        Find(Of TextBox)(form, "InstitutionTextBox").Text = "Hillside School"
        Find(Of TextBox)(form, "SerialNumberTextBox").Text = "SN-1"
    End Sub

    <Fact>
    Public Sub SkipAndCancelCloseTheFormWithTheirResults()
        Assert.Equal("skipped", Run("", Sub(form) Click(form, "OnlineSkipButtonLabel")))
        Assert.Equal("error: cancelled", Run("", Sub(form) Click(form, "OnlineCancelButtonLabel")))
    End Sub

    <Fact>
    Public Sub ActivateWithoutLicenseeMarksTheLicenseeBox()
        Dim result = Run("Licencee=|Institution=Hillside School @ AB1 2CD",
            Sub(form)
                Assert.Equal("AB1 2CD", Find(Of TextBox)(form, "PostcodeTextBox").Text)
                Find(Of TextBox)(form, "SerialNumberTextBox").Text = "SN-1"
                Click(form, "OnlineActivateButtonLabel")
                Assert.Equal(Drawing.Color.Red, Find(Of Panel)(form, "LicenceePanel").BackColor)
                Assert.Equal("Please enter your licensee name into the licensee name textbox!", Find(Of Label)(form, "InstructionLabel").Text)
                Assert.True(Find(Of Panel)(form, "OnlineActivationPanel").Enabled)
            End Sub)
        Assert.Null(result)
    End Sub

    <Fact>
    Public Sub WithNoServiceAnsweringTheOfflineCodeIsRefused()
        Dim result = Run("",
            Sub(form)
                Fill(form)
                Click(form, "OnlineActivateButtonLabel")
                Assert.True(Find(Of Panel)(form, "OfflineActivationPanel").Enabled)
                Assert.False(Find(Of Panel)(form, "OnlineActivationPanel").Enabled)
                Assert.EndsWith("SN-1" & vbNewLine & "CLIENT-1", Find(Of Label)(form, "ActivationDetailsLabel").Text)

                Click(form, "OfflineActivateButtonLabel")
                Assert.StartsWith("Please enter your Activation Code.", Find(Of Label)(form, "OfflineInstructionLabel").Text)
                Assert.Equal(Drawing.Color.Red, Find(Of Label)(form, "OfflineInstructionLabel").BackColor)

                Find(Of TextBox)(form, "ActivationCodeTextBox").Text = "ABCD-EFGH-IJKL"
                Click(form, "OfflineActivateButtonLabel")
                Assert.Equal("This activation code is invalid. Please contact Belrirel Research.", Find(Of Label)(form, "OfflineInstructionLabel").Text)
                Assert.Equal(Drawing.Color.Red, Find(Of Panel)(form, "ActivationCodePanel").BackColor)
                Assert.True(Find(Of Panel)(form, "OfflineActivationPanel").Enabled)
            End Sub)
        Assert.Null(result)
    End Sub

    <Fact>
    Public Sub TheStandInServiceRefusesAnOnlineActivation()
        ' Mono's ServiceHost leaves a TransactionScope on the thread that opens or closes it, and the
        ' database connections that the thread opens later join it. So the stand-in opens on a
        ' thread of its own and stays open until the test run ends.
        Dim starter As New Threading.Thread(Sub() ProductControlService.Program.Start(_address))
        starter.Start()
        starter.Join()
        Dim result = Run("",
            Sub(form)
                Fill(form)
                Click(form, "OnlineActivateButtonLabel")
                Dim instruction = Find(Of Label)(form, "InstructionLabel")
                ' The reply is in by now, but reaches the form only through its own thread.
                Threading.Thread.Sleep(3000)
                Assert.Equal(Drawing.Color.Transparent, instruction.BackColor)
                Dim waited = Stopwatch.StartNew()
                Do While instruction.BackColor <> Drawing.Color.Red AndAlso waited.Elapsed.TotalSeconds < 30
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Loop
                Assert.Equal("This serial number does not exist. Please contact Belrirel Research.", instruction.Text)
                Assert.Equal(Drawing.Color.Red, Find(Of Panel)(form, "SerialNumberPanel").BackColor)
                Assert.True(Find(Of Panel)(form, "OnlineActivationPanel").Enabled)
            End Sub)
        Assert.Null(result)
    End Sub

End Class
