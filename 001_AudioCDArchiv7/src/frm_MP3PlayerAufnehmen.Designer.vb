<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_MP3PlayerAufnehmen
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
        Me.lbl_Name = New DevComponents.DotNetBar.LabelX()
        Me.txt_Name = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_Musikordner = New DevComponents.DotNetBar.LabelX()
        Me.txt_Musikordner = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chk_NoFolder = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_NoFileDelete = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lbl_Info
        '
        Me.lbl_Info.BackgroundStyle.Class = ""
        Me.lbl_Info.WordWrap = True
        Me.lbl_Info.Location = New System.Drawing.Point(12, 8)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(436, 40)
        Me.lbl_Info.TabIndex = 0
        Me.lbl_Info.Text = "..."
        '
        'lbl_Name
        '
        Me.lbl_Name.BackgroundStyle.Class = ""
        Me.lbl_Name.Location = New System.Drawing.Point(12, 56)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(140, 22)
        Me.lbl_Name.TabIndex = 1
        Me.lbl_Name.Text = "Name:"
        '
        'txt_Name
        '
        Me.txt_Name.Border.Class = "TextBoxBorder"
        Me.txt_Name.Location = New System.Drawing.Point(156, 56)
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.Size = New System.Drawing.Size(292, 22)
        Me.txt_Name.TabIndex = 2
        '
        'lbl_Musikordner
        '
        Me.lbl_Musikordner.BackgroundStyle.Class = ""
        Me.lbl_Musikordner.Location = New System.Drawing.Point(12, 86)
        Me.lbl_Musikordner.Name = "lbl_Musikordner"
        Me.lbl_Musikordner.Size = New System.Drawing.Size(140, 22)
        Me.lbl_Musikordner.TabIndex = 3
        Me.lbl_Musikordner.Text = "Musikordner:"
        '
        'txt_Musikordner
        '
        Me.txt_Musikordner.Border.Class = "TextBoxBorder"
        Me.txt_Musikordner.Location = New System.Drawing.Point(156, 86)
        Me.txt_Musikordner.Name = "txt_Musikordner"
        Me.txt_Musikordner.Size = New System.Drawing.Size(292, 22)
        Me.txt_Musikordner.TabIndex = 4
        '
        'chk_NoFolder
        '
        Me.chk_NoFolder.BackgroundStyle.Class = ""
        Me.chk_NoFolder.Location = New System.Drawing.Point(12, 116)
        Me.chk_NoFolder.Name = "chk_NoFolder"
        Me.chk_NoFolder.Size = New System.Drawing.Size(436, 24)
        Me.chk_NoFolder.TabIndex = 5
        Me.chk_NoFolder.Text = "NoFolder"
        '
        'chk_NoFileDelete
        '
        Me.chk_NoFileDelete.BackgroundStyle.Class = ""
        Me.chk_NoFileDelete.Location = New System.Drawing.Point(12, 144)
        Me.chk_NoFileDelete.Name = "chk_NoFileDelete"
        Me.chk_NoFileDelete.Size = New System.Drawing.Size(436, 24)
        Me.chk_NoFileDelete.TabIndex = 6
        Me.chk_NoFileDelete.Text = "NoFileDelete"
        '
        'lbl_Status
        '
        Me.lbl_Status.BackgroundStyle.Class = ""
        Me.lbl_Status.Location = New System.Drawing.Point(12, 172)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(436, 22)
        Me.lbl_Status.TabIndex = 7
        Me.lbl_Status.Text = ""
        '
        'btn_OK
        '
        Me.btn_OK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_OK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_OK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_OK.Location = New System.Drawing.Point(252, 210)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(95, 28)
        Me.btn_OK.TabIndex = 8
        Me.btn_OK.Text = "OK"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Abbrechen.Location = New System.Drawing.Point(353, 210)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(95, 28)
        Me.btn_Abbrechen.TabIndex = 9
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'frm_MP3PlayerAufnehmen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.btn_OK
        Me.CancelButton = Me.btn_Abbrechen
        Me.ClientSize = New System.Drawing.Size(460, 250)
        Me.Controls.Add(Me.btn_Abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.chk_NoFileDelete)
        Me.Controls.Add(Me.chk_NoFolder)
        Me.Controls.Add(Me.txt_Musikordner)
        Me.Controls.Add(Me.lbl_Musikordner)
        Me.Controls.Add(Me.txt_Name)
        Me.Controls.Add(Me.lbl_Name)
        Me.Controls.Add(Me.lbl_Info)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_MP3PlayerAufnehmen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MP3-Player aufnehmen"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Info As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Name As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Name As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_Musikordner As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Musikordner As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chk_NoFolder As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_NoFileDelete As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
End Class
