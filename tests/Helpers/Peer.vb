Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' A scripted telnet peer made in the test: listens on address:port, sends greeting to every
''' session, answers each line it receives with answer(line) (by default the "/ # " prompt), and
''' keeps the lines and the option negotiation (IAC verb option) that it receives.
''' </summary>
Public Class Peer
    Implements IDisposable

    ''' <summary>
    ''' Every line from all sessions, in arrival order; guarded by SyncLock as each session has its
    ''' own thread.
    ''' </summary>
    Public ReadOnly Lines As New List(Of String)
    ''' <summary>
    ''' Raw three-byte IAC sequences, kept out of Lines.
    ''' </summary>
    Public ReadOnly Negotiation As New List(Of Byte)
    Private ReadOnly listener As TcpListener
    Private ReadOnly greeting() As Byte
    Private ReadOnly answer As Func(Of String, String)

    Public Sub New(ByVal address As String, ByVal port As Integer, ByVal greeting() As Byte, Optional ByVal answer As Func(Of String, String) = Nothing)
        Me.greeting = greeting
        ' Without an answer function every line gets the shell prompt.
        Me.answer = If(answer, Function(l) "/ # ")
        listener = New TcpListener(IPAddress.Parse(address), port)
        listener.Start()
        Dim t As New Thread(AddressOf Accept)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Shared Function Bytes(ByVal text As String) As Byte()
        Return System.Text.Encoding.ASCII.GetBytes(text)
    End Function

    Public ReadOnly Property Port As Integer
        Get
            ' Reads the port actually bound, so a peer started on port 0 still reports a usable
            ' port.
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>
    ''' Ends when Dispose stops the listener: AcceptTcpClient then throws a SocketException, which
    ''' is swallowed.
    ''' </summary>
    Private Sub Accept()
        Try
            Do
                Dim client As TcpClient = listener.AcceptTcpClient()
                Dim t As New Thread(Sub() Serve(client))
                t.IsBackground = True
                t.Start()
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Try
            Dim stream As NetworkStream = client.GetStream()
            ' The greeting goes out before anything is read, as a telnet server would send it.
            stream.Write(greeting, 0, greeting.Length)
            Dim line As New System.Text.StringBuilder
            Do
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Exit Do
                ' An IAC byte (255) is read together with the two bytes after it, its verb and
                ' option.
                If b = 255 Then
                    SyncLock Negotiation
                        Negotiation.AddRange({CByte(255), CByte(stream.ReadByte()), CByte(stream.ReadByte())})
                    End SyncLock
                ElseIf b = 10 Then
                    SyncLock Lines
                        Lines.Add(line.ToString())
                    End SyncLock
                    ' The reply is worked out before the buffer is cleared for the next line.
                    Dim reply() As Byte = Bytes(answer(line.ToString()))
                    line.Clear()
                    stream.Write(reply, 0, reply.Length)
                ElseIf b <> 13 Then
                    line.Append(Chr(b))
                End If
            Loop
        Catch ex As IO.IOException
        End Try
        client.Close()
    End Sub

    ''' <summary>
    ''' Only the listener stops; open sessions run until their client closes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub

End Class
