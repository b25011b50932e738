<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SCmini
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SCmini))
    Me.Buttonexit = New System.Windows.Forms.Button
    Me.TextBoxstatus = New System.Windows.Forms.TextBox
    Me.Button_instalacja = New System.Windows.Forms.Button
    Me.Button_advanced = New System.Windows.Forms.Button
    Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
    Me.Button_rozpakowanie_dystrybucji = New System.Windows.Forms.Button
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
    Me.Button_flash_neutrino = New System.Windows.Forms.Button
    Me.Button_dodatki = New System.Windows.Forms.Button
    Me.buttoninstalacja = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'Buttonexit
    '
    Me.Buttonexit.ForeColor = System.Drawing.Color.Red
    Me.Buttonexit.Location = New System.Drawing.Point(12, 156)
    Me.Buttonexit.Name = "Buttonexit"
    Me.Buttonexit.Size = New System.Drawing.Size(231, 23)
    Me.Buttonexit.TabIndex = 1
    Me.Buttonexit.Text = "Wyjście"
    Me.Buttonexit.UseVisualStyleBackColor = True
    '
    'TextBoxstatus
    '
    Me.TextBoxstatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TextBoxstatus.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TextBoxstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.TextBoxstatus.ForeColor = System.Drawing.Color.Red
    Me.TextBoxstatus.Location = New System.Drawing.Point(12, 192)
    Me.TextBoxstatus.MaxLength = 30
    Me.TextBoxstatus.Name = "TextBoxstatus"
    Me.TextBoxstatus.ReadOnly = True
    Me.TextBoxstatus.Size = New System.Drawing.Size(231, 13)
    Me.TextBoxstatus.TabIndex = 2
    Me.TextBoxstatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.TextBoxstatus.Visible = False
    '
    'Button_instalacja
    '
    Me.Button_instalacja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.Button_instalacja.ForeColor = System.Drawing.Color.Blue
    Me.Button_instalacja.Location = New System.Drawing.Point(12, 12)
    Me.Button_instalacja.Name = "Button_instalacja"
    Me.Button_instalacja.Size = New System.Drawing.Size(231, 23)
    Me.Button_instalacja.TabIndex = 4
    Me.Button_instalacja.Text = "Instalacja mini-uboot i Neutrino"
    Me.Button_instalacja.UseVisualStyleBackColor = True
    '
    'Button_advanced
    '
    Me.Button_advanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.Button_advanced.ForeColor = System.Drawing.Color.Red
    Me.Button_advanced.Location = New System.Drawing.Point(12, 127)
    Me.Button_advanced.Name = "Button_advanced"
    Me.Button_advanced.Size = New System.Drawing.Size(231, 23)
    Me.Button_advanced.TabIndex = 5
    Me.Button_advanced.Text = "Opcje zaawansowane"
    Me.Button_advanced.UseVisualStyleBackColor = True
    '
    'OpenFileDialog1
    '
    Me.OpenFileDialog1.FileName = "OpenFileDialog1"
    '
    'Button_rozpakowanie_dystrybucji
    '
    Me.Button_rozpakowanie_dystrybucji.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.Button_rozpakowanie_dystrybucji.ForeColor = System.Drawing.Color.Green
    Me.Button_rozpakowanie_dystrybucji.Location = New System.Drawing.Point(12, 69)
    Me.Button_rozpakowanie_dystrybucji.Name = "Button_rozpakowanie_dystrybucji"
    Me.Button_rozpakowanie_dystrybucji.Size = New System.Drawing.Size(231, 23)
    Me.Button_rozpakowanie_dystrybucji.TabIndex = 6
    Me.Button_rozpakowanie_dystrybucji.Text = "Rozpakuj E2/N na partycji MINIx"
    Me.Button_rozpakowanie_dystrybucji.UseVisualStyleBackColor = True
    '
    'SaveFileDialog1
    '
    '
    'Button_flash_neutrino
    '
    Me.Button_flash_neutrino.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.Button_flash_neutrino.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Button_flash_neutrino.Location = New System.Drawing.Point(12, 41)
    Me.Button_flash_neutrino.Name = "Button_flash_neutrino"
    Me.Button_flash_neutrino.Size = New System.Drawing.Size(231, 23)
    Me.Button_flash_neutrino.TabIndex = 7
    Me.Button_flash_neutrino.Text = "Wgraj nową wersję Neutrino do flasha"
    Me.Button_flash_neutrino.UseVisualStyleBackColor = True
    '
    'Button_dodatki
    '
    Me.Button_dodatki.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.Button_dodatki.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Button_dodatki.Location = New System.Drawing.Point(12, 98)
    Me.Button_dodatki.Name = "Button_dodatki"
    Me.Button_dodatki.Size = New System.Drawing.Size(231, 23)
    Me.Button_dodatki.TabIndex = 8
    Me.Button_dodatki.Text = "Obsługa dodatków do Neutrino"
    Me.Button_dodatki.UseVisualStyleBackColor = True
    '
    'buttoninstalacja
    '
    Me.buttoninstalacja.Enabled = False
    Me.buttoninstalacja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.buttoninstalacja.ForeColor = System.Drawing.Color.Green
    Me.buttoninstalacja.Location = New System.Drawing.Point(179, 12)
    Me.buttoninstalacja.Name = "buttoninstalacja"
    Me.buttoninstalacja.Size = New System.Drawing.Size(64, 23)
    Me.buttoninstalacja.TabIndex = 0
    Me.buttoninstalacja.Text = "Instalacja SoftUSB2 i E2/Neutrino"
    Me.buttoninstalacja.UseVisualStyleBackColor = True
    Me.buttoninstalacja.Visible = False
    '
    'SCmini
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(255, 222)
    Me.Controls.Add(Me.Button_dodatki)
    Me.Controls.Add(Me.Button_flash_neutrino)
    Me.Controls.Add(Me.Button_rozpakowanie_dystrybucji)
    Me.Controls.Add(Me.Button_advanced)
    Me.Controls.Add(Me.Button_instalacja)
    Me.Controls.Add(Me.TextBoxstatus)
    Me.Controls.Add(Me.Buttonexit)
    Me.Controls.Add(Me.buttoninstalacja)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "SCmini"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Instalator dla Mini U-boot ver.X"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Buttonexit As System.Windows.Forms.Button
  Friend WithEvents TextBoxstatus As System.Windows.Forms.TextBox
  Friend WithEvents Button_instalacja As System.Windows.Forms.Button
  Friend WithEvents Button_advanced As System.Windows.Forms.Button
  Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
  Friend WithEvents Button_rozpakowanie_dystrybucji As System.Windows.Forms.Button
  Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
  Friend WithEvents Button_flash_neutrino As System.Windows.Forms.Button
  Friend WithEvents Button_dodatki As System.Windows.Forms.Button
  Friend WithEvents buttoninstalacja As System.Windows.Forms.Button

End Class
