<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DownloadFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DownloadFile))
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.GB_Runder_Progresswait1 = New CircleProgresswait.GB_Runder_Progresswait()
        Me.SuspendLayout()
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Abbrechen.AntiAlias = True
        Me.btn_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Enabled = False
        Me.btn_Abbrechen.Location = New System.Drawing.Point(332, 72)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(104, 28)
        Me.btn_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Abbrechen.TabIndex = 16
        Me.btn_Abbrechen.Text = "&Abbrechen"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(60, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(376, 48)
        Me.Label1.TabIndex = 18
        '
        'GB_Runder_Progresswait1
        '
        Me.GB_Runder_Progresswait1.BackColor = System.Drawing.Color.Transparent
        Me.GB_Runder_Progresswait1.BackgroundImage = CType(resources.GetObject("GB_Runder_Progresswait1.BackgroundImage"), System.Drawing.Image)
        Me.GB_Runder_Progresswait1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GB_Runder_Progresswait1.ChangeIntervallms = 150
        Me.GB_Runder_Progresswait1.HintergrundFarbe = System.Drawing.Color.Transparent
        Me.GB_Runder_Progresswait1.isRunning = False
        Me.GB_Runder_Progresswait1.Location = New System.Drawing.Point(16, 12)
        Me.GB_Runder_Progresswait1.MaximumSize = New System.Drawing.Size(37, 32)
        Me.GB_Runder_Progresswait1.MinimumSize = New System.Drawing.Size(37, 32)
        Me.GB_Runder_Progresswait1.Name = "GB_Runder_Progresswait1"
        Me.GB_Runder_Progresswait1.PictureIndex = 0
        Me.GB_Runder_Progresswait1.Size = New System.Drawing.Size(37, 32)
        Me.GB_Runder_Progresswait1.StoppShowEmty = True
        Me.GB_Runder_Progresswait1.StoppShowFull = True
        Me.GB_Runder_Progresswait1.TabIndex = 19
        '
        'DownloadFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(445, 108)
        Me.ControlBox = False
        Me.Controls.Add(Me.GB_Runder_Progresswait1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DownloadFile"
        Me.Text = "Datei-Download"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents GB_Runder_Progresswait1 As CircleProgresswait.GB_Runder_Progresswait
End Class
