<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_HoerprobeSuchen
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
        Me.lbl_Info = New DevComponents.DotNetBar.LabelX()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.btn_Play = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Stopp = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        Me.AudioDjStudio1 = New AudioDjStudio.AudioDjStudio()
        Me.tmr_Probe = New System.Windows.Forms.Timer(Me.components)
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
        'Grid1
        '
        Me.Grid1.AllowEditing = False
        Me.Grid1.ColumnInfo = "4,0,0,0,0,85,Columns:"
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid1.Rows.Count = 1
        Me.Grid1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.Location = New System.Drawing.Point(12, 54)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(536, 200)
        Me.Grid1.TabIndex = 1
        '
        'lbl_Status
        '
        Me.lbl_Status.BackgroundStyle.Class = ""
        Me.lbl_Status.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Status.Location = New System.Drawing.Point(12, 260)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(536, 22)
        Me.lbl_Status.TabIndex = 2
        Me.lbl_Status.Text = ""
        '
        'btn_Play
        '
        Me.btn_Play.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Play.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Play.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Play.Location = New System.Drawing.Point(251, 290)
        Me.btn_Play.Name = "btn_Play"
        Me.btn_Play.Size = New System.Drawing.Size(95, 28)
        Me.btn_Play.TabIndex = 3
        Me.btn_Play.Text = "Anhoeren"
        '
        'btn_Stopp
        '
        Me.btn_Stopp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Stopp.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Stopp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Stopp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Stopp.Location = New System.Drawing.Point(352, 290)
        Me.btn_Stopp.Name = "btn_Stopp"
        Me.btn_Stopp.Size = New System.Drawing.Size(95, 28)
        Me.btn_Stopp.TabIndex = 4
        Me.btn_Stopp.Text = "Stopp"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Schliessen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Schliessen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Schliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Schliessen.Location = New System.Drawing.Point(453, 290)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Schliessen.TabIndex = 5
        Me.btn_Schliessen.Text = "Schliessen"
        '
        'AudioDjStudio1
        '
        Me.AudioDjStudio1.Location = New System.Drawing.Point(0, 0)
        Me.AudioDjStudio1.Name = "AudioDjStudio1"
        Me.AudioDjStudio1.Size = New System.Drawing.Size(48, 48)
        Me.AudioDjStudio1.Visible = False
        '
        'tmr_Probe
        '
        Me.tmr_Probe.Interval = 250
        '
        'frm_HoerprobeSuchen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 330)
        Me.Controls.Add(Me.AudioDjStudio1)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Stopp)
        Me.Controls.Add(Me.btn_Play)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.lbl_Info)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MinimumSize = New System.Drawing.Size(380, 265)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_HoerprobeSuchen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hörprobe"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Info As DevComponents.DotNetBar.LabelX
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Play As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Stopp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents AudioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents tmr_Probe As System.Windows.Forms.Timer
End Class
