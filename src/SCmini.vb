' Windows form that drives a networked receiver over telnet and FTP. It installs a small
' bootloader image and a boot menu, partitions and formats a USB stick for it, unpacks firmware
' onto labelled stick partitions, and rewrites the whole flash image with an optional settings
' backup and restore. Load resolves the working folders, reads the language and receiver address
' from mini-instalator.ini, and keeps prompting until that address answers; the button handlers
' then rely on adres_ip and the folder fields it set. Each handler opens its own telnet session,
' runs shell commands through the command helper, and pushes tools and images into /tmp with the
' FTP upload helper. Progress is shown through wyswietl_status, which pumps the message loop
' because all of this blocking work runs on the UI thread.
Imports miniuboot_instalator.MinimalisticTelnet
Imports System.IO


Public Class SCmini

  ''' <summary>
  ''' Folder that holds the executable, always ending in the directory separator so file names can
  ''' be appended directly; set in Load and used to build every other path.
  ''' </summary>
  Public appPath As String
  ''' <summary>
  ''' Local folder holding the tools and images that get uploaded, such as flashcp, flashutil,
  ''' mkfs.ext3 and findfs.
  ''' </summary>
  Public filesPath As String
  ''' <summary>
  ''' Local folder for settings archives downloaded from the receiver; Load creates it if it is
  ''' missing.
  ''' </summary>
  Public BackupPath As String
  Public dodatkipath As String

  ''' <summary>
  ''' Scratch holder for the second line of the ini file while it is checked for the adresip=
  ''' prefix.
  ''' </summary>
  Public tmptekst As String 'uzywane po to, by nie znizyc czytania z pliku do pliku

  ''' <summary>
  ''' Placeholder address that is replaced by the ini value or by the user's answer in Load before
  ''' any command is sent.
  ''' </summary>
  Public adres_ip As String = "192.192.192.192"
  Public nazwa_softu As String = ""
  Public tytul_aplikacji As String = "Instalator dla Mini U-boot"

  ''' <summary>
  ''' Shown in the window title, passed to the update check and written into the log header.
  ''' </summary>
  Public Const wersja_instalatora = "1.09"

  ''' <summary>
  ''' Only the first two characters of the ini file's first line are kept here, and the same value
  ''' is written back when the ini is rewritten.
  ''' </summary>
  Public language As String = "PL"
  Public akcje_log As String = ""

  Public statystyka As Boolean = False ' aby nie zliczać każdego użycia programu

  ''' <summary>
  ''' Set by the install handler from the user's answers; an empty value after the questions ends
  ''' the install.
  ''' </summary>
  Public flash_soft As String = ""

  ''' <summary>
  ''' Used by the flash rewrite handler for telnet login and FTP uploads, while the bootloader
  ''' install passes literal credentials of its own.
  ''' </summary>
  Public login = "root"
  Public pass = "kathrein"

  ''' <summary>
  ''' One tar command run on the receiver that packs its network, user, plugin and key settings into
  ''' /tmp/backup.tar.gz. The receiver's shell expands the wildcards. tar stores the members without
  ''' the leading slash, so extracting later from / puts them back in their original places.
  ''' </summary>
  Public backup_command As String = ("tar czf /tmp/backup.tar.gz " & _
      "/var/tuxbox/config/* " & _
      "/etc/network/interfaces " & _
      "/etc/network/options " & _
      "/etc/resolv.conf " & _
      "/etc/fstab " & _
      "/etc/passwd " & _
      "/etc/vdstandby.cfg " & _
      "/var/etc/miscsettings.conf " & _
      "/var/etc/swapmount.conf " & _
      "/var/emu " & _
      "/var/keys " & _
      "/var/tuxbox/themes " & _
      "/var/plugins " & _
      "/var/etc/*.sh " & _
      "/var/bin/*" _
      )

  ''' <summary>
  ''' Runs once at startup. It builds the folder paths, loads the ini, and refuses to go on until
  ''' the receiver address answers. Only after that does it load translations and write the log
  ''' header. Returning early leaves the form open but without a confirmed address.
  ''' </summary>
  Private Sub SCmini_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    check_4_update(wersja_instalatora)

    Me.Text = tytul_aplikacji & " (" & wersja_instalatora & ")"

    ' Every later path is built by plain concatenation, so the trailing separator added here is
    ' required.
    appPath = Application.StartupPath & Path.DirectorySeparatorChar
    filesPath = appPath & "files" & Path.DirectorySeparatorChar
    BackupPath = appPath & "Backupy" & Path.DirectorySeparatorChar
    dodatkipath = appPath & "Dodatki" & Path.DirectorySeparatorChar

    ' Both folders are created up front so backup downloads and add-on files never fail on a
    ' missing directory.
    If Not Directory.Exists(dodatkipath) Then Directory.CreateDirectory(dodatkipath)
    If Not Directory.Exists(BackupPath) Then Directory.CreateDirectory(BackupPath)

    'odczyt pliku konfiguracyjnego
    If File.Exists(appPath & "mini-instalator.ini") Then
      Dim sr As New StreamReader(appPath & "mini-instalator.ini")
      Try
        language = Mid(sr.ReadLine, 1, 2)
        tmptekst = sr.ReadLine
        ' InStr returns a position, and any non-zero position counts as True here, so a missing
        ' prefix simply keeps the default address.
        If InStr(tmptekst, "adresip=") Then adres_ip = Mid(tmptekst, 9)
        sr.Close()
      Catch ex As Exception
      End Try
    End If

    'Wczytywanie danych z Okienka
    Dim komunikat As String = translate("Podaj adres IP tunera:", False)
    ' Becomes True only if the user had to be asked. The ini file is rewritten only in that case.
    Dim zapisz As Boolean = False

    ' Loops until the reachability check succeeds for the current address. A working address from
    ' the ini skips the prompt entirely. Each wrong answer swaps in the retry message that
    ' mentions leaving the field empty.
    Do Until is_Kathrein_alive(adres_ip)
      zapisz = True
      adres_ip = answer(komunikat, "Konfiguracja PKToolbox", "", "\b(?:\d{1,3}\.){3}\d{1,3}\b")
      komunikat = translate("Podano błędny adres IP. Spróbuj jeszcze raz, lub zostaw puste pole, aby wyjść z programu:", False) & vbCrLf
      If adres_ip = "127.0.0.1" Then
        write_log(translate("Adres IP nie podany, przerywam pracę!!!", False), True, True)
        MsgBox(translate("Adres IP nie podany, przerywam pracę!!!", False), MsgBoxStyle.Exclamation, tytul_aplikacji)
        Exit Sub
      End If
    Loop

    write_log(translate("Sprawdzanie podanego adresu IP: ", False) & adres_ip, True, True)
    ' A second reachability check after logging; if it fails, the handler stops with a message
    ' before anything is saved.
    If Not is_Kathrein_alive(adres_ip) Then
      write_log(translate("Adres IP niepoprawny lub tuner jest zawieszony. Przerywam pracę!!!", False), True, True)
      MsgBox(translate("Adres IP niepoprawny lub tuner jest zawieszony. Przerywam pracę!!!", False), MsgBoxStyle.Exclamation, tytul_aplikacji)
      Exit Sub
    End If

    If zapisz Then
      Try
        ' Overwrites the ini with the current language and the confirmed address, so the next
        ' start goes straight past the prompt. A write failure is ignored.
        My.Computer.FileSystem.WriteAllText(appPath & "mini-instalator.ini", language & vbCrLf & "adresip=" & adres_ip & vbCrLf, False)
      Catch ex As Exception
      End Try
    End If

    'odczyt pliku tłumaczeń
    If File.Exists(appPath & "scmini.translations") Then
      ' The whole translations file is read into translations_file. Only texts passed to translate
      ' after this point, such as the button captions and the title below, are handled once it has
      ' been loaded.
      Dim srma As New StreamReader(appPath & "scmini.translations")
      Try
        translations_file = srma.ReadToEnd()
        srma.Close()
      Catch ex As Exception
      End Try
    End If

    buttoninstalacja.Text = translate(buttoninstalacja.Text, False)
    Buttonexit.Text = translate(Buttonexit.Text, False)
    tytul_aplikacji = translate(tytul_aplikacji, False)

    write_log("===============================================", False, False)
    write_log("====Uruchomienie mini instalatora dla mini U-boot v. " & wersja_instalatora, True, False)
    write_log("===============================================", True, False)
    write_log("Wszelkie problemy proszę zgłaszać na forum http://forum.dvhk.pl", True, False)
    write_log("Do zgłoszenia proszę dołączyć ten plik (akcje.log)", True, False)
    write_log("Dziękuję alroro", True, False)
    write_log("===============================================" & vbCrLf, True, False)
    write_log("Startup path: " & appPath & vbCrLf, True, False)

  End Sub

  ''' <summary>
  ''' Closing the form ends the application's main window.
  ''' </summary>
  Private Sub Buttonexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonexit.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Full installation. It uploads tools and a bootloader image, flashes the image to /dev/mtd6,
  ''' and writes network settings and four boot menu entries into the bootloader environment. It
  ''' then partitions a USB stick into swap plus three ext3 partitions labelled MINI1 to MINI3,
  ''' formats them, and unpacks firmware onto MINI1. Every step runs in one telnet session, in
  ''' order, and any failed upload, format or check ends the handler with a message.
  ''' </summary>
  Private Sub Button_instalacja_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_instalacja.Click
    'Instalacja mini-uboota
    Dim komunikat As String = translate("Ten instalator pomoże Ci zainstalować mini u-boot i E2 na partycji EXT3.", False)
    komunikat &= vbCrLf & translate("Wszystko co robisz, robisz na swoją odpowiedzialość.", False)
    komunikat &= vbCrLf & translate("Do poprawnego działania muszą być spełnione następujące (standardowe) wymagania:", False)
    komunikat &= vbCrLf & translate("- Zainstalowane Neutrino we flashu.", False)
    komunikat &= vbCrLf & translate("- Sieć i adres MAC w tunerze musi być poprawnie skonfigurowana,", False)
    komunikat &= vbCrLf & translate("- nazwa użytkownika (login) musi być root,", False)
    komunikat &= vbCrLf & translate("- hasło użytkownika musi być kathrein.", False)
    komunikat &= vbCrLf & vbCrLf & translate("Czy chcesz kontynuować?", False)

    ' The list of requirements doubles as a consent prompt; answering No clears the status and
    ' leaves before anything touches the receiver.
    Select Case MsgBox(komunikat, vbQuestion + vbYesNo, tytul_aplikacji)
      Case MsgBoxResult.No
        write_log(translate("Wyjście z aplikacji na życzenie użytkownika", False), True, True)
        wyswietl_status("")
        Exit Sub
    End Select

    komunikat = translate("UWAGA: W przypadku wystąpienia jakichkolwiek problemów z wykorzystaniem programu, prosimy postępować zgodnie z opisem w pliku akcje.log", False)
    komunikat &= vbCrLf & vbCrLf & translate("Kluczowym dla poprawności działania programu, jest wykonywanie WSZYSTKICH opisanych kroków, nawet, jeśli wydają się niepotrzebne.", False)

    MsgBox(komunikat, MsgBoxStyle.Exclamation, tytul_aplikacji)

    flash_soft = ""
    ' Only a Yes to the first question sets flash_soft. A Yes to the second question leads to a
    ' refusal and exit, and any other path falls through to the empty check below.
    Select Case MsgBox("Czy we flashu jest Neutrino?", vbQuestion + vbYesNo, tytul_aplikacji)
      Case MsgBoxResult.Yes
        flash_soft = "neutrino"
      Case Else
        Select Case MsgBox("Czy we flashu jest soft PKT 1.07.0X?", vbQuestion + vbYesNo, tytul_aplikacji)
          Case MsgBoxResult.Yes
            MsgBox("Ten instalator współpracuje jedynie z Neutrino. Skorzystaj z MPI 1,9 aby zainstalować mini-uboota na PKT1,07,0X!")
            write_log("PKT -> wychodzę...", True, True)
            Exit Sub
        End Select
    End Select

    If flash_soft = "" Then
      MsgBox("Nie wybrano żadnego softu, wychodzę...")
      write_log("Nie wybrano żadnego softu, wychodzę...", True, True)
      Exit Sub
    End If

    ' The stick must be unplugged while the bootloader and environment are rewritten; the user is
    ' asked to attach it again only after the boot entries are set.
    MsgBox("Odłącz wszystkie dyski/pendrive podłączone do USB tunera i naciśnij OK.")
    MsgBox("Zrestartuj tuner, uruchom na sofcie z flasha, przełącz w tryb standby, a następnie naciśnij OK.")

    Select Case MsgBox("Instalacja miniuboot skasuje partycje na pendrive i zmodyfikuje uboot-a" & vbCrLf & _
                       "Na pewno chcesz to zrobić?", vbQuestion + vbYesNo)
      Case MsgBoxResult.No
        write_log("Przerwa na życzenie użytkownika, kończę pracę...", True, True)
        wyswietl_status("")
        Exit Sub
    End Select

    Dim odpowiedz As String = ""
    Dim info As String = ""
    TextBoxstatus.Visible = True
    ' DoEvents lets the status box appear before the blocking telnet login starts.
    System.Windows.Forms.Application.DoEvents()

    wyswietl_status(translate("Logowanie do tunera...", False))
    Dim telnet As New TelnetConnection(adres_ip, 23)
    ' The login response is only logged; nothing below checks it before sending commands.
    Dim status As String = telnet.Login("root", "kathrein", 350)
    write_log(translate("Status podłączenia: ", False) & status, True, True)

    ' Stops the start script, the UI process and the emulator so they do not hold the flash or
    ' disks while they are rewritten. It also writes the restart hint text to the front display.
    komenda_telnet("killall -6 rcS ; killall -6 neutrino ; killall -6 emu; echo 'OK-4xPWR' > /dev/vfd", telnet, 0, "", False)

    'Nagrywanie narzedzia flashcp:
    wyswietl_status("Nagrywanie narzędzi...")
    ' Files go to /tmp through FTP; the %2f escapes the first slash so the path is absolute rather
    ' than relative to the FTP home directory.
    Dim resp As Boolean = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/flashcp", filesPath & "flashcp", "root", "kathrein")
    If resp = False Then
      MsgBox("Błąd uploadu pliku, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    komenda_telnet("chmod 755 /tmp/flashcp", telnet, 0, "", False)

    'Nagrywanie narzedzia flashutil:
    wyswietl_status("Nagrywanie narzędzi...")
    resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/flashutil", filesPath & "flashutil", "root", "kathrein")
    If resp = False Then
      MsgBox("Błąd uploadu pliku, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    komenda_telnet("chmod 755 /tmp/flashutil", telnet, 0, "", False)

    resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/helper.tar.gz", filesPath & "helper.app", "root", "kathrein")
    If resp = False Then
      MsgBox("Błąd uploadu pliku, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    ' cd in this command and tar in the next one share the same shell session, so the helper
    ' archive is unpacked into /tmp/mini-helper; the trailing cd / returns to the root for later
    ' commands.
    komenda_telnet("mkdir /tmp/mini-helper ; cd /tmp/mini-helper", telnet, 0, "", False)

    ' fw_setenv and fw_printenv used below are run from /tmp/mini-helper, so this extraction must
    ' succeed before the environment steps.
    komenda_telnet("tar xzf /tmp/helper.tar.gz ; rm /tmp/helper.tar.gz ; cd /", telnet, 0, "", False)

    'Nagrywanie Mini uboota:
    wyswietl_status("Programowanie Mini U-boota...")
    ' The local image file is uploaded under the fixed name /tmp/miniuboot.img that the flashcp
    ' call below expects.
    resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/miniuboot.img", filesPath & "miniuboot-1.3.img", "root", "kathrein")
    If resp = False Then
      MsgBox("Błąd uploadu pliku, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    ' flashcp writes the uploaded image to /dev/mtd6 and is given 60 instead of 0 in its numeric
    ' argument.
    If flash_soft = "neutrino" Then
      'jest Neutrino, flashujemy bezpośrednio z /tmp
      info = komenda_telnet("/tmp/flashcp -v /tmp/miniuboot.img /dev/mtd6", telnet, 60, "", False)
    Else
      'jest PKT, kombinujemy bo mtd6 nie jest naszym ramdiskiem
      'cat /dev/mtdblock7 >/tmp/tmpfile23
      'dd if=/tmp/tmpfile23 bs=4096 skip=0 count=16 of=/tmp/tmpfile2
      'cat /tmp/tmpfile2 /tmp/miniuboot.img >/tmp/newmtdblock7
      'flashutil 7 newmtdblock7
      info = komenda_telnet("cat /dev/mtdblock7 >/tmp/tmpfile23", telnet, 60, "", False)
      info = komenda_telnet("dd if=/tmp/tmpfile23 bs=4096 skip=0 count=16 of=/tmp/tmpfile2", telnet, 60, "", False)
      info = komenda_telnet("cat /tmp/tmpfile2 /tmp/miniuboot.img >/tmp/newmtdblock7", telnet, 60, "", False)
      info = komenda_telnet("/tmp/flashutil 7 newmtdblock7", telnet, 60, "", False)

      info = komenda_telnet("", telnet, 60, "", False)
      info = komenda_telnet("", telnet, 60, "", False)
      info = komenda_telnet("", telnet, 60, "", False)
      info = komenda_telnet("", telnet, 60, "", False)
      info = komenda_telnet("", telnet, 60, "", False)

    End If

    ' Removes the flash tool and image from /tmp once the write has been issued.
    komenda_telnet("rm /tmp/flashcp ; rm /tmp/miniuboot.img", telnet, 0, "", False)

    'Ustawienia uBoota
    wyswietl_status("Ustawianie parametrów sieci...")

    ' The spaces in the ifconfig line are squeezed so cut can count fields. For example, "eth0
    ' Link encap:Ethernet HWaddr X" gives field 5, the hardware address X.
    info = komenda_telnet("ifconfig | grep HWaddr | sed 's/ \+/ /g' | cut -d ' ' -f5", telnet, 60, "", False)
    ' Everything from the last line feed onward (the trailing prompt line) is dropped, and any
    ' remaining CR and LF characters are removed, so "X\r\n# " becomes "X".
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    wyswietl_status("Ustawianie adresu MAC...")
    ' The ethaddr= call comes first, and only then is the MAC read above stored, in the same
    ' command line.
    komenda_telnet("/tmp/mini-helper/fw_setenv ethaddr= ; /tmp/mini-helper/fw_setenv ethaddr " & info, telnet, 0, "", False)

    wyswietl_status("Ustawianie adresu IP...")
    ' The bootloader gets the same address the PC uses to reach the receiver, so its network
    ' settings match the running system.
    komenda_telnet("/tmp/mini-helper/fw_setenv ipaddr " & adres_ip, telnet, 0, "", False)

    info = komenda_telnet("route | grep default | sed 's/ \+/ /g' | cut -d ' ' -f2", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    wyswietl_status("Ustawianie adresu bramki...")
    ' The one gateway value is stored as gateway, gatewayip and serverip alike.
    komenda_telnet("/tmp/mini-helper/fw_setenv gateway " & info, telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv gatewayip " & info, telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv serverip " & info, telnet, 0, "", False)

    wyswietl_status("Ustawianie maski...")
    ' The netmask is fixed to a /24, whatever the receiver's current mask is.
    komenda_telnet("/tmp/mini-helper/fw_setenv netmask 255.255.255.0", telnet, 0, "", False)

    wyswietl_status("Ustawianie parametrów bootitem0...")
    ' Boot entry 0 starts the system in flash: it loads from flash address a0040000 with root on
    ' mtdblock2. The single quotes stop the receiver's shell from expanding ${ipaddr} and the
    ' other variables, so they are stored literally and filled in by the bootloader at boot.
    komenda_telnet("/tmp/mini-helper/fw_setenv bootdesc_0 '-Start z Flash-'", telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv bootcmd_0 'run bootargs_0; bootm a0040000'", telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv bootargs_0 'set bootargs console=ttyAS0,115200 root=/dev/mtdblock2 ip=${ipaddr}:${serverip}:${gatewayip}:${netmask}:kathrein:eth0:off mem=64m coprocessor_mem=4m@0x10000000,4m@0x10400000 rootdelay=0 nwhwconf=device:eth0,hwaddr:${ethaddr} init=/bin/devinit'", telnet, 0, "", False)

    wyswietl_status("Ustawianie parametrów bootitem9...")
    ' Entries 9, 8 and 7 each load /boot/uImage from USB partition 2, 3 or 4 and mount /dev/sda2,
    ' sda3 or sda4 as root. This matches the MINI1, MINI2 and MINI3 partitions formatted below,
    ' with a longer rootdelay so the stick can be detected.
    komenda_telnet("/tmp/mini-helper/fw_setenv bootdesc_9 '---SDA/MINI1---'", telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv bootcmd_9 'usb reset;ext2load usb 0:2 a5000000 /boot/uImage;run bootargs_9;bootm a5000000'", telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv bootargs_9 'set bootargs console=ttyAS0,115200 root=/dev/sda2 rw ip=${ipaddr}:${serverip}:${gatewayip}:${netmask}:kathrein:eth0:off mem=64m coprocessor_mem=4m@0x10000000,4m@0x10400000 rootdelay=6 nwhwconf=device:eth0,hwaddr:${ethaddr} init=/bin/devinit'", telnet, 0, "", False)

    wyswietl_status("Ustawianie parametrów bootitem8...")
    komenda_telnet("/tmp/mini-helper/fw_setenv bootdesc_8 '---SDA/MINI2---'", telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv bootcmd_8 'usb reset;ext2load usb 0:3 a5000000 /boot/uImage;run bootargs_8;bootm a5000000'", telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv bootargs_8 'set bootargs console=ttyAS0,115200 root=/dev/sda3 rw ip=${ipaddr}:${serverip}:${gatewayip}:${netmask}:kathrein:eth0:off mem=64m coprocessor_mem=4m@0x10000000,4m@0x10400000 rootdelay=6 nwhwconf=device:eth0,hwaddr:${ethaddr} init=/bin/devinit'", telnet, 0, "", False)

    wyswietl_status("Ustawianie parametrów bootitem7...")
    komenda_telnet("/tmp/mini-helper/fw_setenv bootdesc_7 '---SDA/MINI3---'", telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv bootcmd_7 'usb reset;ext2load usb 0:4 a5000000 /boot/uImage;run bootargs_7;bootm a5000000'", telnet, 0, "", False)
    komenda_telnet("/tmp/mini-helper/fw_setenv bootargs_7 'set bootargs console=ttyAS0,115200 root=/dev/sda4 rw ip=${ipaddr}:${serverip}:${gatewayip}:${netmask}:kathrein:eth0:off mem=64m coprocessor_mem=4m@0x10000000,4m@0x10400000 rootdelay=6 nwhwconf=device:eth0,hwaddr:${ethaddr} init=/bin/devinit'", telnet, 0, "", False)

    ' Sets the boot menu timeout to 2.
    komenda_telnet("/tmp/mini-helper/fw_setenv bootmenutimeout 2", telnet, 0, "", False)

    ' Writes a config file describing the environment location into /tmp and then prints the
    ' environment.
    komenda_telnet("echo ""/dev/mtd7 0x00000000 0x00010000 0x20000"" > /tmp/fw_env.config ; /tmp/mini-helper/fw_printenv", telnet, 0, "", False)

    MsgBox("Podłącz dysk/pendrive do USB i naciśnij OK")

    'odmontować wszystkie partycje /sda1-9:
    wyswietl_status("Odmontowywanie partycji sda1-9...")
    ' Any sda partition that is still mounted would block repartitioning, so each one that shows
    ' up in the mount list is unmounted.
    info = komenda_telnet("mount | grep sda", telnet, 0, "", False)

    If InStr(info, "sda1") Then komenda_telnet("umount /dev/sda1", telnet, 0, "", False)
    If InStr(info, "sda2") Then komenda_telnet("umount /dev/sda2", telnet, 0, "", False)
    If InStr(info, "sda3") Then komenda_telnet("umount /dev/sda3", telnet, 0, "", False)
    If InStr(info, "sda4") Then komenda_telnet("umount /dev/sda4", telnet, 0, "", False)
    If InStr(info, "sda5") Then komenda_telnet("umount /dev/sda5", telnet, 0, "", False)
    If InStr(info, "sda6") Then komenda_telnet("umount /dev/sda6", telnet, 0, "", False)
    If InStr(info, "sda7") Then komenda_telnet("umount /dev/sda7", telnet, 0, "", False)
    If InStr(info, "sda8") Then komenda_telnet("umount /dev/sda8", telnet, 0, "", False)
    If InStr(info, "sda9") Then komenda_telnet("umount /dev/sda9", telnet, 0, "", False)

    write_log("Sprawdzenie, czy partycje odmontowane...", True, True)
    info = komenda_telnet("mount | grep sda", telnet, 0, "", False)
    ' A second mount listing must show no sda entries at all; otherwise the install stops before
    ' touching the partition table.
    If InStr(info, "sda") Then
      MsgBox("Partycje ciągle zamontowane!!!. Kończę pracę...", MsgBoxStyle.Critical)
      Exit Sub
    End If

    'sprawdzenie, czy mamy pen!!!
    info = komenda_telnet("fdisk -l /dev/sda | grep 'Disk /dev/sda' | cut -d ' ' -f3", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    Dim wielkosc As Integer = 0
    If IsNumeric(info) Then
      wielkosc = CInt(info)
    Else
      MsgBox("Nie wykryto wielkości pen-a!!!. Kończę pracę...", MsgBoxStyle.Critical)
      Exit Sub
    End If

    ' A size under 1024 is rejected, because Int(size / 4) must reach 256. For example, 1000 gives
    ' 250 and stops, while 4000 gives 1000 and passes.
    If Int(wielkosc / 4) < 256 Then
      MsgBox("Za mała wielkość pen-a!!!. Kończę pracę...", MsgBoxStyle.Critical)
      Exit Sub
    End If

    ' The first size leaves 768 plus 20 for the rest of the layout; for a size of 4000 it is 4000
    ' - 768 - 20 = 3212, passed as "3212M".
    Dim mini1wielkosc As Integer = Int(wielkosc - 768) - 20

    'Zakładanie partycji:
    wyswietl_status("Zakładanie partycji...")
    ' Four sizes are passed for the layout: the computed first size, two fixed 256M sizes, and the
    ' keyword for the remainder.
    utworz_partycje_MINI(telnet, "/dev/sda", mini1wielkosc & "M", "256M", "256M", "reszta")

    wyswietl_status("Przygotowanie do formatowania partycji...")

    ' The format tools and findfs are uploaded and made executable only after partitioning, right
    ' before the formatting helper needs them.
    resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/mkdosfs", filesPath & "mkdosfs", "root", "kathrein")
    If resp = False Then
      MsgBox("Błąd uploadu pliku mkdosfs, kończę pracę!!!")
      Exit Sub
    End If

    resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/mkfs.ext3", filesPath & "mkfs.ext3", "root", "kathrein")
    If resp = False Then
      MsgBox("Błąd uploadu pliku mkfs.ext3, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    komenda_telnet("chmod 755 /tmp/mkdosfs ; chmod 755 /tmp/mkfs.ext3", telnet, 0, "", False)

    'Nagrywanie narzedzia findfs:
    resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/findfs", filesPath & "findfs", "root", "kathrein")
    If resp = False Then
      MsgBox("Błąd uploadu pliku, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    komenda_telnet("chmod 775 /tmp/findfs", telnet, 0, "", False)

    'sformatowanie partycji:
    wyswietl_status("Formatowanie partycji SWAP...")
    ' sda1 becomes a FAT partition labelled SWAP, and sda2 to sda4 become ext3 labelled MINI1 to
    ' MINI3, the labels the boot entries and findfs later rely on.
    resp = formatuj_partycje_przy_instalacji("/dev/sda1", "SWAP", "FAT")
    If resp = False Then
      MsgBox("Błąd formatowanie partycji SWAP, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    wyswietl_status("Formatowanie partycji MINI1...")
    resp = formatuj_partycje_przy_instalacji("/dev/sda2", "MINI1", "EXT3")
    If resp = False Then
      MsgBox("Błąd formatowanie partycji MINI1, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    wyswietl_status("Formatowanie partycji MINI2...")
    resp = formatuj_partycje_przy_instalacji("/dev/sda3", "MINI2", "EXT3")
    If resp = False Then
      MsgBox("Błąd formatowanie partycji MINI2, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    wyswietl_status("Formatowanie partycji MINI3...")
    resp = formatuj_partycje_przy_instalacji("/dev/sda4", "MINI3", "EXT3")
    If resp = False Then
      MsgBox("Błąd formatowanie partycji MINI3, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    ' Firmware is unpacked only onto MINI1; MINI2 and MINI3 are left formatted but empty.
    resp = rozpakuj_image_na_partycji("MINI1")
    If resp = False Then
      MsgBox("Błąd rozpakowywania softu!!!")
      wyswietl_status("")
      Exit Sub
    End If

    'opcjonalna zmiana nazwy softu startowego
    Dim nazwa As String = InputBox("Pod jaką nazwą ma być wyświetlany soft? (max 16 liter)", "Ustawienie boot:", "Soft na MINI1")
    ' The boot menu name is cut to 16 characters. Each single quote becomes '\'' so the name can
    ' sit inside a single-quoted shell argument; for example, a'b is sent as 'a'\''b'.
    If Len(nazwa) > 16 Then nazwa = Mid(nazwa, 1, 16)
    nazwa = Replace(nazwa, "'", "'\''")
    komenda_telnet("/tmp/mini-helper/fw_setenv bootdesc_9 '" & nazwa & "'", telnet, 0, "", False)

    ' Ends the shell session before the final message.
    telnet.WriteLine("exit")

    wyswietl_status("")

    'gratulacje i przypomnienie BM
    komunikat = translate("Instalacja softu zakończona. Uruchom tuner, aby aktywować BootMENU", False) & vbCrLf
    komunikat &= vbCrLf & translate("W przypadku problemów z uruchomieniem tunera wyjmij pendrive. Tuner powinien uruchomić się normalnie.", False)
    komunikat &= vbCrLf & translate("Pamiętaj! Prosząc o pomoc zawsze załączaj plik 'akcje.log'", False)

    MsgBox(komunikat, MsgBoxStyle.OkOnly, tytul_aplikacji)

  End Sub

  ''' <summary>
  ''' Opens the advanced dialog modally, so this form waits until it closes.
  ''' </summary>
  Private Sub Button_advanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_advanced.Click
    miniuboot.ShowDialog()
  End Sub

  Private Sub Radio_ipbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Button_instalacja.Enabled = False
    Button_advanced.Enabled = False
  End Sub

  Private Sub Radio_kathrein_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    buttoninstalacja.Text = "Instalacja SoftUSB2 i E2"
    Button_instalacja.Enabled = True
    Button_advanced.Enabled = True
  End Sub

  ''' <summary>
  ''' Shows a status line and forces it to paint. Refresh and DoEvents are needed because callers
  ''' block the UI thread with network work between updates. The append flag is handed straight to
  ''' translate, and the shown text is also logged. Passing "" clears the box but still makes it
  ''' visible.
  ''' </summary>
  Public Sub wyswietl_status(ByVal tekst As String, Optional ByVal append As Boolean = True)
    If Not TextBoxstatus.Visible Then TextBoxstatus.Visible = True
    tekst = translate(tekst, append)
    TextBoxstatus.Text = tekst
    Me.Refresh()
    System.Windows.Forms.Application.DoEvents()
    write_log("Displayed status: " & tekst, True, False)
  End Sub

  Private Sub RadioOctan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    buttoninstalacja.Text = "Instalacja E2"
    Button_instalacja.Enabled = False
    Button_advanced.Enabled = False
  End Sub

  ''' <summary>
  ''' Unpacks firmware onto a stick that was already partitioned. It searches the labels MINI1 to
  ''' MINI8 in order with findfs and offers each one it finds; the first Yes unpacks there, offers
  ''' the log and ends the handler, while a No moves on to the next label.
  ''' </summary>
  Private Sub Button_rozpakowanie_dystrybucji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_rozpakowanie_dystrybucji.Click
    Dim komunikat As String = translate("UWAGA: W przypadku wystąpienia jakichkolwiek problemów z wykorzystaniem programu, prosimy postępować zgodnie z opisem w pliku akcje.log", False)
    MsgBox(komunikat, MsgBoxStyle.Exclamation, tytul_aplikacji)

    MsgBox("Uruchom tuner na sofcie z flasha, przełącz w tryb standby, a następnie naciśnij OK." & vbCrLf & vbCrLf & _
           "Pamiętaj- restart tunera będzie możliwy jedynie sekwencją OK,POWER,POWER,POWER,POWER")

    'Sprawdzamy, czy jest patrycja na MINI1-8
    Dim resp As Boolean = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/mkfs.ext3", filesPath & "mkfs.ext3", "root", "kathrein")
    If resp = False Then
      MsgBox("Błąd uploadu pliku mkfs.ext3, kończę pracę!!!")
      wyswietl_status("")
      Exit Sub
    End If

    Dim odpowiedz As String = ""
    Dim info As String = ""
    TextBoxstatus.Visible = True
    System.Windows.Forms.Application.DoEvents()

    wyswietl_status(translate("Logowanie do tunera...", False))
    Dim telnet As New TelnetConnection(adres_ip, 23)
    Dim status As String = telnet.Login("root", "kathrein", 350)

    ' The ps pipeline strips leading spaces so field 1 is the PID of the start script, which is
    ' then killed.
    komenda_telnet("kill `ps | grep rcS | grep -v grep | sed 's/^[ ]*//' | cut -d ' ' -f1`", telnet, 0, "", False)

    komenda_telnet("killall neutrino", telnet, 0, "", False)

    komenda_telnet("chmod 755 /tmp/mkdosfs", telnet, 0, "", False)
    komenda_telnet("chmod 755 /tmp/mkfs.ext3", telnet, 0, "", False)

    'RESTART TUNERA
    komenda_telnet("sleep 2; echo 'OK-4xPWR' > /dev/vfd", telnet, 0, "", False)

    'Nagrywanie narzędzi:
    info = komenda_telnet("ls /tmp", telnet, 0, "", False)
    ' findfs is uploaded only when the /tmp listing does not already mention it, so a repeated run
    ' within the same session reuses the copy left by an earlier install.
    If InStr(info, "findfs") < 1 Then
      resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/findfs", filesPath & "findfs", "root", "kathrein")
      If resp = False Then
        MsgBox("Błąd uploadu pliku, kończę pracę!!!")
        wyswietl_status("")
        Exit Sub
      End If
      komenda_telnet("chmod 775 /tmp/findfs", telnet, 0, "", False)
    End If

    wyswietl_status(translate("Szukanie partycji MINI1...", False))
    ' findfs prints the device that carries the label. The output is trimmed like the other single
    ' values, and any result containing /dev/sd counts as found.
    info = komenda_telnet("/tmp/findfs LABEL='MINI1'", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    If InStr(info, "/dev/sd") Then
      Select Case MsgBox("Rozpakować soft na partycji MINI1?", vbQuestion + vbYesNo, "Instalacja softu...")
        Case MsgBoxResult.Yes
          resp = rozpakuj_image_na_partycji("MINI1")
          If resp = False Then MsgBox("Błąd rozpakowywania softu!!!")
          wyswietl_status("")

          Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
            Case MsgBoxResult.Yes
              Process.Start(appPath & "akcje.log")
          End Select

          Exit Sub

      End Select
    End If

    wyswietl_status(translate("Szukanie partycji MINI2...", False))
    info = komenda_telnet("/tmp/findfs LABEL='MINI2'", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    If InStr(info, "/dev/sd") Then
      Select Case MsgBox("Rozpakować soft na partycji MINI2?", vbQuestion + vbYesNo, "Instalacja softu...")
        Case MsgBoxResult.Yes
          resp = rozpakuj_image_na_partycji("MINI2")
          If resp = False Then MsgBox("Błąd rozpakowywania softu!!!")
          wyswietl_status("")

          Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
            Case MsgBoxResult.Yes
              Process.Start(appPath & "akcje.log")
          End Select

          Exit Sub

      End Select
    End If

    wyswietl_status(translate("Szukanie partycji MINI3...", False))
    info = komenda_telnet("/tmp/findfs LABEL='MINI3'", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    If InStr(info, "/dev/sd") Then
      Select Case MsgBox("Rozpakować soft na partycji MINI3?", vbQuestion + vbYesNo, "Instalacja softu...")
        Case MsgBoxResult.Yes
          resp = rozpakuj_image_na_partycji("MINI3")
          If resp = False Then MsgBox("Błąd rozpakowywania softu!!!")
          wyswietl_status("")

          Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
            Case MsgBoxResult.Yes
              Process.Start(appPath & "akcje.log")
          End Select

          Exit Sub

      End Select
    End If

    wyswietl_status(translate("Szukanie partycji MINI4...", False))
    info = komenda_telnet("/tmp/findfs LABEL='MINI4'", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    ' MINI4 is the cut-off. If it is not found, the search ends here, so MINI5 to MINI8 are only
    ' looked for on sticks that also carry a MINI4 label.
    If InStr(info, "/dev/sd") Then
      Select Case MsgBox("Rozpakować soft na partycji MINI4?", vbQuestion + vbYesNo, "Instalacja softu...")
        Case MsgBoxResult.Yes
          resp = rozpakuj_image_na_partycji("MINI4")
          If resp = False Then MsgBox("Błąd rozpakowywania softu!!!")
          wyswietl_status("")

          Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
            Case MsgBoxResult.Yes
              Process.Start(appPath & "akcje.log")
          End Select

          Exit Sub

      End Select
    Else
      wyswietl_status("")
      Exit Sub
    End If

    wyswietl_status(translate("Szukanie partycji MINI5...", False))
    info = komenda_telnet("/tmp/findfs LABEL='MINI5'", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    If InStr(info, "/dev/sd") Then
      Select Case MsgBox("Rozpakować soft na partycji MINI5?", vbQuestion + vbYesNo, "Instalacja softu...")
        Case MsgBoxResult.Yes
          resp = rozpakuj_image_na_partycji("MINI5")
          If resp = False Then MsgBox("Błąd rozpakowywania softu!!!")
          wyswietl_status("")

          Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
            Case MsgBoxResult.Yes
              Process.Start(appPath & "akcje.log")
          End Select

          Exit Sub

      End Select
    End If

    wyswietl_status(translate("Szukanie partycji MINI6...", False))
    info = komenda_telnet("/tmp/findfs LABEL='MINI6'", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    If InStr(info, "/dev/sd") Then
      Select Case MsgBox("Rozpakować soft na partycji MINI6?", vbQuestion + vbYesNo, "Instalacja softu...")
        Case MsgBoxResult.Yes
          resp = rozpakuj_image_na_partycji("MINI6")
          If resp = False Then MsgBox("Błąd rozpakowywania softu!!!")
          wyswietl_status("")

          Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
            Case MsgBoxResult.Yes
              Process.Start(appPath & "akcje.log")
          End Select

          Exit Sub

      End Select
    End If

    wyswietl_status(translate("Szukanie partycji MINI7...", False))
    info = komenda_telnet("/tmp/findfs LABEL='MINI7'", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    If InStr(info, "/dev/sd") Then
      Select Case MsgBox("Rozpakować soft na partycji MINI7?", vbQuestion + vbYesNo, "Instalacja softu...")
        Case MsgBoxResult.Yes
          resp = rozpakuj_image_na_partycji("MINI7")
          If resp = False Then MsgBox("Błąd rozpakowywania softu!!!")
          wyswietl_status("")

          Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
            Case MsgBoxResult.Yes
              Process.Start(appPath & "akcje.log")
          End Select

          Exit Sub

      End Select
    End If

    wyswietl_status(translate("Szukanie partycji MINI8...", False))
    info = komenda_telnet("/tmp/findfs LABEL='MINI8'", telnet, 0, "", False)
    info = Mid(info, 1, (InStrRev(info, vbLf, -1) - 1))
    info = Replace(info, vbCr, "")
    info = Replace(info, vbLf, "")

    If InStr(info, "/dev/sd") Then
      Select Case MsgBox("Rozpakować soft na partycji MINI8?", vbQuestion + vbYesNo, "Instalacja softu...")
        Case MsgBoxResult.Yes
          resp = rozpakuj_image_na_partycji("MINI8")
          If resp = False Then MsgBox("Błąd rozpakowywania softu!!!")
          wyswietl_status("")

          Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
            Case MsgBoxResult.Yes
              Process.Start(appPath & "akcje.log")
          End Select

          Exit Sub

      End Select
    End If

    wyswietl_status("")
  End Sub

  ''' <summary>
  ''' Rewrites the full flash image. It logs in, works out which mtd device spans the whole flash
  ''' from /proc/mtd, optionally archives the settings to the PC, uploads an image of one exact
  ''' size, and writes it with flashcp. After a reboot it waits for the receiver, logs in again,
  ''' runs the start-script localisation, and optionally restores an archive.
  ''' </summary>
  Private Sub Button_flash_neutrino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_flash_neutrino.Click
    'Tylko aktualizacja Neutrino we flashu!!!
    Dim komunikat As String = translate("Ten instalator pomoże Ci nagrać nową wersję Neutrino do flasha.", False)
    komunikat &= vbCrLf & translate("Obsługiwane wersje Neutrino we flash-u: KF i Bpanther.", False)
    komunikat &= vbCrLf & translate("Wszystko co robisz, robisz na swoją odpowiedzialość.", False)
    komunikat &= vbCrLf & translate("Zostaną wykonane następujące działania:", False)
    komunikat &= vbCrLf & translate("- zapis aktualnych ustawień,", False)
    komunikat &= vbCrLf & translate("- zaprogramowanie nowego softu,", False)
    komunikat &= vbCrLf & translate("- odtworzenie zarchiwizowanych ustawień,", False)
    komunikat &= vbCrLf & translate("- polonizacja skryptów startowych.", False)
    komunikat &= vbCrLf & translate("- UWAGA: programowanie flash-a trwa około 4 minut.", False)
    komunikat &= vbCrLf & vbCrLf & translate("Czy chcesz kontynuować?", False)

    Select Case MsgBox(komunikat, vbQuestion + vbYesNo, tytul_aplikacji)
      Case MsgBoxResult.No
        write_log("Rezygnacja, kończę...", True, True)
        Exit Sub
    End Select

    MsgBox(translate("Uruchom Neutrino z flash i naciśnij OK.", False))

    Dim odpowiedz As String = ""
    Dim info As String = ""
    TextBoxstatus.Visible = True
    System.Windows.Forms.Application.DoEvents()

    wyswietl_status("Logowanie do tunera...")
    Dim telnet As New TelnetConnection(adres_ip, 23)
    ' Unlike the install handler, this one takes the credentials from the login and pass fields.
    Dim status As String = telnet.Login(login, pass, 350)
    write_log("Status połączenia: " & status, True, True)

    komenda_telnet("cd /", telnet, 0, "", False)
    ' The same stop steps are also sent one by one on the following lines, so each runs even if an
    ' earlier part of this combined line fails.
    komenda_telnet("cd / ; killall -6 rcS ; killall -6 neutrino ; killall -6 emu ;  kill `ps | grep '/var/emu/' | grep -v grep | sed 's/^[ ]*//' | cut -d' ' -f1` ; echo 'OK-4xPWR' > /dev/vfd", telnet, 0, "", False)
    komenda_telnet("killall -6 neutrino", telnet, 0, "", False)
    komenda_telnet("killall -6 emu", telnet, 0, "", False)
    komenda_telnet("kill `ps | grep '/var/emu/' | grep -v grep | sed 's/^[ ]*//' | cut -d' ' -f1`", telnet, 0, "", False)
    komenda_telnet("echo 'OK-4xPWR' > /dev/vfd", telnet, 0, "", False)

    Dim tuner As String = ""
    Dim flash As String = "not_exist"

    wyswietl_status("Analiza konfiguracji...")
    write_log(translate("sprawdzanie struktury flash-a...", False) & status, True, True)

    ' Each layout is recognised by the same address range on a different mtd line. mtd7 is checked
    ' first and mtd5 second, so if both matched, mtd5 would win. The 5-second sleeps keep the
    ' detected layout visible on screen.
    info = komenda_telnet("cat /proc/mtd | grep mtd7", telnet, 0, "", False)
    If InStr(info, "0xA004.0000-0xA0FF.FFFF") Then
      tuner = "KF"
      flash = "/dev/mtd7"
      wyswietl_status("Znaleziono strukturę KF-RC(XX)")
      write_log("Full flash block: " & flash, True, True)
      System.Threading.Thread.Sleep(5000)
    End If

    info = komenda_telnet("cat /proc/mtd | grep mtd5", telnet, 0, "", False)
    If InStr(info, "0xA004.0000-0xA0FF.FFFF") Then
      tuner = "BPanther"
      flash = "/dev/mtd5"
      wyswietl_status("Znaleziono strukturę BPanther-mod")
      write_log("Full flash block: " & flash, True, True)
      System.Threading.Thread.Sleep(5000)
    End If

    ' With no match, the full-flash device is unknown, and writing is refused.
    If tuner = "" Then
      MsgBox(translate("Struktura flash-a nieznana. Soft został uruchomiony z USB, alb struktura flash-a niekompatybilna z instalatorem!!!", False) & vbCrLf & _
             translate("Kończę...", False), MsgBoxStyle.Critical, translate("BŁĄD!!!", False))
      write_log(translate("No full flash block found. Either tuner started from USB image or flash structure isn't complaint with the updater!!!", False) & vbCrLf & _
                  translate("Exiting...", False), True, True)
      wyswietl_status("")
      Exit Sub
    End If

    Dim resp As Boolean

    'Archiwizowac ustawienia?
    Select Case MsgBox(translate("Chcesz zarchiwizować obecną konfigurację?", False), vbQuestion + vbYesNo, tytul_aplikacji)
      Case MsgBoxResult.Yes
        wyswietl_status("Archiwizacja ustawień")

        ' The old archive is removed first, so the ls check below can only pass if this run's tar
        ' really produced a file.
        komenda_telnet("cd / ; rm -rf /tmp/backup.tar.gz", telnet, 0, "", False)
        komenda_telnet(backup_command, telnet, 30, translate("Archiwizacja ustawień", False), False)

        info = komenda_telnet("ls -l /tmp/backup.tar.gz", telnet, 0, "", False)
        If InStr(info, "backup.tar.gz") < 1 Then
          Select Case MsgBox(translate("Błąd podczas archiwizacji ustawień. Sprawdź plik akcje.log." & vbCrLf & "Czy chcesz kontynuować?", False), vbQuestion + vbYesNo, tytul_aplikacji)
            Case MsgBoxResult.No
              wyswietl_status("")
              Exit Sub
          End Select
        End If

        ' The archive name gets today's date with "/" replaced by "-", since a slash would be
        ' taken as a folder separator in the local path.
        download_file_from_kathrein("ftp://" & adres_ip & "/%2ftmp/backup.tar.gz", BackupPath & "Neutrino-backup-" & Replace(Today, "/", "-") & ".tar.gz")
      Case Else

    End Select

    wyswietl_status("Nagrywanie narzędzi...")
    resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/flashcp", filesPath & "flashcp", login, pass)
    If resp = False Then
      MsgBox(translate("Błąd nagrywania narzędzi, kończę...", False))
      wyswietl_status("")
      Exit Sub
    End If
    komenda_telnet("chmod 755 /tmp/flashcp", telnet, 0, "", False)

    'Wybierz plik nowej wersji:
    wyswietl_status("Wybierz soft do instalacji...")
    ' The picker returns the chosen path, or the text "false" when nothing is chosen; it is
    ' compared in lower case.
    Dim fullname As String = image_2_upload(translate("Pliki img|*.img|Wszystkie pliki|*.*", False), "Wybierz Soft do instalacji:", False)
    If LCase(fullname) = "false" Then
      wyswietl_status("")
      Exit Sub
    End If
    write_log("Wybrano instalację: " & fullname, True, True)

    ' odczytywanie informacji o pliku
    Dim fileinfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(fullname)

    write_log("Wielkość pliku: " & fileinfo.Length, True, True)
    ' Only a file of exactly 16515072 bytes is accepted, so an image of any other size never
    ' reaches the flash.
    If fileinfo.Length <> 16515072 Then
      write_log("Wybrano niewłaściwy plik. Kończę...", True, True)
      MsgBox(translate("Wybrano niewłaściwy plik. Kończę...", False), MsgBoxStyle.Critical, tytul_aplikacji)
      wyswietl_status("")
      Exit Sub
    End If

    wyswietl_status("Nagrywanie Neutrino")
    ' This large upload goes through the progress variant, with literal credentials.
    resp = upload_with_progress("ftp://" & adres_ip & "/%2ftmp/neutrino.img", fullname, "root", "kathrein", False)
    If resp = False Then
      write_log("Błąd nagrywania, Kończę...", True, True)
      MsgBox(translate("Błąd nagrywania, Kończę...", False), MsgBoxStyle.Critical, tytul_aplikacji)
      Exit Sub
    End If

    ' sync makes sure the uploaded image is fully on the receiver's side before flashcp reads it.
    komenda_telnet("sync", telnet, 0, "", False)

    'Czas na nagrywanie:
    wyswietl_status("Programowanie Neutrino")

    ' flashcp writes to the device chosen by the layout detection, with 180 as its numeric
    ' argument.
    info = komenda_telnet("/tmp/flashcp -v /tmp/neutrino.img " & flash, telnet, 180, translate("Programowanie Neutrino", False), False)

    komenda_telnet("rm -f /tmp/neutrino.img ; rm -f /tmp/flashcp", telnet, 0, "", False)

    wyswietl_status("")
    komunikat = translate("Instalacja Neutrino zakończona poprawnie.", False) & vbCrLf
    komunikat &= vbCrLf & translate("Czy chcesz przywrócić ustawienia?", False)

    ' These two lines are written straight to the connection. Unmounting before reboot keeps
    ' filesystems consistent, and the first session is not used again after this.
    telnet.WriteLine("sync ; umount -a -l -f ; sleep 1")
    telnet.WriteLine("reboot")


    'Czekamy aż tuner sie zrestartuje
    wyswietl_status("Restartuję tuner...", False)
    ' The receiver needs time to go down before the reachability poll, otherwise the poll could
    ' still see the old system answering. That is why there is a fixed 5-second pause, then 11
    ' one-second ticks (0 To 10) with a growing dot trail.
    System.Threading.Thread.Sleep(5000)

    komunikat = (translate("Czekam na tuner", False))
    info = "."

    For i As Integer = 0 To 10
      wyswietl_status(komunikat & info, False)
      System.Threading.Thread.Sleep(1000)
      info &= "."
    Next

    ' Polls once per second with no upper limit until the receiver answers again.
    Do Until is_Kathrein_alive(adres_ip)
      wyswietl_status(komunikat & info, False)
      System.Threading.Thread.Sleep(1000)
      info &= "."
    Loop

    komunikat = (translate("Czekam na usługi", False))
    info = "."

    ' Answering the reachability check does not mean telnet is ready, so 26 more one-second ticks
    ' (0 To 25) pass before the new login.
    For i As Integer = 0 To 25
      wyswietl_status(komunikat & info, False)
      System.Threading.Thread.Sleep(1000)
      info &= "."
    Next


    ' A new session is required because the first one was ended by the reboot.
    Dim telnet2 As New TelnetConnection(adres_ip, 23)
    Dim status2 As String = telnet2.Login(login, pass, 350)

    komenda_telnet("cd / ; echo 'OK-4xPWR' > /dev/vfd", telnet2, 0, "", False)
    komenda_telnet("killall -6 rcS", telnet2, 0, "", False)
    komenda_telnet("killall -6 neutrino", telnet2, 0, "", False)
    komenda_telnet("killall -6 emu", telnet2, 0, "", False)
    komenda_telnet("kill `ps | grep '/var/emu/' | grep -v grep | sed 's/^[ ]*//' | cut -d' ' -f1`", telnet2, 0, "", False)
    komenda_telnet("killall -6 showiframe", telnet2, 0, "", False)
    komenda_telnet("ps", telnet2, 0, "", False)


    'polonizacja skryptów startowych:
    wyswietl_status("Polonizacja skryptów...")
    ' The localisation step runs on the new session and is given the FLASH target.
    polonizacja("FLASH", telnet2)


    komunikat = translate("Instalacja Neutrino zakończona poprawnie.", False) & vbCrLf
    komunikat &= vbCrLf & translate("Czy chcesz przywrócić ustawienia?", False)

    ' Restore is offered only after localisation. The picker's "false" result skips the upload,
    ' and tar then runs from / (set by the earlier cd /) so archived paths land back where they
    ' came from.
    Select Case MsgBox(komunikat, MsgBoxStyle.YesNo, tytul_aplikacji)
      Case MsgBoxResult.Yes
        fullname = image_2_upload(translate("Archiwa|*.tar.gz|Wszystkie pliki|*.*", False), "Wybierz plik archiwum:", True)

        If (LCase(fullname) <> "false") Then
          wyswietl_status("Nagrywanie archiwum")
          resp = upload_file_2_kathrein("ftp://" & adres_ip & "/%2ftmp/backup.tar.gz", fullname, login, pass)
          If resp = False Then
            write_log("Nagrywanie nieudane, kończę...", True, True)
            MsgBox(translate("Nagrywanie nieudane, kończę...", False), MsgBoxStyle.Critical, tytul_aplikacji)
            wyswietl_status("")
            Exit Sub
          End If
        End If

        wyswietl_status("Odzyskiwanie ustawień")
        komenda_telnet("tar -xzf /tmp/backup.tar.gz", telnet2, 0, translate("Odzyskiwanie ustawień", False), False)

        wyswietl_status("")
        MsgBox(translate("Ustawienia odzyskane. Zrestartuj tuner.", False), MsgBoxStyle.Information, tytul_aplikacji)
    End Select

    wyswietl_status("")

    ' A final reboot is sent so the restored settings and localised scripts take effect; any
    ' exception from writing to the connection is ignored.
    Try
      telnet2.WriteLine("reboot")
    Catch ex As Exception
    End Try

    Select Case MsgBox("Chcesz zobaczyć plik akcje.log?", MsgBoxStyle.YesNo, tytul_aplikacji)
      Case MsgBoxResult.Yes
        Process.Start(appPath & "akcje.log")
    End Select

  End Sub

  ''' <summary>
  ''' Opens the add-ons dialog modally.
  ''' </summary>
  Private Sub Button_dodatki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_dodatki.Click
    neutrino_dodatki.ShowDialog()
  End Sub

End Class
