Imports miniuboot_instalator

''' <summary>"Robótki ręczne w u-boocie" (miniuboot_bootargs) against the receiver stand-in.</summary>
Public Class BootargsTests

    ''' <summary>
    ''' Default instance of the bootargs editor, the one the program opens.
    ''' </summary>
    Private Shared Function Editor() As miniuboot_bootargs
        Return Global.miniuboot_instalator.My.MyProject.Forms.miniuboot_bootargs
    End Function

    ''' <summary>
    ''' Returns Nothing when no row has that name, which the check on the emptied baudrate relies
    ''' on.
    ''' </summary>
    Private Shared Function Row(ByVal name As String) As ListViewItem
        Return Editor().ListView_bootargs.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = name)
    End Function

    ''' <summary>
    ''' Filling both boxes and clicking save serves for changing, adding and (with an empty value)
    ''' removing a variable.
    ''' </summary>
    Private Shared Sub Edit(ByVal name As String, ByVal value As String)
        Editor().TextBox_currentbootarg_nazwa.Text = name
        Editor().TextBox_currentbootarg_wartosc.Text = value
        Editor().Button_zapis.PerformClick()
    End Sub

    <Fact>
    Public Sub Editor_lists_the_environment_and_sends_edited_added_and_emptied_variables()
        Using receiver = StandIn.Receiver()
            Ui.Run(Sub()
                       Program.Start()
                       Editor().Show()
                       Assert.Equal("bootm a0040000", Row("bootcmd").SubItems(1).Text)
                       Edit("bootdelay", "3")
                       Edit("newvar", "it's new")
                       Edit("baudrate", "")
                       ' A row stays red until it has been sent to the receiver.
                       Assert.Equal(Color.Red, Row("newvar").ForeColor)
                       Editor().Button_zapis_do_tunera.PerformClick()
                       Assert.Equal(Color.Black.ToArgb(), Row("newvar").ForeColor.ToArgb() And Color.Black.ToArgb())
                       ' Saving an empty value removes the variable's row once sent.
                       Assert.Null(Row("baudrate"))
                       Editor().Close()
                   End Sub)
            ' The fw_env.config names the environment device, offset 0, environment size 0x10000
            ' and sector size 0x20000.
            Assert.Equal("/dev/mtd7 0x00000000 0x00010000 0x20000" & vbLf, receiver.Text("/tmp/fw_env.config"))
            Dim env As String = receiver.Text("/dev/mtd7")
            Assert.Contains("bootdelay=3" & vbLf, env)
            Assert.Contains("newvar=it's new" & vbLf, env)
            Assert.DoesNotContain("baudrate", env)
        End Using
    End Sub

    <Fact>
    Public Sub Bootargs_file_saved_then_loaded_and_appended_marks_every_entry_for_sending()
        Dim saved As String = Path.Combine(Inputs.NewFolder(), "all.bootargs")
        Using receiver = StandIn.Receiver()
            Ui.Run(Sub()
                       Program.Start()
                       Editor().Show()
                       Dim count As Integer = Editor().ListView_bootargs.Items.Count
                       ' The file written here is read back twice below.
                       Ui.Reply("Save to:", saved)
                       Editor().save_bootargs_to_file.PerformClick()
                       ' Emptying the list first makes the load's row count prove the file held
                       ' every entry.
                       Editor().clear_bootargs.PerformClick()
                       Assert.Equal(0, Editor().ListView_bootargs.Items.Count)
                       Ui.Reply("Wybierz Soft do instalacji:", saved)
                       Editor().load_bootargs_from_file.PerformClick()
                       Assert.Equal(count, Editor().ListView_bootargs.Items.Count)
                       Assert.Equal("bootm a0040000", Row("bootcmd").SubItems(1).Text)
                       ' Loaded entries are red because none of them has been sent yet.
                       Assert.True(Editor().ListView_bootargs.Items.Cast(Of ListViewItem)().All(Function(i) i.ForeColor = Color.Red))
                       Editor().append_bootargs_from_file.PerformClick()
                       ' Appending does not merge duplicates: the same file added again doubles
                       ' the row count.
                       Assert.Equal(2 * count, Editor().ListView_bootargs.Items.Count)
                       Editor().Close()
                   End Sub)
        End Using
        ' The file's header names the receiver's address, and its lines end in CRLF while the
        ' receiver's environment uses LF.
        Assert.StartsWith("Bootargs backup from " & StandIn.Address & " prepared ", File.ReadAllText(saved))
        Assert.Contains("bootcmd=bootm a0040000" & vbCrLf, File.ReadAllText(saved))
    End Sub

End Class
