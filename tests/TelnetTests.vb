Imports miniuboot_instalator
Imports miniuboot_instalator.MinimalisticTelnet

''' <summary>TelnetConnection and komenda_telnet, the rules every job's talk with the receiver rests on.</summary>
Public Class TelnetTests

    <Fact>
    Public Sub Negotiation_accepts_suppress_go_ahead_and_refuses_other_options()
        ' Port 0 lets the peer take a free port, read back through peer.Port; the bytes after the
        ' option requests are what Read must return.
        Using peer As New Peer("127.0.0.1", 0, {255, 253, 3, 255, 251, 3, 255, 253, 24, 255, 251, 1, 47, 32, 35, 32})
            Ui.Run(Sub()
                       Dim telnet As New TelnetConnection("127.0.0.1", peer.Port)
                       Assert.Equal("/ # ", telnet.Read())
                   End Sub)
            ' The answers are compared whole and in order, one per request, so an extra or missing
            ' reply fails the test.
            Assert.Equal(New Byte() {255, 251, 3, 255, 253, 3, 255, 252, 24, 255, 254, 1}, peer.Negotiation.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Login_with_an_open_shell_sends_no_user_name()
        ' A prompt already on screen means Login must send nothing, so Lines stays empty.
        Using peer As New Peer("127.0.0.1", 0, Peer.Bytes("BusyBox" & vbCrLf & "/ # "))
            Ui.Run(Sub()
                       Dim telnet As New TelnetConnection("127.0.0.1", peer.Port)
                       Assert.Equal("BusyBox" & vbCrLf & "/ # ", telnet.Login("root", "kathrein", 100))
                       Assert.Empty(peer.Lines)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Login_answers_the_login_and_password_prompts()
        ' The function answers root with a password prompt and anything else with a shell prompt.
        Using peer As New Peer("127.0.0.1", 0, Peer.Bytes("box login: "), Function(l) If(l = "root", "Password: ", "# "))
            Ui.Run(Sub()
                       Dim telnet As New TelnetConnection("127.0.0.1", peer.Port)
                       Dim answer As String = telnet.Login("root", "kathrein", 100)
                       ' Exactly the user name and then the password, one line each.
                       Assert.Equal({"root", "kathrein"}, peer.Lines.ToArray())
                       Assert.EndsWith("# ", answer)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Login_without_a_prompt_reports_it()
        Using peer As New Peer("127.0.0.1", 0, Peer.Bytes("Welcome"))
            Ui.Run(Sub()
                       Dim telnet As New TelnetConnection("127.0.0.1", peer.Port)
                       ' A peer that never asks for a login makes Login return the error text
                       ' instead of raising an exception.
                       Assert.Equal("Błąd łączenia poprzez telnet: no login prompt", telnet.Login("root", "kathrein", 100))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Read_removes_colour_codes()
        Dim esc As String = Chr(27)
        ' Between green and done sit colour sequences, a space, a backspace and an arrow; all of
        ' it is removed, leaving greendone.
        Using peer As New Peer("127.0.0.1", 0, Peer.Bytes(esc & "[1;32mgreen" & esc & "[0m " & Chr(8) & esc & "[0;34m--> " & esc & "[0mdone"))
            Ui.Run(Sub()
                       Dim telnet As New TelnetConnection("127.0.0.1", peer.Port)
                       Assert.Equal("greendone", telnet.Read())
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Komenda_telnet_strips_the_echo_and_stops_at_the_prompt()
        ' The peer echoes each command, then sends an answer line and the prompt.
        Using peer As New Peer("127.0.0.1", 0, Peer.Bytes("/ # "), Function(l) l & vbCrLf & "answer of " & l & vbCrLf & "/ # ")
            Ui.Run(Sub()
                       Dim telnet As New TelnetConnection("127.0.0.1", peer.Port)
                       ' Reading the first prompt here means the command's answer starts clean.
                       telnet.Read()
                       ' The echoed command is cut off but its line break stays, and the text ends
                       ' at the prompt.
                       Assert.Equal(vbCrLf & "answer of ls /tmp" & vbCrLf & "/ # ", functions.komenda_telnet("ls /tmp", telnet))
                       Assert.Equal({"ls /tmp"}, peer.Lines.ToArray())
                   End Sub)
        End Using
    End Sub

End Class
