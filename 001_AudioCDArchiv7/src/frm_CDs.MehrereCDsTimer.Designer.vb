Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region "Designer Code"
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart8()
        Me.btn_2CDs_PlayJukebox.ImageLarge = My.Resources.Resources.Jukebox_48
        Me.btn_2CDs_PlayJukebox.Name = "btn_2CDs_PlayJukebox"
        Me.btn_2CDs_Geraet.Image = My.Resources.Resources.iPhone_als_Icon_32
        Me.btn_2CDs_Geraet.ImageLarge = My.Resources.Resources.iPhone_als_Icon_48
        Me.btn_2CDs_Geraet.Name = "btn_2CDs_Geraet"
        Me.btn_2CDs_Brennen.Image = My.Resources.Resources.Brennen_32
        Me.btn_2CDs_Brennen.ImageLarge = My.Resources.Resources.Brennen_48
        Me.btn_2CDs_Brennen.Name = "btn_2CDs_Brennen"
        Me.btn_2CDs_iTunes.Image = My.Resources.Resources.iTunes_32
        Me.btn_2CDs_iTunes.ImageLarge = My.Resources.Resources.iTunes_48
        Me.btn_2CDs_iTunes.Name = "btn_2CDs_iTunes"
        Me.btn_2CDs_WMP.Image = My.Resources.Resources.Windows_Media_Player_32
        Me.btn_2CDs_WMP.ImageLarge = My.Resources.Resources.Windows_Media_Player_48
        Me.btn_2CDs_WMP.Name = "btn_2CDs_WMP"
        Me.btn_2CDs_Export.Image = My.Resources.Resources.MP3_Datei_32
        Me.btn_2CDs_Export.ImageLarge = My.Resources.Resources.MP3_Datei_48
        Me.btn_2CDs_Export.Name = "btn_2CDs_Export"
        Me.btn_2CDs_MusikLoeschen.Image = My.Resources.Resources.Loeschen_Musikdateien_32
        Me.btn_2CDs_MusikLoeschen.ImageLarge = My.Resources.Resources.Loeschen_Musikdateien_48
        Me.btn_2CDs_MusikLoeschen.Name = "btn_2CDs_MusikLoeschen"
        Me.btn_2CDs_CDsLoeschen.Image = My.Resources.Resources.Loeschen_CD_32
        Me.btn_2CDs_CDsLoeschen.ImageLarge = My.Resources.Resources.Loeschen_CD_48
        Me.btn_2CDs_CDsLoeschen.Name = "btn_2CDs_CDsLoeschen"
        'Panel4
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.LabelX2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(732, 196)
        Me.Panel4.TabIndex = 2
        'LabelX2
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(48, 20)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(188, 40)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "Mehrere CD's ausgewählt"
        'TabItem_MehrereCDs
        Me.TabItem_MehrereCDs.AttachedControl = Me.TabControlPanel2
        Me.TabItem_MehrereCDs.Name = "TabItem_MehrereCDs"
        Me.TabItem_MehrereCDs.Text = "Mehrere"
        'LabelItem4
        Me.LabelItem4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LabelItem4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItem4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelItem4.Name = "LabelItem4"
        Me.LabelItem4.Text = "Automatisches Scrollen:"
        'LabelItem5
        Me.LabelItem5.Name = "LabelItem5"
        Me.LabelItem5.Text = "Scrollen starten nach:"
        Me.LabelItem5.Width = 120
        'LabelItem6
        Me.LabelItem6.Name = "LabelItem6"
        Me.LabelItem6.Text = "Sekunden"
        'LabelItem8
        Me.LabelItem8.Name = "LabelItem8"
        Me.LabelItem8.Width = 120
        'tmr_WatchPlayAllg
        Me.tmr_WatchPlayAllg.Interval = 33
        'Panel_unsichtbar
        Me.Panel_unsichtbar.Controls.Add(Me.MaskedTextBox1)
        Me.Panel_unsichtbar.Location = New System.Drawing.Point(48, 72)
        Me.Panel_unsichtbar.Name = "Panel_unsichtbar"
        Me.Panel_unsichtbar.Size = New System.Drawing.Size(200, 100)
        Me.Panel_unsichtbar.TabIndex = 12
        Me.Panel_unsichtbar.Visible = False
        'MaskedTextBox1
        Me.MaskedTextBox1.AntiAlias = True
        Me.MaskedTextBox1.BackgroundStyle.Class = "TextBoxBorder"
        Me.MaskedTextBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MaskedTextBox1.BeepOnError = True
        Me.MaskedTextBox1.Location = New System.Drawing.Point(16, 52)
        Me.MaskedTextBox1.Mask = "##0:00"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(48, 23)
        Me.MaskedTextBox1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.MaskedTextBox1.TabIndex = 9
        Me.MaskedTextBox1.Text = ""
        Me.MaskedTextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'SuperTooltip1
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray)
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(250, 16)
        'tmr_WatchPlayInfo1
        Me.tmr_WatchPlayInfo1.Interval = 33
        'tmr_AenderungenTimeOut
        Me.tmr_AenderungenTimeOut.Interval = 1000
        'TextControl1
        Me.TextControl1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextControl1.Location = New System.Drawing.Point(300, 164)
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.PageMargins.Bottom = 79.03R
        Me.TextControl1.PageMargins.Left = 79.03R
        Me.TextControl1.PageMargins.Right = 79.03R
        Me.TextControl1.PageMargins.Top = 79.03R
        Me.TextControl1.Size = New System.Drawing.Size(200, 200)
        Me.TextControl1.TabIndex = 13
        Me.TextControl1.Text = "TextControl1"
        'tmr_chkRibinSZ
        Me.tmr_chkRibinSZ.Interval = 10
        'Highlighter1
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        'StyleManager1
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        'frm_CDs
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1292, 769)
        Me.ControlBox = False
        Me.Controls.Add(Me.TextControl1)
        Me.Controls.Add(Me.RibbonBarMergeContainer1)
        Me.Controls.Add(Me.Panel_unsichtbar)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.AudioDjStudio1)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.Panel_CDs)
        Me.Controls.Add(Me.SplitterV1)
        Me.Controls.Add(Me.Panel_Kategorien)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_CDs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.RibbonBarMergeContainer1.ResumeLayout(False)
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_FullTitleList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Kategorien.ResumeLayout(False)
        CType(Me.Tree_Kategorien, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar_Kate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_CDs.ResumeLayout(False)
        Me.Panel_Schnellzugriff.ResumeLayout(False)
        Me.RibbonBar_Schnellsuche.ResumeLayout(False)
        CType(Me.Bar_CDs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel_Info1_Lyric.ResumeLayout(False)
        Me.Panel_LyricEdit.ResumeLayout(False)
        Me.Panel_LyricEdit2.ResumeLayout(False)
        CType(Me.num_Info1_StartScroll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_Info1_MedImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Info1_Spectrum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_DoubleBuffered1.ResumeLayout(False)
        CType(Me.num_Info1_Nummer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel7.ResumeLayout(False)
        CType(Me.BubbleBar3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.Panel_Ausgeliehen.ResumeLayout(False)
        Me.TableLayoutPanel_DoubleBuffered4.ResumeLayout(False)
        CType(Me.dtp_Ausleih_Datum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtp_Ausleih_Rueckgabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Verliehen.ResumeLayout(False)
        Me.TableLayoutPanel_DoubleBuffered3.ResumeLayout(False)
        CType(Me.dtp_Verleih_Datum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtp_Verleih_Rueckgabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel5.ResumeLayout(False)
        Me.TableLayoutPanel_DoubleBuffered2.ResumeLayout(False)
        CType(Me.num_Info2_Jahr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_Info2_Kaufpreis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel_Allg_Player.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel_Allg_Lyric.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.pic_Allg_VU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BubbleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.Grid_Allg_Titel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel2.ResumeLayout(False)
        CType(Me.BubbleBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel_unsichtbar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
