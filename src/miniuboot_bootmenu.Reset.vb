Partial Public Class miniuboot_bootmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts all ten entry rows, numbered 0 to 9, back into a blank state: checkboxes unchecked,
    ''' text boxes emptied, combo boxes deselected, delete buttons disabled and warning buttons
    ''' hidden. The steps go one control kind at a time across all rows, not one row at a time, so
    ''' midway through, every row has been partly reset.
    ''' </summary>
    Private Sub czysc_ustawienia()
        ' Unchecking raises each checkbox's CheckedChanged event if it was checked, so any handler
        ' runs while the row's other fields still hold their old values.
        bootitem0.Checked = False
        BootItem1.Checked = False
        BootItem2.Checked = False
        BootItem3.Checked = False
        BootItem4.Checked = False
        BootItem5.Checked = False
        BootItem6.Checked = False
        BootItem7.Checked = False
        BootItem8.Checked = False
        BootItem9.Checked = False

        nazwa0.Text = ""
        nazwa1.Text = ""
        nazwa2.Text = ""
        nazwa3.Text = ""
        nazwa4.Text = ""
        nazwa5.Text = ""
        nazwa6.Text = ""
        nazwa7.Text = ""
        nazwa8.Text = ""
        nazwa9.Text = ""

        ' Setting SelectedItem to Nothing clears the selection (SelectedIndex becomes -1) and may
        ' raise SelectedIndexChanged handlers during the reset.
        ComboBoxtyp0.SelectedItem = Nothing
        ComboBoxtyp1.SelectedItem = Nothing
        ComboBoxtyp2.SelectedItem = Nothing
        ComboBoxtyp3.SelectedItem = Nothing
        ComboBoxtyp4.SelectedItem = Nothing
        ComboBoxtyp5.SelectedItem = Nothing
        ComboBoxtyp6.SelectedItem = Nothing
        ComboBoxtyp7.SelectedItem = Nothing
        ComboBoxtyp8.SelectedItem = Nothing
        ComboBoxtyp9.SelectedItem = Nothing

        ' Entry 0 has a location but no delete button or medium.
        ComboBoxlokalizacja0.SelectedItem = Nothing
        ComboBoxlokalizacja1.SelectedItem = Nothing
        ComboBoxlokalizacja2.SelectedItem = Nothing
        ComboBoxlokalizacja3.SelectedItem = Nothing
        ComboBoxlokalizacja4.SelectedItem = Nothing
        ComboBoxlokalizacja5.SelectedItem = Nothing
        ComboBoxlokalizacja6.SelectedItem = Nothing
        ComboBoxlokalizacja7.SelectedItem = Nothing
        ComboBoxlokalizacja8.SelectedItem = Nothing
        ComboBoxlokalizacja9.SelectedItem = Nothing

        ' Cleared with an empty string rather than Nothing, so code reading Text afterwards gets a
        ' zero-length string.
        nazwa_partycji0.Text = ""
        nazwa_partycji1.Text = ""
        nazwa_partycji2.Text = ""
        nazwa_partycji3.Text = ""
        nazwa_partycji4.Text = ""
        nazwa_partycji5.Text = ""
        nazwa_partycji6.Text = ""
        nazwa_partycji7.Text = ""
        nazwa_partycji8.Text = ""
        nazwa_partycji9.Text = ""

        ' The delete buttons for rows 1 to 9 are disabled, not hidden, so nothing can be removed
        ' until other code enables them again.
        Button_usun1.Enabled = False
        Button_usun2.Enabled = False
        Button_usun3.Enabled = False
        Button_usun4.Enabled = False
        Button_usun5.Enabled = False
        Button_usun6.Enabled = False
        Button_usun7.Enabled = False
        Button_usun8.Enabled = False
        Button_usun9.Enabled = False

        rootdelay0.SelectedItem = Nothing
        rootdelay1.SelectedItem = Nothing
        rootdelay2.SelectedItem = Nothing
        rootdelay3.SelectedItem = Nothing
        rootdelay4.SelectedItem = Nothing
        rootdelay5.SelectedItem = Nothing
        rootdelay6.SelectedItem = Nothing
        rootdelay7.SelectedItem = Nothing
        rootdelay8.SelectedItem = Nothing
        rootdelay9.SelectedItem = Nothing

        ' Warning buttons use Visible rather than Enabled, so after the reset they take up no
        ' visible space in any row, including row 0.
        Buttonwarning0.Visible = False
        Buttonwarning1.Visible = False
        Buttonwarning2.Visible = False
        Buttonwarning3.Visible = False
        Buttonwarning4.Visible = False
        Buttonwarning5.Visible = False
        Buttonwarning6.Visible = False
        Buttonwarning7.Visible = False
        Buttonwarning8.Visible = False
        Buttonwarning9.Visible = False

        ' Only rows 1 to 9 have a medium selector, so there are nine lines here, not ten.
        ComboBoxmedium1.SelectedItem = Nothing
        ComboBoxmedium2.SelectedItem = Nothing
        ComboBoxmedium3.SelectedItem = Nothing
        ComboBoxmedium4.SelectedItem = Nothing
        ComboBoxmedium5.SelectedItem = Nothing
        ComboBoxmedium6.SelectedItem = Nothing
        ComboBoxmedium7.SelectedItem = Nothing
        ComboBoxmedium8.SelectedItem = Nothing
        ComboBoxmedium9.SelectedItem = Nothing

    End Sub

End Class
