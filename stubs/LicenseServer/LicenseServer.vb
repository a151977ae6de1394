' Stand-in for the licence server, which can't be had here. It listens on this machine at the
' address of the u_license setting (default http://localhost:8765/verify, or the first argument)
' and refuses every key with ERR_KEY, so no key ever passes the licence check.
Module LicenseServer

    Sub Main(ByVal args() As String)
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(If(args.Length > 0, args(0), "http://localhost:8765/"))
        listener.Start()
        Console.WriteLine("Licence stand-in refusing every key at " & listener.Prefixes(0))
        Do
            Dim context As Net.HttpListenerContext = listener.GetContext()
            Dim reply() As Byte = Text.Encoding.ASCII.GetBytes("ERR_KEY")
            context.Response.OutputStream.Write(reply, 0, reply.Length)
            context.Response.Close()
        Loop
    End Sub

End Module
