<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_FreedbErneut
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
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.lbl_Treffer = New DevComponents.DotNetBar.LabelX()
        Me.cbo_Treffer = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.tmr_Freedb = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Status
        '
        Me.lbl_Status.Location = New System.Drawing.Point(12, 8)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(516, 22)
        Me.lbl_Status.TabIndex = 0
        '
        'lbl_Treffer
        '
        Me.lbl_Treffer.Location = New System.Drawing.Point(12, 38)
        Me.lbl_Treffer.Name = "lbl_Treffer"
        Me.lbl_Treffer.Size = New System.Drawing.Size(120, 20)
        Me.lbl_Treffer.TabIndex = 1
        Me.lbl_Treffer.Text = "Gefundene Einträge:"
        '
        'cbo_Treffer
        '
        Me.cbo_Treffer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Treffer.Location = New System.Drawing.Point(138, 36)
        Me.cbo_Treffer.Name = "cbo_Treffer"
        Me.cbo_Treffer.Size = New System.Drawing.Size(390, 23)
        Me.cbo_Treffer.TabIndex = 2
        '
        'Grid1
        '
        Me.Grid1.AllowEditing = False
        Me.Grid1.Location = New System.Drawing.Point(12, 68)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(516, 250)
        Me.Grid1.TabIndex = 3
        '
        'btn_OK
        '
        Me.btn_OK.Enabled = False
        Me.btn_OK.Location = New System.Drawing.Point(338, 328)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(90, 26)
        Me.btn_OK.TabIndex = 4
        Me.btn_OK.Text = "Übernehmen"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Location = New System.Drawing.Point(438, 328)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Abbrechen.TabIndex = 5
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'tmr_Freedb
        '
        Me.tmr_Freedb.Interval = 300
        '
        'frm_FreedbErneut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Abbrechen
        Me.ClientSize = New System.Drawing.Size(540, 366)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.cbo_Treffer)
        Me.Controls.Add(Me.lbl_Treffer)
        Me.Controls.Add(Me.lbl_Status)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_FreedbErneut"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CD erneut bei freedb suchen"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Treffer As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Treffer As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tmr_Freedb As System.Windows.Forms.Timer
End Class
