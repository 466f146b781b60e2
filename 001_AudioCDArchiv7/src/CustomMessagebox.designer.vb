<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomMessagebox
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomMessagebox))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.tmr_FocusTextbox = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_AutoAccept = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tmr_Linksaufloesen = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBox1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmd_Cancel = New DevComponents.DotNetBar.ButtonX()
        Me.cmd_Retry = New DevComponents.DotNetBar.ButtonX()
        Me.cmd_Ignore = New DevComponents.DotNetBar.ButtonX()
        Me.cmd_Yes = New DevComponents.DotNetBar.ButtonX()
        Me.cmd_No = New DevComponents.DotNetBar.ButtonX()
        Me.cmd_OK = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New DevComponents.DotNetBar.LabelX()
        Me.Label2 = New DevComponents.DotNetBar.LabelX()
        Me.PictureBox1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Critical")
        Me.ImageList1.Images.SetKeyName(1, "MSG_Datenbank_32_2006.png")
        Me.ImageList1.Images.SetKeyName(2, "MSG_Exclamation_32_2006.png")
        Me.ImageList1.Images.SetKeyName(3, "MSG_Information_32_2006.png")
        Me.ImageList1.Images.SetKeyName(4, "MSG_Lock_32_2006.png")
        Me.ImageList1.Images.SetKeyName(5, "MSG_Paket_32_2006.png")
        Me.ImageList1.Images.SetKeyName(6, "MSG_Question_32_2006.png")
        Me.ImageList1.Images.SetKeyName(7, "MSG_Schredder_32_2006.png")
        Me.ImageList1.Images.SetKeyName(8, "MSG_Tipp_32_2006.png")
        Me.ImageList1.Images.SetKeyName(9, "MSG_Software_32_2006.png")
        Me.ImageList1.Images.SetKeyName(10, "MSG_Drucker_32_2006.png")
        Me.ImageList1.Images.SetKeyName(11, "MSG_Benutzer(2)_32_2006.png")
        Me.ImageList1.Images.SetKeyName(12, "MSG_Passwort_32_2006.png")
        Me.ImageList1.Images.SetKeyName(13, "MSG_Computer_32_2006.png")
        Me.ImageList1.Images.SetKeyName(14, "MSG_Refresh_32_2006.png")
        Me.ImageList1.Images.SetKeyName(15, "MSG_CleanUp_32_2006.png")
        Me.ImageList1.Images.SetKeyName(16, "MSG_VonCD_32_2006.png")
        Me.ImageList1.Images.SetKeyName(17, "MSG_ComputerEinstellung_32_2006.png")
        Me.ImageList1.Images.SetKeyName(18, "MSG_ComputerGesichert_32_2006.png")
        Me.ImageList1.Images.SetKeyName(19, "MSG_LeeresFormular_32_2006.png")
        Me.ImageList1.Images.SetKeyName(20, "MSG_HTMLDokument_32_2006.png")
        Me.ImageList1.Images.SetKeyName(21, "UAC_Shield_32.png")
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(96, 108)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(208, 23)
        Me.Text1.TabIndex = 9
        Me.Text1.UseSystemPasswordChar = True
        '
        'tmr_FocusTextbox
        '
        Me.tmr_FocusTextbox.Interval = 5
        '
        'tmr_AutoAccept
        '
        Me.tmr_AutoAccept.Interval = 1000
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(158, 388)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 15)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "NICHT LOCALISIEREN!"
        Me.Label3.Visible = False
        '
        'tmr_Linksaufloesen
        '
        Me.tmr_Linksaufloesen.Interval = 1
        '
        'CheckBox1
        '
        '
        '
        '
        Me.CheckBox1.BackgroundStyle.Class = ""
        Me.CheckBox1.FocusCuesEnabled = False
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Location = New System.Drawing.Point(16, 309)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(404, 23)
        Me.CheckBox1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Text = "Diese Auswahl zukünftig immer automatisch auswählen."
        Me.CheckBox1.TextColor = System.Drawing.Color.Black
        '
        'cmd_Cancel
        '
        Me.cmd_Cancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd_Cancel.AntiAlias = True
        Me.cmd_Cancel.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cmd_Cancel.FocusCuesEnabled = False
        Me.cmd_Cancel.Location = New System.Drawing.Point(80, 203)
        Me.cmd_Cancel.Name = "cmd_Cancel"
        Me.cmd_Cancel.Size = New System.Drawing.Size(90, 29)
        Me.cmd_Cancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmd_Cancel.TabIndex = 21
        Me.cmd_Cancel.Text = "&Abbrechen"
        Me.cmd_Cancel.Visible = False
        '
        'cmd_Retry
        '
        Me.cmd_Retry.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd_Retry.AntiAlias = True
        Me.cmd_Retry.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cmd_Retry.FocusCuesEnabled = False
        Me.cmd_Retry.Location = New System.Drawing.Point(192, 203)
        Me.cmd_Retry.Name = "cmd_Retry"
        Me.cmd_Retry.Size = New System.Drawing.Size(104, 29)
        Me.cmd_Retry.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmd_Retry.TabIndex = 22
        Me.cmd_Retry.Text = "&Wiederholen"
        Me.cmd_Retry.Visible = False
        '
        'cmd_Ignore
        '
        Me.cmd_Ignore.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd_Ignore.AntiAlias = True
        Me.cmd_Ignore.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cmd_Ignore.FocusCuesEnabled = False
        Me.cmd_Ignore.Location = New System.Drawing.Point(308, 203)
        Me.cmd_Ignore.Name = "cmd_Ignore"
        Me.cmd_Ignore.Size = New System.Drawing.Size(96, 29)
        Me.cmd_Ignore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmd_Ignore.TabIndex = 23
        Me.cmd_Ignore.Text = "&Ignorieren"
        Me.cmd_Ignore.Visible = False
        '
        'cmd_Yes
        '
        Me.cmd_Yes.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd_Yes.AntiAlias = True
        Me.cmd_Yes.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cmd_Yes.FocusCuesEnabled = False
        Me.cmd_Yes.Location = New System.Drawing.Point(80, 240)
        Me.cmd_Yes.Name = "cmd_Yes"
        Me.cmd_Yes.Size = New System.Drawing.Size(76, 29)
        Me.cmd_Yes.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmd_Yes.TabIndex = 24
        Me.cmd_Yes.Text = "&Ja"
        Me.cmd_Yes.Visible = False
        '
        'cmd_No
        '
        Me.cmd_No.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd_No.AntiAlias = True
        Me.cmd_No.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cmd_No.FocusCuesEnabled = False
        Me.cmd_No.Location = New System.Drawing.Point(192, 240)
        Me.cmd_No.Name = "cmd_No"
        Me.cmd_No.Size = New System.Drawing.Size(76, 29)
        Me.cmd_No.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmd_No.TabIndex = 25
        Me.cmd_No.Text = "&Nein"
        Me.cmd_No.Visible = False
        '
        'cmd_OK
        '
        Me.cmd_OK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd_OK.AntiAlias = True
        Me.cmd_OK.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.cmd_OK.FocusCuesEnabled = False
        Me.cmd_OK.Location = New System.Drawing.Point(308, 240)
        Me.cmd_OK.Name = "cmd_OK"
        Me.cmd_OK.Size = New System.Drawing.Size(76, 29)
        Me.cmd_OK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmd_OK.TabIndex = 26
        Me.cmd_OK.Text = "&OK"
        Me.cmd_OK.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        '
        '
        '
        Me.Label1.BackgroundStyle.Class = ""
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(56, 20)
        Me.Label1.MinimumSize = New System.Drawing.Size(280, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 18)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Label1"
        Me.Label1.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.Label1.WordWrap = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        '
        '
        '
        Me.Label2.BackgroundStyle.Class = ""
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(92, 348)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 18)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Label2"
        '
        'PictureBox1
        '
        '
        '
        '
        Me.PictureBox1.BackgroundStyle.Class = ""
        Me.PictureBox1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.PictureBox1.Image = My.Resources.Resources.Abbrechen_32
        Me.PictureBox1.Location = New System.Drawing.Point(14, 18)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 60)
        Me.PictureBox1.TabIndex = 29
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        '
        'CustomMessagebox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(600, 417)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmd_OK)
        Me.Controls.Add(Me.cmd_No)
        Me.Controls.Add(Me.cmd_Yes)
        Me.Controls.Add(Me.cmd_Ignore)
        Me.Controls.Add(Me.cmd_Retry)
        Me.Controls.Add(Me.cmd_Cancel)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Text1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomMessagebox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CustomMessagebox"
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents tmr_FocusTextbox As System.Windows.Forms.Timer
    Friend WithEvents tmr_AutoAccept As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tmr_Linksaufloesen As System.Windows.Forms.Timer
    Friend WithEvents CheckBox1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmd_Cancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd_Retry As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd_Ignore As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd_Yes As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd_No As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PictureBox1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
End Class
