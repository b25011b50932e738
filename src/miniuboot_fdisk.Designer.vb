<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class miniuboot_fdisk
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(miniuboot_fdisk))
        Me.label_status_log = New System.Windows.Forms.Label
        Me.ComboBox_dyski = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button_koniec = New System.Windows.Forms.Button
        Me.GroupBox_partycje = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.nazwa1 = New System.Windows.Forms.TextBox
        Me.nazwa2 = New System.Windows.Forms.TextBox
        Me.nazwa3 = New System.Windows.Forms.TextBox
        Me.nazwa4 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.typ_partycji1 = New System.Windows.Forms.ComboBox
        Me.typ_partycji2 = New System.Windows.Forms.ComboBox
        Me.typ_partycji3 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.rozmiar1 = New System.Windows.Forms.ComboBox
        Me.rozmiar2 = New System.Windows.Forms.ComboBox
        Me.rozmiar3 = New System.Windows.Forms.ComboBox
        Me.rozmiar4 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.typ_partycji4 = New System.Windows.Forms.ComboBox
        Me.Button_format_partycji1 = New System.Windows.Forms.Button
        Me.Button_rozpakuj_na_partycji1 = New System.Windows.Forms.Button
        Me.Button_format_partycji2 = New System.Windows.Forms.Button
        Me.Button_format_partycji3 = New System.Windows.Forms.Button
        Me.Button_format_partycji4 = New System.Windows.Forms.Button
        Me.Button_rozpakuj_na_partycji2 = New System.Windows.Forms.Button
        Me.Button_rozpakuj_na_partycji3 = New System.Windows.Forms.Button
        Me.Button_rozpakuj_na_partycji4 = New System.Windows.Forms.Button
        Me.Button_tworz_partycje_i_formatuj = New System.Windows.Forms.Button
        Me.GroupBox_partycje.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'label_status_log
        '
        Me.label_status_log.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label_status_log.AutoSize = True
        Me.label_status_log.Location = New System.Drawing.Point(12, 251)
        Me.label_status_log.Name = "label_status_log"
        Me.label_status_log.Size = New System.Drawing.Size(52, 13)
        Me.label_status_log.TabIndex = 0
        Me.label_status_log.Text = "status log"
        '
        'ComboBox_dyski
        '
        Me.ComboBox_dyski.FormattingEnabled = True
        Me.ComboBox_dyski.Location = New System.Drawing.Point(92, 13)
        Me.ComboBox_dyski.Name = "ComboBox_dyski"
        Me.ComboBox_dyski.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox_dyski.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Obsługa dysku:"
        '
        'Button_koniec
        '
        Me.Button_koniec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_koniec.ForeColor = System.Drawing.Color.Red
        Me.Button_koniec.Location = New System.Drawing.Point(422, 240)
        Me.Button_koniec.Name = "Button_koniec"
        Me.Button_koniec.Size = New System.Drawing.Size(48, 23)
        Me.Button_koniec.TabIndex = 3
        Me.Button_koniec.Text = "Koniec"
        Me.Button_koniec.UseVisualStyleBackColor = True
        '
        'GroupBox_partycje
        '
        Me.GroupBox_partycje.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox_partycje.Location = New System.Drawing.Point(12, 40)
        Me.GroupBox_partycje.Name = "GroupBox_partycje"
        Me.GroupBox_partycje.Size = New System.Drawing.Size(458, 176)
        Me.GroupBox_partycje.TabIndex = 6
        Me.GroupBox_partycje.TabStop = False
        Me.GroupBox_partycje.Text = "Parametry partycji:"
        Me.GroupBox_partycje.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 124.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa3, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.nazwa4, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.typ_partycji1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.typ_partycji2, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.typ_partycji3, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rozmiar1, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.rozmiar2, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.rozmiar3, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.rozmiar4, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.typ_partycji4, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_format_partycji1, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_rozpakuj_na_partycji1, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_format_partycji2, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_format_partycji3, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_format_partycji4, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_rozpakuj_na_partycji2, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_rozpakuj_na_partycji3, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_rozpakuj_na_partycji4, 4, 5)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(7, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(445, 146)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Etykieta"
        '
        'nazwa1
        '
        Me.nazwa1.Location = New System.Drawing.Point(3, 23)
        Me.nazwa1.MaxLength = 16
        Me.nazwa1.Name = "nazwa1"
        Me.nazwa1.ReadOnly = True
        Me.nazwa1.ShortcutsEnabled = False
        Me.nazwa1.Size = New System.Drawing.Size(94, 20)
        Me.nazwa1.TabIndex = 12
        Me.nazwa1.Text = "SWAP"
        '
        'nazwa2
        '
        Me.nazwa2.Location = New System.Drawing.Point(3, 52)
        Me.nazwa2.MaxLength = 16
        Me.nazwa2.Name = "nazwa2"
        Me.nazwa2.ReadOnly = True
        Me.nazwa2.ShortcutsEnabled = False
        Me.nazwa2.Size = New System.Drawing.Size(94, 20)
        Me.nazwa2.TabIndex = 13
        Me.nazwa2.Text = "MINI1"
        '
        'nazwa3
        '
        Me.nazwa3.Location = New System.Drawing.Point(3, 81)
        Me.nazwa3.MaxLength = 16
        Me.nazwa3.Name = "nazwa3"
        Me.nazwa3.ReadOnly = True
        Me.nazwa3.ShortcutsEnabled = False
        Me.nazwa3.Size = New System.Drawing.Size(94, 20)
        Me.nazwa3.TabIndex = 14
        Me.nazwa3.Text = "MINI2"
        '
        'nazwa4
        '
        Me.nazwa4.Location = New System.Drawing.Point(3, 110)
        Me.nazwa4.MaxLength = 16
        Me.nazwa4.Name = "nazwa4"
        Me.nazwa4.ReadOnly = True
        Me.nazwa4.ShortcutsEnabled = False
        Me.nazwa4.Size = New System.Drawing.Size(94, 20)
        Me.nazwa4.TabIndex = 15
        Me.nazwa4.Text = "MINI3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(103, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Typ"
        '
        'typ_partycji1
        '
        Me.typ_partycji1.Enabled = False
        Me.typ_partycji1.FormattingEnabled = True
        Me.typ_partycji1.Items.AddRange(New Object() {"EXT3", "EXT2", "FAT"})
        Me.typ_partycji1.Location = New System.Drawing.Point(103, 23)
        Me.typ_partycji1.Name = "typ_partycji1"
        Me.typ_partycji1.Size = New System.Drawing.Size(60, 21)
        Me.typ_partycji1.TabIndex = 22
        Me.typ_partycji1.Text = "FAT"
        '
        'typ_partycji2
        '
        Me.typ_partycji2.FormattingEnabled = True
        Me.typ_partycji2.Items.AddRange(New Object() {"EXT3", "EXT2", "FAT", "SWAP"})
        Me.typ_partycji2.Location = New System.Drawing.Point(103, 52)
        Me.typ_partycji2.Name = "typ_partycji2"
        Me.typ_partycji2.Size = New System.Drawing.Size(60, 21)
        Me.typ_partycji2.TabIndex = 23
        Me.typ_partycji2.Text = "EXT3"
        '
        'typ_partycji3
        '
        Me.typ_partycji3.FormattingEnabled = True
        Me.typ_partycji3.Items.AddRange(New Object() {"EXT3", "EXT2", "FAT", "SWAP"})
        Me.typ_partycji3.Location = New System.Drawing.Point(103, 81)
        Me.typ_partycji3.Name = "typ_partycji3"
        Me.typ_partycji3.Size = New System.Drawing.Size(60, 21)
        Me.typ_partycji3.TabIndex = 24
        Me.typ_partycji3.Text = "EXT3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(170, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "Rozmiar"
        '
        'rozmiar1
        '
        Me.rozmiar1.FormattingEnabled = True
        Me.rozmiar1.Items.AddRange(New Object() {"128MB", "196MB", "256MB", "384MB", "512MB", "768MB", "896MB", "1024MB", "2048MB", "3072MB", "4096MB", "5120MB", "6144MB", "7168MB", "8192MB"})
        Me.rozmiar1.Location = New System.Drawing.Point(170, 23)
        Me.rozmiar1.Name = "rozmiar1"
        Me.rozmiar1.Size = New System.Drawing.Size(74, 21)
        Me.rozmiar1.TabIndex = 32
        Me.rozmiar1.Text = "256MB"
        '
        'rozmiar2
        '
        Me.rozmiar2.FormattingEnabled = True
        Me.rozmiar2.Items.AddRange(New Object() {"128M", "196M", "256M", "384M", "512M", "768M", "896M"})
        Me.rozmiar2.Location = New System.Drawing.Point(170, 52)
        Me.rozmiar2.Name = "rozmiar2"
        Me.rozmiar2.Size = New System.Drawing.Size(74, 21)
        Me.rozmiar2.TabIndex = 33
        Me.rozmiar2.Text = "256MB"
        '
        'rozmiar3
        '
        Me.rozmiar3.FormattingEnabled = True
        Me.rozmiar3.Items.AddRange(New Object() {"128M", "196M", "256M", "384M", "512M", "768M", "896M"})
        Me.rozmiar3.Location = New System.Drawing.Point(170, 81)
        Me.rozmiar3.Name = "rozmiar3"
        Me.rozmiar3.Size = New System.Drawing.Size(74, 21)
        Me.rozmiar3.TabIndex = 34
        Me.rozmiar3.Text = "256MB"
        '
        'rozmiar4
        '
        Me.rozmiar4.FormattingEnabled = True
        Me.rozmiar4.Items.AddRange(New Object() {"128M", "196M", "256M", "384M", "512M", "768M", "896M", "reszta"})
        Me.rozmiar4.Location = New System.Drawing.Point(170, 110)
        Me.rozmiar4.Name = "rozmiar4"
        Me.rozmiar4.Size = New System.Drawing.Size(74, 21)
        Me.rozmiar4.TabIndex = 35
        Me.rozmiar4.Text = "256MB"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(257, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Akcje:"
        '
        'typ_partycji4
        '
        Me.typ_partycji4.FormattingEnabled = True
        Me.typ_partycji4.Items.AddRange(New Object() {"EXT3", "EXT2", "FAT", "SWAP"})
        Me.typ_partycji4.Location = New System.Drawing.Point(103, 110)
        Me.typ_partycji4.Name = "typ_partycji4"
        Me.typ_partycji4.Size = New System.Drawing.Size(60, 21)
        Me.typ_partycji4.TabIndex = 27
        Me.typ_partycji4.Text = "EXT3"
        '
        'Button_format_partycji1
        '
        Me.Button_format_partycji1.Enabled = False
        Me.Button_format_partycji1.Location = New System.Drawing.Point(257, 23)
        Me.Button_format_partycji1.Name = "Button_format_partycji1"
        Me.Button_format_partycji1.Size = New System.Drawing.Size(60, 23)
        Me.Button_format_partycji1.TabIndex = 58
        Me.Button_format_partycji1.Text = "Formatuj"
        Me.Button_format_partycji1.UseVisualStyleBackColor = True
        '
        'Button_rozpakuj_na_partycji1
        '
        Me.Button_rozpakuj_na_partycji1.Enabled = False
        Me.Button_rozpakuj_na_partycji1.Location = New System.Drawing.Point(324, 23)
        Me.Button_rozpakuj_na_partycji1.Name = "Button_rozpakuj_na_partycji1"
        Me.Button_rozpakuj_na_partycji1.Size = New System.Drawing.Size(91, 23)
        Me.Button_rozpakuj_na_partycji1.TabIndex = 59
        Me.Button_rozpakuj_na_partycji1.Text = "Rozpakuj image"
        Me.Button_rozpakuj_na_partycji1.UseVisualStyleBackColor = True
        Me.Button_rozpakuj_na_partycji1.Visible = False
        '
        'Button_format_partycji2
        '
        Me.Button_format_partycji2.Enabled = False
        Me.Button_format_partycji2.Location = New System.Drawing.Point(257, 52)
        Me.Button_format_partycji2.Name = "Button_format_partycji2"
        Me.Button_format_partycji2.Size = New System.Drawing.Size(61, 23)
        Me.Button_format_partycji2.TabIndex = 60
        Me.Button_format_partycji2.Text = "Formatuj"
        Me.Button_format_partycji2.UseVisualStyleBackColor = True
        '
        'Button_format_partycji3
        '
        Me.Button_format_partycji3.Enabled = False
        Me.Button_format_partycji3.Location = New System.Drawing.Point(257, 81)
        Me.Button_format_partycji3.Name = "Button_format_partycji3"
        Me.Button_format_partycji3.Size = New System.Drawing.Size(61, 23)
        Me.Button_format_partycji3.TabIndex = 61
        Me.Button_format_partycji3.Text = "Formatuj"
        Me.Button_format_partycji3.UseVisualStyleBackColor = True
        '
        'Button_format_partycji4
        '
        Me.Button_format_partycji4.Enabled = False
        Me.Button_format_partycji4.Location = New System.Drawing.Point(257, 110)
        Me.Button_format_partycji4.Name = "Button_format_partycji4"
        Me.Button_format_partycji4.Size = New System.Drawing.Size(61, 23)
        Me.Button_format_partycji4.TabIndex = 62
        Me.Button_format_partycji4.Text = "Formatuj"
        Me.Button_format_partycji4.UseVisualStyleBackColor = True
        '
        'Button_rozpakuj_na_partycji2
        '
        Me.Button_rozpakuj_na_partycji2.Enabled = False
        Me.Button_rozpakuj_na_partycji2.Location = New System.Drawing.Point(324, 52)
        Me.Button_rozpakuj_na_partycji2.Name = "Button_rozpakuj_na_partycji2"
        Me.Button_rozpakuj_na_partycji2.Size = New System.Drawing.Size(91, 23)
        Me.Button_rozpakuj_na_partycji2.TabIndex = 65
        Me.Button_rozpakuj_na_partycji2.Text = "Rozpakuj image"
        Me.Button_rozpakuj_na_partycji2.UseVisualStyleBackColor = True
        '
        'Button_rozpakuj_na_partycji3
        '
        Me.Button_rozpakuj_na_partycji3.Enabled = False
        Me.Button_rozpakuj_na_partycji3.Location = New System.Drawing.Point(324, 81)
        Me.Button_rozpakuj_na_partycji3.Name = "Button_rozpakuj_na_partycji3"
        Me.Button_rozpakuj_na_partycji3.Size = New System.Drawing.Size(91, 23)
        Me.Button_rozpakuj_na_partycji3.TabIndex = 66
        Me.Button_rozpakuj_na_partycji3.Text = "Rozpakuj image"
        Me.Button_rozpakuj_na_partycji3.UseVisualStyleBackColor = True
        '
        'Button_rozpakuj_na_partycji4
        '
        Me.Button_rozpakuj_na_partycji4.Enabled = False
        Me.Button_rozpakuj_na_partycji4.Location = New System.Drawing.Point(324, 110)
        Me.Button_rozpakuj_na_partycji4.Name = "Button_rozpakuj_na_partycji4"
        Me.Button_rozpakuj_na_partycji4.Size = New System.Drawing.Size(91, 23)
        Me.Button_rozpakuj_na_partycji4.TabIndex = 67
        Me.Button_rozpakuj_na_partycji4.Text = "Rozpakuj image"
        Me.Button_rozpakuj_na_partycji4.UseVisualStyleBackColor = True
        '
        'Button_tworz_partycje_i_formatuj
        '
        Me.Button_tworz_partycje_i_formatuj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_tworz_partycje_i_formatuj.Enabled = False
        Me.Button_tworz_partycje_i_formatuj.Location = New System.Drawing.Point(280, 240)
        Me.Button_tworz_partycje_i_formatuj.Name = "Button_tworz_partycje_i_formatuj"
        Me.Button_tworz_partycje_i_formatuj.Size = New System.Drawing.Size(136, 23)
        Me.Button_tworz_partycje_i_formatuj.TabIndex = 7
        Me.Button_tworz_partycje_i_formatuj.Text = "Załóż partycje i sformatuj"
        Me.Button_tworz_partycje_i_formatuj.UseVisualStyleBackColor = True
        '
        'miniuboot_fdisk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 273)
        Me.Controls.Add(Me.Button_tworz_partycje_i_formatuj)
        Me.Controls.Add(Me.GroupBox_partycje)
        Me.Controls.Add(Me.Button_koniec)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox_dyski)
        Me.Controls.Add(Me.label_status_log)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(498, 311)
        Me.Name = "miniuboot_fdisk"
        Me.Text = "Mini U-boot, Obsługa dysku i partycji"
        Me.GroupBox_partycje.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents label_status_log As System.Windows.Forms.Label
    Friend WithEvents ComboBox_dyski As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_koniec As System.Windows.Forms.Button
    Friend WithEvents GroupBox_partycje As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nazwa1 As System.Windows.Forms.TextBox
    Friend WithEvents nazwa2 As System.Windows.Forms.TextBox
    Friend WithEvents nazwa3 As System.Windows.Forms.TextBox
    Friend WithEvents nazwa4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents typ_partycji1 As System.Windows.Forms.ComboBox
    Friend WithEvents typ_partycji2 As System.Windows.Forms.ComboBox
    Friend WithEvents typ_partycji3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rozmiar2 As System.Windows.Forms.ComboBox
    Friend WithEvents rozmiar3 As System.Windows.Forms.ComboBox
    Friend WithEvents rozmiar4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents typ_partycji4 As System.Windows.Forms.ComboBox
    Friend WithEvents rozmiar1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button_format_partycji1 As System.Windows.Forms.Button
    Friend WithEvents Button_rozpakuj_na_partycji1 As System.Windows.Forms.Button
    Friend WithEvents Button_format_partycji2 As System.Windows.Forms.Button
    Friend WithEvents Button_format_partycji3 As System.Windows.Forms.Button
    Friend WithEvents Button_format_partycji4 As System.Windows.Forms.Button
    Friend WithEvents Button_rozpakuj_na_partycji2 As System.Windows.Forms.Button
    Friend WithEvents Button_rozpakuj_na_partycji3 As System.Windows.Forms.Button
    Friend WithEvents Button_rozpakuj_na_partycji4 As System.Windows.Forms.Button
    Friend WithEvents Button_tworz_partycje_i_formatuj As System.Windows.Forms.Button
End Class
