' Stand-in for the team maker's update server (http://updates.example/app/team/version.txt): a small
' HTTP server on 127.0.0.1 that answers GET /app/team/version.txt with the content of a version
' file, read anew at each request so that a person can edit it. The program reaches it through
' http_proxy=http://127.0.0.1:PORT, which Mono's WebClient honours.
' Usage: mono UpdateServer.exe [port] [version file]   (8931 and stubs/UpdateServer/version.txt)
Module UpdateServer
    Sub Main(ByVal args() As String)
        Dim port = If(args.Length > 0, CInt(args(0)), 8931)
        Dim file = If(args.Length > 1, args(1), "stubs/UpdateServer/version.txt")
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("update server on 127.0.0.1:" & port & ", serving " & IO.Path.GetFullPath(file))
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Dim reader As New IO.StreamReader(stream, Text.Encoding.ASCII)
                Dim request = If(reader.ReadLine(), "").Split(" "c)
                Do While reader.ReadLine() <> ""
                Loop
                Dim status = "404 Not Found"
                Dim body() As Byte = {}
                If request.Length > 1 AndAlso request(0) = "GET" AndAlso IO.File.Exists(file) AndAlso
                   New Uri(New Uri("http://localhost"), request(1)).AbsolutePath = "/app/team/version.txt" Then
                    status = "200 OK"
                    body = IO.File.ReadAllBytes(file)
                End If
                Console.WriteLine(String.Join(" ", request) & " -> " & status)
                Dim head = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/plain" & vbCrLf &
                                                        "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
