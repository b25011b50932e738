' Wraps a TcpClient in a small telnet client that sends lines of ASCII text and returns the
' replies as plain text. The constructor connects, Login answers the login and password prompts,
' and WriteLine and Write send. Read polls the socket through ParseTelnet, which answers option
' negotiation inline and gathers data bytes, and textcleanup then strips colour codes. Timing
' stands in for end-of-reply detection: TimeOutMs is slept after every sent line and between read
' polls, and Login swaps in its own value while it runs.
Imports System.Net.Sockets
Imports System.Text

Namespace MinimalisticTelnet


    Friend Class TelnetConnection

        ''' <summary>
        ''' Stays Nothing when the connection attempt fails, and logout sets it back to Nothing.
        ''' </summary>
        Dim tcpSocket As TcpClient
        Dim errorreadingtelnet As Boolean = False
        ''' <summary>
        ''' Milliseconds slept after each sent line and between polls in Read.
        ''' </summary>
        Dim TimeOutMs As Integer = 350

        Private Function textcleanup(ByVal str As String) As String
            ' This pattern contains ESC, "[0;34m" and "[0m", so it must run before those are removed
            ' below.
            str = Replace(str, Chr(27) + "[0;34m--> " & Chr(27) + "[0m", "")
            str = Replace(str, "[0;31m", "")
            str = Replace(str, "[1;31m", "")
            str = Replace(str, "[0;32m", "")
            str = Replace(str, "[1;32m", "")
            str = Replace(str, "[0;34m", "")
            str = Replace(str, "[1;34m", "")
            str = Replace(str, "[0;35m", "")
            str = Replace(str, "[1;35m", "")
            str = Replace(str, "[0;36m", "")
            str = Replace(str, "[1;36m", "")
            str = Replace(str, "[0;37m", "")
            str = Replace(str, "[1;37m", "")
            str = Replace(str, "[1;37m", "")
            str = Replace(str, "[0m", "")
            str = Replace(str, "[0;0m", "")
            ' A space followed by a backspace is removed as a pair.
            str = Replace(str, " " & Chr(8), "")
            ' Stray ESC characters are dropped last, so a colour sequence not listed above, such
            ' as "[1;33m", stays in the text without its ESC.
            str = Replace(str, Chr(27), "")
            Return str
        End Function

        ''' <summary>
        ''' open telnet connection
        ''' </summary>
        ''' <param name="Hostname">host name / ip address</param>
        ''' <param name="Port">port to open (23 for telnet)</param>
        Public Sub New(ByVal Hostname As String, ByVal Port As Integer)
            Try
                tcpSocket = New TcpClient(Hostname, Port)
            Catch e As Exception
                MsgBox(e.Message & vbCrLf & "Tuner nie odpowiada na zapytanie TELNET" & vbCrLf & "Aplikacja zostanie zamknięta...")
                write_log(e.Message & vbCrLf & "Tuner nie odpowiada na zapytanie TELNET" & vbCrLf & "Aplikacja zostanie zamknięta...", True, True)
                SCmini.Close()
            End Try

        End Sub

        Public Function logout()
            WriteLine("exit")
            ' Waiting before closing gives the server time to act on "exit" before the connection
            ' drops.
            System.Threading.Thread.Sleep(TimeOutMs)
            If tcpSocket IsNot Nothing Then tcpSocket.Close()
            tcpSocket = Nothing
        End Function
        ''' <summary>
        ''' read available data and responds to all IAC requests
        ''' </summary>
        ''' <param name="Username">Username</param>
        ''' <param name="Password">Password</param>
        ''' <param name="LoginTimeOutMs">after how many ms we expect to see a login prompt</param>
        ''' <returns>login string</returns>
        Public Function Login(ByVal Username As String, ByVal Password As String, ByVal LoginTimeOutMs As Integer) As String
            Dim oldTimeout As Integer = TimeOutMs
            ' Read and WriteLine use this value during login; every return restores oldTimeout.
            TimeOutMs = LoginTimeOutMs
            Dim s As String = Read()
            ' For strings, = Nothing is also true of "", so a login read that collected no text
            ' counts as no response.
            If s = Nothing Then
                errorreadingtelnet = True
                TimeOutMs = oldTimeout
                Return "Błąd łączenia poprzez telnet: brak odpowiedzi"
            End If

            ' A prompt ending in "#" is taken as a shell already open, so the user name is
            ' skipped; otherwise a trailing ":", as in "login:", is required.
            If Not s.TrimEnd().EndsWith("#") Then  'linksys login
                ' In this single-line If, the timeout restore and the Return both run only when no
                ' ":" is found.
                If Not s.TrimEnd().EndsWith(":") Then TimeOutMs = oldTimeout : Return "Błąd łączenia poprzez telnet: no login prompt"
                WriteLine(Username)
            End If

            ' Text is accumulated, so the check below looks at the end of everything received; a
            ' "#" there means no password was asked for.
            System.Threading.Thread.Sleep(LoginTimeOutMs)
            s &= Read()
            If Not s.TrimEnd().EndsWith("#") Then
                If Not s.TrimEnd().EndsWith(":") Then TimeOutMs = oldTimeout : Return s & vbCrLf & "Błąd łączenia poprzez telnet: no password prompt"
                WriteLine(Password)
            End If

            ' Picks up the shell prompt or any reply to the password, which the caller shows.
            s &= Read()
            TimeOutMs = oldTimeout
            Return s
        End Function

        ''' <summary>
        ''' send command
        ''' </summary>
        ''' <param name="cmd">command text</param>
        ''' <returns>true if command was sent</returns>
        Public Function WriteLine(ByVal cmd As String) As Boolean
            ' Only LF ends the line. The sleep gives the server time to answer before the caller
            ' reads, and it runs even when Write failed.
            Dim status As Boolean = Write(cmd & vbLf)
            System.Threading.Thread.Sleep(TimeOutMs)
            Return status
        End Function

        ''' <summary>
        ''' send command
        ''' </summary>
        ''' <param name="cmd">command text</param>
        ''' <returns>true if command was sent</returns>
        Public Function Write(ByVal cmd As String) As Boolean
            Dim status As Boolean = True
            Try
                ' A closed connection returns False with no message; an exception while sending is
                ' logged and shown, and also gives False.
                If Not tcpSocket.Connected Then Return False
                ' ASCII encoding turns any character outside 0 to 127 into "?".
                Dim buf As Byte() = System.Text.Encoding.ASCII.GetBytes(cmd.Replace(vbNullChar & "xFF", vbNullChar & "xFF" & vbNullChar & "xFF"))
                tcpSocket.GetStream().Write(buf, 0, buf.Length)
            Catch e As Exception
                write_log("Błąd wysłania komendy poprzez Telnet: " & e.Message, True, True)
                MsgBox(e.Message & vbNewLine & vbNewLine & "Rozpocznij całą procedurę jeszcze raz!", MsgBoxStyle.Critical, "Błąd wysyłania komendy przez Telnet!")
                status = False
            End Try
            Return status 'zwraca true lub false
        End Function

        ''' <summary>
        ''' reads all the data available - for longer actions 
        ''' </summary>
        ''' <returns></returns>
        Public Function Read() As String
            Dim sb As New StringBuilder
            Try
                ' A closed connection is reported as returned text rather than an exception, so
                ' callers display it like output.
                If Not tcpSocket.Connected Then
                    Return "Błąd odczytu poprzez telnet"
                End If
                ' Drains what is buffered, sleeps TimeOutMs, and repeats only if more bytes
                ' arrived meanwhile, so a reply ends at the first quiet interval. With 350 ms,
                ' output arriving in bursts under 350 ms apart is collected whole, and even an
                ' empty read takes one interval.
                Do
                    ParseTelnet(sb)
                    System.Threading.Thread.Sleep(TimeOutMs)
                Loop While tcpSocket.Available > 0
            Catch e As Exception
                ' The exception text is returned in place of output.
                Return e.Message
            End Try
            Return textcleanup(sb.ToString())
        End Function

        Public ReadOnly Property IsConnected() As Boolean
            Get
                ' TcpClient.Connected reflects the state at the last socket operation, so a peer
                ' that has gone away can still read as connected until the next send or read.
                Return tcpSocket.Connected
            End Get
        End Property
        ''' <summary>
        ''' processes and responds to all push requests
        ''' </summary>
        ''' <param name="sb">readed string</param>
        Private Sub ParseTelnet(ByVal sb As StringBuilder)
            While tcpSocket.Available > 0
                Dim input As Integer = tcpSocket.GetStream().ReadByte()
                Select Case input
                    Case -1
                        Exit Select
                    Case Verbs.IAC ' if its 255 then its a command of sorts
                        Dim inputverb As Integer = tcpSocket.GetStream().ReadByte()
                        If inputverb = -1 Then
                            Exit Select
                        End If
                        Select Case inputverb
                            Case Verbs.IAC
                                'literal char 255
                                sb.Append(Chr(inputverb))
                                Exit Select
                            ' Each option request gets a three-byte reply of IAC, verb and option.
                            ' SGA is agreed to (DO becomes WILL, anything else becomes DO), and
                            ' every other option is refused (DO becomes WONT, anything else
                            ' becomes DONT). For example, IAC WILL for an option other than SGA is
                            ' answered with IAC DONT.
                            Case Verbs.WILL, Verbs.WONT, Verbs.DO, Verbs.DONT
                                Dim inputoption As Integer = tcpSocket.GetStream().ReadByte()
                                If inputoption = -1 Then
                                    Exit Select
                                End If
                                tcpSocket.GetStream().WriteByte(Verbs.IAC)
                                If inputoption = Options.SGA Then
                                    tcpSocket.GetStream().WriteByte(If(inputverb = Verbs.DO, Verbs.WILL, Verbs.DO))
                                Else
                                    tcpSocket.GetStream().WriteByte(If(inputverb = Verbs.DO, Verbs.WONT, Verbs.DONT))
                                End If
                                tcpSocket.GetStream().WriteByte(CByte(inputoption))
                                Exit Select
                        End Select
                        ' Any other command byte after IAC falls through the inner Select and is
                        ' dropped without a reply.
                        Exit Select
                    Case Else
                        ' Every other byte is appended as one character, and Read later passes the
                        ' text through textcleanup.
                        sb.Append(Chr(input))
                        Exit Select
                End Select
            End While
        End Sub

    End Class


End Namespace
