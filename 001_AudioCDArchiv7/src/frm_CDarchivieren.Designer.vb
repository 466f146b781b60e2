<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CDarchivieren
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
        Me.btn_Freedb = New DevComponents.DotNetBar.ButtonX()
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
        Me.btn_Einlesen = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Abspielen = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Stopp = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Uebernehmen = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Schliessen = New DevComponents.DotNetBar.ButtonX()
        Me.AudioDjStudio1 = New AudioDjStudio.AudioDjStudio()
        Me.AudioDjStudio2 = New AudioDjStudio.AudioDjStudio()
        Me.tmr_Freedb = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Einlesen = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Status
        '
        Me.lbl_Status.Location = New System.Drawing.Point(12, 8)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(596, 22)
        Me.lbl_Status.TabIndex = 0
        '
        'lbl_Treffer
        '
        Me.lbl_Treffer.Location = New System.Drawing.Point(12, 38)
        Me.lbl_Treffer.Name = "lbl_Treffer"
        Me.lbl_Treffer.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Treffer.TabIndex = 1
        Me.lbl_Treffer.Text = "Gefundene Einträge:"
        '
        'cbo_Treffer
        '
        Me.cbo_Treffer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Treffer.Location = New System.Drawing.Point(128, 36)
        Me.cbo_Treffer.Name = "cbo_Treffer"
        Me.cbo_Treffer.Size = New System.Drawing.Size(330, 23)
        Me.cbo_Treffer.TabIndex = 2
        '
        'btn_Freedb
        '
        Me.btn_Freedb.Location = New System.Drawing.Point(468, 35)
        Me.btn_Freedb.Name = "btn_Freedb"
        Me.btn_Freedb.Size = New System.Drawing.Size(140, 25)
        Me.btn_Freedb.TabIndex = 3
        Me.btn_Freedb.Text = "Im Internet suchen"
        '
        'lbl_Artist
        '
        Me.lbl_Artist.Location = New System.Drawing.Point(12, 70)
        Me.lbl_Artist.Name = "lbl_Artist"
        Me.lbl_Artist.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Artist.TabIndex = 4
        Me.lbl_Artist.Text = "Interpret:"
        '
        'txt_Artist
        '
        Me.txt_Artist.Location = New System.Drawing.Point(128, 68)
        Me.txt_Artist.Name = "txt_Artist"
        Me.txt_Artist.Size = New System.Drawing.Size(480, 23)
        Me.txt_Artist.TabIndex = 5
        '
        'lbl_Album
        '
        Me.lbl_Album.Location = New System.Drawing.Point(12, 98)
        Me.lbl_Album.Name = "lbl_Album"
        Me.lbl_Album.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Album.TabIndex = 6
        Me.lbl_Album.Text = "Album:"
        '
        'txt_Album
        '
        Me.txt_Album.Location = New System.Drawing.Point(128, 96)
        Me.txt_Album.Name = "txt_Album"
        Me.txt_Album.Size = New System.Drawing.Size(480, 23)
        Me.txt_Album.TabIndex = 7
        '
        'lbl_Genre
        '
        Me.lbl_Genre.Location = New System.Drawing.Point(12, 126)
        Me.lbl_Genre.Name = "lbl_Genre"
        Me.lbl_Genre.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Genre.TabIndex = 8
        Me.lbl_Genre.Text = "Genre:"
        '
        'txt_Genre
        '
        Me.txt_Genre.Location = New System.Drawing.Point(128, 124)
        Me.txt_Genre.Name = "txt_Genre"
        Me.txt_Genre.Size = New System.Drawing.Size(200, 23)
        Me.txt_Genre.TabIndex = 9
        '
        'lbl_Jahr
        '
        Me.lbl_Jahr.Location = New System.Drawing.Point(348, 126)
        Me.lbl_Jahr.Name = "lbl_Jahr"
        Me.lbl_Jahr.Size = New System.Drawing.Size(80, 20)
        Me.lbl_Jahr.TabIndex = 10
        Me.lbl_Jahr.Text = "Jahr:"
        '
        'txt_Jahr
        '
        Me.txt_Jahr.Location = New System.Drawing.Point(434, 124)
        Me.txt_Jahr.MaxLength = 4
        Me.txt_Jahr.Name = "txt_Jahr"
        Me.txt_Jahr.Size = New System.Drawing.Size(70, 23)
        Me.txt_Jahr.TabIndex = 11
        '
        'lbl_Kategorie
        '
        Me.lbl_Kategorie.Location = New System.Drawing.Point(12, 154)
        Me.lbl_Kategorie.Name = "lbl_Kategorie"
        Me.lbl_Kategorie.Size = New System.Drawing.Size(110, 20)
        Me.lbl_Kategorie.TabIndex = 12
        Me.lbl_Kategorie.Text = "Kategorie:"
        '
        'cbo_Kategorie
        '
        Me.cbo_Kategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Kategorie.Location = New System.Drawing.Point(128, 152)
        Me.cbo_Kategorie.Name = "cbo_Kategorie"
        Me.cbo_Kategorie.Size = New System.Drawing.Size(300, 23)
        Me.cbo_Kategorie.TabIndex = 13
        '
        'Grid1
        '
        Me.Grid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.Location = New System.Drawing.Point(12, 186)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(596, 250)
        Me.Grid1.TabIndex = 14
        '
        'btn_Einlesen
        '
        Me.btn_Einlesen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Einlesen.Location = New System.Drawing.Point(12, 446)
        Me.btn_Einlesen.Name = "btn_Einlesen"
        Me.btn_Einlesen.Size = New System.Drawing.Size(100, 26)
        Me.btn_Einlesen.TabIndex = 15
        Me.btn_Einlesen.Text = "CD einlesen"
        '
        'btn_Abspielen
        '
        Me.btn_Abspielen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Abspielen.Location = New System.Drawing.Point(120, 446)
        Me.btn_Abspielen.Name = "btn_Abspielen"
        Me.btn_Abspielen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Abspielen.TabIndex = 16
        Me.btn_Abspielen.Text = "Anhören"
        '
        'btn_Stopp
        '
        Me.btn_Stopp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Stopp.Location = New System.Drawing.Point(218, 446)
        Me.btn_Stopp.Name = "btn_Stopp"
        Me.btn_Stopp.Size = New System.Drawing.Size(70, 26)
        Me.btn_Stopp.TabIndex = 17
        Me.btn_Stopp.Text = "Stopp"
        '
        'btn_Uebernehmen
        '
        Me.btn_Uebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Uebernehmen.Location = New System.Drawing.Point(368, 446)
        Me.btn_Uebernehmen.Name = "btn_Uebernehmen"
        Me.btn_Uebernehmen.Size = New System.Drawing.Size(140, 26)
        Me.btn_Uebernehmen.TabIndex = 18
        Me.btn_Uebernehmen.Text = "Ins Archiv übernehmen"
        '
        'btn_Schliessen
        '
        Me.btn_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Schliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Schliessen.Location = New System.Drawing.Point(518, 446)
        Me.btn_Schliessen.Name = "btn_Schliessen"
        Me.btn_Schliessen.Size = New System.Drawing.Size(90, 26)
        Me.btn_Schliessen.TabIndex = 19
        Me.btn_Schliessen.Text = "Schließen"
        '
        'AudioDjStudio1
        '
        Me.AudioDjStudio1.Location = New System.Drawing.Point(560, 0)
        Me.AudioDjStudio1.Name = "AudioDjStudio1"
        Me.AudioDjStudio1.Size = New System.Drawing.Size(1, 1)
        Me.AudioDjStudio1.TabIndex = 20
        Me.AudioDjStudio1.Visible = False
        '
        'AudioDjStudio2
        '
        Me.AudioDjStudio2.Location = New System.Drawing.Point(580, 0)
        Me.AudioDjStudio2.Name = "AudioDjStudio2"
        Me.AudioDjStudio2.Size = New System.Drawing.Size(1, 1)
        Me.AudioDjStudio2.TabIndex = 21
        Me.AudioDjStudio2.Visible = False
        '
        'tmr_Freedb
        '
        Me.tmr_Freedb.Interval = 300
        '
        'tmr_Einlesen
        '
        Me.tmr_Einlesen.Interval = 500
        '
        'frm_CDarchivieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Schliessen
        Me.ClientSize = New System.Drawing.Size(620, 484)
        Me.Controls.Add(Me.AudioDjStudio2)
        Me.Controls.Add(Me.AudioDjStudio1)
        Me.Controls.Add(Me.btn_Schliessen)
        Me.Controls.Add(Me.btn_Uebernehmen)
        Me.Controls.Add(Me.btn_Stopp)
        Me.Controls.Add(Me.btn_Abspielen)
        Me.Controls.Add(Me.btn_Einlesen)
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
        Me.Controls.Add(Me.btn_Freedb)
        Me.Controls.Add(Me.cbo_Treffer)
        Me.Controls.Add(Me.lbl_Treffer)
        Me.Controls.Add(Me.lbl_Status)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(560, 400)
        Me.Name = "frm_CDarchivieren"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Audio-CD archivieren"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Status As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Treffer As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Treffer As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btn_Freedb As DevComponents.DotNetBar.ButtonX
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
    Friend WithEvents btn_Einlesen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Abspielen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Stopp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Uebernehmen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Schliessen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents AudioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents AudioDjStudio2 As AudioDjStudio.AudioDjStudio
    Friend WithEvents tmr_Freedb As System.Windows.Forms.Timer
    Friend WithEvents tmr_Einlesen As System.Windows.Forms.Timer
End Class
