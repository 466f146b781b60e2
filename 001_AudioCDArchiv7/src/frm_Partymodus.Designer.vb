<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Partymodus
  Inherits System.Windows.Forms.Form

  'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
  'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
  'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Partymodus))
    Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
    Me.tmr_WartenBilderGelistet = New System.Windows.Forms.Timer(Me.components)
    Me.tmr_WallpaperWechsel = New System.Windows.Forms.Timer(Me.components)
    Me.pic_BG = New System.Windows.Forms.PictureBox()
    Me.tmr_MoveBGpic = New System.Windows.Forms.Timer(Me.components)
    Me.pic_Cover = New System.Windows.Forms.PictureBox()
    Me.lbl_Titel = New DevComponents.DotNetBar.LabelX()
    Me.pic_Spectrum = New System.Windows.Forms.PictureBox()
    Me.btn_Next = New DevComponents.DotNetBar.ButtonX()
    Me.btn_Prev = New DevComponents.DotNetBar.ButtonX()
    Me.btn_Play = New DevComponents.DotNetBar.ButtonX()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.btn_Pause = New DevComponents.DotNetBar.ButtonX()
    Me.tmr_WatchButtons = New System.Windows.Forms.Timer(Me.components)
    Me.lbl_Paused = New DevComponents.DotNetBar.LabelX()
    Me.tmr_Paused = New System.Windows.Forms.Timer(Me.components)
    Me.Panel_Info1_Lyric = New System.Windows.Forms.Panel()
    Me.txt_Lyric = New DevComponents.DotNetBar.Controls.TextBoxX()
    Me.btn_Close = New DevComponents.DotNetBar.ButtonX()
    Me.bt_EQ = New DevComponents.DotNetBar.ButtonX()
    Me.tmr_EnableESC = New System.Windows.Forms.Timer(Me.components)
    Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
    CType(Me.pic_BG, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.pic_Cover, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.pic_Spectrum, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    Me.Panel_Info1_Lyric.SuspendLayout()
    Me.SuspendLayout()
    '
    'tmr_WallpaperWechsel
    '
    Me.tmr_WallpaperWechsel.Interval = 10
    '
    'pic_BG
    '
    Me.pic_BG.Image = My.Resources.Resources.JBB_07
    Me.pic_BG.Location = New System.Drawing.Point(76, 620)
    Me.pic_BG.Name = "pic_BG"
    Me.pic_BG.Size = New System.Drawing.Size(1600, 1200)
    Me.pic_BG.TabIndex = 0
    Me.pic_BG.TabStop = False
    Me.pic_BG.Visible = False
    '
    'tmr_MoveBGpic
    '
    Me.tmr_MoveBGpic.Interval = 200
    '
    'pic_Cover
    '
    Me.pic_Cover.Location = New System.Drawing.Point(80, 80)
    Me.pic_Cover.Name = "pic_Cover"
    Me.pic_Cover.Size = New System.Drawing.Size(300, 300)
    Me.pic_Cover.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pic_Cover.TabIndex = 1
    Me.pic_Cover.TabStop = False
    '
    'lbl_Titel
    '
    Me.lbl_Titel.BackColor = System.Drawing.Color.Transparent
    Me.lbl_Titel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    '
    '
    '
    Me.lbl_Titel.BackgroundStyle.BorderBottomWidth = 1
    Me.lbl_Titel.BackgroundStyle.BorderColor = System.Drawing.Color.Black
    Me.lbl_Titel.BackgroundStyle.BorderLeftWidth = 1
    Me.lbl_Titel.BackgroundStyle.BorderRightWidth = 1
    Me.lbl_Titel.BackgroundStyle.BorderTopWidth = 1
    Me.lbl_Titel.BackgroundStyle.Class = ""
    Me.lbl_Titel.ForeColor = System.Drawing.Color.Black
    Me.lbl_Titel.Location = New System.Drawing.Point(404, 128)
    Me.lbl_Titel.Name = "lbl_Titel"
    Me.lbl_Titel.PaddingBottom = 20
    Me.lbl_Titel.PaddingLeft = 20
    Me.lbl_Titel.PaddingRight = 20
    Me.lbl_Titel.PaddingTop = 20
    Me.lbl_Titel.Size = New System.Drawing.Size(564, 120)
    Me.lbl_Titel.TabIndex = 2
    Me.lbl_Titel.Text = "LabelX1"
    Me.lbl_Titel.UseMnemonic = False
    Me.lbl_Titel.WordWrap = True
    '
    'pic_Spectrum
    '
    Me.pic_Spectrum.BackColor = System.Drawing.Color.AliceBlue
    Me.pic_Spectrum.Location = New System.Drawing.Point(8, 8)
    Me.pic_Spectrum.Name = "pic_Spectrum"
    Me.pic_Spectrum.Size = New System.Drawing.Size(192, 60)
    Me.pic_Spectrum.TabIndex = 6
    Me.pic_Spectrum.TabStop = False
    '
    'btn_Next
    '
    Me.btn_Next.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Next.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
    Me.btn_Next.DisabledImage = My.Resources.Resources.Next_51x25x_disabled
    Me.btn_Next.Enabled = False
    Me.btn_Next.FocusCuesEnabled = False
    Me.btn_Next.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.ImageAndText
    Me.btn_Next.HoverImage = My.Resources.Resources.Next_51x25x_hot
    Me.btn_Next.Image = My.Resources.Resources.Next_51x25x_normal
    Me.btn_Next.Location = New System.Drawing.Point(102, 17)
    Me.btn_Next.MaximumSize = New System.Drawing.Size(51, 25)
    Me.btn_Next.MinimumSize = New System.Drawing.Size(51, 25)
    Me.btn_Next.Name = "btn_Next"
    Me.btn_Next.PressedImage = My.Resources.Resources.Next_51x25x_pressed
    Me.btn_Next.Size = New System.Drawing.Size(51, 25)
    Me.btn_Next.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btn_Next.TabIndex = 10
    '
    'btn_Prev
    '
    Me.btn_Prev.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Prev.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
    Me.btn_Prev.DisabledImage = My.Resources.Resources.Prev_51x25_disabled
    Me.btn_Prev.Enabled = False
    Me.btn_Prev.FocusCuesEnabled = False
    Me.btn_Prev.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.ImageAndText
    Me.btn_Prev.HoverImage = My.Resources.Resources.Prev_51x25_hot
    Me.btn_Prev.Image = My.Resources.Resources.Prev_51x25_normal
    Me.btn_Prev.Location = New System.Drawing.Point(9, 17)
    Me.btn_Prev.MaximumSize = New System.Drawing.Size(51, 25)
    Me.btn_Prev.MinimumSize = New System.Drawing.Size(51, 25)
    Me.btn_Prev.Name = "btn_Prev"
    Me.btn_Prev.PressedImage = My.Resources.Resources.Prev_51x25_pressed
    Me.btn_Prev.Size = New System.Drawing.Size(51, 25)
    Me.btn_Prev.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btn_Prev.TabIndex = 9
    '
    'btn_Play
    '
    Me.btn_Play.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Play.BackColor = System.Drawing.Color.Transparent
    Me.btn_Play.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
    Me.btn_Play.DisabledImage = My.Resources.Resources.Play_42x43_disabled
    Me.btn_Play.Enabled = False
    Me.btn_Play.FocusCuesEnabled = False
    Me.btn_Play.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.ImageAndText
    Me.btn_Play.HoverImage = My.Resources.Resources.Play_42x43_hot
    Me.btn_Play.Image = My.Resources.Resources.Play_42x43_normal
    Me.btn_Play.Location = New System.Drawing.Point(60, 8)
    Me.btn_Play.MaximumSize = New System.Drawing.Size(42, 43)
    Me.btn_Play.MinimumSize = New System.Drawing.Size(42, 43)
    Me.btn_Play.Name = "btn_Play"
    Me.btn_Play.PressedImage = My.Resources.Resources.Play_42x43_pressed
    Me.btn_Play.Size = New System.Drawing.Size(42, 43)
    Me.btn_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btn_Play.TabIndex = 8
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
    Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel1.Controls.Add(Me.btn_Pause)
    Me.Panel1.Controls.Add(Me.btn_Play)
    Me.Panel1.Controls.Add(Me.btn_Next)
    Me.Panel1.Controls.Add(Me.btn_Prev)
    Me.Panel1.Location = New System.Drawing.Point(36, 444)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(164, 60)
    Me.Panel1.TabIndex = 11
    '
    'btn_Pause
    '
    Me.btn_Pause.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Pause.BackColor = System.Drawing.Color.Transparent
    Me.btn_Pause.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
    Me.btn_Pause.DisabledImage = My.Resources.Resources.Pause_42x43_disabled
    Me.btn_Pause.FocusCuesEnabled = False
    Me.btn_Pause.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.ImageAndText
    Me.btn_Pause.HoverImage = My.Resources.Resources.Pause_42x43_hot
    Me.btn_Pause.Image = My.Resources.Resources.Pause_42x43_normal
    Me.btn_Pause.Location = New System.Drawing.Point(120, -8)
    Me.btn_Pause.MaximumSize = New System.Drawing.Size(42, 43)
    Me.btn_Pause.MinimumSize = New System.Drawing.Size(42, 43)
    Me.btn_Pause.Name = "btn_Pause"
    Me.btn_Pause.PressedImage = My.Resources.Resources.Pause_42x43_pressed
    Me.btn_Pause.Size = New System.Drawing.Size(42, 43)
    Me.btn_Pause.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btn_Pause.TabIndex = 11
    Me.btn_Pause.Visible = False
    '
    'tmr_WatchButtons
    '
    '
    'lbl_Paused
    '
    Me.lbl_Paused.BackColor = System.Drawing.Color.Gold
    '
    '
    '
    Me.lbl_Paused.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.lbl_Paused.BackgroundStyle.BorderBottomWidth = 3
    Me.lbl_Paused.BackgroundStyle.BorderColor = System.Drawing.Color.Black
    Me.lbl_Paused.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.lbl_Paused.BackgroundStyle.BorderLeftWidth = 3
    Me.lbl_Paused.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.lbl_Paused.BackgroundStyle.BorderRightWidth = 3
    Me.lbl_Paused.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.lbl_Paused.BackgroundStyle.BorderTopWidth = 3
    Me.lbl_Paused.BackgroundStyle.Class = ""
    Me.lbl_Paused.Font = New System.Drawing.Font("Segoe UI", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_Paused.ForeColor = System.Drawing.Color.Maroon
    Me.lbl_Paused.Location = New System.Drawing.Point(452, 32)
    Me.lbl_Paused.Name = "lbl_Paused"
    Me.lbl_Paused.Size = New System.Drawing.Size(192, 60)
    Me.lbl_Paused.TabIndex = 12
    Me.lbl_Paused.Text = "- Paused -"
    Me.lbl_Paused.TextAlignment = System.Drawing.StringAlignment.Center
    Me.lbl_Paused.Visible = False
    '
    'tmr_Paused
    '
    Me.tmr_Paused.Interval = 700
    '
    'Panel_Info1_Lyric
    '
    Me.Panel_Info1_Lyric.AutoScroll = True
    Me.Panel_Info1_Lyric.AutoScrollMinSize = New System.Drawing.Size(0, 1)
    Me.Panel_Info1_Lyric.BackColor = System.Drawing.Color.Transparent
    Me.Panel_Info1_Lyric.Controls.Add(Me.txt_Lyric)
    Me.Panel_Info1_Lyric.Location = New System.Drawing.Point(412, 276)
    Me.Panel_Info1_Lyric.MaximumSize = New System.Drawing.Size(8000, 150)
    Me.Panel_Info1_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
    Me.Panel_Info1_Lyric.Name = "Panel_Info1_Lyric"
    Me.Panel_Info1_Lyric.Size = New System.Drawing.Size(500, 150)
    Me.Panel_Info1_Lyric.TabIndex = 38
    '
    'txt_Lyric
    '
    Me.txt_Lyric.BackColor = System.Drawing.Color.AliceBlue
    '
    '
    '
    Me.txt_Lyric.Border.Class = "TextBoxBorder"
    Me.txt_Lyric.Dock = System.Windows.Forms.DockStyle.Top
    Me.txt_Lyric.ForeColor = System.Drawing.Color.Black
    Me.txt_Lyric.Location = New System.Drawing.Point(0, 0)
    Me.txt_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
    Me.txt_Lyric.Multiline = True
    Me.txt_Lyric.Name = "txt_Lyric"
    Me.txt_Lyric.Size = New System.Drawing.Size(500, 150)
    Me.txt_Lyric.TabIndex = 0
    Me.txt_Lyric.WordWrap = False
    '
    'btn_Close
    '
    Me.btn_Close.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Close.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    Me.btn_Close.FocusCuesEnabled = False
    Me.btn_Close.Image = My.Resources.Resources.Schliessen_24
    Me.btn_Close.Location = New System.Drawing.Point(940, 8)
    Me.btn_Close.Name = "btn_Close"
    Me.btn_Close.Size = New System.Drawing.Size(32, 32)
    Me.btn_Close.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
    Me.btn_Close.TabIndex = 39
    '
    'bt_EQ
    '
    Me.bt_EQ.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.bt_EQ.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    Me.bt_EQ.FocusCuesEnabled = False
    Me.bt_EQ.Image = My.Resources.Resources.Equalizer_24
    Me.bt_EQ.Location = New System.Drawing.Point(904, 8)
    Me.bt_EQ.Name = "bt_EQ"
    Me.bt_EQ.Size = New System.Drawing.Size(32, 32)
    Me.bt_EQ.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
    Me.bt_EQ.TabIndex = 40
    '
    'tmr_EnableESC
    '
    Me.tmr_EnableESC.Interval = 500
    '
    'SuperTooltip1
    '
    '
    '
    '
    Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.SuperTooltip1.MaximumWidth = 400
    Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
    '
    'frm_Partymodus
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Black
    Me.BackgroundImage = My.Resources.Resources.JBB_07
    Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.ClientSize = New System.Drawing.Size(979, 829)
    Me.Controls.Add(Me.bt_EQ)
    Me.Controls.Add(Me.btn_Close)
    Me.Controls.Add(Me.Panel_Info1_Lyric)
    Me.Controls.Add(Me.lbl_Paused)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.pic_Spectrum)
    Me.Controls.Add(Me.lbl_Titel)
    Me.Controls.Add(Me.pic_Cover)
    Me.Controls.Add(Me.pic_BG)
    Me.DoubleBuffered = True
    Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Name = "frm_Partymodus"
    Me.Text = "Partymodus - Audio-CD-Archiv"
    CType(Me.pic_BG, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.pic_Cover, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.pic_Spectrum, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.Panel_Info1_Lyric.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents tmr_Load As System.Windows.Forms.Timer
  Friend WithEvents tmr_WartenBilderGelistet As System.Windows.Forms.Timer
  Friend WithEvents tmr_WallpaperWechsel As System.Windows.Forms.Timer
  Friend WithEvents pic_BG As System.Windows.Forms.PictureBox
  Friend WithEvents tmr_MoveBGpic As System.Windows.Forms.Timer
  Friend WithEvents pic_Cover As System.Windows.Forms.PictureBox
  Friend WithEvents lbl_Titel As DevComponents.DotNetBar.LabelX
  Friend WithEvents pic_Spectrum As System.Windows.Forms.PictureBox
  Friend WithEvents btn_Next As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btn_Prev As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btn_Play As DevComponents.DotNetBar.ButtonX
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents btn_Pause As DevComponents.DotNetBar.ButtonX
  Friend WithEvents tmr_WatchButtons As System.Windows.Forms.Timer
  Friend WithEvents lbl_Paused As DevComponents.DotNetBar.LabelX
  Friend WithEvents tmr_Paused As System.Windows.Forms.Timer
  Friend WithEvents Panel_Info1_Lyric As System.Windows.Forms.Panel
  Friend WithEvents txt_Lyric As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents btn_Close As DevComponents.DotNetBar.ButtonX
  Friend WithEvents bt_EQ As DevComponents.DotNetBar.ButtonX
  Friend WithEvents tmr_EnableESC As System.Windows.Forms.Timer
  Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
End Class
