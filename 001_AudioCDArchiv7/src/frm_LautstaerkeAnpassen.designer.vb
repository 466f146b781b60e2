<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_LautstaerkeAnpassen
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
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.AudioSoundEditor1 = New AudioSoundEditor.AudioSoundEditor
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.tmr_DoIt = New System.Windows.Forms.Timer(Me.components)
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.tmr_Analyse = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Editing = New System.Windows.Forms.Timer(Me.components)
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.tmr_Export = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_CopyUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Abbrechen.BackColor = System.Drawing.Color.Transparent
        Me.btn_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btn_Abbrechen.FocusCuesEnabled = False
        Me.btn_Abbrechen.Image = My.Resources.Resources.Abbrechen_16
        Me.btn_Abbrechen.Location = New System.Drawing.Point(234, 144)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(108, 32)
        Me.btn_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btn_Abbrechen.TabIndex = 0
        Me.btn_Abbrechen.Text = "&Abbrechen"
        '
        'tmr_Load
        '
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
        Me.LabelX1.Location = New System.Drawing.Point(88, 16)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(456, 24)
        Me.LabelX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LabelX1.TabIndex = 1
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelX1.UseMnemonic = False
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
        Me.LabelX2.Location = New System.Drawing.Point(88, 44)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(456, 24)
        Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LabelX2.TabIndex = 2
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelX2.UseMnemonic = False
        '
        'AudioSoundEditor1
        '
        Me.AudioSoundEditor1.Location = New System.Drawing.Point(84, 140)
        Me.AudioSoundEditor1.Name = "AudioSoundEditor1"
        Me.AudioSoundEditor1.Size = New System.Drawing.Size(48, 48)
        Me.AudioSoundEditor1.TabIndex = 3
        '
        'ProgressBarX1
        '
        '
        '
        '
        Me.ProgressBarX1.BackgroundStyle.Class = ""
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.FocusCuesEnabled = False
        Me.ProgressBarX1.Location = New System.Drawing.Point(20, 104)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(536, 24)
        Me.ProgressBarX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ProgressBarX1.TabIndex = 4
        Me.ProgressBarX1.Text = "."
        Me.ProgressBarX1.TextVisible = True
        '
        'tmr_DoIt
        '
        Me.tmr_DoIt.Interval = 50
        '
        'Picture1
        '
        Me.Picture1.Enabled = False
        Me.Picture1.Location = New System.Drawing.Point(692, 96)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(560, 240)
        Me.Picture1.TabIndex = 5
        Me.Picture1.TabStop = False
        Me.Picture1.Visible = False
        '
        'tmr_Analyse
        '
        Me.tmr_Analyse.Interval = 10
        '
        'tmr_Editing
        '
        Me.tmr_Editing.Interval = 10
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX3.BackgroundStyle.Class = ""
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Location = New System.Drawing.Point(88, 72)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(456, 24)
        Me.LabelX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LabelX3.TabIndex = 6
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelX3.UseMnemonic = False
        '
        'tmr_Export
        '
        Me.tmr_Export.Interval = 10
        '
        'tmr_CopyUpdate
        '
        Me.tmr_CopyUpdate.Interval = 10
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
        Me.ReflectionImage1.Image = My.Resources.Resources.Lautsprecher4_24
        Me.ReflectionImage1.Location = New System.Drawing.Point(28, 20)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(52, 72)
        Me.ReflectionImage1.TabIndex = 7
        '
        'frm_LautstaerkeAnpassen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Office2007WizardBack
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(576, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.ReflectionImage1)
        Me.Controls.Add(Me.LabelX3)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.AudioSoundEditor1)
        Me.Controls.Add(Me.LabelX2)
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_LautstaerkeAnpassen"
        Me.Text = "Lautstärken anpassen..."
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents AudioSoundEditor1 As AudioSoundEditor.AudioSoundEditor
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents tmr_DoIt As System.Windows.Forms.Timer
    Friend WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents tmr_Analyse As System.Windows.Forms.Timer
    Friend WithEvents tmr_Editing As System.Windows.Forms.Timer
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents tmr_Export As System.Windows.Forms.Timer
    Friend WithEvents tmr_CopyUpdate As System.Windows.Forms.Timer
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
End Class
