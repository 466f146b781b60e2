<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_RestoreSelect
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
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.ListView1 = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.col_Datei = New System.Windows.Forms.ColumnHeader()
        Me.col_Datum = New System.Windows.Forms.ColumnHeader()
        Me.col_Groesse = New System.Windows.Forms.ColumnHeader()
        Me.btn_AndereDatei = New DevComponents.DotNetBar.ButtonX()
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'LabelX1
        '
        Me.LabelX1.Location = New System.Drawing.Point(12, 12)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(496, 20)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Wählen Sie die Sicherung, die wiederhergestellt werden soll:"
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_Datei, Me.col_Datum, Me.col_Groesse})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(12, 38)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(496, 200)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'col_Datei
        '
        Me.col_Datei.Text = "Sicherung"
        Me.col_Datei.Width = 270
        '
        'col_Datum
        '
        Me.col_Datum.Text = "Datum"
        Me.col_Datum.Width = 130
        '
        'col_Groesse
        '
        Me.col_Groesse.Text = "Größe"
        Me.col_Groesse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.col_Groesse.Width = 80
        '
        'btn_AndereDatei
        '
        Me.btn_AndereDatei.Location = New System.Drawing.Point(12, 248)
        Me.btn_AndereDatei.Name = "btn_AndereDatei"
        Me.btn_AndereDatei.Size = New System.Drawing.Size(120, 26)
        Me.btn_AndereDatei.TabIndex = 2
        Me.btn_AndereDatei.Text = "Andere Datei..."
        '
        'btn_OK
        '
        Me.btn_OK.Enabled = False
        Me.btn_OK.Location = New System.Drawing.Point(298, 248)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(110, 26)
        Me.btn_OK.TabIndex = 3
        Me.btn_OK.Text = "Wiederherstellen"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Location = New System.Drawing.Point(418, 248)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Abbrechen.TabIndex = 4
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'frm_RestoreSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Abbrechen
        Me.ClientSize = New System.Drawing.Size(520, 286)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_AndereDatei)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.LabelX1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_RestoreSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sicherung wiederherstellen"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ListView1 As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents col_Datei As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Datum As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Groesse As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_AndereDatei As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
End Class
