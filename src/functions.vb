''' <summary>
''' Helpers shared by the forms: they decode text scraped from web pages, move files to and from a
''' remote device over FTP, drive a shell on it through a telnet connection, check a web page for a
''' newer installer, show file dialogs and message boxes, and log each step. Most routines report
''' through write_log, which appends both to SCmini.akcje_log in memory and to akcje.log in
''' SCmini.appPath. The file dialogs are the shared SCmini.OpenFileDialog1 and SaveFileDialog1, so
''' settings left by one call carry into the next. Failures are mostly returned as False or as the
''' string "false" rather than thrown, and callers test those values.
''' </summary>
Module functions

    ''' <summary>
    ''' Decodes numeric character references and then a few URL-style escapes with plain literal
    ''' replacements in a fixed order. Each pass sees the output of the earlier ones, so
    ''' "&amp;#94;J" first becomes "^J" and then a comma. Codes not listed here stay as they are.
    ''' </summary>
    Function decode_html_codes(ByVal tekst As String) As String
        tekst = Replace(tekst, "&#32;", " ")
        tekst = Replace(tekst, "&#33;", "!")
        tekst = Replace(tekst, "&#34;", Chr(34))
        tekst = Replace(tekst, "&#35;", "#")
        tekst = Replace(tekst, "&#36;", "$")
        tekst = Replace(tekst, "&#37;", "%")
        tekst = Replace(tekst, "&#39;", "'")
        tekst = Replace(tekst, "&#40;", "(")
        tekst = Replace(tekst, "&#41;", ")")
        tekst = Replace(tekst, "&#42;", "*")
        tekst = Replace(tekst, "&#43;", "+")
        tekst = Replace(tekst, "&#44;", ",")
        tekst = Replace(tekst, "&#45;", "-")
        tekst = Replace(tekst, "&#46;", ".")
        tekst = Replace(tekst, "&#47;", "/")
        tekst = Replace(tekst, "&#58;", ":")
        tekst = Replace(tekst, "&#61;", "=")
        tekst = Replace(tekst, "&#63;", "?")
        tekst = Replace(tekst, "&#94;", "^")
        ' The ampersand comes last among these codes, so "&#38;#40;" gives "&#40;" and not "(".
        tekst = Replace(tekst, "&#38;", "&")
        tekst = Replace(tekst, "^J", ",")
        tekst = Replace(tekst, "%2C", ",")
        tekst = Replace(tekst, "%c4%99", "ę")

        ' Example: "a%20b%2Cc" becomes "a b,c". A "%" produced earlier from "&#37;" can combine
        ' with the text after it here, so "&#37;20" ends up as a space.
        tekst = Replace(tekst, "%20", " ")
        tekst = Replace(tekst, "%2c", ",")
        tekst = Replace(tekst, "%2C", ",")

        Return tekst

    End Function

    ''' <summary>
    ''' Downloads the page at URL_link and cuts a direct download link for nazwa_pliku out of its
    ''' HTML. Returns the string "false" when the download or any cut fails.
    ''' </summary>
    Function get_download_URL_from_skydrive(ByVal URL_link As String, ByVal nazwa_pliku As String) As String
        Dim klient As New Net.WebClient()
        While klient.IsBusy
            Threading.Thread.Sleep(100)
        End While
        Dim link As String
        Try
            'UTF-8 na perwszym miejscu wg prostych testów...
            klient.Encoding = System.Text.Encoding.UTF8
            link = klient.DownloadString(URL_link)
            link = decode_html_codes(link)
            ' Mid throws when InStr finds nothing (start 0), so a missing container marker lands
            ' in the Catch and yields "false".
            link = Mid(link, InStr(link, "<div id=""dvContainer"">"))
            ' Keeps everything up to the end of nazwa_pliku followed by "?download&psid=1", so the
            ' link ends right at that query.
            link = Mid(link, 1, InStr(link, nazwa_pliku & "?download&psid=1") + Len(nazwa_pliku & "?download&psid=1") - 1)
            ' Then starts at the last occurrence of the fixed host prefix before that point, which
            ' leaves just the URL.
            link = Mid(link, InStrRev(link, "http://public.bay.livefilestore.com/"))


        Catch ex As Exception
            link = "false"
        End Try
        Return link

    End Function
    ''' <summary>
    ''' Opens the shared open-file dialog and returns the chosen path. On cancel it shows a message
    ''' and returns False, which the String return type turns into "False"; read_data_from_file
    ''' tests for that with LCase.
    ''' </summary>
    Function image_2_upload(Optional ByVal filtr As String = "All tar.gz files|*.tar.gz|All files|*.*", Optional ByVal tytul As String = "Wybierz Soft do instalacji:", Optional ByVal start_in_app_dir As Boolean = False) As String
        SCmini.OpenFileDialog1.Filter = filtr
        SCmini.OpenFileDialog1.FileName = ""
        ' When start_in_app_dir is False, the dialog keeps whatever InitialDirectory an earlier
        ' call left.
        If start_in_app_dir = True Then SCmini.OpenFileDialog1.InitialDirectory = SCmini.appPath
        SCmini.OpenFileDialog1.Title = LANG.translate(tytul, False)

        If SCmini.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            MsgBox(LANG.translate("Nie wybrano pliku, kończę pracę...", False))
            Return False
        Else
            Return SCmini.OpenFileDialog1.FileName

        End If

    End Function

    Function upload_with_progress(ByVal link As String, ByVal pathfile As String, _
                            Optional ByVal username As String = "root", Optional ByVal password As String = "kathrein", Optional ByVal miniuboot As Boolean = False) As Boolean

        ' plik is only a display name: the part after the last directory separator with ".tar.gz"
        ' removed, so "C:\x\soft.tar.gz" gives "soft".
        Dim plik As String = (Mid(pathfile, InStrRev(pathfile, System.IO.Path.DirectorySeparatorChar) + 1))
        plik = Replace(plik, ".tar.gz", "")
        upload_with_progress = True

        Try
            'Wysyłanie do ftp:
            Dim request As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create(link), System.Net.FtpWebRequest)
            request.Credentials = New System.Net.NetworkCredential(username, password)
            request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            ' The whole file is read into memory before the request stream is opened.
            Dim content As Byte() = System.IO.File.ReadAllBytes(pathfile)
            write_log(LANG.translate("Upload pliku ", False) & pathfile & LANG.translate(" do ", False) & link)
            SCmini.wyswietl_status(LANG.translate("Upload pliku ", False) & plik, False)
            Dim reqStream As IO.Stream = request.GetRequestStream()
            ' The slice size is the file length divided by 100, rounded up. For 250 bytes it is 3.
            ' After 83 slices the offset is 249, the next slice is clamped to 1 byte, and the
            ' remaining passes write 0 bytes, so the loop never reads past the array.
            Dim porcja As Integer = Math.Ceiling(content.Length / 100)
            Dim offset As Integer
            ' There are 101 passes with a 150 ms pause each, so an upload takes at least about 15
            ' seconds whatever the file size. The displayed percentage is the pass index, from 0
            ' to 100.
            For i = 0 To 100
                If offset + porcja > content.Length Then porcja = content.Length - offset
                reqStream.Write(content, offset, porcja)
                Threading.Thread.Sleep(150)
                offset += porcja
                If miniuboot = True Then
                    miniuboot_fdisk.zapisz_status(LANG.translate("Nagrano ", True) & i & "% " & LANG.translate("pliku ", False) & plik)
                Else
                    SCmini.wyswietl_status(LANG.translate("Nagrano ", True) & i & "% " & LANG.translate("pliku ", False) & plik, False)
                End If
            Next
            reqStream.Close()
            reqStream.Dispose()

        Catch ex As Exception
            upload_with_progress = False
        End Try

    End Function
    ''' <summary>
    ''' Translates only the message text; the title is passed as given.
    ''' </summary>
    Function translated_msgbox(ByVal tekst As String, ByVal msgstyle As MsgBoxStyle, ByVal tytul As String) As MsgBoxResult

        tekst = LANG.translate(tekst, True)
        Return MsgBox(tekst, msgstyle, tytul)

    End Function
    ''' <summary>
    ''' Runs fdisk on /dev/sda over the telnet connection to replace the partition table with one
    ''' primary partition 1, then checks for sda1. Returns False early if the connection is down,
    ''' the first write fails, or the reply has no "Command" prompt.
    ''' </summary>
    Function utworz_partycje(ByRef telnetclient As MinimalisticTelnet.TelnetConnection, Optional ByVal wielkosc As String = "") As Boolean

        Dim operacja As String

        If Not telnetclient.IsConnected Then Return False

        write_log("Wysyłam komendę /tmp/busybox fdisk /dev/sda")
        If Not (telnetclient.WriteLine("/tmp/busybox fdisk /dev/sda")) Then
            Return False
        End If
        operacja = telnetclient.Read
        If InStr(operacja, "Command") = 0 Then
            write_log("Fdisk nie uruchomiony!!!")
            Return False
        End If

        ' These are keystrokes in fdisk order: o for a new empty DOS table, n for a new partition,
        ' p for primary, partition number 1, first cylinder 1, last cylinder wielkosc (an empty
        ' line takes fdisk's default), and w to write and quit.
        telnetclient.WriteLine("o")
        telnetclient.WriteLine("n")
        telnetclient.WriteLine("p")
        telnetclient.WriteLine("1")
        telnetclient.WriteLine("1")
        telnetclient.WriteLine(wielkosc) 'wielkość
        telnetclient.WriteLine("w")
        operacja = ""
        ' Polls once a second, up to 11 times, until a shell prompt "#" shows that fdisk has
        ' exited.
        For n = 0 To 10
            Threading.Thread.Sleep(1000)
            operacja &= telnetclient.Read
            If InStr(operacja, "#") Then Exit For
        Next
        write_log(operacja)


        ' This value is overwritten right away by the "Syncing disks" check, so only that check
        ' and the later sda1 check decide the result.
        If InStr(operacja, "#") Then
            utworz_partycje = True
        Else
            utworz_partycje = False
        End If

        write_log("Wykonane akcje w fdisk: " & operacja)
        If InStr(operacja, "Syncing disks") Then
            write_log("Syncing disks = wszystko OK")
            utworz_partycje = True
        Else
            write_log("Brak Syncing disks = coś chyba nie tak :-(")
            utworz_partycje = False
        End If
        write_log("Sprawdzam występowanie partycji /dev/sda1 komendą cat /proc/partitions")
        If Not (telnetclient.WriteLine("cat /proc/partitions")) Then
            Return False
        End If
        operacja = telnetclient.Read
        write_log(operacja)
        ' Finding sda1 forces True even when "Syncing disks" was missing; not finding it keeps the
        ' earlier value.
        If InStr(operacja, "sda1") Then
            write_log("Partycja znaleziona")
            utworz_partycje = True
        End If
    End Function
    ''' <summary>
    ''' Sends komenda once and keeps reading until a shell prompt appears, the budget in licznik
    ''' runs out, or the connection or a write fails. It then returns everything read after the
    ''' echoed command.
    ''' </summary>
    Function komenda_telnet(ByVal komenda As String, ByRef telnetclient As MinimalisticTelnet.TelnetConnection,
                            Optional ByVal waitmoreseconds As Integer = 0, Optional ByVal txt_towrite As String = "",
                            Optional ByVal miniuboot As Boolean = False) As String
        Dim sleep As Integer = 100
        Dim linia As String = "."
        Dim licznik As Integer = 30 + waitmoreseconds

        sleep = 100
        ' With any extra wait, the read delay jumps to 5 s and the budget drains by 6 per pass
        ' instead of 1. With waitmoreseconds 0 there are 30 passes of about 1.1 s each; with
        ' waitmoreseconds 12, licznik starts at 42, giving 7 passes of about 6 s.
        If waitmoreseconds > 0 Then sleep = 5000
        Dim result As Boolean
        Dim komenda2send As String = komenda
        Dim operacja As String = ""
        write_log(LANG.translate("Wysyłam komendę: ", False) & komenda2send)
        Do Until result = True


            If Not telnetclient.IsConnected Then Exit Do
            If Not (telnetclient.WriteLine(komenda2send)) Then Exit Do
            Threading.Thread.Sleep(sleep)
            Dim odczyt As String = telnetclient.Read
            Dim odpowiedz As String
            ' Drops the echoed command and anything before it from the reply.
            If InStr(odczyt, komenda) Then
                odpowiedz = Mid(odczyt, InStr(odczyt, komenda) + Len(komenda))
            Else
                odpowiedz = odczyt
            End If
            ' Replies made only of line breaks are not kept.
            If Replace(odpowiedz, vbCrLf, "") <> "" Then operacja &= odpowiedz
            If InStr(odpowiedz, "#") Then
                result = True
            End If
            If InStr(odpowiedz, "[SifTeam]$") Then
                result = True
            End If

            licznik = licznik - 1 - Int(sleep / 1000)
            If licznik <= 0 Then result = True
            ' Later passes send an empty line, which makes the shell print another prompt. The
            ' Replace calls after the loop collapse such doubled prompts.
            komenda2send = ""

            Threading.Thread.Sleep(1000)

            If Not txt_towrite = "" Then
                If miniuboot Then
                    miniuboot_fdisk.zapisz_status(LANG.translate(txt_towrite, False) & linia)
                Else
                    SCmini.wyswietl_status(LANG.translate(txt_towrite, False) & linia, False)
                End If
                ' A dot is added when licznik is a multiple of 3, and the row restarts at one dot
                ' once it reaches 21 dots.
                If licznik / 3 = Int(licznik / 3) Then linia &= "."
                If linia = "....................." Then linia = "."
            End If
        Loop
        operacja = Replace(operacja, "/ # " & vbNewLine & "/ # ", "/ # ")
        operacja = Replace(operacja, "/tmp/configurator/softusb2 # " & vbNewLine & "/tmp/configurator/softusb2 # ", "/tmp/configurator/softusb2 # ")
        write_log(LANG.translate("Odpowiedź z tunera: ", False) & operacja)
        Return operacja

    End Function
    ''' <summary>
    ''' Uploads with WebClient and retries once. Any failure on the first try triggers the retry. On
    ''' the retry only a WebException is caught and its message logged, so other exceptions leave
    ''' the method.
    ''' </summary>
    Function upload_file_2_kathrein(ByVal link As String, ByVal pathfile As String,
                            Optional ByVal username As String = "root", Optional ByVal password As String = "kathrein") As Boolean

        write_log(LANG.translate("Logowanie do serwisu FTP pod adresem ", True) & SCmini.adres_ip)


        Dim tmp_error As Boolean
        Dim ftpClient As New System.Net.WebClient()
        Dim ftpError As String = ""
        ftpClient.Credentials = New System.Net.NetworkCredential(username, password)

        While ftpClient.IsBusy
            Threading.Thread.Sleep(100)
        End While
        write_log(LANG.translate("Rozpoczynam upload pliku ", True) & pathfile & LANG.translate(" do lokalizacji ", True) & link)
        tmp_error = False
        Try
            ftpClient.UploadFile(link, pathfile)
        Catch ex As Exception
            tmp_error = True
        End Try
        If tmp_error Then
            tmp_error = False
            Try
                ftpClient.UploadFile(link, pathfile)
            Catch ex As Net.WebException
                tmp_error = True
                ftpError = ex.Message

            End Try
        End If
        ftpClient.Dispose()

        If Not tmp_error Then
            write_log(LANG.translate("Upload pliku ", True) & pathfile & LANG.translate(" do lokalizacji ", True) & link & LANG.translate(" udany.", True))
            Return True
        Else
            write_log(LANG.translate("BŁĄD uploadu pliku ", True) & pathfile & LANG.translate(" do lokalizacji ", True) & link)
            write_log(ftpError)
            Return False
        End If

    End Function
    ''' <summary>
    ''' Passes the text through LANG.translate and appends it to SCmini.akcje_log, then to akcje.log
    ''' in SCmini.appPath. With append set to False the file is overwritten.
    ''' </summary>
    Sub write_log(ByVal text2write As String, Optional ByVal append As Boolean = True, Optional ByVal timestamp As Boolean = True)
        text2write = LANG.translate(text2write, False)
        SCmini.akcje_log &= text2write & vbNewLine
        Dim Path As String
        Dim czas As Date
        Dim czastxt As String
        Path = SCmini.appPath & "akcje.log"
        czas = Now
        ' Hour, minute and second are not padded, so 9:05:07 gives "9-5-7".
        czastxt = Hour(czas) & "-" & Minute(czas) & "-" & Second(czas)
        ' File write errors are swallowed, so the in-memory log is still updated when the file
        ' cannot be written.
        Try
            If timestamp = True Then
                My.Computer.FileSystem.WriteAllText(Path, czastxt & "-" & text2write & vbNewLine, append)
            Else
                My.Computer.FileSystem.WriteAllText(Path, text2write & vbNewLine, append)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' An empty address gives False without pinging; otherwise it sends one ping with a 1000 ms
    ''' timeout.
    ''' </summary>
    Function is_Kathrein_alive(ByVal adres_ip As String) As Boolean
        If Not adres_ip = "" Then
            If My.Computer.Network.Ping(adres_ip, 1000) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    Function answer(ByVal prompt As String, ByVal title As String, ByVal defresponse As String, ByVal expr2check As String) As String
        Dim ip As String = ""
        While ip = ""
            ip = InputBox(prompt, title, defresponse)
            If ip = "" Then ip = "127.0.0.1"
            If Not System.Text.RegularExpressions.Regex.IsMatch(ip, expr2check) Then ip = ""
        End While
        Return ip
    End Function
    ''' <summary>
    ''' Follows the same two-attempt pattern as the FTP upload above, but both attempts catch any
    ''' exception and nothing is rethrown. The credentials are fixed here.
    ''' </summary>
    Function download_file_from_kathrein(ByVal link As String, ByVal pathfile As String) As Boolean

        write_log(LANG.translate("Logowanie do serwisu FTP pod adresem ", True) & SCmini.adres_ip)
        Dim tmp_error As Boolean
        Dim ftpClient As New System.Net.WebClient()
        ftpClient.Credentials = New System.Net.NetworkCredential("root", "kathrein")

        While ftpClient.IsBusy
            Threading.Thread.Sleep(100)
        End While
        write_log(LANG.translate("Rozpoczynam download pliku ", True) & link & LANG.translate(" do lokalizacji ", True) & pathfile)
        tmp_error = False
        Try

            ftpClient.DownloadFile(link, pathfile)
        Catch ex As Exception
            tmp_error = True
        End Try
        If tmp_error Then
            tmp_error = False
            Try
                ftpClient.DownloadFile(link, pathfile)
            Catch ex As Exception
                tmp_error = True
            End Try
        End If
        ftpClient.Dispose()

        If Not tmp_error Then
            write_log(LANG.translate("Download pliku ", True) & pathfile & LANG.translate(" do lokalizacji ", True) & link & LANG.translate(" udany.", True))
            Return True
        Else
            write_log(LANG.translate("BŁĄD downloadu pliku ", True) & pathfile & LANG.translate(" do lokalizacji ", True) & link)
            Return False
        End If

    End Function
    ''' <summary>
    ''' Scrapes a listing page for the newest "Mini-uboot" zip name and compares its version with
    ''' wersja_aktualna. If they differ and the user agrees to download, it returns False. It
    ''' returns True whenever scraping succeeded and no download was started, and False on a
    ''' scraping error.
    ''' </summary>
    Function check_4_update(ByVal wersja_aktualna As String) As Boolean

        Dim URL_link As String = "http://updates.example/browse.aspx/UFS-910/Narz%C4%99dzia"
        Dim err As Boolean
        Dim klient As New Net.WebClient()
        Dim strona As String = ""
        Dim nazwa_pliku As String = ""
        Dim link As String
        Dim wersja As String = ""

        While klient.IsBusy
            Threading.Thread.Sleep(100)
        End While
        err = False
        Dim komunikat_end As Boolean = False
        Try
            'UTF-8 na perwszym miejscu wg prostych testów...
            klient.Encoding = System.Text.Encoding.UTF8
            strona = klient.DownloadString(URL_link)
            strona = decode_html_codes(strona)
            ' Each Mid here throws if its marker is absent, which turns into err = True.
            strona = Mid(strona, InStr(strona, "<div id=""dvContainer"">"))
            ' Example: page text "Mini-uboot 1.5.zip" gives nazwa_pliku "Mini-uboot 1.5.zip" and
            ' wersja "1.5", the last space-separated word before ".zip".
            wersja = Mid(strona, InStr(strona, "Mini-uboot"))
            wersja = Mid(wersja, 1, InStr(wersja, ".zip") - 1)
            nazwa_pliku = wersja & ".zip"
            wersja = Trim(Mid(wersja, InStrRev(wersja, " ") + 1))


        Catch ex As Exception
            err = True
        End Try

        ' Commas become dots on both sides, so "1,5" and "1.5" count as equal.
        If Not err AndAlso Not Replace(wersja_aktualna, ",", ".") = Replace(wersja, ",", ".") Then
            Dim odpowiedz As MsgBoxResult = MsgBox("Korzystasz z nieaktualnej wersji instalatora." & vbNewLine & "Twoja wersja: " & wersja_aktualna & vbNewLine & "Wersja dostępna: " & wersja & vbNewLine & vbNewLine & "Czy chcesz pobrać i zainstalować nową wersję?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Update wersji instalatora!")
            If odpowiedz = MsgBoxResult.Yes Then
                link = get_download_URL_from_skydrive(URL_link, nazwa_pliku)
                SCmini.SaveFileDialog1.Filter = "Pliki zip|*.zip|Wszystkie pliki|*.*"
                SCmini.SaveFileDialog1.FileName = nazwa_pliku
                SCmini.SaveFileDialog1.Title = "Zapisz do:"
                SCmini.SaveFileDialog1.InitialDirectory = SCmini.appPath
                If SCmini.SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                    MsgBox(LANG.translate("Nie wybrano pliku, kończę...", False))
                    Return False
                End If
                ' A download error only shows a message; the method returns False either way.
                If Not Pobierz_plik_do_lokalizacji(link, SCmini.SaveFileDialog1.FileName) Then MsgBox(LANG.translate("Błąd pobierania pliku.", False))

                Return False
            End If
        End If

        If Not err Then
            write_log("Znaleziono nową wersję instalatora ;-)")
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Downloads to a fixed temp file first and replaces plik only after a complete download, so a
    ''' failed download leaves plik untouched.
    ''' </summary>
    Function Pobierz_plik_do_lokalizacji(ByVal link As String, ByVal plik As String) As Boolean

        Dim tymczasowy_plik As String = Environment.GetEnvironmentVariable("Temp") & System.IO.Path.DirectorySeparatorChar & "dodatek.tar.gz"
        Pobierz_plik_do_lokalizacji = True
        Dim webClient As New System.Net.WebClient()

        While webClient.IsBusy
            Threading.Thread.Sleep(100)
        End While

        Try
            webClient.DownloadFile(link, tymczasowy_plik)


        Catch ex As Exception
            Pobierz_plik_do_lokalizacji = False
        End Try
        webClient.Dispose()
        If Pobierz_plik_do_lokalizacji Then
            ' Deletes first because File.Move throws when the destination exists; Delete does
            ' nothing for a missing file.
            System.IO.File.Delete(plik)
            System.IO.File.Move(tymczasowy_plik, plik)
        End If

    End Function
    ''' <summary>
    ''' Asks for a target with the shared save dialog and writes dane_do_zapisu over any existing
    ''' file. Returns False on cancel or a write error.
    ''' </summary>
    Function save_data_2_file(ByVal dane_do_zapisu As String, ByVal prefiks_nazwy_pliku As String, ByVal rozszerzenie As String) As Boolean


        Dim WriteTo_FilePath As String
        SCmini.SaveFileDialog1.Filter = LANG.translate("Files " & rozszerzenie & "|*." & rozszerzenie & "|All files|*.*", False)
        ' The default name is the prefix, a space, today's date with "/" turned into "-" (slashes
        ' cannot appear in a file name), and the extension.
        SCmini.SaveFileDialog1.FileName = (prefiks_nazwy_pliku & " " & Replace(Today, "/", "-") & "." & rozszerzenie)
        SCmini.SaveFileDialog1.Title = LANG.translate("Save to:", False)
        SCmini.SaveFileDialog1.InitialDirectory = SCmini.appPath
        If SCmini.SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            MsgBox(LANG.translate("No file selected,exiting...", False))
            Return False
        End If
        Dim FileWriter As System.IO.StreamWriter
        WriteTo_FilePath = SCmini.SaveFileDialog1.FileName
        ' The writer is opened outside the Try, so a failure to create the file throws to the
        ' caller.
        FileWriter = New System.IO.StreamWriter(WriteTo_FilePath, False)
        Try
            FileWriter.Write(dane_do_zapisu)
            FileWriter.Close()
        Catch ex As Exception
            write_log("Error writing file: " & ex.Message)
            Return False
        End Try
        FileWriter = Nothing


        Return True

    End Function
    ''' <summary>
    ''' Lets the user pick a *.bootargs file and returns its whole text, or "" on cancel or a read
    ''' error.
    ''' </summary>
    Function read_data_from_file() As String

        Dim read_from_file As String = ""
        Dim Path2file As String = image_2_upload(LANG.translate("Bootargs backups|*.bootargs|All files|*.*", False), "Wybierz Soft do instalacji:", False)
        ' image_2_upload returns "False" on cancel, so the case-insensitive test catches it.
        If LCase(Path2file) = "false" Then
            Return ""
        End If
        Dim FileReader As System.IO.StreamReader
        ' As in save_data_2_file, a failure to open the file is not caught here.
        FileReader = New System.IO.StreamReader(Path2file)
        Try

            read_from_file = FileReader.ReadToEnd()
            FileReader.Close()
        Catch ex As Exception
            write_log("Error reading file: " & ex.Message)
        End Try
        Return read_from_file

    End Function
End Module
