' Drives a tuner's boot setup over FTP and Telnet from a form. Its button handlers open helper
' dialogs, switch mini uboot on or off by rewriting the bootcmd variable, and copy the active
' flash partition to the PC. The long handlers follow one pattern: log in with a TelnetConnection,
' run shell commands through komenda_telnet, report progress with zapisz_status, and send "exit"
' before returning. The device address, the local files path and the save dialog all come from the
' shared SCmini form.
Imports miniuboot_instalator.MinimalisticTelnet

Public Class miniuboot
    ''' <summary>
    ''' Centres this form horizontally over SCmini and aligns their top edges; e.g. SCmini at X=100
    ''' with width 800 and this form 400 wide gives X = 100 + (800-400)/2 = 300.
    ''' </summary>
    Private Sub miniuboot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ustawianie tį formę na środku
        Me.SetDesktopLocation(SCmini.DesktopLocation.X + (SCmini.Width - Me.Width) / 2, SCmini.DesktopLocation.Y)
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button_telnet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_telnet.Click
        FormMTC.ShowDialog()
    End Sub

    ''' <summary>
    ''' Uploads the helper archive, unpacks it in /tmp/mini-helper, reads bootcmd with the helper's
    ''' fw_printenv and writes the opposite boot address with fw_setenv.
    ''' </summary>
    Private Sub Button_wl_wyl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_wl_wyl.Click
        Dim Localresult As MsgBoxResult
        Dim local_bootcmd As String
        Dim local_bootcmd_backup As String
        Dim upload_succeeded As Boolean


        'upload pliku helper.tar.gz
        zapisz_status("Nagrywanie pliku helper.app...")
        ' The local helper.app is stored on the tuner under the name helper.tar.gz, which the tar
        ' step below expects; if the upload fails nothing runs on the tuner.
        upload_succeeded = upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/helper.tar.gz", SCmini.filesPath & "helper.app", "root", "kathrein")
        If upload_succeeded = False Then
            MsgBox("Błąd uploadu pliku, kończę pracę!!!")
            Exit Sub
        End If

        'logowanie do TELNET
        zapisz_status("Logowanie do tunera...")
        Dim Telnet As New TelnetConnection(SCmini.adres_ip, 23)
        ' The returned status is only written to the log; the steps below run whatever it says.
        Dim telnet_status As String = Telnet.Login("root", "kathrein", 350)
        write_log(LANG.translate("Status podłączenia: ", False) & telnet_status, True, True)

        'pobranie komend
        local_bootcmd = ""
        local_bootcmd_backup = ""
        zapisz_status("Pobieranie danych...")
        ' The cd happens inside the Telnet shell, so the later ./fw_printenv and ./fw_setenv calls
        ' run from the unpacked helper directory.
        komenda_telnet("mkdir /tmp/mini-helper ; cd /tmp/mini-helper", Telnet, 0, "", False)
        komenda_telnet("tar xzf /tmp/helper.tar.gz ; rm /tmp/helper.tar.gz", Telnet, 0, "", False)
        ' ładowanie danych do konfiguracji
        komenda_telnet("echo ""/dev/mtd7 0x00000000 0x00010000 0x20000"" > /tmp/fw_env.config", Telnet, 0, "", False)
        ' Only lines containing "bootcmd=bootm a00" come back; empty output falls into the Else
        ' branch and is treated as mini uboot being off.
        local_bootcmd_backup = komenda_telnet("./fw_printenv | grep 'bootcmd=bootm a00'", Telnet, 0, "", False)
        'jeżeli bootcmd=bootm a0030000 to wyłączamy helpera
        If InStr(local_bootcmd_backup, "a0030000") > 0 Then
            ' Example: output "bootcmd=bootm a0030000" means mini uboot is active, and answering
            ' Yes writes a0040000.
            Localresult = MsgBox("Mini uboot aktywny. Czy chcesz go wyłączyć?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Obsługa uboot")
            If Localresult = vbNo Then
                Try
                    ' A failure while sending exit is swallowed, because the handler is already
                    ' quitting.
                    Telnet.WriteLine("exit")
                Catch ex As Exception

                End Try
                zapisz_status("")
                Exit Sub
            End If
            local_bootcmd = "a0040000"
        Else
            Localresult = MsgBox("Mini uboot wyłączony. Czy chcesz go aktywować?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Obsługa uboot")
            If Localresult = vbNo Then
                zapisz_status("Zatrzymanie na życzenie użytkownika")
                Telnet.WriteLine("exit")
                Exit Sub
            End If
            local_bootcmd = "a0030000"
        End If

        'nagrywanie danych do flasha
        zapisz_status("Wykonywanie zmian...")
        ' The variable now holds the command output rather than the address, and only the "Done"
        ' check below reads it. The write uses the fw_setenv unpacked into /tmp/mini-helper above.
        local_bootcmd = komenda_telnet("./fw_setenv bootcmd bootm " & local_bootcmd, Telnet, 10, "", False)

        'wylogowanie z Telnet
        Try
            ' The fw_setenv output has already been captured, so the session can close before the
            ' result is checked.
            Telnet.WriteLine("exit")

        Catch ex As Exception

        End Try

        'sprawdzenie czy zapis się udał
        If InStr(local_bootcmd, "Done") > 0 Then
            ' Success is judged only by the text "Done" in the fw_setenv output.
            zapisz_status("Zmiana wykonana poprawnie")
        Else
            zapisz_status("Błąd wykonania zmian, zobacz plik akcje.log")
        End If
    End Sub

    Private Sub Button_tworz_partycje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_tworz_partycje.Click
        miniuboot_fdisk.ShowDialog()
    End Sub

    Private Sub Button_zarzadzaj_softami_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_zarzadzaj_softami.Click
        miniuboot_bootmenu.ShowDialog()
    End Sub

    ''' <summary>
    ''' DoEvents lets the label repaint during blocking FTP and Telnet work that runs on the UI
    ''' thread in the same handler.
    ''' </summary>
    Private Sub zapisz_status(ByVal tekst As String)
        Label_status.Text = tekst
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Localresult As MsgBoxResult

        ' Only a Yes answer opens the boot arguments dialog.
        Localresult = MsgBox("Jak nie masz pojęcia o konfiguracji u-boota, to lepiej tu nie wchodź. Chyba, że chcesz uwalić tuner!!!" & vbCrLf & _
                       "Na pewno chcesz wejść do tego menu?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Robótki ręczne:")
        If Localresult = vbNo Then Exit Sub

        miniuboot_bootargs.ShowDialog()
    End Sub


    ''' <summary>
    ''' Makes an image of the active flash partition: optional cleanup on the device, firstboot
    ''' flag, partition detection, a dd copy into /tmp, an FTP download to a user-chosen file, then
    ''' removal of the temporary image.
    ''' </summary>
    Private Sub Button_backup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_backup.Click
        Dim telnet_status As String
        Dim backupfilename As String
        Dim local_partition As String
        Dim Localresult As MsgBoxResult
        Dim komunikat As String


        Dim answer As String
        Dim full_backup As Boolean = False

        komunikat = "Wykonać ""czystą"" kopię softu?" & vbCrLf & vbCrLf & _
                    "UWAGA: Ustawienia EMU NIE są zapisywane!!!"
        Localresult = MsgBox(komunikat, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Backup/restore")
        ' Refusing the clean copy offers a full copy; refusing that too cancels before any
        ' connection is made.
        If Localresult = vbNo Then
            komunikat = "Wykonać pełną kopię softu?" & vbCrLf & vbCrLf & _
                        "UWAGA: Ustawienia EMU ZOSTANĄ zapisywane!!!"
            Localresult = MsgBox(komunikat, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Backup/restore")
            If Localresult = vbNo Then
                zapisz_status("Rezygnacja z backupu...")
                Exit Sub
            End If
            zapisz_status("Pełen backup...")
            full_backup = True
        End If

        zapisz_status("Kopia systemu zainicjowana...")
        'logowanie do TELNET
        Dim Telnet As New TelnetConnection(SCmini.adres_ip, 23)
        telnet_status = Telnet.Login("root", "kathrein", 350)
        write_log(LANG.translate("Status podłączenia: ", False) & telnet_status, True, True)

        answer = ""
        local_partition = ""

        'Jeżeli nie wybrano pełnej kopii, to kasuję najważniejseze dane z flasha
        If full_backup = False Then
            'kasujemy najważniejsze
            komenda_telnet("rm -rf /var/emu ; rm -rf /var/keys; rm -rf /var/lib/modules/*.ko ; rm -rf /var/lib/modules/wersja.*", Telnet, 0, "", False)
            ' Deletes emu settings, keys and module files on the tuner itself, not only in the
            ' copy, and leaves "language=" empty in neutrino.conf.
            komenda_telnet("sed -i 's/language=.*/language=/' /usr/local/share/config/neutrino.conf", Telnet, 0, "", False)

            'jakby coś się działo nie tak to zatrzymuję skrypt
            answer = komenda_telnet("ls /var", Telnet, 0, "", False)
            ' A substring test on the ls output, so any /var entry whose name contains "emu" or
            ' "keys" also stops the backup.
            If InStr(answer, "emu") <> 0 Then
                MsgBox("Błąd: Usuwanie katalogu emu niepoprawne. Wychodzę...")
                Telnet.WriteLine("exit")
                Exit Sub
            End If
            If InStr(answer, "keys") <> 0 Then
                MsgBox("Błąd: Usuwanie katalogu keys niepoprawne. Wychodzę...")
                Telnet.WriteLine("exit")
                Exit Sub
            End If
        End If

        zapisz_status("Ustawienie flagi firstboot.")
        ' The flag is set before the dump so the image carries it; it also stays on the running
        ' device.
        komenda_telnet("touch /etc/.firstboot", Telnet, 0, "", False)
        zapisz_status("Wykonywanie kopii softu...")

        ' This stays "not_exist" when neither mtd7 nor mtd5 reports the expected range; nothing
        ' is copied then.
        local_partition = "not_exist"
        ' mtd7 is checked before mtd5, so if both report the range, mtd5 wins because it is
        ' assigned later.
        answer = komenda_telnet("cat /proc/mtd | grep mtd7", Telnet, 0, "", False)
        If InStr(answer, "0xA004.0000-0xA0FF.FFFF") <> 0 Then
            local_partition = "/dev/mtd7"
            write_log("Wykryto we flash KF-RC(XX) mod - Aktywna partycja: " & local_partition, True, True)
        End If

        answer = komenda_telnet("cat /proc/mtd | grep mtd5", Telnet, 0, "", False)
        If InStr(answer, "0xA004.0000-0xA0FF.FFFF") <> 0 Then
            local_partition = "/dev/mtd5"
            write_log("Aktywna partycja: " & local_partition, True, True)
        End If
        If local_partition = "not_exist" Then
            MsgBox("Struktura flash-a nieznana. Soft został uruchomiony z USB, alb struktura flash-a niekompatybilna z instalatorem!!!")
            zapisz_status("")
            Telnet.WriteLine("exit")
            Exit Sub
        End If

        'tworzenie kopii
        komenda_telnet("dd if=" & local_partition & " of=/tmp/image.tmp", Telnet, 0, "", False)

        zapisz_status("Pobieranie pliku...")
        'pobranie pliku
        SCmini.SaveFileDialog1.Filter = "Wszystkie pliki|*.*"
        ' Slashes in the date text are replaced so the default name has no path separators; the
        ' date format follows the system culture.
        SCmini.SaveFileDialog1.FileName = "Backup_" & Replace(Today, "/", "-") & ".img"
        SCmini.SaveFileDialog1.Title = "Gdzie zapisać archiwum?"
        If SCmini.SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            MsgBox("Nie wybrano pliku, kończę pracę...")
            komenda_telnet("rm -f /tmp/image.tmp", Telnet, 0, "", False)
            Telnet.WriteLine("exit")
            Exit Sub
        End If

        backupfilename = SCmini.SaveFileDialog1.FileName
        ' The download's outcome is not examined; the temporary image is removed on the tuner
        ' either way.
        download_file_from_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/image.tmp", backupfilename)

        'czyszczenie pliku
        komenda_telnet("rm -f /tmp/image.tmp", Telnet, 0, "", False)

        'koniec telnet
        Try
            Telnet.WriteLine("exit")
        Catch ex As Exception
        End Try

        ' Shown once the download call returns and the temporary image has been removed.
        zapisz_status("Kopia softu wykonana!")

    End Sub
End Class
