Imports System.Net

''' <summary>
''' The SharePoint stand-in (stubs/SharePointServer) serving SampleSite.xml on a free loopback port
''' for the time of one test; strBase is its root URL.
''' </summary>
Public MustInherit Class SharePointSite
    Implements IDisposable

    Protected objServer As SharePointServer.SoapServer
    Protected strBase As String

    Protected Sub New()
        Dim objPort As New Sockets.TcpListener(IPAddress.Loopback, 0)
        objPort.Start()
        Dim intPort As Integer = CType(objPort.LocalEndpoint, IPEndPoint).Port
        objPort.Stop()
        objServer = New SharePointServer.SoapServer(intPort, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleSite.xml"))
        objServer.Start()
        strBase = "http://127.0.0.1:" & intPort
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        objServer.Stop()
    End Sub
End Class
