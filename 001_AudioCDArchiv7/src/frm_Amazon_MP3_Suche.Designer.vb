<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Amazon_MP3_Suche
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
        Me.txt_Suche = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btn_Suchen = New DevComponents.DotNetBar.ButtonX()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.btn_Uebernehmen = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_Suche
        '
        Me.txt_Suche.Border.Class = "TextBoxBorder"
        Me.txt_Suche.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Suche.Location = New System.Drawing.Point(12, 12)
        Me.txt_Suche.Name = "txt_Suche"
        Me.txt_Suche.Size = New System.Drawing.Size(435, 22)
        Me.txt_Suche.TabIndex = 0
        '
        'btn_Suchen
        '
        Me.btn_Suchen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Suchen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Suchen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Suchen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Suchen.Location = New System.Drawing.Point(453, 10)
        Me.btn_Suchen.Name = "btn_Suchen"
        Me.btn_Suchen.Size = New System.Drawing.Size(95, 26)
        Me.btn_Suchen.TabIndex = 1
        Me.btn_Suchen.Text = "Suchen"
        '
        'Grid1
        '
        Me.Grid1.AllowEditing = False
        Me.Grid1.ColumnInfo = "3,0,0,0,0,85,Columns:"
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid1.Rows.Count = 1
        Me.Grid1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.Location = New System.Drawing.Point(12, 44)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(536, 240)
        Me.Grid1.TabIndex = 2
        '
        'lbl_Status
        '
        Me.lbl_Status.BackgroundStyle.Class = ""
        Me.lbl_Status.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Status.Location = New System.Drawing.Point(12, 290)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(536, 22)
        Me.lbl_Status.TabIndex = 3
        Me.lbl_Status.Text = ""
        '
        'btn_Uebernehmen
        '
        Me.btn_Uebernehmen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Uebernehmen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Uebernehmen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Uebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Uebernehmen.Location = New System.Drawing.Point(352, 320)
        Me.btn_Uebernehmen.Name = "btn_Uebernehmen"
        Me.btn_Uebernehmen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Uebernehmen.TabIndex = 4
        Me.btn_Uebernehmen.Text = "Uebernehmen"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Schliessen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Schliessen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Schliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Schliessen.Location = New System.Drawing.Point(453, 320)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Schliessen.TabIndex = 5
        Me.btn_Schliessen.Text = "Schliessen"
        '
        'frm_Amazon_MP3_Suche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.btn_Suchen
        Me.CancelButton = Me.btn_Schliessen
        Me.ClientSize = New System.Drawing.Size(560, 360)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Uebernehmen)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.btn_Suchen)
        Me.Controls.Add(Me.txt_Suche)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MinimumSize = New System.Drawing.Size(380, 280)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Amazon_MP3_Suche"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Titelvorschlag"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txt_Suche As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btn_Suchen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Uebernehmen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
