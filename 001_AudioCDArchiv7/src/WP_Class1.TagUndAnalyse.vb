' Tags one audio file and reads its bitrate and duration. It can also rename the file from a name
' pattern in the settings and pass the changed fields to the in-memory iTunesData song list, a
' database flag and the Windows Media Player library. A "*" in any text parameter means "leave
' this field as it is". The shared flag noTagOps lets only one call work at a time: a call that
' arrives while another runs is written as a "¦"-separated record to
' Arr_Pending_Tagging_Operations instead. Failed tag writes are queued the same way, and failed
' deletes go to Arr_Pending_FileDelete.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports WMPLib
Imports AudioDjStudio
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.Management

Partial Public Class WP_Class1

    ''' <summary>
    ''' Returns "path¦flag¦bitrate¦milliseconds", plus "¦lyrics" when ReturnTheLyrics is set.
    ''' Parameter defaults mean "no change": "*" for text, 0 for SongBeatsPerMinute and PlayCount,
    ''' "" for Bilddateiname and -1 for ACAWert. PlayCount -1 means "reset the count to 0". A retry
    ''' record has 24 fields in parameter order, from Dateiname up to ACAWert. The Umbenennen and
    ''' ReturnTheLyrics slots are always "0" in it, so a retry never renames and never returns
    ''' lyrics. iTunesLibAktualisieren and DBggfAktualisieren are not stored.
    ''' </summary>
    Public Function Tag_und_Analyse_Datei(ByVal Dateiname As String,
                                          Optional ByVal Album As String = "*",
                                          Optional ByVal AlbumArtist As String = "*",
                                          Optional ByVal Artist As String = "*",
                                          Optional ByVal Title As String = "*",
                                          Optional ByVal Track As String = "*",
                                          Optional ByVal GesamtTracks As String = "*",
                                          Optional ByVal Genre As String = "*",
                                          Optional ByVal Jahr As String = "*",
                                          Optional ByVal Kommentar As String = "*",
                                          Optional ByVal Lyric As String = "*",
                                          Optional ByVal Komponist As String = "*",
                                          Optional ByVal Dirigent As String = "*",
                                          Optional ByVal Orchester As String = "*",
                                          Optional ByVal Herausgeber As String = "*",
                                          Optional ByVal SongBeatsPerMinute As Integer = 0,
                                          Optional ByVal PlayCount As Integer = 0,
                                          Optional ByVal Bilddateiname As String = "",
                                          Optional ByVal Umbenennen As Boolean = False,
                                          Optional ByVal TagVorherLoeschen As Boolean = False,
                                          Optional ByVal WennVorhandenDannNichtUmkopieren As Boolean = False,
                                          Optional ByVal ReturnTheLyrics As Boolean = False,
                                          Optional ByVal NachWMPLibUebernehmen As Boolean = False,
                                          Optional ByVal ACAWert As Integer = -1,
                                          Optional ByVal iTunesLibAktualisieren As Boolean = True,
                                          Optional ByVal DBggfAktualisieren As Boolean = True) As String

        ' Another call is already working. This call is queued with all its values and does
        ' nothing else, and it does not touch noTagOps.
        If noTagOps = True Then
            Console.WriteLine("*** TagAnalyse abgebrochen ***")
            Arr_Pending_Tagging_Operations.Add(Dateiname & "¦" & Album & "¦" & AlbumArtist & "¦" & Artist & "¦" & Title & "¦" & Track & "¦" & GesamtTracks & "¦" & Genre & "¦" & Jahr & _
                                               "¦" & Kommentar & "¦" & Lyric & "¦" & Komponist & "¦" & Dirigent & "¦" & Orchester & "¦" & Herausgeber & _
                                               "¦" & Format(SongBeatsPerMinute, "########0") & "¦" & Format(PlayCount, "##############0") & "¦" & Bilddateiname & "¦" & "0" & "¦" & Format(CInt(TagVorherLoeschen), "#0") & _
                                               "¦" & Format(CInt(WennVorhandenDannNichtUmkopieren), "#0") & "¦" & "0" & "¦" & Format(CInt(NachWMPLibUebernehmen), "#0") & "¦" & Format(ACAWert, "##0"))
            ' A queued call returns the original name with zero flag, bitrate and duration, e.g.
            ' "C:\a.mp3¦0¦0¦0¦".
            Return Dateiname & "¦" & "0" & "¦" & "0" & "¦" & "0" & "¦"
        End If
        ' Claims the flag for this call. It is set back to False only at the end of the function,
        ' which every path past this point reaches.
        noTagOps = True

        ' Starts with the separator, so appending it at the end adds a "¦lyrics" field. It stays
        ' only "¦" for formats whose lyrics are not read back.
        Dim LyricString As String = "¦"

        ' Set by any failed tag write or any caught exception. It makes the call queue itself for
        ' a retry with the file's current name.
        Dim Dateityp_ohne_iTd_CoB As Boolean = False
        Dim Bitrate As Integer = 0
        Dim Spieldauer As Integer = 0
        ' Builds the result: first "path¦", then a "1" or "0" for the format-specific save.
        ' Bitrate and duration are appended at the end.
        Dim tmpOutput As String = ""
        ' Holds a database statement and its FileID. They are filled while a cover is written and
        ' run only after all tagging is done.
        Dim DBupdate As String = ""
        Dim DBupdateFileID As String = ""
        Dim oCon As OleDbConnection
        Dim oCmd As OleDbCommand

        ' If the file is missing, nothing is done and the result is just "¦0¦0" (an empty path,
        ' then bitrate 0 and duration 0).
        If IO.File.Exists(Dateiname) = True Then
            Try
                Try
                    ' Resets the file attributes, which clears read-only, before the move and tag
                    ' writes. A failure here is ignored on purpose.
                    SetAttr(Dateiname, FileAttribute.Normal)
                Catch e As Exception
                    ' Datei konditionell entsperren.
                End Try
                Dim tmpDateiname() As String = Split(Dateiname, ".", , )
                Dim tmpDateityp As String
                ' The extension is the text after the last dot, trimmed and lowercased, so
                ' "Song.MP3" gives "mp3". A name without a dot yields the whole name.
                tmpDateityp = LCase(Trim(tmpDateiname(UBound(tmpDateiname))))

                ' Trimming keeps "*" as "*", so " * " still means "unchanged". Lyric is not
                ' trimmed.
                Album = Trim(Album)
                Artist = Trim(Artist)
                Title = Trim(Title)
                Track = Trim(Track)
                Genre = Trim(Genre)
                Jahr = Trim(Jahr)
                Kommentar = Trim(Kommentar)
                Komponist = Trim(Komponist)
                Dirigent = Trim(Dirigent)
                Orchester = Trim(Orchester)
                AlbumArtist = Trim(AlbumArtist)
                Herausgeber = Trim(Herausgeber)
                GesamtTracks = Trim(GesamtTracks)

                ' Sicherheitskontrolle
                Dim tmpOutputDateiname As String = Dateiname
                ' A rename needs both artist and title to be non-empty; otherwise the file keeps
                ' its name.
                If (Artist = "") Or (Title = "") Then Umbenennen = False

                If (Umbenennen = True) Then

                    ' Builds the new name from the lowercased pattern in the settings. German
                    ' placeholders are first mapped to the English ones, so both spellings work.
                    tmpOutputDateiname = Trim(LCase(CUsettings.MusikDateiname))
                    tmpOutputDateiname = Replace(tmpOutputDateiname, "<interpret>", "<artist>", , , CompareMethod.Binary)
                    tmpOutputDateiname = Replace(tmpOutputDateiname, "<spur>", "<track>", , , CompareMethod.Binary)
                    tmpOutputDateiname = Replace(tmpOutputDateiname, "<titel>", "<title>", , , CompareMethod.Binary)
                    tmpOutputDateiname = Replace(tmpOutputDateiname, "<jahr>", "<year>", , , CompareMethod.Binary)

                    '2.11.2:
                    Track = Format(Val(GB_Helper.GBFunc.AllowedChars(Track, "0123456789")), "##00")
                    ' Track has just been reduced to the digit characters and padded with "##00",
                    ' so "7" becomes "07" and an empty track becomes "00". This reformatted Track
                    ' is also what the tags receive later. Jahr is treated the same way unless it
                    ' is "*".
                    If Jahr <> "*" Then Jahr = Format(Val(GB_Helper.GBFunc.AllowedChars(Jahr, "0123456789")), "##00")

                    ' A track of "00" drops the placeholder completely unless the setting
                    ' Use00asTrack allows "00" in file names.
                    If (Track = "00" And CUsettings.Use00asTrack = False) Then
                        tmpOutputDateiname = Replace(tmpOutputDateiname, "<track>", "", , , CompareMethod.Binary)
                    Else : tmpOutputDateiname = Replace(tmpOutputDateiname, "<track>", Track, , , CompareMethod.Binary)
                    End If

                    ' The artist placeholder gets the value of WP.SortierIndex_fuer_Artist, not
                    ' the raw artist.
                    tmpOutputDateiname = Replace(tmpOutputDateiname, "<artist>", WP.SortierIndex_fuer_Artist(Artist), , , CompareMethod.Binary)
                    ' Album may still be "*" here; a "*" at either end of the name is removed by
                    ' the loops below.
                    tmpOutputDateiname = Replace(tmpOutputDateiname, "<album>", Album, , , CompareMethod.Binary)
                    tmpOutputDateiname = Replace(tmpOutputDateiname, "<title>", Title, , , CompareMethod.Binary)
                    ' An unchanged year ("*") is written as "00" into the name.
                    tmpOutputDateiname = Replace(tmpOutputDateiname, "<year>", If(Jahr = "*", "00", Jahr), , , CompareMethod.Binary)

                    ' Removes spaces, "*" and "-" from both ends, one character at a time.
                    ' Example: pattern "<track> - <artist> - <title>" with the track dropped gives
                    ' " - Artist - Title", which becomes "Artist - Title".
                    While (Left(tmpOutputDateiname, 1) = " " Or Left(tmpOutputDateiname, 1) = "*" Or Left(tmpOutputDateiname, 1) = "-")
                        tmpOutputDateiname = Right(tmpOutputDateiname, VB.Len(tmpOutputDateiname) - 1)
                    End While
                    While (Right(tmpOutputDateiname, 1) = " " Or Right(tmpOutputDateiname, 1) = "*" Or Right(tmpOutputDateiname, 1) = "-")
                        tmpOutputDateiname = Left(tmpOutputDateiname, VB.Len(tmpOutputDateiname) - 1)
                    End While

                    tmpOutputDateiname = Trim(tmpOutputDateiname)

                    ' If nothing is left of the name, a new GUID is used so the file still gets a
                    ' name.
                    If tmpOutputDateiname = "" Then tmpOutputDateiname = Guid.NewGuid.ToString
                    ' The new file stays in the original folder. Only the base name is built by
                    ' ErstellDateiname, and the original extension is added again.
                    tmpOutputDateiname = GB_Helper.GBFF.FolderNameFromFilename(Dateiname) & GB_Helper.GBFF.ErstellDateiname(Trim(tmpOutputDateiname), 105, False, False, False) & "." & tmpDateityp
                    Dim j As Integer
                    ' Handles a target that already exists.
                    If (System.IO.File.Exists(tmpOutputDateiname) = True) Then
                        ' If the caller asked not to move onto an existing file, or the target is
                        ' the source itself (ignoring case), the original stays in place. The jump
                        ' to next_step skips the move and the iTunesData update, and the tags are
                        ' written to the original.
                        If WennVorhandenDannNichtUmkopieren = True Or LCase(tmpOutputDateiname) = LCase(Dateiname) Then
                            '' Ziel gleich Quelle, also GAR NICHTS TUN und zurück an Aufrufendes Programm senden.
                            tmpOutputDateiname = Dateiname
                            tmpOutput = Dateiname & "¦"
                            GoTo next_step
                        Else
                            Dim tmpBasisname As String = GB_Helper.GBFF.FilenameOnly(tmpOutputDateiname, True)
                            ' Otherwise the first free numbered name is taken, e.g. "Artist -
                            ' Title (1).mp3", then "(2)", and so on up to 9999.
                            For j = 1 To 9999
                                tmpOutputDateiname = GB_Helper.GBFF.FolderNameFromFilename(Dateiname) & tmpBasisname & " (" & Format(j, "###0") & ")." & tmpDateityp
                                If (System.IO.File.Exists(tmpOutputDateiname) = False) Then Exit For
                            Next
                        End If
                    End If
                    Dim BoolFileMove As Boolean = False
                    Try

                        ' A move is tried first; any failure switches to copying.
                        IO.File.Move(Dateiname, tmpOutputDateiname)

                    Catch ex As Exception
                        BoolFileMove = True ' Umkopieren sodann erforderlich
                    End Try

                    If BoolFileMove = True Then ' FileMove erfolglos:
                        ' The copy overwrites the target. The original is then still present and
                        ' is deleted further below, once tagging has finished. If the copy fails
                        ' too, the outer Catch handles it while tmpOutput is still empty, so
                        ' nothing is queued.
                        System.IO.File.Copy(Dateiname, tmpOutputDateiname, True)
                    End If

                    ' From here on, every step works on tmpOutputDateiname, the file's current
                    ' location.
                    tmpOutput = tmpOutputDateiname & "¦"

                    ' iTunesData is touched only when the path really changed (compared
                    ' case-insensitively and trimmed).
                    If Trim(LCase(Dateiname)) <> Trim(LCase(tmpOutputDateiname)) Then

                        ''############################################

                        ' Versuchen, einen iTunes-Eintrag in entweder DB oder Lib korrekt zu reflektieren.
                        If avail_iTunes = True And CUsettings.deaktivieren_iTunes = False Then
                            ' Loads the library data on first use, then looks for the entry under
                            ' the old file name.
                            If iTunesLibAktualisieren = True Then
                                Dim gefunden As Boolean = False
                                If iTunesLib_Inited = False Then init_iTunesLib(False)
                                For i1 As Integer = 0 To UBound(iTunesData.Song)
                                    ' Matching ignores case and surrounding spaces. Only the first
                                    ' matching song is updated.
                                    If Trim(LCase(iTunesData.Song(i1).Filename)) = Trim(LCase(Dateiname)) Then

                                        ' HIER durchsuchte Datei/Lib Eintragen:
                                        'WICHTIG LCase bzw. Trim
                                        If Album <> "*" Then iTunesData.Song(i1).Album = Album
                                        ' Each field is copied only when it is not "*", so
                                        ' existing values are kept for untouched fields.
                                        If Artist <> "*" Then iTunesData.Song(i1).Artist = Artist
                                        If Kommentar <> "*" Then iTunesData.Song(i1).Comment = Kommentar
                                        If Komponist <> "*" Then iTunesData.Song(i1).Composer = Komponist
                                        ' A positive PlayCount replaces the stored count; -1
                                        ' resets it to 0; 0 leaves it alone.
                                        If PlayCount > 0 Then iTunesData.Song(i1).PlayedCount = PlayCount

                                        ' V 2.11.3 Folgendes: = -1 statt < 0
                                        If PlayCount = -1 Then iTunesData.Song(i1).PlayedCount = 0
                                        If Title <> "*" Then iTunesData.Song(i1).Name = Title
                                        ' Track is only taken if its numeric value is 1 to 99, and
                                        ' the year only if it is 1901 to 2499. A "*" has Val 0, so
                                        ' it never passes.
                                        If Val(Track) > 0 And Val(Track) < 100 Then iTunesData.Song(i1).TrackNumber = Val(Track)
                                        If Val(Jahr) > 1900 And Val(Jahr) < 2500 Then iTunesData.Song(i1).Year = Val(Jahr)

                                        ' Marks both the song and the whole data set as changed,
                                        ' so the pending changes can be detected and written back
                                        ' elsewhere.
                                        iTunesData.Song(i1).NeedUpdate = True
                                        iTunesData.NeedUpdate = True
                                        gefunden = True
                                        Exit For
                                    Else
                                        ' Datei nicht in iTunes-Library
                                    End If
                                Next
                            End If
                        End If

                        ''############################################
                    End If
                Else
                    ' Kein Umbenennen - sodann im Falle einer Tag-Änderung NUR ID3-Infos aktualisieren.
                    '1.10.1.6: Genauso wie die obigen Routinen: Testen, ob durchsuchte Datei in iTunesLib

                    If avail_iTunes = True And CUsettings.deaktivieren_iTunes = False Then
                        ' Without a rename, the entry found under the unchanged name gets the same
                        ' field rules as in the rename branch.
                        If iTunesLibAktualisieren = True Then
                            Dim gefunden As Boolean = False
                            If iTunesLib_Inited = False Then init_iTunesLib(False)
                            For i1 As Integer = 0 To UBound(iTunesData.Song)
                                ' Same case-insensitive, trimmed match on the file name; only the
                                ' first hit is changed.
                                If Trim(LCase(iTunesData.Song(i1).Filename)) = Trim(LCase(Dateiname)) Then

                                    ' HIER durchsuchte Datei/Lib Eintragen:
                                    'WICHTIG LCase bzw. Trim
                                    If Album <> "*" Then iTunesData.Song(i1).Album = Album
                                    If Artist <> "*" Then iTunesData.Song(i1).Artist = Artist
                                    If Kommentar <> "*" Then iTunesData.Song(i1).Comment = Kommentar
                                    If Komponist <> "*" Then iTunesData.Song(i1).Composer = Komponist

                                    ' Same PlayCount rule: a positive value sets the count, -1
                                    ' resets it, 0 keeps it.
                                    If PlayCount > 0 Then iTunesData.Song(i1).PlayedCount = PlayCount
                                    ' V 2.11.3 Folgendes: = -1 statt < 0
                                    If PlayCount = -1 Then iTunesData.Song(i1).PlayedCount = 0

                                    If Title <> "*" Then iTunesData.Song(i1).Name = Title
                                    ' Same ranges as above: track 1 to 99, year 1901 to 2499.
                                    If Val(Track) > 0 And Val(Track) < 100 Then iTunesData.Song(i1).TrackNumber = Val(Track)

                                    If Val(Jahr) > 1900 And Val(Jahr) < 2500 Then iTunesData.Song(i1).Year = Val(Jahr)

                                    iTunesData.Song(i1).NeedUpdate = True
                                    iTunesData.NeedUpdate = True
                                    gefunden = True
                                    Exit For
                                Else
                                    ' Datei nicht in iTunes-Library
                                End If
                            Next
                        End If
                    End If
                    ''############################################

                    tmpOutput = Dateiname & "¦"

                End If
