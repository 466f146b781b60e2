<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SortIndexAendern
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
        Me.lbl_RealName = New DevComponents.DotNetBar.LabelX()
        Me.lbl_SortName = New DevComponents.DotNetBar.LabelX()
        Me.txt_SortName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lbl_Name
        '
        Me.lbl_Name.Location = New System.Drawing.Point(12, 14)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(120, 20)
        Me.lbl_Name.TabIndex = 0
        Me.lbl_Name.Text = "Name:"
        '
        'lbl_RealName
        '
        Me.lbl_RealName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_RealName.Location = New System.Drawing.Point(138, 14)
        Me.lbl_RealName.Name = "lbl_RealName"
        Me.lbl_RealName.Size = New System.Drawing.Size(270, 20)
        Me.lbl_RealName.TabIndex = 1
        '
        'lbl_SortName
        '
        Me.lbl_SortName.Location = New System.Drawing.Point(12, 44)
        Me.lbl_SortName.Name = "lbl_SortName"
        Me.lbl_SortName.Size = New System.Drawing.Size(120, 20)
        Me.lbl_SortName.TabIndex = 2
        Me.lbl_SortName.Text = "Einsortieren unter:"
        '
        'txt_SortName
        '
        Me.txt_SortName.Location = New System.Drawing.Point(138, 42)
        Me.txt_SortName.Name = "txt_SortName"
        Me.txt_SortName.Size = New System.Drawing.Size(270, 23)
        Me.txt_SortName.TabIndex = 3
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(220, 80)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(90, 26)
        Me.btn_OK.TabIndex = 4
        Me.btn_OK.Text = "OK"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Location = New System.Drawing.Point(318, 80)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Abbrechen.TabIndex = 5
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'frm_SortIndexAendern
        '
        Me.AcceptButton = Me.btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Abbrechen
        Me.ClientSize = New System.Drawing.Size(420, 118)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.txt_SortName)
        Me.Controls.Add(Me.lbl_SortName)
        Me.Controls.Add(Me.lbl_RealName)
        Me.Controls.Add(Me.lbl_Name)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SortIndexAendern"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sortierindex ändern"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Name As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_RealName As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_SortName As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_SortName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
End Class
