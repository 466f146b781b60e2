Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Copies the titles of chosen iTunes playlists (or the whole iTunes library) onto a registered MP3
''' player (a drive or folder holding ACAMP3P.xml): every title not on the player yet goes into the
''' player's music folder, named after the settings' templates, and is recorded in the player's
''' ACAMP3P.xml and in Player_Tracks.
''' </summary>
Public Class frm_iTunes_Sync_MP3Player
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Kept parallel to the cbo_Player items: each entry ends with a path separator and is read
    ''' back by the combo box's SelectedIndex in btn_Start_Click.
    ''' </summary>
    Private PlayerOrdner As New List(Of String)
    ''' <summary>
    ''' Entry i is shown in grid row i + 1. Entry 0 is the whole library, and the rest are user
    ''' playlists only.
    ''' </summary>
    Private Listen As New List(Of iTunesLib.IITPlaylist)
    ''' <summary>
    ''' Set by the close button or by closing the form while a copy runs. It is checked at the start
    ''' of each title, so the current copy finishes first.
    ''' </summary>
    Private Abbrechen As Boolean
    Private Laeuft As Boolean
    ''' <summary>Number of titles copied in the last run.</summary>
    Friend Kopiert As Integer

    Private Sub frm_iTunes_Sync_MP3Player_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9570)
        lbl_Info.Text = LangTxt(9571)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)
        ' Every drive whose root holds ACAMP3P.xml is offered. Drives that are not ready or that
        ' throw are skipped.
        For Each d As DriveInfo In DriveInfo.GetDrives()
            Try
                If d.IsReady AndAlso File.Exists(Path.Combine(d.RootDirectory.FullName, "ACAMP3P.xml")) Then PlayerHinzufuegen(d.RootDirectory.FullName)
            Catch ex As Exception
            End Try
        Next
        If PlayerOrdner.Count = 0 Then lbl_Status.Text = LangTxt(9572)

        If Not iTunesLib_Inited Then WP.init_iTunesLib()
        With Grid1
            .Cols.Count = 2
            .Cols.Fixed = 0
            .Cols(0).Caption = LangTxt(9563)
            .Cols(1).Caption = LangTxt(1501)
            .Cols(0).Width = 330 : .Cols(1).Width = 80
            .Rows.Count = 1
        End With
        ' If the library object is Nothing, Listen stays empty, the grid has only its header row
        ' and Start stays disabled.
        If ACA_iTunes_Mediathek IsNot Nothing Then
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
        ' Row 1, the whole library, is preselected.
        If Listen.Count > 0 Then Grid1.Rows(1).Selected = True
        btn_Start.Enabled = PlayerOrdner.Count > 0 And Listen.Count > 0
        CenterToParent()
    End Sub

    ''' <summary>Adds the player in this folder to the choice and selects it.</summary>
    Public Sub PlayerHinzufuegen(ByVal Ordner As String)
        ' The trailing separator is needed because Wurzel & t.Filepath and
        ' Ziel.Substring(Wurzel.Length) join the root and relative paths directly. For example,
        ' "D:\Musik" becomes "D:\Musik\".
        If Not Ordner.EndsWith("\") And Not Ordner.EndsWith("/") Then Ordner &= "\"
        Dim Player As MPP = frm_MP3PlayerAufnehmen.LadePlayerXML(Ordner)
        PlayerOrdner.Add(Ordner)
        ' A player with no name is listed by its folder alone, for example " (E:\)".
        cbo_Player.Items.Add(If(Player.Name, "") & " (" & Ordner & ")")
        cbo_Player.SelectedIndex = cbo_Player.Items.Count - 1
        btn_Start.Enabled = Listen.Count > 0
        lbl_Status.Text = ""
    End Sub

    Private Sub btn_Ordner_Click(sender As Object, e As EventArgs) Handles btn_Ordner.Click
        Using dlg As New FolderBrowserDialog
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' Only a folder that already holds ACAMP3P.xml is accepted as a player.
            If File.Exists(Path.Combine(dlg.SelectedPath, "ACAMP3P.xml")) Then
                PlayerHinzufuegen(dlg.SelectedPath)
            Else
                lbl_Status.Text = LangTxt(9574)
            End If
        End Using
    End Sub

    Friend Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        If cbo_Player.SelectedIndex < 0 Then Exit Sub
        Dim Wurzel As String = PlayerOrdner(cbo_Player.SelectedIndex)
        ' The XML is read again here, so changes made to it after the player was added are used.
        Dim Player As MPP = frm_MP3PlayerAufnehmen.LadePlayerXML(Wurzel)
        If Player.PlayerID = "" Then
            lbl_Status.Text = LangTxt(9574)
            Exit Sub
        End If

        ' Titles already on the player, by artist and title.
        Dim AufDemPlayer As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        ' Only tracks whose file still exists block a new copy. Keys ignore case, so
        ' "queen¦Bohemian Rhapsody" matches "Queen¦bohemian rhapsody".
        For Each t As MPP.MPPTrack In Player.Tracks
            If File.Exists(Wurzel & t.Filepath) Then AufDemPlayer.Add(Trim(t.Artist) & "¦" & Trim(t.Title))
        Next
        Dim Titel As New List(Of iTunesLib.IITTrack)
        For i As Integer = 1 To Grid1.Rows.Count - 1
            If Not Grid1.Rows(i).Selected Then Continue For
            Dim Liste As iTunesLib.IITTrackCollection = Listen(i - 1).Tracks
            For k As Integer = 1 To Liste.Count
                Dim t As iTunesLib.IITTrack = Liste(k)
                ' HashSet.Add returns False for a key already present. A title on the player, or
                ' one found in several selected lists, is therefore queued at most once. The track
                ' collection is 1-based.
                If AufDemPlayer.Add(Trim(t.Artist) & "¦" & Trim(t.Name)) Then Titel.Add(t)
            Next
        Next

        btn_Start.Enabled = False
        btn_Schliessen.Text = LangTxt(2)
        Laeuft = True
        Abbrechen = False
        Kopiert = 0
        Cursor = Cursors.WaitCursor
        ' Math.Max keeps the maximum at least 1 when no titles are queued.
        ProgressBarX1.Maximum = Math.Max(1, Titel.Count)
        ' The trailing separator is trimmed so that MusicFolder adds its own. If MusicFolder is
        ' Nothing, files go straight to the player root.
        Dim MusikOrdner As String = Wurzel.TrimEnd("\"c, "/"c) & If(Player.MusicFolder, "\")
        ' Existing entries are kept, including those whose file is missing, and new ones are
        ' appended.
        Dim Neu As New List(Of MPP.MPPTrack)(Player.Tracks)
        Dim conn As New OleDbConnection(oConnConStr)
        Dim cmd As New OleDbCommand("INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, ?, ?)", conn)
        conn.Open()
        For i As Integer = 0 To Titel.Count - 1
            If Abbrechen Then Exit For
            ProgressBarX1.Value = i
            Dim t As iTunesLib.IITTrack = Titel(i)
            Dim Quelle As String = ""
            Try
                Quelle = CType(t, iTunesLib.IITFileOrCDTrack).Location
            Catch ex As Exception
            End Try
            ' Tracks that have no local file, or whose location cannot be read, are skipped and
            ' not counted.
            If Quelle = "" OrElse Not File.Exists(Quelle) Then Continue For
            lbl_Status.Text = t.Artist & " - " & t.Name
            My.Application.DoEvents()

            Dim Ordner As String = MusikOrdner
            ' With NoFolder set, every file lands directly in the music folder.
            If Not Player.NoFolder Then Ordner = WP.Erstelle_Neuen_Ordnernamen(MusikOrdner, CUsettings.MusikOrdnername, t.Album, t.Artist, "")
            GBFF.MakeDir(Ordner)
            Dim Name As String = GBFF.ErstellDateiname(Trim(t.Artist & " - " & t.Name), 105, False, False, True)
            Dim Ziel As String = Ordner & Name & Path.GetExtension(Quelle)
            ' A name clash gets a number, for example "A - B.mp3", then "A - B (1).mp3", then "A -
            ' B (2).mp3".
            Dim n As Integer = 1
            While File.Exists(Ziel)
                Ziel = Ordner & Name & " (" & n & ")" & Path.GetExtension(Quelle)
                n += 1
            End While
            ' If the copy fails, the title gets no XML entry and no database row.
            Try
                File.Copy(Quelle, Ziel)
            Catch ex As Exception
                Continue For
            End Try
            Dim Spur As New MPP.MPPTrack
            With Spur
                ' The stored path is relative to the root, for example "E:\Music\A - B.mp3"
                ' becomes "Music\A - B.mp3". This is the form that the existence check above
                ' rebuilds.
                .Filepath = Ziel.Substring(Wurzel.Length)
                .ACAFileID = DB.GetFileIDFromFilename(Quelle, False)
                ' This ID is also written as the Player_Tracks FileID below.
                .ID = "pi-" & LCase(Guid.NewGuid.ToString)
                .Title = t.Name
                .Artist = t.Artist
                .Album = t.Album
                .Genre = t.Genre
                ' The iTunes duration is in seconds and is stored here in milliseconds.
                .DurationMS = t.Duration * 1000.0
                .FileSizeBytes = GBFF.FileSize(Ziel)
                .kbps = t.BitRate
                .Track = t.TrackNumber
                .LastModified = File.GetLastWriteTime(Quelle)
            End With
            Neu.Add(Spur)
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", Player.PlayerID)
            cmd.Parameters.AddWithValue("?", Spur.ID)
            cmd.Parameters.AddWithValue("?", Spur.ACAFileID)
            ' A failing insert is swallowed. The file still counts as copied and stays in the XML.
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Kopiert += 1
        Next
        conn.Close()
        conn.Dispose()
        ' The XML is saved once after the loop, also after a cancel, so every file copied until
        ' then is recorded.
        Player.Tracks = Neu.ToArray
        Player.LastSync = Now
        frm_MP3PlayerAufnehmen.SpeicherePlayerXML(Wurzel, Player)

        ProgressBarX1.Value = ProgressBarX1.Maximum
        Laeuft = False
        Cursor = Cursors.Default
        lbl_Status.Text = String.Format(LangTxt(9573), Kopiert)
        btn_Schliessen.Text = LangTxt(9508)
        btn_Start.Enabled = True
    End Sub

    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        ' While a run is active, this button, relabeled at start, only requests cancellation.
        If Laeuft Then
            Abbrechen = True
        Else
            Close()
        End If
    End Sub

    Private Sub frm_iTunes_Sync_MP3Player_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused during a run and turned into a cancel request. The window can be
        ' closed once the loop has ended.
        If Laeuft Then
            Abbrechen = True
            e.Cancel = True
        End If
    End Sub

End Class
