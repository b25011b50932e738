''' <summary>"Wgraj nową wersję Neutrino do flasha" against the receiver stand-in.</summary>
Public Class FlashTests

    <Fact>
    Public Sub Flash_backs_up_the_settings_writes_the_image_to_the_full_flash_and_restores_them()
        ' The image is 16515072 bytes (0xfc0000) with only its first 14 bytes written, so mtd5
        ' must match it, zero fill included.
        Dim image As String = Path.Combine(Inputs.NewFolder(), "neutrino.img")
        Using f As FileStream = File.Create(image)
            f.SetLength(16515072)
            f.Write(Peer.Bytes("NEUTRINO IMAGE"), 0, 14)
        End Using
        Using receiver = StandIn.Receiver()
            ' Polonizacja removes this plugin; restoring the backup brings it back.
            File.WriteAllText(receiver.FileOf("/var/plugins/dvbsnoop"), "plugin")
            ' The settings backup is expected at this dated path, the same file the restore prompt
            ' is answered with.
            Dim backup As String = AppDir & "Backupy/Neutrino-backup-" & Today & ".tar.gz"
            Ui.Run(Sub()
                       Program.Start()
                       Ui.Reply("Czy chcesz kontynuować?", DialogResult.Yes)
                       Ui.Reply("Chcesz zarchiwizować obecną konfigurację?", DialogResult.Yes)
                       Ui.Reply("Wybierz Soft do instalacji:", image)
                       Ui.Reply("Czy chcesz przywrócić ustawienia?", DialogResult.Yes)
                       Ui.Reply("Wybierz plik archiwum:", backup)
                       Main().Button_flash_neutrino.PerformClick()
                   End Sub)
            Assert.Equal(File.ReadAllBytes(image), File.ReadAllBytes(receiver.FileOf("/dev/mtd5")))
            Assert.Contains("language=polski", receiver.Text("/usr/local/share/config/neutrino.conf"))
            Assert.Equal("plugin", receiver.Text("/var/plugins/dvbsnoop"))
            ' The backup's tar command must be logged once: a second unpack of the same archive
            ' would fail this.
            Assert.Single(Log().Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.Contains("Wysyłam komendę: tar -xzf /tmp/backup.tar.gz")))
            ' The log names mtd5 as the full flash block the image went to.
            Assert.Contains("Full flash block: /dev/mtd5", Log())
        End Using
    End Sub

End Class
