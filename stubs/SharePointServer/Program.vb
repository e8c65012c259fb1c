' Stand-in for a SharePoint server's Webs and Lists web services: a console program that serves
' SoapServer on 127.0.0.1 until it is stopped (Ctrl+C).
Module Program

    ''' <summary>
    ''' Arguments: port, data file. For example: SharePointServer.exe 8080 SampleSite.xml
    ''' </summary>
    Sub Main(ByVal args() As String)
        If args.Length < 2 Then
            Console.WriteLine("Usage: SharePointServer <port> <data file>")
            Environment.Exit(1)
        End If
        Dim objServer As New SoapServer(CInt(args(0)), args(1))
        objServer.Start()
        Console.WriteLine("SharePoint stand-in listening on http://127.0.0.1:" & args(0) & "/ (Ctrl+C stops it)")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
