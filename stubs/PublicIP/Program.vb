' Stands in for the public-IP lookup service that GoodLAN asks for this host's public address
' (the PublicIPURL setting). It answers each GET with the IP address of the client that asked,
' as plain text.
Module Program

    Sub Main(Args As String())
        Dim Prefix As String = If(Args.Length > 0, Args(0), "http://127.0.0.1:8080/")
        Dim Listener As New System.Net.HttpListener
        Listener.Prefixes.Add(Prefix)
        Listener.Start()
        Console.WriteLine("Public IP stand-in listening on " & Prefix)
        Do
            Dim Context As System.Net.HttpListenerContext = Listener.GetContext()
            Dim Answer As Byte() = Text.Encoding.ASCII.GetBytes(Context.Request.RemoteEndPoint.Address.ToString)
            Context.Response.ContentType = "text/plain"
            Context.Response.OutputStream.Write(Answer, 0, Answer.Length)
            Context.Response.Close()
        Loop
    End Sub

End Module
