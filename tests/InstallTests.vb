''' <summary>"Instalacja mini-uboot i Neutrino" against the receiver stand-in.</summary>
Public Class InstallTests

    ''' <summary>
    ''' The whole install runs inside one Ui.Run, so its message boxes are answered from the replies
    ''' below, and a Yes/No box that none of them names would be answered No.
    ''' </summary>
    <Fact>
    Public Sub Install_flashes_the_mini_uboot_sets_the_environment_partitions_and_unpacks_onto_MINI1()
        Dim image As String = Inputs.NeutrinoImage()
        ' StandIn.Receiver gives a fresh root folder and moves StandIn.Address on, so the ipaddr
        ' checked below is this receiver's own address.
        Using receiver = StandIn.Receiver()
            Ui.Run(Sub()
                       Program.Start()
                       ' Replies are registered only after Program.Start returns, so dialogs
                       ' opened during the start get none of them; they serve the install click
                       ' alone.
                       Ui.Reply("Czy chcesz kontynuować?", DialogResult.Yes)
                       Ui.Reply("Czy we flashu jest Neutrino?", DialogResult.Yes)
                       Ui.Reply("Na pewno chcesz to zrobić?", DialogResult.Yes)
                       Ui.Reply("Wybierz Soft do instalacji:", image)
                       ' The apostrophe in this name must come through intact into bootdesc_9,
                       ' checked below.
                       Ui.Reply("Pod jaką nazwą", "Soft's N")
                       Main().Button_instalacja.PerformClick()
                   End Sub)
            Assert.Equal(File.ReadAllBytes(AppDir & "files/miniuboot-1.3.img"), File.ReadAllBytes(receiver.FileOf("/dev/mtd6")))
            Dim env As String = receiver.Text("/dev/mtd7")
            For Each setting In {"ethaddr=00:09:30:AA:BB:CC", "ipaddr=" & StandIn.Address, "gateway=192.168.1.1", "serverip=192.168.1.1",
                                 "netmask=255.255.255.0", "bootdesc_0=-Start z Flash-", "bootcmd_0=run bootargs_0; bootm a0040000",
                                 "bootcmd_9=usb reset;ext2load usb 0:2 a5000000 /boot/uImage;run bootargs_9;bootm a5000000",
                                 "bootdesc_8=---SDA/MINI2---", "bootdesc_7=---SDA/MINI3---", "bootdesc_9=Soft's N", "bootmenutimeout=2"}
                Assert.Contains(setting & vbLf, env)
            Next
            Assert.Contains(" sda4" & vbLf, receiver.Text("/proc/partitions"))
            ' The labels are sorted before joining, so the order the receiver wrote them in does
            ' not matter.
            Assert.Equal("/dev/sda1 vfat SWAP|/dev/sda2 ext3 MINI1|/dev/sda3 ext3 MINI2|/dev/sda4 ext3 MINI3",
                         String.Join("|", receiver.Text("/standin/labels").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(l) l)))
            Assert.Equal(20000, New FileInfo(receiver.FileOf("/tmp/MINIx/usr/local/bin/neutrino")).Length)
            Assert.Contains("language=polski", receiver.Text("/tmp/MINIx/usr/local/share/config/neutrino.conf"))
            ' An install whose unpack onto MINI1 fails (no image chosen) stops there and reports it.
            Ui.Run(Sub()
                       ' Ui.Run cleared the first run's replies, so they are given again; the file
                       ' dialog now has no reply, so it is cancelled and no image is chosen.
                       Ui.Reply("Czy chcesz kontynuować?", DialogResult.Yes)
                       Ui.Reply("Czy we flashu jest Neutrino?", DialogResult.Yes)
                       Ui.Reply("Na pewno chcesz to zrobić?", DialogResult.Yes)
                       Main().Button_instalacja.PerformClick()
                       ' This is checked inside the run because Run clears Seen once its body
                       ' finishes without failure.
                       Assert.Contains(Ui.Seen, Function(t) t.Contains("Błąd rozpakowywania softu!!!"))
                       Assert.DoesNotContain(Ui.Seen, Function(t) t.Contains("Instalacja softu zakończona"))
                   End Sub)
        End Using
    End Sub

End Class
