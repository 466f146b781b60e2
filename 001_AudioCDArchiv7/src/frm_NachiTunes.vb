''' <summary>
''' Adds the music files of the chosen CDs to the iTunes library. The caller lists them in
''' Arr_Kopie_nach_iTunes_IDs as "FileID" or "FileID¦CD label"; on request each CD's titles also go
''' into an iTunes playlist named after the CD label (made when missing).
''' </summary>
Public Class frm_NachiTunes
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Abbrechen As Boolean
    Private Laeuft As Boolean
    ''' <summary>Number of files handed to iTunes in the last run.</summary>
    Friend Hinzugefuegt As Integer

    Private Sub frm_NachiTunes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9550)
        lbl_Info.Text = String.Format(LangTxt(9551), Arr_Kopie_nach_iTunes_IDs.Count)
        chk_Playlist.Text = LangTxt(9552)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)
        CenterToParent()
    End Sub

    Friend Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        If Not iTunesLib_Inited Then WP.init_iTunesLib()
        If ACA_iTunes_Mediathek Is Nothing Then
            lbl_Status.Text = LangTxt(9554)
            Exit Sub
        End If
        btn_Start.Enabled = False
        chk_Playlist.Enabled = False
        btn_Schliessen.Text = LangTxt(2)
        Laeuft = True
        Abbrechen = False
        Hinzugefuegt = 0
        Cursor = Cursors.WaitCursor
        ProgressBarX1.Maximum = Math.Max(1, Arr_Kopie_nach_iTunes_IDs.Count)

        For i As Integer = 0 To Arr_Kopie_nach_iTunes_IDs.Count - 1
            If Abbrechen Then Exit For
            ProgressBarX1.Value = i
            Dim Teile() As String = Split(CStr(Arr_Kopie_nach_iTunes_IDs(i)), "¦")
            Dim Datei As String = DB.getFilenameFromFileID(Teile(0))
            If Datei = "" OrElse Not IO.File.Exists(Datei) Then Continue For
            lbl_Status.Text = GBFF.TextMaxLaenge(Datei, 70)
            My.Application.DoEvents()
            Try
                Dim Liste As iTunesLib.IITPlaylist = ACA_iTunes_Mediathek
                If chk_Playlist.Checked AndAlso Teile.Length > 1 AndAlso Trim(Teile(1)) <> "" Then Liste = Playlist(Trim(Teile(1)))
                ' A user playlist adds the file to the library and to itself.
                Liste.AddFile(Datei)
                Hinzugefuegt += 1
            Catch ex As Exception
            End Try
        Next
        ProgressBarX1.Value = ProgressBarX1.Maximum
        ' The program's snapshot of the library (iTunesData) is read again, so the areas show the new titles.
        If Hinzugefuegt > 0 Then WP.iTunesDB_aktualisieren_und_speichern()
        Laeuft = False
        Cursor = Cursors.Default
        lbl_Status.Text = String.Format(LangTxt(9553), Hinzugefuegt)
        btn_Schliessen.Text = LangTxt(9508)
    End Sub

    ''' <summary>The user playlist of the iTunes library with this name, made when missing.</summary>
    Private Function Playlist(ByVal Name As String) As iTunesLib.IITPlaylist
        Dim pl As iTunesLib.IITPlaylist = Nothing
        Try
            pl = ACA_iTunes_Source.Playlists.ItemByName(Name)
        Catch ex As Exception
        End Try
        If pl Is Nothing Then pl = CType(ACA_iTunes, iTunesLib.IiTunes).CreatePlaylistInSource(Name, ACA_iTunes_Source)
        Return pl
    End Function

    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        If Laeuft Then
            Abbrechen = True
        Else
            Close()
        End If
    End Sub

    Private Sub frm_NachiTunes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Laeuft Then
            Abbrechen = True
            e.Cancel = True
        End If
    End Sub

End Class
