<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_iPodImport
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
        Me.lbl_iPod = New DevComponents.DotNetBar.LabelX()
        Me.cbo_iPod = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lbl_Info = New DevComponents.DotNetBar.LabelX()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chk_iTunes = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.btn_Start = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_iPod
        '
        Me.lbl_iPod.BackgroundStyle.Class = ""
        Me.lbl_iPod.Location = New System.Drawing.Point(12, 12)
        Me.lbl_iPod.Name = "lbl_iPod"
        Me.lbl_iPod.Size = New System.Drawing.Size(120, 22)
        Me.lbl_iPod.TabIndex = 0
        Me.lbl_iPod.Text = "iPod:"
        '
        'cbo_iPod
        '
        Me.cbo_iPod.DisplayMember = "Text"
        Me.cbo_iPod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_iPod.FormattingEnabled = True
        Me.cbo_iPod.ItemHeight = 15
        Me.cbo_iPod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbo_iPod.Location = New System.Drawing.Point(136, 12)
        Me.cbo_iPod.Name = "cbo_iPod"
        Me.cbo_iPod.Size = New System.Drawing.Size(412, 22)
        Me.cbo_iPod.TabIndex = 1
        '
        'lbl_Info
        '
        Me.lbl_Info.BackgroundStyle.Class = ""
        Me.lbl_Info.WordWrap = True
        Me.lbl_Info.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Info.Location = New System.Drawing.Point(12, 42)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(536, 40)
        Me.lbl_Info.TabIndex = 2
        Me.lbl_Info.Text = "..."
        '
        'Grid1
        '
        Me.Grid1.AllowEditing = False
        Me.Grid1.ColumnInfo = "3,0,0,0,0,85,Columns:"
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid1.Rows.Count = 1
        Me.Grid1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.Location = New System.Drawing.Point(12, 86)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(536, 176)
        Me.Grid1.TabIndex = 3
        '
        'chk_iTunes
        '
        Me.chk_iTunes.BackgroundStyle.Class = ""
        Me.chk_iTunes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_iTunes.Location = New System.Drawing.Point(12, 268)
        Me.chk_iTunes.Name = "chk_iTunes"
        Me.chk_iTunes.Size = New System.Drawing.Size(536, 24)
        Me.chk_iTunes.TabIndex = 4
        Me.chk_iTunes.Text = "iTunes"
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackgroundStyle.Class = ""
        Me.ProgressBarX1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarX1.Location = New System.Drawing.Point(12, 296)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(536, 20)
        Me.ProgressBarX1.TabIndex = 5
        '
        'lbl_Status
        '
        Me.lbl_Status.BackgroundStyle.Class = ""
        Me.lbl_Status.WordWrap = True
        Me.lbl_Status.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Status.Location = New System.Drawing.Point(12, 320)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(536, 36)
        Me.lbl_Status.TabIndex = 6
        Me.lbl_Status.Text = ""
        '
        'btn_Start
        '
        Me.btn_Start.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Start.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Start.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Start.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Start.Location = New System.Drawing.Point(352, 362)
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.Size = New System.Drawing.Size(95, 28)
        Me.btn_Start.TabIndex = 7
        Me.btn_Start.Text = "Start"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Schliessen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Schliessen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Schliessen.Location = New System.Drawing.Point(453, 362)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Schliessen.TabIndex = 8
        Me.btn_Schliessen.Text = "Schliessen"
        '
        'frm_iPodImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Start)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.chk_iTunes)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.lbl_Info)
        Me.Controls.Add(Me.cbo_iPod)
        Me.Controls.Add(Me.lbl_iPod)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MinimumSize = New System.Drawing.Size(380, 300)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_iPodImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vom iPod importieren"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_iPod As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_iPod As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lbl_Info As DevComponents.DotNetBar.LabelX
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chk_iTunes As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Start As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
