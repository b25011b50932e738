' The web stand-in (the maker's update page and add-on hosts can't be had): a small HTTP proxy
' that answers every request with the file FOLDER/HOST/PATH (the URL's path decoded, its query
' left out) of the folder given to it, and 404 where there is none. Programs reach it through
' their http_proxy setting. Usage: web.exe FOLDER ADDRESS PORT
Module WebStandIn

    Dim folder As String

    Sub Main(ByVal args() As String)
        folder = Path.GetFullPath(args(0))
        Dim listener As New TcpListener(IPAddress.Parse(args(1)), CInt(args(2)))
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Console.WriteLine("listening on " & listener.LocalEndpoint.ToString())
        Console.Out.Flush()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Serve(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    Sub Serve(ByVal client As TcpClient)
        Try
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim request As String = reader.ReadLine()
            Do While reader.ReadLine() <> ""
            Loop
            Console.WriteLine("HTTP> " & request)
            Dim parts() As String = request.Split(" "c)
            Dim url As New Uri(parts(1))
            Dim file As String = Path.Combine(folder, url.Host) & Uri.UnescapeDataString(url.AbsolutePath)
            Dim body() As Byte = New Byte() {}
            Dim status As String = "404 Not Found"
            If IO.File.Exists(file) Then
                body = IO.File.ReadAllBytes(file)
                status = "200 OK"
            End If
            Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            If parts(0) <> "HEAD" Then stream.Write(body, 0, body.Length)
            stream.Flush()
        Catch ex As Exception
            Console.WriteLine("HTTP error: " & ex.Message)
        End Try
        client.Close()
    End Sub

End Module
