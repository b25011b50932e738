''' <summary>"Rozpakuj E2/N na partycji MINIx" against the receiver stand-in.</summary>
Public Class UnpackTests

    <Fact>
    Public Sub Unpack_formats_the_accepted_MINI_partition_and_unpacks_the_image_there()
        ' A name with a space, which the tar command on the receiver must keep whole.
        Dim image As String = Path.Combine(Inputs.NewFolder(), "Neutrino image.tar.gz")
        File.Copy(Inputs.NeutrinoImage(), image)
        Using receiver = StandIn.Receiver()
            ' A stick that the install has prepared: four partitions, labelled.
            File.WriteAllText(receiver.FileOf("/standin/labels"), "/dev/sda1 vfat SWAP" & vbLf & "/dev/sda2 ext3 MINI1" & vbLf & "/dev/sda3 ext3 MINI2" & vbLf & "/dev/sda4 ext3 MINI3" & vbLf)
            For i = 2 To 4
                File.WriteAllText(receiver.FileOf("/dev/sda" & i), "")
            Next
            Ui.Run(Sub()
                       Program.Start()
                       Ui.Reply("Rozpakować soft na partycji MINI2?", DialogResult.Yes)
                       Ui.Reply("Wybierz Soft do instalacji:", image)
                       Main().Button_rozpakowanie_dystrybucji.PerformClick()
                       Assert.Contains(Ui.Seen, Function(t) t.Contains("Rozpakować soft na partycji MINI1?"))
                   End Sub)
            Assert.Equal("/dev/sda3 on /tmp/MINIx type ext3 (rw)" & vbLf, receiver.Text("/standin/mounts"))
            Assert.Contains("/dev/sda3 ext3 MINI2", receiver.Text("/standin/labels"))
            Assert.Equal(20000, New FileInfo(receiver.FileOf("/tmp/MINIx/usr/local/bin/neutrino")).Length)
            Assert.Contains("language=polski", receiver.Text("/tmp/MINIx/usr/local/share/config/neutrino.conf"))
        End Using
    End Sub

End Class
