' Finds local music files for iTunes songs, rebuilds the playlist tree and its popup menu, formats
' byte counts, and handles refresh, rename and selection in the tree. The shared state is the song
' and playlist arrays in WP_Module1.iTunesData. getAlternativeDatei reads a song from that array,
' queries the Musik_Dateien table over OleDb and, in exact mode, writes the found path back and
' sets SaveLibChanges. Load_iTunes_Playlists rebuilds the tree and menu from the Playlist array,
' guarded by isTreeLaden. The refresh handlers reload the iTunes database before rebuilding, and
' the rename handler edits the iTunes playlist, then the array, then rebuilds only the menu.
Imports iTunesLib
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "" when no song carries the given TrackDatabaseID. In exact mode it returns the path
    ''' of the highest-bitrate existing file for the song. In list mode (LikesAlsListe) it returns
    ''' one "Album¦Artist¦Title¦Path●" record for every existing file matching a fuzzy pattern, and
    ''' nothing is written back.
    ''' </summary>
    Private Function getAlternativeDatei(ByVal SongTrackDBID As Integer, Optional ByVal LikesAlsListe As Boolean = False) As String
        Dim isSourceFound As String = ""
        Dim isSongID As Integer = -1

        ' -----------------------------------------------------------------------------------------
        ' Anhand der Track Datenbank ID ( kann Mehrfach vorhanden sein = mehrere Alben ) searchen
        ' -----------------------------------------------------------------------------------------

        For i As Integer = 0 To UBound(WP_Module1.iTunesData.Song)

            ' Only the first song with this ID is used; further songs sharing the ID are ignored.
            If WP_Module1.iTunesData.Song(i).TrackDatabaseID = SongTrackDBID Then
                isSongID = i
                Exit For
            End If

        Next i

        If isSongID > -1 Then

            ' Refresh repaints the label at once, before the blocking database query runs.
            Me.lbl_Info1.Text = GB_Helper.LangTxt(2572) + " " + WP_Module1.iTunesData.Song(isSongID).Artist + " - " + WP_Module1.iTunesData.Song(isSongID).Name
            Me.lbl_Info1.Refresh()

            Dim oConn As New OleDb.OleDbConnection(WP_Module1.oConnConStr)
            Dim oCmd As New OleDb.OleDbCommand()
            Dim oDR As OleDb.OleDbDataReader = Nothing

            oCmd.Connection = oConn

            If LikesAlsListe = False Then
                Try
                    ' OleDb binds the ? placeholders by position, so the parameters must be added
                    ' Artist first, then Title; their names play no part. Both values go through
                    ' Remove_Sonderzeichen before comparison, and stored paths go through
                    ' Restore_Sonderzeichen on the way out.
                    oCmd.CommandText = "SELECT Source FROM Musik_Dateien WHERE (Artist=? AND Title=?) AND (FileType='mp3' OR FileType='aac' OR FileType='mp4' OR FileType='m4a') ORDER BY BitRate DESC"
                    oCmd.Parameters.AddWithValue("@Artist", Remove_Sonderzeichen(WP_Module1.iTunesData.Song(isSongID).Artist, True, 0, False))
                    oCmd.Parameters.AddWithValue("@Title", Remove_Sonderzeichen(WP_Module1.iTunesData.Song(isSongID).Name, True, 0, False))
                    oConn.Open()
                    oDR = oCmd.ExecuteReader
                    ' Rows arrive by descending bitrate, and the loop stops at the first one whose
                    ' restored path exists on disk. A row that fails to read or names a missing
                    ' file is reset to "" and skipped, so the result is "" if no row qualifies.
                    ' Errors in this branch are swallowed.
                    While oDR.Read
                        Try
                            isSourceFound = Restore_Sonderzeichen(oDR.GetString(0))
                        Catch ex As Exception
                        End Try

                        If isSourceFound <> "" AndAlso System.IO.File.Exists(isSourceFound) Then Exit While
                        isSourceFound = ""
                    End While
                    oDR.Close()
                Catch ex As Exception
                End Try
            Else

                ' Fuzzy mode first drops apostrophes and acute and grave accents, and turns
                ' hyphens into spaces.
                Dim LikeArtist As String = Trim(Replace(WP_Module1.iTunesData.Song(isSongID).Artist, "'", ""))
                Dim LikeTitle As String = Trim(Replace(WP_Module1.iTunesData.Song(isSongID).Name, "'", ""))

                LikeArtist = Replace(LikeArtist, "´", "")
                LikeTitle = Replace(LikeTitle, "´", "")
                LikeArtist = Replace(LikeArtist, "`", "")
                LikeTitle = Replace(LikeTitle, "`", "")

                LikeArtist = Replace(LikeArtist, "-", " ")
                LikeTitle = Replace(LikeTitle, "-", " ")

                '#################
                '# ARTIST cleanen
                '#################
                Dim i3, i4 As Integer
                Dim removeTitle As String = ""
                '*** ENTFERNE ALLES IN () [] {} aus dem String
                Do
                    ' Each pass removes the first (), [] and {} group, brackets included; Replace
                    ' removes every copy of that exact group. An opening bracket with no closing
                    ' one cuts the string off before it. Example: "Song (Live) [Remaster]" becomes
                    ' "Song  [Remaster]" and then "Song".
                    i3 = 0
                    i3 = InStr(LikeArtist, "(")
                    If i3 > 0 Then
                        i4 = InStr(i3, LikeArtist, ")")
                        If i4 = 0 Then
                            LikeArtist = Trim(Microsoft.VisualBasic.Left(LikeArtist, i3 - 1))
                        Else
                            removeTitle = Mid(LikeArtist, i3, i4 - i3) + ")"
                            LikeArtist = Trim(Replace(LikeArtist, removeTitle, ""))
                        End If
                    End If

                    i3 = 0
                    i3 = InStr(LikeArtist, "[")
                    If i3 > 0 Then
                        i4 = InStr(i3, LikeArtist, "]")
                        If i4 = 0 Then
                            LikeArtist = Trim(Microsoft.VisualBasic.Left(LikeArtist, i3 - 1))
                        Else
                            removeTitle = Mid(LikeArtist, i3, i4 - i3) + "]"
                            LikeArtist = Trim(Replace(LikeArtist, removeTitle, ""))
                        End If
                    End If
                    i3 = 0
                    i3 = InStr(LikeArtist, "{")
                    If i3 > 0 Then
                        i4 = InStr(i3, LikeArtist, "}")
                        If i4 = 0 Then
                            LikeArtist = Trim(Microsoft.VisualBasic.Left(LikeArtist, i3 - 1))
                        Else
                            removeTitle = Mid(LikeArtist, i3, i4 - i3) + "}"
                            LikeArtist = Trim(Replace(LikeArtist, removeTitle, ""))
                        End If
                    End If

                    ' Noch eine Klammer vorhanden ?
                    i3 = 0
                    ' Summing the three positions gives 0 only when no opening bracket is left.
                    ' Each pass removes at least one opening bracket, so the loop ends.
                    i3 = InStr(LikeArtist, "(")
                    i3 = i3 + InStr(LikeArtist, "[")
                    i3 = i3 + InStr(LikeArtist, "{")

                Loop Until i3 = 0

                '#################
                '# TITLE cleanen
                '#################


                '*** ENTFERNE ALLES IN () [] {} aus dem String
                Do
                    ' Same bracket removal as for the artist, applied to the title.
                    i3 = 0
                    i3 = InStr(LikeTitle, "(")
                    If i3 > 0 Then
                        i4 = InStr(i3, LikeTitle, ")")
                        If i4 = 0 Then
                            LikeTitle = Trim(Microsoft.VisualBasic.Left(LikeTitle, i3 - 1))
                        Else
                            removeTitle = Mid(LikeTitle, i3, i4 - i3) + ")"
                            LikeTitle = Trim(Replace(LikeTitle, removeTitle, ""))
                        End If
                    End If
                    i3 = 0
                    i3 = InStr(LikeTitle, "[")
                    If i3 > 0 Then
                        i4 = InStr(i3, LikeTitle, "]")
                        If i4 = 0 Then
                            LikeTitle = Trim(Microsoft.VisualBasic.Left(LikeTitle, i3 - 1))
                        Else
                            removeTitle = Mid(LikeTitle, i3, i4 - i3) + "]"
                            LikeTitle = Trim(Replace(LikeTitle, removeTitle, ""))
                        End If
                    End If
                    i3 = 0
                    i3 = InStr(LikeTitle, "{")
                    If i3 > 0 Then
                        i4 = InStr(i3, LikeTitle, "}")
                        If i4 = 0 Then
                            LikeTitle = Trim(Microsoft.VisualBasic.Left(LikeTitle, i3 - 1))
                        Else
                            removeTitle = Mid(LikeTitle, i3, i4 - i3) + "}"
                            LikeTitle = Trim(Replace(LikeTitle, removeTitle, ""))
                        End If
                    End If

                    ' Noch eine Klammer vorhanden ?
                    i3 = 0
                    i3 = InStr(LikeTitle, "(")
                    i3 = i3 + InStr(LikeTitle, "[")
                    i3 = i3 + InStr(LikeTitle, "{")

                Loop Until i3 = 0


                ' Nicht erwünschte Zeichen raus ...
                LikeArtist = Remove_Sonderzeichen(LikeArtist, True, 0, False)
                LikeTitle = Remove_Sonderzeichen(LikeTitle, True, 0, False)

                ' The pattern puts % before every character so LIKE matches the characters in
                ' order with anything between them. For example, "AB C" becomes "%A%B% %C", then
                ' "%A%B% %C%", and after the replacements "%A%B%C%".
                Dim LikeArtist2 As String
                LikeArtist2 = "%" + Microsoft.VisualBasic.Left(LikeArtist, 1)
                For i2 As Integer = 2 To Len(LikeArtist)
                    LikeArtist2 = LikeArtist2 + "%" + Mid(LikeArtist, i2, 1)
                Next i2
                LikeArtist2 = Replace(LikeArtist2, "%%", "%")

                Dim LikeTitle2 As String
                LikeTitle2 = "%" + Microsoft.VisualBasic.Left(LikeTitle, 1)
                For i2 As Integer = 2 To Len(LikeTitle)
                    LikeTitle2 = LikeTitle2 + "%" + Mid(LikeTitle, i2, 1)
                Next i2

                ' If the cleaned text is empty, "%" plus the trailing "%" gives "%%", which the
                ' replacements below turn into "%". That matches every value.
                LikeArtist2 = LikeArtist2 + "%"
                LikeTitle2 = LikeTitle2 + "%"

                LikeTitle2 = Replace(LikeTitle2, "% %", "%")
                LikeTitle2 = Replace(LikeTitle2, "%%", "%")
                LikeArtist2 = Replace(LikeArtist2, "% %", "%")
                LikeArtist2 = Replace(LikeArtist2, "%%", "%")

                ' Parameters again bind by position; rows come by descending bitrate, so the list
                ' starts with the best-quality files.
                oCmd.CommandText = "SELECT Source, Album, Artist, Title FROM Musik_Dateien WHERE (Artist LIKE ? AND Title LIKE ?) AND (FileType='mp3' OR FileType='aac' OR FileType='mp4' OR FileType='m4a') ORDER BY BitRate DESC"
                oCmd.Parameters.AddWithValue("@Artist", LikeArtist2)
                oCmd.Parameters.AddWithValue("@Title", LikeTitle2)
                ' Unlike the exact branch, a failure here closes the reader, disposes the
                ' connection and rethrows to the caller.
                Try
                oConn.Open()
                oDR = oCmd.ExecuteReader

                While oDR.Read
                    Dim FilenameIS As String = ""

                    Try
                        FilenameIS = Restore_Sonderzeichen(oDR.GetString(0))
                    Catch ex As Exception
                    End Try

                    ' Rows with an unreadable or missing file are skipped; unreadable Album,
                    ' Artist or Title fields become empty strings.
                    If FilenameIS <> "" AndAlso System.IO.File.Exists(FilenameIS) Then

                        Dim Album As String = ""
                        Dim Artist As String = ""
                        Dim Title As String = ""

                        Try
                            Album = Restore_Sonderzeichen(oDR.GetString(1))
                        Catch ex As Exception
                        End Try

                        Try
                            Artist = Restore_Sonderzeichen(oDR.GetString(2))
                        Catch ex As Exception
                        End Try

                        Try
                            Title = Restore_Sonderzeichen(oDR.GetString(3))
                        Catch ex As Exception
                        End Try

                        ' Fields are separated by "¦" and each record ends with "●", for example
                        ' "Album¦Artist¦Title¦C:\x.mp3●".
                        isSourceFound = isSourceFound + Album + "¦" + Artist + "¦" + Title + "¦" + FilenameIS + "●"

                    End If
                End While

                oDR.Close()
                Catch
                    If oDR IsNot Nothing Then oDR.Close()
                    oConn.Dispose()
                    Throw
                End Try


            End If


            ' On the normal path both branches reach this point, so the connection is closed and
            ' disposed here.
            oConn.Close()
            oConn.Dispose()

            ' Only exact mode stores the path in the in-memory library. SaveLibChanges marks that
            ' the library has changes to save.
            If isSourceFound <> "" And LikesAlsListe = False Then
                WP_Module1.iTunesData.Song(isSongID).Filename = isSourceFound
                Me.SaveLibChanges = True
            End If

            Me.lbl_Info1.Text = ""

        End If

        Return isSourceFound

    End Function

    '#########################################################
    '## Aktualisiert den oben liegenden iTunes TreeView
    '#########################################################
    Private Sub Load_iTunes_Playlists(Optional ByVal NurPopupMenue As Boolean = False)

        ' Re-entry guard: a second call while a rebuild is running returns at once. The flag is
        ' cleared at the end of this method.
        If Me.isTreeLaden = True Then
            Exit Sub
        End If

        Me.isTreeLaden = True

        ' The copy buttons are disabled here, and nothing in this method enables them again.
        Me.btn_Kopieren_CD.Enabled = False
        Me.btn_Kopieren_Export.Enabled = False
        Me.btn_Kopieren_Geraet.Enabled = False
        Me.btn_Kopieren_WMP.Enabled = False

        With Me.Tree1

            .BeginUpdate()

            ' With NurPopupMenue set, the existing tree nodes stay as they are and only the
            ' playlist menu is rebuilt. Otherwise the tree is cleared and three fixed top nodes
            ' named ALLE, OHNE and NOTFOUND are added first.
            If NurPopupMenue = False Then

                .Nodes.Clear()

                Dim mainNode1 As New DevComponents.AdvTree.Node
                With mainNode1
                    .Name = "ALLE"
                    .Text = "<b><font color='SteelBlue'>" & GB_Helper.LangTxt(2573) & "</font></b>"
                    .Image = My.Resources.WMP_Playlist_16
                End With
                .Nodes.Add(mainNode1)

                Dim mainNode2 As New DevComponents.AdvTree.Node
                With mainNode2
                    .Name = "OHNE"
                    .Text = "<b><font color='SteelBlue'>" & GB_Helper.LangTxt(2574) & "</font></b>"
                    .Image = My.Resources.WMP_Playlist_16
                End With
                .Nodes.Add(mainNode2)

                Dim mainNode3 As New DevComponents.AdvTree.Node

                With mainNode3
                    .Name = "NOTFOUND"
                    .Text = "<b><font color='Tomato'>" & GB_Helper.LangTxt(2575) & "</font></b>"
                    .Image = My.Resources.Fehler_mit_Achtung_16
                End With

                .Nodes.Add(mainNode3)

            End If

            ' The menu is emptied and refilled on every call, so it always mirrors the Playlist
            ' array.
            Me.btn_TitelPlayList3.SubItems.Clear()

            For i As Integer = 0 To UBound(WP_Module1.iTunesData.Playlist)


                Dim subNode As New DevComponents.AdvTree.Node
                With subNode
                    .Name = WP_Module1.iTunesData.Playlist(i).Name
                    .Text = WP_Module1.iTunesData.Playlist(i).Name
                    ' The Tag holds the playlist ID as plain digits; the trailing 0 in the format
                    ' makes a zero ID show as "0". Tree1_AfterCellEdit reads it back with Val.
                    .Tag = Format(WP_Module1.iTunesData.Playlist(i).playlistID, "##############0")

                    .Image = My.Resources.WMP_Playlist_16
                    .ContextMenu = Me.kontext_Playlist
                End With

                Dim btn_Playlist As New DevComponents.DotNetBar.ButtonItem
                With btn_Playlist
                    .Name = subNode.Name
                    .Text = subNode.Text
                    .Tag = Format(WP_Module1.iTunesData.Playlist(i).playlistID, "##############0")
                    .Image = My.Resources.WMP_Playlist_16

                    ' The playlist named "on-the-go" (any case) gets F3 as its shortcut.
                    If LCase(WP_Module1.iTunesData.Playlist(i).Name) = "on-the-go" Then
                        .Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F3)
                        .AlternateShortCutText = "F3"
                    End If

                End With

                Me.btn_TitelPlayList3.SubItems.Add(btn_Playlist)
                ' Each rebuild creates new buttons with a fresh handler, after the old buttons
                ' were removed by SubItems.Clear.
                AddHandler btn_Playlist.Click, AddressOf Me.ZuEinerPlaylist_Click

                If NurPopupMenue = False Then
                    .Nodes.Add(subNode)
                End If

            Next i

            If NurPopupMenue = False Then
                ' Sorting runs after all nodes are added, so the three fixed nodes are sorted
                ' together with the playlists.
                Me.Tree1.Nodes.Sort()
            End If

            .EndUpdate()
        End With
        ' Full-screen visuals are turned off and the iTunes window is minimized; any exception
        ' from either step is ignored.
        Try
            WP_Module1.ACA_iTunes.FullScreenVisuals = False
        Catch ex As Exception
        End Try
        Try
            WP_Module1.ACA_iTunes_mWin.Minimized() = True
        Catch ex As Exception
        End Try

        Me.isTreeLaden = False

    End Sub
    ''' <summary>
    ''' The name is trimmed and lower-cased, then compared with the built-in playlist names listed
    ''' below. The list includes "itunes u" both with a normal space and with a non-breaking space
    ''' (ChrW(&amp;HA0)), and any name starting with "gekauft mit " also counts. Any other name is
    ''' written to the console, and the function returns False.
    ''' </summary>
    Public Function isVordefiniertePlaylist(ByVal PLName As String) As Boolean
        ' Liste aller vordefinierten Playlists von iTunes Version 9

        Dim isVorDefined As Boolean = False

        Select Case Trim(LCase(PLName))
            Case "filme", "fernsehsendungen", "podcasts", "hörbücher", "genius", "programme", "radio", _
                "itunes dj", "klingeltöne", "itunes u", "bücher", _
                "einkäufe", "musik", "sprachmemos", "tv", "ping", _
                "itunes" & ChrW(&HA0) & "u"
                isVorDefined = True
            Case Else
                ' "gekauft mit " is 12 characters including its trailing space, so a name must be
                ' followed by more text to match.
                If Microsoft.VisualBasic.Left(Trim(LCase(PLName)), 12) = "gekauft mit " Then
                    isVorDefined = True
                Else
                    Console.WriteLine(Trim(LCase(PLName)))
                End If
        End Select

        Return isVorDefined

    End Function

    ''' <summary>
    ''' Picks a 1024-based unit using strict greater-than tests, so exactly 1024 bytes still shows
    ''' in Bytes. For example, 1,572,864 is above 1024*1024, giving 1.5 and "1.5 MByte" with the "#"
    ''' default. Nachkomma sets the decimal digits, such as "##" for two.
    ''' </summary>
    Private Function FormatiertGroesse(ByVal AnzahlBytes As Double, Optional ByVal Nachkomma As String = "#") As String
        Dim Gr As String = ""

        ' The D suffix makes the product a Decimal, because 1024^4 overflows Integer. The lower
        ' thresholds reach at most 1024^3, which still fits.
        If AnzahlBytes > 1024D * 1024 * 1024 * 1024 Then
            Gr = Format(AnzahlBytes / 1024 / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) + " TByte"
        ElseIf AnzahlBytes > 1024 * 1024 * 1024 Then
            Gr = Format(AnzahlBytes / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) + " GByte"
        ElseIf AnzahlBytes > 1024 * 1024 Then
            Gr = Format(AnzahlBytes / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) + " MByte"
        ElseIf AnzahlBytes > 1024 Then
            Gr = Format(AnzahlBytes / 1024, "###,###,###,###,##0." & Nachkomma) + " kByte"
        Else
            Gr = Format(AnzahlBytes, "###,###,###,###,##0." & Nachkomma) + " Bytes"
        End If

        Return Gr

    End Function


    ''' <summary>
    ''' The selected node's Name is saved, then the iTunes data is reloaded and saved, and the tree
    ''' is rebuilt. SessionSynced is reset to False. Afterwards the node is looked up by that Name;
    ''' if the lookup fails, the exception is ignored.
    ''' </summary>
    Public Sub btn_RefreshTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RefreshTree.Click
        Dim isSelNode As String = If(Me.Tree1.SelectedNode Is Nothing, "", Me.Tree1.SelectedNode.Name)

        Me.Tree1.Nodes.Clear()
        Me.SessionSynced = False
        WP_Module1.WP.iTunesDB_aktualisieren_und_speichern()
        Me.Load_iTunes_Playlists()

        Try
            Me.Tree1.SelectedNode = Me.Tree1.FindNodeByName(isSelNode)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as btn_RefreshTree_Click, for the second refresh button.
    ''' </summary>
    Private Sub btn_RefreshTree2_Click(sender As System.Object, e As System.EventArgs) Handles btn_RefreshTree2.Click
        Dim isSelNode As String = If(Me.Tree1.SelectedNode Is Nothing, "", Me.Tree1.SelectedNode.Name)

        Me.Tree1.Nodes.Clear()
        Me.SessionSynced = False
        WP_Module1.WP.iTunesDB_aktualisieren_und_speichern()
        Me.Load_iTunes_Playlists()

        Try
            Me.Tree1.SelectedNode = Me.Tree1.FindNodeByName(isSelNode)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies only to a single selected node whose text actually changed. The iTunes playlist
    ''' whose ID equals the node Tag is renamed first, then the node Name and the matching array
    ''' entry. Only the menu is rebuilt, so the edited tree stays as it is.
    ''' </summary>
    Private Sub Tree1_AfterCellEdit(sender As System.Object, e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree1.AfterCellEdit
        If Me.Tree1.SelectedNodes.Count = 1 Then
            If Me.Tree1.SelectedNode.Text = e.NewText Then Exit Sub

            ' Searches the playlists of the shared iTunes source; the loop stops at the first ID
            ' match.
            For Each irec As iTunesLib.IITPlaylist In WP_Module1.ACA_iTunes_Source.Playlists
                If irec.playlistID = Val(Me.Tree1.SelectedNode.Tag) Then
                    irec.Name = e.NewText
                    Exit For
                End If

            Next

            Me.Tree1.SelectedNode.Name = e.NewText
            For i As Integer = 0 To UBound(WP_Module1.iTunesData.Playlist)
                If WP_Module1.iTunesData.Playlist(i).playlistID = Val(Me.Tree1.SelectedNode.Tag) Then WP_Module1.iTunesData.Playlist(i).Name = e.NewText
            Next i
            Me.Load_iTunes_Playlists(True)

        End If
    End Sub


    ''' <summary>
    ''' Loading the library view happens only when exactly one node is selected; with several
    ''' selected nodes nothing is loaded.
    ''' </summary>
    Private Sub Tree1_AfterNodeSelect(sender As System.Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterNodeSelect
        If Me.Tree1.SelectedNodes.Count = 1 Then
            Me.Load_iTunes_Lib()
        End If
    End Sub


End Class
