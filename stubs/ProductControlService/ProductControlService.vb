' Stand-in for the licence service that the security library's ProductControlClient calls: a basic
' HTTP service on this machine that refuses every activation. Only Activate, the one operation the program calls.
Imports System.ServiceModel

<ServiceContract()>
Public Interface IProductControl

    <OperationContract(Action:="http://tempuri.org/IProductControl/Activate", ReplyAction:="http://tempuri.org/IProductControl/ActivateResponse")>
    Function Activate(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String) As String

End Interface

Public Class ProductControl
    Implements IProductControl

    Public Function Activate(ByVal serialNumber As String, ByVal clientId As String, ByVal licencee As String, ByVal institution As String, ByVal email As String, ByVal product As String) As String Implements IProductControl.Activate
        Return "error: licence does not exist"
    End Function

End Class

Public Module Program

    ''' <summary>
    ''' Opens the service at the address; closing the returned host stops it.
    ''' </summary>
    Public Function Start(ByVal address As String) As ServiceHost
        Dim host As New ServiceHost(GetType(ProductControl), New Uri(address))
        host.AddServiceEndpoint(GetType(IProductControl), New BasicHttpBinding(), "")
        host.Open()
        Return host
    End Function

    ''' <summary>
    ''' ProductControlService.exe [address]; without one, the address the client's setting gives.
    ''' </summary>
    Public Sub Main(ByVal args As String())
        Dim host = Start(If(args.Length > 0, args(0), Belrirel.Libraries.Security.My.MySettings.Default.ProductControlServiceAddress))
        Console.WriteLine("Refusing every activation at {0}. Press Enter to stop.", host.BaseAddresses(0))
        Console.ReadLine()
        host.Close()
    End Sub

End Module
