<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class miniuboot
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(miniuboot))
        Me.Button_telnet = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button_tworz_partycje = New System.Windows.Forms.Button()
        Me.Button_zarzadzaj_softami = New System.Windows.Forms.Button()
        Me.Button_wl_wyl = New System.Windows.Forms.Button()
        Me.Label_status = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button_backup = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button_telnet
        '
        Me.Button_telnet.ForeColor = System.Drawing.Color.Green
        Me.Button_telnet.Location = New System.Drawing.Point(12, 99)
        Me.Button_telnet.Name = "Button_telnet"
        Me.Button_telnet.Size = New System.Drawing.Size(260, 23)
        Me.Button_telnet.TabIndex = 0
        Me.Button_telnet.Text = "Telnet"
        Me.Button_telnet.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Red
        Me.Button2.Location = New System.Drawing.Point(12, 186)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(260, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Koniec"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button_tworz_partycje
        '
        Me.Button_tworz_partycje.Location = New System.Drawing.Point(12, 41)
        Me.Button_tworz_partycje.Name = "Button_tworz_partycje"
        Me.Button_tworz_partycje.Size = New System.Drawing.Size(260, 23)
        Me.Button_tworz_partycje.TabIndex = 2
        Me.Button_tworz_partycje.Text = "Obsługa dysku i partycji"
        Me.Button_tworz_partycje.UseVisualStyleBackColor = True
        '
        'Button_zarzadzaj_softami
        '
        Me.Button_zarzadzaj_softami.Location = New System.Drawing.Point(12, 70)
        Me.Button_zarzadzaj_softami.Name = "Button_zarzadzaj_softami"
        Me.Button_zarzadzaj_softami.Size = New System.Drawing.Size(260, 23)
        Me.Button_zarzadzaj_softami.TabIndex = 3
        Me.Button_zarzadzaj_softami.Text = "Zarządzanie bootmenu"
        Me.Button_zarzadzaj_softami.UseVisualStyleBackColor = True
        '
        'Button_wl_wyl
        '
        Me.Button_wl_wyl.Location = New System.Drawing.Point(12, 12)
        Me.Button_wl_wyl.Name = "Button_wl_wyl"
        Me.Button_wl_wyl.Size = New System.Drawing.Size(260, 23)
        Me.Button_wl_wyl.TabIndex = 4
        Me.Button_wl_wyl.Text = "Włącz/Wyłącz mini uboot..."
        Me.Button_wl_wyl.UseVisualStyleBackColor = True
        '
        'Label_status
        '
        Me.Label_status.AutoSize = True
        Me.Label_status.Location = New System.Drawing.Point(9, 225)
        Me.Label_status.Name = "Label_status"
        Me.Label_status.Size = New System.Drawing.Size(259, 13)
        Me.Label_status.TabIndex = 5
        Me.Label_status.Text = "Na podstawie MPI 1,9. Podziękowania dla twórców!!!"
        '
        'Button3
        '
        Me.Button3.ForeColor = System.Drawing.Color.Olive
        Me.Button3.Location = New System.Drawing.Point(12, 128)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(260, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "Robótki ręczne w u-boocie (można ubić tuner)"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button_backup
        '
        Me.Button_backup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button_backup.Location = New System.Drawing.Point(12, 157)
        Me.Button_backup.Name = "Button_backup"
        Me.Button_backup.Size = New System.Drawing.Size(260, 23)
        Me.Button_backup.TabIndex = 7
        Me.Button_backup.Text = "Kopia softu z Flash-a"
        Me.Button_backup.UseVisualStyleBackColor = True
        '
        'miniuboot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 247)
        Me.Controls.Add(Me.Button_backup)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label_status)
        Me.Controls.Add(Me.Button_wl_wyl)
        Me.Controls.Add(Me.Button_zarzadzaj_softami)
        Me.Controls.Add(Me.Button_tworz_partycje)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button_telnet)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "miniuboot"
        Me.Text = "Obsługa mini uboot"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_telnet As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button_tworz_partycje As System.Windows.Forms.Button
    Friend WithEvents Button_zarzadzaj_softami As System.Windows.Forms.Button
    Friend WithEvents Button_wl_wyl As System.Windows.Forms.Button
    Friend WithEvents Label_status As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button_backup As System.Windows.Forms.Button
End Class
