Partial Class frm_iTunes
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.PaddingLeft = 8
        Me.LabelX13.Size = New System.Drawing.Size(450, 24)
        Me.LabelX13.TabIndex = 0
        Me.LabelX13.Text = "Liste laden..."
        '
        'Panel_VieleLoeschen
        '
        Me.Panel_VieleLoeschen.BackColor = System.Drawing.Color.Salmon
        Me.Panel_VieleLoeschen.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_VieleLoeschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_VieleLoeschen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_VieleLoeschen.Controls.Add(Me.ReflectionImage2)
        Me.Panel_VieleLoeschen.Controls.Add(Me.LabelX14)
        Me.Panel_VieleLoeschen.Controls.Add(Me.ProgressBar_Loeschen)
        Me.Panel_VieleLoeschen.Controls.Add(Me.LabelX15)
        Me.Panel_VieleLoeschen.Location = New System.Drawing.Point(339, 308)
        Me.Panel_VieleLoeschen.Name = "Panel_VieleLoeschen"
        Me.Panel_VieleLoeschen.Size = New System.Drawing.Size(452, 155)
        Me.Panel_VieleLoeschen.TabIndex = 19
        Me.Panel_VieleLoeschen.Visible = False
        '
        'ReflectionImage2
        '
        Me.ReflectionImage2.BackColor = System.Drawing.Color.Transparent
        Me.ReflectionImage2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage2.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage2.Image = My.Resources.Resources.Loeschen_32
        Me.ReflectionImage2.Location = New System.Drawing.Point(24, 36)
        Me.ReflectionImage2.Name = "ReflectionImage2"
        Me.ReflectionImage2.Size = New System.Drawing.Size(44, 64)
        Me.ReflectionImage2.TabIndex = 3
        '
        'LabelX14
        '
        Me.LabelX14.BackColor = System.Drawing.Color.Transparent
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.ForeColor = System.Drawing.Color.Black
        Me.LabelX14.Location = New System.Drawing.Point(100, 44)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(300, 48)
        Me.LabelX14.TabIndex = 2
        Me.LabelX14.Text = "Liste mit x Songs wird geladen, haben Sie einen Moment Geduld..."
        Me.LabelX14.WordWrap = True
        '
        'ProgressBar_Loeschen
        '
        Me.ProgressBar_Loeschen.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar_Loeschen.FocusCuesEnabled = False
        Me.ProgressBar_Loeschen.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBar_Loeschen.Name = "ProgressBar_Loeschen"
        Me.ProgressBar_Loeschen.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar_Loeschen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ProgressBar_Loeschen.TabIndex = 1
        Me.ProgressBar_Loeschen.TextVisible = True
        '
        'LabelX15
        '
        Me.LabelX15.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LabelX15.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX15.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX15.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX15.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX15.Location = New System.Drawing.Point(0, 0)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.PaddingLeft = 8
        Me.LabelX15.Size = New System.Drawing.Size(450, 24)
        Me.LabelX15.TabIndex = 0
        Me.LabelX15.Text = "Dateien werden entfernt..."
        '
        'Panel_AenderungenUebernehmen
        '
        Me.Panel_AenderungenUebernehmen.BackColor = System.Drawing.Color.Khaki
        Me.Panel_AenderungenUebernehmen.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_AenderungenUebernehmen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_AenderungenUebernehmen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.ReflectionImage4)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.LabelX17)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.ProgressBar3)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.LabelX18)
        Me.Panel_AenderungenUebernehmen.Location = New System.Drawing.Point(656, 228)
        Me.Panel_AenderungenUebernehmen.Name = "Panel_AenderungenUebernehmen"
        Me.Panel_AenderungenUebernehmen.Size = New System.Drawing.Size(452, 155)
        Me.Panel_AenderungenUebernehmen.TabIndex = 21
        Me.Panel_AenderungenUebernehmen.Visible = False
        '
        'ReflectionImage4
        '
        Me.ReflectionImage4.BackColor = System.Drawing.Color.Transparent
        Me.ReflectionImage4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage4.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage4.Image = My.Resources.Resources.MP3_Datei_32
        Me.ReflectionImage4.Location = New System.Drawing.Point(24, 36)
        Me.ReflectionImage4.Name = "ReflectionImage4"
        Me.ReflectionImage4.Size = New System.Drawing.Size(44, 64)
        Me.ReflectionImage4.TabIndex = 3
        '
        'LabelX17
        '
        Me.LabelX17.BackColor = System.Drawing.Color.Transparent
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.ForeColor = System.Drawing.Color.Black
        Me.LabelX17.Location = New System.Drawing.Point(100, 44)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(300, 48)
        Me.LabelX17.TabIndex = 2
        Me.LabelX17.Text = "Änderungen werden auf Dateien angewendet, haben Sie einen Moment Geduld..."
        Me.LabelX17.WordWrap = True
        '
        'ProgressBar3
        '
        Me.ProgressBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar3.FocusCuesEnabled = False
        Me.ProgressBar3.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ProgressBar3.TabIndex = 1
        Me.ProgressBar3.TextVisible = True
        '
        'LabelX18
        '
        Me.LabelX18.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LabelX18.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX18.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX18.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX18.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX18.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX18.Location = New System.Drawing.Point(0, 0)
        Me.LabelX18.Name = "LabelX18"
        Me.LabelX18.PaddingLeft = 8
        Me.LabelX18.Size = New System.Drawing.Size(450, 24)
        Me.LabelX18.TabIndex = 0
        Me.LabelX18.Text = "Änderungen werden übernommen..."
        '
        'tmr_GridSelChange
        '
        Me.tmr_GridSelChange.Interval = 10
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'frm_iTunes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1279, 944)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel_AenderungenUebernehmen)
        Me.Controls.Add(Me.Panel_LangeListeLaden)
        Me.Controls.Add(Me.Panel_VieleLoeschen)
        Me.Controls.Add(Me.RibbonBarMergeContainer1)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.Panel_iTunesFehler)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.ExpandableSplitter2)
        Me.Controls.Add(Me.ExpandablePanel_ID3Tag)
        Me.Controls.Add(Me.Panel_Player)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.Panel_Filter)
        Me.Controls.Add(Me.Panel_Top)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_iTunes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.RibbonBarMergeContainer1.ResumeLayout(False)
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Top.ResumeLayout(False)
        Me.RibbonBar_Suchhintergrund.ResumeLayout(False)
        CType(Me.pic_VU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Filter.ResumeLayout(False)
        CType(Me.Tree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Player.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel_Info1_Lyric.ResumeLayout(False)
        Me.Panel_LyricEdit.ResumeLayout(False)
        Me.Panel_LyricEdit2.ResumeLayout(False)
        CType(Me.num_Info1_StartScroll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_Info1_MedImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Spectrum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.ExpandablePanel_ID3Tag.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.num_Tag_Jahr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_Tag_Track, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_MehrfachTag.ResumeLayout(False)
        Me.Panel_EinzelTag.ResumeLayout(False)
        Me.Panel_BildEdit.ResumeLayout(False)
        CType(Me.BubbleBar3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel_Tag_Uebernehmen.ResumeLayout(False)
        CType(Me.img_Tag_Cover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_iTunesFehler.ResumeLayout(False)
        Me.Panel_LangeListeLaden.ResumeLayout(False)
        Me.Panel_VieleLoeschen.ResumeLayout(False)
        Me.Panel_AenderungenUebernehmen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
