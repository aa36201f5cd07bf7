' Stand-in for the web service that tells a machine its external address, which no machine here
' reaches. EM.GetExternalIp reads the service's address from the setting ExternalIpUrl. This listens
' on 127.0.0.1 at the port given as its argument and answers each request with the caller's own
' address, taken from the request.
Module CheckIp
    Sub Main(ByVal args() As String)
        Dim listener As New Net.HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("CheckIp stand-in listening on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim context As Net.HttpListenerContext = listener.GetContext()
            Dim bytPage() As Byte = Text.Encoding.ASCII.GetBytes("<html><head><title>Current IP Check</title></head><body>Current IP Address: " &
                                                                 context.Request.RemoteEndPoint.Address.ToString() & "</body></html>")
            context.Response.ContentType = "text/html"
            context.Response.OutputStream.Write(bytPage, 0, bytPage.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
