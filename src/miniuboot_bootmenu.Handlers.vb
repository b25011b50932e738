' Reads a tuner's boot menu over the network, shows its ten entries (numbered 0 to 9) in this
' form, and writes back the ones the user ticks. Buttonpobierz_Click first uploads a helper
' archive over FTP. It then logs in over telnet, unpacks the archive and runs fw_printenv, and
' keeps that output in the printenv member. Next it parses printenv into each entry's name, type,
' location, partition label, rootdelay, medium and warning flag, and only then enables OK_Button.
' OK_Button_Click passes each ticked entry to zapisz_bootarg, the delete buttons call
' skasuj_bootarg with their entry's index, and the location combos fill in a default rootdelay
' when none is set yet.
Imports miniuboot_instalator.MinimalisticTelnet


Partial Public Class miniuboot_bootmenu
    Inherits System.Windows.Forms.Form

#Region "status i logi"


    ''' <summary>
    ''' Reads the whole boot menu from the tuner in one pass, on the UI thread, with zapisz_status
    ''' keeping the label current between the slow steps. The order matters: the upload must succeed
    ''' before telnet is used, and every field that needs the live connection must be filled before
    ''' logout.
    ''' </summary>
    Private Sub Buttonpobierz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Buttonpobierz.Click
        Dim wynik, pobrane_dane As String
        Dim upload_succeeded As Boolean
        ' Resets the form first, so fields from an earlier read do not mix with this one.
        czysc_ustawienia()
        zapisz_status("Nagrywanie pliku helper.app...")
        upload_succeeded = upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/helper.tar.gz", SCmini.filesPath & "bootargs.tar.gz", "root", "kathrein")
        ' On a failed upload the handler stops before any telnet work, so no field is filled and
        ' OK_Button is not enabled here.
        If Not upload_succeeded Then
            MsgBox("Błąd uploadu pliku, kończę pracę!!!")
            Exit Sub
        End If


        zapisz_status("Logowanie do tunera...")
        ' Opens the telnet session on the standard port 23. The same client is reused for every
        ' command below and for the partition-label lookups.
        Dim telnetclient As New TelnetConnection(SCmini.adres_ip, 23)
        wynik = telnetclient.Login("root", "kathrein", 350)
        ' Logs the login reply from the tuner. Login is not checked for failure, so later commands
        ' run regardless.
        write_log(LANG.translate("Status podłączenia: ", False) & wynik, True, True)
        wynik = ""
        pobrane_dane = ""
        zapisz_status("Pobieranie danych...")
        ' Changing to / first makes tar unpack the archive's relative paths under the filesystem
        ' root. The archive is deleted in the same command line right after it is unpacked.
        komenda_telnet("cd /", telnetclient, 0, "", False)
        komenda_telnet("tar xzf /tmp/helper.tar.gz ; rm /tmp/helper.tar.gz", telnetclient, 0, "", False)


        ' The output from /tmp/fw_printenv is the only source for all of the parsing below.
        pobrane_dane = komenda_telnet("/tmp/fw_printenv", telnetclient, 0, "", False)
        ' Keeps the text up to and including the last carriage return and drops anything after it.
        ' For "a=1\r\nb=2\r\n# ", InStrRev returns 9 and printenv becomes "a=1\r\nb=2\r". If the
        ' output has no carriage return, InStrRev returns 0 and printenv is empty.
        printenv = Mid(pobrane_dane, 1, InStrRev(pobrane_dane, vbCr))


        'wypelnianie pol formularza - nazwy boot itemmow
        nazwa0.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_0=")
        ' Names come from the bootdesc_N keys, one per entry, and the same index N links all the
        ' controls of a row.
        nazwa1.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_1=")
        nazwa2.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_2=")
        nazwa3.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_3=")
        nazwa4.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_4=")
        nazwa5.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_5=")
        nazwa6.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_6=")
        nazwa7.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_7=")
        nazwa8.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_8=")
        nazwa9.Text = miniuboot_functions.znajdz_opis_bootarg(printenv, "bootdesc_9=")


        'wpelnienie pol formularza - typy boot itemmow
        ComboBoxtyp0.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_0")
        ' Type and location are both read from the bootcmd_N value of the same entry.
        ComboBoxtyp1.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_1")
        ComboBoxtyp2.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_2")
        ComboBoxtyp3.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_3")
        ComboBoxtyp4.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_4")
        ComboBoxtyp5.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_5")
        ComboBoxtyp6.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_6")
        ComboBoxtyp7.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_7")
        ComboBoxtyp8.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_8")
        ComboBoxtyp9.SelectedItem = miniuboot_functions.znajdz_typ_w_bootarg(printenv, "bootcmd_9")


        'wypelnianie pol formularza - lokalizacje
        ComboBoxlokalizacja0.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_0")
        ' Setting a location here raises that combo's SelectedIndexChanged handler for entries 1
        ' to 9. That handler may set a default rootdelay before the rootdelay lines below run.
        ComboBoxlokalizacja1.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_1")
        ComboBoxlokalizacja2.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_2")
        ComboBoxlokalizacja3.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_3")
        ComboBoxlokalizacja4.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_4")
        ComboBoxlokalizacja5.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_5")
        ComboBoxlokalizacja6.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_6")
        ComboBoxlokalizacja7.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_7")
        ComboBoxlokalizacja8.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_8")
        ComboBoxlokalizacja9.SelectedItem = miniuboot_functions.znajdz_lokalizacje_w_bootarg(printenv, "bootcmd_9")

        'nazwa partycji
        nazwa_partycji0.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja0.SelectedItem, telnetclient)
        ' The label lookup is given the telnet client, so it must run before logout. It uses the
        ' location that was just selected above, not the raw printenv text.
        nazwa_partycji1.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja1.SelectedItem, telnetclient)
        nazwa_partycji2.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja2.SelectedItem, telnetclient)
        nazwa_partycji3.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja3.SelectedItem, telnetclient)
        nazwa_partycji4.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja4.SelectedItem, telnetclient)
        nazwa_partycji5.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja5.SelectedItem, telnetclient)
        nazwa_partycji6.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja6.SelectedItem, telnetclient)
        nazwa_partycji7.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja7.SelectedItem, telnetclient)
        nazwa_partycji8.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja8.SelectedItem, telnetclient)
        nazwa_partycji9.Text = miniuboot_functions.znajdz_etykiete(ComboBoxlokalizacja9.SelectedItem, telnetclient)


        'pobieranie danych o rootdelay
        rootdelay0.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_0=", "rootdelay=")
        ' rootdelay is taken from the bootargs_N value, not bootcmd_N.
        rootdelay1.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_1=", "rootdelay=")
        rootdelay2.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_2=", "rootdelay=")
        rootdelay3.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_3=", "rootdelay=")
        rootdelay4.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_4=", "rootdelay=")
        rootdelay5.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_5=", "rootdelay=")
        rootdelay6.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_6=", "rootdelay=")
        rootdelay7.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_7=", "rootdelay=")
        rootdelay8.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_8=", "rootdelay=")
        rootdelay9.SelectedItem = miniuboot_functions.pobierz_X_z_bootarg(printenv, "bootargs_9=", "rootdelay=")

        'przygotowywanie przyciskow do usuwania aparatum
        If nazwa1.Text <> "" Then Button_usun1.Enabled = True
        ' Delete buttons exist only for entries 1 to 9 and are only ever turned on here, for
        ' entries that have a non-empty name.
        If nazwa2.Text <> "" Then Button_usun2.Enabled = True
        If nazwa3.Text <> "" Then Button_usun3.Enabled = True
        If nazwa4.Text <> "" Then Button_usun4.Enabled = True
        If nazwa5.Text <> "" Then Button_usun5.Enabled = True
        If nazwa6.Text <> "" Then Button_usun6.Enabled = True
        If nazwa7.Text <> "" Then Button_usun7.Enabled = True
        If nazwa8.Text <> "" Then Button_usun8.Enabled = True
        If nazwa9.Text <> "" Then Button_usun9.Enabled = True

        'pobieranie medium
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_1=", "usb reset") Then ComboBoxmedium1.SelectedItem = "USB"
        ' Medium is read only for entries 1 to 9, because entry 0 has no medium combo. It is left
        ' unchanged when bootcmd_N contains neither marker.
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_2=", "usb reset") Then ComboBoxmedium2.SelectedItem = "USB"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_3=", "usb reset") Then ComboBoxmedium3.SelectedItem = "USB"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_4=", "usb reset") Then ComboBoxmedium4.SelectedItem = "USB"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_5=", "usb reset") Then ComboBoxmedium5.SelectedItem = "USB"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_6=", "usb reset") Then ComboBoxmedium6.SelectedItem = "USB"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_7=", "usb reset") Then ComboBoxmedium7.SelectedItem = "USB"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_8=", "usb reset") Then ComboBoxmedium8.SelectedItem = "USB"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_9=", "usb reset") Then ComboBoxmedium9.SelectedItem = "USB"

        ' The SATA checks run after the USB ones. If a bootcmd contains both "usb reset" and "ide
        ' reset", SATA is what ends up selected.
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_1=", "ide reset") Then ComboBoxmedium1.SelectedItem = "SATA"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_2=", "ide reset") Then ComboBoxmedium2.SelectedItem = "SATA"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_3=", "ide reset") Then ComboBoxmedium3.SelectedItem = "SATA"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_4=", "ide reset") Then ComboBoxmedium4.SelectedItem = "SATA"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_5=", "ide reset") Then ComboBoxmedium5.SelectedItem = "SATA"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_6=", "ide reset") Then ComboBoxmedium6.SelectedItem = "SATA"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_7=", "ide reset") Then ComboBoxmedium7.SelectedItem = "SATA"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_8=", "ide reset") Then ComboBoxmedium8.SelectedItem = "SATA"
        If miniuboot_functions.czy_X_w_bootarg(printenv, "bootcmd_9=", "ide reset") Then ComboBoxmedium9.SelectedItem = "SATA"

        'przygotowywanie przyciskow do wyswietlania ostrzezen 
        Buttonwarning0.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_0=", "usbwait123")
        ' Each warning button is shown or hidden to match whether "usbwait123" appears in that
        ' entry's bootargs. Unlike the delete buttons, this also covers entry 0.
        Buttonwarning1.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_1=", "usbwait123")
        Buttonwarning2.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_2=", "usbwait123")
        Buttonwarning3.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_3=", "usbwait123")
        Buttonwarning4.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_4=", "usbwait123")
        Buttonwarning5.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_5=", "usbwait123")
        Buttonwarning6.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_6=", "usbwait123")
        Buttonwarning7.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_7=", "usbwait123")
        Buttonwarning8.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_8=", "usbwait123")
        Buttonwarning9.Visible = miniuboot_functions.czy_X_w_bootarg(printenv, "bootargs_9=", "usbwait123")

        ' Saving becomes possible only after a full read, because zapisz_bootarg takes its values
        ' from the fields filled above.
        OK_Button.Enabled = True

        telnetclient.logout()

        zapisz_status("oczekiwanie na użytkownika...")
    End Sub

    ''' <summary>
    ''' DoEvents lets the label repaint while a long handler is still running on the UI thread. It
    ''' also dispatches any other pending events, such as clicks, before control returns.
    ''' </summary>
    Sub zapisz_status(ByVal tekst As String)
        label_status.Text = tekst
        Application.DoEvents()
    End Sub


