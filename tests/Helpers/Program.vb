Imports miniuboot_instalator

''' <summary>
''' The program as its users start it: its main window (the default instance, as the program's
''' own code reaches it), started afresh with an ini pointing at the receiver stand-in.
''' </summary>
Public Module Program

    Public ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory

    Public Function Main() As SCmini
        Return Global.miniuboot_instalator.My.MyProject.Forms.SCmini
    End Function

    ''' <summary>Writes the ini (line 1 the language, line 2 adresip=) and shows a new main window.</summary>
    Public Sub Start(Optional ByVal ini As String = Nothing)
        File.WriteAllText(AppDir & "mini-instalator.ini", If(ini, "PL" & vbCrLf & "adresip=" & StandIn.Address & vbCrLf))
        Global.miniuboot_instalator.My.MyProject.Forms.SCmini = Nothing
        Main().Show()
        Application.DoEvents()
    End Sub

    Public Function Log() As String
        Return File.ReadAllText(AppDir & "akcje.log")
    End Function

End Module