' Reached by both branches and by the jump for an existing target. tmpOutput then holds "path¦".
next_step:

                ' The AudioGenie2 object is created once and reused by later calls.
                If AGenie Is Nothing Then
                    AGenie = New AudioGenie2()

                    AGenie.DisablePopupKey("YOUR_AUDIOGENIE_KEY")

                    With AGenie
                        Dim DL As String = ""
                        ' On creation, an analysis of an empty name and an album read are run
                        ' once. Their results in DL are discarded.
                        DL = .AUDIOAnalyzeFile("")
                        DL = .AUDIOAlbum.ToString
                    End With
                End If


                '###########################################################################################################################################################

                With AGenie

                    ' The analysis reads the file at its new location. Bitrate and duration come
                    ' from this state before any tag is written.
                    .AUDIOAnalyzeFile(tmpOutputDateiname)
                    Bitrate = .AUDIOGetBitrate
                    Spieldauer = .AUDIOGetDurationMillis

                    ' Counts a usage statistic at most once per call, when the requested album,
                    ' artist or title differs from what the file holds. Errors while comparing are
                    ' ignored.
                    Try
                        Dim ID3Tag_Geaendert As Boolean = False
                        If Album <> "*" AndAlso Album <> .AUDIOAlbum Then ID3Tag_Geaendert = True
                        If Artist <> "*" AndAlso Artist <> .AUDIOArtist Then ID3Tag_Geaendert = True
                        If Title <> "*" AndAlso Title <> .AUDIOTitle Then ID3Tag_Geaendert = True

                        If ID3Tag_Geaendert = True Then CUsettings.Nutz.ID3Tag_Geaendert += 1
                    Catch ex As Exception

                    End Try


                    '###########################################################################################################################################################

                    Select Case tmpDateityp

                        ' MP3 files get an ID3v1 tag and an ID3v2 tag, and later also the generic
                        ' AUDIO fields from the second Select Case.
                        Case "mp3"
                            If CUsettings.ID3v2_Unicode = True Then
                                .ID3V2SetTextFormatToAnsi()
                            End If

                            ' With TagVorherLoeschen, the old ID3v1 tag is removed and saved at
                            ' once, before the new values are set.
                            If TagVorherLoeschen = True Then
                                .ID3V1RemoveTag()
                                .ID3V1SaveChanges()
                            End If

                            '############################################################################################

                            ''Schreiben ID3V1-Tag
                            If Album <> "*" Or Artist <> "*" Or Kommentar <> "*" Or Genre <> "*" Or Title <> "*" Or (Val(Track) > 0 And Val(Track) < 100) Or (Val(Jahr) > 0 And Val(Jahr) < 10000) Then

                                ' The ID3v1 block runs only if at least one field would be
                                ' written. The track must be 1 to 99 and the year 1 to 9999. A "*"
                                ' has Val 0, so it fails both range checks.
                                If Album <> "*" Then AGenie.ID3V1Album = Album
                                If Artist <> "*" Then AGenie.ID3V1Artist = Artist
                                If Kommentar <> "*" Then AGenie.ID3V1Comment = Kommentar
                                If Genre <> "*" Then .ID3V1Genre = Genre

                                If Title <> "*" Then AGenie.ID3V1Title = Title

                                If Val(Track) > 0 And Val(Track) < 100 Then AGenie.ID3V1Track = Track
                                If Val(Jahr) > 0 And Val(Jahr) < 10000 Then AGenie.ID3V1Year = Jahr

                                Dim boolID3V1Write As Boolean = False
                                Try
                                    boolID3V1Write = AGenie.ID3V1SaveChanges
                                Catch e As Exception

                                End Try

                                ' A failed or throwing ID3v1 save only marks the call for a retry
                                ' and does not stop the ID3v2 step.
                                If boolID3V1Write = False Then
                                    Dateityp_ohne_iTd_CoB = True
                                End If
                            End If

                            '############################################################################################

                            If TagVorherLoeschen = True Then
                                ' With TagVorherLoeschen, comments, lyrics, pictures,
                                ' popularimeters, user frames, texts and URLs are deleted and the
                                ' tag is removed. This is saved before the new frames are set.
                                .ID3V2DeleteComments()
                                .ID3V2DeleteLyrics()
                                .ID3V2DeletePictures()
                                .ID3V2DeletePopularimeters()
                                .ID3V2DeleteUserFrames()
                                .ID3V2DeleteUserTexts()
                                .ID3V2DeleteUserURLs()
                                .ID3V2RemoveTag()
                                .ID3V2SaveChanges()
                            End If

                            If CUsettings.ID3v2_Unicode = True Then
                                .ID3V2SetTextFormatToAnsi()
                            End If

                            ' Album and artist are written to both the normal and the "original"
                            ' frames.
                            If Not Album = "*" Then .ID3V2Album = Album
                            If Not Artist = "*" Then .ID3V2Artist = Artist
                            If SongBeatsPerMinute > 0 Then .ID3V2BeatsPerMinute = Format(SongBeatsPerMinute, "############.##")
                            If Not Komponist = "*" Then .ID3V2Composer = Komponist
                            If Not Dirigent = "*" Then .ID3V2Conductor = Dirigent
                            If Not Jahr = "*" Then .ID3V2Date = Jahr
                            If Not Genre = "*" Then .ID3V2Genre = Genre
                            If Not Orchester = "*" Then .ID3V2Orchestra = Orchester
                            If Not Album = "*" Then .ID3V2OriginalAlbum = Album
                            If Not Artist = "*" Then .ID3V2OriginalArtist = Artist
                            If Not Herausgeber = "*" Then .ID3V2Publisher = Herausgeber
                            ' The old comment frames are deleted first, so exactly one comment
                            ' (index 1, language "ENG") remains.
                            If Not Kommentar = "*" Then
                                .ID3V2DeleteComments()
                                .ID3V2SetComment(1, "ENG", "Comment", Kommentar)
                            End If
                            ' Same replace rule for lyrics: delete all, then set one at index 1.
                            If Not Lyric = "*" Then
                                .ID3V2DeleteLyrics()
                                .ID3V2SetLyric(1, "ENG", "Lyrics", Lyric)
                            End If
                            ' 2.9.4: ReturnTheLyrics
                            If ReturnTheLyrics = True Then
                                ' Reads back after any new lyric was set, so the result holds the
                                ' new text if one was given.
                                LyricString += .ID3V2GetLyric(1)
                            End If
                            ' The cover is written only if the image file exists. The CBV flag is
                            ' prepared for the file's ID whether or not the later save succeeds.
                            If Bilddateiname <> "" Then
                                If System.IO.File.Exists(Bilddateiname) = True Then
                                    .ID3V2SetPicture(Bilddateiname, "Cover", 1, PictureType.COVER_FRONT, PictureLink.AS_PICTURE)
                                    If DBggfAktualisieren = True Then
                                        DBupdate = "UPDATE Musik_Dateien SET CBV=1 WHERE FileID=?"
                                        DBupdateFileID = GB_Helper.DB.GetFileIDFromFilename(tmpOutputDateiname, False)
                                    End If
                                End If
                            End If

                            ' The time frame is stamped with the current time in the short time
                            ' format.
                            .ID3V2Time = Format(Now, "t")
                            If Not Title = "*" Then .ID3V2Title = Title
                            ' ID3v2 accepts track numbers 1 to 999, while ID3v1 and most other
                            ' formats here accept only 1 to 99.
                            If Val(Track) > 0 And Val(Track) < 1000 Then .ID3V2Track = Track
                            If Not Jahr = "*" Then .ID3V2Year = Jahr

                            ' Same PlayCount rule as for iTunesData; write errors are ignored.
                            If PlayCount > 0 Then
                                Try
                                    .ID3V2PlayCounter = PlayCount
                                Catch e As Exception

                                End Try
                            ElseIf PlayCount = -1 Then
                                Try : .ID3V2PlayCounter = 0 : Catch e As Exception

                                End Try
                            End If

                            If CUsettings.ID3v2_Unicode = True Then
                                .ID3V2SetTextFormatToAnsi()
                            End If

                            Dim y As Boolean = False
                            Try
                                y = .ID3V2SaveChanges()
                            Catch e As Exception

                            End Try
                            ' CInt(True) is -1 in VB, so Math.Abs turns a successful save into "1"
                            ' and a failed one into "0".
                            tmpOutput += Format(Math.Abs(CInt(y)), "0")

                            If y = False Then
                                Dateityp_ohne_iTd_CoB = True
                            End If

                            '############################################################################################


                        Case "wma"
                            ' WMA-Tagging
                            If TagVorherLoeschen = True Then
                                ' With TagVorherLoeschen, WMA only loses its pictures, and the
                                ' removal is saved at once.
                                .WMADeletePictures()
                                .WMASaveChanges()
                            End If

                            If Not Album = "*" Then .WMAAlbum = Album
                            If Not AlbumArtist = "*" Then .WMAAlbumArtist = AlbumArtist
                            If Not Artist = "*" Then .WMAArtist = Artist
                            If SongBeatsPerMinute > 0 Then .WMABeatsPerMinute = Format(SongBeatsPerMinute, "############.##")
                            If Not Kommentar = "*" Then .WMAComment = Kommentar
                            If Not Komponist = "*" Then .WMAComposer = Komponist
                            If Not Dirigent = "*" Then .WMAConductor = Dirigent
                            If Not Genre = "*" Then .WMAGenre = Genre
                            If Not Lyric = "*" Then .WMALyrics = Lyric
                            ' 2.9.4: ReturnTheLyrics
                            If ReturnTheLyrics = True Then
                                ' Reads back after a possible new lyric, as in the MP3 branch.
                                LyricString += .WMALyrics
                            End If
                            If Not Herausgeber = "*" Then .WMAPublisher = Herausgeber
                            If Not Title = "*" Then .WMATitle = Title
                            If Val(Track) > 0 And Val(Track) < 100 Then .WMATrackNumber = Track
                            If Not Jahr = "*" Then .WMAYear = Jahr

                            If Bilddateiname <> "" Then
                                If System.IO.File.Exists(Bilddateiname) = True Then
                                    ' Existing pictures are removed, so the new cover is the only
                                    ' one.
                                    .WMADeletePictures()
                                    Dim b As Boolean = False
                                    Try
                                        b = .WMASetPicture(Bilddateiname, "Cover", 1, PictureType.COVER_FRONT)
                                    Catch e As Exception

                                    End Try
                                    ' A failed cover write queues a retry. The database flag is
                                    ' prepared only when the cover write succeeded.
                                    If b = False Then Dateityp_ohne_iTd_CoB = True
                                    If b = True And DBggfAktualisieren = True Then
                                        DBupdate = "UPDATE Musik_Dateien SET CBV=1 WHERE FileID=?"
                                        DBupdateFileID = GB_Helper.DB.GetFileIDFromFilename(tmpOutputDateiname, False)
                                    End If
                                End If
                            End If

                            Dim y As Boolean = False
                            Try
                                y = .WMASaveChanges()
                            Catch ex As Exception

                            End Try
                            ' Appends "1" or "0" for the WMA save, computed in the same way as for
                            ' MP3.
                            tmpOutput += Format(Math.Abs(CInt(y)), "0")

                            If y = False Then
                                Dateityp_ohne_iTd_CoB = True
                            End If

                            '############################################################################################


                        Case "flac"
                            ' FlacTagging:
                            If Not Album = "*" Then .FLACAlbum = Album
                            ' FLAC gets no cover, lyrics or play count here.
                            If Not Artist = "*" Then .FLACArtist = Artist
                            If Not Kommentar = "*" Then .FLACComment = Kommentar
                            If Not Jahr = "*" Then .FLACDate = Jahr
                            If Not Genre = "*" Then .FLACGenre = Genre
                            ' The artist is also written as the performer.
                            If Not Artist = "*" Then .FLACPerformer = Artist
                            If Not Title = "*" Then .FLACTitle = Title
                            If Val(Track) > 0 And Val(Track) < 100 Then .FLACTrack = Track

                            Dim y As Boolean = False
                            Try
                                y = .FLACSaveChanges()
                            Catch ex As Exception

                            End Try
                            ' Appends "1" or "0" for the FLAC save.
                            tmpOutput += Format(Math.Abs(CInt(y)), "0")

                            If y = False Then
                                Dateityp_ohne_iTd_CoB = True
                            End If
                            ''#######################################


                        Case "ogg"
                            ' OGGvorbis-Tagging - v 2.10.6

                            Dim afile As New TagLib.Ogg.File(tmpOutputDateiname)
                            ' OGG is tagged with TagLib instead of AudioGenie2. An exception from
                            ' opening the file goes to the outer Catch.
                            With afile
                                ' Write access is needed for the Save call below.
                                .Mode = TagLib.File.AccessMode.Write
                                With .Tag
                                    If TagVorherLoeschen = True Then
                                        ' With TagVorherLoeschen, the whole tag is cleared before
                                        ' the new values are set.
                                        .Clear()
                                    End If

                                    If Not Album = "*" Then .Album = Album
                                    ' A one-element array holds single values for the list
                                    ' properties (album artists, performers, composers, genres).
                                    Dim tmpStrArray(0) As String
                                    If Not AlbumArtist = "*" Then
                                        tmpStrArray(0) = AlbumArtist
                                        .AlbumArtists = tmpStrArray
                                    End If
                                    If SongBeatsPerMinute > 0 Then .BeatsPerMinute = SongBeatsPerMinute
                                    If Not Title = "*" Then .Title = Title
                                    If Not Artist = "*" Then
                                        tmpStrArray(0) = Artist
                                        .Performers = tmpStrArray
                                    End If
                                    If Not Komponist = "*" Then
                                        tmpStrArray(0) = Komponist
                                        .Composers = tmpStrArray
                                    End If
                                    If Not Dirigent = "*" Then .Conductor = Dirigent
                                    If Not Genre = "*" Then
                                        tmpStrArray(0) = Genre
                                        .Genres = tmpStrArray
                                    End If
                                    If Not Lyric = "*" Then .Lyrics = Lyric
                                    ' Numbers are converted with Val, so a Jahr of "2001" becomes
                                    ' 2001. GesamtTracks is used only if it is above 0.
                                    If Val(Track) > 0 And Val(Track) < 100 Then .Track = Val(Track)
                                    If Val(GesamtTracks) > 0 Then .TrackCount = Val(GesamtTracks)
                                    If Not Jahr = "*" Then .Year = Val(Jahr)

                                End With
                                ' Unlike AudioGenie2, TagLib reports failure by throwing. A throw
                                ' gives "0" and queues a retry.
                                Try
                                    .Save()
                                    tmpOutput += "1"
                                Catch ex As Exception
                                    tmpOutput += "0"
                                    Dateityp_ohne_iTd_CoB = True
                                End Try
                            End With

                            ''#######################################


                        Case "mp4", "m4a"
                            ' MP4-Tagging
                            Try
                                ' Opening the MP4 file is guarded here, so a failure only queues a
                                ' retry and appends no flag digit.
                                Dim afile As New TagLib.Mpeg4.File(tmpOutputDateiname)
                                With afile
                                    .Mode = TagLib.File.AccessMode.Write
                                    With .Tag
                                        If TagVorherLoeschen = True Then
                                            .Clear()
                                        End If

                                        If Not Album = "*" Then .Album = Album
                                        Dim tmpStrArray(0) As String
                                        If Not AlbumArtist = "*" Then
                                            tmpStrArray(0) = AlbumArtist
                                            .AlbumArtists = tmpStrArray
                                        End If
                                        If SongBeatsPerMinute > 0 Then .BeatsPerMinute = SongBeatsPerMinute
                                        If Not Title = "*" Then .Title = Title
                                        If Not Artist = "*" Then
                                            tmpStrArray(0) = Artist
                                            .Performers = tmpStrArray
                                        End If
                                        If Not Komponist = "*" Then
                                            tmpStrArray(0) = Komponist
                                            .Composers = tmpStrArray
                                        End If
                                        If Not Dirigent = "*" Then .Conductor = Dirigent
                                        If Not Genre = "*" Then
                                            tmpStrArray(0) = Genre
                                            .Genres = tmpStrArray
                                        End If
                                        If Not Lyric = "*" Then .Lyrics = Lyric
                                        ' 2.9.4: ReturnTheLyrics
                                        If ReturnTheLyrics = True Then
                                            ' Reads back after a possible new lyric.
                                            LyricString += .Lyrics
                                        End If

                                        ' MP4 accepts track numbers 1 to 999.
                                        If Val(Track) > 0 And Val(Track) < 1000 Then .Track = Val(Track)
                                        If Val(GesamtTracks) > 0 Then .TrackCount = Val(GesamtTracks)
                                        If Not Jahr = "*" Then .Year = Val(Jahr)

                                        If Bilddateiname <> "" Then
                                            If System.IO.File.Exists(Bilddateiname) = True Then
                                                Dim tmpPic As New TagLib.Picture(Bilddateiname)
                                                Dim tmpPics(0) As TagLib.IPicture
                                                tmpPics(0) = tmpPic
                                                ' The cover replaces all pictures with this single
                                                ' one and prepares the CBV database flag.
                                                .Pictures = tmpPics
                                                If DBggfAktualisieren = True Then
                                                    DBupdate = "UPDATE Musik_Dateien SET CBV=1 WHERE FileID=?"
                                                    DBupdateFileID = GB_Helper.DB.GetFileIDFromFilename(tmpOutputDateiname, False)
                                                End If
                                            End If
                                        End If

                                    End With
                                    ' A failed save gives "0" and queues a retry, as for OGG.
                                    Try
                                        .Save()
                                        tmpOutput += "1"
                                    Catch ex As Exception
                                        tmpOutput += "0"
                                        Dateityp_ohne_iTd_CoB = True
                                    End Try
                                End With

                            Catch ex As Exception

                                Dateityp_ohne_iTd_CoB = True

                            End Try
                            ''#######################################
                    End Select

                    '###########################################################################################################################################################

                    Select Case tmpDateityp
                        ' The second pass writes the generic AudioGenie2 fields. OGG, MP4/M4A and
                        ' the listed formats are skipped. MP3, WMA, FLAC and every other extension
                        ' get this pass after any format-specific writes above.
                        Case "ogg"
                            ' OGG: bereits über TagLib getaggt.
                        Case "wav", "aac", "voc", "w64", "aiff", "au", "caf", "paf", "pvf", "mp4", "m4a"
                            ' Keine weitere Bearbeitung.
                        Case Else
                            ' As for ID3v1, this runs only if at least one field would change,
                            ' with track 1 to 99 and year 1 to 9999.
                            If Not Album = "*" Or Not Artist = "*" Or Not Kommentar = "*" Or Not Genre = "*" Or Not Title = "*" Or (Val(Track) > 0 And Val(Track) < 100) Or (Val(Jahr) > 0 And Val(Jahr) < 10000) Then

                                If Album <> "*" Then .AUDIOAlbum = Album
                                If Artist <> "*" Then .AUDIOArtist = Artist
                                If Kommentar <> "*" Then .AUDIOComment = Kommentar
                                If Genre <> "*" Then .AUDIOGenre = Genre
                                If Title <> "*" Then .AUDIOTitle = Title
                                ' The track is written without padding, e.g. "07" becomes "7".
                                If Val(Track) > 0 And Val(Track) < 1000 Then .AUDIOTrack = Format(Val(Track), "###0")
                                If Jahr <> "*" Then .AUDIOYear = Jahr

                                Dim boolAudioWrite As Boolean = False
                                Try
                                    boolAudioWrite = .AUDIOSaveChanges()
                                Catch ex As Exception

                                End Try

                                ' A failed generic save also queues a retry.
                                If boolAudioWrite = False Then
                                    Dateityp_ohne_iTd_CoB = True
                                End If
                            End If
                    End Select

                End With

                ' The retry record uses the current path, so a later retry finds the file after
                ' the rename. The rename slot stays "0", so it is not renamed again.
                If Dateityp_ohne_iTd_CoB = True Then
                    Arr_Pending_Tagging_Operations.Add(tmpOutputDateiname & "¦" & Album & "¦" & AlbumArtist & "¦" & Artist & "¦" & Title & "¦" & Track & "¦" & GesamtTracks & "¦" & Genre & "¦" & Jahr & _
                                                       "¦" & Kommentar & "¦" & Lyric & "¦" & Komponist & "¦" & Dirigent & "¦" & Orchester & "¦" & Herausgeber & _
                                                       "¦" & Format(SongBeatsPerMinute, "########0") & "¦" & Format(PlayCount, "##############0") & "¦" & Bilddateiname & "¦" & "0" & "¦" & Format(CInt(TagVorherLoeschen), "#0") & _
                                                       "¦" & Format(CInt(WennVorhandenDannNichtUmkopieren), "#0") & "¦" & "0" & "¦" & Format(CInt(NachWMPLibUebernehmen), "#0") & "¦" & Format(ACAWert, "##0"))
                End If

                ' Both files exist only after the copy fallback, because a successful move leaves
                ' no original. The original copy is removed now.
                If (LCase(tmpOutputDateiname) <> LCase(Dateiname)) And Trim(tmpOutputDateiname) <> "" And Trim(Dateiname) <> "" Then
                    If System.IO.File.Exists(tmpOutputDateiname) = True And System.IO.File.Exists(Dateiname) = True Then

                        Dim Boolundso As Boolean = False
                        Try
                            IO.File.Delete(Dateiname)
                        Catch ex As Exception
                            Boolundso = True
                        End Try
                        ' ZUVOR Existenz-Check mit .FileExists
                        If Boolundso = True Then
                            ' An original that cannot be deleted, for example because it is
                            ' locked, is kept in Arr_Pending_FileDelete for a later attempt.
                            Arr_Pending_FileDelete.Add(Dateiname)
                        End If

                    End If
                End If

                ' Runs the prepared CBV update only after tagging, using the FileID looked up for
                ' the current path.
                If DBupdate <> "" Then
                    If DBggfAktualisieren = True Then
                        oCon = New OleDbConnection(oConnConStr)
                        oCmd = New OleDbCommand
                        oCmd.Connection = oCon
                        oCmd.CommandText = DBupdate
                        ' OleDb binds parameters by position, so the name "@FileID" only labels
                        ' the single "?". Errors from the statement are ignored.
                        oCmd.Parameters.AddWithValue("@FileID", DBupdateFileID)
                        oCon.Open()
                        Try
                            oCmd.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                        oCon.Close()
                        oCon.Dispose()

                    End If
                End If

                ' The Windows Media Player library is updated only on request and only if the
                ' player is available and not disabled.
                If NachWMPLibUebernehmen = True Then
                    If avail_WMP = True And CUsettings.deaktivieren_WMP = False Then
                        ' Wenn tmpOutputDatei noch nichtaufgenommen, jetzt. Und ID3 im WMP updaten.
                        If WMPlayer Is Nothing Then WMPlayer = New WindowsMediaPlayerClass
                        ' After a rename, the first library entry with the old path (ignoring
                        ' case) is removed and the new path is added. An add that throws is
                        ' ignored.
                        If tmpOutputDateiname <> Dateiname Then
                            ' Remove old And re-add new name!
                            For i As Integer = 0 To WMPlayer.mediaCollection.getAll.count - 1
                                Dim tmpmedia As IWMPMedia = WMPlayer.mediaCollection.getAll.item(i)
                                If LCase(tmpmedia.sourceURL) = LCase(Dateiname) Then
                                    WMPlayer.mediaCollection.remove(tmpmedia, False)
                                    Exit For
                                End If
                            Next
                            Try
                                WMPlayer.mediaCollection.add(tmpOutputDateiname)
                            Catch ex As Exception

                            End Try
                        End If


                        ' Looks for the entry of the current path and copies the requested fields
                        ' into it. Each write is guarded on its own, so one rejected attribute
                        ' does not stop the others.
                        For i As Integer = 0 To WMPlayer.mediaCollection.getAll.count - 1

                            Dim tmpmedia As IWMPMedia = Nothing
                            Try
                                tmpmedia = WMPlayer.mediaCollection.getAll.item(i)
                            Catch ex As Exception

                            End Try
                            If tmpmedia Is Nothing = False Then
                                ' For the player, both "" and "*" count as "no value", so empty
                                ' strings never clear an attribute.
                                If LCase(tmpmedia.sourceURL) = LCase(tmpOutputDateiname) Then
                                    ''########################
                                    If Artist <> "" And Artist <> "*" Then
                                        Try
                                            tmpmedia.setItemInfo("Author", Artist)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Title <> "" And Title <> "*" Then
                                        Try
                                            tmpmedia.setItemInfo("Title", Title)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Album <> "" And Album <> "*" Then
                                        Try
                                            tmpmedia.setItemInfo("WM/AlbumTitle", Album)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    ' The track is passed as the possibly padded text, e.g. "07",
                                    ' if its value is 1 to 999.
                                    If (Val(Track) > 0 And Val(Track) < 1000) Then
                                        Try
                                            tmpmedia.setItemInfo("WM/TrackNumber", Track)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Genre <> "" And Genre <> "*" Then
                                        Try
                                            tmpmedia.setItemInfo("WM/Genre", Genre)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Lyric <> "" And Lyric <> "*" Then
                                        Try
                                            tmpmedia.setItemInfo("WM/Lyrics", Lyric)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Komponist <> "" And Komponist <> "*" Then
                                        Try
                                            tmpmedia.setItemInfo("WM/Composer", Komponist)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Dirigent <> "" And Dirigent <> "*" Then
                                        Try
                                            tmpmedia.setItemInfo("WM/Conductor", Dirigent)
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' Same PlayCount rule: positive sets, -1 writes "0", 0 leaves
                                    ' it.
                                    If PlayCount > 0 Then
                                        Try
                                            tmpmedia.setItemInfo("UserPlayCount", PlayCount.ToString)
                                        Catch ex As Exception

                                        End Try
                                        ' V 2.11.3 Folgendes: = -1 statt < 0
                                    ElseIf PlayCount = -1 Then
                                        Try
                                            tmpmedia.setItemInfo("UserPlayCount", "0")
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' 2.7.8 - ACA-Übergabe
                                    If (ACAWert > -1) Then
                                        ' ACAWert is mapped in pairs to the player's rating
                                        ' values: 0 or 1 gives "0", 2 or 3 gives "1", 4 or 5 gives
                                        ' "25", 6 or 7 gives "50", 8 or 9 gives "75", 10 or 11
                                        ' gives "99". Example: 7 gives "50". Values above 11 set
                                        ' no rating.
                                        Select Case ACAWert
                                            Case 0, 1
                                                Try
                                                    tmpmedia.setItemInfo("UserRating", "0")
                                                Catch ex As Exception

                                                End Try
                                            Case 2, 3
                                                Try
                                                    tmpmedia.setItemInfo("UserRating", "1")
                                                Catch ex As Exception

                                                End Try
                                            Case 4, 5
                                                Try
                                                    tmpmedia.setItemInfo("UserRating", "25")
                                                Catch ex As Exception

                                                End Try
                                            Case 6, 7
                                                Try
                                                    tmpmedia.setItemInfo("UserRating", "50")
                                                Catch ex As Exception

                                                End Try
                                            Case 8, 9
                                                Try
                                                    tmpmedia.setItemInfo("UserRating", "75")
                                                Catch ex As Exception

                                                End Try
                                            Case 10, 11
                                                Try
                                                    tmpmedia.setItemInfo("UserRating", "99")
                                                Catch ex As Exception

                                                End Try
                                        End Select
                                    End If

                                    ' Starts the main form's timer tmr_UpdateWMPDBdate after the
                                    ' first matching entry has been updated; the loop then ends.
                                    frmMain.tmr_UpdateWMPDBdate.Enabled = True
                                    Exit For
                                End If
                            End If
                        Next

                        ' The player object is closed and dropped, so the next call creates a new
                        ' one.
                        WMPlayer.close()
                        WMPlayer = Nothing
                    End If
                End If

            Catch ex As Exception
                ' Any unexpected error marks the call as failed and tries to queue a retry.
                Console.WriteLine("unbestimmter Fehler in Tag und Analyse: " & ex.Message)
                Dateityp_ohne_iTd_CoB = True

                ' The first "¦" field of tmpOutput is the file's current path once the rename step
                ' has run. Before that, tmpOutput is empty, Split returns one empty element and
                ' nothing is queued.
                Dim dings() As String = Split(tmpOutput, "¦")
                If dings.Length > 0 Then
                    If dings(0) <> "" Then
                        If System.IO.File.Exists(dings(0)) = True Then
                            ' Queued only if the file still exists under that path, with the same
                            ' record layout as the other retry records.
                            Arr_Pending_Tagging_Operations.Add(dings(0) & "¦" & Album & "¦" & AlbumArtist & "¦" & Artist & "¦" & Title & "¦" & Track & "¦" & GesamtTracks & "¦" & Genre & "¦" & Jahr & _
                                                               "¦" & Kommentar & "¦" & Lyric & "¦" & Komponist & "¦" & Dirigent & "¦" & Orchester & "¦" & Herausgeber & _
                                                               "¦" & Format(SongBeatsPerMinute, "########0") & "¦" & Format(PlayCount, "##############0") & "¦" & Bilddateiname & "¦" & "0" & "¦" & Format(CInt(TagVorherLoeschen), "#0") & _
                                                               "¦" & Format(CInt(WennVorhandenDannNichtUmkopieren), "#0") & "¦" & "0" & "¦" & Format(CInt(NachWMPLibUebernehmen), "#0") & "¦" & Format(ACAWert, "##0"))
                        End If
                    End If
                End If
            End Try
        End If
        ' Example: tmpOutput "C:\m\A - B.mp3¦1" with bitrate 192 and duration 215000 gives "C:\m\A
        ' - B.mp3¦1¦192¦215000". Formats without a flag digit give "path¦¦192¦215000".
        tmpOutput = tmpOutput & "¦" & Format(Bitrate, "###########0") & "¦" & Format(Spieldauer, "###################0")
        If ReturnTheLyrics = True Then
            ' LyricString already starts with "¦", so the lyrics become the last field.
            tmpOutput += LyricString
        End If
        ' Releases the flag so the next call tags instead of queuing.
        noTagOps = False

        Return tmpOutput


    End Function


End Class
