<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Cover_InetSuche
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
        Me.components = New System.ComponentModel.Container()
        Me.txt_Suche = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btn_Suchen = New DevComponents.DotNetBar.ButtonX()
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.ListView1 = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'txt_Suche
        '
        Me.txt_Suche.Location = New System.Drawing.Point(12, 12)
        Me.txt_Suche.Name = "txt_Suche"
        Me.txt_Suche.Size = New System.Drawing.Size(486, 23)
        Me.txt_Suche.TabIndex = 0
        '
        'btn_Suchen
        '
        Me.btn_Suchen.Location = New System.Drawing.Point(508, 11)
        Me.btn_Suchen.Name = "btn_Suchen"
        Me.btn_Suchen.Size = New System.Drawing.Size(100, 25)
        Me.btn_Suchen.TabIndex = 1
        Me.btn_Suchen.Text = "Suchen"
        '
        'lbl_Status
        '
        Me.lbl_Status.Location = New System.Drawing.Point(12, 40)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(596, 20)
        Me.lbl_Status.TabIndex = 2
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.HideSelection = False
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Location = New System.Drawing.Point(12, 64)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(596, 330)
        Me.ListView1.TabIndex = 3
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(100, 100)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btn_OK
        '
        Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_OK.Enabled = False
        Me.btn_OK.Location = New System.Drawing.Point(418, 404)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(90, 26)
        Me.btn_OK.TabIndex = 4
        Me.btn_OK.Text = "Übernehmen"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Location = New System.Drawing.Point(518, 404)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Abbrechen.TabIndex = 5
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'frm_Cover_InetSuche
        '
        Me.AcceptButton = Me.btn_Suchen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Abbrechen
        Me.ClientSize = New System.Drawing.Size(620, 442)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.btn_Suchen)
        Me.Controls.Add(Me.txt_Suche)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "frm_Cover_InetSuche"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cover im Internet suchen"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txt_Suche As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btn_Suchen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents ListView1 As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
End Class
