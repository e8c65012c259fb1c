''' <summary>
''' Supplies a TLS certificate validation callback that approves a server certificate only when the
''' policy check reported no errors, ignoring sender and chain.
''' </summary>
Public Class CertificateOverride

    Function RemoteCertificateValidationCallback(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, sslPolicyErrors As Net.Security.SslPolicyErrors) As Boolean
        ' accept only certificates without policy errors
        Return sslPolicyErrors = Net.Security.SslPolicyErrors.None
    End Function

End Class
