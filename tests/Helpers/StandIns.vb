''' <summary>
''' The stand-ins for a test: the receiver (stubs/receiver/start.sh, a fresh root folder each time)
''' on an address of its own, and the web (stubs/web, serving a folder of the test's); each ended by its
''' process id. The program reaches the web through http_proxy, which Ui sets before any test.
''' </summary>
Public Class StandIn
    Implements IDisposable

    ''' <summary>The web stand-in's address, where http_proxy points.</summary>
    Public Const WebAddress As String = "127.0.0.3"
    ''' <summary>The receiver's address: each receiver or FTP stand-in gets one of its own.</summary>
    Public Shared Address As String = "127.0.1.1"
    Private Shared count As Integer = 1
    Public Shared ReadOnly Top As String = FindTop()
    Public ReadOnly Root As String
    Private ReadOnly started As Process

    Private Shared Function FindTop() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(d, "stubs"))
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        Return d
    End Function

    ''' <summary>Starts program and waits for the line holding ready, which says it listens.</summary>
    Private Sub New(ByVal program As String, ByVal args As String, ByVal root As String, ByVal ready As String)
        Me.Root = root
        started = Process.Start(New ProcessStartInfo(program, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim line As String
        Do
            line = started.StandardOutput.ReadLine()
        Loop Until line Is Nothing OrElse line.Contains(ready)
        Dim drain As New Threading.Thread(Sub() started.StandardOutput.ReadToEnd())
        drain.IsBackground = True
        drain.Start()
    End Sub

    ''' <summary>Starts the receiver stand-in with its initial state.</summary>
    Public Shared Function Receiver() As StandIn
        Dim root As String = Path.Combine(Path.GetTempPath(), "receiver-" & Guid.NewGuid().ToString("N"))
        count += 1
        Address = "127.0.1." & count
        Return New StandIn("bash", Top & "/stubs/receiver/start.sh " & root & " " & Address, root, "ready")
    End Function

    ''' <summary>Starts the FTP stand-in alone, serving root.</summary>
    Public Shared Function Ftp(ByVal root As String) As StandIn
        count += 1
        Address = "127.0.1." & count
        Return New StandIn("mono", Top & "/stubs/ftp/bin/ftp.exe " & root & " " & Address, root, "listening")
    End Function

    ''' <summary>Starts the web stand-in serving folder (FOLDER/HOST/PATH).</summary>
    Public Shared Function Web(ByVal folder As String) As StandIn
        Return New StandIn("mono", Top & "/stubs/web/bin/web.exe " & folder & " " & WebAddress & " 8080", folder, "listening")
    End Function

    ''' <summary>A file of the receiver (or of the web folder), by its path there.</summary>
    Public Function FileOf(ByVal p As String) As String
        Return Root & p
    End Function

    Public Function Text(ByVal p As String) As String
        Return If(File.Exists(Root & p), File.ReadAllText(Root & p), "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start(New ProcessStartInfo("kill", started.Id.ToString()) With {.UseShellExecute = False}).WaitForExit()
        started.WaitForExit()
        Directory.Delete(Root, True)
    End Sub

End Class
