' Stand-in for the ngrok agent, whose service this machine can't reach. "http <port>" listens on a
' free TCP port of this machine, relays every connection both ways to localhost:<port>, logs one
' line with url=http://<this machine's address>:<its port>, then runs until it is ended.
Module Program
    Sub Main(ByVal args As String())
        Dim target As Integer = Integer.Parse(args(1))
        Dim listener As New TcpListener(IPAddress.Any, 0)
        listener.Start()

        Dim address As IPAddress = Array.Find(Dns.GetHostEntry(Dns.GetHostName()).AddressList,
                                              Function(ip) ip.AddressFamily = AddressFamily.InterNetwork)
        If address Is Nothing Then address = IPAddress.Loopback
        Console.WriteLine("lvl=info msg=""started tunnel"" addr=http://localhost:" & target &
                          " url=http://" & address.ToString() & ":" & CType(listener.LocalEndpoint, IPEndPoint).Port)

        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Try
                Dim server As New TcpClient()
                server.Connect(IPAddress.Loopback, target)
                Relay(client, server)
                Relay(server, client)
            Catch
                client.Close()
            End Try
        Loop
    End Sub

    ''' <summary>Copies one direction until it ends, then closes both sides.</summary>
    Private Async Sub Relay(ByVal source As TcpClient, ByVal destination As TcpClient)
        Try
            Await source.GetStream().CopyToAsync(destination.GetStream())
        Catch
        End Try
        source.Close()
        destination.Close()
    End Sub
End Module
