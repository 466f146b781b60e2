Imports DevComponents.DotNetBar
Partial Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Einstellungen))
        Me.TabControlPanel6.Controls.Add(Me.chk_PMWallpaper_Zeitwechsel)
        Me.TabControlPanel6.Controls.Add(Me.chk_PMWallpaper_Songwechsel)
        Me.TabControlPanel6.Controls.Add(Me.btn_PartyfolderAdd)
        Me.TabControlPanel6.Controls.Add(Me.lvw_PartyBildOrdner)
        Me.TabControlPanel6.Controls.Add(Me.LabelX26)
        Me.TabControlPanel6.Controls.Add(Me.Panel19)
        Me.TabControlPanel6.Controls.Add(Me.Panel18)
        Me.TabControlPanel6.Controls.Add(Me.Panel6)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = -90
        Me.TabControlPanel6.TabIndex = 6
        Me.TabControlPanel6.TabItem = Me.TabItem_Jukebox
        '
        'chk_PM_usePWD
        '
        Me.chk_PM_usePWD.BackColor = System.Drawing.Color.Transparent
        Me.chk_PM_usePWD.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_PM_usePWD.FocusCuesEnabled = False
        Me.chk_PM_usePWD.Location = New System.Drawing.Point(368, 244)
        Me.chk_PM_usePWD.Name = "chk_PM_usePWD"
        Me.chk_PM_usePWD.Size = New System.Drawing.Size(252, 36)
        Me.chk_PM_usePWD.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_PM_usePWD.TabIndex = 19
        Me.chk_PM_usePWD.Text = "Schliessen des Partymodus mit<br/>einem <b>Kennwort</b> schützen"
        Me.chk_PM_usePWD.TextColor = System.Drawing.Color.Black
        '
        'chk_PMWallpaper_dontMove
        '
        Me.chk_PMWallpaper_dontMove.BackColor = System.Drawing.Color.Transparent
        Me.chk_PMWallpaper_dontMove.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_PMWallpaper_dontMove.FocusCuesEnabled = False
        Me.chk_PMWallpaper_dontMove.Location = New System.Drawing.Point(356, 387)
        Me.chk_PMWallpaper_dontMove.Name = "chk_PMWallpaper_dontMove"
        Me.chk_PMWallpaper_dontMove.Size = New System.Drawing.Size(232, 24)
        Me.chk_PMWallpaper_dontMove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_PMWallpaper_dontMove.TabIndex = 18
        Me.chk_PMWallpaper_dontMove.Text = "Hintergrundbild nicht bewegen"
        Me.chk_PMWallpaper_dontMove.TextColor = System.Drawing.Color.Black
        '
        'chk_PMWallpaper_Zufall
        '
        Me.chk_PMWallpaper_Zufall.BackColor = System.Drawing.Color.Transparent
        Me.chk_PMWallpaper_Zufall.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_PMWallpaper_Zufall.FocusCuesEnabled = False
        Me.chk_PMWallpaper_Zufall.Location = New System.Drawing.Point(356, 364)
        Me.chk_PMWallpaper_Zufall.Name = "chk_PMWallpaper_Zufall"
        Me.chk_PMWallpaper_Zufall.Size = New System.Drawing.Size(232, 24)
        Me.chk_PMWallpaper_Zufall.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_PMWallpaper_Zufall.TabIndex = 17
        Me.chk_PMWallpaper_Zufall.Text = "Hintergrundbild zufällig auswählen."
        Me.chk_PMWallpaper_Zufall.TextColor = System.Drawing.Color.Black
        '
        'LabelX27
        '
        Me.LabelX27.BackColor = System.Drawing.Color.Transparent
        Me.LabelX27.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX27.ForeColor = System.Drawing.Color.Black
        Me.LabelX27.Location = New System.Drawing.Point(268, 389)
        Me.LabelX27.Name = "LabelX27"
        Me.LabelX27.Size = New System.Drawing.Size(68, 20)
        Me.LabelX27.TabIndex = 16
        Me.LabelX27.Text = "Sekunden"
        Me.LabelX27.WordWrap = True
        '
        'num_PMWallpaper_Sekunden
        '
        Me.num_PMWallpaper_Sekunden.AllowEmptyState = False
        Me.num_PMWallpaper_Sekunden.AutoOverwrite = True
        Me.num_PMWallpaper_Sekunden.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_PMWallpaper_Sekunden.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_PMWallpaper_Sekunden.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.Highlighter1.SetHighlightOnFocus(Me.num_PMWallpaper_Sekunden, True)
        Me.num_PMWallpaper_Sekunden.Location = New System.Drawing.Point(208, 388)
        Me.num_PMWallpaper_Sekunden.MaxValue = 600
        Me.num_PMWallpaper_Sekunden.MinValue = 3
        Me.num_PMWallpaper_Sekunden.Name = "num_PMWallpaper_Sekunden"
        Me.num_PMWallpaper_Sekunden.ShowUpDown = True
        Me.num_PMWallpaper_Sekunden.Size = New System.Drawing.Size(52, 23)
        Me.num_PMWallpaper_Sekunden.TabIndex = 15
        Me.num_PMWallpaper_Sekunden.Value = 3
        '
        'chk_PMWallpaper_Zeitwechsel
        '
        Me.chk_PMWallpaper_Zeitwechsel.BackColor = System.Drawing.Color.Transparent
        Me.chk_PMWallpaper_Zeitwechsel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_PMWallpaper_Zeitwechsel.FocusCuesEnabled = False
        Me.chk_PMWallpaper_Zeitwechsel.Location = New System.Drawing.Point(24, 388)
        Me.chk_PMWallpaper_Zeitwechsel.Name = "chk_PMWallpaper_Zeitwechsel"
        Me.chk_PMWallpaper_Zeitwechsel.Size = New System.Drawing.Size(184, 23)
        Me.chk_PMWallpaper_Zeitwechsel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_PMWallpaper_Zeitwechsel.TabIndex = 14
        Me.chk_PMWallpaper_Zeitwechsel.Text = "Hintergrundbild wechseln alle"
        Me.chk_PMWallpaper_Zeitwechsel.TextColor = System.Drawing.Color.Black
        '
        'chk_PMWallpaper_Songwechsel
        '
        Me.chk_PMWallpaper_Songwechsel.BackColor = System.Drawing.Color.Transparent
        Me.chk_PMWallpaper_Songwechsel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_PMWallpaper_Songwechsel.FocusCuesEnabled = False
        Me.chk_PMWallpaper_Songwechsel.Location = New System.Drawing.Point(24, 364)
        Me.chk_PMWallpaper_Songwechsel.Name = "chk_PMWallpaper_Songwechsel"
        Me.chk_PMWallpaper_Songwechsel.Size = New System.Drawing.Size(288, 24)
        Me.chk_PMWallpaper_Songwechsel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_PMWallpaper_Songwechsel.TabIndex = 13
        Me.chk_PMWallpaper_Songwechsel.Text = "Hintergrundbild wechseln bei jedem neuen Song."
        Me.chk_PMWallpaper_Songwechsel.TextColor = System.Drawing.Color.Black
        '
        'btn_PartyfolderAdd
        '
        Me.btn_PartyfolderAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_PartyfolderAdd.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btn_PartyfolderAdd.FocusCuesEnabled = False
        Me.btn_PartyfolderAdd.Image = My.Resources.Resources.Folder_open_16
        Me.btn_PartyfolderAdd.Location = New System.Drawing.Point(20, 328)
        Me.btn_PartyfolderAdd.Name = "btn_PartyfolderAdd"
        Me.btn_PartyfolderAdd.Size = New System.Drawing.Size(304, 28)
        Me.btn_PartyfolderAdd.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_PartyfolderAdd.TabIndex = 12
        Me.btn_PartyfolderAdd.Text = "Eigenen Ordner mit Fotos hinzufügen..."
        '
        'lvw_PartyBildOrdner
        '
        Me.lvw_PartyBildOrdner.Border.Class = "ListViewBorder"
        Me.lvw_PartyBildOrdner.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lvw_PartyBildOrdner.CheckBoxes = True
        Me.lvw_PartyBildOrdner.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvw_PartyBildOrdner.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvw_PartyBildOrdner.Location = New System.Drawing.Point(20, 268)
        Me.lvw_PartyBildOrdner.Name = "lvw_PartyBildOrdner"
        Me.lvw_PartyBildOrdner.Size = New System.Drawing.Size(304, 56)
        Me.lvw_PartyBildOrdner.SmallImageList = Me.ImageList1
        Me.lvw_PartyBildOrdner.TabIndex = 11
        Me.lvw_PartyBildOrdner.UseCompatibleStateImageBehavior = False
        Me.lvw_PartyBildOrdner.View = System.Windows.Forms.View.Details
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "MainIcon")
        Me.ImageList1.Images.SetKeyName(1, "Windowsfahne")
        Me.ImageList1.Images.SetKeyName(2, "Folder")
        '
        'LabelX26
        '
        Me.LabelX26.BackColor = System.Drawing.Color.Transparent
        Me.LabelX26.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX26.ForeColor = System.Drawing.Color.Black
        Me.LabelX26.Location = New System.Drawing.Point(12, 232)
        Me.LabelX26.Name = "LabelX26"
        Me.LabelX26.Size = New System.Drawing.Size(348, 36)
        Me.LabelX26.TabIndex = 10
        Me.LabelX26.Text = "Im Partymodus folgende Ordner (und Unterordner) nach Bildern durchsuchen, die als" & _
            " Hintergrundbilder verwendet werden:"
        Me.LabelX26.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX26.WordWrap = True
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.White
        Me.Panel19.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel19.Controls.Add(Me.LabelX25)
        Me.Panel19.Controls.Add(Me.PictureBox14)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(1, 192)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(650, 32)
        Me.Panel19.TabIndex = 9
        '
        'LabelX25
        '
        Me.LabelX25.BackColor = System.Drawing.Color.Transparent
        Me.LabelX25.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX25.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX25.ForeColor = System.Drawing.Color.Black
        Me.LabelX25.Location = New System.Drawing.Point(40, 4)
        Me.LabelX25.Name = "LabelX25"
        Me.LabelX25.Size = New System.Drawing.Size(604, 24)
        Me.LabelX25.TabIndex = 1
        Me.LabelX25.Text = "Partymodus"
        '
        'PictureBox14
        '
        Me.PictureBox14.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox14.Image = My.Resources.Resources.Partymode_24
        Me.PictureBox14.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox14.TabIndex = 0
        Me.PictureBox14.TabStop = False
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.Transparent
        Me.Panel18.Controls.Add(Me.cbo_localIPs)
        Me.Panel18.Controls.Add(Me.LabelX37)
        Me.Panel18.Controls.Add(Me.chk_Remotecontrol)
        Me.Panel18.Controls.Add(Me.chk_JB_PlayAfterLoad)
        Me.Panel18.Controls.Add(Me.chk_ForceSaveShuffle)
        Me.Panel18.Controls.Add(Me.chk_JB_PlayAfterShuffle)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Location = New System.Drawing.Point(1, 33)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(650, 159)
        Me.Panel18.TabIndex = 8
        '
        'cbo_localIPs
        '
        Me.cbo_localIPs.DisplayMember = "Text"
        Me.cbo_localIPs.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_localIPs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_localIPs.FocusCuesEnabled = False
        Me.cbo_localIPs.FormattingEnabled = True
        Me.cbo_localIPs.ItemHeight = 17
        Me.cbo_localIPs.Location = New System.Drawing.Point(264, 111)
        Me.cbo_localIPs.Name = "cbo_localIPs"
        Me.cbo_localIPs.Size = New System.Drawing.Size(152, 23)
        Me.cbo_localIPs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_localIPs.TabIndex = 18
        Me.cbo_localIPs.Visible = False
        '
        'LabelX37
        '
        Me.LabelX37.BackColor = System.Drawing.Color.Transparent
        Me.LabelX37.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX37.ForeColor = System.Drawing.Color.Black
        Me.LabelX37.Location = New System.Drawing.Point(56, 112)
        Me.LabelX37.Name = "LabelX37"
        Me.LabelX37.Size = New System.Drawing.Size(204, 20)
        Me.LabelX37.TabIndex = 17
        Me.LabelX37.Text = "Lokale IP-Adresse dieses Computers:"
        Me.LabelX37.Visible = False
        Me.LabelX37.WordWrap = True
        '
        'chk_Remotecontrol
        '
        Me.chk_Remotecontrol.BackColor = System.Drawing.Color.Transparent
        Me.chk_Remotecontrol.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Remotecontrol.FocusCuesEnabled = False
        Me.chk_Remotecontrol.Location = New System.Drawing.Point(16, 88)
        Me.chk_Remotecontrol.Name = "chk_Remotecontrol"
        Me.chk_Remotecontrol.Size = New System.Drawing.Size(576, 24)
        Me.chk_Remotecontrol.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Remotecontrol.TabIndex = 8
        Me.chk_Remotecontrol.Text = "Fernbedienung durch <b>Smartphone</b> ab Windows Mobile 5.x oder <b>iPhone/iPod-T" & _
            "ouch</b> akzeptieren"
        Me.chk_Remotecontrol.TextColor = System.Drawing.Color.Black
        '
        'chk_JB_PlayAfterLoad
        '
        Me.chk_JB_PlayAfterLoad.BackColor = System.Drawing.Color.Transparent
        Me.chk_JB_PlayAfterLoad.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_JB_PlayAfterLoad.FocusCuesEnabled = False
        Me.chk_JB_PlayAfterLoad.Location = New System.Drawing.Point(16, 8)
        Me.chk_JB_PlayAfterLoad.Name = "chk_JB_PlayAfterLoad"
        Me.chk_JB_PlayAfterLoad.Size = New System.Drawing.Size(548, 24)
        Me.chk_JB_PlayAfterLoad.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_JB_PlayAfterLoad.TabIndex = 5
        Me.chk_JB_PlayAfterLoad.Text = "Wiedergabe starten wenn Wiedergabeliste geladen wurde"
        Me.chk_JB_PlayAfterLoad.TextColor = System.Drawing.Color.Black
        '
        'chk_ForceSaveShuffle
        '
        Me.chk_ForceSaveShuffle.BackColor = System.Drawing.Color.Transparent
        Me.chk_ForceSaveShuffle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_ForceSaveShuffle.FocusCuesEnabled = False
        Me.chk_ForceSaveShuffle.Location = New System.Drawing.Point(16, 56)
        Me.chk_ForceSaveShuffle.Name = "chk_ForceSaveShuffle"
        Me.chk_ForceSaveShuffle.Size = New System.Drawing.Size(320, 24)
        Me.chk_ForceSaveShuffle.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_ForceSaveShuffle.TabIndex = 7
        Me.chk_ForceSaveShuffle.Text = "Zum speichern von erstellten Zufallslisten auffordern."
        Me.chk_ForceSaveShuffle.TextColor = System.Drawing.Color.Black
        '
        'chk_JB_PlayAfterShuffle
        '
        Me.chk_JB_PlayAfterShuffle.BackColor = System.Drawing.Color.Transparent
        Me.chk_JB_PlayAfterShuffle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_JB_PlayAfterShuffle.FocusCuesEnabled = False
        Me.chk_JB_PlayAfterShuffle.Location = New System.Drawing.Point(16, 32)
        Me.chk_JB_PlayAfterShuffle.Name = "chk_JB_PlayAfterShuffle"
        Me.chk_JB_PlayAfterShuffle.Size = New System.Drawing.Size(488, 24)
        Me.chk_JB_PlayAfterShuffle.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_JB_PlayAfterShuffle.TabIndex = 6
        Me.chk_JB_PlayAfterShuffle.Text = "Wiedergabe starten wenn eine Zufallsliste oder Top 50 erstellt/geladen wurde"
        Me.chk_JB_PlayAfterShuffle.TextColor = System.Drawing.Color.Black
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel6.Controls.Add(Me.LabelX6)
        Me.Panel6.Controls.Add(Me.PictureBox6)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(650, 32)
        Me.Panel6.TabIndex = 1
        '
        'LabelX6
        '
        Me.LabelX6.BackColor = System.Drawing.Color.Transparent
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX6.ForeColor = System.Drawing.Color.Black
        Me.LabelX6.Location = New System.Drawing.Point(40, 4)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(604, 24)
        Me.LabelX6.TabIndex = 1
        Me.LabelX6.Text = "Player und Jukebox"
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox6.Image = My.Resources.Resources.Jukebox_24
        Me.PictureBox6.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 0
        Me.PictureBox6.TabStop = False
        '
        'TabItem_Jukebox
        '
        Me.TabItem_Jukebox.AttachedControl = Me.TabControlPanel6
        Me.TabItem_Jukebox.Name = "TabItem_Jukebox"
        Me.TabItem_Jukebox.Text = "JB"
        '
        'TabControlPanel9
        '
        Me.TabControlPanel9.Controls.Add(Me.chk_CDS_BereicheAusblenden)
        Me.TabControlPanel9.Controls.Add(Me.chk_ChKatDrag)
        Me.TabControlPanel9.Controls.Add(Me.Panel10)
        Me.TabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel9.Name = "TabControlPanel9"
        Me.TabControlPanel9.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel9.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel9.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel9.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel9.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel9.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel9.Style.GradientAngle = -90
        Me.TabControlPanel9.TabIndex = 9
        Me.TabControlPanel9.TabItem = Me.TabItem_EigeneCDs
        '
        'chk_CDS_BereicheAusblenden
        '
        Me.chk_CDS_BereicheAusblenden.BackColor = System.Drawing.Color.Transparent
        Me.chk_CDS_BereicheAusblenden.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_CDS_BereicheAusblenden.FocusCuesEnabled = False
        Me.chk_CDS_BereicheAusblenden.Location = New System.Drawing.Point(40, 100)
        Me.chk_CDS_BereicheAusblenden.Name = "chk_CDS_BereicheAusblenden"
        Me.chk_CDS_BereicheAusblenden.Size = New System.Drawing.Size(560, 16)
        Me.chk_CDS_BereicheAusblenden.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_CDS_BereicheAusblenden.TabIndex = 16
        Me.chk_CDS_BereicheAusblenden.Text = "In der Navigation leere Bereiche (Filter, Bewertung, ...) ausblenden"
        Me.chk_CDS_BereicheAusblenden.TextColor = System.Drawing.Color.Black
        '
        'chk_ChKatDrag
        '
        Me.chk_ChKatDrag.BackColor = System.Drawing.Color.Transparent
        Me.chk_ChKatDrag.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_ChKatDrag.FocusCuesEnabled = False
        Me.chk_ChKatDrag.Location = New System.Drawing.Point(40, 76)
        Me.chk_ChKatDrag.Name = "chk_ChKatDrag"
        Me.chk_ChKatDrag.Size = New System.Drawing.Size(560, 16)
        Me.chk_ChKatDrag.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_ChKatDrag.TabIndex = 14
        Me.chk_ChKatDrag.Text = "Nach dem verschieben einer CD in eine Andere Kategorie in diese Kategorie wechseln" & _
            "."
        Me.chk_ChKatDrag.TextColor = System.Drawing.Color.Black
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.White
        Me.Panel10.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel10.Controls.Add(Me.LabelX13)
        Me.Panel10.Controls.Add(Me.PictureBox10)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(1, 1)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(650, 32)
        Me.Panel10.TabIndex = 2
        '
        'LabelX13
        '
        Me.LabelX13.BackColor = System.Drawing.Color.Transparent
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX13.ForeColor = System.Drawing.Color.Black
        Me.LabelX13.Location = New System.Drawing.Point(40, 4)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(604, 24)
        Me.LabelX13.TabIndex = 1
        Me.LabelX13.Text = "Archivierte CD's"
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox10.Image = My.Resources.Resources.Musik_CDs_24
        Me.PictureBox10.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 0
        Me.PictureBox10.TabStop = False
        '
        'TabItem_EigeneCDs
        '
        Me.TabItem_EigeneCDs.AttachedControl = Me.TabControlPanel9
        Me.TabItem_EigeneCDs.Name = "TabItem_EigeneCDs"
        Me.TabItem_EigeneCDs.Text = "CDs"
        '
        'TabControlPanel11
        '
        Me.TabControlPanel11.Controls.Add(Me.chk_ID3v2_Unicode)
        Me.TabControlPanel11.Controls.Add(Me.Panel12)
        Me.TabControlPanel11.Controls.Add(Me.Panel13)
        Me.TabControlPanel11.Controls.Add(Me.LabelX10)
        Me.TabControlPanel11.Controls.Add(Me.txt_StandardMusikOrdner)
        Me.TabControlPanel11.Controls.Add(Me.cbo_Musik_Ordnername)
        Me.TabControlPanel11.Controls.Add(Me.LabelX11)
        Me.TabControlPanel11.Controls.Add(Me.LabelX14)
        Me.TabControlPanel11.Controls.Add(Me.cbo_Musik_Dateiname)
        Me.TabControlPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel11.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel11.Name = "TabControlPanel11"
        Me.TabControlPanel11.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel11.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel11.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel11.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel11.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel11.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel11.Style.GradientAngle = -90
        Me.TabControlPanel11.TabIndex = 11
        Me.TabControlPanel11.TabItem = Me.TabItem_Dateinamen
        '
        'chk_ID3v2_Unicode
        '
        Me.chk_ID3v2_Unicode.BackColor = System.Drawing.Color.Transparent
        Me.chk_ID3v2_Unicode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_ID3v2_Unicode.FocusCuesEnabled = False
        Me.chk_ID3v2_Unicode.Location = New System.Drawing.Point(244, 264)
        Me.chk_ID3v2_Unicode.Name = "chk_ID3v2_Unicode"
        Me.chk_ID3v2_Unicode.Size = New System.Drawing.Size(396, 20)
        Me.chk_ID3v2_Unicode.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_ID3v2_Unicode.TabIndex = 19
        Me.chk_ID3v2_Unicode.Text = "ID3v2-Tags (nur MP3) im Ansi/Unicode Format speichern."
        Me.chk_ID3v2_Unicode.TextColor = System.Drawing.Color.Black
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.White
        Me.Panel12.Controls.Add(Me.LabelX17)
        Me.Panel12.Controls.Add(Me.CheckBoxX1)
        Me.Panel12.Controls.Add(Me.chk_UseTrack00)
        Me.Panel12.Location = New System.Drawing.Point(244, 164)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(308, 84)
        Me.Panel12.TabIndex = 18
        '
        'LabelX17
        '
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.ForeColor = System.Drawing.Color.Black
        Me.LabelX17.Location = New System.Drawing.Point(4, 4)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(300, 32)
        Me.LabelX17.TabIndex = 19
        Me.LabelX17.Text = "Wenn in den Tag-Informationen kein Angabe<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "des Tracks vorhanden ist..."
        Me.LabelX17.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX17.WordWrap = True
        '
        'CheckBoxX1
        '
        Me.CheckBoxX1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX1.Checked = True
        Me.CheckBoxX1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxX1.CheckValue = "Y"
        Me.CheckBoxX1.FocusCuesEnabled = False
        Me.CheckBoxX1.Location = New System.Drawing.Point(20, 60)
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Size = New System.Drawing.Size(268, 20)
        Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX1.TabIndex = 18
        Me.CheckBoxX1.Text = "...im Dateinamen keine Angabe machen"
        Me.CheckBoxX1.TextColor = System.Drawing.Color.Black
        '
        'chk_UseTrack00
        '
        Me.chk_UseTrack00.BackColor = System.Drawing.Color.Transparent
        Me.chk_UseTrack00.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_UseTrack00.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_UseTrack00.FocusCuesEnabled = False
        Me.chk_UseTrack00.Location = New System.Drawing.Point(20, 40)
        Me.chk_UseTrack00.Name = "chk_UseTrack00"
        Me.chk_UseTrack00.Size = New System.Drawing.Size(268, 20)
        Me.chk_UseTrack00.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_UseTrack00.TabIndex = 17
        Me.chk_UseTrack00.Text = "...im Dateinamen 00 einsetzen"
        Me.chk_UseTrack00.TextColor = System.Drawing.Color.Black
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.White
        Me.Panel13.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel13.Controls.Add(Me.LabelX18)
        Me.Panel13.Controls.Add(Me.PictureBox12)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(1, 1)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(650, 32)
        Me.Panel13.TabIndex = 2
        '
        'LabelX18
        '
        Me.LabelX18.BackColor = System.Drawing.Color.Transparent
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX18.ForeColor = System.Drawing.Color.Black
        Me.LabelX18.Location = New System.Drawing.Point(40, 4)
        Me.LabelX18.Name = "LabelX18"
        Me.LabelX18.Size = New System.Drawing.Size(604, 24)
        Me.LabelX18.TabIndex = 1
        Me.LabelX18.Text = "Dateinamen"
        '
        'PictureBox12
        '
        Me.PictureBox12.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox12.Image = My.Resources.Resources.MP3_Datei_24
        Me.PictureBox12.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 0
        Me.PictureBox12.TabStop = False
        '
        'LabelX10
        '
        Me.LabelX10.BackColor = System.Drawing.Color.Transparent
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.ForeColor = System.Drawing.Color.Black
        Me.LabelX10.Image = My.Resources.Resources.Neuer_Ordner_geschlossen_24
        Me.LabelX10.Location = New System.Drawing.Point(16, 104)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(228, 23)
        Me.LabelX10.TabIndex = 7
        Me.LabelX10.Text = "Ordnernamen für Musikdateien:"
        '
        'txt_StandardMusikOrdner
        '
        Me.txt_StandardMusikOrdner.BackColor = System.Drawing.SystemColors.Window
        Me.txt_StandardMusikOrdner.Border.Class = "TextBoxBorder"
        Me.txt_StandardMusikOrdner.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_StandardMusikOrdner.ButtonCustom.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_StandardMusikOrdner, True)
        Me.txt_StandardMusikOrdner.Location = New System.Drawing.Point(244, 64)
        Me.txt_StandardMusikOrdner.Name = "txt_StandardMusikOrdner"
        Me.txt_StandardMusikOrdner.ReadOnly = True
        Me.txt_StandardMusikOrdner.Size = New System.Drawing.Size(332, 23)
        Me.txt_StandardMusikOrdner.TabIndex = 16
        '
        'cbo_Musik_Ordnername
        '
        Me.cbo_Musik_Ordnername.DisplayMember = "Text"
        Me.cbo_Musik_Ordnername.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Musik_Ordnername.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Musik_Ordnername, True)
        Me.cbo_Musik_Ordnername.ItemHeight = 17
        Me.cbo_Musik_Ordnername.Location = New System.Drawing.Point(244, 104)
        Me.cbo_Musik_Ordnername.Name = "cbo_Musik_Ordnername"
        Me.cbo_Musik_Ordnername.Size = New System.Drawing.Size(332, 23)
        Me.cbo_Musik_Ordnername.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_Musik_Ordnername.TabIndex = 8
        '
        'LabelX11
        '
        Me.LabelX11.BackColor = System.Drawing.Color.Transparent
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.ForeColor = System.Drawing.Color.Black
        Me.LabelX11.Image = My.Resources.Resources.MP3_Datei_24
        Me.LabelX11.Location = New System.Drawing.Point(16, 136)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(228, 23)
        Me.LabelX11.TabIndex = 9
        Me.LabelX11.Text = "Dateinamen für Musikdateien:"
        '
        'LabelX14
        '
        Me.LabelX14.BackColor = System.Drawing.Color.Transparent
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.ForeColor = System.Drawing.Color.Black
        Me.LabelX14.Image = My.Resources.Resources.Folder_open_24
        Me.LabelX14.Location = New System.Drawing.Point(16, 64)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(228, 23)
        Me.LabelX14.TabIndex = 15
        Me.LabelX14.Text = "Standard-Ordner für Musikdateien:"
        '
        'cbo_Musik_Dateiname
        '
        Me.cbo_Musik_Dateiname.DisplayMember = "Text"
        Me.cbo_Musik_Dateiname.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Musik_Dateiname.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Musik_Dateiname, True)
        Me.cbo_Musik_Dateiname.ItemHeight = 17
        Me.cbo_Musik_Dateiname.Location = New System.Drawing.Point(244, 136)
        Me.cbo_Musik_Dateiname.Name = "cbo_Musik_Dateiname"
        Me.cbo_Musik_Dateiname.Size = New System.Drawing.Size(332, 23)
        Me.cbo_Musik_Dateiname.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_Musik_Dateiname.TabIndex = 10
        '
        'TabItem_Dateinamen
        '
        Me.TabItem_Dateinamen.AttachedControl = Me.TabControlPanel11
        Me.TabItem_Dateinamen.Name = "TabItem_Dateinamen"
        Me.TabItem_Dateinamen.Text = "Dateiname"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.LabelX35)
        Me.TabControlPanel5.Controls.Add(Me.chk_WindowsMobileDevices)
        Me.TabControlPanel5.Controls.Add(Me.chk_AppleDevices)
        Me.TabControlPanel5.Controls.Add(Me.cbo_Geraet_Konflikte)
        Me.TabControlPanel5.Controls.Add(Me.LabelX16)
        Me.TabControlPanel5.Controls.Add(Me.Panel7)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.Style.GradientAngle = -90
        Me.TabControlPanel5.TabIndex = 5
        Me.TabControlPanel5.TabItem = Me.TabItem_Geraete
        '
        'LabelX35
        '
        Me.LabelX35.BackColor = System.Drawing.Color.Transparent
        Me.LabelX35.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX35.ForeColor = System.Drawing.Color.Black
        Me.LabelX35.Location = New System.Drawing.Point(60, 204)
        Me.LabelX35.Name = "LabelX35"
        Me.LabelX35.Size = New System.Drawing.Size(544, 60)
        Me.LabelX35.TabIndex = 6
        Me.LabelX35.Text = resources.GetString("LabelX35.Text")
        Me.LabelX35.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX35.WordWrap = True
        '
        'chk_WindowsMobileDevices
        '
        Me.chk_WindowsMobileDevices.BackColor = System.Drawing.Color.Transparent
        Me.chk_WindowsMobileDevices.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_WindowsMobileDevices.FocusCuesEnabled = False
        Me.chk_WindowsMobileDevices.Location = New System.Drawing.Point(40, 168)
        Me.chk_WindowsMobileDevices.Name = "chk_WindowsMobileDevices"
        Me.chk_WindowsMobileDevices.Size = New System.Drawing.Size(576, 24)
        Me.chk_WindowsMobileDevices.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_WindowsMobileDevices.TabIndex = 5
        Me.chk_WindowsMobileDevices.Text = "Unterstützung für Windows Mobile Geräte, z.B. <b>Smartphones mit Windows Mobile 6" & _
            ".x</b> aktivieren."
        Me.chk_WindowsMobileDevices.TextColor = System.Drawing.Color.Black
        '
        'chk_AppleDevices
        '
        Me.chk_AppleDevices.BackColor = System.Drawing.Color.Transparent
        Me.chk_AppleDevices.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_AppleDevices.FocusCuesEnabled = False
        Me.chk_AppleDevices.Location = New System.Drawing.Point(40, 132)
        Me.chk_AppleDevices.Name = "chk_AppleDevices"
        Me.chk_AppleDevices.Size = New System.Drawing.Size(564, 24)
        Me.chk_AppleDevices.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_AppleDevices.TabIndex = 4
        Me.chk_AppleDevices.Text = "Unterstützung für Apple Geräte, z.B. <b>iPhone, iPod, iPod-Touch, etc.</b> aktivie" & _
            "ren."
        Me.chk_AppleDevices.TextColor = System.Drawing.Color.Black
        '
        'cbo_Geraet_Konflikte
        '
        Me.cbo_Geraet_Konflikte.DisplayMember = "Text"
        Me.cbo_Geraet_Konflikte.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Geraet_Konflikte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Geraet_Konflikte.FocusCuesEnabled = False
        Me.cbo_Geraet_Konflikte.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Geraet_Konflikte, True)
        Me.cbo_Geraet_Konflikte.ItemHeight = 17
        Me.cbo_Geraet_Konflikte.Location = New System.Drawing.Point(20, 92)
        Me.cbo_Geraet_Konflikte.Name = "cbo_Geraet_Konflikte"
        Me.cbo_Geraet_Konflikte.Size = New System.Drawing.Size(592, 23)
        Me.cbo_Geraet_Konflikte.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_Geraet_Konflikte.TabIndex = 3
        '
        'LabelX16
        '
        Me.LabelX16.BackColor = System.Drawing.Color.Transparent
    End Sub

End Class
