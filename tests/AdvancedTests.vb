Imports miniuboot_instalator

''' <summary>The advanced options window and two of its buttons.</summary>
Public Class AdvancedTests

    ''' <summary>
    ''' Default instance, so a closed window is replaced by a fresh one the next time it is reached.
    ''' </summary>
    Private Shared Function Advanced() As miniuboot
        Return Global.miniuboot_instalator.My.MyProject.Forms.miniuboot
    End Function

    <Fact>
    Public Sub Advanced_options_open_the_miniuboot_window()
        Ui.Run(Sub()
                   Program.Start()
                   ' The Cancel answer to the window's opening prompt stops the click there; the
                   ' assertion checks only that a prompt with that title was shown.
                   Ui.Reply("Obsługa mini uboot", DialogResult.Cancel)
                   Main().Button_advanced.PerformClick()
                   Assert.Contains(Ui.Seen, Function(t) t.StartsWith("Obsługa mini uboot"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Toggle_switches_bootcmd_to_the_mini_uboot_and_back()
        Using receiver = StandIn.Receiver()
            Ui.Run(Sub()
                       Program.Start()
                       Advanced().Show()
                       ' Both answers are set before the first click because each click asks one
                       ' of the two questions, depending on whether the mini uboot is already
                       ' active.
                       Ui.Reply("Czy chcesz go aktywować?", DialogResult.Yes)
                       Ui.Reply("Czy chcesz go wyłączyć?", DialogResult.Yes)
                       Advanced().Button_wl_wyl.PerformClick()
                       ' Activation rewrites bootcmd in the environment partition to boot from
                       ' a0030000.
                       Assert.Contains("bootcmd=bootm a0030000", receiver.Text("/dev/mtd7"))
                       Assert.Equal("Zmiana wykonana poprawnie", Advanced().Label_status.Text)
                       Advanced().Button_wl_wyl.PerformClick()
                       Assert.Contains("bootcmd=bootm a0040000", receiver.Text("/dev/mtd7"))
                       Advanced().Close()
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Clean_backup_clears_emu_and_keys_and_downloads_the_full_flash()
        Using receiver = StandIn.Receiver()
            Dim target As String = Path.Combine(Inputs.NewFolder(), "backup.img")
            ' Whatever mtd5 holds is what the backup downloads, so the target's text proves which
            ' partition was copied.
            File.WriteAllText(receiver.FileOf("/dev/mtd5"), "FLASH CONTENT")
            Ui.Run(Sub()
                       Program.Start()
                       Advanced().Show()
                       Ui.Reply("czystą", DialogResult.Yes)
                       Ui.Reply("Gdzie zapisać archiwum?", target)
                       Advanced().Button_backup.PerformClick()
                       Advanced().Close()
                   End Sub)
            Assert.Equal("FLASH CONTENT", File.ReadAllText(target))
            ' A clean backup removes the emu and keys folders, leaves the /etc/.firstboot marker
            ' and deletes the temporary image.
            Assert.False(Directory.Exists(receiver.FileOf("/var/emu")))
            Assert.False(Directory.Exists(receiver.FileOf("/var/keys")))
            Assert.True(File.Exists(receiver.FileOf("/etc/.firstboot")))
            Assert.False(File.Exists(receiver.FileOf("/tmp/image.tmp")))
            ' Without the full flash's range in /proc/mtd nothing is copied and no success is shown.
            File.WriteAllText(receiver.FileOf("/proc/mtd"), "dev:    size   erasesize  name" & vbLf & "mtd5: 00fc0000 00020000 ""Full""" & vbLf)
            ' No Program.Start here, so the main window and ini from the first run stay;
            ' Advanced() yields a new window since the old one was closed.
            Ui.Run(Sub()
                       Advanced().Show()
                       Ui.Reply("czystą", DialogResult.Yes)
                       Ui.Reply("Gdzie zapisać archiwum?", target & ".2")
                       Advanced().Button_backup.PerformClick()
                       Assert.Contains(Ui.Seen, Function(t) t.Contains("Struktura flash-a nieznana"))
                       ' The status label stays empty when the flash layout is not recognised.
                       Assert.Equal("", Advanced().Label_status.Text)
                       Advanced().Close()
                   End Sub)
            Assert.False(File.Exists(target & ".2"))
        End Using
    End Sub

End Class
