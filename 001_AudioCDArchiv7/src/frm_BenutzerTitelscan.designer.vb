<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_BenutzerTitelscan
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_BenutzerTitelscan))
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar
        Me.Ribbon_Ringtone = New DevComponents.DotNetBar.RibbonBar
        Me.btn_SaveAsRingtone_iPhone = New DevComponents.DotNetBar.ButtonItem
        Me.btn_SaveAsRingtone_WinMobile = New DevComponents.DotNetBar.ButtonItem
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LabelSelectionBegin = New System.Windows.Forms.Label
        Me.LabelSelectionEnd = New System.Windows.Forms.Label
        Me.LabelSelectionDuration = New System.Windows.Forms.Label
        Me.LabelRangeBegin = New System.Windows.Forms.Label
        Me.LabelRangeEnd = New System.Windows.Forms.Label
        Me.LabelRangeDuration = New System.Windows.Forms.Label
        Me.LabelTotalDuration = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar
        Me.buttonStop = New DevComponents.DotNetBar.ButtonItem
        Me.buttonPlaySelection = New DevComponents.DotNetBar.ButtonItem
        Me.buttonPlay = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer
        Me.buttonPause = New DevComponents.DotNetBar.ButtonItem
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem
        Me.ControlContainerItem2 = New DevComponents.DotNetBar.ControlContainerItem
        Me.Panel_OK = New System.Windows.Forms.Panel
        Me.RibbonBar4 = New DevComponents.DotNetBar.RibbonBar
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX
        Me.ControlContainerItem3 = New DevComponents.DotNetBar.ControlContainerItem
        Me.AudioSoundRecorder1 = New AudioSoundRecorder.AudioSoundRecorder
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.Panel_Laden = New System.Windows.Forms.Panel
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.tmr_Load2 = New System.Windows.Forms.Timer(Me.components)
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.tmr_Load3 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerReload = New System.Windows.Forms.Timer(Me.components)
        Me.timerDisplayWaveform = New System.Windows.Forms.Timer(Me.components)
        Me.timerPlaybackPos = New System.Windows.Forms.Timer(Me.components)
        Me.audioSoundEditor1 = New AudioSoundEditor.AudioSoundEditor
        Me.tmr_FadeIn = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_FadeOut = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_RingtoneCopy = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_BeginneRippen = New System.Windows.Forms.Timer(Me.components)
        Me.RibbonBar1.SuspendLayout()
        Me.GroupPanel1.SuspendLayout()
        Me.Panel_OK.SuspendLayout()
        Me.RibbonBar3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel_Laden.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmr_Load
        '
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Controls.Add(Me.Ribbon_Ringtone)
        Me.RibbonBar1.Controls.Add(Me.GroupPanel1)
        Me.RibbonBar1.Controls.Add(Me.RibbonBar2)
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem1, Me.ControlContainerItem2})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(1230, 60)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar1.TabIndex = 1
        Me.RibbonBar1.Text = "RibbonBar1"
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'Ribbon_Ringtone
        '
        Me.Ribbon_Ringtone.AutoOverflowEnabled = True
        Me.Ribbon_Ringtone.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ribbon_Ringtone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ribbon_Ringtone.ContainerControlProcessDialogKey = True
        Me.Ribbon_Ringtone.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SaveAsRingtone_iPhone, Me.btn_SaveAsRingtone_WinMobile})
        Me.Ribbon_Ringtone.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Ribbon_Ringtone.Location = New System.Drawing.Point(504, 0)
        Me.Ribbon_Ringtone.Name = "Ribbon_Ringtone"
        Me.Ribbon_Ringtone.Size = New System.Drawing.Size(420, 56)
        Me.Ribbon_Ringtone.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Ribbon_Ringtone.TabIndex = 2
        Me.Ribbon_Ringtone.Text = "RibbonBar5"
        Me.Ribbon_Ringtone.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ribbon_Ringtone.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ribbon_Ringtone.TitleVisible = False
        Me.Ribbon_Ringtone.Visible = False
        '
        'btn_SaveAsRingtone_iPhone
        '
        Me.btn_SaveAsRingtone_iPhone.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_SaveAsRingtone_iPhone.Enabled = False
        Me.btn_SaveAsRingtone_iPhone.Image = My.Resources.Resources.iPhone_als_Icon_48
        Me.btn_SaveAsRingtone_iPhone.Name = "btn_SaveAsRingtone_iPhone"
        Me.btn_SaveAsRingtone_iPhone.SubItemsExpandWidth = 14
        Me.btn_SaveAsRingtone_iPhone.Text = "Als <b>iPhone Klingelton</b><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speichern unter..."
        '
        'btn_SaveAsRingtone_WinMobile
        '
        Me.btn_SaveAsRingtone_WinMobile.BeginGroup = True
        Me.btn_SaveAsRingtone_WinMobile.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_SaveAsRingtone_WinMobile.Enabled = False
        Me.btn_SaveAsRingtone_WinMobile.Image = My.Resources.Resources.Windowsfahne_32
        Me.btn_SaveAsRingtone_WinMobile.Name = "btn_SaveAsRingtone_WinMobile"
        Me.btn_SaveAsRingtone_WinMobile.SubItemsExpandWidth = 14
        Me.btn_SaveAsRingtone_WinMobile.Text = "Als <b>Windows Mobile Klingelton</b><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speichern unter..."
        '
        'GroupPanel1
        '
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.Label2)
        Me.GroupPanel1.Controls.Add(Me.Label3)
        Me.GroupPanel1.Controls.Add(Me.Label4)
        Me.GroupPanel1.Controls.Add(Me.Label5)
        Me.GroupPanel1.Controls.Add(Me.Label6)
        Me.GroupPanel1.Controls.Add(Me.LabelSelectionBegin)
        Me.GroupPanel1.Controls.Add(Me.LabelSelectionEnd)
        Me.GroupPanel1.Controls.Add(Me.LabelSelectionDuration)
        Me.GroupPanel1.Controls.Add(Me.LabelRangeBegin)
        Me.GroupPanel1.Controls.Add(Me.LabelRangeEnd)
        Me.GroupPanel1.Controls.Add(Me.LabelRangeDuration)
        Me.GroupPanel1.Controls.Add(Me.LabelTotalDuration)
        Me.GroupPanel1.Controls.Add(Me.Label8)
        Me.GroupPanel1.Location = New System.Drawing.Point(4, 4)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(334, 51)
        '
        '
        '
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.GroupPanel1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.GroupPanel1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 4
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarText
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.GroupPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.GroupPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GroupPanel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(84, 17)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Markierung:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 17)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Visible range"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(96, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(69, 17)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Start:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(168, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(69, 17)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Ende:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(240, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(80, 17)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Dauer:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSelectionBegin
        '
        Me.LabelSelectionBegin.BackColor = System.Drawing.Color.White
        Me.LabelSelectionBegin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelSelectionBegin.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSelectionBegin.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSelectionBegin.ForeColor = System.Drawing.Color.Black
        Me.LabelSelectionBegin.Location = New System.Drawing.Point(96, 24)
        Me.LabelSelectionBegin.Name = "LabelSelectionBegin"
        Me.LabelSelectionBegin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelSelectionBegin.Size = New System.Drawing.Size(69, 17)
        Me.LabelSelectionBegin.TabIndex = 33
        Me.LabelSelectionBegin.Text = "00:00:00.000"
        Me.LabelSelectionBegin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelSelectionEnd
        '
        Me.LabelSelectionEnd.BackColor = System.Drawing.Color.White
        Me.LabelSelectionEnd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelSelectionEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSelectionEnd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSelectionEnd.ForeColor = System.Drawing.Color.Black
        Me.LabelSelectionEnd.Location = New System.Drawing.Point(168, 24)
        Me.LabelSelectionEnd.Name = "LabelSelectionEnd"
        Me.LabelSelectionEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelSelectionEnd.Size = New System.Drawing.Size(69, 17)
        Me.LabelSelectionEnd.TabIndex = 32
        Me.LabelSelectionEnd.Text = "00:00:00.000"
        Me.LabelSelectionEnd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelSelectionDuration
        '
        Me.LabelSelectionDuration.BackColor = System.Drawing.Color.White
        Me.LabelSelectionDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelSelectionDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSelectionDuration.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSelectionDuration.ForeColor = System.Drawing.Color.Black
        Me.LabelSelectionDuration.Location = New System.Drawing.Point(240, 24)
        Me.LabelSelectionDuration.Name = "LabelSelectionDuration"
        Me.LabelSelectionDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelSelectionDuration.Size = New System.Drawing.Size(80, 17)
        Me.LabelSelectionDuration.TabIndex = 31
        Me.LabelSelectionDuration.Text = "00:00:00.000"
        Me.LabelSelectionDuration.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelRangeBegin
        '
        Me.LabelRangeBegin.BackColor = System.Drawing.Color.White
        Me.LabelRangeBegin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRangeBegin.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRangeBegin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRangeBegin.ForeColor = System.Drawing.Color.Black
        Me.LabelRangeBegin.Location = New System.Drawing.Point(76, 80)
        Me.LabelRangeBegin.Name = "LabelRangeBegin"
        Me.LabelRangeBegin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRangeBegin.Size = New System.Drawing.Size(69, 17)
        Me.LabelRangeBegin.TabIndex = 30
        Me.LabelRangeBegin.Text = "00:00:00.000"
        Me.LabelRangeBegin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LabelRangeBegin.Visible = False
        '
        'LabelRangeEnd
        '
        Me.LabelRangeEnd.BackColor = System.Drawing.Color.White
        Me.LabelRangeEnd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRangeEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRangeEnd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRangeEnd.ForeColor = System.Drawing.Color.Black
        Me.LabelRangeEnd.Location = New System.Drawing.Point(148, 80)
        Me.LabelRangeEnd.Name = "LabelRangeEnd"
        Me.LabelRangeEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRangeEnd.Size = New System.Drawing.Size(69, 17)
        Me.LabelRangeEnd.TabIndex = 29
        Me.LabelRangeEnd.Text = "00:00:00.000"
        Me.LabelRangeEnd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LabelRangeEnd.Visible = False
        '
        'LabelRangeDuration
        '
        Me.LabelRangeDuration.BackColor = System.Drawing.Color.White
        Me.LabelRangeDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRangeDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRangeDuration.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRangeDuration.ForeColor = System.Drawing.Color.Black
        Me.LabelRangeDuration.Location = New System.Drawing.Point(220, 80)
        Me.LabelRangeDuration.Name = "LabelRangeDuration"
        Me.LabelRangeDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRangeDuration.Size = New System.Drawing.Size(69, 17)
        Me.LabelRangeDuration.TabIndex = 28
        Me.LabelRangeDuration.Text = "00:00:00.000"
        Me.LabelRangeDuration.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LabelRangeDuration.Visible = False
        '
        'LabelTotalDuration
        '
        Me.LabelTotalDuration.BackColor = System.Drawing.Color.White
        Me.LabelTotalDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTotalDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTotalDuration.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTotalDuration.ForeColor = System.Drawing.Color.Black
        Me.LabelTotalDuration.Location = New System.Drawing.Point(148, 100)
        Me.LabelTotalDuration.Name = "LabelTotalDuration"
        Me.LabelTotalDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelTotalDuration.Size = New System.Drawing.Size(69, 17)
        Me.LabelTotalDuration.TabIndex = 27
        Me.LabelTotalDuration.Text = "00:00:00.000"
        Me.LabelTotalDuration.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LabelTotalDuration.Visible = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(129, 21)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Recorded sound duration"
        Me.Label8.Visible = False
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = False
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.buttonStop, Me.buttonPlaySelection, Me.ItemContainer2})
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(343, 3)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(161, 53)
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar2.TabIndex = 1
        Me.RibbonBar2.Text = "RibbonBar2"
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleVisible = False
        '
        'buttonStop
        '
        Me.buttonStop.Enabled = False
        Me.buttonStop.Image = My.Resources.Resources.Stopp7_Normal_29
        Me.buttonStop.Name = "buttonStop"
        Me.buttonStop.Text = "buttonStop"
        '
        'buttonPlaySelection
        '
        Me.buttonPlaySelection.Enabled = False
        Me.buttonPlaySelection.Image = My.Resources.Resources.Play_42x43_normal
        Me.buttonPlaySelection.Name = "buttonPlaySelection"
        Me.buttonPlaySelection.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.buttonPlay})
        Me.buttonPlaySelection.Text = "buttonPlaySelection"
        '
        'buttonPlay
        '
        Me.buttonPlay.Image = My.Resources.Resources.Play7_Normal_29
        Me.buttonPlay.Name = "buttonPlay"
        Me.buttonPlay.Text = "Gesamten Track<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wiedergeben"
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.buttonPause})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'buttonPause
        '
        Me.buttonPause.AutoCheckOnClick = True
        Me.buttonPause.Enabled = False
        Me.buttonPause.Image = My.Resources.Resources.Pause_42x43_normal
        Me.buttonPause.Name = "buttonPause"
        Me.buttonPause.Text = "buttonPause"
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Control = Me.GroupPanel1
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'ControlContainerItem2
        '
        Me.ControlContainerItem2.AllowItemResize = False
        Me.ControlContainerItem2.Control = Me.RibbonBar2
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        '
        'Panel_OK
        '
        Me.Panel_OK.Controls.Add(Me.RibbonBar4)
        Me.Panel_OK.Controls.Add(Me.RibbonBar3)
        Me.Panel_OK.Controls.Add(Me.AudioSoundRecorder1)
        Me.Panel_OK.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_OK.Location = New System.Drawing.Point(0, 699)
        Me.Panel_OK.Name = "Panel_OK"
        Me.Panel_OK.Size = New System.Drawing.Size(1230, 49)
        Me.Panel_OK.TabIndex = 2
        '
        'RibbonBar4
        '
        Me.RibbonBar4.AutoOverflowEnabled = True
        Me.RibbonBar4.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.ContainerControlProcessDialogKey = True
        Me.RibbonBar4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonBar4.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1})
        Me.RibbonBar4.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar4.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar4.Name = "RibbonBar4"
        Me.RibbonBar4.Size = New System.Drawing.Size(974, 49)
        Me.RibbonBar4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar4.TabIndex = 3
        Me.RibbonBar4.Text = "RibbonBar4"
        Me.RibbonBar4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.TitleVisible = False
        '
        'LabelItem1
        '
        Me.LabelItem1.BackColor = System.Drawing.Color.LemonChiffon
        Me.LabelItem1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItem1.ForeColor = System.Drawing.Color.Black
        Me.LabelItem1.Height = 44
        Me.LabelItem1.Image = My.Resources.Resources.Info_24
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Markieren Sie mind. 20 Sekunden für eine Hörprobe"
        Me.LabelItem1.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelItem1.Visible = False
        Me.LabelItem1.Width = 950
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = True
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Controls.Add(Me.Panel2)
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Right
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem3})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(974, 0)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(256, 49)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar3.TabIndex = 2
        Me.RibbonBar3.Text = "RibbonBar3"
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleVisible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btn_OK)
        Me.Panel2.Controls.Add(Me.btn_Abbrechen)
        Me.Panel2.Location = New System.Drawing.Point(4, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(241, 44)
        Me.Panel2.TabIndex = 1
        '
        'btn_OK
        '
        Me.btn_OK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_OK.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_OK.Enabled = False
        Me.btn_OK.FocusCuesEnabled = False
        Me.btn_OK.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OK.Location = New System.Drawing.Point(128, 8)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(104, 28)
        Me.btn_OK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btn_OK.TabIndex = 1
        Me.btn_OK.Text = "OK"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_Abbrechen.Enabled = False
        Me.btn_Abbrechen.FocusCuesEnabled = False
        Me.btn_Abbrechen.Location = New System.Drawing.Point(12, 8)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(104, 28)
        Me.btn_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btn_Abbrechen.TabIndex = 0
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'ControlContainerItem3
        '
        Me.ControlContainerItem3.AllowItemResize = False
        Me.ControlContainerItem3.Control = Me.Panel2
        Me.ControlContainerItem3.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem3.Name = "ControlContainerItem3"
        '
        'AudioSoundRecorder1
        '
        Me.AudioSoundRecorder1.EncodeAacCustomString = Nothing
        Me.AudioSoundRecorder1.EncodeAacMode = AudioSoundRecorder.enumAacEncodeModes.Unknown
        Me.AudioSoundRecorder1.EncodeAacQuality = 0.0!
        Me.AudioSoundRecorder1.EncodeAacWrapInMP4 = False
        Me.AudioSoundRecorder1.EncodeFormatForCdRipping = AudioSoundRecorder.enumEncodingFormats.WAV
        Me.AudioSoundRecorder1.EncodeFormatForExporting = AudioSoundRecorder.enumEncodingFormats.WAV
        Me.AudioSoundRecorder1.EncodeFormatForRecording = AudioSoundRecorder.enumEncodingFormats.WAV
        Me.AudioSoundRecorder1.EncodeMp3ABR = 0
        Me.AudioSoundRecorder1.EncodeMp3CBR = 0
        Me.AudioSoundRecorder1.EncodeMp3CustomString = Nothing
        Me.AudioSoundRecorder1.EncodeMp3Downmix = False
        Me.AudioSoundRecorder1.EncodeMp3Mode = AudioSoundRecorder.enumMp3EncodeModes.Unknown
        Me.AudioSoundRecorder1.EncodeMp3Presets = AudioSoundRecorder.enumMp3EncodePresets.Unknown
        Me.AudioSoundRecorder1.EncodeOggBitrate = -1
        Me.AudioSoundRecorder1.EncodeOggCustomString = ""
        Me.AudioSoundRecorder1.EncodeOggDownmix = False
        Me.AudioSoundRecorder1.EncodeOggMode = AudioSoundRecorder.enumOggEncodeModes.Unknown
        Me.AudioSoundRecorder1.EncodeOggQuality = 3.0!
        Me.AudioSoundRecorder1.EncodeOggResampleFreq = -1
        Me.AudioSoundRecorder1.EncodeWmaCBR = -1
        Me.AudioSoundRecorder1.EncodeWmaMode = AudioSoundRecorder.enumWmaEncodeModes.Unknown
        Me.AudioSoundRecorder1.EncodeWmaVBRQuality = 100
        Me.AudioSoundRecorder1.Location = New System.Drawing.Point(36, -4)
        Me.AudioSoundRecorder1.Name = "AudioSoundRecorder1"
        Me.AudioSoundRecorder1.SilenceThreshold = CType(0, Short)
        Me.AudioSoundRecorder1.Size = New System.Drawing.Size(48, 48)
        Me.AudioSoundRecorder1.TabIndex = 0
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Image = My.Resources.Resources.Sanduhr_Bronze_16
        Me.LabelX1.Location = New System.Drawing.Point(4, 4)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.PaddingLeft = 8
        Me.LabelX1.Size = New System.Drawing.Size(384, 24)
        Me.LabelX1.TabIndex = 1
        Me.LabelX1.Text = "Song wird von CD geladen, haben Sie einen Moment Geduld..."
        '
        'Panel_Laden
        '
        Me.Panel_Laden.BackColor = System.Drawing.Color.PeachPuff
        Me.Panel_Laden.Controls.Add(Me.LabelX2)
        Me.Panel_Laden.Controls.Add(Me.ProgressBarX1)
        Me.Panel_Laden.Controls.Add(Me.LabelX1)
        Me.Panel_Laden.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Laden.Location = New System.Drawing.Point(0, 60)
        Me.Panel_Laden.Name = "Panel_Laden"
        Me.Panel_Laden.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel_Laden.Size = New System.Drawing.Size(1230, 32)
        Me.Panel_Laden.TabIndex = 3
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.LemonChiffon
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Image = My.Resources.Resources.Info_16
        Me.LabelX2.Location = New System.Drawing.Point(364, 4)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.PaddingLeft = 8
        Me.LabelX2.Size = New System.Drawing.Size(1008, 24)
        Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LabelX2.TabIndex = 3
        Me.LabelX2.Text = "Markieren Sie den Bereich, den Sie als Hörprobe zu diesen Titel speichern möchten" & _
            "."
        Me.LabelX2.Visible = False
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBarX1.FocusCuesEnabled = False
        Me.ProgressBarX1.Location = New System.Drawing.Point(388, 4)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(838, 24)
        Me.ProgressBarX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ProgressBarX1.TabIndex = 2
        Me.ProgressBarX1.Text = "ProgressBar1"
        '
        'tmr_Load2
        '
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.Black
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Picture1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Location = New System.Drawing.Point(0, 92)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(1230, 607)
        Me.Picture1.TabIndex = 13
        Me.Picture1.TabStop = False
        '
        'tmr_Load3
        '
        Me.tmr_Load3.Interval = 1000
        '
        'TimerReload
        '
        '
        'timerDisplayWaveform
        '
        '
        'timerPlaybackPos
        '
        '
        'audioSoundEditor1
        '
        Me.audioSoundEditor1.Location = New System.Drawing.Point(652, 168)
        Me.audioSoundEditor1.Name = "audioSoundEditor1"
        Me.audioSoundEditor1.Size = New System.Drawing.Size(48, 48)
        Me.audioSoundEditor1.TabIndex = 24
        '
        'tmr_FadeIn
        '
        Me.tmr_FadeIn.Interval = 50
        '
        'tmr_FadeOut
        '
        Me.tmr_FadeOut.Interval = 50
        '
        'tmr_RingtoneCopy
        '
        Me.tmr_RingtoneCopy.Interval = 200
        '
        'tmr_BeginneRippen
        '
        '
        'frm_BenutzerTitelscan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1230, 748)
        Me.Controls.Add(Me.audioSoundEditor1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Panel_Laden)
        Me.Controls.Add(Me.Panel_OK)
        Me.Controls.Add(Me.RibbonBar1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "frm_BenutzerTitelscan"
        Me.Text = "Benutzerdefiniert Hörprobe festlegen"
        Me.RibbonBar1.ResumeLayout(False)
        Me.GroupPanel1.ResumeLayout(False)
        Me.Panel_OK.ResumeLayout(False)
        Me.RibbonBar3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel_Laden.ResumeLayout(False)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Panel_OK As System.Windows.Forms.Panel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents AudioSoundRecorder1 As AudioSoundRecorder.AudioSoundRecorder
    Friend WithEvents Panel_Laden As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents tmr_Load2 As System.Windows.Forms.Timer
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents tmr_Load3 As System.Windows.Forms.Timer
    Public WithEvents TimerReload As System.Windows.Forms.Timer
    Private WithEvents timerDisplayWaveform As System.Windows.Forms.Timer
    Private WithEvents timerPlaybackPos As System.Windows.Forms.Timer
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents LabelSelectionBegin As System.Windows.Forms.Label
    Public WithEvents LabelSelectionEnd As System.Windows.Forms.Label
    Public WithEvents LabelSelectionDuration As System.Windows.Forms.Label
    Public WithEvents LabelRangeBegin As System.Windows.Forms.Label
    Public WithEvents LabelRangeEnd As System.Windows.Forms.Label
    Public WithEvents LabelRangeDuration As System.Windows.Forms.Label
    Public WithEvents LabelTotalDuration As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents buttonPlaySelection As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents buttonPause As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents buttonStop As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Private WithEvents audioSoundEditor1 As AudioSoundEditor.AudioSoundEditor
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents buttonPlay As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_FadeIn As System.Windows.Forms.Timer
    Friend WithEvents tmr_FadeOut As System.Windows.Forms.Timer
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ControlContainerItem3 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents RibbonBar4 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Ribbon_Ringtone As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_SaveAsRingtone_iPhone As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_RingtoneCopy As System.Windows.Forms.Timer
    Friend WithEvents btn_SaveAsRingtone_WinMobile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_BeginneRippen As System.Windows.Forms.Timer
End Class
