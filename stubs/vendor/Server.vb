' Stand-in for the vendor's web server, which can't be had here. Serves the files under a folder by the
' request's path, whatever the host, on 127.0.0.1 only; the IDE reaches it as its proxy (http_proxy).
' Usage: vendor.exe PORT FOLDER
Module Server
    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on " & args(0))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream)
                ' The request line holds an absolute URI when proxied, a bare path otherwise.
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                Dim filePath As String = Path.Combine(args(1), Uri.UnescapeDataString(New Uri(New Uri("http://host/"), target).AbsolutePath).TrimStart("/"c))
                Dim body As Byte() = If(File.Exists(filePath), File.ReadAllBytes(filePath), Encoding.ASCII.GetBytes("Not Found"))
                Dim head As String = "HTTP/1.1 " & If(File.Exists(filePath), "200 OK", "404 Not Found") & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                stream.Write(Encoding.ASCII.GetBytes(head), 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
