<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ExtraktCover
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
        Me.chk_Ersetzen = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.lbl_Ergebnis = New DevComponents.DotNetBar.LabelX()
        Me.btn_Starten = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'LabelX1
        '
        Me.LabelX1.Location = New System.Drawing.Point(12, 12)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(416, 40)
        Me.LabelX1.WordWrap = True
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Für CDs ohne Cover wird das Bild aus ihren Musikdateien übernommen."
        '
        'chk_Ersetzen
        '
        Me.chk_Ersetzen.Location = New System.Drawing.Point(12, 56)
        Me.chk_Ersetzen.Name = "chk_Ersetzen"
        Me.chk_Ersetzen.Size = New System.Drawing.Size(416, 23)
        Me.chk_Ersetzen.TabIndex = 1
        Me.chk_Ersetzen.Text = "Vorhandene Cover ersetzen"
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.Location = New System.Drawing.Point(12, 88)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(416, 20)
        Me.ProgressBarX1.TabIndex = 2
        '
        'lbl_Ergebnis
        '
        Me.lbl_Ergebnis.Location = New System.Drawing.Point(12, 114)
        Me.lbl_Ergebnis.Name = "lbl_Ergebnis"
        Me.lbl_Ergebnis.Size = New System.Drawing.Size(416, 40)
        Me.lbl_Ergebnis.WordWrap = True
        Me.lbl_Ergebnis.TabIndex = 3
        '
        'btn_Starten
        '
        Me.btn_Starten.Location = New System.Drawing.Point(238, 162)
        Me.btn_Starten.Name = "btn_Starten"
        Me.btn_Starten.Size = New System.Drawing.Size(90, 26)
        Me.btn_Starten.TabIndex = 4
        Me.btn_Starten.Text = "Starten"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.Location = New System.Drawing.Point(338, 162)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Schliessen.TabIndex = 5
        Me.btn_Schliessen.Text = "Schließen"
        '
        'frm_ExtraktCover
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 200)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Starten)
        Me.Controls.Add(Me.lbl_Ergebnis)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.chk_Ersetzen)
        Me.Controls.Add(Me.LabelX1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_ExtraktCover"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CD-Cover aus Musikdateien übernehmen"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chk_Ersetzen As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lbl_Ergebnis As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Starten As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
