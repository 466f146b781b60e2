<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_MP3CDarchivieren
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
        Me.lbl_Ordner = New DevComponents.DotNetBar.LabelX()
        Me.txt_Ordner = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btn_Einlesen = New DevComponents.DotNetBar.ButtonX()
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX()
        Me.lbl_Artist = New DevComponents.DotNetBar.LabelX()
        Me.txt_Artist = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_Album = New DevComponents.DotNetBar.LabelX()
        Me.txt_Album = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_Genre = New DevComponents.DotNetBar.LabelX()
        Me.txt_Genre = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_Jahr = New DevComponents.DotNetBar.LabelX()
        Me.txt_Jahr = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_Kategorie = New DevComponents.DotNetBar.LabelX()
        Me.cbo_Kategorie = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btn_Uebernehmen = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Ordner
        '
        Me.lbl_Ordner.Location = New System.Drawing.Point(12, 10)
        Me.lbl_Ordner.Name = "lbl_Ordner"
        Me.lbl_Ordner.Size = New System.Drawing.Size(596, 20)
        Me.lbl_Ordner.TabIndex = 0
        Me.lbl_Ordner.Text = "Laufwerk oder Ordner der MP3-CD:"
        '
        'txt_Ordner
        '
        Me.txt_Ordner.ButtonCustom.Visible = True
        Me.txt_Ordner.Location = New System.Drawing.Point(12, 32)
        Me.txt_Ordner.Name = "txt_Ordner"
        Me.txt_Ordner.Size = New System.Drawing.Size(486, 23)
        Me.txt_Ordner.TabIndex = 1
        '
        'btn_Einlesen
        '
        Me.btn_Einlesen.Location = New System.Drawing.Point(508, 31)
        Me.btn_Einlesen.Name = "btn_Einlesen"
        Me.btn_Einlesen.Size = New System.Drawing.Size(100, 25)
        Me.btn_Einlesen.TabIndex = 2
        Me.btn_Einlesen.Text = "Einlesen"
        '
        'lbl_Status
        '
        Me.lbl_Status.Location = New System.Drawing.Point(12, 62)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(596, 20)
        Me.lbl_Status.TabIndex = 3
        '
        'lbl_Artist
        '
        Me.lbl_Artist.Location = New System.Drawing.Point(12, 92)
        Me.lbl_Artist.Name = "lbl_Artist"
        Me.lbl_Artist.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Artist.TabIndex = 4
        Me.lbl_Artist.Text = "Interpret:"
        '
        'txt_Artist
        '
        Me.txt_Artist.Location = New System.Drawing.Point(128, 90)
        Me.txt_Artist.Name = "txt_Artist"
        Me.txt_Artist.Size = New System.Drawing.Size(480, 23)
        Me.txt_Artist.TabIndex = 5
        '
        'lbl_Album
        '
        Me.lbl_Album.Location = New System.Drawing.Point(12, 120)
        Me.lbl_Album.Name = "lbl_Album"
        Me.lbl_Album.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Album.TabIndex = 6
        Me.lbl_Album.Text = "Album:"
        '
        'txt_Album
        '
        Me.txt_Album.Location = New System.Drawing.Point(128, 118)
        Me.txt_Album.Name = "txt_Album"
        Me.txt_Album.Size = New System.Drawing.Size(480, 23)
        Me.txt_Album.TabIndex = 7
        '
        'lbl_Genre
        '
        Me.lbl_Genre.Location = New System.Drawing.Point(12, 148)
        Me.lbl_Genre.Name = "lbl_Genre"
        Me.lbl_Genre.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Genre.TabIndex = 8
        Me.lbl_Genre.Text = "Genre:"
        '
        'txt_Genre
        '
        Me.txt_Genre.Location = New System.Drawing.Point(128, 146)
        Me.txt_Genre.Name = "txt_Genre"
        Me.txt_Genre.Size = New System.Drawing.Size(200, 23)
        Me.txt_Genre.TabIndex = 9
        '
        'lbl_Jahr
        '
        Me.lbl_Jahr.Location = New System.Drawing.Point(348, 148)
        Me.lbl_Jahr.Name = "lbl_Jahr"
        Me.lbl_Jahr.Size = New System.Drawing.Size(80, 20)
        Me.lbl_Jahr.TabIndex = 10
        Me.lbl_Jahr.Text = "Jahr:"
        '
        'txt_Jahr
        '
        Me.txt_Jahr.Location = New System.Drawing.Point(434, 146)
        Me.txt_Jahr.MaxLength = 4
        Me.txt_Jahr.Name = "txt_Jahr"
        Me.txt_Jahr.Size = New System.Drawing.Size(70, 23)
        Me.txt_Jahr.TabIndex = 11
        '
        'lbl_Kategorie
        '
        Me.lbl_Kategorie.Location = New System.Drawing.Point(12, 176)
        Me.lbl_Kategorie.Name = "lbl_Kategorie"
        Me.lbl_Kategorie.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Kategorie.TabIndex = 12
        Me.lbl_Kategorie.Text = "Kategorie:"
        '
        'cbo_Kategorie
        '
        Me.cbo_Kategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Kategorie.Location = New System.Drawing.Point(128, 174)
        Me.cbo_Kategorie.Name = "cbo_Kategorie"
        Me.cbo_Kategorie.Size = New System.Drawing.Size(300, 23)
        Me.cbo_Kategorie.TabIndex = 13
        '
        'Grid1
        '
        Me.Grid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.Location = New System.Drawing.Point(12, 208)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(596, 228)
        Me.Grid1.TabIndex = 14
        '
        'btn_Uebernehmen
        '
        Me.btn_Uebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Uebernehmen.Enabled = False
        Me.btn_Uebernehmen.Location = New System.Drawing.Point(368, 446)
        Me.btn_Uebernehmen.Name = "btn_Uebernehmen"
        Me.btn_Uebernehmen.Size = New System.Drawing.Size(140, 26)
        Me.btn_Uebernehmen.TabIndex = 15
        Me.btn_Uebernehmen.Text = "Ins Archiv übernehmen"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Schliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Schliessen.Location = New System.Drawing.Point(518, 446)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Schliessen.TabIndex = 16
        Me.btn_Schliessen.Text = "Schließen"
        '
        'frm_MP3CDarchivieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Schliessen
        Me.ClientSize = New System.Drawing.Size(620, 484)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Uebernehmen)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.cbo_Kategorie)
        Me.Controls.Add(Me.lbl_Kategorie)
        Me.Controls.Add(Me.txt_Jahr)
        Me.Controls.Add(Me.lbl_Jahr)
        Me.Controls.Add(Me.txt_Genre)
        Me.Controls.Add(Me.lbl_Genre)
        Me.Controls.Add(Me.txt_Album)
        Me.Controls.Add(Me.lbl_Album)
        Me.Controls.Add(Me.txt_Artist)
        Me.Controls.Add(Me.lbl_Artist)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.btn_Einlesen)
        Me.Controls.Add(Me.txt_Ordner)
        Me.Controls.Add(Me.lbl_Ordner)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(560, 400)
        Me.Name = "frm_MP3CDarchivieren"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MP3-CD archivieren"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Ordner As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Ordner As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btn_Einlesen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Artist As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Artist As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_Album As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Album As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_Genre As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Genre As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_Jahr As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Jahr As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_Kategorie As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Kategorie As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btn_Uebernehmen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
End Class
