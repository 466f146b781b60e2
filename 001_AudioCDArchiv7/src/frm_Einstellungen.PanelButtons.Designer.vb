Partial Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    'WICHTIG: Der folgende Code ist für den Windows Form-Designer erforderlich.
    'Er kann mit dem Windows Form-Designer geändert werden.  
    'Das Bearbeiten im Quellcode-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Einstellungen))
        Me.btn_DBOpt.Size = New System.Drawing.Size(236, 48)
        Me.btn_DBOpt.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btn_DBOpt.TabIndex = 2
        Me.btn_DBOpt.Text = "Datenbank reorganisieren"
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel8.Controls.Add(Me.LabelX8)
        Me.Panel8.Controls.Add(Me.PictureBox8)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(1, 1)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(650, 32)
        Me.Panel8.TabIndex = 1
        Me.LabelX8.BackColor = System.Drawing.Color.Transparent
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX8.ForeColor = System.Drawing.Color.Black
        Me.LabelX8.Location = New System.Drawing.Point(40, 4)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(604, 24)
        Me.LabelX8.TabIndex = 1
        Me.LabelX8.Text = "Datenbank"
        Me.PictureBox8.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox8.Image = My.Resources.Resources.Opt_Datenbank_24
        Me.PictureBox8.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 0
        Me.PictureBox8.TabStop = False
        Me.TabItem_DB.AttachedControl = Me.TabControlPanel7
        Me.TabItem_DB.Name = "TabItem_DB"
        Me.TabItem_DB.Text = "DB"
        Me.btn_OK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_OK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_OK.FocusCuesEnabled = False
        Me.btn_OK.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OK.Location = New System.Drawing.Point(4, 4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(96, 28)
        Me.btn_OK.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btn_OK.TabIndex = 3
        Me.btn_OK.Text = "OK"
        Me.btn_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Abbrechen.FocusCuesEnabled = False
        Me.btn_Abbrechen.Location = New System.Drawing.Point(112, 4)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(96, 28)
        Me.btn_Abbrechen.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btn_Abbrechen.TabIndex = 4
        Me.btn_Abbrechen.Text = "Abbrechen"
        Me.btn_Uebernehmen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Uebernehmen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Uebernehmen.FocusCuesEnabled = False
        Me.btn_Uebernehmen.Location = New System.Drawing.Point(220, 4)
        Me.btn_Uebernehmen.Name = "btn_Uebernehmen"
        Me.btn_Uebernehmen.Size = New System.Drawing.Size(96, 28)
        Me.btn_Uebernehmen.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btn_Uebernehmen.TabIndex = 5
        Me.btn_Uebernehmen.Text = "Übernehmen"
        Me.Panel_Buttons.Controls.Add(Me.btn_OK)
        Me.Panel_Buttons.Controls.Add(Me.btn_Uebernehmen)
        Me.Panel_Buttons.Controls.Add(Me.btn_Abbrechen)
        Me.Panel_Buttons.Location = New System.Drawing.Point(524, 508)
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_Buttons.Size = New System.Drawing.Size(324, 40)
        Me.Panel_Buttons.TabIndex = 6
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.DelayTooltipHideDuration = 200
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        Me.SuperTooltip1.PositionBelowControl = False
        Me.chk_BereicheOffenHalten.BackColor = System.Drawing.Color.Transparent
        Me.chk_BereicheOffenHalten.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_BereicheOffenHalten.FocusCuesEnabled = False
        Me.chk_BereicheOffenHalten.Location = New System.Drawing.Point(48, 172)
        Me.chk_BereicheOffenHalten.Name = "chk_BereicheOffenHalten"
        Me.chk_BereicheOffenHalten.Size = New System.Drawing.Size(444, 24)
        Me.chk_BereicheOffenHalten.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chk_BereicheOffenHalten.TabIndex = 12
        Me.chk_BereicheOffenHalten.Text = "Beim Wechseln der Bereiche diese nicht schließen."
        Me.chk_BereicheOffenHalten.TextColor = System.Drawing.Color.Black
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(859, 550)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel_Buttons)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ItemPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Einstellungen"
        Me.Text = "Einstellungen"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControlPanel10.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel12.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel13.ResumeLayout(False)
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel6.ResumeLayout(False)
        CType(Me.num_PMWallpaper_Sekunden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel18.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel9.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel7.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Buttons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
