<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Backup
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
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Ordner = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chk_CacheSichern = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.lbl_Ergebnis = New DevComponents.DotNetBar.LabelX()
        Me.btn_Sichern = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'LabelX1
        '
        Me.LabelX1.Location = New System.Drawing.Point(12, 12)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(456, 20)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Sicherungsordner:"
        '
        'txt_Ordner
        '
        Me.txt_Ordner.ButtonCustom.Visible = True
        Me.txt_Ordner.Location = New System.Drawing.Point(12, 36)
        Me.txt_Ordner.Name = "txt_Ordner"
        Me.txt_Ordner.Size = New System.Drawing.Size(456, 23)
        Me.txt_Ordner.TabIndex = 1
        '
        'chk_CacheSichern
        '
        Me.chk_CacheSichern.Location = New System.Drawing.Point(12, 66)
        Me.chk_CacheSichern.Name = "chk_CacheSichern"
        Me.chk_CacheSichern.Size = New System.Drawing.Size(456, 23)
        Me.chk_CacheSichern.TabIndex = 2
        Me.chk_CacheSichern.Text = "Cache mitsichern"
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.Location = New System.Drawing.Point(12, 98)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(456, 20)
        Me.ProgressBarX1.TabIndex = 3
        '
        'lbl_Ergebnis
        '
        Me.lbl_Ergebnis.Location = New System.Drawing.Point(12, 124)
        Me.lbl_Ergebnis.Name = "lbl_Ergebnis"
        Me.lbl_Ergebnis.Size = New System.Drawing.Size(456, 40)
        Me.lbl_Ergebnis.WordWrap = True
        Me.lbl_Ergebnis.TabIndex = 4
        '
        'btn_Sichern
        '
        Me.btn_Sichern.Location = New System.Drawing.Point(228, 172)
        Me.btn_Sichern.Name = "btn_Sichern"
        Me.btn_Sichern.Size = New System.Drawing.Size(140, 26)
        Me.btn_Sichern.TabIndex = 5
        Me.btn_Sichern.Text = "Sicherung erstellen"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Schliessen.Location = New System.Drawing.Point(378, 172)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Schliessen.TabIndex = 6
        Me.btn_Schliessen.Text = "Schließen"
        '
        'frm_Backup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Schliessen
        Me.ClientSize = New System.Drawing.Size(480, 210)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Sichern)
        Me.Controls.Add(Me.lbl_Ergebnis)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.chk_CacheSichern)
        Me.Controls.Add(Me.txt_Ordner)
        Me.Controls.Add(Me.LabelX1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Backup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Datensicherung"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Ordner As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chk_CacheSichern As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lbl_Ergebnis As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Sichern As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
