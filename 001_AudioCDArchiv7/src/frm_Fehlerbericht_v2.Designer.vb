<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Fehlerbericht_v2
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
        Me.txt_Bericht = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_Beschreibung = New DevComponents.DotNetBar.LabelX()
        Me.txt_Beschreibung = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_Email = New DevComponents.DotNetBar.LabelX()
        Me.txt_Email = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chk_Ignorieren = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btn_Senden = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Speichern = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lbl_Info
        '
        Me.lbl_Info.Location = New System.Drawing.Point(12, 8)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(536, 40)
        Me.lbl_Info.WordWrap = True
        Me.lbl_Info.TabIndex = 0
        Me.lbl_Info.Text = "Im Programm ist ein Fehler aufgetreten. Sie können uns den folgenden Bericht senden, damit wir den Fehler beheben können."
        '
        'txt_Bericht
        '
        Me.txt_Bericht.Font = New System.Drawing.Font("Consolas", 8.25!)
        Me.txt_Bericht.Location = New System.Drawing.Point(12, 52)
        Me.txt_Bericht.Multiline = True
        Me.txt_Bericht.Name = "txt_Bericht"
        Me.txt_Bericht.ReadOnly = True
        Me.txt_Bericht.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Bericht.Size = New System.Drawing.Size(536, 180)
        Me.txt_Bericht.TabIndex = 1
        Me.txt_Bericht.WordWrap = False
        '
        'lbl_Beschreibung
        '
        Me.lbl_Beschreibung.Location = New System.Drawing.Point(12, 240)
        Me.lbl_Beschreibung.Name = "lbl_Beschreibung"
        Me.lbl_Beschreibung.Size = New System.Drawing.Size(536, 20)
        Me.lbl_Beschreibung.TabIndex = 2
        Me.lbl_Beschreibung.Text = "Ihre Beschreibung (was haben Sie gerade getan?):"
        '
        'txt_Beschreibung
        '
        Me.txt_Beschreibung.Location = New System.Drawing.Point(12, 262)
        Me.txt_Beschreibung.Multiline = True
        Me.txt_Beschreibung.Name = "txt_Beschreibung"
        Me.txt_Beschreibung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_Beschreibung.Size = New System.Drawing.Size(536, 60)
        Me.txt_Beschreibung.TabIndex = 3
        '
        'lbl_Email
        '
        Me.lbl_Email.Location = New System.Drawing.Point(12, 330)
        Me.lbl_Email.Name = "lbl_Email"
        Me.lbl_Email.Size = New System.Drawing.Size(300, 20)
        Me.lbl_Email.TabIndex = 4
        Me.lbl_Email.Text = "Ihre E-Mail-Adresse (freiwillig, für Rückfragen):"
        '
        'txt_Email
        '
        Me.txt_Email.Location = New System.Drawing.Point(318, 328)
        Me.txt_Email.Name = "txt_Email"
        Me.txt_Email.Size = New System.Drawing.Size(230, 23)
        Me.txt_Email.TabIndex = 5
        '
        'chk_Ignorieren
        '
        Me.chk_Ignorieren.Location = New System.Drawing.Point(12, 358)
        Me.chk_Ignorieren.Name = "chk_Ignorieren"
        Me.chk_Ignorieren.Size = New System.Drawing.Size(536, 23)
        Me.chk_Ignorieren.TabIndex = 6
        Me.chk_Ignorieren.Text = "Weitere Fehlerberichte in dieser Sitzung nicht anzeigen"
        '
        'btn_Senden
        '
        Me.btn_Senden.Location = New System.Drawing.Point(258, 390)
        Me.btn_Senden.Name = "btn_Senden"
        Me.btn_Senden.Size = New System.Drawing.Size(90, 26)
        Me.btn_Senden.TabIndex = 7
        Me.btn_Senden.Text = "Senden"
        '
        'btn_Speichern
        '
        Me.btn_Speichern.Location = New System.Drawing.Point(358, 390)
        Me.btn_Speichern.Name = "btn_Speichern"
        Me.btn_Speichern.Size = New System.Drawing.Size(90, 26)
        Me.btn_Speichern.TabIndex = 8
        Me.btn_Speichern.Text = "Speichern..."
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Schliessen.Location = New System.Drawing.Point(458, 390)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Schliessen.TabIndex = 9
        Me.btn_Schliessen.Text = "Schließen"
        '
        'frm_Fehlerbericht_v2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Schliessen
        Me.ClientSize = New System.Drawing.Size(560, 428)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Speichern)
        Me.Controls.Add(Me.btn_Senden)
        Me.Controls.Add(Me.chk_Ignorieren)
        Me.Controls.Add(Me.txt_Email)
        Me.Controls.Add(Me.lbl_Email)
        Me.Controls.Add(Me.txt_Beschreibung)
        Me.Controls.Add(Me.lbl_Beschreibung)
        Me.Controls.Add(Me.txt_Bericht)
        Me.Controls.Add(Me.lbl_Info)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Fehlerbericht_v2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fehlerbericht"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Info As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Bericht As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_Beschreibung As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Beschreibung As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_Email As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Email As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chk_Ignorieren As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btn_Senden As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Speichern As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
