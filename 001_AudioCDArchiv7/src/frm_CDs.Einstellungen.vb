' Handles the settings part of the CD form. It copies the tracks of the selected CDs into a
' player's track and playlist tables, loads saved view settings into the controls, and builds
' tooltips. It also deletes queued temporary files and folders and opens the archive dialog.
' Add_Geraet_Click reads each CD's tracks into the shared Arr_Kopie_nach_iTunes_IDs list and
' compares them with what the database already holds for the device. It queues SQL statements and
' runs them only after all reads are done. The archive buttons all go through one handler, which
' raises a counter that ButtonStyle_ArchivButton reads to pick the button colour.
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports System.Data
Imports System.Collections
Imports System.IO
Imports System.Data.OleDb
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.DotNetBar.Controls


Partial Public Class frm_CDs
  Inherits System.Windows.Forms.Form


#Region "Settings allg."

  ''' <summary>
  ''' The sender's Tag must hold at least three parts separated by "◌": device name, playlist name
  ''' and playlist type. With fewer parts the indexing below throws.
  ''' </summary>
  Private Sub Add_Geraet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim ginfo As String() = Split(CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String), "◌")
    Dim GeraeteName As String = ginfo(0)
    ' Single quotes are doubled so the device name can sit inside the SQL string literals used
    ' below.
    Dim GeraeteNameSQL As String = Replace(GeraeteName, "'", "''")
    Dim PLName As String = ginfo(1)
    ' Val turns non-numeric text into 0, and type 0 later turns off playlist entries.
    Dim PLType As Integer = Val(ginfo(2))

    ' Hier können mehrere iPods/MP4 Player angedockt sein!
    Cursor = Cursors.WaitCursor
    ' Lets the wait cursor paint before the long database work starts.
    My.Application.DoEvents()

    Arr_Kopie_nach_iTunes_IDs = New ArrayList

    Dim CDsList As New ArrayList
    Dim tLvi As System.Windows.Forms.ListViewItem
    ' The Name of each selected list item is used as the CDID key in the queries below.
    For Each tLvi In CType(Lvw_CDs, System.Windows.Forms.ListView).SelectedItems
      CDsList.Add(tLvi.Name)
    Next

    Dim MitSelect As Boolean = False
    Dim RowIDs As New ArrayList
    Dim TitelColPos As Integer
    ' Only when the title tab is shown and grid rows are selected is the copy limited to those
    ' rows. Row 0 is the header, so the loop starts at 1. The user data in the TITEL_7 column is
    ' taken as the file ID. Blank IDs are skipped and duplicates are stored once.
    If TabControl1.SelectedTab.Name = TabItem_CDInfos.Name AndAlso Grid_FullTitleList.Rows.Selected.Count > 0 Then
      MitSelect = True
      TitelColPos = getTitelColNoFromName("TITEL_7")
      For r As Integer = 1 To Grid_FullTitleList.Rows.Count - 1
        If Grid_FullTitleList.Rows(r).Selected Then
          If Trim(CType(Grid_FullTitleList.GetUserData(r, TitelColPos), String)) <> "" Then
            If Not RowIDs.Contains(Grid_FullTitleList.GetUserData(r, TitelColPos)) Then
              RowIDs.Add(Grid_FullTitleList.GetUserData(r, TitelColPos))
            End If
          End If
        End If
      Next
    End If

    Dim Objekte As Integer
    Dim sqlconn3 As New OleDbConnection(oConnConStr)
    Dim sql3 As New OleDbCommand
    sql3.Connection = sqlconn3
    Dim dbread3 As OleDbDataReader = Nothing
    ' One connection and one command object serve every query and statement. The Finally block
    ' closes any open reader and the connection.
    Try
    sqlconn3.Open()
    Objekte = 0

    For i As Integer = 0 To CDsList.Count - 1
      Dim CDNummer As String = ""
      Dim tmpAlbum As String = ""
      ' If the CD row is missing, Read returns False and GetString throws. The empty Catch blocks
      ' then leave the label and album as empty strings.
      sql3.CommandText = "SELECT DLabel, DAlbum FROM CDS WHERE CDID='" + Replace(CDsList(i), "'", "''") + "'"
      dbread3 = sql3.ExecuteReader
      dbread3.Read()
      Try
        CDNummer = Trim(Restore_Sonderzeichen(dbread3.GetString(dbread3.GetOrdinal("DLabel"))))
      Catch ex As Exception

      End Try
      Try
        tmpAlbum = Trim(Restore_Sonderzeichen(dbread3.GetString(dbread3.GetOrdinal("DAlbum"))))
      Catch ex As Exception

      End Try
      dbread3.Close()


      ' Only tracks with both a media file and a file ID are read, in track order.
      sql3.CommandText = "SELECT FileID, TArtist, TTitle, TMMFile FROM Tracks WHERE CDID='" + Replace(CDsList(i), "'", "''") + "' AND TMMFile<>'' AND FileID<>'' ORDER BY TrackNo ASC"
      dbread3 = sql3.ExecuteReader
      Do While dbread3.Read
        Dim FileID As String = ""
        Dim MMFile As String = ""
        Dim tmpArtist As String = ""
        Dim tmpTitle As String = ""
        Try
          FileID = dbread3.GetString(dbread3.GetOrdinal("FileID"))
        Catch ex As Exception

        End Try
        Try
          tmpArtist = Trim(Restore_Sonderzeichen(dbread3.GetString(dbread3.GetOrdinal("TArtist"))))
        Catch ex As Exception

        End Try
        Try
          tmpTitle = Trim(Restore_Sonderzeichen(dbread3.GetString(dbread3.GetOrdinal("TTitle"))))
        Catch ex As Exception

        End Try
        Try
          MMFile = Restore_Sonderzeichen(dbread3.GetString(dbread3.GetOrdinal("TMMFile")))
        Catch ex As Exception

        End Try

        ' Without a grid selection every track qualifies. With one, only tracks whose FileID was
        ' collected from the selected rows qualify.
        If MitSelect = False Or RowIDs.Contains(FileID) Then
          If FileID <> "" And MMFile <> "" Then
            Dim Prop() As String = Split(MMFile, ".")
            Dim Extension As String = LCase(Prop(UBound(Prop)))
            ' Tracks whose file no longer exists on disk are not queued.
            If System.IO.File.Exists(MMFile) Then
              ' Each record has the form FileID¦CD number¦album¦artist¦title, for example "F7¦CD
              ' 12¦Best of¦Artist¦Song". The loop below splits it back by these positions.
              Dim MP3Infos As String = FileID
              MP3Infos = MP3Infos & "¦" & CDNummer
              MP3Infos = MP3Infos & "¦" & tmpAlbum
              MP3Infos = MP3Infos & "¦" & tmpArtist
              MP3Infos = MP3Infos & "¦" & tmpTitle
              Arr_Kopie_nach_iTunes_IDs.Add(MP3Infos)
            End If
          End If
        End If
      Loop
      dbread3.Close()
    Next

    Dim Arr_iPODSQL As New ArrayList
    Dim Arr_PlayerExists As New ArrayList

    ' Builds lower-cased, trimmed "album¦artist¦title" keys for every song already linked to this
    ' device. This lets a song that is present under a different file ID be detected.
    sql3.CommandText = "SELECT Album, Artist, Title FROM Musik_Dateien, Player_Tracks WHERE Player_Tracks.PlayerID='" & GeraeteNameSQL & "' AND Player_Tracks.ACAFileID=Musik_Dateien.FileID"
    dbread3 = sql3.ExecuteReader
    Do While dbread3.Read()
      Arr_PlayerExists.Add(Trim(LCase(Restore_Sonderzeichen(Convert.ToString(dbread3(0))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(dbread3(1))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(dbread3(2))))))
    Loop
    dbread3.Close()

    For i As Integer = 0 To Arr_Kopie_nach_iTunes_IDs.Count - 1
      Dim MP3Infos() As String = Split(Arr_Kopie_nach_iTunes_IDs(i), "¦")
      Dim ACAFileIDSQL As String = Replace(MP3Infos(0), "'", "''")
      sql3.CommandText = "SELECT COUNT(ID) FROM Player_Tracks WHERE PlayerID='" & GeraeteNameSQL & "' AND ACAFileID='" & ACAFileIDSQL & "'"
      ' The playlist name passed in the Tag is replaced by the CD number. Types 0 and 1 clear it,
      ' so no playlist entry is written. For example, type 2 with CD number "CD 12" gives playlist
      ' "CD 12".
      PLName = MP3Infos(1)
      If PLType = 0 Or PLType = 1 Then PLName = ""

      Dim FileID As String = ""
      Dim SimsEx As Integer = 0
      dbread3 = sql3.ExecuteReader
      dbread3.Read()
      Try
        SimsEx = Val(dbread3(0))
      Catch ex As Exception

      End Try
      dbread3.Close()

      ' With a count of 0 a row is inserted, unless the same album, artist and title are already
      ' on the device. With a count of 1 the stored FileID is read for the playlist entry. With
      ' more than 1, all rows for the track are deleted and a single one is inserted.
      If SimsEx = 0 Then
        Dim tmp As String = Trim(LCase(MP3Infos(2))) & "¦" & Trim(LCase(MP3Infos(3))) & "¦" & Trim(LCase(MP3Infos(4)))
        If Not Arr_PlayerExists.Contains(tmp) Then
          Arr_iPODSQL.Add("INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES ('" & GeraeteNameSQL & "', '', '" & ACAFileIDSQL & "')")
        Else
          Console.Write("Unter anderer ID schon vorhanden!")
        End If
      ElseIf SimsEx = 1 Then
        sql3.CommandText = "SELECT FileID FROM Player_Tracks WHERE PlayerID='" & GeraeteNameSQL & "' AND ACAFileID='" & ACAFileIDSQL & "'"
        dbread3 = sql3.ExecuteReader
        dbread3.Read()
        Try
          FileID = dbread3.GetString(0)
        Catch ex As Exception

        End Try
        dbread3.Close()
      Else
        Arr_iPODSQL.Add("DELETE FROM Player_Tracks WHERE PlayerID='" & GeraeteNameSQL & "' AND ACAFileID='" & ACAFileIDSQL & "'")
        Arr_iPODSQL.Add("INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES ('" & GeraeteNameSQL & "', '', '" & ACAFileIDSQL & "')")
        SimsEx = 0
      End If

      If PLName <> "" Then
        SimsEx = 0
        ' A playlist entry is added only when none exists yet for this device, playlist name and
        ' track.
        sql3.CommandText = "SELECT COUNT(ID) FROM iPod_Playlists WHERE PlayerID='" & GeraeteNameSQL & "' AND PLName='" & Remove_Sonderzeichen(PLName, True) & "' AND ACAFileID='" & ACAFileIDSQL & "'"
        dbread3 = sql3.ExecuteReader
        dbread3.Read()
        Try
          SimsEx = Val(dbread3(0))
        Catch ex As Exception

        End Try
        dbread3.Close()
        If SimsEx = 0 Then
          ' FileID holds a value only when exactly one device row existed. For new or re-inserted
          ' tracks it is written as an empty string.
          Arr_iPODSQL.Add("INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES ('" & GeraeteNameSQL & "', '" & Remove_Sonderzeichen(PLName, True, 255) & "', '" & Replace(FileID, "'", "''") & "', '" & ACAFileIDSQL & "')")
        End If
      End If
    Next

    ' The writes run only after every reader has been closed, because the same command object is
    ' reused. Each statement's error is swallowed on its own, so later statements still run.
    For i As Integer = 0 To Arr_iPODSQL.Count - 1
      sql3.CommandText = Arr_iPODSQL(i)
      Try
        sql3.ExecuteNonQuery()
      Catch ex As Exception

      End Try
    Next
    Finally
      ' Closes a reader left open if an exception broke out of a read loop, before the connection
      ' is closed.
      If dbread3 IsNot Nothing AndAlso Not dbread3.IsClosed Then dbread3.Close()
      sqlconn3.Close()
      sqlconn3.Dispose()
    End Try

    ' Called after the writes so the song counts include the rows just added.
    WP.Update_PlayerSongCounts()

    If CUsettings.NoCompleteSound = False Then
      ' WaitToComplete blocks until the sound ends, so the wait cursor stays until then.
      My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
    End If

    Cursor = Cursors.Default

    ' Clears the shared list so the next run starts empty.
    Arr_Kopie_nach_iTunes_IDs = New ArrayList
  End Sub

  ''' <summary>
  ''' A counter of up to 5 keeps the plain style. From the sixth archive click on, the button
  ''' switches to the BlueOrb colour table.
  ''' </summary>
  Private Sub ButtonStyle_ArchivButton()
    If CUsettings.Archivieren.Counter <= 5 Then
      btn_CDarchivieren.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
    Else
      btn_CDarchivieren.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
    End If
    btn_CDarchivieren.Refresh()
  End Sub

  Private Sub VorgabeListen_Erstellen()
    WP.Build_WertungsCombo(cbo_Info1_Bewertung, True)

    ' Genre names separated by "|". Each one becomes a combo item with the same genre icon.
    Dim Genre As String = "A Capela|Acid|Acid Jazz|Acid Punk|Acoustic|Alternative|AlternRock|Ambient|Avantgarde|Ballad|Bass|Bebob|Big Band|Bluegrass|Blues|Booty Brass|Cabaret|Celtic|Chamber Music|Chanson|Chorus|Christian Rap|Classic Rock|Classical|Club|Comedy|Country|Cult|Dance|Dance Hall|Darkwave|Death Metal|Disco|Dream|Drum Solo|Duet|Easy Listening|Electronic|Ethnic|Eurodance|Euro-House|Euro-Techno|Fast Fusion|Folk|Folklore|Folk-Rock|Freestyle|Funk|Fusion|" _
                          & "Game|Gangsta|Gospel|Gothic|Gothic Rock|Grunge|Hard Rock|Hip-Hop|House|Humour|Industrial|Instrumental|Instrumental Pop|Instrumental Rock|Jazz|Jazz+Funk|Jungle|Latin|Lo-Fi|Meditative|Metal|Musical|National Folk|Native American|New Age|New Wave|Noise|Oldies|Opera|Other|Polka|Pop|Pop/Funk|Pop-Folk|Porn Groove|Poweer Ballad|Pranks|Primus|Progressive Rock|Psychadelic|Psychedelic Rock|Punk|Punk Rock|R&B|Rap|Rave|Reggae|Retro|Revival|Rhytmic Soul|Rock|Rock & Roll|Samba|Satire|Showtunes|Ska|Slow Jam|Slow Rock|Sonata|Soul|Sound Clip|Soundtrack|Southern Rock|Space|Speech|Swing|Symphonic Rock|Symphony|Tango|Techno|Techno-Industrial|Top 40|Trailer|Trance|Tribal|Trip-Hop|Vocal"

    Dim cboItem As ComboItem
    With cbo_Info1_Genre
      ' BeginUpdate and EndUpdate stop the combo from redrawing while it is refilled.
      .BeginUpdate()
      .Items.Clear()
      .ItemHeight = 19
      For Each iStr As String In Split(Genre, "|")
        cboItem = New ComboItem
        With cboItem
          .Text = iStr
          .Image = My.Resources.WMP_Genre_16
        End With
        .Items.Add(cboItem)
      Next
      .EndUpdate()
    End With
  End Sub

  Public Sub EinstellungenCDs_Laden()
    ' On first use the volume is set to 100 and the flag is set. After that, a saved volume of 0
    ' is kept instead of being reset.
    If CUsettings.CDs.PlayerInited = False Then
      CUsettings.CDs.PlayerVolume = 100
      CUsettings.CDs.PlayerInited = True
    End If

    Slider_Volume.Value = CUsettings.CDs.PlayerVolume
    ' Both player channels, 0 and 1, get the same volume as the slider.
    AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
    AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)

    ' A width of 0 counts as unset and falls back to 335 pixels. The CD list width below falls
    ' back to 300 pixels the same way.
    If CUsettings.CDs.KateWidth = 0 Then
      CUsettings.CDs.KateWidth = 335
    End If
    Panel_Kategorien.Width = CUsettings.CDs.KateWidth
    Panel_Kategorien.Expanded = Not (CUsettings.CDs.KateCollapsed)

    btn_LyricEditieren.Checked = CUsettings.CDs.LyricSpeedEdit
    Panel_LyricEdit.Visible = Not (CUsettings.LyricsNieScrollen)

    If CUsettings.CDs.CDListeWidth = 0 Then
      CUsettings.CDs.CDListeWidth = 300
    End If
    Panel_CDs.Width = CUsettings.CDs.CDListeWidth

    btn_SortDESC.Checked = CUsettings.CDs.SortDESC

    ' SortCol values 1 to 17 each check one sort button. Any other value, including 0, checks
    ' btn_Sort_Bezeichnung.
    Select Case CUsettings.CDs.SortCol
      Case 1
        btn_Sort_Album.Checked = True
      Case 2
        btn_Sort_Interpret.Checked = True
      Case 3
        btn_Sort_Genre.Checked = True
      Case 4
        btn_Sort_Orchester.Checked = True
      Case 5
        btn_Sort_Dirigent.Checked = True
      Case 6
        btn_Sort_Komponist.Checked = True
      Case 7
        btn_Sort_CDNo1.Checked = True
      Case 8
        btn_Sort_CDNo2.Checked = True
      Case 9
        btn_Sort_Wertung.Checked = True
      Case 10
        btn_Sort_AufBewOrt.Checked = True
      Case 11
        btn_Sort_Herausgeber.Checked = True
      Case 12
        btn_Sort_Studio.Checked = True
      Case 13
        btn_Sort_Kaufpreis.Checked = True
      Case 14
        btn_Sort_EAN.Checked = True
      Case 15
        btn_Sort_AnzSongs.Checked = True
      Case 16
        btn_Sort_Dauer.Checked = True
      Case 17
        btn_Sort_ArchDatum.Checked = True
      Case Else
        btn_Sort_Bezeichnung.Checked = True
    End Select

    Slider_Coversize.Value = CUsettings.CDs.Ansicht.CoverSize
    If CUsettings.CDs.Ansicht.Classical = True Then
      btn_View_Klassik.Checked = True
    End If

    If CUsettings.CDs.Ansicht.KeineWertung = True Then
      btn_View_CoverohneWertung.Checked = True
    End If

    btn_GroupCDs.Checked = Not (CUsettings.CDs.Ansicht.NichtGruppieren)

    ' Values 1 and 2 pick the CD number display. Anything else checks btn_CDno_Keine.
    Select Case CUsettings.CDs.Ansicht.CDNummer
      Case 1
        btn_CDno_Ident.Checked = True
      Case 2
        btn_CDno_CDNr.Checked = True
      Case Else
        btn_CDno_Keine.Checked = True
    End Select

    If CUsettings.noListBackground = True Then
      Tree_Kategorien.BackgroundStyle.BackgroundImage = Nothing
    Else
      With Tree_Kategorien.BackgroundStyle
        .BackgroundImagePosition = eStyleBackgroundImage.BottomRight
        .BackgroundImage = My.Resources.BG1_Meine_CDs_hell_128
      End With
    End If

    ' The same setting switches the animation for all three bubble bars.
    BubbleBar1.AnimationEnabled = Not (CUsettings.CDs.NichtBubblen)
    BubbleBar2.AnimationEnabled = Not (CUsettings.CDs.NichtBubblen)
    BubbleBar3.AnimationEnabled = Not (CUsettings.CDs.NichtBubblen)
  End Sub

  ''' <summary>
  ''' The parameter c is an untyped Object, so its image and AlternateShortCutText are read through
  ''' late binding. Controls without these members throw, and the Catch blocks fall back to
  ''' defaults. In small mode the header and image are dropped and the text is cut to 75 characters
  ''' plus " ...", so a 100-character text shows its first 75 characters. In large mode the
  ''' control's own image is used when it is narrower than 100 pixels; otherwise the main icon is
  ''' used.
  ''' </summary>
  Private Sub CreateSuperTooltipp(ByVal c As Object, ByVal Text As String, Optional ByVal Header As String = "", Optional ByVal BodyImg As Image = Nothing)
    Dim Superinfo1 As New SuperTooltipInfo
    With Superinfo1

      If CUsettings.ToolTipps.KleineTooltipps = True Then
        Header = ""
        .BodyImage = Nothing
        With SuperTooltip1
          ' The font and size limits are set on the shared SuperTooltip1 component, not on this
          ' tooltip alone.
          SetTooltipFont(SuperTooltip1, 8)
          .MinimumTooltipSize = New Size(Spalte_Kate_Anzahl_Breite, 12)
          .MaximumWidth = 200
        End With
        If Len(Text) > 75 Then
          Text = Microsoft.VisualBasic.Left(Text, 75) & " ..."
        End If
      Else
        With SuperTooltip1
          SetTooltipFont(SuperTooltip1, 9)
          .MinimumTooltipSize = New Size(Spalte_Kate_Anzahl_Breite, 12)
          .MaximumWidth = 400
        End With
        If BodyImg Is Nothing Then
          Try
            If Not c.image Is Nothing Then
              If c.image.size.width < 100 Then
                .BodyImage = c.image
              Else
                .BodyImage = My.Resources.MainIcon_32
              End If
            Else
              .BodyImage = My.Resources.MainIcon_32
            End If
          Catch ex As Exception
            .BodyImage = My.Resources.MainIcon_32
          End Try
        Else
          Try
            .BodyImage = BodyImg
          Catch ex As Exception

          End Try
        End If
      End If

      .BodyText = Text
      .Color = CUsettings.ToolTipps.Color
      Dim Hotkey As String = ""
      ' The shortcut is only read in large mode. When present, it appears localized in square
      ' brackets in the footer.
      If CUsettings.ToolTipps.KleineTooltipps = False Then
        Try
          Hotkey = c.AlternateShortCutText
        Catch ex As Exception

        End Try
      End If
      If Hotkey <> "" Then
        .FooterText = "[" & WP.LocalizeShortcutText(Hotkey) & "]"
      Else
        .FooterText = ""
      End If
      If Header = "" Then
        .HeaderText = ""
        .HeaderVisible = False
      Else
        .HeaderText = Header
        .HeaderVisible = True
      End If
    End With

    SuperTooltip1.SetSuperTooltip(c, Superinfo1)
  End Sub

  ''' <summary>
  ''' Files are deleted before folders so the folders can be empty by then. Directory.Delete without
  ''' the recursive flag fails on a folder that is not empty, and that error is swallowed. Both
  ''' lists are replaced afterwards even when some deletions failed, so failed items are not tried
  ''' again.
  ''' </summary>
  Private Sub CleanUpFilesFolder()
    If Not tmpCleanUpFilesArr Is Nothing Then
      If tmpCleanUpFilesArr.Count > 0 Then
        For i As Integer = 0 To tmpCleanUpFilesArr.Count - 1
          Try
            System.IO.File.Delete(tmpCleanUpFilesArr(i))
          Catch ex As Exception

          End Try
        Next
      End If
    End If

    If Not tmpCleanUpOrdner Is Nothing Then
      If tmpCleanUpOrdner.Count > 0 Then
        For i As Integer = 0 To tmpCleanUpOrdner.Count - 1
          Try
            System.IO.Directory.Delete(tmpCleanUpOrdner(i))
          Catch ex As Exception

          End Try
        Next
      End If
    End If

    tmpCleanUpFilesArr = New ArrayList
    tmpCleanUpOrdner = New ArrayList
  End Sub

  Public Sub btn_CDarchivieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CDarchivieren.Click
    ' Does nothing while either archive dialog is already open.
    If Geoeffnet_CDArchivieren = True Or Geoeffnet_MP3CDArchivieren = True Then
      Exit Sub
    End If

    ' The counter is raised before the restyle so ButtonStyle_ArchivButton sees the new value.
    CUsettings.Archivieren.Counter = CUsettings.Archivieren.Counter + 1
    ButtonStyle_ArchivButton()

    frm_CDarchivieren.Show()
  End Sub

  Private Sub btn_CDarchivieren2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CDarchivieren2.Click
    ' The other archive buttons forward with Nothing, since the shared handler does not use its
    ' arguments.
    btn_CDarchivieren_Click(Nothing, Nothing)
  End Sub

  Private Sub btn_CDarchivieren3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CDarchivieren3.Click
    btn_CDarchivieren_Click(Nothing, Nothing)
  End Sub

  Private Sub btn_CDarchivieren4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CDarchivieren4.Click
    btn_CDarchivieren_Click(Nothing, Nothing)
  End Sub

#End Region

End Class
