''' <summary>
''' Builds one shell script, as newline-joined commands, that edits a Neutrino receiver's
''' configuration and mount plugin from German to Polish text, changes the NTP server, EPG
''' directory, media paths and font, and deletes some plugin and channel files. The script goes to
''' functions.komenda_telnet with the caller's telnet connection. Two add-ons are then installed via
''' neutrino_dodatki.zainstaluj_dodatek with the same root path. The built script is returned to the
''' caller.
''' </summary>
Module skrypt_polonizacyjny
    Public Function polonizacja(ByVal typ_softu As String, _
                                ByRef telnetclient As MinimalisticTelnet.TelnetConnection) As String

        ' Every later path is relative (./usr, ./var), so this cd target decides which tree is
        ' edited: "/" by default, "/tmp/MINIx/" only when typ_softu is exactly "USB".
        Dim sciezka_do_proby_CF As String = "/"

        If typ_softu = "USB" Then sciezka_do_proby_CF = "/tmp/MINIx/"

        Dim gear_script As String = "cd " & sciezka_do_proby_CF
        gear_script += vbLf & "echo ""polonizacja..."""
        '''''skrypt ustawiający na polski język dla setingow i montowanie'''''

        gear_script += vbLf & "sed -i ""s/network_ntpserver=.*/network_ntpserver=ntp\.task\.gda\.pl/"" ./usr/local/share/config/neutrino.conf"
        ' Only the exact value deutsch is replaced, and any other language setting stays as it is.
        gear_script += vbLf & "sed -i ""s/language=deutsch/language=polski/"" ./usr/local/share/config/neutrino.conf"

        gear_script += vbLf & "sed -i ""s/epg_dir=.*/epg_dir=\/swap\/epg/"" ./usr/local/share/config/neutrino.conf"

        gear_script += vbLf & "sed -i ""s/language=deutsch/language=polski/"" ./usr/local/share/config/neutrino.hdmi"
        gear_script += vbLf & "sed -i ""s/language=deutsch/language=polski/"" ./usr/local/share/config/neutrino.scart"

        ' The g flag replaces every match on a line, while the substitutions without it change
        ' only the first match.
        gear_script += vbLf & "sed -i ""s/\/media\/sda1/\/hdd/g"" ./usr/local/share/config/neutrino.conf"
        ' The pattern also hits longer paths, so /movies2 would become /movie2.
        gear_script += vbLf & "sed -i ""s/\/movies/\/movie/g"" ./usr/local/share/config/neutrino.conf"
        gear_script += vbLf & "sed -i ""s/\/pictures/\/picture/g"" ./usr/local/share/config/neutrino.conf"
        gear_script += vbLf & "sed -i ""s/neutrino\.ttf/neutrino_PL\.ttf/"" ./usr/local/share/config/neutrino.conf"

        gear_script += vbLf & "sed -i ""s/Mounte sdxx/Montuj sdXY/"" ./var/plugins/mount.cfg"
        gear_script += vbLf & "sed -i ""s/Auswahl abgebrochen/Anulowanie wyboru/"" ./var/plugins/mount.so"
        gear_script += vbLf & "sed -i ""s/mounte /montuj /"" ./var/plugins/mount.so"
        gear_script += vbLf & "sed -i ""s/HDD: FEHLER!/HDD: BŁĄD!/"" ./var/plugins/mount.so"
        gear_script += vbLf & "sed -i ""s/Mounts nach \/hdd aufgehoben und \/var\/etc\/automount\.conf entfernt\./Montuje do \/hdd oraz aktywuje \/var\/etc\/automount\.conf/"" ./var/plugins/mount.so"
        ' The backslash stops the shell from expanding $NR inside the double quotes, so sed
        ' receives the literal text $NR.
        gear_script += vbLf & "sed -i ""s/Es wurden \$NR Partitionen gefunden/Znaleziono \$NR partycji/"" ./var/plugins/mount.so"
        gear_script += vbLf & "sed -i ""s/Welche davon soll gemountet werden/Którą chcesz zamontować/"" ./var/plugins/mount.so"

        gear_script += vbLf & "echo Kasujemy zbedne rzeczy"
        gear_script += vbLf & "rm -rf ./var/plugins/dvbsnoop*"
        gear_script += vbLf & "rm -rf ./var/baroot"
        gear_script += vbLf & "rm -rf ./usr/local/share/config/zapit/myservices.xml"

        Call functions.komenda_telnet(gear_script, telnetclient, 0, "", False)

        Call neutrino_dodatki.zainstaluj_dodatek("Instalacja dodatkowych modułów *.ko", sciezka_do_proby_CF)
        Call neutrino_dodatki.zainstaluj_dodatek("Wgranie najnowszej listy kanałów HB&Astra", sciezka_do_proby_CF)

        ' The trailing line feed ends the last command.
        polonizacja = gear_script & vbLf
    End Function
End Module
