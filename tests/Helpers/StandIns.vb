Imports System.Net.Sockets

''' <summary>
''' The stand-ins for a test: the receiver (stubs/receiver/start.sh, a fresh root folder each time)
''' and the web (stubs/web, serving a folder of the test's), on 127.0.0.3; each ended by its
''' process id. The program reaches the web through http_proxy and keeps its temporary file in
''' Temp, both set here before its first request.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public Const Address As String = "127.0.0.3"
    Public Shared ReadOnly Top As String = FindTop()
    Public ReadOnly Root As String
    Private ReadOnly started As Process

    Shared Sub New()
        Environment.SetEnvironmentVariable("http_proxy", "http://" & Address & ":8080/")
        Environment.SetEnvironmentVariable("Temp", Path.GetTempPath())
    End Sub

    Private Shared Function FindTop() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(d, "stubs"))
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        Return d
    End Function

    Private Sub New(ByVal program As String, ByVal args As String, ByVal root As String, ByVal port As Integer)
        Me.Root = root
        started = Process.Start(New ProcessStartInfo(program, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        For i = 1 To 100
            Try
                Using c As New TcpClient(Address, port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>Starts the receiver stand-in with its initial state.</summary>
    Public Shared Function Receiver() As StandIn
        Dim root As String = Path.Combine(Path.GetTempPath(), "receiver-" & Guid.NewGuid().ToString("N"))
        Dim r As New StandIn("bash", Top & "/stubs/receiver/start.sh " & root & " " & Address, root, 23)
        Using c As New TcpClient(Address, 21)
        End Using
        Return r
    End Function

    ''' <summary>Starts the web stand-in serving folder (FOLDER/HOST/PATH).</summary>
    Public Shared Function Web(ByVal folder As String) As StandIn
        Return New StandIn("mono", Top & "/stubs/web/bin/web.exe " & folder & " " & Address & " 8080", folder, 8080)
    End Function

    ''' <summary>A file of the receiver (or of the web folder), by its path there.</summary>
    Public Function FileOf(ByVal p As String) As String
        Return Root & p
    End Function

    Public Function Text(ByVal p As String) As String
        Return If(File.Exists(Root & p), File.ReadAllText(Root & p), "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", started.Id.ToString()).WaitForExit()
        started.WaitForExit(10000)
        Directory.Delete(Root, True)
    End Sub

End Class
