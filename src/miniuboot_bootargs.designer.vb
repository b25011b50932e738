<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class miniuboot_bootargs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(miniuboot_bootargs))
        Me.ListView_bootargs = New System.Windows.Forms.ListView()
        Me.Column_nazwa = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column_wartosc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TextBox_currentbootarg_wartosc = New System.Windows.Forms.TextBox()
        Me.TextBox_currentbootarg_nazwa = New System.Windows.Forms.TextBox()
        Me.Button_zapis_do_tunera = New System.Windows.Forms.Button()
        Me.Button_odczyt = New System.Windows.Forms.Button()
        Me.Button_zapis = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.clear_bootargs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.load_bootargs_from_file = New System.Windows.Forms.ToolStripMenuItem()
        Me.append_bootargs_from_file = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.save_bootargs_to_file = New System.Windows.Forms.ToolStripMenuItem()
        Me.save_selected_bootarg_to_file = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuconfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectTunerToolStriptunertype = New System.Windows.Forms.ToolStripMenuItem()
        Me.combo_boot_type = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView_bootargs
        '
        Me.ListView_bootargs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView_bootargs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Column_nazwa, Me.Column_wartosc})
        Me.ListView_bootargs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ListView_bootargs.FullRowSelect = True
        Me.ListView_bootargs.GridLines = True
        Me.ListView_bootargs.Location = New System.Drawing.Point(27, 28)
        Me.ListView_bootargs.MultiSelect = False
        Me.ListView_bootargs.Name = "ListView_bootargs"
        Me.ListView_bootargs.Size = New System.Drawing.Size(938, 468)
        Me.ListView_bootargs.TabIndex = 0
        Me.ListView_bootargs.UseCompatibleStateImageBehavior = False
        Me.ListView_bootargs.View = System.Windows.Forms.View.Details
        '
        'Column_nazwa
        '
        Me.Column_nazwa.Text = "Nazwa"
        Me.Column_nazwa.Width = 70
        '
        'Column_wartosc
        '
        Me.Column_wartosc.Text = "Wartość"
        Me.Column_wartosc.Width = 881
        '
        'TextBox_currentbootarg_wartosc
        '
        Me.TextBox_currentbootarg_wartosc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_currentbootarg_wartosc.Location = New System.Drawing.Point(140, 502)
        Me.TextBox_currentbootarg_wartosc.Multiline = True
        Me.TextBox_currentbootarg_wartosc.Name = "TextBox_currentbootarg_wartosc"
        Me.TextBox_currentbootarg_wartosc.Size = New System.Drawing.Size(825, 78)
        Me.TextBox_currentbootarg_wartosc.TabIndex = 1
        '
        'TextBox_currentbootarg_nazwa
        '
        Me.TextBox_currentbootarg_nazwa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox_currentbootarg_nazwa.Location = New System.Drawing.Point(27, 502)
        Me.TextBox_currentbootarg_nazwa.Name = "TextBox_currentbootarg_nazwa"
        Me.TextBox_currentbootarg_nazwa.Size = New System.Drawing.Size(107, 20)
        Me.TextBox_currentbootarg_nazwa.TabIndex = 2
        '
        'Button_zapis_do_tunera
        '
        Me.Button_zapis_do_tunera.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_zapis_do_tunera.ForeColor = System.Drawing.Color.Red
        Me.Button_zapis_do_tunera.Location = New System.Drawing.Point(27, 556)
        Me.Button_zapis_do_tunera.Name = "Button_zapis_do_tunera"
        Me.Button_zapis_do_tunera.Size = New System.Drawing.Size(107, 23)
        Me.Button_zapis_do_tunera.TabIndex = 3
        Me.Button_zapis_do_tunera.Text = "Wyślij do tunera"
        Me.Button_zapis_do_tunera.UseVisualStyleBackColor = True
        '
        'Button_odczyt
        '
        Me.Button_odczyt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_odczyt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button_odczyt.Location = New System.Drawing.Point(27, 527)
        Me.Button_odczyt.Name = "Button_odczyt"
        Me.Button_odczyt.Size = New System.Drawing.Size(48, 23)
        Me.Button_odczyt.TabIndex = 4
        Me.Button_odczyt.Text = "Odczyt"
        Me.Button_odczyt.UseVisualStyleBackColor = True
        '
        'Button_zapis
        '
        Me.Button_zapis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_zapis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button_zapis.Location = New System.Drawing.Point(81, 527)
        Me.Button_zapis.Name = "Button_zapis"
        Me.Button_zapis.Size = New System.Drawing.Size(53, 23)
        Me.Button_zapis.TabIndex = 5
        Me.Button_zapis.Text = "Zapis"
        Me.Button_zapis.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.clear_bootargs, Me.ToolStripSeparator2, Me.load_bootargs_from_file, Me.append_bootargs_from_file, Me.ToolStripSeparator1, Me.save_bootargs_to_file, Me.save_selected_bootarg_to_file, Me.ToolStripSeparator3, Me.ToolStripMenuconfig, Me.ToolStripSeparator4, Me.Help})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(262, 182)
        '
        'clear_bootargs
        '
        Me.clear_bootargs.Name = "clear_bootargs"
        Me.clear_bootargs.Size = New System.Drawing.Size(261, 22)
        Me.clear_bootargs.Text = "Clear bootargs list"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(258, 6)
        '
        'load_bootargs_from_file
        '
        Me.load_bootargs_from_file.Name = "load_bootargs_from_file"
        Me.load_bootargs_from_file.Size = New System.Drawing.Size(261, 22)
        Me.load_bootargs_from_file.Text = "Załaduj bootargs z pliku"
        '
        'append_bootargs_from_file
        '
        Me.append_bootargs_from_file.Name = "append_bootargs_from_file"
        Me.append_bootargs_from_file.Size = New System.Drawing.Size(261, 22)
        Me.append_bootargs_from_file.Text = "Dodaj bootargs z pliku"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(258, 6)
        '
        'save_bootargs_to_file
        '
        Me.save_bootargs_to_file.Name = "save_bootargs_to_file"
        Me.save_bootargs_to_file.Size = New System.Drawing.Size(261, 22)
        Me.save_bootargs_to_file.Text = "Zapisz bootargs do pliku"
        '
        'save_selected_bootarg_to_file
        '
        Me.save_selected_bootarg_to_file.Name = "save_selected_bootarg_to_file"
        Me.save_selected_bootarg_to_file.Size = New System.Drawing.Size(261, 22)
        Me.save_selected_bootarg_to_file.Text = "Zapisz zaznaczony bootarg do pliku"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(258, 6)
        '
        'ToolStripMenuconfig
        '
        Me.ToolStripMenuconfig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectTunerToolStriptunertype, Me.combo_boot_type, Me.ToolStripSeparator5})
        Me.ToolStripMenuconfig.Name = "ToolStripMenuconfig"
        Me.ToolStripMenuconfig.Size = New System.Drawing.Size(261, 22)
        Me.ToolStripMenuconfig.Text = "Konfiguracja"
        '
        'SelectTunerToolStriptunertype
        '
        Me.SelectTunerToolStriptunertype.Enabled = False
        Me.SelectTunerToolStriptunertype.Name = "SelectTunerToolStriptunertype"
        Me.SelectTunerToolStriptunertype.Size = New System.Drawing.Size(181, 22)
        Me.SelectTunerToolStriptunertype.Text = "Typ tunera"
        '
        'combo_boot_type
        '
        Me.combo_boot_type.Items.AddRange(New Object() {"Kathrein - Neutrino", "Kathrein - pvr", "HD_PVR", "av700"})
        Me.combo_boot_type.Name = "combo_boot_type"
        Me.combo_boot_type.Size = New System.Drawing.Size(121, 23)
        Me.combo_boot_type.Text = "Automatycznie"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(178, 6)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(258, 6)
        '
        'Help
        '
        Me.Help.Name = "Help"
        Me.Help.Size = New System.Drawing.Size(261, 22)
        Me.Help.Text = "Pomoc"
        '
        'miniuboot_bootargs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(993, 585)
        Me.Controls.Add(Me.Button_zapis)
        Me.Controls.Add(Me.Button_odczyt)
        Me.Controls.Add(Me.Button_zapis_do_tunera)
        Me.Controls.Add(Me.TextBox_currentbootarg_nazwa)
        Me.Controls.Add(Me.TextBox_currentbootarg_wartosc)
        Me.Controls.Add(Me.ListView_bootargs)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "miniuboot_bootargs"
        Me.Text = "Edytor Bootargs:"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView_bootargs As System.Windows.Forms.ListView
    Friend WithEvents Column_nazwa As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column_wartosc As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBox_currentbootarg_wartosc As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_currentbootarg_nazwa As System.Windows.Forms.TextBox
    Friend WithEvents Button_zapis_do_tunera As System.Windows.Forms.Button
    Friend WithEvents Button_odczyt As System.Windows.Forms.Button
    Friend WithEvents Button_zapis As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents load_bootargs_from_file As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents append_bootargs_from_file As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents save_bootargs_to_file As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents save_selected_bootarg_to_file As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clear_bootargs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuconfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents combo_boot_type As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents SelectTunerToolStriptunertype As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
End Class