#End Region

#Region "bazowe zdarzenia tworzenia okna"

    Private Sub miniuboot_bootmenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres this form horizontally over SCmini and aligns their top edges. For SCmini at
        ' X=100 with width 800 and this form 400 wide, X = 100 + (800 - 400) / 2 = 300. The "/"
        ' gives a Double, which is converted to Integer for the call.
        Me.SetDesktopLocation(SCmini.DesktopLocation.X + (SCmini.Width - Me.Width) / 2, SCmini.DesktopLocation.Y)

        ' Starts from reset settings, so nothing is shown until Buttonpobierz is pressed.
        czysc_ustawienia()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes every ticked entry through zapisz_bootarg, in order 0 to 9, passing the index as a
    ''' string. Unticked entries are not touched, and the form stays open afterwards.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'nagranie bootarg0
        If bootitem0.Checked = True Then
            ' Entry 0 has no medium combo, so an empty string is passed in that position.
            zapisz_bootarg("0", nazwa0.Text, ComboBoxlokalizacja0.SelectedItem, rootdelay0.SelectedItem, "")
        End If
        'nagranie bootarg1
        If BootItem1.Checked = True Then
            zapisz_bootarg("1", nazwa1.Text, ComboBoxlokalizacja1.SelectedItem, rootdelay1.SelectedItem, ComboBoxmedium1.SelectedItem)
        End If
        'nagranie bootarg2
        If BootItem2.Checked = True Then
            zapisz_bootarg("2", nazwa2.Text, ComboBoxlokalizacja2.SelectedItem, rootdelay2.SelectedItem, ComboBoxmedium2.SelectedItem)
        End If
        'nagranie bootarg3
        If BootItem3.Checked = True Then
            zapisz_bootarg("3", nazwa3.Text, ComboBoxlokalizacja3.SelectedItem, rootdelay3.SelectedItem, ComboBoxmedium3.SelectedItem)
        End If
        'nagranie bootarg4
        If BootItem4.Checked = True Then
            zapisz_bootarg("4", nazwa4.Text, ComboBoxlokalizacja4.SelectedItem, rootdelay4.SelectedItem, ComboBoxmedium4.SelectedItem)
        End If
        'nagranie bootarg5
        If BootItem5.Checked = True Then
            zapisz_bootarg("5", nazwa5.Text, ComboBoxlokalizacja5.SelectedItem, rootdelay5.SelectedItem, ComboBoxmedium5.SelectedItem)
        End If
        'nagranie bootarg6
        If BootItem6.Checked = True Then
            zapisz_bootarg("6", nazwa6.Text, ComboBoxlokalizacja6.SelectedItem, rootdelay6.SelectedItem, ComboBoxmedium6.SelectedItem)
        End If
        'nagranie bootarg7
        If BootItem7.Checked = True Then
            zapisz_bootarg("7", nazwa7.Text, ComboBoxlokalizacja7.SelectedItem, rootdelay7.SelectedItem, ComboBoxmedium7.SelectedItem)
        End If
        'nagranie bootarg8
        If BootItem8.Checked = True Then
            zapisz_bootarg("8", nazwa8.Text, ComboBoxlokalizacja8.SelectedItem, rootdelay8.SelectedItem, ComboBoxmedium8.SelectedItem)
        End If
        'nagranie bootarg9
        If BootItem9.Checked = True Then
            zapisz_bootarg("9", nazwa9.Text, ComboBoxlokalizacja9.SelectedItem, rootdelay9.SelectedItem, ComboBoxmedium9.SelectedItem)
        End If


    End Sub


#End Region

#Region "obsluga przyciskow lub zdarzen"

#Region "obsluga usuwania bootarg"
    ''' <summary>
    ''' Each delete button passes only its own index to skasuj_bootarg. Entry 0 has no delete
    ''' handler here.
    ''' </summary>
    Private Sub Button_usun9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun9.Click
        skasuj_bootarg("9")
    End Sub

    Private Sub Button_usun8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun8.Click
        skasuj_bootarg("8")
    End Sub

    Private Sub Button_usun7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun7.Click
        skasuj_bootarg("7")
    End Sub

    Private Sub Button_usun6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun6.Click
        skasuj_bootarg("6")
    End Sub

    Private Sub Button_usun5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun5.Click
        skasuj_bootarg("5")
    End Sub

    Private Sub Button_usun4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun4.Click
        skasuj_bootarg("4")
    End Sub

    Private Sub Button_usun3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun3.Click
        skasuj_bootarg("3")
    End Sub

    Private Sub Button_usun2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun2.Click
        skasuj_bootarg("2")
    End Sub

    Private Sub Button_usun1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_usun1.Click
        skasuj_bootarg("1")
    End Sub
#End Region

#Region "obsluga przyciskow ostrzezeniowych"
    ''' <summary>
    ''' All ten warning buttons call wyswietl_ostrzezenie without an index, so the same warning is
    ''' shown whichever entry's button is clicked.
    ''' </summary>
    Private Sub Buttonwarning0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning0.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning1.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning2.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning3.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning4.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning5.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning6.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning7.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning8.Click
        wyswietl_ostrzezenie()
    End Sub

    Private Sub Buttonwarning9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonwarning9.Click
        wyswietl_ostrzezenie()
    End Sub
#End Region

#Region "obsluga comboboxow"
    ''' <summary>
    ''' Supplies a default rootdelay only while rootdelay1 has no selection (SelectedIndex = -1):
    ''' "0" when the location is "Flash", otherwise "6". Once any rootdelay is selected, later
    ''' location changes leave it alone. sender is typed Object, so SelectedItem is read late-bound.
    ''' </summary>
    Private Sub ComboBoxlokalizacja1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja1.SelectedIndexChanged
        If rootdelay1.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay1.SelectedItem = "0"
            Else : rootdelay1.SelectedItem = "6"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same default rule as entry 1, applied to rootdelay2. The default is set only while nothing
    ''' is selected: "0" for "Flash", otherwise "6".
    ''' </summary>
    Private Sub ComboBoxlokalizacja2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja2.SelectedIndexChanged
        If rootdelay2.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay2.SelectedItem = "0"
            Else : rootdelay2.SelectedItem = "6"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same default rule as entry 1, applied to rootdelay3. An existing selection is never
    ''' overwritten here.
    ''' </summary>
    Private Sub ComboBoxlokalizacja3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja3.SelectedIndexChanged
        If rootdelay3.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay3.SelectedItem = "0"
            Else : rootdelay3.SelectedItem = "6"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same default rule as entry 1, applied to rootdelay4. An existing selection is never
    ''' overwritten here.
    ''' </summary>
    Private Sub ComboBoxlokalizacja4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja4.SelectedIndexChanged
        If rootdelay4.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay4.SelectedItem = "0"
            Else : rootdelay4.SelectedItem = "6"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same default rule as entry 1, applied to rootdelay5. An existing selection is never
    ''' overwritten here.
    ''' </summary>
    Private Sub ComboBoxlokalizacja5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja5.SelectedIndexChanged
        If rootdelay5.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay5.SelectedItem = "0"
            Else : rootdelay5.SelectedItem = "6"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same default rule as entry 1, applied to rootdelay6. An existing selection is never
    ''' overwritten here.
    ''' </summary>
    Private Sub ComboBoxlokalizacja6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja6.SelectedIndexChanged
        If rootdelay6.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay6.SelectedItem = "0"
            Else : rootdelay6.SelectedItem = "6"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same default rule as entry 1, applied to rootdelay7. An existing selection is never
    ''' overwritten here.
    ''' </summary>
    Private Sub ComboBoxlokalizacja7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja7.SelectedIndexChanged
        If rootdelay7.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay7.SelectedItem = "0"
            Else : rootdelay7.SelectedItem = "6"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same default rule as entry 1, applied to rootdelay8. An existing selection is never
    ''' overwritten here.
    ''' </summary>
    Private Sub ComboBoxlokalizacja8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja8.SelectedIndexChanged
        If rootdelay8.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay8.SelectedItem = "0"
            Else : rootdelay8.SelectedItem = "6"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same default rule as entry 1, applied to rootdelay9. Entry 0 has no such handler here, so
    ''' rootdelay0 gets no automatic default.
    ''' </summary>
    Private Sub ComboBoxlokalizacja9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxlokalizacja9.SelectedIndexChanged
        If rootdelay9.SelectedIndex = -1 Then
            If sender.SelectedItem = "Flash" Then
                rootdelay9.SelectedItem = "0"
            Else : rootdelay9.SelectedItem = "6"
            End If
        End If
    End Sub
#End Region

#End Region


End Class
