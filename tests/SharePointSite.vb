Imports System.Net
Imports System.Reflection

''' <summary>
''' The SharePoint stand-in (stubs/SharePointServer) serving SampleSite.xml on a free loopback port
''' for the time of one test; strBase is its root URL. Also what the manager's window tests share.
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

    ''' <summary>Raises what a click raises on a control of a form that is not shown.</summary>
    Public Shared Sub Click(ByVal ctl As Control, ByVal e As EventArgs, ByVal ParamArray strMethods() As String)
        For Each strMethod As String In strMethods
            ctl.GetType.GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
        Next
    End Sub

    Protected Shared Function Cell(ByVal fps As AxFPUSpreadADO.AxfpSpread, ByVal intCol As Integer, ByVal intRow As Integer) As String
        Dim objValue As Object = Nothing
        fps.GetText(intCol, intRow, objValue)
        Return objValue
    End Function

    ''' <summary>
    ''' Answers the next modal dialog of type T that opens on this thread: a timer running in the
    ''' dialog's message loop hands it to objAnswer, which ends it as a user would.
    ''' </summary>
    Public Shared Sub AnswerDialog(Of T As Form)(ByVal objAnswer As Action(Of T))
        Dim tmrWait As New Timer With {.Interval = 50}
        AddHandler tmrWait.Tick, Sub()
                                     Dim frm As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                     If frm Is Nothing Then Exit Sub
                                     tmrWait.Dispose()
                                     objAnswer(frm)
                                 End Sub
        tmrWait.Start()
    End Sub
End Class
