''' <summary>The start (SCmini_Load) and its update check.</summary>
Public Class StartTests

    <Fact>
    Public Sub Start_reads_the_ini_and_writes_the_log_header()
        ' No ini text is given, so the expected address is the shared StandIn.Address as it stands
        ' now, which moves on with each receiver or FTP server started.
        Ui.Run(Sub()
                   Program.Start()
                   Assert.Equal(StandIn.Address, Main().adres_ip)
                   ' filesPath ends with the directory separator.
                   Assert.Equal(AppDir & "files" & Path.DirectorySeparatorChar, Main().filesPath)
                   Assert.True(Directory.Exists(AppDir & "Backupy"))
                   Assert.Contains("====Uruchomienie mini instalatora dla mini U-boot v. 1.09", Log())
                   Assert.Contains("Startup path: " & AppDir, Log())
               End Sub)
    End Sub

    <Fact>
    Public Sub Start_asks_for_an_address_until_a_valid_one_and_rewrites_the_ini()
        Ui.Run(Sub()
                   ' Two replies: the invalid text is used once and the start must ask again, and
                   ' the valid address then stays as the last reply.
                   Ui.Reply("Podaj adres IP", "not an address", StandIn.Address)
                   Program.Start("EN" & vbCrLf & "adresip=" & vbCrLf)
                   Assert.Equal(StandIn.Address, Main().adres_ip)
                   ' The ini is rewritten with the language line kept and the given address filled
                   ' in, each line CRLF-ended.
                   Assert.Equal("EN" & vbCrLf & "adresip=" & StandIn.Address & vbCrLf, File.ReadAllText(AppDir & "mini-instalator.ini"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Start_ends_when_no_address_is_given()
        Ui.Run(Sub()
                   ' An empty reply leaves the box empty and presses OK.
                   Ui.Reply("Podaj adres IP", "")
                   Program.Start("PL" & vbCrLf & "adresip=" & vbCrLf)
                   Assert.Contains(Ui.Seen, Function(t) t.Contains("Adres IP nie podany, przerywam pracę!!!"))
                   ' With no address given, the ini file is left exactly as it was.
                   Assert.Equal("PL" & vbCrLf & "adresip=" & vbCrLf, File.ReadAllText(AppDir & "mini-instalator.ini"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Start_offers_a_newer_version_and_downloads_its_zip()
        Dim site As String = Inputs.NewFolder()
        ' StandIn.Web serves FOLDER/HOST/PATH, so these folders stand for the page's host and
        ' path.
        Directory.CreateDirectory(site & "/updates.example/browse.aspx/UFS-910")
        File.WriteAllText(site & "/updates.example/browse.aspx/UFS-910/Narzędzia",
                          "<html><div id=""dvContainer""><a href=""http://public.bay.livefilestore.com/y1p/Mini-uboot 1.10.zip?download&psid=1"">Mini-uboot 1.10.zip</a></div></html>")
        Directory.CreateDirectory(site & "/public.bay.livefilestore.com/y1p")
        File.WriteAllText(site & "/public.bay.livefilestore.com/y1p/Mini-uboot 1.10.zip", "ZIP OF 1.10")
        Dim target As String = Path.Combine(Inputs.NewFolder(), "new.zip")
        Using web = StandIn.Web(site)
            Ui.Run(Sub()
                       ' The key holds 1.10, the version in the link, so the offer of that version
                       ' is answered Yes.
                       Ui.Reply("Wersja dostępna: 1.10", DialogResult.Yes)
                       Ui.Reply("Zapisz do:", target)
                       Program.Start()
                   End Sub)
        End Using
        ' This is read after the web server's Dispose, which deletes site; target lies in another
        ' folder and survives.
        Assert.Equal("ZIP OF 1.10", File.ReadAllText(target))
    End Sub

    <Fact>
    Public Sub Exit_closes_the_program()
        Ui.Run(Sub()
                   Program.Start()
                   Dim window = Main()
                   window.Buttonexit.PerformClick()
                   ' PerformClick raises Click synchronously on the forms' thread, so the window
                   ' is already disposed by this point.
                   Assert.True(window.IsDisposed)
               End Sub)
    End Sub

End Class
