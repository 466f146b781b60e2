<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Willkommen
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
        Me.pic_Logo = New System.Windows.Forms.PictureBox()
        Me.lbl_Titel = New DevComponents.DotNetBar.LabelX()
        Me.lbl_Text = New DevComponents.DotNetBar.LabelX()
        Me.chk_NichtMehrAnzeigen = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btn_Hilfe = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        CType(Me.pic_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pic_Logo
        '
        Me.pic_Logo.Image = My.Resources.Resources.First_Splash_Logo_256x128
        Me.pic_Logo.Location = New System.Drawing.Point(12, 12)
        Me.pic_Logo.Name = "pic_Logo"
        Me.pic_Logo.Size = New System.Drawing.Size(256, 128)
        Me.pic_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pic_Logo.TabIndex = 0
        Me.pic_Logo.TabStop = False
        '
        'lbl_Titel
        '
        Me.lbl_Titel.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Titel.Location = New System.Drawing.Point(280, 12)
        Me.lbl_Titel.Name = "lbl_Titel"
        Me.lbl_Titel.Size = New System.Drawing.Size(300, 60)
        Me.lbl_Titel.WordWrap = True
        Me.lbl_Titel.TabIndex = 1
        Me.lbl_Titel.Text = "Willkommen"
        '
        'lbl_Text
        '
        Me.lbl_Text.Location = New System.Drawing.Point(12, 150)
        Me.lbl_Text.Name = "lbl_Text"
        Me.lbl_Text.Size = New System.Drawing.Size(568, 150)
        Me.lbl_Text.WordWrap = True
        Me.lbl_Text.TabIndex = 2
        '
        'chk_NichtMehrAnzeigen
        '
        Me.chk_NichtMehrAnzeigen.Location = New System.Drawing.Point(12, 312)
        Me.chk_NichtMehrAnzeigen.Name = "chk_NichtMehrAnzeigen"
        Me.chk_NichtMehrAnzeigen.Size = New System.Drawing.Size(330, 23)
        Me.chk_NichtMehrAnzeigen.TabIndex = 3
        Me.chk_NichtMehrAnzeigen.Text = "Beim Programmstart nicht mehr anzeigen"
        '
        'btn_Hilfe
        '
        Me.btn_Hilfe.Location = New System.Drawing.Point(390, 310)
        Me.btn_Hilfe.Name = "btn_Hilfe"
        Me.btn_Hilfe.Size = New System.Drawing.Size(90, 26)
        Me.btn_Hilfe.TabIndex = 4
        Me.btn_Hilfe.Text = "Hilfe"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Schliessen.Location = New System.Drawing.Point(490, 310)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Schliessen.TabIndex = 5
        Me.btn_Schliessen.Text = "Schließen"
        '
        'frm_Willkommen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btn_Schliessen
        Me.ClientSize = New System.Drawing.Size(592, 348)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Hilfe)
        Me.Controls.Add(Me.chk_NichtMehrAnzeigen)
        Me.Controls.Add(Me.lbl_Text)
        Me.Controls.Add(Me.lbl_Titel)
        Me.Controls.Add(Me.pic_Logo)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Willkommen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Willkommen"
        CType(Me.pic_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pic_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Titel As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Text As DevComponents.DotNetBar.LabelX
    Friend WithEvents chk_NichtMehrAnzeigen As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btn_Hilfe As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
