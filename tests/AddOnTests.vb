Imports miniuboot_instalator

''' <summary>"Obsługa dodatków do Neutrino", against the receiver and web stand-ins.</summary>
Public Class AddOnTests

    ''' <summary>
    ''' Taken from the program's default-instance registry, so the test drives the same add-on
    ''' window the program's own code opens and closes.
    ''' </summary>
    Private Shared Function AddOns() As neutrino_dodatki
        Return Global.miniuboot_instalator.My.MyProject.Forms.neutrino_dodatki
    End Function

    ''' <summary>
    ''' Chooses an add-on by writing its name into the combo box's text, not by index, then clicks
    ''' install as a user would.
    ''' </summary>
    Private Shared Sub Install(ByVal name As String)
        AddOns().ComboBox_wybor_dodatku.Text = name
        AddOns().Button_instalacja.PerformClick()
    End Sub

    <Fact>
    Public Sub Add_ons_download_and_unpack_run_their_command_or_say_they_are_not_handled()
        Dim site As String = Inputs.NewFolder()
        Dim archive As String = Inputs.TarGz(Inputs.Entry("var/plugins/tuxcom.so", Inputs.Noise(8000)))
        Directory.CreateDirectory(site & "/files.example/UFS-910/Dodatki do Neutrino")
        File.Copy(archive, site & "/files.example/UFS-910/Dodatki do Neutrino/tuxcom.tar.gz")
        ' With any copy from an earlier run removed, the byte comparison below shows the archive
        ' was downloaded in this run.
        File.Delete(AppDir & "Dodatki/tuxcom.tar.gz")
        Using receiver = StandIn.Receiver(), web = StandIn.Web(site)
            Ui.Run(Sub()
                       Program.Start()
                       AddOns().Show()
                       Install("Instalacja Menedżera plików - TuxBox Commander")
                       Install("Zmiana z HDMI na SCART")
                       Install("Inicjalizacja EMU dla FLASH")
                       ' Only the third add-on is expected to be turned away; the first two do
                       ' their work on the receiver.
                       Assert.Contains(Ui.Seen, Function(t) t.Contains("Dodatek jeszcze nie obsługiwany"))
                       AddOns().Close()
                   End Sub)
            Assert.Equal(File.ReadAllBytes(archive), File.ReadAllBytes(AppDir & "Dodatki/tuxcom.tar.gz"))
            Assert.Equal(Inputs.Noise(8000), receiver.Text("/var/plugins/tuxcom.so"))
            ' The archive is expected to be gone from /tmp once its files are unpacked onto the
            ' receiver.
            Assert.False(File.Exists(receiver.FileOf("/tmp/dodatek.tar.gz")))
            ' The HDMI-to-SCART change leaves neutrino.conf with the same text as the
            ' neutrino.scart file.
            Assert.Equal(receiver.Text("/usr/local/share/config/neutrino.scart"), receiver.Text("/usr/local/share/config/neutrino.conf"))
        End Using
    End Sub

End Class
