Imports System.ServiceModel
Imports System.Threading
Imports MelleLio.WsHelpDesk.Proxy

''' <summary>
''' Starts the stand-ins for the HelpDesk web service and the SMS gateway at the addresses in the
''' site's web.config. Arguments: web.config, the users' data file, the file for the SMS messages.
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        Dim config As XDocument = XDocument.Load(args(0))
        Dim serviceAddress As String = config...<client>.<endpoint>.@address
        Dim smsAddress As String = (From setting In config...<appSettings>.<add> Where setting.@key = "SmsGatewayUrl").First().@value
        Dim host As New ServiceHost(New AuthenticationService(args(1)), New Uri(serviceAddress))
        host.AddServiceEndpoint(GetType(IAuthentication), New BasicHttpBinding(), "")
        host.Open()
        Dim gateway As New Thread(Sub() SmsGateway.Run(smsAddress, args(2)))
        gateway.Start()
        Console.WriteLine("HelpDesk service at " & serviceAddress & ", SMS gateway at " & smsAddress)
    End Sub

End Module
