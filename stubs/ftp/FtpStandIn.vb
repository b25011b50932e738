' The receiver stand-in's FTP server (a stand-in, not the box's own): serves the receiver's root
' folder to any user and password, in passive mode, with the commands that Mono's WebClient and
' FtpWebRequest send. STOR and RETR are binary. Every command is logged to standard output.
' Usage: ftp.exe ROOT ADDRESS [PORT]
Module FtpStandIn

    Dim root As String
    Dim address As IPAddress

    Sub Main(ByVal args() As String)
        root = Path.GetFullPath(args(0)).TrimEnd("/"c)
        address = IPAddress.Parse(args(1))
        Dim listener As New TcpListener(address, If(args.Length > 2, CInt(args(2)), 21))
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

    ''' <summary>Maps a path of the session (absolute, or relative to cwd) into the root folder.</summary>
    Function Local(ByVal cwd As String, ByVal p As String) As String
        Dim full As String = If(p.StartsWith("/"), p, cwd.TrimEnd("/"c) & "/" & p)
        Dim parts As New List(Of String)
        For Each part In full.Split("/"c)
            If part = ".." Then
                If parts.Count > 0 Then parts.RemoveAt(parts.Count - 1)
            ElseIf part <> "" AndAlso part <> "." Then
                parts.Add(part)
            End If
        Next
        Return "/" & String.Join("/", parts)
    End Function

    Sub Serve(ByVal client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim reader As New StreamReader(stream, Encoding.UTF8)
        Dim writer As New StreamWriter(stream, New UTF8Encoding(False))
        writer.NewLine = vbCrLf
        writer.AutoFlush = True
        Dim cwd As String = "/"
        Dim passive As TcpListener = Nothing
        writer.WriteLine("220 Receiver stand-in FTP ready")
        Try
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                Console.WriteLine("FTP> " & line)
                Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
                Dim arg As String = If(line.Length > verb.Length, line.Substring(verb.Length + 1), "")
                Dim target As String = root & Local(cwd, arg)
                Select Case verb
                    Case "USER" : writer.WriteLine("331 Password required")
                    ' Any password is accepted, and USER is not required first. A standard FTP
                    ' server answers a wrong password with 530.
                    Case "PASS" : writer.WriteLine("230 Logged in")
                    Case "SYST" : writer.WriteLine("215 UNIX Type: L8")
                    Case "PWD" : writer.WriteLine("257 """ & cwd & """ is the current directory")
                    ' TYPE is acknowledged but ignored, so transfers are byte for byte even in
                    ' ASCII mode. A standard FTP server converts line endings in ASCII mode.
                    Case "TYPE", "OPTS" : writer.WriteLine("200 OK")
                    Case "NOOP" : writer.WriteLine("200 OK")
                    Case "CWD", "CDUP"
                        If verb = "CDUP" Then arg = ".."
                        If Directory.Exists(root & Local(cwd, arg)) Then
                            cwd = Local(cwd, arg)
                            writer.WriteLine("250 Directory changed to " & cwd)
                        Else
                            writer.WriteLine("550 No such directory")
                        End If
                    Case "PASV", "EPSV"
                        passive = New TcpListener(address, 0)
                        passive.Start()
                        Dim port As Integer = CType(passive.LocalEndpoint, IPEndPoint).Port
                        If verb = "EPSV" Then
                            writer.WriteLine("229 Entering Extended Passive Mode (|||" & port & "|)")
                        Else
                            writer.WriteLine("227 Entering Passive Mode (" & Replace(address.ToString(), ".", ",") & "," & (port \ 256) & "," & (port Mod 256) & ")")
                        End If
                    Case "SIZE"
                        If File.Exists(target) Then writer.WriteLine("213 " & New FileInfo(target).Length) Else writer.WriteLine("550 No such file")
                    Case "RETR", "STOR"
                        If passive Is Nothing Then writer.WriteLine("425 Use PASV first") : Continue Do
                        If verb = "RETR" AndAlso Not File.Exists(target) Then
                            writer.WriteLine("550 No such file")
                        ElseIf verb = "STOR" AndAlso Not Directory.Exists(Path.GetDirectoryName(target)) Then
                            writer.WriteLine("553 No such directory")
                        Else
                            writer.WriteLine("150 Opening BINARY mode data connection")
                            Using data As TcpClient = passive.AcceptTcpClient()
                                If verb = "RETR" Then
                                    Using f As FileStream = File.OpenRead(target)
                                        f.CopyTo(data.GetStream())
                                    End Using
                                Else
                                    Using f As FileStream = File.Create(target)
                                        data.GetStream().CopyTo(f)
                                    End Using
                                End If
                            End Using
                            writer.WriteLine("226 Transfer complete")
                        End If
                        passive.Stop()
                        passive = Nothing
                    Case "QUIT"
                        writer.WriteLine("221 Bye")
                        Exit Do
                    Case Else
                        ' PORT, LIST, NLST and DELE all land here with 502. A full FTP server
                        ' supports active mode, directory listings and deleting files.
                        writer.WriteLine("502 Command not implemented")
                End Select
            Loop
        Catch ex As Exception
            Console.WriteLine("FTP error: " & ex.Message)
        End Try
        If passive IsNot Nothing Then passive.Stop()
        client.Close()
    End Sub

End Module
