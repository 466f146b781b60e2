<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SortErweitert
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
        Me.lbl_Sort1 = New DevComponents.DotNetBar.LabelX()
        Me.cbo_Sort1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chk_Desc1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_Sort2 = New DevComponents.DotNetBar.LabelX()
        Me.cbo_Sort2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chk_Desc2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_Sort3 = New DevComponents.DotNetBar.LabelX()
        Me.cbo_Sort3 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chk_Desc3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btn_Normal = New DevComponents.DotNetBar.ButtonX()
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lbl_Sort1
        '
        Me.lbl_Sort1.Location = New System.Drawing.Point(12, 14)
        Me.lbl_Sort1.Name = "lbl_Sort1"
        Me.lbl_Sort1.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Sort1.TabIndex = 0
        Me.lbl_Sort1.Text = "Sortieren nach:"
        '
        'cbo_Sort1
        '
        Me.cbo_Sort1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Sort1.Location = New System.Drawing.Point(128, 12)
        Me.cbo_Sort1.Name = "cbo_Sort1"
        Me.cbo_Sort1.Size = New System.Drawing.Size(180, 23)
        Me.cbo_Sort1.TabIndex = 1
        '
        'chk_Desc1
        '
        Me.chk_Desc1.Location = New System.Drawing.Point(318, 12)
        Me.chk_Desc1.Name = "chk_Desc1"
        Me.chk_Desc1.Size = New System.Drawing.Size(110, 23)
        Me.chk_Desc1.TabIndex = 2
        Me.chk_Desc1.Text = "absteigend"
        '
        'lbl_Sort2
        '
        Me.lbl_Sort2.Location = New System.Drawing.Point(12, 46)
        Me.lbl_Sort2.Name = "lbl_Sort2"
        Me.lbl_Sort2.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Sort2.TabIndex = 3
        Me.lbl_Sort2.Text = "danach nach:"
        '
        'cbo_Sort2
        '
        Me.cbo_Sort2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Sort2.Location = New System.Drawing.Point(128, 44)
        Me.cbo_Sort2.Name = "cbo_Sort2"
        Me.cbo_Sort2.Size = New System.Drawing.Size(180, 23)
        Me.cbo_Sort2.TabIndex = 4
        '
        'chk_Desc2
        '
        Me.chk_Desc2.Location = New System.Drawing.Point(318, 44)
        Me.chk_Desc2.Name = "chk_Desc2"
        Me.chk_Desc2.Size = New System.Drawing.Size(110, 23)
        Me.chk_Desc2.TabIndex = 5
        Me.chk_Desc2.Text = "absteigend"
        '
        'lbl_Sort3
        '
        Me.lbl_Sort3.Location = New System.Drawing.Point(12, 78)
        Me.lbl_Sort3.Name = "lbl_Sort3"
        Me.lbl_Sort3.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Sort3.TabIndex = 6
        Me.lbl_Sort3.Text = "danach nach:"
        '
        'cbo_Sort3
        '
        Me.cbo_Sort3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Sort3.Location = New System.Drawing.Point(128, 76)
        Me.cbo_Sort3.Name = "cbo_Sort3"
        Me.cbo_Sort3.Size = New System.Drawing.Size(180, 23)
        Me.cbo_Sort3.TabIndex = 7
        '
        'chk_Desc3
        '
        Me.chk_Desc3.Location = New System.Drawing.Point(318, 76)
        Me.chk_Desc3.Name = "chk_Desc3"
        Me.chk_Desc3.Size = New System.Drawing.Size(110, 23)
        Me.chk_Desc3.TabIndex = 8
        Me.chk_Desc3.Text = "absteigend"
        '
        'btn_Normal
        '
        Me.btn_Normal.Location = New System.Drawing.Point(12, 118)
        Me.btn_Normal.Name = "btn_Normal"
        Me.btn_Normal.Size = New System.Drawing.Size(150, 26)
        Me.btn_Normal.TabIndex = 9
        Me.btn_Normal.Text = "Normale Sortierung"
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(240, 118)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(90, 26)
        Me.btn_OK.TabIndex = 10
        Me.btn_OK.Text = "OK"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Location = New System.Drawing.Point(338, 118)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Abbrechen.TabIndex = 11
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'frm_SortErweitert
        '
        Me.AcceptButton = Me.btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Abbrechen
        Me.ClientSize = New System.Drawing.Size(440, 156)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Normal)
        Me.Controls.Add(Me.chk_Desc3)
        Me.Controls.Add(Me.cbo_Sort3)
        Me.Controls.Add(Me.lbl_Sort3)
        Me.Controls.Add(Me.chk_Desc2)
        Me.Controls.Add(Me.cbo_Sort2)
        Me.Controls.Add(Me.lbl_Sort2)
        Me.Controls.Add(Me.chk_Desc1)
        Me.Controls.Add(Me.cbo_Sort1)
        Me.Controls.Add(Me.lbl_Sort1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SortErweitert"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Erweiterte Sortierung"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Sort1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Sort1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chk_Desc1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lbl_Sort2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Sort2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chk_Desc2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lbl_Sort3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Sort3 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chk_Desc3 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btn_Normal As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
End Class
