Imports miniuboot_instalator

''' <summary>"Obsługa dysku i partycji" (miniuboot_fdisk) against the receiver stand-in.</summary>
Public Class FdiskTests

    ''' <summary>
    ''' Default instance of the disk window.
    ''' </summary>
    Private Shared Function Disks() As miniuboot_fdisk
        Return Global.miniuboot_instalator.My.MyProject.Forms.miniuboot_fdisk
    End Function

    <Fact>
    Public Sub Disk_is_listed_partitioned_formatted_and_an_image_unpacked_onto_a_partition()
        ' The image holds a 20000-byte neutrino, checked below on each partition it is unpacked
        ' onto.
        Dim image As String = Inputs.NeutrinoImage()
        Using receiver = StandIn.Receiver()
            ' A second disk, sdb, is added with no partitions; it becomes the combo's second
            ' entry.
            File.AppendAllText(receiver.FileOf("/proc/partitions"), "   8       16    1048576 sdb" & vbLf)
            Ui.Run(Sub()
                       Program.Start()
                       Disks().Show()
                       Assert.Equal("sda-rozmiar: 5 GB", Disks().ComboBox_dyski.Items(0))
                       Disks().ComboBox_dyski.SelectedIndex = 0
                       ' Before partitioning, sda is reported as needing preparation and its
                       ' unpack buttons stay disabled.
                       Assert.Equal("Dysk wymaga przygotowania pod miniuboot-a", Disks().label_status_log.Text)
                       Assert.False(Disks().Button_rozpakuj_na_partycji1.Enabled)
                       ' Partition 4's size is given as "reszta" before the disk is partitioned
                       ' and formatted.
                       Disks().rozmiar4.Text = "reszta"
                       Disks().Button_tworz_partycje_i_formatuj.PerformClick()
                       ' Going to -1 and back to 0 raises the selection change again, so the disk
                       ' is read anew; setting the same index would raise nothing.
                       Disks().ComboBox_dyski.SelectedIndex = -1
                       Disks().ComboBox_dyski.SelectedIndex = 0
                       Assert.Equal("Aktywne urządzenie: sda", Disks().label_status_log.Text)
                       Ui.Reply("Wybierz Soft do instalacji:", image)
                       ' Partition 2 carries the label MINI1, so the image is expected under
                       ' /tmp/MINI1.
                       Disks().Button_rozpakuj_na_partycji2.PerformClick()
                       Assert.Equal("Akcje wykonane poprawnie.", Disks().label_status_log.Text)
                       ' Partition 1's unpack button is enabled with the others but hidden; its click
                       ' is raised directly.
                       GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Disks().Button_rozpakuj_na_partycji1, {EventArgs.Empty})
                       ' A second disk without the layout leaves none of the first disk's partition buttons enabled.
                       Disks().ComboBox_dyski.SelectedIndex = 1
                       Assert.Equal("Dysk wymaga przygotowania pod miniuboot-a", Disks().label_status_log.Text)
                       Assert.False(Disks().Button_format_partycji2.Enabled Or Disks().Button_rozpakuj_na_partycji2.Enabled)
                       Disks().Close()
                   End Sub)
            ' Lines are sorted first, since the order the labels are written in is not fixed.
            Assert.Equal("/dev/sda1 vfat SWAP|/dev/sda2 ext3 MINI1|/dev/sda3 ext3 MINI2|/dev/sda4 ext3 MINI3",
                         String.Join("|", receiver.Text("/standin/labels").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(l) l)))
            ' After partitioning, sda2 is listed with 265072 blocks.
            Assert.Contains(" 265072 sda2" & vbLf, receiver.Text("/proc/partitions"))
            Assert.Equal(20000, New FileInfo(receiver.FileOf("/tmp/MINI1/usr/local/bin/neutrino")).Length)
            ' Partition 1 is labelled SWAP; its unpack leaves the files and removes the copied
            ' archive.
            Assert.Equal(20000, New FileInfo(receiver.FileOf("/tmp/SWAP/usr/local/bin/neutrino")).Length)
            Assert.False(File.Exists(receiver.FileOf("/tmp/SWAP/image.tar.gz")))
        End Using
    End Sub

End Class
