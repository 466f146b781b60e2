<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_BigTextEdit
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
        Me.lbl_ArtistTitle = New DevComponents.DotNetBar.LabelX()
        Me.txt_Text = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lbl_ArtistTitle
        '
        Me.lbl_ArtistTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_ArtistTitle.Location = New System.Drawing.Point(12, 8)
        Me.lbl_ArtistTitle.Name = "lbl_ArtistTitle"
        Me.lbl_ArtistTitle.Size = New System.Drawing.Size(496, 20)
        Me.lbl_ArtistTitle.TabIndex = 0
        '
        'txt_Text
        '
        Me.txt_Text.AcceptsReturn = True
        Me.txt_Text.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Text.Location = New System.Drawing.Point(12, 32)
        Me.txt_Text.Multiline = True
        Me.txt_Text.Name = "txt_Text"
        Me.txt_Text.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_Text.Size = New System.Drawing.Size(496, 340)
        Me.txt_Text.TabIndex = 1
        '
        'btn_OK
        '
        Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_OK.Location = New System.Drawing.Point(316, 382)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(92, 26)
        Me.btn_OK.TabIndex = 2
        Me.btn_OK.Text = "OK"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Location = New System.Drawing.Point(416, 382)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(92, 26)
        Me.btn_Abbrechen.TabIndex = 3
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'frm_BigTextEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Abbrechen
        Me.ClientSize = New System.Drawing.Size(520, 418)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.txt_Text)
        Me.Controls.Add(Me.lbl_ArtistTitle)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 200)
        Me.Name = "frm_BigTextEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Text bearbeiten"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_ArtistTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Text As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
End Class
