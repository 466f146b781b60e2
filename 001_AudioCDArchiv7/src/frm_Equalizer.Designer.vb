Partial Class frm_Equalizer
    Inherits DevComponents.DotNetBar.Office2007Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten ist nicht mit dem Code-Editor möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Equalizer))
        Me.Panel_EQ = New System.Windows.Forms.Panel()
        Me.LB00 = New DevComponents.DotNetBar.LabelX()
        Me.LB30 = New DevComponents.DotNetBar.LabelX()
        Me.TB00 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB29 = New DevComponents.DotNetBar.LabelX()
        Me.TB01 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB28 = New DevComponents.DotNetBar.LabelX()
        Me.TB02 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB27 = New DevComponents.DotNetBar.LabelX()
        Me.TB03 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB26 = New DevComponents.DotNetBar.LabelX()
        Me.TB04 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB25 = New DevComponents.DotNetBar.LabelX()
        Me.TB05 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB24 = New DevComponents.DotNetBar.LabelX()
        Me.TB06 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB23 = New DevComponents.DotNetBar.LabelX()
        Me.TB07 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB22 = New DevComponents.DotNetBar.LabelX()
        Me.TB08 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB21 = New DevComponents.DotNetBar.LabelX()
        Me.TB09 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB20 = New DevComponents.DotNetBar.LabelX()
        Me.TB10 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB19 = New DevComponents.DotNetBar.LabelX()
        Me.TB11 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB18 = New DevComponents.DotNetBar.LabelX()
        Me.TB12 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB17 = New DevComponents.DotNetBar.LabelX()
        Me.TB13 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB16 = New DevComponents.DotNetBar.LabelX()
        Me.TB14 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB15 = New DevComponents.DotNetBar.LabelX()
        Me.TB15 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB14 = New DevComponents.DotNetBar.LabelX()
        Me.TB16 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB13 = New DevComponents.DotNetBar.LabelX()
        Me.TB17 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB12 = New DevComponents.DotNetBar.LabelX()
        Me.TB18 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB11 = New DevComponents.DotNetBar.LabelX()
        Me.TB19 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB10 = New DevComponents.DotNetBar.LabelX()
        Me.TB20 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB09 = New DevComponents.DotNetBar.LabelX()
        Me.TB21 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB08 = New DevComponents.DotNetBar.LabelX()
        Me.TB22 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB07 = New DevComponents.DotNetBar.LabelX()
        Me.TB23 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB06 = New DevComponents.DotNetBar.LabelX()
        Me.TB24 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB05 = New DevComponents.DotNetBar.LabelX()
        Me.TB25 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB04 = New DevComponents.DotNetBar.LabelX()
        Me.TB26 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB03 = New DevComponents.DotNetBar.LabelX()
        Me.TB27 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB02 = New DevComponents.DotNetBar.LabelX()
        Me.TB28 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.LB01 = New DevComponents.DotNetBar.LabelX()
        Me.TB29 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.TB30 = New WMP11_VolumeSlider_Vertikal.frmSlider()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.RibbonTabItem1 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.btn_PresetsLaden = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ00 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ01 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ02 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ03 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ04 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ05 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ06 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ07 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ08 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ09 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ10 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ11 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ12 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ13 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ14 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ15 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ16 = New DevComponents.DotNetBar.ButtonItem()
        Me.EQ17 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_EQ_Save = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_EQ_Load = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Hilfe = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.tmr_WatchExit = New System.Windows.Forms.Timer(Me.components)
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.Panel_EQ.SuspendLayout()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_EQ
        '
        Me.Panel_EQ.BackColor = System.Drawing.Color.Transparent
        Me.Panel_EQ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_EQ.Controls.Add(Me.LB00)
        Me.Panel_EQ.Controls.Add(Me.LB30)
        Me.Panel_EQ.Controls.Add(Me.TB00)
        Me.Panel_EQ.Controls.Add(Me.LB29)
        Me.Panel_EQ.Controls.Add(Me.TB01)
        Me.Panel_EQ.Controls.Add(Me.LB28)
        Me.Panel_EQ.Controls.Add(Me.TB02)
        Me.Panel_EQ.Controls.Add(Me.LB27)
        Me.Panel_EQ.Controls.Add(Me.TB03)
        Me.Panel_EQ.Controls.Add(Me.LB26)
        Me.Panel_EQ.Controls.Add(Me.TB04)
        Me.Panel_EQ.Controls.Add(Me.LB25)
        Me.Panel_EQ.Controls.Add(Me.TB05)
        Me.Panel_EQ.Controls.Add(Me.LB24)
        Me.Panel_EQ.Controls.Add(Me.TB06)
        Me.Panel_EQ.Controls.Add(Me.LB23)
        Me.Panel_EQ.Controls.Add(Me.TB07)
        Me.Panel_EQ.Controls.Add(Me.LB22)
        Me.Panel_EQ.Controls.Add(Me.TB08)
        Me.Panel_EQ.Controls.Add(Me.LB21)
        Me.Panel_EQ.Controls.Add(Me.TB09)
        Me.Panel_EQ.Controls.Add(Me.LB20)
        Me.Panel_EQ.Controls.Add(Me.TB10)
        Me.Panel_EQ.Controls.Add(Me.LB19)
        Me.Panel_EQ.Controls.Add(Me.TB11)
        Me.Panel_EQ.Controls.Add(Me.LB18)
        Me.Panel_EQ.Controls.Add(Me.TB12)
        Me.Panel_EQ.Controls.Add(Me.LB17)
        Me.Panel_EQ.Controls.Add(Me.TB13)
        Me.Panel_EQ.Controls.Add(Me.LB16)
        Me.Panel_EQ.Controls.Add(Me.TB14)
        Me.Panel_EQ.Controls.Add(Me.LB15)
        Me.Panel_EQ.Controls.Add(Me.TB15)
        Me.Panel_EQ.Controls.Add(Me.LB14)
        Me.Panel_EQ.Controls.Add(Me.TB16)
        Me.Panel_EQ.Controls.Add(Me.LB13)
        Me.Panel_EQ.Controls.Add(Me.TB17)
        Me.Panel_EQ.Controls.Add(Me.LB12)
        Me.Panel_EQ.Controls.Add(Me.TB18)
        Me.Panel_EQ.Controls.Add(Me.LB11)
        Me.Panel_EQ.Controls.Add(Me.TB19)
        Me.Panel_EQ.Controls.Add(Me.LB10)
        Me.Panel_EQ.Controls.Add(Me.TB20)
        Me.Panel_EQ.Controls.Add(Me.LB09)
        Me.Panel_EQ.Controls.Add(Me.TB21)
        Me.Panel_EQ.Controls.Add(Me.LB08)
        Me.Panel_EQ.Controls.Add(Me.TB22)
        Me.Panel_EQ.Controls.Add(Me.LB07)
        Me.Panel_EQ.Controls.Add(Me.TB23)
        Me.Panel_EQ.Controls.Add(Me.LB06)
        Me.Panel_EQ.Controls.Add(Me.TB24)
        Me.Panel_EQ.Controls.Add(Me.LB05)
        Me.Panel_EQ.Controls.Add(Me.TB25)
        Me.Panel_EQ.Controls.Add(Me.LB04)
        Me.Panel_EQ.Controls.Add(Me.TB26)
        Me.Panel_EQ.Controls.Add(Me.LB03)
        Me.Panel_EQ.Controls.Add(Me.TB27)
        Me.Panel_EQ.Controls.Add(Me.LB02)
        Me.Panel_EQ.Controls.Add(Me.TB28)
        Me.Panel_EQ.Controls.Add(Me.LB01)
        Me.Panel_EQ.Controls.Add(Me.TB29)
        Me.Panel_EQ.Controls.Add(Me.TB30)
        Me.Panel_EQ.Location = New System.Drawing.Point(4, 4)
        Me.Panel_EQ.Name = "Panel_EQ"
        Me.Panel_EQ.Size = New System.Drawing.Size(632, 132)
        Me.Panel_EQ.TabIndex = 204
        '
        'LB00
        '
        Me.LB00.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB00.BackgroundStyle.Class = ""
        Me.LB00.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB00.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB00.Location = New System.Drawing.Point(0, 12)
        Me.LB00.Name = "LB00"
        Me.LB00.Size = New System.Drawing.Size(26, 15)
        Me.LB00.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB00.TabIndex = 173
        Me.LB00.Text = "20"
        Me.LB00.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LB30
        '
        Me.LB30.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB30.BackgroundStyle.Class = ""
        Me.LB30.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB30.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB30.Location = New System.Drawing.Point(598, 12)
        Me.LB30.Name = "LB30"
        Me.LB30.Size = New System.Drawing.Size(26, 15)
        Me.LB30.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB30.TabIndex = 203
        Me.LB30.Text = "20k"
        Me.LB30.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB00
        '
        Me.TB00.BackColor = System.Drawing.Color.Transparent
        Me.TB00.Location = New System.Drawing.Point(3, 28)
        Me.TB00.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB00.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB00.Name = "TB00"
        Me.TB00.Size = New System.Drawing.Size(13, 100)
        Me.TB00.SliderTyp = 0!
        Me.TB00.TabIndex = 142
        Me.TB00.Value = 0.0!
        '
        'LB29
        '
        Me.LB29.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB29.BackgroundStyle.Class = ""
        Me.LB29.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB29.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB29.Location = New System.Drawing.Point(578, 0)
        Me.LB29.Name = "LB29"
        Me.LB29.Size = New System.Drawing.Size(26, 15)
        Me.LB29.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB29.TabIndex = 202
        Me.LB29.Text = "16k"
        Me.LB29.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB01
        '
        Me.TB01.BackColor = System.Drawing.Color.Transparent
        Me.TB01.Location = New System.Drawing.Point(22, 28)
        Me.TB01.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB01.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB01.Name = "TB01"
        Me.TB01.Size = New System.Drawing.Size(13, 100)
        Me.TB01.SliderTyp = 0!
        Me.TB01.TabIndex = 143
        Me.TB01.Value = 0.0!
        '
        'LB28
        '
        Me.LB28.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB28.BackgroundStyle.Class = ""
        Me.LB28.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB28.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB28.Location = New System.Drawing.Point(558, 12)
        Me.LB28.Name = "LB28"
        Me.LB28.Size = New System.Drawing.Size(26, 15)
        Me.LB28.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB28.TabIndex = 201
        Me.LB28.Text = "12k5"
        Me.LB28.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB02
        '
        Me.TB02.BackColor = System.Drawing.Color.Transparent
        Me.TB02.Location = New System.Drawing.Point(41, 28)
        Me.TB02.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB02.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB02.Name = "TB02"
        Me.TB02.Size = New System.Drawing.Size(13, 100)
        Me.TB02.SliderTyp = 0!
        Me.TB02.TabIndex = 144
        Me.TB02.Value = 0.0!
        '
        'LB27
        '
        Me.LB27.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB27.BackgroundStyle.Class = ""
        Me.LB27.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB27.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB27.Location = New System.Drawing.Point(538, 0)
        Me.LB27.Name = "LB27"
        Me.LB27.Size = New System.Drawing.Size(26, 15)
        Me.LB27.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB27.TabIndex = 200
        Me.LB27.Text = "10k"
        Me.LB27.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB03
        '
        Me.TB03.BackColor = System.Drawing.Color.Transparent
        Me.TB03.Location = New System.Drawing.Point(55, 28)
        Me.TB03.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB03.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB03.Name = "TB03"
        Me.TB03.Size = New System.Drawing.Size(13, 100)
        Me.TB03.SliderTyp = 0!
        Me.TB03.TabIndex = 145
        Me.TB03.Value = 0.0!
        '
        'LB26
        '
        Me.LB26.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB26.BackgroundStyle.Class = ""
        Me.LB26.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB26.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB26.Location = New System.Drawing.Point(518, 12)
        Me.LB26.Name = "LB26"
        Me.LB26.Size = New System.Drawing.Size(26, 15)
        Me.LB26.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB26.TabIndex = 199
        Me.LB26.Text = "8k"
        Me.LB26.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB04
        '
        Me.TB04.BackColor = System.Drawing.Color.Transparent
        Me.TB04.Location = New System.Drawing.Point(74, 28)
        Me.TB04.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB04.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB04.Name = "TB04"
        Me.TB04.Size = New System.Drawing.Size(13, 100)
        Me.TB04.SliderTyp = 0!
        Me.TB04.TabIndex = 146
        Me.TB04.Value = 0.0!
        '
        'LB25
        '
        Me.LB25.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB25.BackgroundStyle.Class = ""
        Me.LB25.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB25.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB25.Location = New System.Drawing.Point(498, 0)
        Me.LB25.Name = "LB25"
        Me.LB25.Size = New System.Drawing.Size(26, 15)
        Me.LB25.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB25.TabIndex = 198
        Me.LB25.Text = "6k3"
        Me.LB25.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB05
        '
        Me.TB05.BackColor = System.Drawing.Color.Transparent
        Me.TB05.Location = New System.Drawing.Point(93, 28)
        Me.TB05.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB05.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB05.Name = "TB05"
        Me.TB05.Size = New System.Drawing.Size(13, 100)
        Me.TB05.SliderTyp = 0!
        Me.TB05.TabIndex = 147
        Me.TB05.Value = 0.0!
        '
        'LB24
        '
        Me.LB24.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB24.BackgroundStyle.Class = ""
        Me.LB24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB24.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB24.Location = New System.Drawing.Point(482, 12)
        Me.LB24.Name = "LB24"
        Me.LB24.Size = New System.Drawing.Size(26, 15)
        Me.LB24.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB24.TabIndex = 197
        Me.LB24.Text = "5k"
        Me.LB24.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB06
        '
        Me.TB06.BackColor = System.Drawing.Color.Transparent
        Me.TB06.Location = New System.Drawing.Point(110, 28)
        Me.TB06.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB06.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB06.Name = "TB06"
        Me.TB06.Size = New System.Drawing.Size(13, 100)
        Me.TB06.SliderTyp = 0!
        Me.TB06.TabIndex = 148
        Me.TB06.Value = 0.0!
        '
        'LB23
        '
        Me.LB23.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB23.BackgroundStyle.Class = ""
        Me.LB23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB23.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB23.Location = New System.Drawing.Point(462, 0)
        Me.LB23.Name = "LB23"
        Me.LB23.Size = New System.Drawing.Size(26, 15)
        Me.LB23.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB23.TabIndex = 196
        Me.LB23.Text = "4k"
        Me.LB23.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB07
        '
        Me.TB07.BackColor = System.Drawing.Color.Transparent
        Me.TB07.Location = New System.Drawing.Point(128, 28)
        Me.TB07.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB07.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB07.Name = "TB07"
        Me.TB07.Size = New System.Drawing.Size(13, 100)
        Me.TB07.SliderTyp = 0!
        Me.TB07.TabIndex = 149
        Me.TB07.Value = 0.0!
        '
        'LB22
        '
        Me.LB22.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB22.BackgroundStyle.Class = ""
        Me.LB22.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB22.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB22.Location = New System.Drawing.Point(442, 12)
        Me.LB22.Name = "LB22"
        Me.LB22.Size = New System.Drawing.Size(26, 15)
        Me.LB22.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB22.TabIndex = 195
        Me.LB22.Text = "3k15"
        Me.LB22.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB08
        '
        Me.TB08.BackColor = System.Drawing.Color.Transparent
        Me.TB08.Location = New System.Drawing.Point(145, 28)
        Me.TB08.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB08.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB08.Name = "TB08"
        Me.TB08.Size = New System.Drawing.Size(13, 100)
        Me.TB08.SliderTyp = 0!
        Me.TB08.TabIndex = 150
        Me.TB08.Value = 0.0!
        '
        'LB21
        '
        Me.LB21.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB21.BackgroundStyle.Class = ""
        Me.LB21.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB21.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB21.Location = New System.Drawing.Point(422, 0)
        Me.LB21.Name = "LB21"
        Me.LB21.Size = New System.Drawing.Size(26, 15)
        Me.LB21.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB21.TabIndex = 194
        Me.LB21.Text = "2k5"
        Me.LB21.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB09
        '
        Me.TB09.BackColor = System.Drawing.Color.Transparent
        Me.TB09.Location = New System.Drawing.Point(159, 28)
        Me.TB09.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB09.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB09.Name = "TB09"
        Me.TB09.Size = New System.Drawing.Size(13, 100)
        Me.TB09.SliderTyp = 0!
        Me.TB09.TabIndex = 151
        Me.TB09.Value = 0.0!
        '
        'LB20
        '
        Me.LB20.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB20.BackgroundStyle.Class = ""
        Me.LB20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB20.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB20.Location = New System.Drawing.Point(402, 12)
        Me.LB20.Name = "LB20"
        Me.LB20.Size = New System.Drawing.Size(26, 15)
        Me.LB20.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB20.TabIndex = 193
        Me.LB20.Text = "2k"
        Me.LB20.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB10
        '
        Me.TB10.BackColor = System.Drawing.Color.Transparent
        Me.TB10.Location = New System.Drawing.Point(178, 28)
        Me.TB10.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB10.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB10.Name = "TB10"
        Me.TB10.Size = New System.Drawing.Size(13, 100)
        Me.TB10.SliderTyp = 0!
        Me.TB10.TabIndex = 152
        Me.TB10.Value = 0.0!
        '
        'LB19
        '
        Me.LB19.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB19.BackgroundStyle.Class = ""
        Me.LB19.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB19.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB19.Location = New System.Drawing.Point(382, 0)
        Me.LB19.Name = "LB19"
        Me.LB19.Size = New System.Drawing.Size(26, 15)
        Me.LB19.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB19.TabIndex = 192
        Me.LB19.Text = "1k6"
        Me.LB19.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB11
        '
        Me.TB11.BackColor = System.Drawing.Color.Transparent
        Me.TB11.Location = New System.Drawing.Point(197, 28)
        Me.TB11.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB11.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB11.Name = "TB11"
        Me.TB11.Size = New System.Drawing.Size(13, 100)
        Me.TB11.SliderTyp = 0!
        Me.TB11.TabIndex = 153
        Me.TB11.Value = 0.0!
        '
        'LB18
        '
        Me.LB18.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB18.BackgroundStyle.Class = ""
        Me.LB18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB18.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB18.Location = New System.Drawing.Point(362, 12)
        Me.LB18.Name = "LB18"
        Me.LB18.Size = New System.Drawing.Size(26, 15)
        Me.LB18.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB18.TabIndex = 191
        Me.LB18.Text = "1k25"
        Me.LB18.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB12
        '
        Me.TB12.BackColor = System.Drawing.Color.Transparent
        Me.TB12.Location = New System.Drawing.Point(212, 28)
        Me.TB12.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB12.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB12.Name = "TB12"
        Me.TB12.Size = New System.Drawing.Size(13, 100)
        Me.TB12.SliderTyp = 0!
        Me.TB12.TabIndex = 154
        Me.TB12.Value = 0.0!
        '
        'LB17
        '
        Me.LB17.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB17.BackgroundStyle.Class = ""
        Me.LB17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB17.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB17.Location = New System.Drawing.Point(342, 0)
        Me.LB17.Name = "LB17"
        Me.LB17.Size = New System.Drawing.Size(26, 15)
        Me.LB17.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB17.TabIndex = 190
        Me.LB17.Text = "1k"
        Me.LB17.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB13
        '
        Me.TB13.BackColor = System.Drawing.Color.Transparent
        Me.TB13.Location = New System.Drawing.Point(230, 28)
        Me.TB13.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB13.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB13.Name = "TB13"
        Me.TB13.Size = New System.Drawing.Size(13, 100)
        Me.TB13.SliderTyp = 0!
        Me.TB13.TabIndex = 155
        Me.TB13.Value = 0.0!
        '
        'LB16
        '
        Me.LB16.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB16.BackgroundStyle.Class = ""
        Me.LB16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB16.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB16.Location = New System.Drawing.Point(318, 12)
        Me.LB16.Name = "LB16"
        Me.LB16.Size = New System.Drawing.Size(26, 15)
        Me.LB16.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB16.TabIndex = 189
        Me.LB16.Text = "800"
        Me.LB16.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB14
        '
        Me.TB14.BackColor = System.Drawing.Color.Transparent
        Me.TB14.Location = New System.Drawing.Point(249, 28)
        Me.TB14.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB14.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB14.Name = "TB14"
        Me.TB14.Size = New System.Drawing.Size(13, 100)
        Me.TB14.SliderTyp = 0!
        Me.TB14.TabIndex = 156
        Me.TB14.Value = 0.0!
        '
        'LB15
        '
        Me.LB15.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB15.BackgroundStyle.Class = ""
        Me.LB15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB15.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB15.Location = New System.Drawing.Point(298, 0)
        Me.LB15.Name = "LB15"
        Me.LB15.Size = New System.Drawing.Size(26, 15)
        Me.LB15.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB15.TabIndex = 188
        Me.LB15.Text = "630"
        Me.LB15.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB15
        '
        Me.TB15.BackColor = System.Drawing.Color.Transparent
        Me.TB15.Location = New System.Drawing.Point(264, 28)
        Me.TB15.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB15.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB15.Name = "TB15"
        Me.TB15.Size = New System.Drawing.Size(13, 100)
        Me.TB15.SliderTyp = 0!
        Me.TB15.TabIndex = 157
        Me.TB15.Value = 0.0!
        '
        'LB14
        '
        Me.LB14.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB14.BackgroundStyle.Class = ""
        Me.LB14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB14.Location = New System.Drawing.Point(278, 12)
        Me.LB14.Name = "LB14"
        Me.LB14.Size = New System.Drawing.Size(26, 15)
        Me.LB14.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB14.TabIndex = 187
        Me.LB14.Text = "500"
        Me.LB14.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB16
        '
        Me.TB16.BackColor = System.Drawing.Color.Transparent
        Me.TB16.Location = New System.Drawing.Point(282, 28)
        Me.TB16.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB16.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB16.Name = "TB16"
        Me.TB16.Size = New System.Drawing.Size(13, 100)
        Me.TB16.SliderTyp = 0!
        Me.TB16.TabIndex = 158
        Me.TB16.Value = 0.0!
        '
        'LB13
        '
        Me.LB13.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB13.BackgroundStyle.Class = ""
        Me.LB13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB13.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB13.Location = New System.Drawing.Point(258, 0)
        Me.LB13.Name = "LB13"
        Me.LB13.Size = New System.Drawing.Size(26, 15)
        Me.LB13.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB13.TabIndex = 186
        Me.LB13.Text = "400"
        Me.LB13.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB17
        '
        Me.TB17.BackColor = System.Drawing.Color.Transparent
        Me.TB17.Location = New System.Drawing.Point(300, 28)
        Me.TB17.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB17.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB17.Name = "TB17"
        Me.TB17.Size = New System.Drawing.Size(13, 100)
        Me.TB17.SliderTyp = 0!
        Me.TB17.TabIndex = 159
        Me.TB17.Value = 0.0!
        '
        'LB12
        '
        Me.LB12.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB12.BackgroundStyle.Class = ""
        Me.LB12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB12.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB12.Location = New System.Drawing.Point(238, 12)
        Me.LB12.Name = "LB12"
        Me.LB12.Size = New System.Drawing.Size(26, 15)
        Me.LB12.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB12.TabIndex = 185
        Me.LB12.Text = "315"
        Me.LB12.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB18
        '
        Me.TB18.BackColor = System.Drawing.Color.Transparent
        Me.TB18.Location = New System.Drawing.Point(317, 28)
        Me.TB18.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB18.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB18.Name = "TB18"
        Me.TB18.Size = New System.Drawing.Size(13, 100)
        Me.TB18.SliderTyp = 0!
        Me.TB18.TabIndex = 160
        Me.TB18.Value = 0.0!
        '
        'LB11
        '
        Me.LB11.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB11.BackgroundStyle.Class = ""
        Me.LB11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB11.Location = New System.Drawing.Point(218, 0)
        Me.LB11.Name = "LB11"
        Me.LB11.Size = New System.Drawing.Size(26, 15)
        Me.LB11.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB11.TabIndex = 184
        Me.LB11.Text = "250"
        Me.LB11.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB19
        '
        Me.TB19.BackColor = System.Drawing.Color.Transparent
        Me.TB19.Location = New System.Drawing.Point(331, 28)
        Me.TB19.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB19.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB19.Name = "TB19"
        Me.TB19.Size = New System.Drawing.Size(13, 100)
        Me.TB19.SliderTyp = 0!
        Me.TB19.TabIndex = 161
        Me.TB19.Value = 0.0!
        '
        'LB10
        '
        Me.LB10.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB10.BackgroundStyle.Class = ""
        Me.LB10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB10.Location = New System.Drawing.Point(198, 12)
        Me.LB10.Name = "LB10"
        Me.LB10.Size = New System.Drawing.Size(26, 15)
        Me.LB10.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB10.TabIndex = 183
        Me.LB10.Text = "200"
        Me.LB10.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB20
        '
        Me.TB20.BackColor = System.Drawing.Color.Transparent
        Me.TB20.Location = New System.Drawing.Point(350, 28)
        Me.TB20.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB20.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB20.Name = "TB20"
        Me.TB20.Size = New System.Drawing.Size(13, 100)
        Me.TB20.SliderTyp = 0!
        Me.TB20.TabIndex = 162
        Me.TB20.Value = 0.0!
        '
        'LB09
        '
        Me.LB09.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB09.BackgroundStyle.Class = ""
        Me.LB09.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB09.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB09.Location = New System.Drawing.Point(178, 0)
        Me.LB09.Name = "LB09"
        Me.LB09.Size = New System.Drawing.Size(26, 15)
        Me.LB09.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB09.TabIndex = 182
        Me.LB09.Text = "160"
        Me.LB09.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB21
        '
        Me.TB21.BackColor = System.Drawing.Color.Transparent
        Me.TB21.Location = New System.Drawing.Point(369, 28)
        Me.TB21.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB21.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB21.Name = "TB21"
        Me.TB21.Size = New System.Drawing.Size(13, 100)
        Me.TB21.SliderTyp = 0!
        Me.TB21.TabIndex = 163
        Me.TB21.Value = 0.0!
        '
        'LB08
        '
        Me.LB08.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB08.BackgroundStyle.Class = ""
        Me.LB08.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB08.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB08.Location = New System.Drawing.Point(158, 12)
        Me.LB08.Name = "LB08"
        Me.LB08.Size = New System.Drawing.Size(26, 15)
        Me.LB08.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB08.TabIndex = 181
        Me.LB08.Text = "125"
        Me.LB08.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB22
        '
        Me.TB22.BackColor = System.Drawing.Color.Transparent
        Me.TB22.Location = New System.Drawing.Point(384, 28)
        Me.TB22.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB22.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB22.Name = "TB22"
        Me.TB22.Size = New System.Drawing.Size(13, 100)
        Me.TB22.SliderTyp = 0!
        Me.TB22.TabIndex = 164
        Me.TB22.Value = 0.0!
        '
        'LB07
        '
        Me.LB07.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB07.BackgroundStyle.Class = ""
        Me.LB07.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB07.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB07.Location = New System.Drawing.Point(138, 0)
        Me.LB07.Name = "LB07"
        Me.LB07.Size = New System.Drawing.Size(26, 15)
        Me.LB07.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB07.TabIndex = 180
        Me.LB07.Text = "100"
        Me.LB07.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB23
        '
        Me.TB23.BackColor = System.Drawing.Color.Transparent
        Me.TB23.Location = New System.Drawing.Point(402, 28)
        Me.TB23.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB23.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB23.Name = "TB23"
        Me.TB23.Size = New System.Drawing.Size(13, 100)
        Me.TB23.SliderTyp = 0!
        Me.TB23.TabIndex = 165
        Me.TB23.Value = 0.0!
        '
        'LB06
        '
        Me.LB06.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB06.BackgroundStyle.Class = ""
        Me.LB06.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB06.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB06.Location = New System.Drawing.Point(118, 12)
        Me.LB06.Name = "LB06"
        Me.LB06.Size = New System.Drawing.Size(26, 15)
        Me.LB06.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB06.TabIndex = 179
        Me.LB06.Text = "80"
        Me.LB06.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB24
        '
        Me.TB24.BackColor = System.Drawing.Color.Transparent
        Me.TB24.Location = New System.Drawing.Point(421, 28)
        Me.TB24.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB24.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB24.Name = "TB24"
        Me.TB24.Size = New System.Drawing.Size(13, 100)
        Me.TB24.SliderTyp = 0!
        Me.TB24.TabIndex = 166
        Me.TB24.Value = 0.0!
        '
        'LB05
        '
        Me.LB05.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB05.BackgroundStyle.Class = ""
        Me.LB05.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB05.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB05.Location = New System.Drawing.Point(98, 0)
        Me.LB05.Name = "LB05"
        Me.LB05.Size = New System.Drawing.Size(26, 15)
        Me.LB05.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB05.TabIndex = 178
        Me.LB05.Text = "63"
        Me.LB05.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB25
        '
        Me.TB25.BackColor = System.Drawing.Color.Transparent
        Me.TB25.Location = New System.Drawing.Point(436, 28)
        Me.TB25.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB25.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB25.Name = "TB25"
        Me.TB25.Size = New System.Drawing.Size(13, 100)
        Me.TB25.SliderTyp = 0!
        Me.TB25.TabIndex = 167
        Me.TB25.Value = 0.0!
        '
        'LB04
        '
        Me.LB04.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB04.BackgroundStyle.Class = ""
        Me.LB04.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB04.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB04.Location = New System.Drawing.Point(78, 12)
        Me.LB04.Name = "LB04"
        Me.LB04.Size = New System.Drawing.Size(26, 15)
        Me.LB04.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB04.TabIndex = 177
        Me.LB04.Text = "50"
        Me.LB04.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB26
        '
        Me.TB26.BackColor = System.Drawing.Color.Transparent
        Me.TB26.Location = New System.Drawing.Point(454, 28)
        Me.TB26.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB26.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB26.Name = "TB26"
        Me.TB26.Size = New System.Drawing.Size(13, 100)
        Me.TB26.SliderTyp = 0!
        Me.TB26.TabIndex = 168
        Me.TB26.Value = 0.0!
        '
        'LB03
        '
        Me.LB03.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB03.BackgroundStyle.Class = ""
        Me.LB03.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB03.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB03.Location = New System.Drawing.Point(58, 0)
        Me.LB03.Name = "LB03"
        Me.LB03.Size = New System.Drawing.Size(26, 15)
        Me.LB03.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB03.TabIndex = 176
        Me.LB03.Text = "40"
        Me.LB03.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB27
        '
        Me.TB27.BackColor = System.Drawing.Color.Transparent
        Me.TB27.Location = New System.Drawing.Point(472, 28)
        Me.TB27.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB27.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB27.Name = "TB27"
        Me.TB27.Size = New System.Drawing.Size(13, 100)
        Me.TB27.SliderTyp = 0!
        Me.TB27.TabIndex = 169
        Me.TB27.Value = 0.0!
        '
        'LB02
        '
        Me.LB02.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB02.BackgroundStyle.Class = ""
        Me.LB02.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB02.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB02.Location = New System.Drawing.Point(38, 12)
        Me.LB02.Name = "LB02"
        Me.LB02.Size = New System.Drawing.Size(26, 15)
        Me.LB02.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB02.TabIndex = 175
        Me.LB02.Text = "31,5"
        Me.LB02.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB28
        '
        Me.TB28.BackColor = System.Drawing.Color.Transparent
        Me.TB28.Location = New System.Drawing.Point(489, 28)
        Me.TB28.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB28.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB28.Name = "TB28"
        Me.TB28.Size = New System.Drawing.Size(13, 100)
        Me.TB28.SliderTyp = 0!
        Me.TB28.TabIndex = 170
        Me.TB28.Value = 0.0!
        '
        'LB01
        '
        Me.LB01.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LB01.BackgroundStyle.Class = ""
        Me.LB01.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB01.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LB01.Location = New System.Drawing.Point(18, 0)
        Me.LB01.Name = "LB01"
        Me.LB01.Size = New System.Drawing.Size(26, 15)
        Me.LB01.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LB01.TabIndex = 174
        Me.LB01.Text = "25"
        Me.LB01.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'TB29
        '
        Me.TB29.BackColor = System.Drawing.Color.Transparent
        Me.TB29.Location = New System.Drawing.Point(503, 28)
        Me.TB29.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB29.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB29.Name = "TB29"
        Me.TB29.Size = New System.Drawing.Size(13, 100)
        Me.TB29.SliderTyp = 0!
        Me.TB29.TabIndex = 171
        Me.TB29.Value = 0.0!
        '
        'TB30
        '
        Me.TB30.BackColor = System.Drawing.Color.Transparent
        Me.TB30.Location = New System.Drawing.Point(522, 28)
        Me.TB30.MaximumSize = New System.Drawing.Size(13, 600)
        Me.TB30.MinimumSize = New System.Drawing.Size(13, 32)
        Me.TB30.Name = "TB30"
        Me.TB30.Size = New System.Drawing.Size(13, 100)
        Me.TB30.SliderTyp = 0!
        Me.TB30.TabIndex = 172
        Me.TB30.Value = 0.0!
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AutoExpand = False
        Me.RibbonControl1.BackgroundStyle.Class = ""
        Me.RibbonControl1.CanCustomize = False
        Me.RibbonControl1.CategorizeMode = CType(1, DevComponents.DotNetBar.eCategorizeMode)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel1)
        Me.RibbonControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonControl1.EnableQatPlacement = False
        Me.RibbonControl1.FadeEffect = False
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RibbonTabItem1, Me.btn_PresetsLaden, Me.btn_Hilfe})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MdiSystemItemVisible = False
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.RibbonControl1.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1})
        Me.RibbonControl1.Size = New System.Drawing.Size(873, 168)
        Me.RibbonControl1.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonControl1.TabGroupHeight = 14
        Me.RibbonControl1.TabIndex = 210
        Me.RibbonControl1.Text = "RibbonControl1"
        Me.RibbonControl1.UseCustomizeDialog = False
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ColorSchemeStyle = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonPanel1.Controls.Add(Me.Panel_EQ)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar2)
        Me.RibbonPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel1.Location = New System.Drawing.Point(0, 23)
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel1.Size = New System.Drawing.Size(873, 143)
        '
        '
        '
        Me.RibbonPanel1.Style.Class = ""
        '
        '
        '
        Me.RibbonPanel1.StyleMouseDown.Class = ""
        '
        '
        '
        Me.RibbonPanel1.StyleMouseOver.Class = ""
        Me.RibbonPanel1.TabIndex = 1
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar2.BackgroundMouseOverStyle.Class = ""
        '
        '
        '
        Me.RibbonBar2.BackgroundStyle.Class = ""
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem1})
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(3, 0)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(100, 140)
        Me.RibbonBar2.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonBar2.TabIndex = 0
        Me.RibbonBar2.Text = "RibbonBar2"
        '
        '
        '
        Me.RibbonBar2.TitleStyle.Class = ""
        '
        '
        '
        Me.RibbonBar2.TitleStyleMouseOver.Class = ""
        Me.RibbonBar2.TitleVisible = False
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'RibbonTabItem1
        '
        Me.RibbonTabItem1.Checked = True
        Me.RibbonTabItem1.Image = My.Resources.Resources.Equalizer_16
        Me.RibbonTabItem1.Name = "RibbonTabItem1"
        Me.RibbonTabItem1.Panel = Me.RibbonPanel1
        Me.RibbonTabItem1.Text = "Einstellungen"
        '
        'btn_PresetsLaden
        '
        Me.btn_PresetsLaden.AutoExpandOnClick = True
        Me.btn_PresetsLaden.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_PresetsLaden.Image = My.Resources.Resources.WMP11_Fav_Icon_16
        Me.btn_PresetsLaden.Name = "btn_PresetsLaden"
        Me.btn_PresetsLaden.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.EQ00, Me.EQ01, Me.EQ02, Me.EQ03, Me.EQ04, Me.EQ05, Me.EQ06, Me.EQ07, Me.EQ08, Me.EQ09, Me.EQ10, Me.EQ11, Me.EQ12, Me.EQ13, Me.EQ14, Me.EQ15, Me.EQ16, Me.EQ17, Me.btn_EQ_Save, Me.btn_EQ_Load})
        Me.btn_PresetsLaden.Text = "Voreinstellung laden"
        '
        'EQ00
        '
        Me.EQ00.Name = "EQ00"
        Me.EQ00.Text = "Klassik"
        '
        'EQ01
        '
        Me.EQ01.Name = "EQ01"
        Me.EQ01.Text = "Club"
        '
        'EQ02
        '
        Me.EQ02.Name = "EQ02"
        Me.EQ02.Text = "Dance"
        '
        'EQ03
        '
        Me.EQ03.Name = "EQ03"
        Me.EQ03.Text = "Mehr Bässe"
        '
        'EQ04
        '
        Me.EQ04.Name = "EQ04"
        Me.EQ04.Text = "Mehr Bässe und mehr Höhen"
        '
        'EQ05
        '
        Me.EQ05.Name = "EQ05"
        Me.EQ05.Text = "Mehr Höhen"
        '
        'EQ06
        '
        Me.EQ06.Name = "EQ06"
        Me.EQ06.Text = "Kleine Boxen/Ohrstecker"
        '
        'EQ07
        '
        Me.EQ07.Name = "EQ07"
        Me.EQ07.Text = "Halle"
        '
        'EQ08
        '
        Me.EQ08.Name = "EQ08"
        Me.EQ08.Text = "Live"
        '
        'EQ09
        '
        Me.EQ09.Name = "EQ09"
        Me.EQ09.Text = "Party"
        '
        'EQ10
        '
        Me.EQ10.Name = "EQ10"
        Me.EQ10.Text = "Pop"
        '
        'EQ11
        '
        Me.EQ11.Name = "EQ11"
        Me.EQ11.Text = "Reggae"
        '
        'EQ12
        '
        Me.EQ12.Name = "EQ12"
        Me.EQ12.Text = "Rock"
        '
        'EQ13
        '
        Me.EQ13.Name = "EQ13"
        Me.EQ13.Text = "Ska"
        '
        'EQ14
        '
        Me.EQ14.Name = "EQ14"
        Me.EQ14.Text = "Soft"
        '
        'EQ15
        '
        Me.EQ15.Name = "EQ15"
        Me.EQ15.Text = "Soft Rock"
        '
        'EQ16
        '
        Me.EQ16.Name = "EQ16"
        Me.EQ16.Text = "Techno"
        '
        'EQ17
        '
        Me.EQ17.BeginGroup = True
        Me.EQ17.Name = "EQ17"
        Me.EQ17.Text = "<b>Aus</b>"
        '
        'btn_EQ_Save
        '
        Me.btn_EQ_Save.BeginGroup = True
        Me.btn_EQ_Save.Name = "btn_EQ_Save"
        Me.btn_EQ_Save.Text = "Einstellungen speichern..."
        '
        'btn_EQ_Load
        '
        Me.btn_EQ_Load.Name = "btn_EQ_Load"
        Me.btn_EQ_Load.Text = "Einstellungen laden..."
        '
        'btn_Hilfe
        '
        Me.btn_Hilfe.BeginGroup = True
        Me.btn_Hilfe.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Hilfe.Image = My.Resources.Resources.Hilfe_161
        Me.btn_Hilfe.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Hilfe.Name = "btn_Hilfe"
        Me.btn_Hilfe.Text = "Hilfe"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "ButtonItem1"
        '
        'tmr_WatchExit
        '
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(7, DevComponents.DotNetBar.eStyle)
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'frm_Equalizer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 386)
        Me.Controls.Add(Me.RibbonControl1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Equalizer"
        Me.Text = "Equalizer"
        Me.Panel_EQ.ResumeLayout(False)
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
