<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomMessagebox
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomMessagebox))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.cmd_Cancel = New System.Windows.Forms.Button
        Me.cmd_Retry = New System.Windows.Forms.Button
        Me.cmd_Ignore = New System.Windows.Forms.Button
        Me.cmd_Yes = New System.Windows.Forms.Button
        Me.cmd_No = New System.Windows.Forms.Button
        Me.cmd_OK = New System.Windows.Forms.Button
        Me.tmr_FocusTextbox = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tmr_AutoAccept = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.LinkLabel
        Me.tmr_Linksaufloesen = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(14, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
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
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(96, 94)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(208, 21)
        Me.Text1.TabIndex = 9
        Me.Text1.UseSystemPasswordChar = True
        '
        'cmd_Cancel
        '
        Me.cmd_Cancel.Location = New System.Drawing.Point(116, 194)
        Me.cmd_Cancel.Name = "cmd_Cancel"
        Me.cmd_Cancel.Size = New System.Drawing.Size(90, 25)
        Me.cmd_Cancel.TabIndex = 10
        Me.cmd_Cancel.Text = "&Abbrechen"
        Me.cmd_Cancel.UseVisualStyleBackColor = True
        Me.cmd_Cancel.Visible = False
        '
        'cmd_Retry
        '
        Me.cmd_Retry.Location = New System.Drawing.Point(222, 192)
        Me.cmd_Retry.Name = "cmd_Retry"
        Me.cmd_Retry.Size = New System.Drawing.Size(104, 25)
        Me.cmd_Retry.TabIndex = 11
        Me.cmd_Retry.Text = "&Wiederholen"
        Me.cmd_Retry.UseVisualStyleBackColor = True
        Me.cmd_Retry.Visible = False
        '
        'cmd_Ignore
        '
        Me.cmd_Ignore.Location = New System.Drawing.Point(354, 194)
        Me.cmd_Ignore.Name = "cmd_Ignore"
        Me.cmd_Ignore.Size = New System.Drawing.Size(96, 25)
        Me.cmd_Ignore.TabIndex = 12
        Me.cmd_Ignore.Text = "&Ignorieren"
        Me.cmd_Ignore.UseVisualStyleBackColor = True
        Me.cmd_Ignore.Visible = False
        '
        'cmd_Yes
        '
        Me.cmd_Yes.Location = New System.Drawing.Point(118, 222)
        Me.cmd_Yes.Name = "cmd_Yes"
        Me.cmd_Yes.Size = New System.Drawing.Size(76, 25)
        Me.cmd_Yes.TabIndex = 13
        Me.cmd_Yes.Text = "&Ja"
        Me.cmd_Yes.UseVisualStyleBackColor = True
        Me.cmd_Yes.Visible = False
        '
        'cmd_No
        '
        Me.cmd_No.Location = New System.Drawing.Point(216, 222)
        Me.cmd_No.Name = "cmd_No"
        Me.cmd_No.Size = New System.Drawing.Size(76, 25)
        Me.cmd_No.TabIndex = 14
        Me.cmd_No.Text = "&Nein"
        Me.cmd_No.UseVisualStyleBackColor = True
        Me.cmd_No.Visible = False
        '
        'cmd_OK
        '
        Me.cmd_OK.Location = New System.Drawing.Point(314, 222)
        Me.cmd_OK.Name = "cmd_OK"
        Me.cmd_OK.Size = New System.Drawing.Size(76, 25)
        Me.cmd_OK.TabIndex = 15
        Me.cmd_OK.Text = "&OK"
        Me.cmd_OK.UseVisualStyleBackColor = True
        Me.cmd_OK.Visible = False
        '
        'tmr_FocusTextbox
        '
        Me.tmr_FocusTextbox.Interval = 5
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 272)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(347, 17)
        Me.CheckBox1.TabIndex = 16
        Me.CheckBox1.Text = "Diese Auswahl zukünftig immer automatisch auswählen."
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(32, 300)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmr_AutoAccept
        '
        Me.tmr_AutoAccept.Interval = 1000
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(158, 336)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "NICHT LOCALISIEREN!"
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.Label1.Location = New System.Drawing.Point(58, 16)
        Me.Label1.MaximumSize = New System.Drawing.Size(800, 200)
        Me.Label1.MinimumSize = New System.Drawing.Size(280, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 48)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Label1"
        '
        'tmr_Linksaufloesen
        '
        Me.tmr_Linksaufloesen.Interval = 1
        '
        'CustomMessagebox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(600, 361)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.cmd_OK)
        Me.Controls.Add(Me.cmd_No)
        Me.Controls.Add(Me.cmd_Yes)
        Me.Controls.Add(Me.cmd_Ignore)
        Me.Controls.Add(Me.cmd_Retry)
        Me.Controls.Add(Me.cmd_Cancel)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomMessagebox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CustomMessagebox"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents cmd_Cancel As System.Windows.Forms.Button
    Friend WithEvents cmd_Retry As System.Windows.Forms.Button
    Friend WithEvents cmd_Ignore As System.Windows.Forms.Button
    Friend WithEvents cmd_Yes As System.Windows.Forms.Button
    Friend WithEvents cmd_No As System.Windows.Forms.Button
    Friend WithEvents cmd_OK As System.Windows.Forms.Button
    Friend WithEvents tmr_FocusTextbox As System.Windows.Forms.Timer
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tmr_AutoAccept As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.LinkLabel
    Friend WithEvents tmr_Linksaufloesen As System.Windows.Forms.Timer
End Class
