Imports System.IO
Imports SharePodLib

''' <summary>
''' Copies the titles of chosen iTunes playlists (or the whole iTunes library) onto a connected iPod:
''' every title whose artist and title are not on the iPod yet goes into iPod_Control\Music\F00 of the
''' iPod, where the iPod takes it into its track database. Apple2SyncGeraetName is cleared, so the
''' caller does not open the dialog again.
''' </summary>
Public Class frm_iTunes_Sync_iPod
    Inherits DevComponents.DotNetBar.Office2007Form

    Private iPods As New List(Of IPod)
    Private Listen As New List(Of iTunesLib.IITPlaylist)
    Private Abbrechen As Boolean
    Private Laeuft As Boolean
    ''' <summary>Number of titles copied in the last run.</summary>
    Friend Kopiert As Integer

    Private Sub frm_iTunes_Sync_iPod_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Apple2SyncGeraetName = ""
        Text = LangTxt(9560)
        lbl_Info.Text = LangTxt(9561)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)

        Try
            ' When the library throws, iPods stays the empty list it was created as, so the combo
            ' box stays empty, the status shows LangTxt(9565) and Start is disabled.
            iPods = IPod.GetAllConnectedIPods()
        Catch ex As Exception
        End Try
        For Each p As IPod In iPods
            cbo_iPod.Items.Add(p.FileSystem.Name)
        Next
        If cbo_iPod.Items.Count > 0 Then
            cbo_iPod.SelectedIndex = 0
        Else
            lbl_Status.Text = LangTxt(9565)
        End If

        If Not iTunesLib_Inited Then WP.init_iTunesLib()
        With Grid1
            .Cols.Count = 2
            .Cols.Fixed = 0
            .Cols(0).Caption = LangTxt(9563)
            .Cols(1).Caption = LangTxt(1501)
            .Cols(0).Width = 330 : .Cols(1).Width = 80
            .Rows.Count = 1
        End With
        If ACA_iTunes_Mediathek IsNot Nothing Then
            ' The library goes in first, so grid row i always shows Listen(i - 1); row 1 is the
            ' library, labelled LangTxt(9562) instead of its own name.
            Listen.Add(ACA_iTunes_Mediathek)
            For Each pl As iTunesLib.IITPlaylist In ACA_iTunes_Source.Playlists
                If pl.Kind = iTunesLib.ITPlaylistKind.ITPlaylistKindUser Then Listen.Add(pl)
            Next
        End If
        Grid1.Rows.Count = Listen.Count + 1
        For i As Integer = 0 To Listen.Count - 1
            Grid1.SetData(i + 1, 0, If(i = 0, LangTxt(9562), Listen(i).Name))
            Grid1.SetData(i + 1, 1, Listen(i).Tracks.Count)
        Next
        If Listen.Count > 0 Then Grid1.Rows(1).Selected = True
        btn_Start.Enabled = iPods.Count > 0 And Listen.Count > 0
        CenterToParent()
    End Sub

    ''' <summary>
    ''' The folder the iPod's files lie in: the drive of that name holding iPod_Control, or the part
    ''' before iPod_Control of the path of a title on it.
    ''' </summary>
    Friend Shared Function iPodOrdner(ByVal p As IPod) As String
        For Each d As DriveInfo In DriveInfo.GetDrives()
            Try
                ' A drive that is not ready can throw when its label is read; that drive is
                ' skipped.
                If d.IsReady AndAlso d.VolumeLabel = p.FileSystem.Name AndAlso Directory.Exists(Path.Combine(d.RootDirectory.FullName, "iPod_Control")) Then Return d.RootDirectory.FullName
            Catch ex As Exception
            End Try
        Next
        ' Fallback: the prefix of a track's path up to iPod_Control, for example
        ' "E:\iPod_Control\Music\F01\X.mp3" gives "E:\".
        For Each t As SharePodLib.Parsers.iTunesDB.Track In p.Tracks
            Dim i As Integer = t.FilePath.IndexOf("iPod_Control", StringComparison.OrdinalIgnoreCase)
            If i > 0 Then Return t.FilePath.Substring(0, i)
        Next
        Return ""
    End Function

    Friend Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        If cbo_iPod.SelectedIndex < 0 Then Exit Sub
        Dim p As IPod = iPods(cbo_iPod.SelectedIndex)
        Dim Ordner As String = iPodOrdner(p)
        If Ordner = "" Then
            lbl_Status.Text = LangTxt(9567)
            Exit Sub
        End If
        Ordner = Path.Combine(Ordner, "iPod_Control", "Music", "F00")

        ' Titles already on the iPod, by artist and title.
        Dim AufDemiPod As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each t As SharePodLib.Parsers.iTunesDB.Track In p.Tracks
            ' The key is trimmed artist and title joined by "¦", compared without case, so
            ' "ABBA¦Waterloo" and "abba¦waterloo " match.
            AufDemiPod.Add(Trim(t.Artist) & "¦" & Trim(t.Title))
        Next
        Dim Dateien As New List(Of String)
        ' Row 0 is the header, so row i maps to Listen(i - 1), as filled in the Load handler.
        For i As Integer = 1 To Grid1.Rows.Count - 1
            If Not Grid1.Rows(i).Selected Then Continue For
            Dim Titel As iTunesLib.IITTrackCollection = Listen(i - 1).Tracks
            ' The iTunes track collection is indexed from 1 to Count.
            For k As Integer = 1 To Titel.Count
                Dim t As iTunesLib.IITTrack = Titel(k)
                Dim Datei As String = ""
                Try
                    ' The cast fails for tracks that are not file tracks; Datei then stays "" and
                    ' the track is skipped.
                    Datei = CType(t, iTunesLib.IITFileOrCDTrack).Location
                Catch ex As Exception
                End Try
                If Datei = "" OrElse Not File.Exists(Datei) Then Continue For
                ' Add returns False when the key is already there, which skips titles on the iPod
                ' and titles already queued from another selected playlist.
                If AufDemiPod.Add(Trim(t.Artist) & "¦" & Trim(t.Name)) Then Dateien.Add(Datei)
            Next
        Next

        btn_Start.Enabled = False
        btn_Schliessen.Text = LangTxt(2)
        Laeuft = True
        Abbrechen = False
        Kopiert = 0
        Cursor = Cursors.WaitCursor
        ' With no files, Maximum stays 1 instead of 0.
        ProgressBarX1.Maximum = Math.Max(1, Dateien.Count)
        GBFF.MakeDir(Ordner)
        For i As Integer = 0 To Dateien.Count - 1
            If Abbrechen Then Exit For
            ProgressBarX1.Value = i
            lbl_Status.Text = GBFF.TextMaxLaenge(Dateien(i), 70)
            ' DoEvents lets a click on the close button run during the loop and set Abbrechen,
            ' which stops the copy before the next file.
            My.Application.DoEvents()
            Dim Ziel As String = Path.Combine(Ordner, Path.GetFileName(Dateien(i)))
            Dim n As Integer = 1
            ' A taken name gets a counter: with "Song.mp3" present the copy becomes "Song
            ' (1).mp3", then "Song (2).mp3".
            While File.Exists(Ziel)
                Ziel = Path.Combine(Ordner, Path.GetFileNameWithoutExtension(Dateien(i)) & " (" & n & ")" & Path.GetExtension(Dateien(i)))
                n += 1
            End While
            Try
                File.Copy(Dateien(i), Ziel)
                ' Only successful copies are counted; a failed copy is skipped and the loop goes
                ' on.
                Kopiert += 1
            Catch ex As Exception
            End Try
        Next
        ' The bar is shown full even after a cancel, and the usage counter below counts that run
        ' too.
        ProgressBarX1.Value = ProgressBarX1.Maximum
        CUsettings.Nutz.Sync_iPod += 1
        Laeuft = False
        Cursor = Cursors.Default
        lbl_Status.Text = String.Format(LangTxt(9566), Kopiert)
        btn_Schliessen.Text = LangTxt(9508)
    End Sub

    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        ' While a run is going on, the button shows LangTxt(2) and only asks the loop to stop.
        If Laeuft Then
            Abbrechen = True
        Else
            Close()
        End If
    End Sub

    Private Sub frm_iTunes_Sync_iPod_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing during a run is refused and turned into a cancel request.
        If Laeuft Then
            Abbrechen = True
            e.Cancel = True
        End If
    End Sub

End Class
