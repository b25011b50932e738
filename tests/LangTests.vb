Imports miniuboot_instalator

''' <summary>Translations (LANG.translate), through the start and on their own.</summary>
Public Class LangTests

    ''' <summary>
    ''' Three msgid/msgEN pairs, each line ended by a bare line feed; Pobierz and Pobierz plik share
    ''' a prefix, so the lookup below must match whole texts.
    ''' </summary>
    Private Const Translations As String = "msgid ""Wyjście""" & vbLf & "msgEN ""Exit""" & vbLf &
        "msgid ""Pobierz plik""" & vbLf & "msgEN ""Download file""" & vbLf & "msgid ""Pobierz""" & vbLf & "msgEN ""Download""" & vbLf

    ''' <summary>
    ''' Deletes both translation files and resets the shared LANG.translations_file, so the next
    ''' test does not begin with this one's state.
    ''' </summary>
    Private Shared Sub Clean()
        File.Delete(AppDir & "scmini.translations")
        File.Delete(AppDir & "update.translations")
        LANG.translations_file = ""
    End Sub

    <Fact>
    Public Sub Start_in_English_translates_the_buttons()
        File.WriteAllText(AppDir & "scmini.translations", Translations)
        Try
            Ui.Run(Sub()
                       ' The ini text picks English and carries a valid address, so the start has
                       ' no reason to ask for one.
                       Program.Start("EN" & vbCrLf & "adresip=" & StandIn.Address & vbCrLf)
                       Assert.Equal("Exit", Main().Buttonexit.Text)
                       Assert.Equal("Missing text", LANG.translate("Missing text"))
                       Assert.Equal("", LANG.translate(""))
                       ' The match is exact: Pobierz gives Download, not Download file.
                       Assert.Equal("Download", LANG.translate("Pobierz"))
                   End Sub)
        Finally
            Clean()
        End Try
    End Sub

    <Fact>
    Public Sub Polish_texts_come_out_unchanged()
        File.WriteAllText(AppDir & "scmini.translations", Translations)
        Try
            Ui.Run(Sub()
                       Program.Start()
                       ' With the default start the Polish text stays, even though the file holds
                       ' an English entry for it.
                       Assert.Equal("Wyjście", Main().Buttonexit.Text)
                       Assert.Equal("Wyjście", LANG.translate("Wyjście"))
                   End Sub)
        Finally
            Clean()
        End Try
    End Sub

    <Fact>
    Public Sub Update_translations_file_appends_new_msgids()
        File.WriteAllText(AppDir & "scmini.translations", Translations)
        ' An empty update.translations file is enough to make translate append the texts it does
        ' not know.
        File.WriteAllText(AppDir & "update.translations", "")
        Try
            Ui.Run(Sub()
                       Program.Start()
                       LANG.translate("Nowy tekst")
                   End Sub)
            ' New entries are written with Environment.NewLine and carry a TRANSLATE: marker where
            ' the English text would go.
            Assert.Contains("msgid ""Nowy tekst""" & Environment.NewLine & "msgEN ""TRANSLATE: Nowy tekst""", File.ReadAllText(AppDir & "scmini.translations"))
        Finally
            Clean()
        End Try
    End Sub

End Class
