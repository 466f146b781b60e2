<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_EQ_Load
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
        Me.lbl_Name = New DevComponents.DotNetBar.LabelX()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Name
        '
        Me.lbl_Name.BackgroundStyle.Class = ""
        Me.lbl_Name.Location = New System.Drawing.Point(12, 10)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(356, 22)
        Me.lbl_Name.TabIndex = 0
        Me.lbl_Name.Text = "Name:"
        '
        'Grid1
        '
        Me.Grid1.AllowEditing = False
        Me.Grid1.ColumnInfo = "1,0,0,0,0,85,Columns:"
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid1.Rows.Count = 1
        Me.Grid1.Location = New System.Drawing.Point(12, 36)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(356, 214)
        Me.Grid1.TabIndex = 1
        '
        'btn_OK
        '
        Me.btn_OK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_OK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_OK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_OK.Location = New System.Drawing.Point(172, 260)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(95, 28)
        Me.btn_OK.TabIndex = 2
        Me.btn_OK.Text = "OK"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Location = New System.Drawing.Point(273, 260)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Abbrechen.TabIndex = 3
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'frm_EQ_Load
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.btn_OK
        Me.CancelButton = Me.btn_Abbrechen
        Me.ClientSize = New System.Drawing.Size(380, 300)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.lbl_Name)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_EQ_Load"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Equalizer laden"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Name As DevComponents.DotNetBar.LabelX
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
End Class
