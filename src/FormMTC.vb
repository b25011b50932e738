' Gives a simple terminal window onto the device at SCmini.adres_ip over telnet. The connection is
' opened when the form is created. Load logs in, shows the login output and fills a list of preset
' commands from commands.mtc. A command that is typed or taken from the list is sent with Enter or
' OK, and whatever arrives afterwards is appended to the response box. Up restores the last sent
' command, and the exit button logs out before closing.
Imports System.Net.Sockets

Public Class FormMTC
    ''' <summary>
    ''' Built when the form is constructed, so the TCP connection to port 23 exists before Load
    ''' runs; if connecting fails, the TelnetConnection constructor reports it and closes SCmini.
    ''' </summary>
    Dim telnetclient As New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
    ''' <summary>
    ''' Last sent text of two or more characters, which the Up key puts back into the command box.
    ''' </summary>
    Dim lastcommand As String

    Private Sub FormMTC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyData names the key with its modifiers, so plain Up gives "UP" while Shift+Up gives
        ' "UP, SHIFT" and is not matched.
        Dim str As String = e.KeyData.ToString.ToUpper

        Select Case str
            Case "UP"
                TextBoxMTCcommand.Text = lastcommand
        End Select
    End Sub

    Private Sub FormMTC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Login uses a 150 ms timeout; the prompt text or error message it returns is the first
        ' thing the user sees.
        TextBoxmtcresponse.Text = telnetclient.Login("root", "PASSWORD_PLACEHOLDER", 150)
        Dim path As String = SCmini.filesPath & "commands.mtc"
        If IO.File.Exists(path) Then
            Dim streamreader As New IO.StreamReader(path)
            Do While streamreader.Peek <> -1      ' read file by one line
                ListBoxcommands.Items.Add(streamreader.ReadLine)
            Loop
            streamreader.Close()
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If telnetclient.IsConnected Then
            ' The length test keeps empty and one-character sends, such as a lone "y", from
            ' replacing the recalled command.
            If TextBoxMTCcommand.Text.Length > 1 Then lastcommand = TextBoxMTCcommand.Text
            telnetclient.WriteLine(TextBoxMTCcommand.Text)
            ' WriteLine already waits the connection's timeout after sending, so Read finds the
            ' reply and keeps collecting until a quiet interval passes.
            TextBoxmtcresponse.Text &= telnetclient.Read
            TextBoxMTCcommand.Text = ""
            TextBoxmtcresponse.SelectionStart = TextBoxmtcresponse.TextLength
            TextBoxmtcresponse.ScrollToCaret()
            TextBoxMTCcommand.Focus()
            ' Clearing the selection lets the same preset be chosen again; the change event this
            ' raises finds no item, so the handler leaves the command box empty.
            ListBoxcommands.SelectedIndex = (-1)
        Else : Me.Close()
        End If
    End Sub

    Private Sub TextBoxMTCcommand_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMTCcommand.KeyPress
        If TextBoxMTCcommand.Focused And e.KeyChar = ControlChars.Cr Then
            If TextBoxMTCcommand.Text.Length > 1 Then lastcommand = TextBoxMTCcommand.Text
            ' Marking the key handled keeps the Enter out of the text box.
            e.Handled = True
            telnetclient.WriteLine(TextBoxMTCcommand.Text)
            TextBoxmtcresponse.Text &= telnetclient.Read
            TextBoxMTCcommand.Text = ""
            TextBoxmtcresponse.SelectionStart = TextBoxmtcresponse.TextLength
            TextBoxmtcresponse.ScrollToCaret()
            TextBoxMTCcommand.Focus()
            ListBoxcommands.SelectedIndex = (-1)
        End If
    End Sub

    Private Sub Buttonexitmtc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonexitmtc.Click
        telnetclient.logout()
        System.Threading.Thread.Sleep(100)
        ' Closed before it is disposed: under Mono a dialog disposed while it is shown leaves the
        ' window that opened it disabled.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ListBoxcommands_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxcommands.SelectedIndexChanged
        ' The command is the text after the first ">>"; for example "Info>>uname -a" gives "uname
        ' -a". A line without ">>" is taken whole.
        TextBoxMTCcommand.Text = Mid(CStr(ListBoxcommands.SelectedItem), InStr(CStr(ListBoxcommands.SelectedItem), ">>") + 2)
        ' Needed because InStr gives 0 when ">>" is absent, and Mid from position 2 would drop the
        ' first character, turning "ls" into "s".
        If InStr(CStr(ListBoxcommands.SelectedItem), ">>") = 0 Then TextBoxMTCcommand.Text = CStr(ListBoxcommands.SelectedItem)
        ' A preset may hold an "<ipaddress>" placeholder, which is filled with the address the
        ' connection was opened to.
        TextBoxMTCcommand.Text = Replace(TextBoxMTCcommand.Text, "<ipaddress>", SCmini.adres_ip)
    End Sub

    Private Sub Button_standby_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_standby.Click
        ' The reply is not read here; any output waits in the socket until the next Read appends
        ' it.
        telnetclient.WriteLine("/data/bin/irsend SEND_RELAY '000000002290000c 00 STAND_BY' RC660")
    End Sub

End Class
