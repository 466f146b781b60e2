' Looks up one CD identifier in eleven genre categories of a freedb web service, keeps each record
' whose track count matches the current disc, and removes the raw downloads afterwards. It first
' downloads each category's record into its own subfolder of the session temp directory. It then
' checks those folders one at a time: it normalises line endings and special characters, parses
' the text into the shared FreedbInfo field, and on a track-count match writes an XML file and
' adds an entry to AlternateCDs. The flags FreedbThreadisRunning, FreedbCancelThread and
' AlternateFreedbSucheDurch are set and reset around the work, so other code in the class can
' follow or stop the lookup.
Partial Public Class WP_Class1
#Region "FreedbInfo als Thread"
    ''' <summary>
    ''' Takes no arguments. Its inputs are the fields FreedbSucheCDDBID and CurrentCDTracks. Its
    ''' outputs are the XML files, the AlternateCDs entries and the flags, so the ID and track count
    ''' have to be set before it starts. Results are complete only once FreedbThreadisRunning is
    ''' False again.
    ''' </summary>
    Private Sub FreedbInfos_als_Thread()
        ' Set first, so that the lookup shows as busy during both the downloads and the folder
        ' checks; it is cleared only at the very end.
        FreedbThreadisRunning = True
        ' The ID is read once into a local, so every request and every local file name in this run
        ' uses the same value, even if the field changes meanwhile.
        Dim asd As String = FreedbSucheCDDBID
        ' The base address comes from the helper lookup under the key "FreedbUrl", with the shown
        ' address passed as its second argument. "freedb/" is appended, so each request below is
        ' base + "freedb/" + category + "/" + ID, for example base + "freedb/rock/" + ID for the
        ' rock record.
        Dim FreedbUrl As String = GB_Helper.GBInet.Dienstadresse("FreedbUrl", "http://www.freedb.org/") & "freedb/"

        ' One Try covers all eleven downloads. The first download that throws (timeout, record not
        ' on the server, no connection) jumps to the Catch, and the categories after it in this
        ' list are not fetched in this run. The folder checks below still run on whatever was
        ' saved.
        Try
            ' The DownloadFile arguments are an empty user name and password, no progress dialog,
            ' a 5000 ms connection timeout, and overwrite set to True, so a record saved by an
            ' earlier lookup of the same ID is replaced. The cancel flag is tested before each
            ' request, so setting it skips later downloads but does not abort one already running.
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "blues/" & asd, GB_Helper.SessionTemp & "Freedb\Blues\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "classical/" & asd, GB_Helper.SessionTemp & "Freedb\Classical\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "country/" & asd, GB_Helper.SessionTemp & "Freedb\Country\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "data/" & asd, GB_Helper.SessionTemp & "Freedb\Data\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "folk/" & asd, GB_Helper.SessionTemp & "Freedb\Folk\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "jazz/" & asd, GB_Helper.SessionTemp & "Freedb\Jazz\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "newage/" & asd, GB_Helper.SessionTemp & "Freedb\Newage\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "reggae/" & asd, GB_Helper.SessionTemp & "Freedb\Reggae\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "rock/" & asd, GB_Helper.SessionTemp & "Freedb\Rock\" & asd & ".txt", "", "", False, 5000, True)
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "soundtrack/" & asd, GB_Helper.SessionTemp & "Freedb\Soundtrack\" & asd & ".txt", "", "", False, 5000, True)
            ' Misc is downloaded last but checked second below. The order of the checks, not of
            ' the downloads, decides the order of entries in AlternateCDs: Rock, Misc, Blues,
            ' Classical, Country, Data, Folk, Jazz, Newage, Reggae, Soundtrack.
            If FreedbCancelThread = False Then My.Computer.Network.DownloadFile(FreedbUrl & "misc/" & asd, GB_Helper.SessionTemp & "Freedb\Misc\" & asd & ".txt", "", "", False, 5000, True)

        Catch ex As Exception
            'Irgendein Zeugs kann nicht geladen werden
        End Try

        'Freedb Verzeichnis checken ob eine Datei existiert
        Dim pfad As String = ""
        ' Holds the text of one category file at a time and is reused for every category below.
        Dim asd2 As String = ""
        ' Folder relative to SessionTemp. Together with the ID it names both the downloaded .txt
        ' file and the .xml file written for a match.
        pfad = "Freedb\Rock"
        ' A file that mFileLen reports as shorter than 10 is treated as holding no usable record,
        ' so it is deleted instead of parsed.
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                ' File.Delete does not throw when the file does not exist, so this also covers a
                ' category whose download never happened. The Catch takes other failures, such as
                ' a missing folder or a locked file.
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            ' The whole downloaded record is read into one string, which the following steps
            ' rewrite in place.
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            ' Stray Lf, Cr and NUL characters still inside lines are removed. They can no longer
            ' be part of a line ending because those are all held as markers now.
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            ' Markers back to CrLf, so the parser receives one record line per text line.
            asd2 = Replace(asd2, "/*/", vbCrLf)

            ' On success the parser leaves its result in the shared FreedbInfo field, which the
            ' next lines read. A failed parse skips the match, but the text file is still deleted
            ' below.
            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                ' Only records whose Tracks equals CurrentCDTracks are kept. For example, a record
                ' listing 12 tracks is ignored while the current disc has 11.
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    ' Each entry is the XML path, a "|" separator, then artist and album joined by
                    ' " / ", e.g. SessionTemp & "Freedb\Rock\" & ID & ".xml|Artist / Album". This
                    ' routine only adds to AlternateCDs and never clears it.
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    ' Must run before the next category's parse overwrites FreedbInfo. The XML is
                    ' written in the same folder under the same ID with .xml instead of .txt, and
                    ' it outlives the deleted text file.
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                ' The text file is removed whether or not it matched, so only XML files of
                ' matching records remain in the category folders.
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Misc is handled with the same steps as Rock: a short file is deleted; otherwise the text
        ' is normalised, parsed, compared by track count, saved as XML on a match, and then
        ' deleted.
        pfad = "Freedb\Misc"
        ' The length test is made per category, so a missing or empty record in one folder does
        ' not affect the checks of the others.
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    ' An entry added here follows any Rock entry, because the categories are
                    ' checked in a fixed order.
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Blues, third in check order, although its download is issued first.
        pfad = "Freedb\Blues"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Classical, fourth in check order. The same ID and the same track-count test apply.
        pfad = "Freedb\Classical"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Country, fifth in check order.
        pfad = "Freedb\Country"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' The Data category is checked with the same rules as the genre folders. A record here
        ' that matches the track count is listed like any other.
        pfad = "Freedb\Data"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Folk, seventh in check order.
        pfad = "Freedb\Folk"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    ' One ID can match in several categories, giving several AlternateCDs entries
                    ' that differ only in folder and in artist and album text.
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
                'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            End If
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Jazz, eighth in check order.
        pfad = "Freedb\Jazz"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Newage, ninth in check order.
        pfad = "Freedb\Newage"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Reggae, tenth in check order.
        pfad = "Freedb\Reggae"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Soundtrack is checked last, so a match here is the last entry this run adds to
        ' AlternateCDs.
        pfad = "Freedb\Soundtrack"
        If mFileLen(SessionTemp & pfad & "\" & asd & ".txt") < 10 Then
            'Wenn der Track-Count nicht gleich ist, Freedbinfo löschen!
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste schon gehen...
            End Try
        Else
            asd2 = GB_Helper.GBFF.GetFileContent(SessionTemp & pfad & "\" & asd & ".txt", True)
            asd2 = Replace(asd2, vbLf, vbCrLf)
            asd2 = Replace(asd2, vbCrLf, "/*/")
            asd2 = Replace(asd2, Chr(10), "")
            asd2 = Replace(asd2, Chr(13), "")
            asd2 = Replace(asd2, Chr(0), "")
            asd2 = GB_Helper.GBDB.Restore_Sonderzeichen(Replace(Replace(Replace(GB_Helper.GBDB.Remove_Sonderzeichen(asd2, True, 0, False), "<#10>", ""), "<#13>", ""), "<#0>", ""))
            asd2 = Replace(asd2, "/*/", vbCrLf)

            If GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(asd2) Then
                If CurrentCDTracks = FreedbInfo.Tracks Then
                    AlternateCDs.Add(SessionTemp & pfad & "\" & asd & ".xml|" & FreedbInfo.DArtist & " / " & FreedbInfo.DAlbum)
                    ' After this final category, FreedbInfo holds the result of the last
                    ' successful parse in check order. That result need not be a track-count
                    ' match.
                    Me.Freedb_SaveXML(SessionTemp & pfad & "\" & asd & ".xml", FreedbInfo)
                End If
            End If
            'Wenn Track-Count gleich ist, xml speichern, und freedbinfo löschen. Merker was da alles gefunden wurde als Liste!
            '*****************************************************
            Try
                IO.File.Delete(SessionTemp & pfad & "\" & asd & ".txt")
            Catch ex As Exception
                'Möste auch gehen...
            End Try
        End If

        ' Set only after all eleven folders were checked, so when it reads True, this run has
        ' added all of its entries to AlternateCDs.
        AlternateFreedbSucheDurch = True
        ' The cancel request is reset so that a cancellation of this run does not skip the
        ' downloads of the next lookup.
        FreedbCancelThread = False
        ' Cleared last, after the results and the done flag are in place, so the lookup shows as
        ' busy until every step above has finished.
        FreedbThreadisRunning = False
    End Sub
#End Region


End Class
