Public Class Scratch
    <Fact>
    Public Sub Dialogs()
        Ui.Run(Sub()
                   Ui.Reply("pytanie", DialogResult.Yes)
                   Ui.Reply("Podaj", "1.2.3.4")
                   Ui.Reply("plik", "/etc/hostname")
                   Dim r = MsgBox("pytanie?", MsgBoxStyle.YesNo)
                   Dim s = InputBox("Podaj adres", "t", "")
                   Dim d As New OpenFileDialog With {.Title = "plik"}
                   Dim dr = d.ShowDialog()
                   Console.WriteLine("RESULT " & r.ToString() & " " & s & " " & dr.ToString() & " " & d.FileName)
                   For Each x In Ui.Seen : Console.WriteLine("SEEN " & x) : Next
               End Sub)
    End Sub
End Class
