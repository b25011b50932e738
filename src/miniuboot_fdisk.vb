''' <summary>
''' Lets the user pick a disk attached to the tuner, checks whether it already has the
''' four-partition layout labelled SWAP, MINI1, MINI2 and MINI3, and then repartitions it, formats a
''' partition or unpacks onto one. Each step opens its own telnet session to SCmini.adres_ip, runs
''' shell commands through komenda_telnet, parses their text output and then sends exit. Load lists
''' the whole disks. Choosing one stores its three-letter name in wybrane_urzadzenie, which every
''' button handler uses to build /dev paths, so a disk must be selected first. The per-partition
''' buttons are enabled only after the selected disk passes the layout checks.
''' </summary>
Public Class miniuboot_fdisk
    Dim wybrane_urzadzenie As String
    Dim komenda_telnetu As String
    Dim odpowiedz_telnetu As String
    Dim status_operacji As Boolean

    Private Sub miniuboot_fdisk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the window horizontally over SCmini and aligns its top with SCmini's top.
        Me.SetDesktopLocation(SCmini.DesktopLocation.X + (SCmini.Width - Me.Width) / 2, SCmini.DesktopLocation.Y)
        ' The three blocking prompts make the user prepare the tuner and attach the disk before
        ' any telnet connection is opened.
        MsgBox("Uruchom tuner na sofcie z flasha, lub go przeładuj i naciśnij OK")
        MsgBox("Przełącz tuner w tryb standby i naciśnij OK")
        MsgBox("Podłącz do tunera dysk, którym chcesz zarządzać i naciśnij OK", MsgBoxStyle.Information, "Partycjonowanie dysków")
        zapisz_status(LANG.translate("Logowanie do tunera...", False)) : Dim tn As New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23) : Dim wynik_logowania As String = tn.Login("root", "TUNER_PASSWORD", 350)
        write_log(LANG.translate("Status podłączenia: ", False) & wynik_logowania, True, True)

        Dim odp_telnet_all, odp_telnet_all2 As String : Dim idz As Integer : Dim idz_enter As Integer : Dim rozmiar As Integer
        odp_telnet_all = "" : odp_telnet_all2 = ""
        zapisz_status("Pobieranie danych...")
        ' /proc/partitions column 3 is the size in 1 KiB blocks and column 4 is the name. The grep
        ' -v drops names with a digit after the disk letter, so only whole disks such as sda
        ' remain. awk prints size and name with no separator, e.g. "976762584sda".
        odp_telnet_all2 = komenda_telnet(" cat /proc/partitions | grep 'sd' | grep -v 'sd.[0-9]' | awk '{print $3 $4}'", tn, 0, "", False)
        If InStr(odp_telnet_all2, "sd") = 0 Then MsgBox("Brak dysków do formatowania. Kończę pracę", MsgBoxStyle.Exclamation, "Partycjonowanie dysków") : Me.Close()
        ' Cuts off the echoed command text so that the 'sd' inside its grep patterns is not taken
        ' for a disk.
        If InStr(odp_telnet_all2, "awk") <> 0 Then odp_telnet_all2 = Mid(odp_telnet_all2, InStr(odp_telnet_all2, "awk") + 2)
        ComboBox_dyski.Items.Clear()
        ' Each pass finds the next "sd" and reads the digits between the preceding line feed and
        ' that position as the block count.
        While InStr(odp_telnet_all2, "sd") <> 0
            ' Example: 976762584 blocks / 1024 / 1024 = 931.5, plus 1 is 932.5, and Int gives 932
            ' GB. The +1 rounds up, so a disk is never listed as 0 GB.
            idz = InStr(odp_telnet_all2, "sd") : idz_enter = InStrRev(odp_telnet_all2, vbLf, idz) : rozmiar = Int((Mid(odp_telnet_all2, idz_enter + 1, idz - idz_enter - 1) / 1024) / 1024 + 1)
            ' Stores the three-character name with its size. The list text then moves past that
            ' name so the loop ends once no "sd" is left.
            ComboBox_dyski.Items.Add(Mid(odp_telnet_all2, idz, 3) & "-rozmiar: " & rozmiar & " GB") : odp_telnet_all2 = Mid(odp_telnet_all2, InStr(odp_telnet_all2, "sd") + 3)
        End While

        zapisz_status(LANG.translate("Oczekiwanie na komendę... ", False) & wynik_logowania)
        ' Closes the remote shell. The selection handler opens a new session of its own.
        tn.WriteLine("exit")
    End Sub

    Sub zapisz_status(ByVal tekst As String)
        ' DoEvents lets the label repaint while the telnet calls around it block the UI thread.
        label_status_log.Text = tekst : Application.DoEvents()
    End Sub

    Private Sub ComboBox_dyski_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_dyski.SelectedIndexChanged
        ' The first three characters of the list entry are the device name, e.g. "sda" from
        ' "sda-rozmiar: 932 GB".
        wybrane_urzadzenie = Mid(ComboBox_dyski.SelectedItem, 1, 3)
        If wybrane_urzadzenie = "" Then
            wybrane_urzadzenie = "Nie wybrano urządzenia" : GroupBox_partycje.Visible = False
        Else
            ' The create-and-format button is enabled before any checks, so a disk that fails them
            ' can still be repartitioned.
            GroupBox_partycje.Visible = True : Button_tworz_partycje_i_formatuj.Enabled = True
            ' The per-partition buttons of an earlier disk are disabled until this disk passes the
            ' checks below.
            Button_format_partycji1.Enabled = False : Button_format_partycji2.Enabled = False : Button_format_partycji3.Enabled = False : Button_format_partycji4.Enabled = False
            Button_rozpakuj_na_partycji1.Enabled = False : Button_rozpakuj_na_partycji2.Enabled = False : Button_rozpakuj_na_partycji3.Enabled = False : Button_rozpakuj_na_partycji4.Enabled = False
            ' The %2f in the FTP path keeps /tmp absolute rather than relative to the login
            ' directory. findfs is needed below to map each label to a device.
            Dim status_operacji As Boolean = upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/findfs", SCmini.filesPath & "findfs", "root", "TUNER_PASSWORD")
            If status_operacji = False Then
                MsgBox("Błąd uploadu pliku, kończę pracę!!!") : Exit Sub
            End If
            zapisz_status("Logowanie do tunera...")
            Dim tn As New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23) : Dim wynik_logowania As String = tn.Login("root", "TUNER_PASSWORD", 350)
            write_log(LANG.translate("Status podłączenia: ", False) & wynik_logowania, True, True)
            zapisz_status("Sprawdzanie konfiguracji dysku...")
            komenda_telnet("chmod 775 /tmp/findfs", tn, 0, "", False)
            odpowiedz_telnetu = komenda_telnet("cat /proc/partitions | grep '" & wybrane_urzadzenie & "[0-9]' | awk '{print $3 $4}'", tn, 0, "", False)
            ' All four numbered partitions must exist. If any is missing, the handler stops with
            ' the per-partition buttons still disabled.
            If InStr(odpowiedz_telnetu, wybrane_urzadzenie & "1") = 0 Or InStr(odpowiedz_telnetu, wybrane_urzadzenie & "2") = 0 Or InStr(odpowiedz_telnetu, wybrane_urzadzenie & "3") = 0 Or InStr(odpowiedz_telnetu, wybrane_urzadzenie & "4") = 0 Then
                zapisz_status("Dysk wymaga przygotowania pod miniuboot-a") : tn.WriteLine("exit") : Exit Sub
            End If
            ' Each label must sit on its fixed partition: SWAP on 1, MINI1 on 2, MINI2 on 3, MINI3
            ' on 4. The first mismatch ends the check.
            odpowiedz_telnetu = komenda_telnet("/tmp/findfs LABEL='SWAP'", tn, 0, "", False)
            If InStr(odpowiedz_telnetu, wybrane_urzadzenie & "1") = 0 Then zapisz_status("Dysk wymaga przygotowania pod miniuboot-a") : tn.WriteLine("exit") : Exit Sub
            odpowiedz_telnetu = komenda_telnet("/tmp/findfs LABEL='MINI1'", tn, 0, "", False)
            If InStr(odpowiedz_telnetu, wybrane_urzadzenie & "2") = 0 Then zapisz_status("Dysk wymaga przygotowania pod miniuboot-a") : tn.WriteLine("exit") : Exit Sub
            odpowiedz_telnetu = komenda_telnet("/tmp/findfs LABEL='MINI2'", tn, 0, "", False)
            If InStr(odpowiedz_telnetu, wybrane_urzadzenie & "3") = 0 Then zapisz_status("Dysk wymaga przygotowania pod miniuboot-a") : tn.WriteLine("exit") : Exit Sub
            odpowiedz_telnetu = komenda_telnet("/tmp/findfs LABEL='MINI3'", tn, 0, "", False)
            If InStr(odpowiedz_telnetu, wybrane_urzadzenie & "4") = 0 Then zapisz_status("Dysk wymaga przygotowania pod miniuboot-a") : tn.WriteLine("exit") : Exit Sub

            zapisz_status("Analiza partycji SWAP...")
            odpowiedz_telnetu = komenda_telnet("cat /proc/partitions | grep '" & wybrane_urzadzenie & "1' | awk '{print $3}'", tn, 0, "", False)
            ' The block count divided by 1000 is shown as MB. For example, 524288 blocks gives
            ' Int(524.288) = 524, shown as "524MB". Item 0 of the size box is overwritten with
            ' this value and selected.
            rozmiar1.Items(0) = Int(Val(odpowiedz_telnetu) / 1000) & "MB" : rozmiar1.SelectedItem = rozmiar1.Items(0)
            ' Buttons are enabled one partition at a time, after that partition's size has been
            ' read.
            Button_format_partycji1.Enabled = True : Button_rozpakuj_na_partycji1.Enabled = True

            zapisz_status("Analiza partycji MINI1...")
            odpowiedz_telnetu = komenda_telnet("cat /proc/partitions | grep '" & wybrane_urzadzenie & "2' | awk '{print $3}'", tn, 0, "", False)
            rozmiar2.Items(0) = Int(Val(odpowiedz_telnetu) / 1000) & "MB" : rozmiar2.SelectedItem = rozmiar2.Items(0)
            Button_format_partycji2.Enabled = True : Button_rozpakuj_na_partycji2.Enabled = True

            zapisz_status("Analiza partycji MINI2...")
            odpowiedz_telnetu = komenda_telnet("cat /proc/partitions | grep '" & wybrane_urzadzenie & "3' | awk '{print $3}'", tn, 0, "", False)
            rozmiar3.Items(0) = Int(Val(odpowiedz_telnetu) / 1000) & "MB" : rozmiar3.SelectedItem = rozmiar3.Items(0)
            Button_format_partycji3.Enabled = True : Button_rozpakuj_na_partycji3.Enabled = True

            zapisz_status("Analiza partycji MINI3...")
            odpowiedz_telnetu = komenda_telnet("cat /proc/partitions | grep '" & wybrane_urzadzenie & "4' | awk '{print $3}'", tn, 0, "", False)
            rozmiar4.Items(0) = Int(Val(odpowiedz_telnetu) / 1000) & "MB" : rozmiar4.SelectedItem = rozmiar4.Items(0)
            Button_format_partycji4.Enabled = True : Button_rozpakuj_na_partycji4.Enabled = True

            tn.WriteLine("exit")
        End If
        ' Runs both for an empty selection and after a disk passes every check. The early exits
        ' above skip it.
        write_log("Aktywne urządzenie: " & wybrane_urzadzenie, True, True) : zapisz_status("Aktywne urządzenie: " & wybrane_urzadzenie)
    End Sub

    Private Sub Button_koniec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_koniec.Click
        Me.Close()
    End Sub

    Private Sub Button_tworz_partycje_i_formatuj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_tworz_partycje_i_formatuj.Click
        zapisz_status("Nagrywanie pliku helper.app...")
        ' The helper archive is uploaded under a .tar.gz name so that tar can unpack it below.
        Dim status_operacji As Boolean = upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/helper.tar.gz", SCmini.filesPath & "helper.app", "root", "TUNER_PASSWORD")
        If status_operacji = False Then
            MsgBox("Błąd uploadu pliku, kończę pracę!!!") : Exit Sub
        End If
        zapisz_status("Logowanie do tunera...")
        Dim tn As New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23) : Dim wynik_logowania As String = tn.Login("root", "TUNER_PASSWORD", 350)
        Dim odp_telnet_all, odp_telnet_all2 As String
        write_log(LANG.translate("Status podłączenia: ", False) & wynik_logowania, True, True)
        odp_telnet_all = "" : odp_telnet_all2 = ""
        zapisz_status("Pobieranie danych...")
        ' cd runs inside the session, so the tar below unpacks into /tmp/mini-helper, and the
        ' archive is then deleted.
        komenda_telnet("mkdir /tmp/mini-helper ; cd /tmp/mini-helper", tn, 0, "", False)
        komenda_telnet("tar xzf /tmp/helper.tar.gz ; rm /tmp/helper.tar.gz", tn, 0, "", False)
        zapisz_status("Odmontowywanie partycji...")
        Dim idx As Integer = 10
        ' Up to eleven passes, i from 10 down to 0. Each pass unmounts one mounted partition of
        ' the disk and stops early once none is left mounted.
        For i = idx To 0 Step -1
            odp_telnet_all2 = komenda_telnet("mount | grep '" & wybrane_urzadzenie & "[0-9]'", tn, 0, "", False)
            If InStr(odp_telnet_all2, wybrane_urzadzenie) = 0 Then Exit For
            ' Keeps the text from the first "/" on, so the mount point starts the string. The next
            ' line cuts it at the first CRLF, so only the first mount point is unmounted per pass.
            odp_telnet_all2 = komenda_telnet("mount | grep '" & wybrane_urzadzenie & "' | awk '{print $3}'", tn, 0, "", False) : odp_telnet_all2 = Mid(odp_telnet_all2, InStr(odp_telnet_all2, "/"))
            odp_telnet_all2 = Mid(odp_telnet_all2, 1, InStr(odp_telnet_all2, vbCrLf) - 1)
            komenda_telnet("umount " & odp_telnet_all2, tn, 0, "", False)
        Next
        ' Re-checks after the loop. Partitioning is refused if any partition of the disk is still
        ' mounted.
        odp_telnet_all2 = komenda_telnet("mount | grep '" & wybrane_urzadzenie & "[0-9]'", tn, 0, "", False)
        If InStr(odp_telnet_all2, wybrane_urzadzenie) <> 0 Then
            zapisz_status("Błąd odmontowywania partycji!!!") : tn.WriteLine("exit") : Exit Sub
        End If


        zapisz_status("Zakładanie partycji...")
        ' The partition sizes come from the text of the four size boxes, which the selection
        ' handler may have filled with the disk's current sizes.
        miniuboot_functions.utworz_partycje_MINI(tn, "/dev/" & wybrane_urzadzenie, rozmiar1.Text, rozmiar2.Text, rozmiar3.Text, rozmiar4.Text)
        ' The session is not passed to obsluga_partycji_mini. The four calls use the same flag
        ' pattern as the format buttons, one per partition.
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "1", nazwa1.Text, True, typ_partycji1.SelectedItem, False)
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "2", nazwa2.Text, True, typ_partycji2.SelectedItem, False)
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "3", nazwa3.Text, True, typ_partycji3.SelectedItem, False)
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "4", nazwa4.Text, True, typ_partycji4.SelectedItem, False)
        tn.WriteLine("exit")
    End Sub

    Private Sub Button_format_partycji1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_format_partycji1.Click
        ' Format handlers pass True as the third argument and False as the fifth. Each uses the
        ' device chosen in the list plus its fixed partition number.
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "1", nazwa1.Text, True, typ_partycji1.SelectedItem, False)
    End Sub

    Private Sub Button_format_partycji2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_format_partycji2.Click
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "2", nazwa2.Text, True, typ_partycji2.SelectedItem, False)
    End Sub

    Private Sub Button_format_partycji3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_format_partycji3.Click
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "3", nazwa3.Text, True, typ_partycji3.SelectedItem, False)
    End Sub

    Private Sub Button_format_partycji4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_format_partycji4.Click
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "4", nazwa4.Text, True, typ_partycji4.SelectedItem, False)
    End Sub

    Private Sub Button_rozpakuj_na_partycji1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_rozpakuj_na_partycji1.Click
        ' Unpack handlers reverse the format flags, passing False third and True fifth, with the
        ' same device path, name and type as the matching format button.
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "1", nazwa1.Text, False, typ_partycji1.SelectedItem, True)
    End Sub

    Private Sub Button_rozpakuj_na_partycji2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_rozpakuj_na_partycji2.Click
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "2", nazwa2.Text, False, typ_partycji2.SelectedItem, True)
    End Sub

    Private Sub Button_rozpakuj_na_partycji3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_rozpakuj_na_partycji3.Click
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "3", nazwa3.Text, False, typ_partycji3.SelectedItem, True)
    End Sub

    Private Sub Button_rozpakuj_na_partycji4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_rozpakuj_na_partycji4.Click
        miniuboot_functions.obsluga_partycji_mini("/dev/" & wybrane_urzadzenie & "4", nazwa4.Text, False, typ_partycji4.SelectedItem, True)
    End Sub
End Class
