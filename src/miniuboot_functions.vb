' Prepares partitions and U-Boot boot entries on the receiver at SCmini.adres_ip. It uses FTP
' uploads into /tmp and shell commands sent over telnet port 23. Routines that act on the receiver
' either open their own telnet session and send "exit" when they finish, or work on a session
' passed in by the caller. Partition work follows one path: upload helper binaries, find the
' device by label with findfs, unmount it, format it, then optionally clear it and unpack a chosen
' tar.gz onto it. Boot entries are built from three string templates and written or removed with
' /tmp/fw_setenv. A group of pure parsing functions pulls a description, a type, a location or a
' single option value out of boot-environment text that the caller supplies.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System

Module miniuboot_functions

    ''' <summary>
    ''' Device path chosen by obsluga_partycji_mini, either from the findfs output or from its
    ''' urzadzenie argument. It is module-level, so it keeps its value between calls, but that
    ''' routine always reassigns it before using it.
    ''' </summary>
    Dim wybrane_urzadzenie As String
    ''' <summary>
    ''' Shared buffer for telnet output. Only rozpakuj_image_na_partycji writes to it, because the
    ''' other routines declare a local of the same name that hides this field.
    ''' </summary>
    Dim odpowiedz_telnetu As String
    ''' <summary>
    ''' The angle-bracket tokens &lt;NUMER&gt;, &lt;NAZWA&gt;, &lt;X:Y&gt;, &lt;SDXY&gt; and
    ''' &lt;rootdelay&gt; are filled by plain Replace calls in zapisz_bootarg. The single quotes
    ''' keep each value one shell argument to fw_setenv, so the ${...} references and semicolons
    ''' reach the U-Boot environment unexpanded.
    ''' </summary>
    Dim bootdesc_template As String = "bootdesc_<NUMER> '<NAZWA>'"
    Dim bootcmd_template As String = "bootcmd_<NUMER> 'usb reset;ext2load usb <X:Y> a5000000 /boot/uImage;run bootargs_<NUMER>;bootm a5000000'"
    Dim bootargs_template As String = "bootargs_<NUMER> 'set bootargs console=ttyAS0,115200 root=/dev/<SDXY> rw ip=${ipaddr}:${serverip}:${gatewayip}:${netmask}:kathrein:eth0:off mem=64m coprocessor_mem=4m@0x10000000,4m@0x10400000 rootdelay=<rootdelay> nwhwconf=device:eth0,hwaddr:${ethaddr} init=/bin/devinit'"

    ''' <summary>
    ''' Runs one telnet session in a fixed order: upload findfs (and the formatter when formatting),
    ''' resolve the device, unmount and format, then optionally clear the partition and unpack an
    ''' image. Any failed step shows a message and returns early. The steps reached through telnet
    ''' also send "exit" before returning.
    ''' </summary>
    Public Sub obsluga_partycji_mini(ByVal urzadzenie As String, ByVal label_partycji As String, ByVal formatowac As Boolean, ByVal typ_partycji As String, ByVal rozpakowac_image As Boolean)

        ' mkdosfs takes the volume label with -n, while the mkfs.ext* tools take it with -L, so
        ' the label option is chosen together with the tool.
        Dim skrypt_formatujacy As String = "mkdosfs"
        Dim odpowiedz_telnetu As String
        Dim odpowiedz_telnetu2 As String
        Dim odpowiedz_logowania As String
        Dim parametry_formatowania As String = "-n '" & label_partycji & "' "
        Dim ret As Boolean
        Dim telnetclient As miniuboot_instalator.MinimalisticTelnet.TelnetConnection
        Dim i As Integer
        Dim plik_image As String

        If typ_partycji = "EXT3" Then skrypt_formatujacy = "mkfs.ext3"
        If typ_partycji = "EXT2" Then skrypt_formatujacy = "mkfs.ext2"

        ' InStr returns a position, and any nonzero position counts as True. So every type string
        ' containing "EXT" gets the -L form.
        If InStr(typ_partycji, "EXT") Then
            parametry_formatowania = "-L '" & label_partycji & "' "
        End If

        miniuboot_fdisk.zapisz_status("Nagrywanie pliku findfs...")
        ' The "%2f" is an encoded slash, so the FTP path starts at the filesystem root rather than
        ' at the login directory, and the binary lands in /tmp/findfs.
        ret = functions.upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/findfs", SCmini.filesPath & "findfs", "root", "kathrein")
        If ret = False Then
            MsgBox("Błąd uploadu pliku, kończę pracę!!!")
            Exit Sub
        End If

        If formatowac Then
            miniuboot_fdisk.zapisz_status("nagrywanie pliku " & skrypt_formatujacy & "...")
            ret = functions.upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/" & skrypt_formatujacy, SCmini.filesPath & skrypt_formatujacy, "root", "kathrein")
            If ret = False Then
                MsgBox("Błąd uploadu pliku, kończę pracę!!!")
                Exit Sub
            End If
        End If

        miniuboot_fdisk.zapisz_status("Logowanie do tunera...")

        telnetclient = New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        odpowiedz_logowania = telnetclient.Login("root", "kathrein", 350)
        write_log(LANG.translate("Status podłączenia: ", False) & odpowiedz_logowania, True, True)
        odpowiedz_telnetu = ""
        odpowiedz_telnetu2 = ""

        ' Uploaded files arrive without execute permission, so each helper is chmod'ed before its
        ' first run.
        komenda_telnet("chmod 775 /tmp/findfs", telnetclient, 0, "", False)
        wybrane_urzadzenie = komenda_telnet("/tmp/findfs LABEL='" & label_partycji & "'", telnetclient, 0, "", False)

        ' If the output names the label, the device path is taken as the 9 characters starting at
        ' the first "/". For example, "/dev/sda3" is exactly 9 characters. Otherwise the caller's
        ' urzadzenie is used unchanged.
        If InStr(wybrane_urzadzenie, label_partycji) Then
            wybrane_urzadzenie = Mid$(wybrane_urzadzenie, InStr(wybrane_urzadzenie, "/"), 9)
        Else : wybrane_urzadzenie = urzadzenie
        End If

        If formatowac Then

            miniuboot_fdisk.zapisz_status("Odmontowywanie partycji...")

            komenda_telnet("chmod 775 /tmp/" & skrypt_formatujacy, telnetclient, 0, "", False)

            ' Makes at most six passes, with i running from 5 down to 0. Each pass unmounts one
            ' mount point of the device, so a device mounted in several places is released one
            ' mount at a time. The loop stops as soon as grep no longer shows the device.
            For i = 5 To 0 Step -1
                odpowiedz_telnetu2 = komenda_telnet("mount | grep '" & wybrane_urzadzenie & "'", telnetclient, 0, "", False)
                If InStr(odpowiedz_telnetu2, wybrane_urzadzenie) = 0 Then Exit For
                ' For a mount line such as "/dev/sda1 on /media/hdd type ext3 (rw)", awk's third
                ' field is "/media/hdd". The next two lines cut that from the first "/" up to the
                ' first CRLF.
                odpowiedz_telnetu2 = komenda_telnet("mount | grep '" & wybrane_urzadzenie & "' | awk '{print $3}'", telnetclient, 0, "", False)
                odpowiedz_telnetu2 = Mid$(odpowiedz_telnetu2, InStr(odpowiedz_telnetu2, "/"))
                odpowiedz_telnetu2 = Mid(odpowiedz_telnetu2, 1, InStr(odpowiedz_telnetu2, vbCrLf) - 1)
                komenda_telnet("umount " & odpowiedz_telnetu2, telnetclient, 0, "", False)
            Next

            ' A final check after the loop: if the device is still mounted, formatting is not
            ' attempted and the routine ends.
            odpowiedz_telnetu2 = komenda_telnet("mount | grep '" & wybrane_urzadzenie & "'", telnetclient, 0, "", False)
            If InStr(odpowiedz_telnetu2, wybrane_urzadzenie) Then
                miniuboot_fdisk.zapisz_status("Błąd odmontowywania partycji!!!")
                telnetclient.WriteLine("exit")
                Exit Sub
            End If

            miniuboot_fdisk.zapisz_status("Formatowanie partycji...")

            ' Builds a command such as "/tmp/mkfs.ext3 -L 'DATA' /dev/sda2". The formatter's
            ' output is read but not inspected.
            odpowiedz_telnetu2 = komenda_telnet("/tmp/" & skrypt_formatujacy & " " & parametry_formatowania & wybrane_urzadzenie, telnetclient, 0, "", False)

        End If

        If rozpakowac_image Then

            miniuboot_fdisk.zapisz_status("Wybór softu do nagrania...")

            ' A returned value of "false", in any letter case, means no file was chosen, and the
            ' session is closed.
            plik_image = functions.image_2_upload("All tar.gz files|*.tar.gz|All files|*.*", "Wybierz Soft do instalacji:", False)
            If LCase(plik_image) = "false" Then telnetclient.WriteLine("exit") : Exit Sub
            miniuboot_fdisk.zapisz_status("Czyszczenie partycji " & label_partycji & " ...")
            ' Mounts the partition at /tmp/<label>, which is also the directory the FTP upload
            ' below writes into.
            komenda_telnet("mkdir /tmp/" & label_partycji, telnetclient, 0, "", False)
            komenda_telnet("mount " & wybrane_urzadzenie & " /tmp/" & label_partycji, telnetclient, 0, "", False)
            komenda_telnet("rm -fr /tmp/" & label_partycji & "/*", telnetclient, 0, "", False)
            odpowiedz_telnetu2 = komenda_telnet("ls /tmp/" & label_partycji, telnetclient, 0, "", False)
            ' Drops everything after the last line feed, then removes carriage returns. Any text
            ' still left is taken to be files that rm did not delete.
            odpowiedz_telnetu2 = Mid(odpowiedz_telnetu2, 1, InStrRev(odpowiedz_telnetu2, vbLf) - 1)
            odpowiedz_telnetu2 = Replace(odpowiedz_telnetu2, vbCr, "")

            If Len(odpowiedz_telnetu2) > 0 Then
                translated_msgbox(LANG.translate("Katalog ", False) & label_partycji & LANG.translate(" nie został poprawnie wyczyszczony. Spróbuj go skasować ręcznie poprzez FTP i ponów próbę instalacji", False), MsgBoxStyle.Critical, SCmini.tytul_aplikacji)
                telnetclient.WriteLine("exit")
                Exit Sub
            End If

            miniuboot_fdisk.zapisz_status("Nagrywanie softu...")

            ' Uploads under the fixed name image.tar.gz, which the tar and rm commands below
            ' depend on.
            ret = upload_with_progress("ftp://" & SCmini.adres_ip & "/%2ftmp/" & label_partycji & "/image.tar.gz", plik_image, "root", "kathrein", True)
            If ret = False Then
                write_log(LANG.translate("Nieudany uplad pliku image.tar.gz. Kończę pracę...", False), True, True)
                MsgBox(LANG.translate("Nieudany uplad pliku image.tar.gz. Kończę pracę...", False), MsgBoxStyle.Critical, SCmini.tytul_aplikacji)
                telnetclient.WriteLine("exit")
                Exit Sub
            End If

            ' sync runs before tar reads the archive and again before the archive is removed, so
            ' the uploaded and unpacked data are flushed to the partition.
            komenda_telnet("sync", telnetclient, 0, "", False)

            SCmini.wyswietl_status("Rozpakowywanie E2", True)

            ' Unlike the other calls, this one passes 60 and a status text to komenda_telnet.
            komenda_telnet("tar -xzf /tmp/" & label_partycji & "/image.tar.gz -C /tmp/" & label_partycji & "/", telnetclient, 60, "Rozpakowywanie E2 ", True)

            komenda_telnet("sync", telnetclient, 0, "", False)
            komenda_telnet("rm -fr /tmp/" & label_partycji & "/image.tar.gz", telnetclient, 0, "", False)

        End If

        telnetclient.WriteLine("exit")
        miniuboot_fdisk.zapisz_status("Akcje wykonane poprawnie.")

    End Sub

    ''' <summary>
    ''' Drives busybox fdisk interactively on the caller's session, which must already be connected,
    ''' with /tmp/mini-helper/busybox present. It writes a new table with four primary partitions.
    ''' It returns True only when partitions 2, 3 and 4 of the device appear in /proc/partitions
    ''' afterwards.
    ''' </summary>
    Function utworz_partycje_MINI(ByRef telnetclient As miniuboot_instalator.MinimalisticTelnet.TelnetConnection, ByVal pendrive As String, ByVal rozmiar1 As String, ByVal rozmiar2 As String, ByVal rozmiar3 As String, ByVal rozmiar4 As String) As Boolean

        Dim wyjscie_telnetu As String
        Dim flaga_partycja_utworzona As Boolean
        Dim i As Integer

        If Not telnetclient.IsConnected Then Return False

        write_log(LANG.translate("Wysyłam komendę /tmp/mini-helper/fdisk ", False) & pendrive, True, True)

        If Not telnetclient.WriteLine("/tmp/mini-helper/busybox fdisk " & pendrive) Then
            Return False
        Else

            wyjscie_telnetu = telnetclient.Read
            ' "Command" is searched for in fdisk's first output and taken as the sign that fdisk
            ' started. Without it, no keystrokes are sent.
            If InStr(wyjscie_telnetu, "Command") = 0 Then
                write_log(LANG.translate("Fdisk nie uruchomiony!!!", False), True, True)
                Return False
            Else

                ' The keystrokes are sent without reading replies in between. They are "o" for a
                ' new empty DOS table, then for each partition "n", "p", a number, a start and a
                ' size. Partition 1 starts at "1", and partitions 2 and 3 send an empty line for
                ' the start.
                telnetclient.WriteLine("o")

                telnetclient.WriteLine("n")
                telnetclient.WriteLine("p")
                telnetclient.WriteLine("1")
                telnetclient.WriteLine("1")
                ' Sizes are passed through with "MB" turned into fdisk's "M" suffix. For example,
                ' "500MB" becomes "+500M".
                telnetclient.WriteLine("+" & Replace(rozmiar1, "MB", "M"))
                telnetclient.WriteLine("n")
                telnetclient.WriteLine("p")
                telnetclient.WriteLine("2")
                telnetclient.WriteLine("")
                telnetclient.WriteLine("+" & Replace(rozmiar2, "MB", "M"))
                telnetclient.WriteLine("n")
                telnetclient.WriteLine("p")
                telnetclient.WriteLine("3")
                telnetclient.WriteLine("")
                telnetclient.WriteLine("+" & Replace(rozmiar3, "MB", "M"))
                telnetclient.WriteLine("n")
                telnetclient.WriteLine("p")
                telnetclient.WriteLine("")
                ' The value "reszta" becomes an empty size, so the line sent is just "+".
                If rozmiar4 = "reszta" Then rozmiar4 = ""
                rozmiar4 = "+" & Replace(rozmiar4, "MB", "M")
                telnetclient.WriteLine(rozmiar4)
                telnetclient.WriteLine("w")
                wyjscie_telnetu = ""

                ' Polls eleven times, one second apart (about 11 s at most), adding each read to
                ' the buffer until a "#" shell prompt shows up after "w".
                For i = 0 To 10
                    System.Threading.Thread.Sleep(1000)
                    wyjscie_telnetu = wyjscie_telnetu & telnetclient.Read
                    If (InStr(wyjscie_telnetu, "#")) Then Exit For
                Next

                write_log(wyjscie_telnetu, True, True)

                If InStr(wyjscie_telnetu, "#") Then
                    flaga_partycja_utworzona = True
                Else : flaga_partycja_utworzona = False
                End If
                write_log(LANG.translate("Wykonane akcje w fdisk: ", False) & wyjscie_telnetu, True, True)

                ' This result replaces the "#" check just above. The partition checks below
                ' replace it again, so only they decide the return value.
                If InStr(wyjscie_telnetu, "Syncing disks") Then
                    write_log("Syncing disks = wszystko OK", True, True)
                    flaga_partycja_utworzona = True
                Else
                    write_log(LANG.translate("Brak Syncing disks = coś chyba nie tak :-(", False), True, True)
                    flaga_partycja_utworzona = False
                End If

                write_log(LANG.translate("Sprawdzam występowanie partycji ", False) & pendrive & "1 " & LANG.translate("komendą cat /proc/partitions", False), True, True)

                ' A failed write returns False. Otherwise the outcome rests entirely on the
                ' /proc/partitions text read next.
                If Not telnetclient.WriteLine("cat /proc/partitions") Then
                    Return False
                Else
                    wyjscie_telnetu = telnetclient.Read
                    write_log(wyjscie_telnetu, True, True)

                    ' /proc/partitions names the partitions without /dev/. A missing partition 1
                    ' does not end the function; its result is overwritten by the partition 2 check.
                    If InStr(wyjscie_telnetu, Replace(pendrive, "/dev/", "") & "1") Then
                        write_log(LANG.translate("Partycja 1 znaleziona", False), True, True)
                        flaga_partycja_utworzona = True
                    End If
                    If InStr(wyjscie_telnetu, Replace(pendrive, "/dev/", "") & "2") Then
                        write_log(LANG.translate("Partycja 2 znaleziona", False), True, True)
                        flaga_partycja_utworzona = True
                    Else : flaga_partycja_utworzona = False : Exit Function
                    End If
                    If InStr(wyjscie_telnetu, Replace(pendrive, "/dev/", "") & "3") Then
                        write_log(LANG.translate("Partycja 3 znaleziona", False), True, True)
                        flaga_partycja_utworzona = True
                    Else : flaga_partycja_utworzona = False : Exit Function
                    End If
                    If InStr(wyjscie_telnetu, Replace(pendrive, "/dev/", "") & "4") Then
                        write_log(LANG.translate("Partycja 4 znaleziona", False), True, True)
                        flaga_partycja_utworzona = True
                    Else : flaga_partycja_utworzona = False : Exit Function
                    End If

                    ' Reached only when partitions 2, 3 and 4 were all found, so the value is True
                    ' here. Every missing partition leaves through Exit Function with the default
                    ' False.
                    Return flaga_partycja_utworzona

                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the text right after szukany_tekst, for as long as characters are letters, digits,
    ''' or in the range from space to underscore. For example, "bootdesc_2=Enigma Stick" followed by
    ''' CR and searched with "bootdesc_2=" gives "Enigma Stick". szukany_tekst is put into the
    ''' pattern unescaped, so regex metacharacters in it act as regex syntax. When nothing matches,
    ''' the result is "".
    ''' </summary>
    Function znajdz_opis_bootarg(ByVal tekst As String, ByVal szukany_tekst As String) As String

        Dim tekst2 As String

        tekst2 = Regex.Match(tekst, szukany_tekst & "[a-zA-Z0-9 -_]*", RegexOptions.Singleline).ToString
        Return Replace(tekst2, szukany_tekst, "")

    End Function

    ''' <summary>
    ''' Looks only at the rest of the line after the first occurrence of szukany_tekst, up to the
    ''' next CR. A CR must follow. Either bootm load address gives "E2/Neutrino", and anything else
    ''' gives "".
    ''' </summary>
    Function znajdz_typ_w_bootarg(ByVal tekst As String, ByVal szukany_tekst As String) As String

        Dim linia As String
        Dim wynik As String = ""

        ' If the search text is not found, the line is empty and the result is "".
        If InStr(tekst, szukany_tekst) Then
            linia = Mid$(tekst, InStr(tekst, szukany_tekst) + Len(szukany_tekst))
            linia = Mid$(linia, 1, InStr(linia, vbCr) - 1)
        Else : linia = ""
        End If

        If InStr(linia, "bootm a5000000") Then wynik = "E2/Neutrino"

        If InStr(linia, "bootm a0040000") Then wynik = "E2/Neutrino"

        Return wynik

    End Function

    ''' <summary>
    ''' Reads the ext volume label of /dev/&lt;sdXY&gt; through tune2fs on the caller's session.
    ''' "flash" maps straight to "mtdblock2", an empty name returns "", and a missing label gives
    ''' the fixed text "Nie znaleziono :-(".
    ''' </summary>
    Function znajdz_etykiete(ByVal sdXY As String, ByRef telnetclient As miniuboot_instalator.MinimalisticTelnet.TelnetConnection) As String
        sdXY = LCase(sdXY)
        Dim etykieta As String

        If sdXY = "flash" Then Return "mtdblock2"
        If sdXY = "" Then Return ""

        ' awk's $4 of "Filesystem volume name:   X" is the label. So a label containing spaces
        ' yields only its first word.
        etykieta = komenda_telnet("echo etykieta:`tune2fs -l /dev/" & sdXY & " 2>/dev/null | grep ""volume name"" | awk '{print $4}'`", telnetclient, 0, "", False)
        ' The echoed command also contains "echo etykieta:". Removing "echo etykieta" first means
        ' the search below lands on the marker in the real output line.
        etykieta = Replace(etykieta, "echo etykieta", "")
        ' 9 is the length of "etykieta:", so the text starts right after the marker. It is then
        ' cut at the first line feed.
        etykieta = Mid$(etykieta, InStr(etykieta, "etykieta:") + 9)
        If InStr(etykieta, vbLf) Then etykieta = Mid$(etykieta, 1, InStr(etykieta, vbLf) - 1)
        etykieta = Replace(etykieta, vbCr, "")
        etykieta = Replace(etykieta, vbLf, "")
        If etykieta = "" Then etykieta = "Nie znaleziono :-("

        znajdz_etykiete = etykieta
    End Function

    ''' <summary>
    ''' Maps the U-Boot device:partition in the entry's command line to a partition name. For
    ''' example, "usb 1:3" or "ide 1:3" gives "SDB3", and "bootm a0040000" gives "Flash". The ElseIf
    ''' chain takes the first test that matches, so the Flash address wins over any device string on
    ''' the same line. A line with none of these gives "".
    ''' </summary>
    Function znajdz_lokalizacje_w_bootarg(ByVal tekst As String, ByVal szukany_tekst As String) As String

        Dim linia As String
        Dim wynik As String = ""
        If InStr(tekst, szukany_tekst) Then
            linia = Mid$(tekst, InStr(tekst, szukany_tekst) + Len(szukany_tekst))
            linia = Mid$(linia, 1, InStr(linia, vbCr) - 1)
        Else : linia = ""
        End If

        If InStr(linia, "bootm a0040000") Then
            wynik = "Flash"

        ElseIf InStr(linia, "usb 0:1") Then
            wynik = "SDA1"
        ElseIf InStr(linia, "usb 0:2") Then
            wynik = "SDA2"
        ElseIf InStr(linia, "usb 0:3") Then
            wynik = "SDA3"
        ElseIf InStr(linia, "usb 0:4") Then
            wynik = "SDA4"
        ElseIf InStr(linia, "usb 0:5") Then
            wynik = "SDA5"
        ElseIf InStr(linia, "usb 0:6") Then
            wynik = "SDA6"
        ElseIf InStr(linia, "usb 0:7") Then
            wynik = "SDA7"
        ElseIf InStr(linia, "usb 0:8") Then
            wynik = "SDA8"
        ElseIf InStr(linia, "usb 0:9") Then
            wynik = "SDA9"
        ElseIf InStr(linia, "usb 1:1") Then
            wynik = "SDB1"
        ElseIf InStr(linia, "usb 1:2") Then
            wynik = "SDB2"
        ElseIf InStr(linia, "usb 1:3") Then
            wynik = "SDB3"
        ElseIf InStr(linia, "usb 1:4") Then
            wynik = "SDB4"
        ElseIf InStr(linia, "usb 1:5") Then
            wynik = "SDB5"
        ElseIf InStr(linia, "usb 1:6") Then
            wynik = "SDB6"
        ElseIf InStr(linia, "usb 1:7") Then
            wynik = "SDB7"
        ElseIf InStr(linia, "usb 1:8") Then
            wynik = "SDB8"
        ElseIf InStr(linia, "usb 1:9") Then
            wynik = "SDB9"

        ElseIf InStr(linia, "ide 0:1") Then
            wynik = "SDA1"
        ElseIf InStr(linia, "ide 0:2") Then
            wynik = "SDA2"
        ElseIf InStr(linia, "ide 0:3") Then
            wynik = "SDA3"
        ElseIf InStr(linia, "ide 0:4") Then
            wynik = "SDA4"
        ElseIf InStr(linia, "ide 0:5") Then
            wynik = "SDA5"
        ElseIf InStr(linia, "ide 0:6") Then
            wynik = "SDA6"
        ElseIf InStr(linia, "ide 0:7") Then
            wynik = "SDA7"
        ElseIf InStr(linia, "ide 0:8") Then
            wynik = "SDA8"
        ElseIf InStr(linia, "ide 0:9") Then
            wynik = "SDA9"
        ElseIf InStr(linia, "ide 1:1") Then
            wynik = "SDB1"
        ElseIf InStr(linia, "ide 1:2") Then
            wynik = "SDB2"
        ElseIf InStr(linia, "ide 1:3") Then
            wynik = "SDB3"
        ElseIf InStr(linia, "ide 1:4") Then
            wynik = "SDB4"
        ElseIf InStr(linia, "ide 1:5") Then
            wynik = "SDB5"
        ElseIf InStr(linia, "ide 1:6") Then
            wynik = "SDB6"
        ElseIf InStr(linia, "ide 1:7") Then
            wynik = "SDB7"
        ElseIf InStr(linia, "ide 1:8") Then
            wynik = "SDB8"
        ElseIf InStr(linia, "ide 1:9") Then
            wynik = "SDB9"
        End If

        Return wynik
    End Function

    Sub wyswietl_ostrzezenie()

        Dim Title As String = "Uwaga!!!"
        Dim Message As String

        Message = "Argumenty dla tego bootitem zawierają opcję usbwait123. Jest ona niekompatybilna z niektórymi kernelami." & vbNewLine
        Message &= "Niektóre softy mogą się nie uruchamiać."

        MsgBox(Message, MsgBoxStyle.Exclamation, Title)

    End Sub

    ''' <summary>
    ''' Takes the text from the first occurrence of nazwa up to the next CR and reports whether
    ''' szukany_tekst appears in it. A CR must follow nazwa in tekst.
    ''' </summary>
    Function czy_X_w_bootarg(ByVal tekst As String, ByVal nazwa As String, ByVal szukany_tekst As String) As Boolean

        Dim linia As String
        czy_X_w_bootarg = False

        If InStr(tekst, nazwa) Then
            linia = Mid$(tekst, InStr(tekst, nazwa))
            linia = Mid$(linia, 1, InStr(linia, vbCr) - 1)
            If InStr(linia, szukany_tekst) Then czy_X_w_bootarg = True
        End If

    End Function

    ''' <summary>
    ''' Returns the one character 10 positions after the start of szukany_tekst, which is the
    ''' character right after a 10-character search text. For example, searching "rootdelay=" in
    ''' "rootdelay=5 ..." gives "5". It returns "" when nazwa or szukany_tekst is missing from that
    ''' line.
    ''' </summary>
    Function pobierz_X_z_bootarg(ByVal tekst As String, ByVal nazwa As String, ByVal szukany_tekst As String) As String

        Dim linia As String
        pobierz_X_z_bootarg = ""

        If InStr(tekst, nazwa) Then
            linia = Mid$(tekst, InStr(tekst, nazwa))
            linia = Mid$(linia, 1, InStr(linia, vbCr) - 1)
            If InStr(linia, szukany_tekst) Then pobierz_X_z_bootarg = Mid$(linia, InStr(linia, szukany_tekst) + 10, 1)
        End If

    End Function

    ''' <summary>
    ''' Fills the three templates and writes them with /tmp/fw_setenv over a new telnet session.
    ''' That binary must already be in /tmp. An empty name or location stops the routine before any
    ''' connection is made.
    ''' </summary>
    Sub zapisz_bootarg(ByVal numer_bootitem As String, ByVal nazwa As String, ByVal urzadzenie As String, ByVal rootdelay As String, ByVal medium As String)

        Dim odpowiedz_telnetu As String
        Dim odpowiedz_telnetu2 As String
        Dim bootdesc As String
        Dim bootargs As String
        Dim bootcmd As String
        Dim odpowiedz_logowania As String
        Dim telnetclient As miniuboot_instalator.MinimalisticTelnet.TelnetConnection

        If nazwa = "" Then MsgBox("Nie podana nazwa, kończę...") : Exit Sub
        If urzadzenie = "" Then MsgBox("Nie podana lokalizacja, kończę...") : Exit Sub
        ' An empty rootdelay is written as "0", so the bootargs never carry an empty "rootdelay=".
        If rootdelay = "" Then rootdelay = "0"

        'tablica zmiennych
        bootdesc = Replace(bootdesc_template, "<NUMER>", numer_bootitem)
        bootdesc = Replace(bootdesc, "<NAZWA>", nazwa)
        bootcmd = Replace(bootcmd_template, "<NUMER>", numer_bootitem)
        ' Replace changes every "usb" in the command, so "usb reset" and "ext2load usb" both
        ' become their "ide" forms. IDE and SATA get the same result.
        If medium = "IDE" Then bootcmd = Replace(bootcmd, "usb", "ide")
        If medium = "SATA" Then bootcmd = Replace(bootcmd, "usb", "ide")
        bootargs = Replace(bootargs_template, "<NUMER>", numer_bootitem)
        bootargs = Replace(bootargs, "<rootdelay>", rootdelay)

        ' For example, numer "3" with "SDB2" gives "... ext2load usb 1:2 a5000000 /boot/uImage;run
        ' bootargs_3;bootm a5000000" and root=/dev/sdb2. A value not listed here leaves <X:Y> and
        ' <SDXY> in the strings that get written.
        Select Case urzadzenie
            Case "SDA1"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:1")
                bootargs = Replace(bootargs, "<SDXY>", "sda1")
            Case "SDA2"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:2")
                bootargs = Replace(bootargs, "<SDXY>", "sda2")
            Case "SDA3"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:3")
                bootargs = Replace(bootargs, "<SDXY>", "sda3")
            Case "SDA4"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:4")
                bootargs = Replace(bootargs, "<SDXY>", "sda4")
            Case "SDA5"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:5")
                bootargs = Replace(bootargs, "<SDXY>", "sda5")
            Case "SDA6"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:6")
                bootargs = Replace(bootargs, "<SDXY>", "sda6")
            Case "SDA7"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:7")
                bootargs = Replace(bootargs, "<SDXY>", "sda7")
            Case "SDA8"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:8")
                bootargs = Replace(bootargs, "<SDXY>", "sda8")
            Case "SDA9"
                bootcmd = Replace(bootcmd, "<X:Y>", "0:9")
                bootargs = Replace(bootargs, "<SDXY>", "sda9")
            Case "SDB1"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:1")
                bootargs = Replace(bootargs, "<SDXY>", "sdb1")
            Case "SDB2"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:2")
                bootargs = Replace(bootargs, "<SDXY>", "sdb2")
            Case "SDB3"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:3")
                bootargs = Replace(bootargs, "<SDXY>", "sdb3")
            Case "SDB4"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:4")
                bootargs = Replace(bootargs, "<SDXY>", "sdb4")
            Case "SDB5"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:5")
                bootargs = Replace(bootargs, "<SDXY>", "sdb5")
            Case "SDB6"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:6")
                bootargs = Replace(bootargs, "<SDXY>", "sdb6")
            Case "SDB7"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:7")
                bootargs = Replace(bootargs, "<SDXY>", "sdb7")
            Case "SDB8"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:8")
                bootargs = Replace(bootargs, "<SDXY>", "sdb8")
            Case "SDB9"
                bootcmd = Replace(bootcmd, "<X:Y>", "1:9")
                bootargs = Replace(bootargs, "<SDXY>", "sdb9")
            Case "Flash"
                ' Flash replaces the whole bootcmd with a template that boots from address
                ' a0040000 and sets root to mtdblock2, without the "rw" of the partition form.
                bootcmd = "bootcmd_<NUMER> 'run bootargs_<NUMER>; bootm a0040000'"
                bootcmd = Replace(bootcmd, "<NUMER>", numer_bootitem)
                bootargs = Replace(bootargs, "root=/dev/<SDXY> rw", "root=/dev/mtdblock2")
        End Select

        write_log("bootdesc: " & bootdesc, True, True)
        write_log("bootargs: " & bootargs, True, True)
        write_log("bootcmd: " & bootcmd, True, True)


        miniuboot_bootmenu.zapisz_status("Logowanie do tunera...")

        telnetclient = New miniuboot_instalator.MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        odpowiedz_logowania = telnetclient.Login("root", "kathrein", 350)

        write_log(LANG.translate("Status podłączenia: ", False) & odpowiedz_logowania, True, True)

        odpowiedz_telnetu = ""
        odpowiedz_telnetu2 = ""

        miniuboot_bootmenu.zapisz_status("Zapis bootdesc_" & numer_bootitem)
        ' Writes description, command and arguments in that order. The replies are stored but not
        ' checked.
        odpowiedz_telnetu2 = komenda_telnet("/tmp/fw_setenv " & bootdesc, telnetclient, 0, "", False)

        miniuboot_bootmenu.zapisz_status("Zapis bootcmd_" & numer_bootitem)
        odpowiedz_telnetu2 = komenda_telnet("/tmp/fw_setenv " & bootcmd, telnetclient, 0, "", False)

        miniuboot_bootmenu.zapisz_status("Zapis bootargs_" & numer_bootitem)
        odpowiedz_telnetu2 = komenda_telnet("/tmp/fw_setenv " & bootargs, telnetclient, 0, "", False)

        miniuboot_bootmenu.zapisz_status("Zapis parametrów wykonany")

        telnetclient.WriteLine("exit")

    End Sub

    ''' <summary>
    ''' Removes the three variables of one boot entry over a new telnet session. Nothing checks that
    ''' the entry exists.
    ''' </summary>
    Sub skasuj_bootarg(ByVal numer_bootitem As String)

        Dim odpowiedz_telnetu As String
        Dim odpowiedz_telnetu2 As String
        Dim odpowiedz_logowania As String

        miniuboot_bootmenu.zapisz_status("Logowanie do tunera...")

        Dim telnetclient As New miniuboot_instalator.MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        odpowiedz_logowania = telnetclient.Login("root", "kathrein", 350)

        write_log(LANG.translate("Status podłączenia: ", False) & odpowiedz_logowania, True, True)

        odpowiedz_telnetu = ""
        odpowiedz_telnetu2 = ""

        miniuboot_bootmenu.zapisz_status("Zapis bootdesc_" & numer_bootitem)
        ' The cd changes the working directory of this shell session only. The fw_setenv calls
        ' below use an absolute path.
        komenda_telnet("mkdir /tmp/mini-helper ; cd /tmp/mini-helper", telnetclient, 0, "", False)
        ' fw_setenv with only a name and no value deletes that variable, so these three calls
        ' remove the whole boot entry. They use /tmp/fw_setenv, which "pobierz" unpacked from
        ' bootargs.tar.gz, as zapisz_bootarg does.
        odpowiedz_telnetu2 = komenda_telnet("/tmp/fw_setenv bootdesc_" & numer_bootitem, telnetclient, 0, "", False)

        miniuboot_bootmenu.zapisz_status("Zapis bootcmd_" & numer_bootitem)
        odpowiedz_telnetu2 = komenda_telnet("/tmp/fw_setenv bootcmd_" & numer_bootitem, telnetclient, 0, "", False)

        miniuboot_bootmenu.zapisz_status("Zapis bootargs_" & numer_bootitem)
        odpowiedz_telnetu2 = komenda_telnet("/tmp/fw_setenv bootargs_" & numer_bootitem, telnetclient, 0, "", False)

        miniuboot_bootmenu.zapisz_status("Zapis parametrów wykonany")

        telnetclient.WriteLine("exit")

    End Sub

    ''' <summary>
    ''' Waits for the user to confirm through a dialog, then logs in and sends one command line.
    ''' That line stops two processes, renames a flag file under /config/pkt-config and ends with
    ''' exit, so the session closes on its own.
    ''' </summary>
    Sub akcje_pkt_1107()

        MsgBox("Uruchom PKT 1,07,0X i naciśnij OK")

        SCmini.wyswietl_status(LANG.translate("Logowanie do tunera...", False), True)

        Dim odpowiedz_logowania As String
        Dim telnetclient As New miniuboot_instalator.MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        odpowiedz_logowania = telnetclient.Login("root", "kathrein", 350)

        SCmini.wyswietl_status(LANG.translate("konfigurowanie PKT 1.07.0X...", False), True)
        telnetclient.WriteLine("killall webepg.sh; killall lua ; mv /config/pkt-config/webepg_on /config/pkt-config/webepg_off; exit")

        ' An empty status clears the text shown during the action.
        SCmini.wyswietl_status("", True)

    End Sub

    ''' <summary>
    ''' Formats a known device and confirms the result with findfs in a separate telnet session.
    ''' Both the formatter and findfs must already be executable in /tmp, because nothing is
    ''' uploaded here.
    ''' </summary>
    Public Function formatuj_partycje_przy_instalacji(ByVal urzadzenie As String, ByVal label_partycji As String, ByVal typ_partycji As String) As Boolean

        Dim skrypt_formatujacy As String = "mkdosfs"
        Dim odpowiedz_telnetu As String
        Dim odpowiedz_telnetu2 As String
        Dim odpowiedz_logowania As String
        Dim parametry_formatowania As String = "-n '" & label_partycji & "' "

        formatuj_partycje_przy_instalacji = False
        If typ_partycji = "EXT3" Then skrypt_formatujacy = "mkfs.ext3"
        If typ_partycji = "EXT2" Then skrypt_formatujacy = "mkfs.ext2"
        ' The ext variants also get a 4096-byte block size, unlike obsluga_partycji_mini.
        If InStr(typ_partycji, "EXT") Then parametry_formatowania = "-L '" & label_partycji & "' -b 4096 "

        Dim telnetclient As New miniuboot_instalator.MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        odpowiedz_logowania = telnetclient.Login("root", "kathrein", 350)

        write_log(LANG.translate("Status podłączenia: ", False) & odpowiedz_logowania, True, True)

        odpowiedz_telnetu = ""
        odpowiedz_telnetu2 = ""

        odpowiedz_telnetu2 = komenda_telnet("/tmp/" & skrypt_formatujacy & " " & parametry_formatowania & urzadzenie, telnetclient, 0, "", False)
        odpowiedz_telnetu2 = komenda_telnet("/tmp/findfs LABEL='" & label_partycji & "'", telnetclient, 0, "", False)

        ' Success means findfs, asked for the new label, names the same device path that was
        ' formatted.
        If InStr(odpowiedz_telnetu2, urzadzenie) Then formatuj_partycje_przy_instalacji = True
        telnetclient.WriteLine("exit")

    End Function

    ''' <summary>
    ''' Finds a partition by label, unmounts it and reformats it as ext3. It then mounts it at
    ''' /tmp/MINIx, clears it and unpacks a chosen tar.gz there. It returns True only after
    ''' unpacking finishes, and False when the upload or mount fails or tar reports an invalid
    ''' archive.
    ''' </summary>
    Public Function rozpakuj_image_na_partycji(ByVal etykieta As String) As Boolean

        Dim plik_image As String
        Dim nazwa_pliku As String
        Dim odpowiedz_logowania As String
        Dim ret As Boolean
        Dim urzadzenie As String

        Dim telnetclient As miniuboot_instalator.MinimalisticTelnet.TelnetConnection

        telnetclient = New miniuboot_instalator.MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        odpowiedz_logowania = telnetclient.Login("root", "kathrein", 350)

        ' This reads into the module-level odpowiedz_telnetu, because no local of that name exists
        ' here. findfs is uploaded only when "ls /tmp" does not list it.
        odpowiedz_telnetu = komenda_telnet("ls /tmp", telnetclient, 0, "", False)

        If InStr(odpowiedz_telnetu, "findfs") < 1 Then
            ret = functions.upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/findfs", SCmini.filesPath & "findfs", "root", "kathrein")
            If ret = False Then
                MsgBox("Błąd uploadu pliku, kończę pracę!!!")
                telnetclient.WriteLine("exit")
                Exit Function
            End If
            komenda_telnet("chmod 775 /tmp/findfs", telnetclient, 0, "", False)
        End If

        odpowiedz_telnetu = komenda_telnet("/tmp/findfs LABEL='" & etykieta & "'", telnetclient, 0, "", False)
        ' Cuts at the last line feed and strips CR and LF, so the output reduced to one line is
        ' used as the device path.
        odpowiedz_telnetu = Mid(odpowiedz_telnetu, 1, InStrRev(odpowiedz_telnetu, vbLf) - 1)
        odpowiedz_telnetu = Replace(odpowiedz_telnetu, vbCr, "")
        urzadzenie = Replace(odpowiedz_telnetu, vbLf, "")

        SCmini.wyswietl_status("Odmontowywanie partycji " & urzadzenie, True)
        odpowiedz_telnetu = komenda_telnet("mount | grep " & urzadzenie, telnetclient, 0, "", False)

        ' Unmounts only once, using the device path. The check below decides whether formatting
        ' goes ahead.
        If InStr(odpowiedz_telnetu, urzadzenie) Then komenda_telnet("umount " & urzadzenie, telnetclient, 0, "", False)

        odpowiedz_telnetu = komenda_telnet("mount | grep " & urzadzenie, telnetclient, 0, "", False)

        If InStr(odpowiedz_telnetu, urzadzenie) < 1 Then
            SCmini.wyswietl_status("Formatowanie partycji...", True)
            ' formatuj_partycje_przy_instalacji opens a second telnet session while this one stays
            ' open, and it always formats this partition as ext3 here.
            If formatuj_partycje_przy_instalacji(urzadzenie, etykieta, "EXT3") = False Then
                MsgBox("Błąd formatowania partycji, kończę pracę!!!")
                telnetclient.WriteLine("exit")
                Exit Function
            End If
        Else
            MsgBox("Błąd odmontowania partycji, kończę pracę!!!")
            telnetclient.WriteLine("exit")
            Exit Function
        End If

        SCmini.wyswietl_status("Montowanie partycji...", True)

        ' The first mount asks for ext3 explicitly. If "MINIx" does not appear in the mount list,
        ' it is retried once without a type before the routine gives up.
        komenda_telnet("mkdir /tmp/MINIx ; mount " & urzadzenie & " /tmp/MINIx -t ext3", telnetclient, 0, "", False)

        odpowiedz_telnetu = komenda_telnet("mount | grep MINI", telnetclient, 0, "", False)

        If InStr(odpowiedz_telnetu, "MINIx") < 1 Then
            komenda_telnet("mkdir /tmp/MINIx ; mount " & urzadzenie & " /tmp/MINIx", telnetclient, 0, "", False)
            odpowiedz_telnetu = komenda_telnet("mount | grep MINI", telnetclient, 0, "", False)
            If InStr(odpowiedz_telnetu, "MINIx") < 1 Then
                translated_msgbox("Błąd montowania urządzenia. Kończę pracę...", MsgBoxStyle.Exclamation, "Błąd!!!")
                telnetclient.WriteLine("exit")
                rozpakuj_image_na_partycji = False
                Exit Function
            End If
        End If

        SCmini.wyswietl_status("Wybór softu do instalacji...", True)

        plik_image = functions.image_2_upload("All tar.gz files|*.tar.gz|All files|*.*", "Wybierz Soft do instalacji:", False)
        ' A cancelled file choice ends the function without setting a result, so it returns the
        ' default False.
        If LCase(plik_image) = "false" Then telnetclient.WriteLine("exit") : Exit Function
        write_log(LANG.translate("Wybrano instalację: ", False) & plik_image, True, True)

        SCmini.wyswietl_status("Instalacja Neutrino...", True)

        ' Empties the mounted partition before the upload, so only the new archive and its
        ' contents end up there.
        komenda_telnet("rm -rf /tmp/MINIx/*", telnetclient, 0, "", False)

        SCmini.wyswietl_status("Nagrywanie Neutrino", True)

        ' The archive is uploaded under its local file name, so the tar command below uses that
        ' name, single-quoted for the shell ('\'' stands for a quote in it).
        nazwa_pliku = Mid(plik_image, InStrRev(plik_image, Path.DirectorySeparatorChar) + 1)

        ret = upload_with_progress("ftp://" & SCmini.adres_ip & "/%2ftmp/MINIx/" & nazwa_pliku, plik_image, "root", "kathrein", False)

        If ret = False Then
            write_log(LANG.translate("Nieudany uplad pliku image.tar.gz. Kończę pracę...", False), True, True)
            MsgBox(LANG.translate("Nieudany uplad pliku image.tar.gz. Kończę pracę...", False), MsgBoxStyle.Critical, SCmini.tytul_aplikacji)
            rozpakuj_image_na_partycji = False
            Exit Function
        End If

        komenda_telnet("sync", telnetclient, 0, "", False)

        SCmini.wyswietl_status("Rozpakowywanie", True)

        odpowiedz_telnetu = komenda_telnet("tar -xzf '/tmp/MINIx/" & Replace(nazwa_pliku, "'", "'\''") & "' -C /tmp/MINIx/", telnetclient, 180, LANG.translate("Rozpakowywanie ", False), False)

        ' An archive that tar finds invalid ends the function with False.
        If InStr(odpowiedz_telnetu, "invalid tar magic") Then
            MsgBox("Wykryto błąd invalid tar magic!!!")
            telnetclient.WriteLine("exit")
            Return False
        End If

        'polonizacja
        odpowiedz_telnetu = komenda_telnet("ls /tmp/MINIx/usr/local/bin", telnetclient, 0, "", False)

        ' The localisation step runs only when the unpacked tree has a file named neutrino in
        ' usr/local/bin. It reuses this session, before the final sync.
        If InStr(odpowiedz_telnetu, "neutrino") Then
            skrypt_polonizacyjny.polonizacja("USB", telnetclient)
        End If

        komenda_telnet("sync", telnetclient, 0, "", False)

        telnetclient.WriteLine("exit")
        MsgBox("Soft został rozpakowany na partycji " & etykieta)

        ' The success value is set only after the final sync and exit, so every early exit above
        ' returns False.
        rozpakuj_image_na_partycji = True

    End Function

End Module
