Imports miniuboot_instalator

''' <summary>The telnet console (FormMTC) against the receiver stand-in.</summary>
Public Class ConsoleTests

    <Fact>
    Public Sub Console_lists_the_commands_sends_typed_ones_recalls_the_last_and_closes()
        Using receiver = StandIn.Receiver()
            Ui.Run(Sub()
                       Program.Start()
                       ' Both windows are taken as default instances before either is shown, so
                       ' the timer below reaches the same console the advanced window opens.
                       Dim advanced As miniuboot = Global.miniuboot_instalator.My.MyProject.Forms.miniuboot
                       Dim console As FormMTC = Global.miniuboot_instalator.My.MyProject.Forms.FormMTC
                       ' The handler's exception is kept here and rethrown after the modal console
                       ' returns.
                       Dim failure As Exception = Nothing
                       ' The console is modal, as the advanced window opens it; its steps run from a
                       ' timer once it is shown.
                       Dim steps As New Timer With {.Interval = 200}
                       AddHandler steps.Tick,
                           Sub()
                               ' Stopped first so the steps run once, although they take longer
                               ' than the timer's interval.
                               steps.Stop()
                               Try
                                   Assert.EndsWith("/ # ", console.TextBoxmtcresponse.Text)
                                   ' Picking a list entry puts the text after ">>" in the command
                                   ' box, with <ipaddress> replaced by the receiver's address.
                                   console.ListBoxcommands.SelectedItem = "Ping komputera>>ping -c 3 <ipaddress>"
                                   Assert.Equal("ping -c 3 " & StandIn.Address, console.TextBoxMTCcommand.Text)
                                   console.TextBoxMTCcommand.Text = "echo typed > /tmp/typed"
                                   console.ButtonOK.PerformClick()
                                   Assert.Equal("", console.TextBoxMTCcommand.Text)
                                   ' The Up key handler is private, so it is called by reflection;
                                   ' it brings back the last command sent.
                                   console.GetType().GetMethod("FormMTC_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(console, {console, New KeyEventArgs(Keys.Up)})
                                   Assert.Equal("echo typed > /tmp/typed", console.TextBoxMTCcommand.Text)
                                   console.Button_standby.PerformClick()
                                   console.TextBoxMTCcommand.Text = "ls /tmp"
                                   console.ButtonOK.PerformClick()
                                   ' After standby and ls, the response text includes the shell's
                                   ' "not found" for /data/bin/irsend.
                                   Assert.Contains("/data/bin/irsend: not found", console.TextBoxmtcresponse.Text)
                               Catch ex As Exception
                                   failure = ex
                               End Try
                               ' Exit is clicked even after a failure, so the modal click below
                               ' returns and the test cannot hang.
                               console.Buttonexitmtc.PerformClick()
                           End Sub
                       advanced.Show()
                       steps.Start()
                       ' Blocks until the console is closed by the timer's steps.
                       advanced.Button_telnet.PerformClick()
                       If failure IsNot Nothing Then Throw failure
                       Assert.True(console.IsDisposed)
                       ' The advanced window that opened the console can be used again.
                       Assert.True(advanced.Enabled)
                       advanced.Close()
                   End Sub)
            ' The typed echo really ran on the receiver.
            Assert.Equal("typed" & vbLf, receiver.Text("/tmp/typed"))
        End Using
    End Sub

End Class
