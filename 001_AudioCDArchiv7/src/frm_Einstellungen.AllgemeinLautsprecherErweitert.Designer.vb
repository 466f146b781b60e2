Partial Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Einstellungen))
        '
        'LabelX5
        '
        Me.LabelX5.TabIndex = 1
        Me.LabelX5.Text = "Eigene Bibliothek"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.Image = My.Resources.Resources.Musik_Dateien_24
        Me.PictureBox5.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'TabItem_Bibliothek
        '
        Me.TabItem_Bibliothek.AttachedControl = Me.TabControlPanel4
        Me.TabItem_Bibliothek.Name = "TabItem_Bibliothek"
        Me.TabItem_Bibliothek.Text = "Biblio"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.TabControlPanel1.Controls.Add(Me.chk_BereicheOffenHalten)
        Me.TabControlPanel1.Controls.Add(Me.LabelX36)
        Me.TabControlPanel1.Controls.Add(Me.cbo_Sprache)
        Me.TabControlPanel1.Controls.Add(Me.LabelX34)
        Me.TabControlPanel1.Controls.Add(Me.LabelX33)
        Me.TabControlPanel1.Controls.Add(Me.Slider_FadeOut)
        Me.TabControlPanel1.Controls.Add(Me.LabelX32)
        Me.TabControlPanel1.Controls.Add(Me.Slider_FadeIn)
        Me.TabControlPanel1.Controls.Add(Me.chk_ShowWelcome)
        Me.TabControlPanel1.Controls.Add(Me.chk_PlayCompleteSound)
        Me.TabControlPanel1.Controls.Add(Me.chk_NoListBackground)
        Me.TabControlPanel1.Controls.Add(Me.chk_LyricsNieScroll)
        Me.TabControlPanel1.Controls.Add(Me.Panel2)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(652, 422)
        '
        '
        '
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = -90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem_Allgemein
        '
        'LabelX36
        '
        Me.LabelX36.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX36.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX36.ForeColor = System.Drawing.Color.Black
        Me.LabelX36.Location = New System.Drawing.Point(52, 72)
        Me.LabelX36.Name = "LabelX36"
        Me.LabelX36.Size = New System.Drawing.Size(96, 16)
        Me.LabelX36.TabIndex = 11
        Me.LabelX36.Text = "Sprache:"
        '
        'cbo_Sprache
        '
        Me.cbo_Sprache.DisplayMember = "Text"
        Me.cbo_Sprache.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Sprache.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Sprache.FocusCuesEnabled = False
        Me.cbo_Sprache.FormattingEnabled = True
        Me.cbo_Sprache.ItemHeight = 17
        Me.cbo_Sprache.Location = New System.Drawing.Point(152, 69)
        Me.cbo_Sprache.Name = "cbo_Sprache"
        Me.cbo_Sprache.Size = New System.Drawing.Size(228, 23)
        Me.cbo_Sprache.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_Sprache.TabIndex = 10
        '
        'LabelX34
        '
        Me.LabelX34.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX34.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX34.ForeColor = System.Drawing.Color.Black
        Me.LabelX34.Location = New System.Drawing.Point(56, 264)
        Me.LabelX34.Name = "LabelX34"
        Me.LabelX34.Size = New System.Drawing.Size(216, 24)
        Me.LabelX34.TabIndex = 9
        Me.LabelX34.Text = "<b>Musikwiedergabe:</b>"
        '
        'LabelX33
        '
        Me.LabelX33.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX33.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX33.ForeColor = System.Drawing.Color.Black
        Me.LabelX33.Location = New System.Drawing.Point(56, 356)
        Me.LabelX33.Name = "LabelX33"
        Me.LabelX33.Size = New System.Drawing.Size(108, 24)
        Me.LabelX33.TabIndex = 8
        Me.LabelX33.Text = "Titel ausblenden:"
        '
        'Slider_FadeOut
        '
        Me.Slider_FadeOut.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.Slider_FadeOut.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Slider_FadeOut.FocusCuesEnabled = False
        Me.Slider_FadeOut.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Right
        Me.Slider_FadeOut.Location = New System.Drawing.Point(176, 352)
        Me.Slider_FadeOut.Maximum = 5000
        Me.Slider_FadeOut.Minimum = 10
        Me.Slider_FadeOut.Name = "Slider_FadeOut"
        Me.Slider_FadeOut.Size = New System.Drawing.Size(292, 48)
        Me.Slider_FadeOut.Step = 10
        Me.Slider_FadeOut.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Slider_FadeOut.TabIndex = 7
        Me.Slider_FadeOut.Text = "Slider2"
        Me.Slider_FadeOut.TrackMarker = False
        Me.Slider_FadeOut.Value = 500
        '
        'LabelX32
        '
        Me.LabelX32.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX32.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX32.ForeColor = System.Drawing.Color.Black
        Me.LabelX32.Location = New System.Drawing.Point(56, 300)
        Me.LabelX32.Name = "LabelX32"
        Me.LabelX32.Size = New System.Drawing.Size(108, 24)
        Me.LabelX32.TabIndex = 6
        Me.LabelX32.Text = "Titel einblenden:"
        '
        'Slider_FadeIn
        '
        Me.Slider_FadeIn.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.Slider_FadeIn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Slider_FadeIn.FocusCuesEnabled = False
        Me.Slider_FadeIn.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Right
        Me.Slider_FadeIn.Location = New System.Drawing.Point(176, 296)
        Me.Slider_FadeIn.Maximum = 5000
        Me.Slider_FadeIn.Minimum = 10
        Me.Slider_FadeIn.Name = "Slider_FadeIn"
        Me.Slider_FadeIn.Size = New System.Drawing.Size(292, 48)
        Me.Slider_FadeIn.Step = 10
        Me.Slider_FadeIn.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Slider_FadeIn.TabIndex = 5
        Me.Slider_FadeIn.Text = "Slider1"
        Me.Slider_FadeIn.TrackMarker = False
        Me.Slider_FadeIn.Value = 500
        '
        'chk_ShowWelcome
        '
        Me.chk_ShowWelcome.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_ShowWelcome.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_ShowWelcome.FocusCuesEnabled = False
        Me.chk_ShowWelcome.Location = New System.Drawing.Point(48, 120)
        Me.chk_ShowWelcome.Name = "chk_ShowWelcome"
        Me.chk_ShowWelcome.Size = New System.Drawing.Size(444, 24)
        Me.chk_ShowWelcome.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_ShowWelcome.TabIndex = 4
        Me.chk_ShowWelcome.Text = "Willkommen-Bildschirm bei Programmstart anzeigen"
        Me.chk_ShowWelcome.TextColor = System.Drawing.Color.Black
        '
        'chk_PlayCompleteSound
        '
        Me.chk_PlayCompleteSound.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_PlayCompleteSound.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_PlayCompleteSound.FocusCuesEnabled = False
        Me.chk_PlayCompleteSound.Location = New System.Drawing.Point(48, 148)
        Me.chk_PlayCompleteSound.Name = "chk_PlayCompleteSound"
        Me.chk_PlayCompleteSound.Size = New System.Drawing.Size(444, 24)
        Me.chk_PlayCompleteSound.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_PlayCompleteSound.TabIndex = 3
        Me.chk_PlayCompleteSound.Text = "Hinweis-Sound wiedergeben, wenn längere Operationen abgeschlossen sind."
        Me.chk_PlayCompleteSound.TextColor = System.Drawing.Color.Black
        '
        'chk_NoListBackground
        '
        Me.chk_NoListBackground.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_NoListBackground.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_NoListBackground.FocusCuesEnabled = False
        Me.chk_NoListBackground.Location = New System.Drawing.Point(48, 200)
        Me.chk_NoListBackground.Name = "chk_NoListBackground"
        Me.chk_NoListBackground.Size = New System.Drawing.Size(276, 24)
        Me.chk_NoListBackground.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_NoListBackground.TabIndex = 2
        Me.chk_NoListBackground.Text = "Keine Hintergrundbilder in Listen zeigen"
        Me.chk_NoListBackground.TextColor = System.Drawing.Color.Black
        '
        'chk_LyricsNieScroll
        '
        Me.chk_LyricsNieScroll.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_LyricsNieScroll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_LyricsNieScroll.FocusCuesEnabled = False
        Me.chk_LyricsNieScroll.Location = New System.Drawing.Point(48, 228)
        Me.chk_LyricsNieScroll.Name = "chk_LyricsNieScroll"
        Me.chk_LyricsNieScroll.Size = New System.Drawing.Size(272, 24)
        Me.chk_LyricsNieScroll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_LyricsNieScroll.TabIndex = 1
        Me.chk_LyricsNieScroll.Text = "Lyrics (Liedtexte) nie automatisch scrollen"
        Me.chk_LyricsNieScroll.TextColor = System.Drawing.Color.Black
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.LabelX2)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(650, 32)
        Me.Panel2.TabIndex = 0
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(40, 4)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(604, 24)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "Allgemein"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.Resources.Opt_Allgemein_24
        Me.PictureBox2.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'TabItem_Allgemein
        '
        Me.TabItem_Allgemein.AttachedControl = Me.TabControlPanel1
        Me.TabItem_Allgemein.Name = "TabItem_Allgemein"
        Me.TabItem_Allgemein.Text = "Allg"
        '
        'TabControlPanel13
        '
        Me.TabControlPanel13.Controls.Add(Me.lbl_KeinSurround)
        Me.TabControlPanel13.Controls.Add(Me.PictureBox18)
        Me.TabControlPanel13.Controls.Add(Me.PictureBox17)
        Me.TabControlPanel13.Controls.Add(Me.PictureBox16)
        Me.TabControlPanel13.Controls.Add(Me.chk_Speaker_CenterLFE)
        Me.TabControlPanel13.Controls.Add(Me.chk_Speaker_Rear)
        Me.TabControlPanel13.Controls.Add(Me.chk_Speaker_Keine)
        Me.TabControlPanel13.Controls.Add(Me.Panel20)
        Me.TabControlPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel13.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel13.Name = "TabControlPanel13"
        Me.TabControlPanel13.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel13.Size = New System.Drawing.Size(652, 422)
        '
        '
        '
        Me.TabControlPanel13.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel13.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel13.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel13.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel13.Style.GradientAngle = -90
        Me.TabControlPanel13.TabIndex = 13
        Me.TabControlPanel13.TabItem = Me.TabItem_Lautsprecher
        '
        'lbl_KeinSurround
        '
        Me.lbl_KeinSurround.BackColor = System.Drawing.Color.Gold
        '
        '
        '
        Me.lbl_KeinSurround.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinSurround.BackgroundStyle.BorderBottomWidth = 1
        Me.lbl_KeinSurround.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.lbl_KeinSurround.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinSurround.BackgroundStyle.BorderLeftWidth = 1
        Me.lbl_KeinSurround.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinSurround.BackgroundStyle.BorderRightWidth = 1
        Me.lbl_KeinSurround.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinSurround.BackgroundStyle.BorderTopWidth = 1
        Me.lbl_KeinSurround.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_KeinSurround.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_KeinSurround.ForeColor = System.Drawing.Color.Black
        Me.lbl_KeinSurround.Image = My.Resources.Resources.Info_24
        Me.lbl_KeinSurround.Location = New System.Drawing.Point(1, 33)
        Me.lbl_KeinSurround.Name = "lbl_KeinSurround"
        Me.lbl_KeinSurround.PaddingLeft = 6
        Me.lbl_KeinSurround.PaddingRight = 6
        Me.lbl_KeinSurround.Size = New System.Drawing.Size(650, 48)
        Me.lbl_KeinSurround.TabIndex = 8
        Me.lbl_KeinSurround.Text = resources.GetString("lbl_KeinSurround.Text")
        Me.lbl_KeinSurround.Visible = False
        Me.lbl_KeinSurround.WordWrap = True
        '
        'PictureBox18
        '
        Me.PictureBox18.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox18.Image = My.Resources.Resources.Speaker_ZusatzVorne2
        Me.PictureBox18.Location = New System.Drawing.Point(164, 264)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox18.TabIndex = 7
        Me.PictureBox18.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox17.Image = My.Resources.Resources.Speaker_ZusatzHinten2
        Me.PictureBox17.Location = New System.Drawing.Point(164, 196)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox17.TabIndex = 6
        Me.PictureBox17.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox16.Image = My.Resources.Resources.Speaker_KeinZusatz2
        Me.PictureBox16.Location = New System.Drawing.Point(164, 128)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox16.TabIndex = 5
        Me.PictureBox16.TabStop = False
        '
        'chk_Speaker_CenterLFE
        '
        Me.chk_Speaker_CenterLFE.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_Speaker_CenterLFE.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopRight
        Me.chk_Speaker_CenterLFE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Speaker_CenterLFE.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_Speaker_CenterLFE.FocusCuesEnabled = False
        Me.chk_Speaker_CenterLFE.Location = New System.Drawing.Point(224, 264)
        Me.chk_Speaker_CenterLFE.Name = "chk_Speaker_CenterLFE"
        Me.chk_Speaker_CenterLFE.Size = New System.Drawing.Size(180, 48)
        Me.chk_Speaker_CenterLFE.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Speaker_CenterLFE.TabIndex = 4
        Me.chk_Speaker_CenterLFE.Text = "Zusätzlich<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>Center und Subwoofer</b><" & _
            "br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aktivieren"
        Me.chk_Speaker_CenterLFE.TextColor = System.Drawing.Color.Black
        '
        'chk_Speaker_Rear
        '
        Me.chk_Speaker_Rear.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_Speaker_Rear.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopRight
        Me.chk_Speaker_Rear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Speaker_Rear.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_Speaker_Rear.FocusCuesEnabled = False
        Me.chk_Speaker_Rear.Location = New System.Drawing.Point(224, 196)
        Me.chk_Speaker_Rear.Name = "chk_Speaker_Rear"
        Me.chk_Speaker_Rear.Size = New System.Drawing.Size(180, 48)
        Me.chk_Speaker_Rear.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Speaker_Rear.TabIndex = 3
        Me.chk_Speaker_Rear.Text = "Zusätzlich<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>hintere Lautsprecher</b><br/>" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aktivieren"
        Me.chk_Speaker_Rear.TextColor = System.Drawing.Color.Black
        '
        'chk_Speaker_Keine
        '
        Me.chk_Speaker_Keine.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_Speaker_Keine.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopRight
        Me.chk_Speaker_Keine.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Speaker_Keine.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_Speaker_Keine.Checked = True
        Me.chk_Speaker_Keine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Speaker_Keine.CheckValue = "Y"
        Me.chk_Speaker_Keine.FocusCuesEnabled = False
        Me.chk_Speaker_Keine.Location = New System.Drawing.Point(224, 128)
        Me.chk_Speaker_Keine.Name = "chk_Speaker_Keine"
        Me.chk_Speaker_Keine.Size = New System.Drawing.Size(180, 48)
        Me.chk_Speaker_Keine.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Speaker_Keine.TabIndex = 2
        Me.chk_Speaker_Keine.Text = "Keine<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "zusätzlichen Lautsprecher<br/>" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aktivieren"
        Me.chk_Speaker_Keine.TextColor = System.Drawing.Color.Black
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.White
        Me.Panel20.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel20.Controls.Add(Me.LabelX40)
        Me.Panel20.Controls.Add(Me.PictureBox15)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel20.Location = New System.Drawing.Point(1, 1)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(650, 32)
        Me.Panel20.TabIndex = 1
        '
        'LabelX40
        '
        Me.LabelX40.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX40.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX40.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX40.ForeColor = System.Drawing.Color.Black
        Me.LabelX40.Location = New System.Drawing.Point(40, 4)
        Me.LabelX40.Name = "LabelX40"
        Me.LabelX40.Size = New System.Drawing.Size(604, 24)
        Me.LabelX40.TabIndex = 1
        Me.LabelX40.Text = "Lautsprecherkonfiguration"
        '
        'PictureBox15
        '
        Me.PictureBox15.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox15.Image = My.Resources.Resources.Lautsprecher4_24
        Me.PictureBox15.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox15.TabIndex = 0
        Me.PictureBox15.TabStop = False
        '
        'TabItem_Lautsprecher
        '
        Me.TabItem_Lautsprecher.AttachedControl = Me.TabControlPanel13
        Me.TabItem_Lautsprecher.Name = "TabItem_Lautsprecher"
        Me.TabItem_Lautsprecher.Text = "Speaker"
        '
        'TabControlPanel8
        '
        Me.TabControlPanel8.Controls.Add(Me.btn_RestMSGs)
        Me.TabControlPanel8.Controls.Add(Me.LabelX31)
        Me.TabControlPanel8.Controls.Add(Me.LabelX30)
        Me.TabControlPanel8.Controls.Add(Me.Slider_RAMusage)
        Me.TabControlPanel8.Controls.Add(Me.LabelX29)
        Me.TabControlPanel8.Controls.Add(Me.btn_LizAendern)
        Me.TabControlPanel8.Controls.Add(Me.btn_CacheLoeschen)
        Me.TabControlPanel8.Controls.Add(Me.LabelX20)
        Me.TabControlPanel8.Controls.Add(Me.LabelX19)
        Me.TabControlPanel8.Controls.Add(Me.ItemPanel_CPUCores)
        Me.TabControlPanel8.Controls.Add(Me.cbo_ProzessPrio)
        Me.TabControlPanel8.Controls.Add(Me.chk_ExklusivCDLaufwerke)
        Me.TabControlPanel8.Controls.Add(Me.btn_ResetCUsettings)
        Me.TabControlPanel8.Controls.Add(Me.lbl_KeinAdminHinweis1)
        Me.TabControlPanel8.Controls.Add(Me.chk_Updatesuche)
        Me.TabControlPanel8.Controls.Add(Me.Panel9)
        Me.TabControlPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel8.Name = "TabControlPanel8"
        Me.TabControlPanel8.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel8.Size = New System.Drawing.Size(652, 422)
        '
        '
        '
        Me.TabControlPanel8.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel8.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel8.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel8.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel8.Style.GradientAngle = -90
        Me.TabControlPanel8.TabIndex = 8
        Me.TabControlPanel8.TabItem = Me.TabItem_Erweitert
        '
        'btn_RestMSGs
        '
        Me.btn_RestMSGs.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_RestMSGs.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_RestMSGs.FocusCuesEnabled = False
        Me.btn_RestMSGs.Image = My.Resources.Resources.Loeschen_24
        Me.btn_RestMSGs.Location = New System.Drawing.Point(424, 276)
        Me.btn_RestMSGs.Name = "btn_RestMSGs"
        Me.btn_RestMSGs.Size = New System.Drawing.Size(188, 40)
        Me.btn_RestMSGs.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btn_RestMSGs.TabIndex = 58
        Me.btn_RestMSGs.Text = "Warnhinweise und Meldungen zurücksetzen"
        '
        'LabelX31
        '
        Me.LabelX31.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX31.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX31.ForeColor = System.Drawing.Color.Black
        Me.LabelX31.Location = New System.Drawing.Point(402, 180)
        Me.LabelX31.Name = "LabelX31"
        Me.LabelX31.Size = New System.Drawing.Size(200, 16)
        Me.LabelX31.TabIndex = 57
        Me.LabelX31.Text = "1 MB"
        Me.LabelX31.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX30
        '
        Me.LabelX30.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX30.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX30.ForeColor = System.Drawing.Color.Black
        Me.LabelX30.Location = New System.Drawing.Point(376, 200)
        Me.LabelX30.Name = "LabelX30"
        Me.LabelX30.Size = New System.Drawing.Size(264, 32)
        Me.LabelX30.TabIndex = 56
        Me.LabelX30.Text = "Je mehr Speicher Sie hier einstellen, umso schneller kann Audio-CD-Archiv arbeite" & _
            "n."
        Me.LabelX30.WordWrap = True
        '
        'Slider_RAMusage
        '
        Me.Slider_RAMusage.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.Slider_RAMusage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Slider_RAMusage.FocusCuesEnabled = False
        Me.Slider_RAMusage.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Right
        Me.Slider_RAMusage.LabelWidth = 200
        Me.Slider_RAMusage.Location = New System.Drawing.Point(376, 132)
        Me.Slider_RAMusage.Name = "Slider_RAMusage"
        Me.Slider_RAMusage.Size = New System.Drawing.Size(252, 48)
        Me.Slider_RAMusage.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Slider_RAMusage.TabIndex = 55
        Me.Slider_RAMusage.Text = "Slider1"
        Me.Slider_RAMusage.TrackMarker = False
        Me.Slider_RAMusage.Value = 0
        '
        'LabelX29
        '
        Me.LabelX29.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX29.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX29.ForeColor = System.Drawing.Color.Black
        Me.LabelX29.Location = New System.Drawing.Point(376, 68)
        Me.LabelX29.Name = "LabelX29"
        Me.LabelX29.Size = New System.Drawing.Size(264, 56)
        Me.LabelX29.TabIndex = 54
        Me.LabelX29.Text = "Arbeitsspeicher (RAM) den Audio-CD-Archiv belegen darf, bevor Daten auf die Festpl" & _
            "atte ausgelagert werden:"
        Me.LabelX29.WordWrap = True
        '
        'btn_LizAendern
        '
        Me.btn_LizAendern.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_LizAendern.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_LizAendern.FocusCuesEnabled = False
        Me.btn_LizAendern.Image = My.Resources.Resources.Lizenz_32
        Me.btn_LizAendern.Location = New System.Drawing.Point(8, 276)
        Me.btn_LizAendern.Name = "btn_LizAendern"
        Me.btn_LizAendern.Size = New System.Drawing.Size(396, 40)
        Me.btn_LizAendern.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btn_LizAendern.TabIndex = 53
        Me.btn_LizAendern.Text = "Lizenzcode eingeben oder ändern..."
        '
        'btn_CacheLoeschen
        '
        Me.btn_CacheLoeschen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_CacheLoeschen.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_CacheLoeschen.FocusCuesEnabled = False
        Me.btn_CacheLoeschen.Image = My.Resources.Resources.Loeschen_24
        Me.btn_CacheLoeschen.Location = New System.Drawing.Point(424, 324)
        Me.btn_CacheLoeschen.Name = "btn_CacheLoeschen"
        Me.btn_CacheLoeschen.Size = New System.Drawing.Size(188, 40)
        Me.btn_CacheLoeschen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btn_CacheLoeschen.TabIndex = 52
        Me.btn_CacheLoeschen.Text = "Cache-Dateien löschen<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(nicht empfohlen)"
        '
        'LabelX20
        '
        Me.LabelX20.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX20.ForeColor = System.Drawing.Color.Black
        Me.LabelX20.Location = New System.Drawing.Point(16, 108)
        Me.LabelX20.Name = "LabelX20"
        Me.LabelX20.Size = New System.Drawing.Size(196, 23)
        Me.LabelX20.TabIndex = 51
        Me.LabelX20.Text = "Auf folgende CPU-Kerne verteilen:"
        '
        'LabelX19
        '
        Me.LabelX19.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX19.ForeColor = System.Drawing.Color.Black
        Me.LabelX19.Location = New System.Drawing.Point(16, 80)
        Me.LabelX19.Name = "LabelX19"
        Me.LabelX19.Size = New System.Drawing.Size(196, 23)
        Me.LabelX19.TabIndex = 50
        Me.LabelX19.Text = "Audio-CD-Archiv Prozess-Priorität:"
        '
        'ItemPanel_CPUCores
        '
        Me.ItemPanel_CPUCores.AutoScroll = True
        Me.ItemPanel_CPUCores.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ItemPanel_CPUCores.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderBottomWidth = 1
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderRightWidth = 1
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel_CPUCores.BackgroundStyle.BorderTopWidth = 1
        Me.ItemPanel_CPUCores.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel_CPUCores.BackgroundStyle.PaddingBottom = 1
        Me.ItemPanel_CPUCores.BackgroundStyle.PaddingLeft = 1
        Me.ItemPanel_CPUCores.BackgroundStyle.PaddingRight = 1
        Me.ItemPanel_CPUCores.BackgroundStyle.PaddingTop = 1
        Me.ItemPanel_CPUCores.ContainerControlProcessDialogKey = True
        Me.Highlighter1.SetHighlightOnFocus(Me.ItemPanel_CPUCores, True)
        Me.ItemPanel_CPUCores.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.CheckBoxItem1})
        Me.ItemPanel_CPUCores.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel_CPUCores.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel_CPUCores.Location = New System.Drawing.Point(216, 108)
        Me.ItemPanel_CPUCores.Name = "ItemPanel_CPUCores"
        Me.ItemPanel_CPUCores.Size = New System.Drawing.Size(128, 108)
        Me.ItemPanel_CPUCores.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ItemPanel_CPUCores.TabIndex = 49
        Me.ItemPanel_CPUCores.Text = "ItemPanel3"
        '
        'CheckBoxItem1
        '
        Me.CheckBoxItem1.Name = "CheckBoxItem1"
        Me.CheckBoxItem1.Text = "CheckBoxItem1"
        '
        'cbo_ProzessPrio
        '
        Me.cbo_ProzessPrio.DisplayMember = "Text"
        Me.cbo_ProzessPrio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_ProzessPrio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_ProzessPrio.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_ProzessPrio, True)
        Me.cbo_ProzessPrio.ItemHeight = 17
        Me.cbo_ProzessPrio.Location = New System.Drawing.Point(212, 80)
        Me.cbo_ProzessPrio.Name = "cbo_ProzessPrio"
        Me.cbo_ProzessPrio.Size = New System.Drawing.Size(136, 23)
        Me.cbo_ProzessPrio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_ProzessPrio.TabIndex = 48
        '
        'chk_ExklusivCDLaufwerke
        '
        Me.chk_ExklusivCDLaufwerke.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_ExklusivCDLaufwerke.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_ExklusivCDLaufwerke.FocusCuesEnabled = False
        Me.chk_ExklusivCDLaufwerke.Location = New System.Drawing.Point(616, 304)
        Me.chk_ExklusivCDLaufwerke.Name = "chk_ExklusivCDLaufwerke"
        Me.chk_ExklusivCDLaufwerke.Size = New System.Drawing.Size(576, 40)
        Me.chk_ExklusivCDLaufwerke.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_ExklusivCDLaufwerke.TabIndex = 8
        Me.chk_ExklusivCDLaufwerke.Text = "Audio-CD-Archiv exklusive Zugriff auf alle CD/DVD-Laufwerke gewähren<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und alle " & _
            "eingelegten CD's als Audio-CD's behandeln."
        Me.chk_ExklusivCDLaufwerke.TextColor = System.Drawing.Color.Black
        Me.chk_ExklusivCDLaufwerke.Visible = False
        '
        'btn_ResetCUsettings
        '
        Me.btn_ResetCUsettings.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_ResetCUsettings.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_ResetCUsettings.FocusCuesEnabled = False
        Me.btn_ResetCUsettings.Image = My.Resources.Resources.Loeschen_24
        Me.btn_ResetCUsettings.Location = New System.Drawing.Point(8, 324)
        Me.btn_ResetCUsettings.Name = "btn_ResetCUsettings"
        Me.btn_ResetCUsettings.Size = New System.Drawing.Size(396, 40)
        Me.btn_ResetCUsettings.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btn_ResetCUsettings.TabIndex = 7
        Me.btn_ResetCUsettings.Text = "Persönliche Programmeinstellungen auf Grundeinstellung zurücksetzen und Audio-CD" & _
            "-Archiv neu starten."
        '
        'lbl_KeinAdminHinweis1
        '
        Me.lbl_KeinAdminHinweis1.BackColor = System.Drawing.Color.Gold
        '
        '
        '
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderBottomWidth = 1
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderLeftWidth = 1
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderRightWidth = 1
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.BorderTopWidth = 1
        Me.lbl_KeinAdminHinweis1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_KeinAdminHinweis1.Location = New System.Drawing.Point(4, 368)
        Me.lbl_KeinAdminHinweis1.Name = "lbl_KeinAdminHinweis1"
        Me.lbl_KeinAdminHinweis1.PaddingLeft = 6
        Me.lbl_KeinAdminHinweis1.PaddingRight = 6
        Me.lbl_KeinAdminHinweis1.Size = New System.Drawing.Size(644, 48)
        Me.lbl_KeinAdminHinweis1.TabIndex = 6
        Me.lbl_KeinAdminHinweis1.Text = resources.GetString("lbl_KeinAdminHinweis1.Text")
        Me.lbl_KeinAdminHinweis1.Visible = False
        '
        'chk_Updatesuche
        '
        Me.chk_Updatesuche.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_Updatesuche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Updatesuche.FocusCuesEnabled = False
        Me.chk_Updatesuche.Location = New System.Drawing.Point(36, 40)
        Me.chk_Updatesuche.Name = "chk_Updatesuche"
        Me.chk_Updatesuche.Size = New System.Drawing.Size(576, 20)
        Me.chk_Updatesuche.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Updatesuche.TabIndex = 2
        Me.chk_Updatesuche.Text = "Updatesuche"
        Me.chk_Updatesuche.TextColor = System.Drawing.Color.Black
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel9.Controls.Add(Me.LabelX9)
        Me.Panel9.Controls.Add(Me.PictureBox9)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(1, 1)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(650, 32)
        Me.Panel9.TabIndex = 1
        '
        'LabelX9
        '
        Me.LabelX9.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX9.ForeColor = System.Drawing.Color.Black
        Me.LabelX9.Location = New System.Drawing.Point(40, 4)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(604, 24)
        Me.LabelX9.TabIndex = 1
        Me.LabelX9.Text = "Erweiterte Einstellungen"
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox9.Image = My.Resources.Resources.Opt_Erweitert_24
        Me.PictureBox9.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 0
        Me.PictureBox9.TabStop = False
        '
        'TabItem_Erweitert
        '
        Me.TabItem_Erweitert.AttachedControl = Me.TabControlPanel8
        Me.TabItem_Erweitert.Name = "TabItem_Erweitert"
        Me.TabItem_Erweitert.Text = "Erweitert"
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.chk_PM_usePWD)
        Me.TabControlPanel6.Controls.Add(Me.chk_PMWallpaper_dontMove)
        Me.TabControlPanel6.Controls.Add(Me.chk_PMWallpaper_Zufall)
        Me.TabControlPanel6.Controls.Add(Me.LabelX27)
        Me.TabControlPanel6.Controls.Add(Me.num_PMWallpaper_Sekunden)
    End Sub

End Class
