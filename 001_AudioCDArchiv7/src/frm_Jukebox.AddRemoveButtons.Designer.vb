Partial Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.ReflectionImage1.TabIndex = 3
        '
        'LabelX12
        '
        Me.LabelX12.BackColor = System.Drawing.Color.Transparent
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.ForeColor = System.Drawing.Color.Black
        Me.LabelX12.Location = New System.Drawing.Point(100, 44)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(300, 48)
        Me.LabelX12.TabIndex = 2
        Me.LabelX12.Text = "Liste mit x Songs wird geladen, haben Sie einen Moment Geduld..."
        Me.LabelX12.WordWrap = True
        '
        'ProgressBar2
        '
        Me.ProgressBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar2.FocusCuesEnabled = False
        Me.ProgressBar2.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar2.TabIndex = 1
        Me.ProgressBar2.TextVisible = True
        '
        'LabelX11
        '
        Me.LabelX11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LabelX11.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.[Single]
        Me.LabelX11.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX11.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX11.Location = New System.Drawing.Point(0, 0)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.PaddingLeft = 8
        Me.LabelX11.Size = New System.Drawing.Size(450, 24)
        Me.LabelX11.TabIndex = 0
        Me.LabelX11.Text = "Große Liste laden..."
        '
        'Panel_AddRemoveButtons
        '
        Me.Panel_AddRemoveButtons.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel_AddRemoveButtons.BackgroundImage = My.Resources.Resources.Glas_Back_Vertikal
        Me.Panel_AddRemoveButtons.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_AddRemoveButtons.Controls.Add(Me.btn_AddAllToPlaylist)
        Me.Panel_AddRemoveButtons.Controls.Add(Me.btn_RemoveFromPlaylist)
        Me.Panel_AddRemoveButtons.Controls.Add(Me.btn_AddToPlaylist)
        Me.Panel_AddRemoveButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_AddRemoveButtons.Location = New System.Drawing.Point(578, 0)
        Me.Panel_AddRemoveButtons.Name = "Panel_AddRemoveButtons"
        Me.Panel_AddRemoveButtons.Size = New System.Drawing.Size(40, 951)
        Me.Panel_AddRemoveButtons.TabIndex = 24
        '
        'btn_AddAllToPlaylist
        '
        Me.btn_AddAllToPlaylist.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_AddAllToPlaylist.BackColor = System.Drawing.Color.Transparent
        Me.btn_AddAllToPlaylist.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_AddAllToPlaylist.FocusCuesEnabled = False
        Me.btn_AddAllToPlaylist.Image = My.Resources.Resources.Pfeil_3xRechts_24
        Me.btn_AddAllToPlaylist.Location = New System.Drawing.Point(4, 144)
        Me.btn_AddAllToPlaylist.Name = "btn_AddAllToPlaylist"
        Me.btn_AddAllToPlaylist.Size = New System.Drawing.Size(32, 32)
        Me.btn_AddAllToPlaylist.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_AddAllToPlaylist.TabIndex = 2
        '
        'btn_RemoveFromPlaylist
        '
        Me.btn_RemoveFromPlaylist.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_RemoveFromPlaylist.BackColor = System.Drawing.Color.Transparent
        Me.btn_RemoveFromPlaylist.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_RemoveFromPlaylist.FocusCuesEnabled = False
        Me.btn_RemoveFromPlaylist.Image = My.Resources.Resources.Pfeil_Links_24
        Me.btn_RemoveFromPlaylist.Location = New System.Drawing.Point(3, 200)
        Me.btn_RemoveFromPlaylist.Name = "btn_RemoveFromPlaylist"
        Me.btn_RemoveFromPlaylist.Size = New System.Drawing.Size(32, 32)
        Me.btn_RemoveFromPlaylist.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_RemoveFromPlaylist.TabIndex = 1
        '
        'btn_AddToPlaylist
        '
        Me.btn_AddToPlaylist.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_AddToPlaylist.BackColor = System.Drawing.Color.Transparent
        Me.btn_AddToPlaylist.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_AddToPlaylist.FocusCuesEnabled = False
        Me.btn_AddToPlaylist.Image = My.Resources.Resources.Pfeil_Rechts_24
        Me.btn_AddToPlaylist.Location = New System.Drawing.Point(4, 103)
        Me.btn_AddToPlaylist.Name = "btn_AddToPlaylist"
        Me.btn_AddToPlaylist.Size = New System.Drawing.Size(32, 32)
        Me.btn_AddToPlaylist.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_AddToPlaylist.TabIndex = 0
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.LicenseKey = "LICENSE-KEY-PLACEHOLDER"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray)
        Me.SuperTooltip1.LicenseKey = "LICENSE-KEY-PLACEHOLDER"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'frm_Jukebox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1404, 951)
        Me.ControlBox = False
        Me.Controls.Add(Me.RibbonBarMergeContainer1)
        Me.Controls.Add(Me.ExpandablePanel1)
        Me.Controls.Add(Me.Panel_MoveSongs)
        Me.Controls.Add(Me.Panel_AenderungenUebernehmen)
        Me.Controls.Add(Me.Panel_VieleLoeschen)
        Me.Controls.Add(Me.Panel_LangeListeLaden)
        Me.Controls.Add(Me.Panel_Sucheinstellung)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.ExpandableSplitter2)
        Me.Controls.Add(Me.ExpandablePanel_ID3Tag)
        Me.Controls.Add(Me.Panel_Player)
        Me.Controls.Add(Me.Panel_Top)
        Me.Controls.Add(Me.Panel_AddRemoveButtons)
        Me.Controls.Add(Me.ExpandableSplitter3)
        Me.Controls.Add(Me.ExpandablePanel_ListedTitles)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.Panel_Filter)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Jukebox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.RibbonBarMergeContainer1.ResumeLayout(False)
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Top.ResumeLayout(False)
        CType(Me.pic_VU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonBar_Suchhintergrund.ResumeLayout(False)
        Me.Panel_Sucheinstellung.ResumeLayout(False)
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
        Me.Panel1.ResumeLayout(False)
        Me.Panel_Tag_Uebernehmen.ResumeLayout(False)
        CType(Me.img_Tag_Cover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_ListedTitles.ResumeLayout(False)
        CType(Me.Bar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel1.ResumeLayout(False)
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Filter.ResumeLayout(False)
        Me.Panel_MoveSongs.ResumeLayout(False)
        Me.Panel_AenderungenUebernehmen.ResumeLayout(False)
        Me.Panel_VieleLoeschen.ResumeLayout(False)
        Me.Panel_LangeListeLaden.ResumeLayout(False)
        Me.Panel_AddRemoveButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
