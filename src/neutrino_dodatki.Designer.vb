<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class neutrino_dodatki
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
        Me.ComboBox_wybor_dodatku = New System.Windows.Forms.ComboBox
        Me.Button_instalacja = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SuspendLayout()
        '
        'ComboBox_wybor_dodatku
        '
        Me.ComboBox_wybor_dodatku.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_wybor_dodatku.FormattingEnabled = True
        Me.ComboBox_wybor_dodatku.Items.AddRange(New Object() {"Inicjalizacja EMU dla FLASH", "Inicjalizacja EMU dla USB", "Instalacja białych ikon nadawców", "Instalacja czarnych ikon nadawców", "Instalacja dodatkowych modułów *.ko", "Instalacja Menedżera plików - TuxBox Commander", "Instalacja serwera SAMBA w katalogu /hdd", "Instalacja skryptu rapidshare download w katalogu /hdd", "Instalacja wtyczki zmiany formatu ekranu pod żółtym klawiszem", "Usunięcie ikon nadawców", "Usunięcie niewykorzystywanych modułów *.ko", "Wgranie najnowszej listy kanałów HB&Astra", "Wyłącz wyświetlanie ikony kluczyka na liście programów", "Wyłącz sprawdzanie systemu plików przy starcie (Niezalecane)", "Zmiana z HDMI na SCART"})
        Me.ComboBox_wybor_dodatku.Location = New System.Drawing.Point(13, 13)
        Me.ComboBox_wybor_dodatku.Name = "ComboBox_wybor_dodatku"
        Me.ComboBox_wybor_dodatku.Size = New System.Drawing.Size(303, 21)
        Me.ComboBox_wybor_dodatku.TabIndex = 0
        Me.ComboBox_wybor_dodatku.Text = "--Wybierz dodatek--"
        '
        'Button_instalacja
        '
        Me.Button_instalacja.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_instalacja.Location = New System.Drawing.Point(225, 98)
        Me.Button_instalacja.Name = "Button_instalacja"
        Me.Button_instalacja.Size = New System.Drawing.Size(91, 23)
        Me.Button_instalacja.TabIndex = 1
        Me.Button_instalacja.Text = "Wykonaj akcję"
        Me.Button_instalacja.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(328, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'neutrino_dodatki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 133)
        Me.Controls.Add(Me.Button_instalacja)
        Me.Controls.Add(Me.ComboBox_wybor_dodatku)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "neutrino_dodatki"
        Me.Text = "Zarządzanie dodatkami:"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox_wybor_dodatku As System.Windows.Forms.ComboBox
    Friend WithEvents Button_instalacja As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
End Class
