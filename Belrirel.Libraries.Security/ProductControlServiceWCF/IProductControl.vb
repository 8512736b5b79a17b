' Declares the client-side WCF contract for a remote product-control service that activates,
' validates and licenses products. Each operation appears twice. One form is a synchronous method.
' The other is an asynchronous Begin/End pair in the .NET Asynchronous Programming Model, and both
' forms share the same SOAP Action and ReplyAction, so the wire messages are identical. A caller
' either invokes the synchronous method, or calls Begin with a callback and later passes the
' returned IAsyncResult to the matching End to obtain the result. Replies come back only as plain
' String or Boolean values, so any structure inside them is left for callers to interpret.
Option Strict On
Option Explicit On


Namespace ProductControlServiceWCF
    
    ''' <summary>
    ''' ConfigurationName is the name that a client endpoint's contract setting in the application
    ''' configuration must match for a proxy or channel to bind to this interface.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ProductControlServiceWCF.IProductControl"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Interface IProductControl
        
        ''' <summary>
        ''' Activate sends six free-form strings and returns the service's reply as text; the
        ''' contract imposes no format or validation on any of them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IProductControl/Activate", ReplyAction:="http://tempuri.org/IProductControl/ActivateResponse")>  _
        Function Activate(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String) As String
        
        ''' <summary>
        ''' AsyncPattern:=True makes WCF treat this Begin method and the End method with the same
        ''' base name as a single operation, the asynchronous form of Activate; the trailing
        ''' callback and asyncState parameters are not sent in the message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IProductControl/Activate", ReplyAction:="http://tempuri.org/IProductControl/ActivateResponse")>  _
        Function BeginActivate(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' End methods carry no attribute because WCF pairs them with their Begin method by name;
        ''' it must receive the IAsyncResult returned by BeginActivate, and it waits for the reply
        ''' if that has not arrived yet.
        ''' </summary>
        Function EndActivate(ByVal result As System.IAsyncResult) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IProductControl/Validate", ReplyAction:="http://tempuri.org/IProductControl/ValidateResponse")>  _
        Function Validate(ByVal activationCode As String, ByVal clientId As String, ByVal serialNumber As String) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IProductControl/Validate", ReplyAction:="http://tempuri.org/IProductControl/ValidateResponse")>  _
        Function BeginValidate(ByVal activationCode As String, ByVal clientId As String, ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndValidate(ByVal result As System.IAsyncResult) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IProductControl/SendActivationCodeEmail", ReplyAction:="http://tempuri.org/IProductControl/SendActivationCodeEmailResponse")>  _
        Function SendActivationCodeEmail(ByVal serialNumber As String) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IProductControl/SendActivationCodeEmail", ReplyAction:="http://tempuri.org/IProductControl/SendActivationCodeEmailResponse")>  _
        Function BeginSendActivationCodeEmail(ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSendActivationCodeEmail(ByVal result As System.IAsyncResult) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IProductControl/GetActivationCode", ReplyAction:="http://tempuri.org/IProductControl/GetActivationCodeResponse")>  _
        Function GetActivationCode(ByVal serialNumber As String) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IProductControl/GetActivationCode", ReplyAction:="http://tempuri.org/IProductControl/GetActivationCodeResponse")>  _
        Function BeginGetActivationCode(ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndGetActivationCode(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' GenerateLicence takes yearSpan and maxUsers as strings while GenerateLicenceBatch takes
        ''' them as Integer, so code moving between the two must format or parse the values itself.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IProductControl/GenerateLicence", ReplyAction:="http://tempuri.org/IProductControl/GenerateLicenceResponse")>  _
        Function GenerateLicence(ByVal productName As String, ByVal yearSpan As String, ByVal maxUsers As String, ByVal emailAddress As String) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IProductControl/GenerateLicence", ReplyAction:="http://tempuri.org/IProductControl/GenerateLicenceResponse")>  _
        Function BeginGenerateLicence(ByVal productName As String, ByVal yearSpan As String, ByVal maxUsers As String, ByVal emailAddress As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndGenerateLicence(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' The whole batch comes back as one string, so a caller that separates individual results
        ''' depends on the service's reply format.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IProductControl/GenerateLicenceBatch", ReplyAction:="http://tempuri.org/IProductControl/GenerateLicenceBatchResponse")>  _
        Function GenerateLicenceBatch(ByVal productName As String, ByVal yearSpan As Integer, ByVal maxUsers As Integer, ByVal count As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IProductControl/GenerateLicenceBatch", ReplyAction:="http://tempuri.org/IProductControl/GenerateLicenceBatchResponse")>  _
        Function BeginGenerateLicenceBatch(ByVal productName As String, ByVal yearSpan As Integer, ByVal maxUsers As Integer, ByVal count As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndGenerateLicenceBatch(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' Availability takes no arguments and returns a Boolean, letting a caller probe the
        ''' service before other calls; a failed connection surfaces as a WCF communication
        ''' exception rather than as False.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IProductControl/Availability", ReplyAction:="http://tempuri.org/IProductControl/AvailabilityResponse")>  _
        Function Availability() As Boolean
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IProductControl/Availability", ReplyAction:="http://tempuri.org/IProductControl/AvailabilityResponse")>  _
        Function BeginAvailability(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' As with the other End methods, the result must come from BeginAvailability on the same
        ''' channel.
        ''' </summary>
        Function EndAvailability(ByVal result As System.IAsyncResult) As Boolean
    End Interface
    
End Namespace
