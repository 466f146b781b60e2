Imports System.IO

Partial Public Class frm_Import
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Brings a music file that lay in the folder of the old archive into the music folder of this
    ''' program (CUsettings.StandardMusikpfad), named by the folder and file name templates of the
    ''' settings with the tags from the old archive, as ACADatenbank.Voller_Neuer_Ordner_Und_
    ''' Dateiname_von_Datei does from a file's tags. The file is copied, so the old archive stays
    ''' as it was. Returns the new path, or "" when the file could not be copied.
    ''' </summary>
    Private Function MusikdateiWiederherstellen(ByVal Quelldatei As String, ByVal Album As String, ByVal Artist As String, ByVal Titel As String, ByVal TrackNr As Integer) As String
        Try
            Dim newFolder As String = WP.Erstelle_Neuen_Ordnernamen(CUsettings.StandardMusikpfad, CUsettings.MusikOrdnername, Album, Artist, "")
            Dim ar() As String = Split(Quelldatei, ".")
            Dim Ext As String = Trim(LCase(ar(UBound(ar))))

            ' German placeholders of the template are mapped to the English ones first.
            Dim neuerDateiname As String = Trim(LCase(CUsettings.MusikDateiname))
            neuerDateiname = Replace(neuerDateiname, "<interpret>", "<artist>")
            neuerDateiname = Replace(neuerDateiname, "<spur>", "<track>")
            neuerDateiname = Replace(neuerDateiname, "<titel>", "<title>")
            neuerDateiname = Replace(neuerDateiname, "<jahr>", "<year>")
            neuerDateiname = Replace(neuerDateiname, "<track>", Format(TrackNr, "##00"))
            neuerDateiname = Replace(neuerDateiname, "<artist>", WP.SortierIndex_fuer_Artist(Trim(Artist)))
            neuerDateiname = Replace(neuerDateiname, "<album>", Trim(Album))
            neuerDateiname = Replace(neuerDateiname, "<title>", Trim(Titel))
            ' The old archive kept no year for a track.
            neuerDateiname = Replace(neuerDateiname, "<year>", "00")
            neuerDateiname = GBFF.ErstellDateiname(neuerDateiname, 105, False, False, True)

            neuerDateiname = newFolder & neuerDateiname
            newFolder = GBFF.FolderNameFromFilename(neuerDateiname)
            If Strings.Right(newFolder, 1) <> "\" Then newFolder &= "\"
            Dim Ziel As String = newFolder & GBFF.FilenameOnly(neuerDateiname, False)

            ' A name that is taken gets " (1)" to " (9999)" before the extension.
            If File.Exists(Ziel & "." & Ext) Then
                For i As Integer = 1 To 9999
                    If File.Exists(Ziel & " (" & Format(i, "###0") & ")." & Ext) = False Then
                        Ziel &= " (" & Format(i, "###0") & ")"
                        Exit For
                    End If
                Next
            End If
            Ziel &= "." & Ext

            GBFF.MakeDir(newFolder)
            File.Copy(Quelldatei, Ziel, False)
            Return Ziel
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The texts of the import wizard. The language table has no numbers for them, so the designer
    ''' keeps the German texts and the English ones are set here.
    ''' </summary>
    Private Sub setLangTexte()
        If LangString = "de" Then Exit Sub
        Me.Text = "Import from older versions of Audio-CD-Archiv"
        With Wizard1
            .BackButtonText = "< Back"
            .NextButtonText = "Next >"
            .FinishButtonText = "Finish"
            .CancelButtonText = "Cancel"
            .HelpButtonText = "Help"
        End With
        WizardPage1_willkommen.PageTitle = "Database import from an older version"
        WizardPage1_willkommen.PageDescription = "Choose the version you want to import from, then click Next."
        WizardPage2_6direkt.PageTitle = "Database import from an existing Audio-CD-Archiv 6.x database"
        WizardPage2_6direkt.PageDescription = "Choose the database of your Audio-CD-Archiv 6.x installation."
        WizardPage3_6backup.PageTitle = "Database import from an Audio-CD-Archiv 6.x backup"
        WizardPage3_6backup.PageDescription = "Choose the Audio-CD-Archiv 6.x backup you want to import."
        WizardPage4_6import.PageTitle = "The Audio-CD-Archiv 6.x database is being imported"
        WizardPage4_6import.PageDescription = "Your Audio-CD-Archiv 6.x database is being imported, please wait a moment..."
        WizardPage5_5direkt.PageTitle = "Database import from an existing Audio-CD-Archiv 5.x database"
        WizardPage5_5direkt.PageDescription = "Choose the database of your Audio-CD-Archiv 5.x installation."
        WizardPage6_5backup.PageTitle = "Database import from an Audio-CD-Archiv 5.x backup"
        WizardPage6_5backup.PageDescription = "Choose the Audio-CD-Archiv 5.x backup you want to import."
        WizardPage7_5import.PageTitle = "The Audio-CD-Archiv 5.x database is being imported"
        WizardPage7_5import.PageDescription = "Your Audio-CD-Archiv 5.x database is being imported, please wait a moment..."
        WizardPage8_fertig.PageTitle = "Database import finished"
        WizardPage8_fertig.PageDescription = "The database import is finished. Audio-CD-Archiv v7 now restarts."
        LabelX1.Text = "Import from Audio-CD-Archiv 6.x"
        LabelX2.Text = "Import from Audio-CD-Archiv 5.x"
        chk_6direkt.Text = "Import from an existing database"
        chk_5direkt.Text = "Import from an existing database"
        chk_6backup.Text = "Import from a backup"
        chk_5backup.Text = "Import from a backup"
        LabelX4.Text = "Choose the Audio-CD-Archiv 6.0 database file you want to import:"
        LabelX5.Text = "Choose the Audio-CD-Archiv 6.0 backup file you want to import:"
        LabelX6.Text = "Choose the Audio-CD-Archiv 5.0 database file you want to import:"
        LabelX7.Text = "Choose the Audio-CD-Archiv 5.x backup file you want to import:"
        txt_ACA6DB.ButtonCustom.Text = "Browse..."
        txt_ACA6Backup.ButtonCustom.Text = "Browse..."
        txt_ACA5DB.ButtonCustom.Text = "Browse..."
        txt_ACA5Backup.ButtonCustom.Text = "Browse..."
        ProgressBar_Restore5Backupfiles.Text = "Unpacking music files..."
        LabelX8.Text = "Import finished!"
        LabelX3.Text = "Audio-CD-Archiv v7 now restarts so that all changes take effect."
    End Sub

    Private Sub frm_Import_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        ' Keeps the dialog on screen after it is moved.
        WP.FormEnsureVisible(Me)
    End Sub


End Class
