Imports miniuboot_instalator

''' <summary>"Zarządzanie bootmenu" (miniuboot_bootmenu) against the receiver stand-in.</summary>
Public Class BootmenuTests

    ''' <summary>
    ''' Default instance of the boot menu window.
    ''' </summary>
    Private Shared Function Menu() As miniuboot_bootmenu
        Return Global.miniuboot_instalator.My.MyProject.Forms.miniuboot_bootmenu
    End Function

    ''' <summary>An environment as the install leaves it, and a stick labelled by it.</summary>
    Friend Shared Sub Prepare(ByVal receiver As StandIn)
        File.AppendAllText(receiver.FileOf("/dev/mtd7"),
            "bootdesc_1=Neutrino USB" & vbLf &
            "bootcmd_1=usb reset;ext2load usb 0:2 a5000000 /boot/uImage;run bootargs_1;bootm a5000000" & vbLf &
            "bootargs_1=set bootargs console=ttyAS0,115200 root=/dev/sda2 rw rootdelay=6 init=/bin/devinit" & vbLf &
            "bootdesc_2=E2 SATA" & vbLf &
            "bootcmd_2=ide reset;ext2load ide 1:3 a5000000 /boot/uImage;run bootargs_2;bootm a5000000" & vbLf &
            "bootargs_2=set bootargs console=ttyAS0,115200 root=/dev/sdb3 rw rootdelay=3 usbwait123 init=/bin/devinit" & vbLf)
        ' Only /dev/sda2 gets a label (MINI1), so item 2's partition has none to show.
        File.WriteAllText(receiver.FileOf("/standin/labels"), "/dev/sda2 ext3 MINI1" & vbLf)
    End Sub

    <Fact>
    Public Sub Boot_menu_reads_the_items_writes_a_ticked_one_and_deletes_one()
        Using receiver = StandIn.Receiver()
            Prepare(receiver)
            Ui.Run(Sub()
                       Program.Start()
                       Menu().Show()
                       ' Reading the items fills each numbered row from the bootdesc_N, bootcmd_N
                       ' and bootargs_N variables.
                       Menu().Buttonpobierz.PerformClick()
                       Assert.Equal("Neutrino USB", Menu().nazwa1.Text)
                       Assert.Equal("SDA2", Menu().ComboBoxlokalizacja1.SelectedItem)
                       Assert.Equal("MINI1", Menu().nazwa_partycji1.Text)
                       Assert.Equal("6", Menu().rootdelay1.SelectedItem)
                       Assert.Equal("USB", Menu().ComboBoxmedium1.SelectedItem)
                       Assert.Equal("SDB3", Menu().ComboBoxlokalizacja2.SelectedItem)
                       ' Item 2's bootcmd uses "ide reset", shown as SATA; item 1's "usb reset" is
                       ' shown as USB.
                       Assert.Equal("SATA", Menu().ComboBoxmedium2.SelectedItem)
                       Assert.True(Menu().Buttonwarning2.Visible)
                       Assert.False(Menu().Buttonwarning1.Visible)
                       Assert.Equal("Nie znaleziono :-(", Menu().nazwa_partycji2.Text)
                       ' Delete is enabled only for slots that hold an item; slot 3 is still
                       ' empty.
                       Assert.True(Menu().Button_usun2.Enabled)
                       Assert.False(Menu().Button_usun3.Enabled)

                       ' Slot 3 is filled and ticked so that OK writes it as a new item.
                       Menu().BootItem3.Checked = True
                       Menu().nazwa3.Text = "Nowy soft"
                       Menu().ComboBoxlokalizacja3.SelectedItem = "SDA4"
                       Menu().ComboBoxmedium3.SelectedItem = "USB"
                       Menu().OK_Button.PerformClick()
                       ' Item 1 is deleted after OK, so its removal and the new item 3 are checked
                       ' in one environment.
                       Menu().Button_usun1.PerformClick()
                       Menu().Close()
                   End Sub)
            Dim env As String = receiver.Text("/dev/mtd7")
            Assert.Contains("bootdesc_3=Nowy soft" & vbLf, env)
            ' Location SDA4 on USB becomes "usb 0:4" in bootcmd_3 and root=/dev/sda4 in
            ' bootargs_3.
            Assert.Contains("bootcmd_3=usb reset;ext2load usb 0:4 a5000000 /boot/uImage;run bootargs_3;bootm a5000000" & vbLf, env)
            ' A new item's bootargs carry the fixed network, memory and hwaddr settings and
            ' rootdelay=6, besides the chosen root.
            Assert.Contains("bootargs_3=set bootargs console=ttyAS0,115200 root=/dev/sda4 rw ip=${ipaddr}:${serverip}:${gatewayip}:${netmask}:kathrein:eth0:off mem=64m coprocessor_mem=4m@0x10000000,4m@0x10400000 rootdelay=6 nwhwconf=device:eth0,hwaddr:${ethaddr} init=/bin/devinit" & vbLf, env)
            ' Deleting item 1 removes all three of its variables.
            Assert.DoesNotContain("_1=", env)
            Assert.Contains("bootdesc_2=E2 SATA", env)
        End Using
    End Sub

End Class
