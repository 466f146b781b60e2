<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel_ProgVersion = New DevComponents.DotNetBar.PanelEx()
        Me.Panel_Liz_Netzwerk = New DevComponents.DotNetBar.PanelEx()
        Me.Panel_Liz_Edition = New DevComponents.DotNetBar.PanelEx()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.pic_Evvorio = New System.Windows.Forms.PictureBox()
        Me.Label3 = New DevComponents.DotNetBar.LabelX()
        Me.btn_Register = New DevComponents.DotNetBar.ButtonX()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Evvorio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Abbrechen.AntiAlias = True
        Me.btn_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.FocusCuesEnabled = False
        Me.btn_Abbrechen.Location = New System.Drawing.Point(432, 656)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(104, 32)
        Me.btn_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Abbrechen.TabIndex = 20
        Me.btn_Abbrechen.Text = "&Schließen"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(276, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(273, 37)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Audio-CD-Archiv v7"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(364, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 15)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Label2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(276, 356)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Support..."
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = My.Resources.Resources.GB_Logo_130x43
        Me.PictureBox3.Location = New System.Drawing.Point(438, 9)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(130, 43)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 27
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.MainIcon_256
        Me.PictureBox1.Location = New System.Drawing.Point(8, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(256, 256)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 21
        Me.PictureBox1.TabStop = False
        '
        'Panel_ProgVersion
        '
        Me.Panel_ProgVersion.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_ProgVersion.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Panel_ProgVersion.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_ProgVersion.Location = New System.Drawing.Point(276, 125)
        Me.Panel_ProgVersion.Name = "Panel_ProgVersion"
        Me.Panel_ProgVersion.Size = New System.Drawing.Size(292, 28)
        Me.Panel_ProgVersion.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_ProgVersion.Style.BackColor1.Color = System.Drawing.Color.Gold
        Me.Panel_ProgVersion.Style.BackColor2.Color = System.Drawing.Color.Orange
        Me.Panel_ProgVersion.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_ProgVersion.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_ProgVersion.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_ProgVersion.Style.GradientAngle = 90
        Me.Panel_ProgVersion.TabIndex = 41
        Me.Panel_ProgVersion.Text = "PanelEx2"
        '
        'Panel_Liz_Netzwerk
        '
        Me.Panel_Liz_Netzwerk.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_Liz_Netzwerk.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Panel_Liz_Netzwerk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Liz_Netzwerk.Location = New System.Drawing.Point(276, 194)
        Me.Panel_Liz_Netzwerk.Name = "Panel_Liz_Netzwerk"
        Me.Panel_Liz_Netzwerk.Size = New System.Drawing.Size(292, 23)
        Me.Panel_Liz_Netzwerk.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Liz_Netzwerk.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Liz_Netzwerk.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Panel_Liz_Netzwerk.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_Liz_Netzwerk.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_Liz_Netzwerk.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_Liz_Netzwerk.Style.GradientAngle = 90
        Me.Panel_Liz_Netzwerk.TabIndex = 40
        Me.Panel_Liz_Netzwerk.Text = "PanelEx2"
        '
        'Panel_Liz_Edition
        '
        Me.Panel_Liz_Edition.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_Liz_Edition.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Panel_Liz_Edition.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Liz_Edition.Location = New System.Drawing.Point(276, 162)
        Me.Panel_Liz_Edition.Name = "Panel_Liz_Edition"
        Me.Panel_Liz_Edition.Size = New System.Drawing.Size(292, 23)
        Me.Panel_Liz_Edition.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Liz_Edition.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Liz_Edition.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Panel_Liz_Edition.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_Liz_Edition.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_Liz_Edition.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_Liz_Edition.Style.GradientAngle = 90
        Me.Panel_Liz_Edition.TabIndex = 39
        Me.Panel_Liz_Edition.Text = "PanelEx1"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 383)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ShortcutsEnabled = False
        Me.RichTextBox1.Size = New System.Drawing.Size(556, 263)
        Me.RichTextBox1.TabIndex = 42
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'pic_Evvorio
        '
        Me.pic_Evvorio.BackColor = System.Drawing.Color.Transparent
        Me.pic_Evvorio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pic_Evvorio.Image = My.Resources.Resources.Evvorio_124x34
        Me.pic_Evvorio.Location = New System.Drawing.Point(24, 333)
        Me.pic_Evvorio.Name = "pic_Evvorio"
        Me.pic_Evvorio.Size = New System.Drawing.Size(124, 34)
        Me.pic_Evvorio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_Evvorio.TabIndex = 43
        Me.pic_Evvorio.TabStop = False
        Me.pic_Evvorio.Visible = False
        '
        'Label3
        '
        '
        '
        '
        Me.Label3.BackgroundStyle.Class = ""
        Me.Label3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label3.Location = New System.Drawing.Point(276, 224)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(292, 124)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Label3"
        Me.Label3.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'btn_Register
        '
        Me.btn_Register.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Register.AntiAlias = True
        Me.btn_Register.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Register.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Register.FocusCuesEnabled = False
        Me.btn_Register.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Register.Location = New System.Drawing.Point(68, 656)
        Me.btn_Register.Name = "btn_Register"
        Me.btn_Register.Size = New System.Drawing.Size(336, 32)
        Me.btn_Register.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Register.TabIndex = 45
        Me.btn_Register.Text = "Audio-CD-Archiv v7 jetzt registrieren"
        Me.btn_Register.Visible = False
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(577, 700)
        Me.Controls.Add(Me.btn_Register)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.pic_Evvorio)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Panel_ProgVersion)
        Me.Controls.Add(Me.Panel_Liz_Netzwerk)
        Me.Controls.Add(Me.Panel_Liz_Edition)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.Text = "Über Bucharchiv v2..."
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Evvorio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_ProgVersion As DevComponents.DotNetBar.PanelEx
    Friend WithEvents Panel_Liz_Netzwerk As DevComponents.DotNetBar.PanelEx
    Friend WithEvents Panel_Liz_Edition As DevComponents.DotNetBar.PanelEx
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents pic_Evvorio As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Register As DevComponents.DotNetBar.ButtonX
End Class
