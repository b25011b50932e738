' Lets the user view, edit, back up and restore the tuner's boot-loader environment variables
' through a list view. On load it uploads an archive over FTP, unpacks it into /tmp on the device
' over telnet, points the tool's config at the matching flash partition, then reads the variables
' with /tmp/fw_printenv. The text lands in the printenv field, and zapelnij_listbox_bootargs
' parses it into name/value rows. Edits and file loads only mark rows red in the list;
' Button_zapis_do_tunera_Click later sends every red row with /tmp/fw_setenv and reloads the list
' from the device.
Imports miniuboot_instalator.MinimalisticTelnet
Public Class miniuboot_bootargs

    ''' <summary>
    ''' Raw name=value text separated by line breaks, filled either from the device or from a file,
    ''' and parsed by zapelnij_listbox_bootargs.
    ''' </summary>
    Private printenv As String

    Private Sub miniuboot_bootargs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres this window over the SCmini window.
        Me.SetDesktopLocation(SCmini.DesktopLocation.X + ((SCmini.Width - Me.Width) / 2), SCmini.DesktopLocation.Y + ((SCmini.Height - Me.Height) / 2))
        Dim upload_succeeded As Boolean

        Dim telnet_status As String

        ' The %2f in the URL makes the FTP path absolute, so the archive lands in
        ' /tmp/bootargs.tar.gz; without it the path would be taken relative to the login
        ' directory.
        upload_succeeded = upload_file_2_kathrein("ftp://" & SCmini.adres_ip & "/%2ftmp/bootargs.tar.gz", SCmini.filesPath & "bootargs.tar.gz", SCmini.login, SCmini.pass)
        If Not upload_succeeded Then
            MsgBox(LANG.translate("Error uploading file, quitting...", False))
            Exit Sub
        End If

        Dim telnet_connection As New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        telnet_status = telnet_connection.Login(SCmini.login, SCmini.pass, 350)
        write_log(LANG.translate("Connection status: ", False) & telnet_status, True, True)
        Dim mtd_nazwa As String
        Dim telnet_output As String = ""
        Dim mtddane_nazwa As String = ""
        Dim mtddane_wielkosc As String
        Dim mtddane_erasesize As String

        ' Old /tmp/fw_* files are removed first, then the archive is unpacked from /, so the later
        ' /tmp/fw_printenv, /tmp/fw_setenv and /tmp/fw_env.config calls use the freshly unpacked
        ' files.
        komenda_telnet("rm -f /tmp/fw_* ; cd / ; tar xzf /tmp/bootargs.tar.gz ; rm /tmp/bootargs.tar.gz", telnet_connection, 0, "", False)
        ' Looks up the /proc/mtd line matching this address pattern; if nothing matches,
        ' fw_env.config is left as unpacked.
        mtddane_nazwa = komenda_telnet("cat /proc/mtd | grep '0xA002.0000'", telnet_connection, 0, "", False)
        If InStr(mtddane_nazwa, "mtd") Then
            ' /proc/mtd lines read "name: size erasesize ...", so after cutting at "mtd" a line
            ' like "mtd2: 00010000 00010000 ..." gives mtd_nazwa "mtd2", size "00010000" and
            ' erasesize "00010000".
            mtddane_nazwa = Mid$(mtddane_nazwa, InStr(mtddane_nazwa, "mtd"))
            Dim splits() As String
            splits = Split(mtddane_nazwa, " ")
            mtd_nazwa = Replace(splits(0), ":", "")
            mtddane_wielkosc = splits(1)
            mtddane_erasesize = splits(2)
            write_log("Configuration block size: " & mtddane_wielkosc, True, True)
            write_log("Configuration block erasesize (will NOT be used at the moment): " & mtddane_erasesize, True, True)
            ' Rewrites the mtd4 device name in fw_env.config to the partition found above, so
            ' fw_printenv and fw_setenv work on that partition.
            komenda_telnet("sed -i ""s/mtd4/" & mtd_nazwa & "/"" /tmp/fw_env.config", telnet_connection, 0, "", False)
        End If
        ' This session is closed before pobierz_printenv opens its own connection.
        telnet_connection.WriteLine("exit")
        pobierz_printenv()



        ' Captions are passed through the translator after the device has been read.
        Button_odczyt.Text = LANG.translate(Button_odczyt.Text, False)
        Button_zapis_do_tunera.Text = LANG.translate(Button_zapis_do_tunera.Text, False)
        Button_zapis.Text = LANG.translate(Button_zapis.Text, False)
        Me.Text = LANG.translate(Me.Text, False)
        ListView_bootargs.Columns(0).Text = LANG.translate(ListView_bootargs.Columns(0).Text, False)
        ListView_bootargs.Columns(1).Text = LANG.translate(ListView_bootargs.Columns(1).Text, False)

        For counter = 0 To ContextMenuStrip1.Items.Count - 1
            ContextMenuStrip1.Items(counter).Text = LANG.translate(ContextMenuStrip1.Items(counter).Text, False)
        Next
    End Sub

    Private Sub pobierz_printenv()
        Dim telnet_status As String

        ' The list is cleared even if the read below fails, so a failed read leaves it empty.
        ListView_bootargs.Items.Clear()

        Dim telnet_connection As New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        telnet_status = telnet_connection.Login(SCmini.login, SCmini.pass, 350)
        write_log(LANG.translate("Connection status: ", False) & telnet_status, True, True)

        Dim telnet_output As String = ""
        Dim printenv_output As String = ""

        printenv_output = komenda_telnet("/tmp/fw_printenv", telnet_connection, 0, "", False)
        ' Output with no "=" is taken as a failed read and nothing is parsed.
        If InStr(printenv_output, "=") < 1 Then
            telnet_connection.WriteLine("exit")
            Exit Sub
        End If
        ' Drops everything from the last CRLF on; for example "a=1\r\nb=2\r\n# " becomes
        ' "a=1\r\nb=2".
        printenv = Mid$(printenv_output, 1, InStrRev(printenv_output, vbCrLf) - 1)

        telnet_connection.WriteLine("exit")

        zapelnij_listbox_bootargs(False)
    End Sub
    ''' <summary>
    ''' mark_as_updated is True for file loads so the new rows are red and will be sent on the next
    ''' write to the tuner; rows are always appended, never merged with existing ones.
    ''' </summary>
    Private Sub zapelnij_listbox_bootargs(ByVal mark_as_updated As Boolean)
        Dim splits() As String
        Dim myListItem As ListViewItem
        ' Splits on CR only; leftover LF characters are removed from each part below, so both CRLF
        ' and bare CR separators work, while lines separated only by LF stay joined.
        splits = printenv.Split(New [Char]() {ControlChars.Cr})
        For Each test_line In splits
            ' Lines without "=", such as the header line written by the backup handlers, are
            ' skipped.
            If InStr(test_line, "=") Then
                ' The name ends at the first "=", so values may contain "=";
                ' "bootargs=console=ttyS0" gives name "bootargs" and value "console=ttyS0".
                Dim kolumna_nazwa As String = Mid$(test_line, 1, InStr(test_line, "=") - 1)
                kolumna_nazwa = Replace(kolumna_nazwa, vbCr, "")
                kolumna_nazwa = Replace(kolumna_nazwa, vbLf, "")
                Dim kolumna_wartosc As String = Mid$(test_line, InStr(test_line, "=") + 1)
                kolumna_wartosc = Replace(kolumna_wartosc, vbCr, "")
                kolumna_wartosc = Replace(kolumna_wartosc, vbLf, "")
                myListItem = New ListViewItem(kolumna_nazwa)
                ListView_bootargs.Items.Add(myListItem)
                myListItem.SubItems.Add(kolumna_wartosc)
                If mark_as_updated Then
                    ListView_bootargs.Items(ListView_bootargs.Items.Count - 1).ForeColor = Color.Red
                End If
            End If
        Next
        Dim content_width As Integer
        Dim header_width As Integer
        For counter = 0 To ListView_bootargs.Columns.Count - 1
            content_width = 0
            header_width = 0
            ListView_bootargs.Columns(counter).Width = -1                 ' Autosizes column width to it's contents'
            content_width = ListView_bootargs.Columns(counter).Width
            ListView_bootargs.Columns(counter).Width = -2                 ' Autosizes column width to it's header'
            header_width = ListView_bootargs.Columns(counter).Width
            ' Keeps whichever autosize is wider, so neither the contents nor the header text is
            ' cut off.
            If content_width > header_width Then
                ListView_bootargs.Columns(counter).Width = -1
            Else
                ListView_bootargs.Columns(counter).Width = -2
            End If
        Next
    End Sub

    Private Sub ListView_bootargs_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView_bootargs.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip1.Show(ListView_bootargs, e.Location)
        End If
    End Sub
    Private Sub ListView_bootargs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_bootargs.SelectedIndexChanged
        ' Only a single selection fills the edit boxes; multi-selection leaves them unchanged.
        If ListView_bootargs.SelectedItems.Count <> 1 Then
            Exit Sub
        End If
        Dim aLi As ListViewItem
        For Each aLi In ListView_bootargs.Items
            If aLi.Selected Then
                TextBox_currentbootarg_wartosc.Text = aLi.SubItems.Item(1).Text
                TextBox_currentbootarg_nazwa.Text = aLi.Text
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sends only rows marked red (pending); each one is turned green before being sent.
    ''' </summary>
    Private Sub Button_zapis_do_tunera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_zapis_do_tunera.Click
        Dim telnet_status As String
        Dim telnet_connection As New MinimalisticTelnet.TelnetConnection(SCmini.adres_ip, 23)
        telnet_status = telnet_connection.Login(SCmini.login, SCmini.pass, 350)
        write_log(LANG.translate("Status podłączenia: ", False) & telnet_status, True, True)

        For licznik = 0 To ListView_bootargs.Items.Count - 1
            If ListView_bootargs.Items(licznik).ForeColor = Color.Red Then
                ListView_bootargs.Items(licznik).ForeColor = Color.Green
                ' Shell single-quote escaping: each ' becomes '\'' so a name or value like it's is
                ' passed as 'it'\''s' and reaches fw_setenv as one argument.
                Dim komenda As String = "/tmp/fw_setenv '" & Replace(ListView_bootargs.Items(licznik).Text, "'", "'\''") & "'"
                ' An empty value sends only the name, which the help text describes as deleting
                ' that variable from the boot loader.
                If ListView_bootargs.Items(licznik).SubItems(1).Text <> "" Then
                    komenda = komenda & " '" & Replace(ListView_bootargs.Items(licznik).SubItems(1).Text, "'", "'\''") & "'"
                End If
                ' Only when ethaddr has an empty value, "=" is appended to the command.
                If komenda = "/tmp/fw_setenv 'ethaddr'" Then
                    komenda = komenda & "="
                End If
                write_log("zapis " & komenda, True, True)
                komenda_telnet(komenda, telnet_connection, 0, "", False)
            End If
        Next
        Button_zapis_do_tunera.Enabled = False
        ' The reload replaces every row, green ones included, with what the device now reports; it
        ' uses its own connection, and this one is closed afterwards.
        pobierz_printenv()
        TextBox_currentbootarg_nazwa.Text = ""
        TextBox_currentbootarg_wartosc.Text = ""
        telnet_connection.WriteLine("exit")
    End Sub

    Private Sub Button_odczyt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_odczyt.Click
        pobierz_printenv()
    End Sub

    Private Sub TextBox_currentbootarg_nazwa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_currentbootarg_nazwa.TextChanged
        ' Any change to the name box, including clearing it in code, enables the send button.
        Button_zapis_do_tunera.Enabled = True
    End Sub

    ''' <summary>
    ''' Stages an edit locally: every row whose name matches takes the new value and turns red,
    ''' otherwise a new red row is added; nothing reaches the tuner until
    ''' Button_zapis_do_tunera_Click.
    ''' </summary>
    Private Sub Button_zapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_zapis.Click
        If TextBox_currentbootarg_nazwa.Text = "" Then
            Exit Sub
        End If
        If ListView_bootargs.Items.Count < 1 Then
            Exit Sub
        End If

        Dim pozycja As Integer = ListView_bootargs.Items.Count - 1
        Dim zmieniono_znany As Boolean = False
        For counter = 0 To pozycja
            If ListView_bootargs.Items(counter).Text = TextBox_currentbootarg_nazwa.Text Then
                zmieniono_znany = True
                ListView_bootargs.Items(counter).SubItems(1).Text = TextBox_currentbootarg_wartosc.Text
                ListView_bootargs.Items(counter).ForeColor = Color.Red
            End If
        Next
        If Not zmieniono_znany Then
            ListView_bootargs.Items.Add(TextBox_currentbootarg_nazwa.Text).SubItems.Add(TextBox_currentbootarg_wartosc.Text)
            ListView_bootargs.Items(ListView_bootargs.Items.Count - 1).ForeColor = Color.Red
        End If
        TextBox_currentbootarg_nazwa.Text = ""
        TextBox_currentbootarg_wartosc.Text = ""
    End Sub


    Private Sub save_bootargs_to_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_bootargs_to_file.Click
        ' This header line contains no "=", so loading the backup again skips it.
        Dim tekst As String = "Bootargs backup from " & SCmini.adres_ip & " prepared " & Today() & vbCrLf
        If ListView_bootargs.Items.Count < 1 Then
            Exit Sub
        End If
        Dim aLi As ListViewItem
        For Each aLi In ListView_bootargs.Items
            tekst = tekst & aLi.Text & "=" & aLi.SubItems.Item(1).Text & vbCrLf
        Next
        ' The text is written in the same name=value per line form that zapelnij_listbox_bootargs
        ' parses.
        save_data_2_file(tekst, "Bootargs backup ", "bootargs")

    End Sub

    Private Sub clear_bootargs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clear_bootargs.Click
        ListView_bootargs.Items.Clear()
        TextBox_currentbootarg_nazwa.Text = ""
        TextBox_currentbootarg_wartosc.Text = ""
    End Sub

    ''' <summary>
    ''' Same format as the full backup, but only selected rows are written; with none selected, only
    ''' the header is saved.
    ''' </summary>
    Private Sub save_selected_bootarg_to_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_selected_bootarg_to_file.Click
        Dim tekst As String = "Bootarg backup from " & SCmini.adres_ip & " prepared " & Today() & vbCrLf
        If ListView_bootargs.Items.Count < 1 Then
            Exit Sub
        End If
        Dim aLi As ListViewItem
        For Each aLi In ListView_bootargs.Items
            If aLi.Selected Then
                tekst = tekst & aLi.Text & "=" & aLi.SubItems.Item(1).Text & vbCrLf
            End If
        Next
        save_data_2_file(tekst, "Bootarg backup ", "bootargs")
    End Sub

    ''' <summary>
    ''' Replaces the list with the file's entries, all marked red, so the next write sends every one
    ''' of them.
    ''' </summary>
    Private Sub load_bootargs_from_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles load_bootargs_from_file.Click
        ListView_bootargs.Items.Clear()
        printenv = read_data_from_file()
        zapelnij_listbox_bootargs(True)
    End Sub

    ''' <summary>
    ''' Keeps the current rows and adds the file's entries as new red rows; a name already in the
    ''' list appears twice and both rows are sent.
    ''' </summary>
    Private Sub append_bootargs_from_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles append_bootargs_from_file.Click
        printenv = read_data_from_file()
        zapelnij_listbox_bootargs(True)
    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help.Click
        Dim tekst As String = "Aby wykasować bootarg z uboot-a, skasuj jego wartość i wyślij do tunera."
        MsgBox(LANG.translate(tekst, False), MsgBoxStyle.Information, LANG.translate("Pomoc:", False))
    End Sub

    Private Sub combo_boot_type_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_boot_type.TextChanged

    End Sub
End Class
