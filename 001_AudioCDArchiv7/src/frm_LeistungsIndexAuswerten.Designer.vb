<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_LeistungsIndexAuswerten
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_LeistungsIndexAuswerten))
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.btn_Reset = New DevComponents.DotNetBar.ButtonX
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmr_Load
        '
        '
        'btn_Reset
        '
        Me.btn_Reset.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Reset.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btn_Reset.FocusCuesEnabled = False
        Me.btn_Reset.Location = New System.Drawing.Point(56, 544)
        Me.btn_Reset.Name = "btn_Reset"
        Me.btn_Reset.Size = New System.Drawing.Size(180, 40)
        Me.btn_Reset.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btn_Reset.TabIndex = 23
        Me.btn_Reset.Text = "Zurücksetzen"
        '
        'Grid1
        '
        Me.Grid1.AllowEditing = False
        Me.Grid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid1.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.Grid1.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid1.Location = New System.Drawing.Point(16, 16)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Rows.DefaultSize = 22
        Me.Grid1.SelectionMode = CType(7, C1.Win.C1FlexGrid.SelectionModeEnum)
        Me.Grid1.Size = New System.Drawing.Size(652, 492)
        Me.Grid1.StyleInfo = resources.GetString("Grid1.StyleInfo")
        Me.Grid1.TabIndex = 24
        Me.Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Location = New System.Drawing.Point(464, 544)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(180, 40)
        Me.ButtonX1.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.TabIndex = 25
        Me.ButtonX1.Text = "Schließen"
        '
        'frm_LeistungsIndexAuswerten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(690, 622)
        Me.Controls.Add(Me.ButtonX1)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.btn_Reset)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_LeistungsIndexAuswerten"
        Me.Text = "Leistungsindex"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents btn_Reset As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
End Class
