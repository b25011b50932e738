Imports miniuboot_instalator
Imports miniuboot_instalator.MinimalisticTelnet

''' <summary>
''' The rules that the boot menu, install, unpack and add-on jobs rest on, against scripted peers
''' on 127.0.0.9:23 (the program's telnet port) and the FTP stand-in.
''' </summary>
Public Class RulesTests

    ''' <summary>
    ''' The program's telnet port is fixed at 23, so each scripted peer takes a loopback address of
    ''' its own rather than a free port.
    ''' </summary>
    Private Const PeerAddress As String = "127.0.0.9"

    ''' <summary>
    ''' Four boot items in the env format: a flash item (0), a USB item (1), an ide 1:3 item (2) and
    ''' a tftp item (3); only item 2 carries usbwait123.
    ''' </summary>
    Private Const Env As String =
        "bootcmd_0=run bootargs_0; bootm a0040000" & vbCrLf &
        "bootdesc_1=Neutrino USB" & vbCrLf &
        "bootcmd_1=usb reset;ext2load usb 0:2 a5000000 /boot/uImage;run bootargs_1;bootm a5000000" & vbCrLf &
        "bootargs_1=set bootargs root=/dev/sda2 rw rootdelay=6 init=/bin/devinit" & vbCrLf &
        "bootcmd_2=ide reset;ext2load ide 1:3 a5000000 /boot/uImage;run bootargs_2;bootm a5000000" & vbCrLf &
        "bootargs_2=set bootargs root=/dev/sdb3 rw rootdelay=3 usbwait123" & vbCrLf &
        "bootcmd_3=tftp a5000000 uImage" & vbCrLf

    <Fact>
    Public Sub Boot_menu_parsers_read_name_type_location_rootdelay_and_markers()
        Assert.Equal("Neutrino USB", miniuboot_functions.znajdz_opis_bootarg(Env, "bootdesc_1="))
        ' bootm a0040000 with no load and the usb ext2load both read as E2/Neutrino, while the
        ' tftp item gives an empty type.
        Assert.Equal("E2/Neutrino", miniuboot_functions.znajdz_typ_w_bootarg(Env, "bootcmd_0"))
        Assert.Equal("E2/Neutrino", miniuboot_functions.znajdz_typ_w_bootarg(Env, "bootcmd_1"))
        Assert.Equal("", miniuboot_functions.znajdz_typ_w_bootarg(Env, "bootcmd_3"))
        ' Location traced: no load gives Flash, usb 0:2 gives SDA2, and ide 1:3 gives SDB3.
        Assert.Equal("Flash", miniuboot_functions.znajdz_lokalizacje_w_bootarg(Env, "bootcmd_0"))
        Assert.Equal("SDA2", miniuboot_functions.znajdz_lokalizacje_w_bootarg(Env, "bootcmd_1"))
        Assert.Equal("SDB3", miniuboot_functions.znajdz_lokalizacje_w_bootarg(Env, "bootcmd_2"))
        ' rootdelay=6 is followed by a space and only 6 comes back, so the value ends at that
        ' space.
        Assert.Equal("6", miniuboot_functions.pobierz_X_z_bootarg(Env, "bootargs_1=", "rootdelay="))
        Assert.True(miniuboot_functions.czy_X_w_bootarg(Env, "bootargs_2=", "usbwait123"))
        ' usbwait123 is in Env, but on bootargs_2; False here shows the search stays on the named
        ' item's line.
        Assert.False(miniuboot_functions.czy_X_w_bootarg(Env, "bootargs_1=", "usbwait123"))
    End Sub

    <Fact>
    Public Sub Boot_menu_parsers_give_nothing_for_a_missing_item()
        ' IsNullOrEmpty is used because a missing item's description may come back as Nothing or
        ' as an empty string.
        Assert.True(String.IsNullOrEmpty(miniuboot_functions.znajdz_opis_bootarg(Env, "bootdesc_5=")))
        Assert.Equal("", miniuboot_functions.znajdz_typ_w_bootarg(Env, "bootcmd_5"))
        Assert.Equal("", miniuboot_functions.znajdz_lokalizacje_w_bootarg(Env, "bootcmd_5"))
        Assert.Equal("", miniuboot_functions.pobierz_X_z_bootarg(Env, "bootargs_5=", "rootdelay="))
        Assert.False(miniuboot_functions.czy_X_w_bootarg(Env, "bootargs_5=", "usbwait123"))
    End Sub

    <Fact>
    Public Sub Saving_a_boot_item_for_flash_and_for_an_sdb_partition_on_sata()
        ' This peer only ever sends the shell prompt; what the test checks is the lines the
        ' program sends to it.
        Using peer As New Peer(PeerAddress, 23, Peer.Bytes("/ # "))
            Ui.Run(Sub()
                       ' Assigning adres_ip directly points the program at the peer without
                       ' running the start.
                       Main().adres_ip = PeerAddress
                       miniuboot_functions.zapisz_bootarg("0", "Flash soft", "Flash", "", "")
                       miniuboot_functions.zapisz_bootarg("5", "E2", "SDB2", "4", "SATA")
                       ' Item 6 has no name, so it is refused with a message and sends nothing: 3
                       ' lines for item 0 plus 3 for item 5 make the 6 counted below.
                       miniuboot_functions.zapisz_bootarg("6", "", "SDA1", "4", "USB")
                       Assert.Contains(Ui.Seen, Function(t) t.Contains("Nie podana nazwa, kończę..."))
                   End Sub)
            Dim sent = peer.Lines.Where(Function(l) l.StartsWith("/tmp/fw_setenv")).ToArray()
            Assert.Equal(6, sent.Length)
            Assert.Equal("/tmp/fw_setenv bootdesc_0 'Flash soft'", sent(0))
            Assert.Equal("/tmp/fw_setenv bootcmd_0 'run bootargs_0; bootm a0040000'", sent(1))
            ' The flash item was given no delay, and its bootargs come out with root on mtdblock2
            ' and rootdelay=0.
            Assert.Contains(" root=/dev/mtdblock2 ip=", sent(2))
            Assert.Contains(" rootdelay=0 ", sent(2))
            ' SDB2 on SATA becomes ide 1:2, the same mapping by which the parsers read ide 1:3 as
            ' SDB3.
            Assert.Equal("/tmp/fw_setenv bootcmd_5 'ide reset;ext2load ide 1:2 a5000000 /boot/uImage;run bootargs_5;bootm a5000000'", sent(4))
            Assert.Contains(" root=/dev/sdb2 rw ip=", sent(5))
        End Using
    End Sub

    <Fact>
    Public Sub Polonizacja_edits_the_USB_copy_or_the_flash_root()
        Using peer As New Peer(PeerAddress, 23, Peer.Bytes("/ # "))
            Ui.Run(Sub()
                       Main().adres_ip = PeerAddress
                       ' Both calls talk to the same peer, so its lines hold both runs: USB works
                       ' in the copy under /tmp/MINIx/, and FLASH works in /.
                       skrypt_polonizacyjny.polonizacja("USB", New TelnetConnection(PeerAddress, 23))
                       skrypt_polonizacyjny.polonizacja("FLASH", New TelnetConnection(PeerAddress, 23))
                   End Sub)
            Assert.Equal({"cd /tmp/MINIx/", "cd /"}, peer.Lines.Where(Function(l) l.StartsWith("cd ")).ToArray())
            ' The sed path is relative, so the same edit lands under whichever root the cd chose.
            Assert.Contains("sed -i ""s/language=deutsch/language=polski/"" ./usr/local/share/config/neutrino.conf", peer.Lines)
        End Using
    End Sub

    <Fact>
    Public Sub Add_on_command_runs_in_the_given_root()
        Using peer As New Peer(PeerAddress, 23, Peer.Bytes("/ # "))
            Ui.Run(Sub()
                       Main().adres_ip = PeerAddress
                       Global.miniuboot_instalator.My.MyProject.Forms.neutrino_dodatki.zainstaluj_dodatek("Usunięcie ikon nadawców", "/tmp/MINIx/")
                   End Sub)
            ' The add-on's command is joined to a cd into the given root by a semicolon, all on
            ' one line.
            Assert.Contains("cd /tmp/MINIx/; rm -rf ./usr/local/share/neutrino/icons/logo/*", peer.Lines)
        End Using
    End Sub

    Private Shared Function FdiskPeer(ByVal partitions As String) As Peer
        ' Answers line by line: fdisk gets its prompt, w gets the sync message and a shell prompt,
        ' cat /proc/partitions gets the given table, and any other line gets nothing.
        Return New Peer(PeerAddress, 23, Peer.Bytes("/ # "),
                        Function(l) If(l.Contains("fdisk"), "Command (m for help): ", If(l = "w", "Syncing disks." & vbCrLf & "/ # ", If(l = "cat /proc/partitions", partitions & "/ # ", ""))))
    End Function

    <Fact>
    Public Sub Partitioning_sends_fdisk_the_keystrokes_and_finds_the_four_partitions()
        Using peer = FdiskPeer("   8       17     100 sdb1" & vbCrLf & "   8       18     100 sdb2" & vbCrLf & "   8       19     100 sdb3" & vbCrLf & "   8       20     100 sdb4" & vbCrLf)
            Ui.Run(Sub()
                       Dim telnet As New TelnetConnection(PeerAddress, 23)
                       Assert.True(miniuboot_functions.utworz_partycje_MINI(telnet, "/dev/sdb", "3000M", "256MB", "256M", "reszta"))
                   End Sub)
            ' Sizes are sent as +3000M and +256M (256MB loses its B), and reszta becomes a bare +;
            ' the start is typed only for partition 1, left empty for 2 and 3, and partition 4
            ' gets one empty line before its +.
            Assert.Equal({"/tmp/mini-helper/busybox fdisk /dev/sdb", "o", "n", "p", "1", "1", "+3000M", "n", "p", "2", "", "+256M",
                          "n", "p", "3", "", "+256M", "n", "p", "", "+", "w", "cat /proc/partitions"}, peer.Lines.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Partitioning_fails_when_a_partition_is_missing_or_fdisk_does_not_start()
        ' sdb3 is absent from the table, so the check after w fails even though every keystroke
        ' was sent.
        Using peer = FdiskPeer("   8       17     100 sdb1" & vbCrLf & "   8       18     100 sdb2" & vbCrLf & "   8       20     100 sdb4" & vbCrLf)
            Ui.Run(Sub()
                       Assert.False(miniuboot_functions.utworz_partycje_MINI(New TelnetConnection(PeerAddress, 23), "/dev/sdb", "3000M", "256M", "256M", "reszta"))
                   End Sub)
        End Using
        ' This peer never shows the fdisk prompt, so nothing is sent after the fdisk command.
        Using peer As New Peer(PeerAddress, 23, Peer.Bytes("/ # "))
            Ui.Run(Sub()
                       Assert.False(miniuboot_functions.utworz_partycje_MINI(New TelnetConnection(PeerAddress, 23), "/dev/sdb", "3000M", "256M", "256M", "reszta"))
                   End Sub)
            Assert.Equal({"/tmp/mini-helper/busybox fdisk /dev/sdb"}, peer.Lines.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Ftp_helpers_upload_with_and_without_progress_and_download()
        Dim root As String = Inputs.NewFolder()
        ' The FTP server serves root, so %2ftmp in the URLs below names root/tmp, which must exist
        ' for the uploads to land.
        Directory.CreateDirectory(root & "/tmp")
        Dim local As String = Path.Combine(Inputs.NewFolder(), "tool.bin")
        ' 1049 bytes: a hundredth rounds down to 10, and 101 such chunks would fall short of the file.
        File.WriteAllText(local, Inputs.Noise(1049))
        Using ftp = StandIn.Ftp(root)
            Ui.Run(Sub()
                       Main().adres_ip = StandIn.Address
                       Assert.True(functions.upload_file_2_kathrein("ftp://" & StandIn.Address & "/%2ftmp/tool", local))
                       Assert.True(functions.upload_with_progress("ftp://" & StandIn.Address & "/%2ftmp/progress", local))
                       ' The status names the local file, not the remote name progress.
                       Assert.Equal("Nagrano 100% pliku tool.bin", Main().TextBoxstatus.Text)
                       Assert.True(functions.download_file_from_kathrein("ftp://" & StandIn.Address & "/%2ftmp/tool", local & ".back"))
                   End Sub)
            Assert.Equal(File.ReadAllText(local), File.ReadAllText(root & "/tmp/tool"))
            Assert.Equal(File.ReadAllText(local), File.ReadAllText(root & "/tmp/progress"))
            Assert.Equal(File.ReadAllText(local), File.ReadAllText(local & ".back"))
        End Using
    End Sub

    <Fact>
    Public Sub Ftp_upload_into_a_missing_folder_fails_and_is_logged()
        Dim root As String = Inputs.NewFolder()
        Dim local As String = Path.Combine(Inputs.NewFolder(), "tool.bin")
        File.WriteAllText(local, "tool")
        Using ftp = StandIn.Ftp(root)
            Ui.Run(Sub()
                       Program.Start()
                       ' Root has no missing folder, so both transfers return False instead of
                       ' raising.
                       Assert.False(functions.upload_file_2_kathrein("ftp://" & StandIn.Address & "/%2fmissing/tool", local))
                       Assert.False(functions.download_file_from_kathrein("ftp://" & StandIn.Address & "/%2fmissing/tool", local & ".back"))
                   End Sub)
            ' Each failure is logged with the local path of the file involved.
            Assert.Contains("BŁĄD uploadu pliku " & local, Log())
            Assert.Contains("BŁĄD downloadu pliku " & local & ".back", Log())
        End Using
    End Sub

End Class
