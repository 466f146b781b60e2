<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ExtPlatteImport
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
        Me.lbl_Ordner = New DevComponents.DotNetBar.LabelX()
        Me.txt_Ordner = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btn_Ordner = New DevComponents.DotNetBar.ButtonX()
        Me.chk_iTunes = New DevComponents.DotNetBar.Controls.CheckBoxX()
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
        Me.lbl_Info.Size = New System.Drawing.Size(476, 42)
        Me.lbl_Info.TabIndex = 0
        Me.lbl_Info.Text = "..."
        '
        'lbl_Ordner
        '
        Me.lbl_Ordner.BackgroundStyle.Class = ""
        Me.lbl_Ordner.Location = New System.Drawing.Point(12, 58)
        Me.lbl_Ordner.Name = "lbl_Ordner"
        Me.lbl_Ordner.Size = New System.Drawing.Size(60, 22)
        Me.lbl_Ordner.TabIndex = 1
        Me.lbl_Ordner.Text = "Ordner:"
        '
        'txt_Ordner
        '
        Me.txt_Ordner.Border.Class = "TextBoxBorder"
        Me.txt_Ordner.Location = New System.Drawing.Point(75, 58)
        Me.txt_Ordner.Name = "txt_Ordner"
        Me.txt_Ordner.Size = New System.Drawing.Size(368, 22)
        Me.txt_Ordner.TabIndex = 2
        '
        'btn_Ordner
        '
        Me.btn_Ordner.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Ordner.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Ordner.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Ordner.Location = New System.Drawing.Point(449, 56)
        Me.btn_Ordner.Name = "btn_Ordner"
        Me.btn_Ordner.Size = New System.Drawing.Size(39, 25)
        Me.btn_Ordner.TabIndex = 3
        Me.btn_Ordner.Text = "..."
        '
        'chk_iTunes
        '
        Me.chk_iTunes.BackgroundStyle.Class = ""
        Me.chk_iTunes.Location = New System.Drawing.Point(12, 90)
        Me.chk_iTunes.Name = "chk_iTunes"
        Me.chk_iTunes.Size = New System.Drawing.Size(476, 24)
        Me.chk_iTunes.TabIndex = 4
        Me.chk_iTunes.Text = "iTunes"
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackgroundStyle.Class = ""
        Me.ProgressBarX1.Location = New System.Drawing.Point(12, 124)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(476, 20)
        Me.ProgressBarX1.TabIndex = 5
        '
        'lbl_Status
        '
        Me.lbl_Status.BackgroundStyle.Class = ""
        Me.lbl_Status.WordWrap = True
        Me.lbl_Status.Location = New System.Drawing.Point(12, 150)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(476, 44)
        Me.lbl_Status.TabIndex = 6
        Me.lbl_Status.Text = ""
        '
        'btn_Start
        '
        Me.btn_Start.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Start.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Start.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Start.Location = New System.Drawing.Point(292, 240)
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.Size = New System.Drawing.Size(95, 28)
        Me.btn_Start.TabIndex = 7
        Me.btn_Start.Text = "Start"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Schliessen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Schliessen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Schliessen.Location = New System.Drawing.Point(393, 240)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Schliessen.TabIndex = 8
        Me.btn_Schliessen.Text = "Schliessen"
        '
        'frm_ExtPlatteImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 280)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Start)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.chk_iTunes)
        Me.Controls.Add(Me.btn_Ordner)
        Me.Controls.Add(Me.txt_Ordner)
        Me.Controls.Add(Me.lbl_Ordner)
        Me.Controls.Add(Me.lbl_Info)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_ExtPlatteImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Von anderem Laufwerk importieren"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Info As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Ordner As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Ordner As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btn_Ordner As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chk_iTunes As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Start As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
