<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_MusikNeuorganisation
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Info = New DevComponents.DotNetBar.LabelX()
        Me.lbl_Musikpfad = New DevComponents.DotNetBar.LabelX()
        Me.txt_Musikpfad = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btn_Musikpfad = New DevComponents.DotNetBar.ButtonX()
        Me.lbl_Ordnername = New DevComponents.DotNetBar.LabelX()
        Me.txt_Ordnername = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_Dateiname = New DevComponents.DotNetBar.LabelX()
        Me.txt_Dateiname = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.btn_Start = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lbl_Info
        '
        Me.lbl_Info.BackgroundStyle.Class = ""
        Me.lbl_Info.WordWrap = True
        Me.lbl_Info.Location = New System.Drawing.Point(12, 8)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(496, 42)
        Me.lbl_Info.TabIndex = 0
        Me.lbl_Info.Text = "..."
        '
        'lbl_Musikpfad
        '
        Me.lbl_Musikpfad.BackgroundStyle.Class = ""
        Me.lbl_Musikpfad.Location = New System.Drawing.Point(12, 58)
        Me.lbl_Musikpfad.Name = "lbl_Musikpfad"
        Me.lbl_Musikpfad.Size = New System.Drawing.Size(130, 22)
        Me.lbl_Musikpfad.TabIndex = 1
        Me.lbl_Musikpfad.Text = "Musikordner:"
        '
        'txt_Musikpfad
        '
        Me.txt_Musikpfad.Border.Class = "TextBoxBorder"
        Me.txt_Musikpfad.Location = New System.Drawing.Point(146, 58)
        Me.txt_Musikpfad.Name = "txt_Musikpfad"
        Me.txt_Musikpfad.Size = New System.Drawing.Size(317, 22)
        Me.txt_Musikpfad.TabIndex = 2
        '
        'btn_Musikpfad
        '
        Me.btn_Musikpfad.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Musikpfad.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Musikpfad.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Musikpfad.Location = New System.Drawing.Point(469, 56)
        Me.btn_Musikpfad.Name = "btn_Musikpfad"
        Me.btn_Musikpfad.Size = New System.Drawing.Size(39, 25)
        Me.btn_Musikpfad.TabIndex = 3
        Me.btn_Musikpfad.Text = "..."
        '
        'lbl_Ordnername
        '
        Me.lbl_Ordnername.BackgroundStyle.Class = ""
        Me.lbl_Ordnername.Location = New System.Drawing.Point(12, 88)
        Me.lbl_Ordnername.Name = "lbl_Ordnername"
        Me.lbl_Ordnername.Size = New System.Drawing.Size(130, 22)
        Me.lbl_Ordnername.TabIndex = 4
        Me.lbl_Ordnername.Text = "Ordnername:"
        '
        'txt_Ordnername
        '
        Me.txt_Ordnername.Border.Class = "TextBoxBorder"
        Me.txt_Ordnername.Location = New System.Drawing.Point(146, 88)
        Me.txt_Ordnername.Name = "txt_Ordnername"
        Me.txt_Ordnername.Size = New System.Drawing.Size(362, 22)
        Me.txt_Ordnername.TabIndex = 5
        '
        'lbl_Dateiname
        '
        Me.lbl_Dateiname.BackgroundStyle.Class = ""
        Me.lbl_Dateiname.Location = New System.Drawing.Point(12, 118)
        Me.lbl_Dateiname.Name = "lbl_Dateiname"
        Me.lbl_Dateiname.Size = New System.Drawing.Size(130, 22)
        Me.lbl_Dateiname.TabIndex = 6
        Me.lbl_Dateiname.Text = "Dateiname:"
        '
        'txt_Dateiname
        '
        Me.txt_Dateiname.Border.Class = "TextBoxBorder"
        Me.txt_Dateiname.Location = New System.Drawing.Point(146, 118)
        Me.txt_Dateiname.Name = "txt_Dateiname"
        Me.txt_Dateiname.Size = New System.Drawing.Size(362, 22)
        Me.txt_Dateiname.TabIndex = 7
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackgroundStyle.Class = ""
        Me.ProgressBarX1.Location = New System.Drawing.Point(12, 152)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(496, 20)
        Me.ProgressBarX1.TabIndex = 8
        '
        'lbl_Status
        '
        Me.lbl_Status.BackgroundStyle.Class = ""
        Me.lbl_Status.WordWrap = True
        Me.lbl_Status.Location = New System.Drawing.Point(12, 178)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(496, 60)
        Me.lbl_Status.TabIndex = 9
        Me.lbl_Status.Text = ""
        '
        'btn_Start
        '
        Me.btn_Start.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Start.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Start.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Start.Location = New System.Drawing.Point(312, 260)
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.Size = New System.Drawing.Size(95, 28)
        Me.btn_Start.TabIndex = 10
        Me.btn_Start.Text = "Start"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Schliessen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Schliessen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Schliessen.Location = New System.Drawing.Point(413, 260)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Schliessen.TabIndex = 11
        Me.btn_Schliessen.Text = "Schliessen"
        '
        'frm_MusikNeuorganisation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 300)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Start)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.txt_Dateiname)
        Me.Controls.Add(Me.lbl_Dateiname)
        Me.Controls.Add(Me.txt_Ordnername)
        Me.Controls.Add(Me.lbl_Ordnername)
        Me.Controls.Add(Me.btn_Musikpfad)
        Me.Controls.Add(Me.txt_Musikpfad)
        Me.Controls.Add(Me.lbl_Musikpfad)
        Me.Controls.Add(Me.lbl_Info)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_MusikNeuorganisation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Musik neu organisieren"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Info As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Musikpfad As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Musikpfad As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btn_Musikpfad As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lbl_Ordnername As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Ordnername As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_Dateiname As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Dateiname As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Start As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
