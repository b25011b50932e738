''' <summary>
''' Translates a text by looking it up in the catalog held in translations_file, which must be
''' loaded before translate is called. The text comes back unchanged when language is "PL" or no
''' entry matches. When the update.translations file exists, unseen texts are also appended to
''' scmini.translations as stub entries.
''' </summary>
Module LANG
    Public translations_file As String = ""
    Public new_translations As String = ""
    Function translate(ByVal tekst As String, Optional ByVal update_translations_file As Boolean = False) As String
        ' The marker file forces update mode whatever the caller passes.
        If System.IO.File.Exists(SCmini.appPath + "update.translations") Then update_translations_file = True


        translate = tekst

        If update_translations_file = True Then
            ' Substring match over the whole catalog, so text contained in any longer entry counts
            ' as known.
            If InStr(translations_file, tekst) < 1 Then

                If System.IO.File.Exists(SCmini.appPath + "scmini.translations") Then


                    Dim Writer As New System.IO.StreamWriter(SCmini.appPath + "scmini.translations", True)
                    Try
                        Writer.WriteLine()
                        Writer.WriteLine("msgid """ + tekst + """")
                        Writer.WriteLine("msgEN """ + "TRANSLATE: " + tekst + """")
                    Catch Ex As Exception

                    End Try
                    Writer.Close()
                    Writer = Nothing
                    ' Kept in memory too, so the same text is appended only once.
                    translations_file &= vbCrLf & "msgid """ + tekst + """"
                End If
            End If
        End If

        If SCmini.language <> "PL" Then
            If InStr(translations_file, "msgid """ + tekst + """") Then

                Dim pozycja = InStr(translations_file, "msgid """ + tekst + """")
                ' The first msgXX found after this msgid is used, which may belong to a later
                ' entry if this one lacks it.
                Dim wynik = Mid(translations_file, pozycja)


                If InStr(wynik, ("msg" + SCmini.language)) Then
                    ' Adding 7 skips "msgEN" plus the space and opening quote, assuming a
                    ' two-letter code; msgEN "Hi" leaves Hi".
                    wynik = Mid(wynik, InStr(wynik, "msg" + SCmini.language) + 7)

                    ' A quote inside the translation cuts it short.
                    translate = Mid(wynik, 1, InStr(wynik, """") - 1)
                End If
            End If
        End If

    End Function


End Module
