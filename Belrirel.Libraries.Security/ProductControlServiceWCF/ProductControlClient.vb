' Wraps the IProductControl service contract in a client that offers each of its seven operations
' (Activate, Validate, SendActivationCodeEmail, GetActivationCode, GenerateLicence,
' GenerateLicenceBatch, Availability) in three forms: a blocking call, a Begin/End pair, and an
' XAsync method that reports back through an XCompleted event. The blocking and Begin/End members
' pass straight through to the channel that ClientBase supplies. The XAsync path runs through
' ClientBase.InvokeAsync. XAsync packs the arguments into an Object array, OnBeginX unpacks them
' by position and calls BeginX, OnEndX calls EndX and wraps the return value in a one-element
' array, and OnXCompleted turns the resulting InvokeAsyncCompletedEventArgs into the operation's
' own event arguments and raises the event. Apart from the channel and the event handlers, the
' only state is three delegate fields per operation, created on the first XAsync call and reused
' afterwards.
Option Strict On
Option Explicit On


Namespace ProductControlServiceWCF
    
    ''' <summary>
    ''' One instance holds one ClientBase channel that serves every operation below.
    ''' DebuggerStepThrough makes the debugger step over these members rather than into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ProductControlClient
        Inherits System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl)
        Implements Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl
        
        ''' <summary>
        ''' Stays Nothing until the first ActivateAsync call binds it to OnBeginActivate. From then
        ''' on the same delegate is handed to InvokeAsync as the step that unpacks the arguments and
        ''' starts the call.
        ''' </summary>
        Private onBeginActivateDelegate As BeginOperationDelegate
        
        ''' <summary>
        ''' Bound to OnEndActivate on the first ActivateAsync call. InvokeAsync calls it once the
        ''' reply is in, and stores the array it returns as the event's Results.
        ''' </summary>
        Private onEndActivateDelegate As EndOperationDelegate
        
        ''' <summary>
        ''' Bound to OnActivateCompleted on the first ActivateAsync call. InvokeAsync posts it with
        ''' an InvokeAsyncCompletedEventArgs as its state, and that cast in OnActivateCompleted
        ''' depends on this.
        ''' </summary>
        Private onActivateCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazy pattern as the Activate fields, filled by ValidateAsync and pointing at
        ''' OnBeginValidate, OnEndValidate and OnValidateCompleted.
        ''' </summary>
        Private onBeginValidateDelegate As BeginOperationDelegate
        
        Private onEndValidateDelegate As EndOperationDelegate
        
        Private onValidateCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by SendActivationCodeEmailAsync on first use, following the same begin, end and
        ''' completed pattern.
        ''' </summary>
        Private onBeginSendActivationCodeEmailDelegate As BeginOperationDelegate
        
        Private onEndSendActivationCodeEmailDelegate As EndOperationDelegate
        
        Private onSendActivationCodeEmailCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by GetActivationCodeAsync on first use, following the same begin, end and
        ''' completed pattern.
        ''' </summary>
        Private onBeginGetActivationCodeDelegate As BeginOperationDelegate
        
        Private onEndGetActivationCodeDelegate As EndOperationDelegate
        
        Private onGetActivationCodeCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by GenerateLicenceAsync on first use, following the same begin, end and completed
        ''' pattern.
        ''' </summary>
        Private onBeginGenerateLicenceDelegate As BeginOperationDelegate
        
        Private onEndGenerateLicenceDelegate As EndOperationDelegate
        
        Private onGenerateLicenceCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by GenerateLicenceBatchAsync on first use, following the same begin, end and
        ''' completed pattern.
        ''' </summary>
        Private onBeginGenerateLicenceBatchDelegate As BeginOperationDelegate
        
        Private onEndGenerateLicenceBatchDelegate As EndOperationDelegate
        
        Private onGenerateLicenceBatchCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by AvailabilityAsync on first use, following the same begin, end and completed
        ''' pattern.
        ''' </summary>
        Private onBeginAvailabilityDelegate As BeginOperationDelegate
        
        Private onEndAvailabilityDelegate As EndOperationDelegate
        
        Private onAvailabilityCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Takes binding and address from the endpoint that the application's configuration
        ''' declares for the IProductControl contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the configuration endpoint element whose name matches endpointConfigurationName,
        ''' and uses both its binding and its address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configuration endpoint but replaces its address with
        ''' remoteAddress, given as a URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, except the address arrives as an EndpointAddress object
        ''' rather than being parsed from text.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Reads no endpoint configuration. Binding and address come entirely from the caller, so
        ''' this overload works without any client section in the configuration file.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Each XxxCompleted event is raised once per matching XxxAsync call, from its
        ''' OnXxxCompleted method. Its arguments carry the server result, any exception (as Error),
        ''' the Cancelled flag and the caller's userState.
        ''' </summary>
        Public Event ActivateCompleted As System.EventHandler(Of ActivateCompletedEventArgs)
        
        Public Event ValidateCompleted As System.EventHandler(Of ValidateCompletedEventArgs)
        
        Public Event SendActivationCodeEmailCompleted As System.EventHandler(Of SendActivationCodeEmailCompletedEventArgs)
        
        Public Event GetActivationCodeCompleted As System.EventHandler(Of GetActivationCodeCompletedEventArgs)
        
        Public Event GenerateLicenceCompleted As System.EventHandler(Of GenerateLicenceCompletedEventArgs)
        
        Public Event GenerateLicenceBatchCompleted As System.EventHandler(Of GenerateLicenceBatchCompletedEventArgs)
        
        Public Event AvailabilityCompleted As System.EventHandler(Of AvailabilityCompletedEventArgs)
        
        ''' <summary>
        ''' Blocks until the service replies and returns its string unchanged. The six strings
        ''' travel in exactly this order, and the first use of MyBase.Channel makes ClientBase
        ''' create and open the channel.
        ''' </summary>
        Public Function Activate(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String) As String Implements IProductControl.Activate
            Return MyBase.Channel.Activate(serialNumber, clientId, licencee, institution, email, product)
        End Function
        
        ''' <summary>
        ''' Starts Activate without blocking. The returned IAsyncResult must later be passed to
        ''' EndActivate on this same client to get the string, and EditorBrowsable Advanced keeps
        ''' the method out of default IntelliSense listings.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginActivate(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IProductControl.BeginActivate
            Return MyBase.Channel.BeginActivate(serialNumber, clientId, licencee, institution, email, product, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes a BeginActivate call. It blocks if the reply has not arrived yet and throws
        ''' any error the call produced, so callers wrap it rather than BeginActivate in their error
        ''' handling.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndActivate(ByVal result As System.IAsyncResult) As String Implements IProductControl.EndActivate
            Return MyBase.Channel.EndActivate(result)
        End Function
        
        ''' <summary>
        ''' Reads the arguments back by position from the array that ActivateAsync builds: 0
        ''' serialNumber, 1 clientId, 2 licencee, 3 institution, 4 email, 5 product. Every entry is
        ''' a String, so reordering either side compiles fine but sends values to the wrong
        ''' parameters.
        ''' </summary>
        Private Function OnBeginActivate(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim serialNumber As String = CType(inValues(0),String)
            Dim clientId As String = CType(inValues(1),String)
            Dim licencee As String = CType(inValues(2),String)
            Dim institution As String = CType(inValues(3),String)
            Dim email As String = CType(inValues(4),String)
            Dim product As String = CType(inValues(5),String)
            Return Me.BeginActivate(serialNumber, clientId, licencee, institution, email, product, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Turns the single string reply into a one-element array, for example {"result"}, because
        ''' InvokeAsync expects an Object array as Results. If EndActivate throws, InvokeAsync
        ''' records the exception as Error instead of passing it up.
        ''' </summary>
        Private Function OnEndActivate(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndActivate(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' Runs through the synchronization context captured when ActivateAsync was called, so in a
        ''' UI application handlers run on the UI thread. Testing the event's backing field first
        ''' skips the cast and the argument object when nobody has subscribed, and the result is
        ''' then simply dropped.
        ''' </summary>
        Private Sub OnActivateCompleted(ByVal state As Object)
            If (Not (Me.ActivateCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs)
                RaiseEvent ActivateCompleted(Me, New ActivateCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers of concurrent calls cannot tell them apart by
        ''' UserState.
        ''' </summary>
        Public Sub ActivateAsync(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String)
            Me.ActivateAsync(serialNumber, clientId, licencee, institution, email, product, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome arrives only through ActivateCompleted. The delegates are
        ''' created only when still Nothing, so repeated calls reuse them, and userState comes back
        ''' unchanged as the event's UserState for matching replies to requests.
        ''' </summary>
        Public Sub ActivateAsync(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String, ByVal userState As Object)
            If (Me.onBeginActivateDelegate Is Nothing) Then
                Me.onBeginActivateDelegate = AddressOf Me.OnBeginActivate
            End If
            If (Me.onEndActivateDelegate Is Nothing) Then
                Me.onEndActivateDelegate = AddressOf Me.OnEndActivate
            End If
            If (Me.onActivateCompletedDelegate Is Nothing) Then
                Me.onActivateCompletedDelegate = AddressOf Me.OnActivateCompleted
            End If
            MyBase.InvokeAsync(Me.onBeginActivateDelegate, New Object() {serialNumber, clientId, licencee, institution, email, product}, Me.onEndActivateDelegate, Me.onActivateCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Blocking call whose parameter order is activationCode, clientId, serialNumber.
        ''' serialNumber comes last here but first in Activate, and since all three are strings a
        ''' mix-up is not caught at compile time.
        ''' </summary>
        Public Function Validate(ByVal activationCode As String, ByVal clientId As String, ByVal serialNumber As String) As String Implements IProductControl.Validate
            Return MyBase.Channel.Validate(activationCode, clientId, serialNumber)
        End Function
        
        ''' <summary>
        ''' Starts Validate without blocking. Finish it by passing the returned IAsyncResult to
        ''' EndValidate on this client.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginValidate(ByVal activationCode As String, ByVal clientId As String, ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IProductControl.BeginValidate
            Return MyBase.Channel.BeginValidate(activationCode, clientId, serialNumber, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the Validate reply is in, then returns it or throws the call's error.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndValidate(ByVal result As System.IAsyncResult) As String Implements IProductControl.EndValidate
            Return MyBase.Channel.EndValidate(result)
        End Function
        
        ''' <summary>
        ''' Position order must match the array in ValidateAsync: 0 activationCode, 1 clientId, 2
        ''' serialNumber.
        ''' </summary>
        Private Function OnBeginValidate(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim activationCode As String = CType(inValues(0),String)
            Dim clientId As String = CType(inValues(1),String)
            Dim serialNumber As String = CType(inValues(2),String)
            Return Me.BeginValidate(activationCode, clientId, serialNumber, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Wraps the Validate string as the single entry of Results.
        ''' </summary>
        Private Function OnEndValidate(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndValidate(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' Raised on the captured context, like OnActivateCompleted, and skipped entirely when
        ''' ValidateCompleted has no handler.
        ''' </summary>
        Private Sub OnValidateCompleted(ByVal state As Object)
            If (Not (Me.ValidateCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs)
                RaiseEvent ValidateCompleted(Me, New ValidateCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub ValidateAsync(ByVal activationCode As String, ByVal clientId As String, ByVal serialNumber As String)
            Me.ValidateAsync(activationCode, clientId, serialNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Fills the three Validate delegates on first use, then queues the call through
        ''' InvokeAsync and returns without waiting.
        ''' </summary>
        Public Sub ValidateAsync(ByVal activationCode As String, ByVal clientId As String, ByVal serialNumber As String, ByVal userState As Object)
            If (Me.onBeginValidateDelegate Is Nothing) Then
                Me.onBeginValidateDelegate = AddressOf Me.OnBeginValidate
            End If
            If (Me.onEndValidateDelegate Is Nothing) Then
                Me.onEndValidateDelegate = AddressOf Me.OnEndValidate
            End If
            If (Me.onValidateCompletedDelegate Is Nothing) Then
                Me.onValidateCompletedDelegate = AddressOf Me.OnValidateCompleted
            End If
            MyBase.InvokeAsync(Me.onBeginValidateDelegate, New Object() {activationCode, clientId, serialNumber}, Me.onEndValidateDelegate, Me.onValidateCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Sends one serial number and returns the service's string reply, blocking until it
        ''' arrives.
        ''' </summary>
        Public Function SendActivationCodeEmail(ByVal serialNumber As String) As String Implements IProductControl.SendActivationCodeEmail
            Return MyBase.Channel.SendActivationCodeEmail(serialNumber)
        End Function
        
        ''' <summary>
        ''' Non-blocking start of SendActivationCodeEmail. Its IAsyncResult goes to
        ''' EndSendActivationCodeEmail.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginSendActivationCodeEmail(ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IProductControl.BeginSendActivationCodeEmail
            Return MyBase.Channel.BeginSendActivationCodeEmail(serialNumber, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the SendActivationCodeEmail reply or throws the call's error, blocking if it is
        ''' still pending.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndSendActivationCodeEmail(ByVal result As System.IAsyncResult) As String Implements IProductControl.EndSendActivationCodeEmail
            Return MyBase.Channel.EndSendActivationCodeEmail(result)
        End Function
        
        ''' <summary>
        ''' The array from SendActivationCodeEmailAsync has a single entry, the serial number at
        ''' index 0.
        ''' </summary>
        Private Function OnBeginSendActivationCodeEmail(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim serialNumber As String = CType(inValues(0),String)
            Return Me.BeginSendActivationCodeEmail(serialNumber, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Wraps the single string reply as Results for InvokeAsync.
        ''' </summary>
        Private Function OnEndSendActivationCodeEmail(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndSendActivationCodeEmail(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' Raises SendActivationCodeEmailCompleted on the captured context, only when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnSendActivationCodeEmailCompleted(ByVal state As Object)
            If (Not (Me.SendActivationCodeEmailCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs)
                RaiseEvent SendActivationCodeEmailCompleted(Me, New SendActivationCodeEmailCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub SendActivationCodeEmailAsync(ByVal serialNumber As String)
            Me.SendActivationCodeEmailAsync(serialNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Fills its three delegates on first use and queues the call. The reply comes back through
        ''' SendActivationCodeEmailCompleted together with userState.
        ''' </summary>
        Public Sub SendActivationCodeEmailAsync(ByVal serialNumber As String, ByVal userState As Object)
            If (Me.onBeginSendActivationCodeEmailDelegate Is Nothing) Then
                Me.onBeginSendActivationCodeEmailDelegate = AddressOf Me.OnBeginSendActivationCodeEmail
            End If
            If (Me.onEndSendActivationCodeEmailDelegate Is Nothing) Then
                Me.onEndSendActivationCodeEmailDelegate = AddressOf Me.OnEndSendActivationCodeEmail
            End If
            If (Me.onSendActivationCodeEmailCompletedDelegate Is Nothing) Then
                Me.onSendActivationCodeEmailCompletedDelegate = AddressOf Me.OnSendActivationCodeEmailCompleted
            End If
            MyBase.InvokeAsync(Me.onBeginSendActivationCodeEmailDelegate, New Object() {serialNumber}, Me.onEndSendActivationCodeEmailDelegate, Me.onSendActivationCodeEmailCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Blocking request that sends one serial number and returns whatever string the service
        ''' answers with.
        ''' </summary>
        Public Function GetActivationCode(ByVal serialNumber As String) As String Implements IProductControl.GetActivationCode
            Return MyBase.Channel.GetActivationCode(serialNumber)
        End Function
        
        ''' <summary>
        ''' Non-blocking start of GetActivationCode. Its IAsyncResult goes to EndGetActivationCode.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginGetActivationCode(ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IProductControl.BeginGetActivationCode
            Return MyBase.Channel.BeginGetActivationCode(serialNumber, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the GetActivationCode reply is in, then returns it or throws the call's
        ''' error.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndGetActivationCode(ByVal result As System.IAsyncResult) As String Implements IProductControl.EndGetActivationCode
            Return MyBase.Channel.EndGetActivationCode(result)
        End Function
        
        ''' <summary>
        ''' Reads the serial number from index 0 of the one-entry array built by
        ''' GetActivationCodeAsync.
        ''' </summary>
        Private Function OnBeginGetActivationCode(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim serialNumber As String = CType(inValues(0),String)
            Return Me.BeginGetActivationCode(serialNumber, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Wraps the reply string as the only entry of Results.
        ''' </summary>
        Private Function OnEndGetActivationCode(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndGetActivationCode(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' Raises GetActivationCodeCompleted on the captured context, only when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnGetActivationCodeCompleted(ByVal state As Object)
            If (Not (Me.GetActivationCodeCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs)
                RaiseEvent GetActivationCodeCompleted(Me, New GetActivationCodeCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub GetActivationCodeAsync(ByVal serialNumber As String)
            Me.GetActivationCodeAsync(serialNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Fills its three delegates on first use and queues the call through InvokeAsync. The
        ''' method returns before the reply arrives.
        ''' </summary>
        Public Sub GetActivationCodeAsync(ByVal serialNumber As String, ByVal userState As Object)
            If (Me.onBeginGetActivationCodeDelegate Is Nothing) Then
                Me.onBeginGetActivationCodeDelegate = AddressOf Me.OnBeginGetActivationCode
            End If
            If (Me.onEndGetActivationCodeDelegate Is Nothing) Then
                Me.onEndGetActivationCodeDelegate = AddressOf Me.OnEndGetActivationCode
            End If
            If (Me.onGetActivationCodeCompletedDelegate Is Nothing) Then
                Me.onGetActivationCodeCompletedDelegate = AddressOf Me.OnGetActivationCodeCompleted
            End If
            MyBase.InvokeAsync(Me.onBeginGetActivationCodeDelegate, New Object() {serialNumber}, Me.onEndGetActivationCodeDelegate, Me.onGetActivationCodeCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Here yearSpan and maxUsers are strings, whereas GenerateLicenceBatch takes integers.
        ''' This client neither parses nor checks them, so whatever text is given is sent as is.
        ''' </summary>
        Public Function GenerateLicence(ByVal productName As String, ByVal yearSpan As String, ByVal maxUsers As String, ByVal emailAddress As String) As String Implements IProductControl.GenerateLicence
            Return MyBase.Channel.GenerateLicence(productName, yearSpan, maxUsers, emailAddress)
        End Function
        
        ''' <summary>
        ''' Non-blocking start of GenerateLicence. Finish it with EndGenerateLicence on the same
        ''' client.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginGenerateLicence(ByVal productName As String, ByVal yearSpan As String, ByVal maxUsers As String, ByVal emailAddress As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IProductControl.BeginGenerateLicence
            Return MyBase.Channel.BeginGenerateLicence(productName, yearSpan, maxUsers, emailAddress, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the GenerateLicence reply or throws its error, blocking if it is still pending.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndGenerateLicence(ByVal result As System.IAsyncResult) As String Implements IProductControl.EndGenerateLicence
            Return MyBase.Channel.EndGenerateLicence(result)
        End Function
        
        ''' <summary>
        ''' Positions must match GenerateLicenceAsync: 0 productName, 1 yearSpan, 2 maxUsers, 3
        ''' emailAddress. All are strings, so an order slip would not be caught when compiling.
        ''' </summary>
        Private Function OnBeginGenerateLicence(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim productName As String = CType(inValues(0),String)
            Dim yearSpan As String = CType(inValues(1),String)
            Dim maxUsers As String = CType(inValues(2),String)
            Dim emailAddress As String = CType(inValues(3),String)
            Return Me.BeginGenerateLicence(productName, yearSpan, maxUsers, emailAddress, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Wraps the single GenerateLicence reply as Results.
        ''' </summary>
        Private Function OnEndGenerateLicence(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndGenerateLicence(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' Raises GenerateLicenceCompleted on the captured context, only when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnGenerateLicenceCompleted(ByVal state As Object)
            If (Not (Me.GenerateLicenceCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs)
                RaiseEvent GenerateLicenceCompleted(Me, New GenerateLicenceCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub GenerateLicenceAsync(ByVal productName As String, ByVal yearSpan As String, ByVal maxUsers As String, ByVal emailAddress As String)
            Me.GenerateLicenceAsync(productName, yearSpan, maxUsers, emailAddress, Nothing)
        End Sub
        
        ''' <summary>
        ''' Fills its three delegates on first use, packs the four strings in the order
        ''' OnBeginGenerateLicence reads them, and queues the call.
        ''' </summary>
        Public Sub GenerateLicenceAsync(ByVal productName As String, ByVal yearSpan As String, ByVal maxUsers As String, ByVal emailAddress As String, ByVal userState As Object)
            If (Me.onBeginGenerateLicenceDelegate Is Nothing) Then
                Me.onBeginGenerateLicenceDelegate = AddressOf Me.OnBeginGenerateLicence
            End If
            If (Me.onEndGenerateLicenceDelegate Is Nothing) Then
                Me.onEndGenerateLicenceDelegate = AddressOf Me.OnEndGenerateLicence
            End If
            If (Me.onGenerateLicenceCompletedDelegate Is Nothing) Then
                Me.onGenerateLicenceCompletedDelegate = AddressOf Me.OnGenerateLicenceCompleted
            End If
            MyBase.InvokeAsync(Me.onBeginGenerateLicenceDelegate, New Object() {productName, yearSpan, maxUsers, emailAddress}, Me.onEndGenerateLicenceDelegate, Me.onGenerateLicenceCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Unlike GenerateLicence, the numeric arguments are integers here, and count is sent
        ''' alongside them. The reply is a single string.
        ''' </summary>
        Public Function GenerateLicenceBatch(ByVal productName As String, ByVal yearSpan As Integer, ByVal maxUsers As Integer, ByVal count As Integer) As String Implements IProductControl.GenerateLicenceBatch
            Return MyBase.Channel.GenerateLicenceBatch(productName, yearSpan, maxUsers, count)
        End Function
        
        ''' <summary>
        ''' Non-blocking start of GenerateLicenceBatch. Its IAsyncResult goes to
        ''' EndGenerateLicenceBatch.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginGenerateLicenceBatch(ByVal productName As String, ByVal yearSpan As Integer, ByVal maxUsers As Integer, ByVal count As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IProductControl.BeginGenerateLicenceBatch
            Return MyBase.Channel.BeginGenerateLicenceBatch(productName, yearSpan, maxUsers, count, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the batch reply is in, then returns the string or throws the call's error.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndGenerateLicenceBatch(ByVal result As System.IAsyncResult) As String Implements IProductControl.EndGenerateLicenceBatch
            Return MyBase.Channel.EndGenerateLicenceBatch(result)
        End Function
        
        ''' <summary>
        ''' The integers arrive boxed in the Object array, and Option Strict demands the explicit
        ''' CType to unbox them. For example, GenerateLicenceBatchAsync("P", 2, 5, 10) builds {"P",
        ''' 2, 5, 10}, and this method reads back yearSpan 2, maxUsers 5 and count 10.
        ''' </summary>
        Private Function OnBeginGenerateLicenceBatch(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim productName As String = CType(inValues(0),String)
            Dim yearSpan As Integer = CType(inValues(1),Integer)
            Dim maxUsers As Integer = CType(inValues(2),Integer)
            Dim count As Integer = CType(inValues(3),Integer)
            Return Me.BeginGenerateLicenceBatch(productName, yearSpan, maxUsers, count, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Wraps the single batch reply string as Results.
        ''' </summary>
        Private Function OnEndGenerateLicenceBatch(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndGenerateLicenceBatch(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' Raises GenerateLicenceBatchCompleted on the captured context, only when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnGenerateLicenceBatchCompleted(ByVal state As Object)
            If (Not (Me.GenerateLicenceBatchCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs)
                RaiseEvent GenerateLicenceBatchCompleted(Me, New GenerateLicenceBatchCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub GenerateLicenceBatchAsync(ByVal productName As String, ByVal yearSpan As Integer, ByVal maxUsers As Integer, ByVal count As Integer)
            Me.GenerateLicenceBatchAsync(productName, yearSpan, maxUsers, count, Nothing)
        End Sub
        
        ''' <summary>
        ''' Fills its three delegates on first use, then boxes the three integers into the Object
        ''' array in the order OnBeginGenerateLicenceBatch unpacks them.
        ''' </summary>
        Public Sub GenerateLicenceBatchAsync(ByVal productName As String, ByVal yearSpan As Integer, ByVal maxUsers As Integer, ByVal count As Integer, ByVal userState As Object)
            If (Me.onBeginGenerateLicenceBatchDelegate Is Nothing) Then
                Me.onBeginGenerateLicenceBatchDelegate = AddressOf Me.OnBeginGenerateLicenceBatch
            End If
            If (Me.onEndGenerateLicenceBatchDelegate Is Nothing) Then
                Me.onEndGenerateLicenceBatchDelegate = AddressOf Me.OnEndGenerateLicenceBatch
            End If
            If (Me.onGenerateLicenceBatchCompletedDelegate Is Nothing) Then
                Me.onGenerateLicenceBatchCompletedDelegate = AddressOf Me.OnGenerateLicenceBatchCompleted
            End If
            MyBase.InvokeAsync(Me.onBeginGenerateLicenceBatchDelegate, New Object() {productName, yearSpan, maxUsers, count}, Me.onEndGenerateLicenceBatchDelegate, Me.onGenerateLicenceBatchCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' The only operation with no arguments and a Boolean reply. It blocks until the service
        ''' answers, and a failed call throws rather than returning False.
        ''' </summary>
        Public Function Availability() As Boolean Implements IProductControl.Availability
            Return MyBase.Channel.Availability
        End Function
        
        ''' <summary>
        ''' Non-blocking start of Availability. Its IAsyncResult goes to EndAvailability.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginAvailability(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IProductControl.BeginAvailability
            Return MyBase.Channel.BeginAvailability(callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the Boolean reply or throws the call's error, blocking if it is still pending.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndAvailability(ByVal result As System.IAsyncResult) As Boolean Implements IProductControl.EndAvailability
            Return MyBase.Channel.EndAvailability(result)
        End Function
        
        ''' <summary>
        ''' inValues is Nothing here because AvailabilityAsync passes Nothing, so this method must
        ''' never index it.
        ''' </summary>
        Private Function OnBeginAvailability(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginAvailability(callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The Boolean is boxed into a one-element array, for example {True}, so it fits the same
        ''' Results shape as the string operations.
        ''' </summary>
        Private Function OnEndAvailability(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As Boolean = Me.EndAvailability(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' Raises AvailabilityCompleted on the captured context, only when a handler is attached.
        ''' </summary>
        Private Sub OnAvailabilityCompleted(ByVal state As Object)
            If (Not (Me.AvailabilityCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Belrirel.Libraries.Security.ProductControlServiceWCF.IProductControl).InvokeAsyncCompletedEventArgs)
                RaiseEvent AvailabilityCompleted(Me, New AvailabilityCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub AvailabilityAsync()
            Me.AvailabilityAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Fills its three delegates on first use, then queues the call with Nothing as the
        ''' argument array, which OnBeginAvailability ignores.
        ''' </summary>
        Public Sub AvailabilityAsync(ByVal userState As Object)
            If (Me.onBeginAvailabilityDelegate Is Nothing) Then
                Me.onBeginAvailabilityDelegate = AddressOf Me.OnBeginAvailability
            End If
            If (Me.onEndAvailabilityDelegate Is Nothing) Then
                Me.onEndAvailabilityDelegate = AddressOf Me.OnEndAvailability
            End If
            If (Me.onAvailabilityCompletedDelegate Is Nothing) Then
                Me.onAvailabilityCompletedDelegate = AddressOf Me.OnAvailabilityCompleted
            End If
            MyBase.InvokeAsync(Me.onBeginAvailabilityDelegate, Nothing, Me.onEndAvailabilityDelegate, Me.onAvailabilityCompletedDelegate, userState)
        End Sub
    End Class
End Namespace
