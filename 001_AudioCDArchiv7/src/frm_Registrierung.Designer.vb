<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Registrierung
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
        Me.components = New System.ComponentModel.Container()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.ReflectionLabel1 = New DevComponents.DotNetBar.Controls.ReflectionLabel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Vorname = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Name = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Strasse = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Hnr = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.txt_PLZ = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Ort = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Land = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Telefon = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Email = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.chk_Newsletter = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.btn_Nicht = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Spaeter = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Registrieren = New DevComponents.DotNetBar.ButtonX()
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Regsenden = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = My.Resources.Resources.MainIcon_48
        Me.ReflectionImage1.Location = New System.Drawing.Point(16, 12)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(56, 92)
        Me.ReflectionImage1.TabIndex = 112
        '
        'ReflectionLabel1
        '
        Me.ReflectionLabel1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionLabel1.BackgroundStyle.Class = ""
        Me.ReflectionLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionLabel1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReflectionLabel1.Location = New System.Drawing.Point(80, 12)
        Me.ReflectionLabel1.Name = "ReflectionLabel1"
        Me.ReflectionLabel1.Size = New System.Drawing.Size(268, 56)
        Me.ReflectionLabel1.TabIndex = 111
        Me.ReflectionLabel1.Text = "Produktregistrierung"
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX1.BackgroundStyle.Class = ""
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(88, 144)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(60, 23)
        Me.LabelX1.TabIndex = 100
        Me.LabelX1.Text = "Vorname:"
        '
        'txt_Vorname
        '
        '
        '
        '
        Me.txt_Vorname.Border.Class = "TextBoxBorder"
        Me.txt_Vorname.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Vorname, True)
        Me.txt_Vorname.Location = New System.Drawing.Point(156, 144)
        Me.txt_Vorname.Name = "txt_Vorname"
        Me.txt_Vorname.Size = New System.Drawing.Size(216, 23)
        Me.txt_Vorname.TabIndex = 0
        '
        'txt_Name
        '
        '
        '
        '
        Me.txt_Name.Border.Class = "TextBoxBorder"
        Me.txt_Name.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Name, True)
        Me.txt_Name.Location = New System.Drawing.Point(468, 144)
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.Size = New System.Drawing.Size(216, 23)
        Me.txt_Name.TabIndex = 1
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX2.BackgroundStyle.Class = ""
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(380, 144)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(84, 23)
        Me.LabelX2.TabIndex = 101
        Me.LabelX2.Text = "Familienname:"
        '
        'txt_Strasse
        '
        '
        '
        '
        Me.txt_Strasse.Border.Class = "TextBoxBorder"
        Me.txt_Strasse.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Strasse, True)
        Me.txt_Strasse.Location = New System.Drawing.Point(156, 172)
        Me.txt_Strasse.Name = "txt_Strasse"
        Me.txt_Strasse.Size = New System.Drawing.Size(344, 23)
        Me.txt_Strasse.TabIndex = 2
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX3.BackgroundStyle.Class = ""
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Location = New System.Drawing.Point(88, 172)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(60, 23)
        Me.LabelX3.TabIndex = 102
        Me.LabelX3.Text = "Straße:"
        '
        'txt_Hnr
        '
        '
        '
        '
        Me.txt_Hnr.Border.Class = "TextBoxBorder"
        Me.txt_Hnr.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Hnr, True)
        Me.txt_Hnr.Location = New System.Drawing.Point(596, 172)
        Me.txt_Hnr.Name = "txt_Hnr"
        Me.txt_Hnr.Size = New System.Drawing.Size(88, 23)
        Me.txt_Hnr.TabIndex = 3
        '
        'LabelX4
        '
        Me.LabelX4.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX4.BackgroundStyle.Class = ""
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.ForeColor = System.Drawing.Color.Black
        Me.LabelX4.Location = New System.Drawing.Point(508, 172)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(80, 23)
        Me.LabelX4.TabIndex = 103
        Me.LabelX4.Text = "Hausnummer:"
        '
        'txt_PLZ
        '
        '
        '
        '
        Me.txt_PLZ.Border.Class = "TextBoxBorder"
        Me.txt_PLZ.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_PLZ, True)
        Me.txt_PLZ.Location = New System.Drawing.Point(156, 200)
        Me.txt_PLZ.Name = "txt_PLZ"
        Me.txt_PLZ.Size = New System.Drawing.Size(96, 23)
        Me.txt_PLZ.TabIndex = 4
        '
        'LabelX5
        '
        Me.LabelX5.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX5.BackgroundStyle.Class = ""
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.ForeColor = System.Drawing.Color.Black
        Me.LabelX5.Location = New System.Drawing.Point(88, 200)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(60, 23)
        Me.LabelX5.TabIndex = 104
        Me.LabelX5.Text = "PLZ:"
        '
        'txt_Ort
        '
        '
        '
        '
        Me.txt_Ort.Border.Class = "TextBoxBorder"
        Me.txt_Ort.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Ort, True)
        Me.txt_Ort.Location = New System.Drawing.Point(324, 200)
        Me.txt_Ort.Name = "txt_Ort"
        Me.txt_Ort.Size = New System.Drawing.Size(360, 23)
        Me.txt_Ort.TabIndex = 5
        '
        'LabelX6
        '
        Me.LabelX6.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX6.BackgroundStyle.Class = ""
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.ForeColor = System.Drawing.Color.Black
        Me.LabelX6.Location = New System.Drawing.Point(268, 200)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(52, 23)
        Me.LabelX6.TabIndex = 105
        Me.LabelX6.Text = "Ort:"
        '
        'txt_Land
        '
        '
        '
        '
        Me.txt_Land.Border.Class = "TextBoxBorder"
        Me.txt_Land.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Land, True)
        Me.txt_Land.Location = New System.Drawing.Point(156, 228)
        Me.txt_Land.Name = "txt_Land"
        Me.txt_Land.Size = New System.Drawing.Size(528, 23)
        Me.txt_Land.TabIndex = 6
        '
        'LabelX7
        '
        Me.LabelX7.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX7.BackgroundStyle.Class = ""
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.ForeColor = System.Drawing.Color.Black
        Me.LabelX7.Location = New System.Drawing.Point(88, 228)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(60, 23)
        Me.LabelX7.TabIndex = 106
        Me.LabelX7.Text = "Land:"
        '
        'txt_Telefon
        '
        '
        '
        '
        Me.txt_Telefon.Border.Class = "TextBoxBorder"
        Me.txt_Telefon.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Telefon, True)
        Me.txt_Telefon.Location = New System.Drawing.Point(156, 256)
        Me.txt_Telefon.Name = "txt_Telefon"
        Me.txt_Telefon.Size = New System.Drawing.Size(528, 23)
        Me.txt_Telefon.TabIndex = 7
        '
        'LabelX8
        '
        Me.LabelX8.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX8.BackgroundStyle.Class = ""
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.ForeColor = System.Drawing.Color.Black
        Me.LabelX8.Location = New System.Drawing.Point(88, 256)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(60, 23)
        Me.LabelX8.TabIndex = 107
        Me.LabelX8.Text = "Telefon:"
        '
        'txt_Email
        '
        '
        '
        '
        Me.txt_Email.Border.Class = "TextBoxBorder"
        Me.txt_Email.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Email, True)
        Me.txt_Email.Location = New System.Drawing.Point(156, 284)
        Me.txt_Email.Name = "txt_Email"
        Me.txt_Email.Size = New System.Drawing.Size(528, 23)
        Me.txt_Email.TabIndex = 8
        '
        'LabelX9
        '
        Me.LabelX9.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX9.BackgroundStyle.Class = ""
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.ForeColor = System.Drawing.Color.Black
        Me.LabelX9.Location = New System.Drawing.Point(88, 284)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(60, 23)
        Me.LabelX9.TabIndex = 108
        Me.LabelX9.Text = "Email:"
        '
        'chk_Newsletter
        '
        Me.chk_Newsletter.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chk_Newsletter.BackgroundStyle.Class = ""
        Me.chk_Newsletter.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Newsletter.Checked = True
        Me.chk_Newsletter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Newsletter.CheckValue = "Y"
        Me.chk_Newsletter.FocusCuesEnabled = False
        Me.chk_Newsletter.Location = New System.Drawing.Point(160, 316)
        Me.chk_Newsletter.Name = "chk_Newsletter"
        Me.chk_Newsletter.Size = New System.Drawing.Size(520, 24)
        Me.chk_Newsletter.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_Newsletter.TabIndex = 9
        Me.chk_Newsletter.Text = "Ich möchte den Newsletter über Produktupdates per Email erhalten."
        Me.chk_Newsletter.TextColor = System.Drawing.Color.Black
        '
        'LabelX10
        '
        Me.LabelX10.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX10.BackgroundStyle.Class = ""
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.ForeColor = System.Drawing.Color.Black
        Me.LabelX10.Location = New System.Drawing.Point(88, 72)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(604, 60)
        Me.LabelX10.TabIndex = 21
        Me.LabelX10.Text = "Nehmen Sie sich bitte einen Moment Zeit, um Audio-CD-Archiv v7 zu registrieren. N" & _
            "ur wenn Sie sich registrieren können Sie auch den Support in Anspruch nehmen."
        Me.LabelX10.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX10.WordWrap = True
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'btn_Nicht
        '
        Me.btn_Nicht.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Nicht.BackColor = System.Drawing.Color.Transparent
        Me.btn_Nicht.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Nicht.FocusCuesEnabled = False
        Me.btn_Nicht.Location = New System.Drawing.Point(12, 408)
        Me.btn_Nicht.Name = "btn_Nicht"
        Me.btn_Nicht.Size = New System.Drawing.Size(128, 24)
        Me.btn_Nicht.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Nicht.TabIndex = 12
        Me.btn_Nicht.Text = "Nicht registrieren"
        '
        'btn_Spaeter
        '
        Me.btn_Spaeter.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Spaeter.BackColor = System.Drawing.Color.Transparent
        Me.btn_Spaeter.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Spaeter.FocusCuesEnabled = False
        Me.btn_Spaeter.Location = New System.Drawing.Point(12, 376)
        Me.btn_Spaeter.Name = "btn_Spaeter"
        Me.btn_Spaeter.Size = New System.Drawing.Size(128, 24)
        Me.btn_Spaeter.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Spaeter.TabIndex = 11
        Me.btn_Spaeter.Text = "Später registrieren"
        '
        'btn_Registrieren
        '
        Me.btn_Registrieren.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Registrieren.BackColor = System.Drawing.Color.Transparent
        Me.btn_Registrieren.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btn_Registrieren.FocusCuesEnabled = False
        Me.btn_Registrieren.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Registrieren.ForeColor = System.Drawing.Color.Black
        Me.btn_Registrieren.Location = New System.Drawing.Point(508, 364)
        Me.btn_Registrieren.Name = "btn_Registrieren"
        Me.btn_Registrieren.Size = New System.Drawing.Size(176, 48)
        Me.btn_Registrieren.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Registrieren.TabIndex = 10
        Me.btn_Registrieren.Text = "Registrieren"
        '
        'tmr_Load
        '
        '
        'tmr_Regsenden
        '
        '
        'frm_Registrierung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Office2007WizardBack
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(723, 442)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_Registrieren)
        Me.Controls.Add(Me.btn_Spaeter)
        Me.Controls.Add(Me.btn_Nicht)
        Me.Controls.Add(Me.LabelX10)
        Me.Controls.Add(Me.chk_Newsletter)
        Me.Controls.Add(Me.txt_Email)
        Me.Controls.Add(Me.LabelX9)
        Me.Controls.Add(Me.txt_Telefon)
        Me.Controls.Add(Me.LabelX8)
        Me.Controls.Add(Me.txt_Land)
        Me.Controls.Add(Me.LabelX7)
        Me.Controls.Add(Me.txt_Ort)
        Me.Controls.Add(Me.LabelX6)
        Me.Controls.Add(Me.txt_PLZ)
        Me.Controls.Add(Me.LabelX5)
        Me.Controls.Add(Me.txt_Hnr)
        Me.Controls.Add(Me.LabelX4)
        Me.Controls.Add(Me.txt_Strasse)
        Me.Controls.Add(Me.LabelX3)
        Me.Controls.Add(Me.txt_Name)
        Me.Controls.Add(Me.LabelX2)
        Me.Controls.Add(Me.txt_Vorname)
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.ReflectionLabel1)
        Me.Controls.Add(Me.ReflectionImage1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Registrierung"
        Me.Text = "Registrierung"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents ReflectionLabel1 As DevComponents.DotNetBar.Controls.ReflectionLabel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Vorname As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Name As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Strasse As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Hnr As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_PLZ As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Ort As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Land As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Telefon As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Email As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chk_Newsletter As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents btn_Registrieren As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Spaeter As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Nicht As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents tmr_Regsenden As System.Windows.Forms.Timer
End Class
