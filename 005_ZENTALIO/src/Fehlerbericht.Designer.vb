<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fehlerbericht
    Inherits System.Windows.Forms.Form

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
        Me.lbl_Hinweis = New System.Windows.Forms.Label
        Me.txt_Bericht = New System.Windows.Forms.TextBox
        Me.lbl_Datei = New System.Windows.Forms.Label
        Me.btn_OK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_Hinweis
        '
        Me.lbl_Hinweis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Hinweis.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Hinweis.Name = "lbl_Hinweis"
        Me.lbl_Hinweis.Size = New System.Drawing.Size(520, 36)
        Me.lbl_Hinweis.TabIndex = 0
        Me.lbl_Hinweis.Text = "Im Programm ist ein unerwarteter Fehler aufgetreten. Der folgende Fehlerbericht wurde gespeichert."
        '
        'txt_Bericht
        '
        Me.txt_Bericht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Bericht.BackColor = System.Drawing.Color.White
        Me.txt_Bericht.Location = New System.Drawing.Point(12, 48)
        Me.txt_Bericht.Multiline = True
        Me.txt_Bericht.Name = "txt_Bericht"
        Me.txt_Bericht.ReadOnly = True
        Me.txt_Bericht.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Bericht.Size = New System.Drawing.Size(520, 260)
        Me.txt_Bericht.TabIndex = 1
        Me.txt_Bericht.WordWrap = False
        '
        'lbl_Datei
        '
        Me.lbl_Datei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Datei.Location = New System.Drawing.Point(12, 316)
        Me.lbl_Datei.Name = "lbl_Datei"
        Me.lbl_Datei.Size = New System.Drawing.Size(420, 30)
        Me.lbl_Datei.TabIndex = 2
        '
        'btn_OK
        '
        Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_OK.Location = New System.Drawing.Point(442, 316)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(90, 26)
        Me.btn_OK.TabIndex = 3
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'Fehlerbericht
        '
        Me.AcceptButton = Me.btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_OK
        Me.ClientSize = New System.Drawing.Size(544, 354)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.lbl_Datei)
        Me.Controls.Add(Me.txt_Bericht)
        Me.Controls.Add(Me.lbl_Hinweis)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 250)
        Me.Name = "Fehlerbericht"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fehlerbericht"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Hinweis As System.Windows.Forms.Label
    Friend WithEvents txt_Bericht As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Datei As System.Windows.Forms.Label
    Friend WithEvents btn_OK As System.Windows.Forms.Button
End Class
