Imports System.IO

Partial Public Class frm_MP3Export
    Inherits DevComponents.DotNetBar.Office2007Form

    ' The end of each export, after the burn dialog's handlers (frm_Brennen.AudioKonverter.vb), adapted: the
    ' file written to the session folder gets the tags of its entry and is moved into the chosen
    ' folder under the folder and file name templates of the export settings.

    Private Sub frm_MP3Export_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        WP.FormEnsureVisible(Me)
    End Sub

    ' The last page ("Export beendet"), as the import wizard's last page: only Finish is left.
    Private Sub WizardPage4_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage4.AfterPageDisplayed
        With WizardPage4
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
            .NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
            .CancelButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
        End With

        If CUsettings.NoCompleteSound = False Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If
    End Sub

    Private Sub AudioSoundRecorder1_SoundExportPerc(ByVal sender As Object, ByVal e As AudioSoundRecorder.SoundExportPercEventArgs) Handles AudioSoundRecorder1.SoundExportPerc
        exportPercent = e.nPercentage
    End Sub

    Private Sub AudioSoundRecorder1_SoundExportDone(ByVal sender As Object, ByVal e As AudioSoundRecorder.SoundExportDoneEventArgs) Handles AudioSoundRecorder1.SoundExportDone
        ' Entry fields: FileID, Source, Album, *, Artist, Title, Track, *, Genre, Year, Comment,
        ' Lyric, Composer, Conductor, Orchestra.
        Dim t() As String = Split(CStr(Arr_Export(currentIndex)), "¦")
        If UBound(t) < 14 Then ReDim Preserve t(14)

        ' The output of a failed export is removed (a whole short title can be under 100 KB).
        If File.Exists(ExportFilename) AndAlso Not e.bResult Then
            Try
                File.Delete(ExportFilename)
            Catch ex As Exception
            End Try
        End If

        If File.Exists(ExportFilename) Then
            Try
                ExportDatei_Taggen(ExportFilename, t)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            Try
                Dim Ziel As String = ExportZielDateiname(t)
                GBFF.MakeDir(GBFF.FolderNameFromFilename(Ziel))
                File.Move(ExportFilename, Ziel)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If

        ' The entry is done; the converter tick then starts the next one. The flags are set last,
        ' because the tick moves on as soon as both percentages are 100 and both flags are off.
        Arr_Export(currentIndex) = "*"
        exportPercent = 100
        istExport = False
    End Sub

    ''' <summary>
    ''' Writes the tags of the entry and, for MP3, the cover of the source into the exported file.
    ''' </summary>
    Private Sub ExportDatei_Taggen(ByVal Datei As String, ByVal t() As String)
        If mod_iTunes.AGenie Is Nothing Then
            mod_iTunes.AGenie = New AudioGenie2
            mod_iTunes.AGenie.DisablePopupKey("YOUR_AUDIOGENIE_KEY")
        End If
        Dim nTrack As Integer = CInt(Val(t(6)))
        Dim nJahr As Integer = CInt(Val(t(9)))
        With mod_iTunes.AGenie
            .AUDIOAnalyzeFile(Datei)
            .AUDIOAlbum = t(2)
            .AUDIOArtist = t(4)
            .AUDIOTitle = t(5)
            .AUDIOGenre = t(8)
            .AUDIOComment = t(10)
            ' Track numbers outside 1..99 and years outside 1..2499 leave those tags unchanged.
            If nTrack > 0 And nTrack < 100 Then .AUDIOTrack = Format(nTrack, "#0")
            If nJahr > 0 And nJahr < 2500 Then .AUDIOYear = Format(nJahr, "")
            .AUDIOSaveChanges()

            If RippExtension = "mp3" Then
                Dim CoverCacheString As String = sTemp & Guid.NewGuid.ToString & ".jpg"
                WP_Module1.WP.Erstell_150erCoverCacheBild(t(1), CoverCacheString, If(nTrack <> 0, True, False), True)
                If File.Exists(CoverCacheString) Then
                    .ID3V2SetPicture(CoverCacheString, "Cover", 1, PictureType.COVER_FRONT, PictureLink.AS_PICTURE)
                    .ID3V2SaveChanges()
                    Try
                        File.Delete(CoverCacheString)
                    Catch ex As Exception
                    End Try
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The path the exported file goes to: the chosen folder, with a subfolder from the folder
    ''' template unless that is switched off, and a name from the file name template (placeholders
    ''' as in ACADatenbank.Voller_Neuer_Ordner_Und_Dateiname_von_Datei). A name that is taken gets
    ''' " (1)", " (2)", ... before the extension.
    ''' </summary>
    Private Function ExportZielDateiname(ByVal t() As String) As String
        Dim Ordner As String = Trim(txt_Ordner.Text)
        If Strings.Right(Ordner, 1) <> "\" Then Ordner &= "\"
        If chk_CreateFolder.Checked Then
            Ordner = WP.Erstelle_Neuen_Ordnernamen(Ordner, cbo_Musik_Ordnername.Text, t(2), t(4), t(4))
            If Strings.Right(Ordner, 1) <> "\" Then Ordner &= "\"
        End If

        Dim Name As String = Trim(LCase(cbo_Musik_Dateiname.Text))
        If Name = "" Then Name = "<track> - <artist> - <title>"
        Name = Replace(Name, "<interpret>", "<artist>")
        Name = Replace(Name, "<spur>", "<track>")
        Name = Replace(Name, "<titel>", "<title>")
        Name = Replace(Name, "<jahr>", "<year>")
        Name = Replace(Name, "<track>", Format(Val(t(6)), "##00"))
        Name = Replace(Name, "<artist>", WP.SortierIndex_fuer_Artist(Trim(t(4))))
        Name = Replace(Name, "<album>", Trim(t(2)))
        Name = Replace(Name, "<title>", Trim(t(5)))
        Name = Replace(Name, "<year>", Format(Val(t(9)), "##00"))
        Name = GBFF.ErstellDateiname(Name, 105, False, False, False)

        Dim Ziel As String = Ordner & Name
        If File.Exists(Ziel & "." & RippExtension) Then
            For i As Integer = 1 To 9999
                If Not File.Exists(Ziel & " (" & Format(i, "###0") & ")." & RippExtension) Then
                    Ziel &= " (" & Format(i, "###0") & ")"
                    Exit For
                End If
            Next
        End If
        Return Ziel & "." & RippExtension
    End Function

End Class
