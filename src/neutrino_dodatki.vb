''' <summary>
''' Installs add-ons and runs configuration commands on a networked receiver. The install button
''' passes the combo-box label to zainstaluj_dodatek, which maps that exact text to an archive to
''' download, a shell command, or both. An archive is first saved under SCmini.dodatkipath, then
''' uploaded by FTP to /tmp/dodatek.tar.gz on the device at SCmini.adres_ip. After that, a telnet
''' login runs the command that unpacks and removes that file. The upload must finish before the
''' telnet step, because every archive command expects the file at that fixed path. Progress text
''' goes through SCmini.wyswietl_status and is cleared after each click and when the form closes.
''' </summary>
Public Class neutrino_dodatki
    ''' <summary>
    ''' plik_dodatku also acts as a state flag. "brak obsługi" means the label matched no handled
    ''' case, "" means the download failed, "Tylko komenda" means a command with no upload, and a
    ''' path containing "tar.gz" triggers the upload. The function returns False for an unhandled
    ''' label, a failed download or a failed upload, and True once the command has been sent.
    ''' </summary>
    Public Function zainstaluj_dodatek(ByVal nazwa_dodatku As String, ByVal root_path As String) As Boolean
        ' This value survives only when no Case assigns plik_dodatku: an unlisted label, or one of
        ' the two labels whose Case has no body.
        Dim plik_dodatku As String = "brak obsługi"
        Dim do_wyslania As String = ""
        Dim wynik_telnet As String
        ' Cases match the exact display text, so rewording a combo-box item without changing its
        ' Case makes that item fall through as unsupported.
        Select Case nazwa_dodatku
            Case "Instalacja wtyczki zmiany formatu ekranu pod żółtym klawiszem"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "change_format.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/change%5E_format.tar.gz", plik_dodatku)
                ' The only test of a successful download is that the local file exists afterwards.
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    ' After unpacking from the root, rcS is edited so it calls emergency_boot
                    ' under /var/bin instead of /usr/bin.
                    do_wyslania = "cd /; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz ; sed -i 's/usr\/bin\/emergency_boot/var\/bin\/emergency_boot/' /etc/init.d/rcS"
                End If
            Case "Zmiana z HDMI na SCART"
                plik_dodatku = "Tylko komenda"
                do_wyslania = "cd /; cp ./usr/local/share/config/neutrino.scart ./usr/local/share/config/neutrino.conf"
            Case "Instalacja serwera SAMBA w katalogu /hdd"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "samba.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/samba.tar.gz", plik_dodatku)
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    ' The server start line is appended to voremu.sh and the server is also
                    ' started at once; installing twice appends the line twice.
                    do_wyslania = "cd /; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz ; echo ""/hdd/samba/smbd -D"">>/var/etc/voremu.sh ; /hdd/samba/smbd -D"
                End If
            Case "Instalacja skryptu rapidshare download w katalogu /hdd"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "rsdown.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/rsdown.tar.gz", plik_dodatku)
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    do_wyslania = "cd /; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz ; /hdd/rapid/rs.down.control instal"
                End If
            Case "Instalacja Menedżera plików - TuxBox Commander"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "tuxcom.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/tuxcom.tar.gz", plik_dodatku)
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    do_wyslania = "cd /; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz"
                End If
            Case "Instalacja dodatkowych modułów *.ko"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "dodatkowe_moduly.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/dodatkowe%5E_moduly.tar.gz", plik_dodatku)
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    do_wyslania = "cd /; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz"
                End If
            ' This Case has no body, so plik_dodatku keeps "brak obsługi" and the user gets the
            ' "not supported" message.
            Case "Usunięcie niewykorzystywanych modułów *.ko"
            Case "Instalacja białych ikon nadawców"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "white-picons.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/white-picons.tar.gz", plik_dodatku)
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    ' The logo directory is emptied before unpacking, so icons from the other
                    ' colour set do not remain mixed in.
                    do_wyslania = "cd /; rm -rf ./usr/local/share/neutrino/icons/logo/*; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz"
                End If
            Case "Instalacja czarnych ikon nadawców"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "black-picons.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/black-picons.tar.gz", plik_dodatku)
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    do_wyslania = "cd /; rm -rf ./usr/local/share/neutrino/icons/logo/*; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz"
                End If
            Case "Usunięcie ikon nadawców"
                plik_dodatku = "Tylko komenda"
                do_wyslania = "cd /; rm -rf ./usr/local/share/neutrino/icons/logo/*"
            ' This Case has no body either and ends as unsupported.
            Case "Inicjalizacja EMU dla FLASH"
            Case "Inicjalizacja EMU dla USB"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "init_emu_USB.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/init_emu_USB.tar.gz", plik_dodatku)
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    do_wyslania = "cd /; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz"
                End If
            Case "Wgranie najnowszej listy kanałów HB&Astra"
                SCmini.wyswietl_status("Pobieranie dodatku...", True)
                plik_dodatku = SCmini.dodatkipath & "lista_kanalow.tar.gz"
                Pobierz_plik_do_lokalizacji("http://files.example/UFS-910/Dodatki%20do%20Neutrino/lista_kanalow.tar.gz", plik_dodatku)
                If IO.File.Exists(plik_dodatku) = False Then
                    plik_dodatku = "" 'jeśli dodatek nie został pobrany
                Else
                    do_wyslania = "cd /; tar -xzf /tmp/dodatek.tar.gz ; rm /tmp/dodatek.tar.gz"
                End If
            Case "Wyłącz wyświetlanie ikony kluczyka na liście programów"
                plik_dodatku = "Tylko komenda"
                ' The g flag flips every s="1" attribute in services.xml to s="0", not only the
                ' first one on each line.
                do_wyslania = "cd /; sed -i 's/ s=""1""/ s=""0""/g' ./usr/local/share/config/zapit/services.xml"
            Case "Wyłącz sprawdzanie systemu plików przy starcie (Niezalecane)"
                plik_dodatku = "Tylko komenda"
                ' The touch of .check_boot in rcS is commented out rather than deleted, so it can
                ' be restored by removing the #.
                do_wyslania = "cd /; sed -i ""s/touch \/var\/etc\/\.check_boot/#touch \/var\/etc\/\.check_boot/"" ./etc/init.d/rcS"
        End Select
        ' Only the message is shown here; the check below then returns False for the same value.
        If plik_dodatku = "brak obsługi" Then MsgBox("Dodatek jeszcze nie obsługiwany")
        If plik_dodatku = "" Or plik_dodatku = "brak obsługi" Then
            Return False
        Else
            ' Every "cd /" is rewritten, and each command contains only its leading one. With "/"
            ' from the button the text is unchanged; with "/mnt/usb" it becomes "cd /mnt/usb;
            ' ...". Only ./-relative paths and tar extraction follow root_path, while /tmp and
            ' /etc paths stay absolute.
            do_wyslania = Replace(do_wyslania, "cd /", "cd " & root_path)
            ' "Tylko komenda" contains no "tar.gz", so command-only actions skip the upload.
            If InStr(plik_dodatku, "tar.gz") <> 0 Then
                SCmini.wyswietl_status("Nagrywanie dodatku do tunera...", True)
                ' "%2f" is an encoded slash, which makes the FTP path the absolute /tmp instead of
                ' one relative to the login directory.
                If upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/dodatek.tar.gz", plik_dodatku, SCmini.login, SCmini.pass) = False Then
                    MsgBox(translate("Error uploading file, quitting...", False))
                    Return False
                End If
                SCmini.wyswietl_status("Instalowanie dodatku...", True)
            Else
                SCmini.wyswietl_status("Wykonywanie polecenia...", True)
            End If
            ' Every case that reaches this point sets a command, so this only guards against a
            ' future case that sets none.
            If do_wyslania = "" Then
                Return False
            Else
                Dim tn As New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
                ' The login reply is only written to the log; a failed login does not stop the
                ' command from being sent.
                wynik_telnet = tn.Login(SCmini.login, SCmini.pass, 350)
                write_log(translate("Connection status: ", False) & wynik_telnet, True, True)
                komenda_telnet(do_wyslania, tn, 0, "", False)

                SCmini.wyswietl_status("Akcja wykonana :)", True)
                ' "exit" ends the remote shell after the command has been sent.
                tn.WriteLine("exit")
            End If
        End If
        Return True
    End Function

    Private Sub Button_instalacja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_instalacja.Click
        If ComboBox_wybor_dodatku.Text = "" Then Exit Sub
        ' "/" keeps every command rooted at the device's filesystem root. The Boolean result is
        ' ignored, and the status is cleared whatever the outcome.
        zainstaluj_dodatek(ComboBox_wybor_dodatku.Text, "/")
        ' The selection is reset after every attempt, whether or not it succeeded.
        ComboBox_wybor_dodatku.SelectedItem = Nothing
        SCmini.wyswietl_status("", True)
    End Sub

    Private Sub neutrino_dodatki_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears any status this form left on SCmini.
        SCmini.wyswietl_status("", True)
    End Sub

    Private Sub neutrino_dodatki_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This centres the form horizontally over SCmini, 30 pixels below its top. For example,
        ' widths 800 and 400 give an X offset of 200, and a difference of 401 gives 200.5, which
        ' is implicitly converted to an integer position.
        Me.SetDesktopLocation(SCmini.DesktopLocation.X + ((SCmini.Width - Me.Width) / 2), SCmini.DesktopLocation.Y + 30)
    End Sub
End Class
