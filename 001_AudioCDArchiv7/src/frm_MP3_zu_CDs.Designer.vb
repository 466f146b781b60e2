<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_MP3_zu_CDs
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
        Me.lbl_Kategorie = New DevComponents.DotNetBar.LabelX()
        Me.cbo_Kategorie = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.btn_Start = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Info
        '
        Me.lbl_Info.BackgroundStyle.Class = ""
        Me.lbl_Info.WordWrap = True
        Me.lbl_Info.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Info.Location = New System.Drawing.Point(12, 8)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(536, 40)
        Me.lbl_Info.TabIndex = 0
        Me.lbl_Info.Text = "..."
        '
        'lbl_Kategorie
        '
        Me.lbl_Kategorie.BackgroundStyle.Class = ""
        Me.lbl_Kategorie.Location = New System.Drawing.Point(12, 54)
        Me.lbl_Kategorie.Name = "lbl_Kategorie"
        Me.lbl_Kategorie.Size = New System.Drawing.Size(120, 22)
        Me.lbl_Kategorie.TabIndex = 1
        Me.lbl_Kategorie.Text = "Kategorie:"
        '
        'cbo_Kategorie
        '
        Me.cbo_Kategorie.DisplayMember = "Text"
        Me.cbo_Kategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Kategorie.FormattingEnabled = True
        Me.cbo_Kategorie.ItemHeight = 15
        Me.cbo_Kategorie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbo_Kategorie.Location = New System.Drawing.Point(136, 54)
        Me.cbo_Kategorie.Name = "cbo_Kategorie"
        Me.cbo_Kategorie.Size = New System.Drawing.Size(412, 22)
        Me.cbo_Kategorie.TabIndex = 2
        '
        'Grid1
        '
        Me.Grid1.AllowEditing = False
        Me.Grid1.ColumnInfo = "3,0,0,0,0,85,Columns:"
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid1.Rows.Count = 1
        Me.Grid1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.Location = New System.Drawing.Point(12, 84)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(536, 220)
        Me.Grid1.TabIndex = 3
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackgroundStyle.Class = ""
        Me.ProgressBarX1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarX1.Location = New System.Drawing.Point(12, 312)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(536, 20)
        Me.ProgressBarX1.TabIndex = 4
        '
        'lbl_Status
        '
        Me.lbl_Status.BackgroundStyle.Class = ""
        Me.lbl_Status.WordWrap = True
        Me.lbl_Status.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Status.Location = New System.Drawing.Point(12, 338)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(536, 36)
        Me.lbl_Status.TabIndex = 5
        Me.lbl_Status.Text = ""
        '
        'btn_Start
        '
        Me.btn_Start.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Start.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Start.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Start.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Start.Location = New System.Drawing.Point(352, 382)
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.Size = New System.Drawing.Size(95, 28)
        Me.btn_Start.TabIndex = 6
        Me.btn_Start.Text = "Start"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Schliessen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Schliessen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Schliessen.Location = New System.Drawing.Point(453, 382)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Schliessen.TabIndex = 7
        Me.btn_Schliessen.Text = "Schliessen"
        '
        'frm_MP3_zu_CDs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 420)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Start)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.cbo_Kategorie)
        Me.Controls.Add(Me.lbl_Kategorie)
        Me.Controls.Add(Me.lbl_Info)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MinimumSize = New System.Drawing.Size(380, 310)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_MP3_zu_CDs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CDs erstellen"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Info As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Kategorie As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Kategorie As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Start As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
