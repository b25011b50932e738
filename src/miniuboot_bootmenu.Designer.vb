Partial Class miniuboot_bootmenu
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(miniuboot_bootmenu))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Buttonpobierz = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.BootItem9 = New System.Windows.Forms.CheckBox
        Me.BootItem1 = New System.Windows.Forms.CheckBox
        Me.BootItem8 = New System.Windows.Forms.CheckBox
        Me.update_softu = New System.Windows.Forms.ToolStripMenuItem
        Me.BootItem7 = New System.Windows.Forms.CheckBox
        Me.BootItem6 = New System.Windows.Forms.CheckBox
        Me.BootItem5 = New System.Windows.Forms.CheckBox
        Me.BootItem4 = New System.Windows.Forms.CheckBox
        Me.BootItem3 = New System.Windows.Forms.CheckBox
        Me.BootItem2 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.nazwa1 = New System.Windows.Forms.TextBox
        Me.nazwa2 = New System.Windows.Forms.TextBox
        Me.ContextMenu_backup_restore2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.backup_softu = New System.Windows.Forms.ToolStripMenuItem
        Me.nazwa3 = New System.Windows.Forms.TextBox
        Me.nazwa4 = New System.Windows.Forms.TextBox
        Me.nazwa5 = New System.Windows.Forms.TextBox
        Me.nazwa6 = New System.Windows.Forms.TextBox
        Me.nazwa7 = New System.Windows.Forms.TextBox
        Me.nazwa8 = New System.Windows.Forms.TextBox
        Me.nazwa9 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxtyp1 = New System.Windows.Forms.ComboBox
        Me.ComboBoxtyp2 = New System.Windows.Forms.ComboBox
        Me.ComboBoxtyp3 = New System.Windows.Forms.ComboBox
        Me.ComboBoxtyp4 = New System.Windows.Forms.ComboBox
        Me.ComboBoxtyp5 = New System.Windows.Forms.ComboBox
        Me.ComboBoxtyp6 = New System.Windows.Forms.ComboBox
        Me.ComboBoxtyp7 = New System.Windows.Forms.ComboBox
        Me.ComboBoxtyp8 = New System.Windows.Forms.ComboBox
        Me.ComboBoxtyp9 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.rootdelay1 = New System.Windows.Forms.ComboBox
        Me.rootdelay2 = New System.Windows.Forms.ComboBox
        Me.rootdelay3 = New System.Windows.Forms.ComboBox
        Me.rootdelay4 = New System.Windows.Forms.ComboBox
        Me.rootdelay5 = New System.Windows.Forms.ComboBox
        Me.rootdelay6 = New System.Windows.Forms.ComboBox
        Me.rootdelay7 = New System.Windows.Forms.ComboBox
        Me.rootdelay8 = New System.Windows.Forms.ComboBox
        Me.rootdelay9 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja1 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja2 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja3 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja4 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja5 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja6 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja7 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja8 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja9 = New System.Windows.Forms.ComboBox
        Me.bootitem0 = New System.Windows.Forms.CheckBox
        Me.nazwa0 = New System.Windows.Forms.TextBox
        Me.ComboBoxtyp0 = New System.Windows.Forms.ComboBox
        Me.ComboBoxlokalizacja0 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.rootdelay0 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.nazwa_partycji0 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji1 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji2 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji3 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji4 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji5 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji6 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji7 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji8 = New System.Windows.Forms.TextBox
        Me.nazwa_partycji9 = New System.Windows.Forms.TextBox
        Me.Buttonwarning1 = New System.Windows.Forms.Button
        Me.Button_usun1 = New System.Windows.Forms.Button
        Me.Buttonwarning0 = New System.Windows.Forms.Button
        Me.Buttonwarning2 = New System.Windows.Forms.Button
        Me.Buttonwarning3 = New System.Windows.Forms.Button
        Me.Buttonwarning4 = New System.Windows.Forms.Button
        Me.Buttonwarning5 = New System.Windows.Forms.Button
        Me.Buttonwarning6 = New System.Windows.Forms.Button
        Me.Buttonwarning7 = New System.Windows.Forms.Button
        Me.Buttonwarning8 = New System.Windows.Forms.Button
        Me.Buttonwarning9 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBoxmedium1 = New System.Windows.Forms.ComboBox
        Me.Button_usun2 = New System.Windows.Forms.Button
        Me.Button_usun3 = New System.Windows.Forms.Button
        Me.Button_usun4 = New System.Windows.Forms.Button
        Me.Button_usun5 = New System.Windows.Forms.Button
        Me.Button_usun6 = New System.Windows.Forms.Button
        Me.Button_usun7 = New System.Windows.Forms.Button
        Me.Button_usun8 = New System.Windows.Forms.Button
        Me.Button_usun9 = New System.Windows.Forms.Button
        Me.ComboBoxmedium2 = New System.Windows.Forms.ComboBox
        Me.ComboBoxmedium3 = New System.Windows.Forms.ComboBox
        Me.ComboBoxmedium4 = New System.Windows.Forms.ComboBox
        Me.ComboBoxmedium5 = New System.Windows.Forms.ComboBox
        Me.ComboBoxmedium6 = New System.Windows.Forms.ComboBox
        Me.ComboBoxmedium7 = New System.Windows.Forms.ComboBox
        Me.ComboBoxmedium8 = New System.Windows.Forms.ComboBox
        Me.ComboBoxmedium9 = New System.Windows.Forms.ComboBox
        Me.label_status = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenu_backup_restore2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Buttonpobierz, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(533, 339)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(162, 29)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.ForeColor = System.Drawing.Color.Red
        Me.Cancel_Button.Location = New System.Drawing.Point(111, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(49, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Koniec"
        '
        'Buttonpobierz
        '
        Me.Buttonpobierz.Location = New System.Drawing.Point(3, 3)
        Me.Buttonpobierz.Name = "Buttonpobierz"
        Me.Buttonpobierz.Size = New System.Drawing.Size(50, 23)
        Me.Buttonpobierz.TabIndex = 11
        Me.Buttonpobierz.Text = "Pobierz"
        Me.Buttonpobierz.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.Location = New System.Drawing.Point(59, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(46, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Zapisz"
        '
        'BootItem9
        '
        Me.BootItem9.AutoSize = True
        Me.BootItem9.Location = New System.Drawing.Point(3, 284)
        Me.BootItem9.Name = "BootItem9"
        Me.BootItem9.Size = New System.Drawing.Size(74, 17)
        Me.BootItem9.TabIndex = 9
        Me.BootItem9.Text = "BootItem9"
        Me.BootItem9.UseVisualStyleBackColor = True
        '
        'BootItem1
        '
        Me.BootItem1.AutoSize = True
        Me.BootItem1.Location = New System.Drawing.Point(3, 52)
        Me.BootItem1.Name = "BootItem1"
        Me.BootItem1.Size = New System.Drawing.Size(74, 17)
        Me.BootItem1.TabIndex = 1
        Me.BootItem1.Text = "BootItem1"
        Me.BootItem1.UseVisualStyleBackColor = True
        '
        'BootItem8
        '
        Me.BootItem8.AutoSize = True
        Me.BootItem8.Location = New System.Drawing.Point(3, 255)
        Me.BootItem8.Name = "BootItem8"
        Me.BootItem8.Size = New System.Drawing.Size(74, 17)
        Me.BootItem8.TabIndex = 8
        Me.BootItem8.Text = "BootItem8"
        Me.BootItem8.UseVisualStyleBackColor = True
        '
        'update_softu
        '
        Me.update_softu.Name = "update_softu"
        Me.update_softu.Size = New System.Drawing.Size(171, 22)
        Me.update_softu.Text = "Odtworzenie softu"
        '
        'BootItem7
        '
        Me.BootItem7.AutoSize = True
        Me.BootItem7.Location = New System.Drawing.Point(3, 226)
        Me.BootItem7.Name = "BootItem7"
        Me.BootItem7.Size = New System.Drawing.Size(74, 17)
        Me.BootItem7.TabIndex = 7
        Me.BootItem7.Text = "BootItem7"
        Me.BootItem7.UseVisualStyleBackColor = True
        '
        'BootItem6
        '
        Me.BootItem6.AutoSize = True
        Me.BootItem6.Location = New System.Drawing.Point(3, 197)
        Me.BootItem6.Name = "BootItem6"
        Me.BootItem6.Size = New System.Drawing.Size(74, 17)
        Me.BootItem6.TabIndex = 6
        Me.BootItem6.Text = "BootItem6"
        Me.BootItem6.UseVisualStyleBackColor = True
        '
        'BootItem5
        '
        Me.BootItem5.AutoSize = True
        Me.BootItem5.Location = New System.Drawing.Point(3, 168)
        Me.BootItem5.Name = "BootItem5"
        Me.BootItem5.Size = New System.Drawing.Size(74, 17)
        Me.BootItem5.TabIndex = 5
        Me.BootItem5.Text = "BootItem5"
        Me.BootItem5.UseVisualStyleBackColor = True
        '
        'BootItem4
        '
        Me.BootItem4.AutoSize = True
        Me.BootItem4.Location = New System.Drawing.Point(3, 139)
        Me.BootItem4.Name = "BootItem4"
        Me.BootItem4.Size = New System.Drawing.Size(74, 17)
        Me.BootItem4.TabIndex = 4
        Me.BootItem4.Text = "BootItem4"
        Me.BootItem4.UseVisualStyleBackColor = True
        '
        'BootItem3
        '
        Me.BootItem3.AutoSize = True
        Me.BootItem3.Location = New System.Drawing.Point(3, 110)
        Me.BootItem3.Name = "BootItem3"
        Me.BootItem3.Size = New System.Drawing.Size(74, 17)
        Me.BootItem3.TabIndex = 3
        Me.BootItem3.Text = "BootItem3"
        Me.BootItem3.UseVisualStyleBackColor = True
        '
        'BootItem2
        '
        Me.BootItem2.AutoSize = True
        Me.BootItem2.Location = New System.Drawing.Point(3, 81)
        Me.BootItem2.Name = "BootItem2"
        Me.BootItem2.Size = New System.Drawing.Size(74, 17)
        Me.BootItem2.TabIndex = 2
        Me.BootItem2.Text = "BootItem2"
        Me.BootItem2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Zapisać?"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(83, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Nazwa"
        '
        'nazwa1
        '
        Me.nazwa1.Location = New System.Drawing.Point(83, 52)
        Me.nazwa1.MaxLength = 16
        Me.nazwa1.Name = "nazwa1"
        Me.nazwa1.ShortcutsEnabled = False
        Me.nazwa1.Size = New System.Drawing.Size(94, 20)
        Me.nazwa1.TabIndex = 12
        '
        'nazwa2
        '
        Me.nazwa2.ContextMenuStrip = Me.ContextMenu_backup_restore2
        Me.nazwa2.Location = New System.Drawing.Point(83, 81)
        Me.nazwa2.MaxLength = 16
        Me.nazwa2.Name = "nazwa2"
        Me.nazwa2.ShortcutsEnabled = False
        Me.nazwa2.Size = New System.Drawing.Size(94, 20)
        Me.nazwa2.TabIndex = 13
        '
        'ContextMenu_backup_restore2
        '
        Me.ContextMenu_backup_restore2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.backup_softu, Me.update_softu})
        Me.ContextMenu_backup_restore2.Name = "ContextMenu_backup_restore2"
        Me.ContextMenu_backup_restore2.Size = New System.Drawing.Size(172, 48)
        '
        'backup_softu
        '
        Me.backup_softu.Name = "backup_softu"
        Me.backup_softu.Size = New System.Drawing.Size(171, 22)
        Me.backup_softu.Text = "Kopia softu"
        '
        'nazwa3
        '
        Me.nazwa3.Location = New System.Drawing.Point(83, 110)
        Me.nazwa3.MaxLength = 16
        Me.nazwa3.Name = "nazwa3"
        Me.nazwa3.ShortcutsEnabled = False
        Me.nazwa3.Size = New System.Drawing.Size(94, 20)
        Me.nazwa3.TabIndex = 14
        '
        'nazwa4
        '
        Me.nazwa4.Location = New System.Drawing.Point(83, 139)
        Me.nazwa4.MaxLength = 16
        Me.nazwa4.Name = "nazwa4"
        Me.nazwa4.ShortcutsEnabled = False
        Me.nazwa4.Size = New System.Drawing.Size(94, 20)
        Me.nazwa4.TabIndex = 15
        '
        'nazwa5
        '
        Me.nazwa5.Location = New System.Drawing.Point(83, 168)
        Me.nazwa5.MaxLength = 16
        Me.nazwa5.Name = "nazwa5"
        Me.nazwa5.ShortcutsEnabled = False
        Me.nazwa5.Size = New System.Drawing.Size(94, 20)
        Me.nazwa5.TabIndex = 16
        '
        'nazwa6
        '
        Me.nazwa6.Location = New System.Drawing.Point(83, 197)
        Me.nazwa6.MaxLength = 16
        Me.nazwa6.Name = "nazwa6"
        Me.nazwa6.ShortcutsEnabled = False
        Me.nazwa6.Size = New System.Drawing.Size(94, 20)
        Me.nazwa6.TabIndex = 17
        '
        'nazwa7
        '
        Me.nazwa7.Location = New System.Drawing.Point(83, 226)
        Me.nazwa7.MaxLength = 16
        Me.nazwa7.Name = "nazwa7"
        Me.nazwa7.ShortcutsEnabled = False
        Me.nazwa7.Size = New System.Drawing.Size(94, 20)
        Me.nazwa7.TabIndex = 18
        '
        'nazwa8
        '
        Me.nazwa8.Location = New System.Drawing.Point(83, 255)
        Me.nazwa8.MaxLength = 16
        Me.nazwa8.Name = "nazwa8"
        Me.nazwa8.ShortcutsEnabled = False
        Me.nazwa8.Size = New System.Drawing.Size(94, 20)
        Me.nazwa8.TabIndex = 19
        '
        'nazwa9
        '
        Me.nazwa9.Location = New System.Drawing.Point(83, 284)
        Me.nazwa9.MaxLength = 16
        Me.nazwa9.Name = "nazwa9"
        Me.nazwa9.ShortcutsEnabled = False
        Me.nazwa9.Size = New System.Drawing.Size(94, 20)
        Me.nazwa9.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(183, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Typ"
        '
        'ComboBoxtyp1
        '
        Me.ComboBoxtyp1.FormattingEnabled = True
        Me.ComboBoxtyp1.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp1.Location = New System.Drawing.Point(183, 52)
        Me.ComboBoxtyp1.Name = "ComboBoxtyp1"
        Me.ComboBoxtyp1.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp1.TabIndex = 22
        '
        'ComboBoxtyp2
        '
        Me.ComboBoxtyp2.FormattingEnabled = True
        Me.ComboBoxtyp2.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp2.Location = New System.Drawing.Point(183, 81)
        Me.ComboBoxtyp2.Name = "ComboBoxtyp2"
        Me.ComboBoxtyp2.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp2.TabIndex = 23
        '
        'ComboBoxtyp3
        '
        Me.ComboBoxtyp3.FormattingEnabled = True
        Me.ComboBoxtyp3.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp3.Location = New System.Drawing.Point(183, 110)
        Me.ComboBoxtyp3.Name = "ComboBoxtyp3"
        Me.ComboBoxtyp3.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp3.TabIndex = 24
        '
        'ComboBoxtyp4
        '
        Me.ComboBoxtyp4.FormattingEnabled = True
        Me.ComboBoxtyp4.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp4.Location = New System.Drawing.Point(183, 139)
        Me.ComboBoxtyp4.Name = "ComboBoxtyp4"
        Me.ComboBoxtyp4.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp4.TabIndex = 25
        '
        'ComboBoxtyp5
        '
        Me.ComboBoxtyp5.FormattingEnabled = True
        Me.ComboBoxtyp5.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp5.Location = New System.Drawing.Point(183, 168)
        Me.ComboBoxtyp5.Name = "ComboBoxtyp5"
        Me.ComboBoxtyp5.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp5.TabIndex = 26
        '
        'ComboBoxtyp6
        '
        Me.ComboBoxtyp6.FormattingEnabled = True
        Me.ComboBoxtyp6.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp6.Location = New System.Drawing.Point(183, 197)
        Me.ComboBoxtyp6.Name = "ComboBoxtyp6"
        Me.ComboBoxtyp6.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp6.TabIndex = 27
        '
        'ComboBoxtyp7
        '
        Me.ComboBoxtyp7.FormattingEnabled = True
        Me.ComboBoxtyp7.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp7.Location = New System.Drawing.Point(183, 226)
        Me.ComboBoxtyp7.Name = "ComboBoxtyp7"
        Me.ComboBoxtyp7.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp7.TabIndex = 28
        '
        'ComboBoxtyp8
        '
        Me.ComboBoxtyp8.FormattingEnabled = True
        Me.ComboBoxtyp8.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp8.Location = New System.Drawing.Point(183, 255)
        Me.ComboBoxtyp8.Name = "ComboBoxtyp8"
        Me.ComboBoxtyp8.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp8.TabIndex = 29
        '
        'ComboBoxtyp9
        '
        Me.ComboBoxtyp9.FormattingEnabled = True
        Me.ComboBoxtyp9.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp9.Location = New System.Drawing.Point(183, 284)
        Me.ComboBoxtyp9.Name = "ComboBoxtyp9"
        Me.ComboBoxtyp9.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp9.TabIndex = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(303, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Lokalizacja"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 9
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay1, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay2, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay3, 5, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay4, 5, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay5, 5, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay6, 5, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay7, 5, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay8, 5, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay9, 5, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem9, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem8, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem7, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem6, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem5, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem4, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem3, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.BootItem2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa2, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa3, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa4, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa5, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa6, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa7, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa8, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa9, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp1, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp2, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp3, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp4, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp5, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp6, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp7, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp8, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp9, 2, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja1, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja2, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja3, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja4, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja5, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja6, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja7, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja8, 3, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja9, 3, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.bootitem0, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa0, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxtyp0, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxlokalizacja0, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rootdelay0, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji0, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji1, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji2, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji3, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji4, 4, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji5, 4, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji6, 4, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji7, 4, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji8, 4, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa_partycji9, 4, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning1, 8, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun1, 7, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning0, 8, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning2, 8, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning3, 8, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning4, 8, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning5, 8, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning6, 8, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning7, 8, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning8, 8, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Buttonwarning9, 8, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium1, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun2, 7, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun3, 7, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun4, 7, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun5, 7, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun6, 7, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun7, 7, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun8, 7, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_usun9, 7, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium2, 6, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium3, 6, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium4, 6, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium5, 6, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium6, 6, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium7, 6, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium8, 6, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxmedium9, 6, 10)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(17, 12)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 12
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(678, 311)
        Me.TableLayoutPanel2.TabIndex = 15
        '
        'rootdelay1
        '
        Me.rootdelay1.FormattingEnabled = True
        Me.rootdelay1.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay1.Location = New System.Drawing.Point(474, 52)
        Me.rootdelay1.Name = "rootdelay1"
        Me.rootdelay1.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay1.TabIndex = 78
        '
        'rootdelay2
        '
        Me.rootdelay2.FormattingEnabled = True
        Me.rootdelay2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay2.Location = New System.Drawing.Point(474, 81)
        Me.rootdelay2.Name = "rootdelay2"
        Me.rootdelay2.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay2.TabIndex = 79
        '
        'rootdelay3
        '
        Me.rootdelay3.FormattingEnabled = True
        Me.rootdelay3.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay3.Location = New System.Drawing.Point(474, 110)
        Me.rootdelay3.Name = "rootdelay3"
        Me.rootdelay3.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay3.TabIndex = 80
        '
        'rootdelay4
        '
        Me.rootdelay4.FormattingEnabled = True
        Me.rootdelay4.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay4.Location = New System.Drawing.Point(474, 139)
        Me.rootdelay4.Name = "rootdelay4"
        Me.rootdelay4.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay4.TabIndex = 81
        '
        'rootdelay5
        '
        Me.rootdelay5.FormattingEnabled = True
        Me.rootdelay5.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay5.Location = New System.Drawing.Point(474, 168)
        Me.rootdelay5.Name = "rootdelay5"
        Me.rootdelay5.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay5.TabIndex = 82
        '
        'rootdelay6
        '
        Me.rootdelay6.FormattingEnabled = True
        Me.rootdelay6.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay6.Location = New System.Drawing.Point(474, 197)
        Me.rootdelay6.Name = "rootdelay6"
        Me.rootdelay6.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay6.TabIndex = 83
        '
        'rootdelay7
        '
        Me.rootdelay7.FormattingEnabled = True
        Me.rootdelay7.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay7.Location = New System.Drawing.Point(474, 226)
        Me.rootdelay7.Name = "rootdelay7"
        Me.rootdelay7.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay7.TabIndex = 84
        '
        'rootdelay8
        '
        Me.rootdelay8.FormattingEnabled = True
        Me.rootdelay8.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay8.Location = New System.Drawing.Point(474, 255)
        Me.rootdelay8.Name = "rootdelay8"
        Me.rootdelay8.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay8.TabIndex = 85
        '
        'rootdelay9
        '
        Me.rootdelay9.FormattingEnabled = True
        Me.rootdelay9.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay9.Location = New System.Drawing.Point(474, 284)
        Me.rootdelay9.Name = "rootdelay9"
        Me.rootdelay9.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay9.TabIndex = 86
        '
        'ComboBoxlokalizacja1
        '
        Me.ComboBoxlokalizacja1.FormattingEnabled = True
        Me.ComboBoxlokalizacja1.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja1.Location = New System.Drawing.Point(303, 52)
        Me.ComboBoxlokalizacja1.Name = "ComboBoxlokalizacja1"
        Me.ComboBoxlokalizacja1.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja1.TabIndex = 51
        '
        'ComboBoxlokalizacja2
        '
        Me.ComboBoxlokalizacja2.FormattingEnabled = True
        Me.ComboBoxlokalizacja2.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja2.Location = New System.Drawing.Point(303, 81)
        Me.ComboBoxlokalizacja2.Name = "ComboBoxlokalizacja2"
        Me.ComboBoxlokalizacja2.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja2.TabIndex = 52
        '
        'ComboBoxlokalizacja3
        '
        Me.ComboBoxlokalizacja3.FormattingEnabled = True
        Me.ComboBoxlokalizacja3.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja3.Location = New System.Drawing.Point(303, 110)
        Me.ComboBoxlokalizacja3.Name = "ComboBoxlokalizacja3"
        Me.ComboBoxlokalizacja3.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja3.TabIndex = 53
        '
        'ComboBoxlokalizacja4
        '
        Me.ComboBoxlokalizacja4.FormattingEnabled = True
        Me.ComboBoxlokalizacja4.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja4.Location = New System.Drawing.Point(303, 139)
        Me.ComboBoxlokalizacja4.Name = "ComboBoxlokalizacja4"
        Me.ComboBoxlokalizacja4.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja4.TabIndex = 54
        '
        'ComboBoxlokalizacja5
        '
        Me.ComboBoxlokalizacja5.FormattingEnabled = True
        Me.ComboBoxlokalizacja5.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja5.Location = New System.Drawing.Point(303, 168)
        Me.ComboBoxlokalizacja5.Name = "ComboBoxlokalizacja5"
        Me.ComboBoxlokalizacja5.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja5.TabIndex = 55
        '
        'ComboBoxlokalizacja6
        '
        Me.ComboBoxlokalizacja6.FormattingEnabled = True
        Me.ComboBoxlokalizacja6.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja6.Location = New System.Drawing.Point(303, 197)
        Me.ComboBoxlokalizacja6.Name = "ComboBoxlokalizacja6"
        Me.ComboBoxlokalizacja6.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja6.TabIndex = 56
        '
        'ComboBoxlokalizacja7
        '
        Me.ComboBoxlokalizacja7.FormattingEnabled = True
        Me.ComboBoxlokalizacja7.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja7.Location = New System.Drawing.Point(303, 226)
        Me.ComboBoxlokalizacja7.Name = "ComboBoxlokalizacja7"
        Me.ComboBoxlokalizacja7.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja7.TabIndex = 57
        '
        'ComboBoxlokalizacja8
        '
        Me.ComboBoxlokalizacja8.FormattingEnabled = True
        Me.ComboBoxlokalizacja8.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja8.Location = New System.Drawing.Point(303, 255)
        Me.ComboBoxlokalizacja8.Name = "ComboBoxlokalizacja8"
        Me.ComboBoxlokalizacja8.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja8.TabIndex = 58
        '
        'ComboBoxlokalizacja9
        '
        Me.ComboBoxlokalizacja9.FormattingEnabled = True
        Me.ComboBoxlokalizacja9.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja9.Location = New System.Drawing.Point(303, 284)
        Me.ComboBoxlokalizacja9.Name = "ComboBoxlokalizacja9"
        Me.ComboBoxlokalizacja9.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja9.TabIndex = 59
        '
        'bootitem0
        '
        Me.bootitem0.AutoSize = True
        Me.bootitem0.Enabled = False
        Me.bootitem0.Location = New System.Drawing.Point(3, 23)
        Me.bootitem0.Name = "bootitem0"
        Me.bootitem0.Size = New System.Drawing.Size(74, 17)
        Me.bootitem0.TabIndex = 60
        Me.bootitem0.Text = "BootItem0"
        Me.bootitem0.UseVisualStyleBackColor = True
        '
        'nazwa0
        '
        Me.nazwa0.Enabled = False
        Me.nazwa0.Location = New System.Drawing.Point(83, 23)
        Me.nazwa0.MaxLength = 16
        Me.nazwa0.Name = "nazwa0"
        Me.nazwa0.ShortcutsEnabled = False
        Me.nazwa0.Size = New System.Drawing.Size(94, 20)
        Me.nazwa0.TabIndex = 61
        '
        'ComboBoxtyp0
        '
        Me.ComboBoxtyp0.Enabled = False
        Me.ComboBoxtyp0.FormattingEnabled = True
        Me.ComboBoxtyp0.Items.AddRange(New Object() {"E2/Neutrino"})
        Me.ComboBoxtyp0.Location = New System.Drawing.Point(183, 23)
        Me.ComboBoxtyp0.Name = "ComboBoxtyp0"
        Me.ComboBoxtyp0.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxtyp0.TabIndex = 62
        '
        'ComboBoxlokalizacja0
        '
        Me.ComboBoxlokalizacja0.Enabled = False
        Me.ComboBoxlokalizacja0.FormattingEnabled = True
        Me.ComboBoxlokalizacja0.Items.AddRange(New Object() {"Flash", "SDA1", "SDA2", "SDA3", "SDA4", "SDA5", "SDA6", "SDA7", "SDA8", "SDA9", "SDB1", "SDB2", "SDB3", "SDB4", "SDB5", "SDB6", "SDB7", "SDB8", "SDB9"})
        Me.ComboBoxlokalizacja0.Location = New System.Drawing.Point(303, 23)
        Me.ComboBoxlokalizacja0.Name = "ComboBoxlokalizacja0"
        Me.ComboBoxlokalizacja0.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxlokalizacja0.TabIndex = 63
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(474, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "rootdelay?"
        '
        'rootdelay0
        '
        Me.rootdelay0.Enabled = False
        Me.rootdelay0.FormattingEnabled = True
        Me.rootdelay0.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.rootdelay0.Location = New System.Drawing.Point(474, 23)
        Me.rootdelay0.Name = "rootdelay0"
        Me.rootdelay0.Size = New System.Drawing.Size(44, 21)
        Me.rootdelay0.TabIndex = 87
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(373, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "Nazwa partycji"
        '
        'nazwa_partycji0
        '
        Me.nazwa_partycji0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji0.Enabled = False
        Me.nazwa_partycji0.Location = New System.Drawing.Point(373, 23)
        Me.nazwa_partycji0.MaxLength = 16
        Me.nazwa_partycji0.Name = "nazwa_partycji0"
        Me.nazwa_partycji0.ReadOnly = True
        Me.nazwa_partycji0.ShortcutsEnabled = False
        Me.nazwa_partycji0.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji0.TabIndex = 89
        Me.nazwa_partycji0.TabStop = False
        '
        'nazwa_partycji1
        '
        Me.nazwa_partycji1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji1.Enabled = False
        Me.nazwa_partycji1.Location = New System.Drawing.Point(373, 52)
        Me.nazwa_partycji1.MaxLength = 16
        Me.nazwa_partycji1.Name = "nazwa_partycji1"
        Me.nazwa_partycji1.ReadOnly = True
        Me.nazwa_partycji1.ShortcutsEnabled = False
        Me.nazwa_partycji1.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji1.TabIndex = 90
        '
        'nazwa_partycji2
        '
        Me.nazwa_partycji2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji2.Enabled = False
        Me.nazwa_partycji2.Location = New System.Drawing.Point(373, 81)
        Me.nazwa_partycji2.MaxLength = 16
        Me.nazwa_partycji2.Name = "nazwa_partycji2"
        Me.nazwa_partycji2.ReadOnly = True
        Me.nazwa_partycji2.ShortcutsEnabled = False
        Me.nazwa_partycji2.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji2.TabIndex = 91
        '
        'nazwa_partycji3
        '
        Me.nazwa_partycji3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji3.Enabled = False
        Me.nazwa_partycji3.Location = New System.Drawing.Point(373, 110)
        Me.nazwa_partycji3.MaxLength = 16
        Me.nazwa_partycji3.Name = "nazwa_partycji3"
        Me.nazwa_partycji3.ReadOnly = True
        Me.nazwa_partycji3.ShortcutsEnabled = False
        Me.nazwa_partycji3.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji3.TabIndex = 92
        '
        'nazwa_partycji4
        '
        Me.nazwa_partycji4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji4.Enabled = False
        Me.nazwa_partycji4.Location = New System.Drawing.Point(373, 139)
        Me.nazwa_partycji4.MaxLength = 16
        Me.nazwa_partycji4.Name = "nazwa_partycji4"
        Me.nazwa_partycji4.ReadOnly = True
        Me.nazwa_partycji4.ShortcutsEnabled = False
        Me.nazwa_partycji4.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji4.TabIndex = 93
        '
        'nazwa_partycji5
        '
        Me.nazwa_partycji5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji5.Enabled = False
        Me.nazwa_partycji5.Location = New System.Drawing.Point(373, 168)
        Me.nazwa_partycji5.MaxLength = 16
        Me.nazwa_partycji5.Name = "nazwa_partycji5"
        Me.nazwa_partycji5.ReadOnly = True
        Me.nazwa_partycji5.ShortcutsEnabled = False
        Me.nazwa_partycji5.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji5.TabIndex = 94
        '
        'nazwa_partycji6
        '
        Me.nazwa_partycji6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji6.Enabled = False
        Me.nazwa_partycji6.Location = New System.Drawing.Point(373, 197)
        Me.nazwa_partycji6.MaxLength = 16
        Me.nazwa_partycji6.Name = "nazwa_partycji6"
        Me.nazwa_partycji6.ReadOnly = True
        Me.nazwa_partycji6.ShortcutsEnabled = False
        Me.nazwa_partycji6.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji6.TabIndex = 95
        '
        'nazwa_partycji7
        '
        Me.nazwa_partycji7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji7.Enabled = False
        Me.nazwa_partycji7.Location = New System.Drawing.Point(373, 226)
        Me.nazwa_partycji7.MaxLength = 16
        Me.nazwa_partycji7.Name = "nazwa_partycji7"
        Me.nazwa_partycji7.ReadOnly = True
        Me.nazwa_partycji7.ShortcutsEnabled = False
        Me.nazwa_partycji7.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji7.TabIndex = 96
        '
        'nazwa_partycji8
        '
        Me.nazwa_partycji8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji8.Enabled = False
        Me.nazwa_partycji8.Location = New System.Drawing.Point(373, 255)
        Me.nazwa_partycji8.MaxLength = 16
        Me.nazwa_partycji8.Name = "nazwa_partycji8"
        Me.nazwa_partycji8.ReadOnly = True
        Me.nazwa_partycji8.ShortcutsEnabled = False
        Me.nazwa_partycji8.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji8.TabIndex = 97
        '
        'nazwa_partycji9
        '
        Me.nazwa_partycji9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nazwa_partycji9.Enabled = False
        Me.nazwa_partycji9.Location = New System.Drawing.Point(373, 284)
        Me.nazwa_partycji9.MaxLength = 16
        Me.nazwa_partycji9.Name = "nazwa_partycji9"
        Me.nazwa_partycji9.ReadOnly = True
        Me.nazwa_partycji9.ShortcutsEnabled = False
        Me.nazwa_partycji9.Size = New System.Drawing.Size(95, 13)
        Me.nazwa_partycji9.TabIndex = 98
        '
        'Buttonwarning1
        '
        Me.Buttonwarning1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning1.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning1.Location = New System.Drawing.Point(655, 52)
        Me.Buttonwarning1.Name = "Buttonwarning1"
        Me.Buttonwarning1.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning1.TabIndex = 99
        Me.Buttonwarning1.Text = "!"
        Me.Buttonwarning1.UseVisualStyleBackColor = True
        Me.Buttonwarning1.Visible = False
        '
        'Button_usun1
        '
        Me.Button_usun1.Enabled = False
        Me.Button_usun1.Location = New System.Drawing.Point(605, 52)
        Me.Button_usun1.Name = "Button_usun1"
        Me.Button_usun1.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun1.TabIndex = 65
        Me.Button_usun1.Text = "Usuń"
        Me.Button_usun1.UseVisualStyleBackColor = True
        '
        'Buttonwarning0
        '
        Me.Buttonwarning0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning0.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning0.Location = New System.Drawing.Point(655, 23)
        Me.Buttonwarning0.Name = "Buttonwarning0"
        Me.Buttonwarning0.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning0.TabIndex = 108
        Me.Buttonwarning0.Text = "!"
        Me.Buttonwarning0.UseVisualStyleBackColor = True
        Me.Buttonwarning0.Visible = False
        '
        'Buttonwarning2
        '
        Me.Buttonwarning2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning2.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning2.Location = New System.Drawing.Point(655, 81)
        Me.Buttonwarning2.Name = "Buttonwarning2"
        Me.Buttonwarning2.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning2.TabIndex = 100
        Me.Buttonwarning2.Text = "!"
        Me.Buttonwarning2.UseVisualStyleBackColor = True
        Me.Buttonwarning2.Visible = False
        '
        'Buttonwarning3
        '
        Me.Buttonwarning3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning3.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning3.Location = New System.Drawing.Point(655, 110)
        Me.Buttonwarning3.Name = "Buttonwarning3"
        Me.Buttonwarning3.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning3.TabIndex = 101
        Me.Buttonwarning3.Text = "!"
        Me.Buttonwarning3.UseVisualStyleBackColor = True
        Me.Buttonwarning3.Visible = False
        '
        'Buttonwarning4
        '
        Me.Buttonwarning4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning4.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning4.Location = New System.Drawing.Point(655, 139)
        Me.Buttonwarning4.Name = "Buttonwarning4"
        Me.Buttonwarning4.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning4.TabIndex = 102
        Me.Buttonwarning4.Text = "!"
        Me.Buttonwarning4.UseVisualStyleBackColor = True
        Me.Buttonwarning4.Visible = False
        '
        'Buttonwarning5
        '
        Me.Buttonwarning5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning5.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning5.Location = New System.Drawing.Point(655, 168)
        Me.Buttonwarning5.Name = "Buttonwarning5"
        Me.Buttonwarning5.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning5.TabIndex = 103
        Me.Buttonwarning5.Text = "!"
        Me.Buttonwarning5.UseVisualStyleBackColor = True
        Me.Buttonwarning5.Visible = False
        '
        'Buttonwarning6
        '
        Me.Buttonwarning6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning6.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning6.Location = New System.Drawing.Point(655, 197)
        Me.Buttonwarning6.Name = "Buttonwarning6"
        Me.Buttonwarning6.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning6.TabIndex = 104
        Me.Buttonwarning6.Text = "!"
        Me.Buttonwarning6.UseVisualStyleBackColor = True
        Me.Buttonwarning6.Visible = False
        '
        'Buttonwarning7
        '
        Me.Buttonwarning7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning7.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning7.Location = New System.Drawing.Point(655, 226)
        Me.Buttonwarning7.Name = "Buttonwarning7"
        Me.Buttonwarning7.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning7.TabIndex = 105
        Me.Buttonwarning7.Text = "!"
        Me.Buttonwarning7.UseVisualStyleBackColor = True
        Me.Buttonwarning7.Visible = False
        '
        'Buttonwarning8
        '
        Me.Buttonwarning8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning8.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning8.Location = New System.Drawing.Point(655, 255)
        Me.Buttonwarning8.Name = "Buttonwarning8"
        Me.Buttonwarning8.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning8.TabIndex = 106
        Me.Buttonwarning8.Text = "!"
        Me.Buttonwarning8.UseVisualStyleBackColor = True
        Me.Buttonwarning8.Visible = False
        '
        'Buttonwarning9
        '
        Me.Buttonwarning9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Buttonwarning9.ForeColor = System.Drawing.Color.Red
        Me.Buttonwarning9.Location = New System.Drawing.Point(655, 284)
        Me.Buttonwarning9.Name = "Buttonwarning9"
        Me.Buttonwarning9.Size = New System.Drawing.Size(21, 23)
        Me.Buttonwarning9.TabIndex = 107
        Me.Buttonwarning9.Text = "!"
        Me.Buttonwarning9.UseVisualStyleBackColor = True
        Me.Buttonwarning9.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(537, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 109
        Me.Label7.Text = "Medium"
        '
        'ComboBoxmedium1
        '
        Me.ComboBoxmedium1.FormattingEnabled = True
        Me.ComboBoxmedium1.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium1.Location = New System.Drawing.Point(537, 52)
        Me.ComboBoxmedium1.Name = "ComboBoxmedium1"
        Me.ComboBoxmedium1.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium1.TabIndex = 110
        '
        'Button_usun2
        '
        Me.Button_usun2.Enabled = False
        Me.Button_usun2.Location = New System.Drawing.Point(605, 81)
        Me.Button_usun2.Name = "Button_usun2"
        Me.Button_usun2.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun2.TabIndex = 67
        Me.Button_usun2.Text = "Usuń"
        Me.Button_usun2.UseVisualStyleBackColor = True
        '
        'Button_usun3
        '
        Me.Button_usun3.Enabled = False
        Me.Button_usun3.Location = New System.Drawing.Point(605, 110)
        Me.Button_usun3.Name = "Button_usun3"
        Me.Button_usun3.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun3.TabIndex = 68
        Me.Button_usun3.Text = "Usuń"
        Me.Button_usun3.UseVisualStyleBackColor = True
        '
        'Button_usun4
        '
        Me.Button_usun4.Enabled = False
        Me.Button_usun4.Location = New System.Drawing.Point(605, 139)
        Me.Button_usun4.Name = "Button_usun4"
        Me.Button_usun4.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun4.TabIndex = 69
        Me.Button_usun4.Text = "Usuń"
        Me.Button_usun4.UseVisualStyleBackColor = True
        '
        'Button_usun5
        '
        Me.Button_usun5.Enabled = False
        Me.Button_usun5.Location = New System.Drawing.Point(605, 168)
        Me.Button_usun5.Name = "Button_usun5"
        Me.Button_usun5.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun5.TabIndex = 70
        Me.Button_usun5.Text = "Usuń"
        Me.Button_usun5.UseVisualStyleBackColor = True
        '
        'Button_usun6
        '
        Me.Button_usun6.Enabled = False
        Me.Button_usun6.Location = New System.Drawing.Point(605, 197)
        Me.Button_usun6.Name = "Button_usun6"
        Me.Button_usun6.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun6.TabIndex = 71
        Me.Button_usun6.Text = "Usuń"
        Me.Button_usun6.UseVisualStyleBackColor = True
        '
        'Button_usun7
        '
        Me.Button_usun7.Enabled = False
        Me.Button_usun7.Location = New System.Drawing.Point(605, 226)
        Me.Button_usun7.Name = "Button_usun7"
        Me.Button_usun7.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun7.TabIndex = 72
        Me.Button_usun7.Text = "Usuń"
        Me.Button_usun7.UseVisualStyleBackColor = True
        '
        'Button_usun8
        '
        Me.Button_usun8.Enabled = False
        Me.Button_usun8.Location = New System.Drawing.Point(605, 255)
        Me.Button_usun8.Name = "Button_usun8"
        Me.Button_usun8.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun8.TabIndex = 73
        Me.Button_usun8.Text = "Usuń"
        Me.Button_usun8.UseVisualStyleBackColor = True
        '
        'Button_usun9
        '
        Me.Button_usun9.Enabled = False
        Me.Button_usun9.Location = New System.Drawing.Point(605, 284)
        Me.Button_usun9.Name = "Button_usun9"
        Me.Button_usun9.Size = New System.Drawing.Size(42, 23)
        Me.Button_usun9.TabIndex = 64
        Me.Button_usun9.Text = "Usuń"
        Me.Button_usun9.UseVisualStyleBackColor = True
        '
        'ComboBoxmedium2
        '
        Me.ComboBoxmedium2.FormattingEnabled = True
        Me.ComboBoxmedium2.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium2.Location = New System.Drawing.Point(537, 81)
        Me.ComboBoxmedium2.Name = "ComboBoxmedium2"
        Me.ComboBoxmedium2.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium2.TabIndex = 111
        '
        'ComboBoxmedium3
        '
        Me.ComboBoxmedium3.FormattingEnabled = True
        Me.ComboBoxmedium3.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium3.Location = New System.Drawing.Point(537, 110)
        Me.ComboBoxmedium3.Name = "ComboBoxmedium3"
        Me.ComboBoxmedium3.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium3.TabIndex = 112
        '
        'ComboBoxmedium4
        '
        Me.ComboBoxmedium4.FormattingEnabled = True
        Me.ComboBoxmedium4.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium4.Location = New System.Drawing.Point(537, 139)
        Me.ComboBoxmedium4.Name = "ComboBoxmedium4"
        Me.ComboBoxmedium4.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium4.TabIndex = 113
        '
        'ComboBoxmedium5
        '
        Me.ComboBoxmedium5.FormattingEnabled = True
        Me.ComboBoxmedium5.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium5.Location = New System.Drawing.Point(537, 168)
        Me.ComboBoxmedium5.Name = "ComboBoxmedium5"
        Me.ComboBoxmedium5.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium5.TabIndex = 114
        '
        'ComboBoxmedium6
        '
        Me.ComboBoxmedium6.FormattingEnabled = True
        Me.ComboBoxmedium6.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium6.Location = New System.Drawing.Point(537, 197)
        Me.ComboBoxmedium6.Name = "ComboBoxmedium6"
        Me.ComboBoxmedium6.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium6.TabIndex = 115
        '
        'ComboBoxmedium7
        '
        Me.ComboBoxmedium7.FormattingEnabled = True
        Me.ComboBoxmedium7.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium7.Location = New System.Drawing.Point(537, 226)
        Me.ComboBoxmedium7.Name = "ComboBoxmedium7"
        Me.ComboBoxmedium7.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium7.TabIndex = 116
        '
        'ComboBoxmedium8
        '
        Me.ComboBoxmedium8.FormattingEnabled = True
        Me.ComboBoxmedium8.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium8.Location = New System.Drawing.Point(537, 255)
        Me.ComboBoxmedium8.Name = "ComboBoxmedium8"
        Me.ComboBoxmedium8.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium8.TabIndex = 117
        '
        'ComboBoxmedium9
        '
        Me.ComboBoxmedium9.FormattingEnabled = True
        Me.ComboBoxmedium9.Items.AddRange(New Object() {"USB", "SATA"})
        Me.ComboBoxmedium9.Location = New System.Drawing.Point(537, 284)
        Me.ComboBoxmedium9.Name = "ComboBoxmedium9"
        Me.ComboBoxmedium9.Size = New System.Drawing.Size(62, 21)
        Me.ComboBoxmedium9.TabIndex = 118
        '
        'label_status
        '
        Me.label_status.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label_status.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.label_status.Location = New System.Drawing.Point(23, 350)
        Me.label_status.Name = "label_status"
        Me.label_status.ReadOnly = True
        Me.label_status.Size = New System.Drawing.Size(243, 13)
        Me.label_status.TabIndex = 16
        Me.label_status.Text = "status log"
        '
        'miniuboot_bootmenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 380)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.label_status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(568, 410)
        Me.Name = "miniuboot_bootmenu"
        Me.Text = "Mini U-boot - Konfiguracja bootmenu"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ContextMenu_backup_restore2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
