' Stand-in for the licence server reached through CreateObject("Microsoft.XMLHTTP") by
' fLicense.fncActivateLicense. There is no licence server here: every request is refused, so
' activation never succeeds.
Imports System.Runtime.InteropServices

Namespace MSXML

    <ProgId("Microsoft.XMLHTTP")>
    Public Class XMLHTTP
        Public readyState As Integer
        Public responseText As String = ""

        Public Sub open(ByVal strMethod As String, ByVal strURL As String, ByVal blnAsync As Boolean)
            readyState = 1
        End Sub

        Public Sub send()
            responseText = "RegistrationRefused"
            readyState = 4
        End Sub
    End Class

End Namespace
