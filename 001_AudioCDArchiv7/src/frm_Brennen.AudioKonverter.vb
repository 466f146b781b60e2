' Lets the user reorder and remove audio tracks before burning, and keeps
' WP_Module1.Arr_BrennListe in the same order as the nodes of Tree_Audio_Tracks. Each entry of
' that list is a "¦"-separated string whose first field is a nine-digit position and whose third
' field is a file path. Non-wav entries are converted to wav one at a time by tmr_AudioKonverter.
' The timer and the AudioSoundRecorder1 events share openPercent, exportPercent, istOeffnen,
' istExport and ExportFilename. Further handlers drive the MP3/data wizard pages, tag exported MP3
' files from the Musik_Dateien table, and encode special characters as "<#n>" placeholders or
' restore them.
Imports System.Data.OleDb
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports RaldaRen
Imports System.Text
Imports xFileFind
Imports IphoneLib
Imports IphoneLib2
Imports System.Collections.Generic
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports MediaDevices


Partial Public Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub Tree_Audio_Tracks_AfterNodeDeselect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree_Audio_Tracks.AfterNodeDeselect
        Check_AudioTreeSelection()
    End Sub

    Private Sub Tree_Audio_Tracks_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree_Audio_Tracks.AfterNodeSelect
        Check_AudioTreeSelection()
    End Sub

    ''' <summary>
    ''' Multi-selection enables all three buttons without checking the ends, because the move
    ''' handlers refuse to move a block whose first or last node touches the list edge. With one
    ''' node selected, the edge is checked directly. For example, with 5 nodes and index 4 selected,
    ''' 4 &lt; 4 is false, so Move Down is disabled.
    ''' </summary>
    Private Sub Check_AudioTreeSelection()
        Select Case Tree_Audio_Tracks.SelectedNodes.Count
            Case 0
                btn_Audio_MoveDown.Enabled = False
                btn_Audio_MoveUp.Enabled = False
                btn_Audio_RemoveTrack.Enabled = False
            Case 1
                btn_Audio_MoveDown.Enabled = Tree_Audio_Tracks.SelectedNode.Index < Tree_Audio_Tracks.Nodes.Count - 1
                btn_Audio_MoveUp.Enabled = Tree_Audio_Tracks.SelectedNode.Index > 0
                btn_Audio_RemoveTrack.Enabled = True
            Case Else
                btn_Audio_MoveDown.Enabled = True
                btn_Audio_MoveUp.Enabled = True
                btn_Audio_RemoveTrack.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Only the list is rebuilt here; no node is removed from the tree in this handler. Unselected
    ''' nodes keep their relative order and are renumbered from 1. If every node is selected, the
    ''' list ends up empty.
    ''' </summary>
    Private Sub btn_Audio_RemoveTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Audio_RemoveTrack.Click
        With Tree_Audio_Tracks

            .BeginUpdate()

            tmr_WatchAudioTrackList.Enabled = False


            WP_Module1.Arr_BrennListe = New ArrayList
            Dim zeahler As Integer = 0

            For i = 0 To .Nodes.Count - 1
                If Not .Nodes(i).IsSelected Then
                    zeahler += 1
                    ' The nine-digit pad turns position 3 into "000000003". The node's Tag
                    ' supplies the rest of the entry after the first separator.
                    WP_Module1.Arr_BrennListe.Add(Format(zeahler, "000000000") + "¦" + .Nodes(i).Tag)
                End If
            Next

            tmr_WatchAudioTrackList.Enabled = True

            .EndUpdate()

        End With
    End Sub

    ''' <summary>
    ''' BeginUpdate here is paired with the EndUpdate at the end of tmr_RebuildSubnodes_Tick.
    ''' Deferring the cleanup to the timer lets the drop finish before the nodes are touched.
    ''' </summary>
    Private Sub Tree_Audio_Tracks_AfterNodeDrop(ByVal sender As Object, ByVal e As DevComponents.AdvTree.TreeDragDropEventArgs) Handles Tree_Audio_Tracks.AfterNodeDrop
        tmr_RebuildSubnodes.Enabled = True
        Tree_Audio_Tracks.BeginUpdate()
    End Sub

    Private Sub tmr_RebuildSubnodes_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_RebuildSubnodes.Tick
        tmr_RebuildSubnodes.Enabled = False

        Dim changed As Boolean = False


        ' A drop can place a track under another track. Each pass moves the first child of a
        ' top-level node to the position right after its parent. Exit For leaves the For Each,
        ' which has just been invalidated by the insert, and the Do loop rescans. The loop stops
        ' only when a full pass finds no children, so children of moved children are also
        ' flattened on later passes.
        Do
            changed = False
            For Each pNode As Node In Tree_Audio_Tracks.Nodes
                While pNode.Nodes.Count > 0
                    Dim cNode As Node = pNode.Nodes(0)

                    pNode.Nodes.Remove(cNode)
                    Tree_Audio_Tracks.Nodes.Insert(pNode.Index + 1, cNode)

                    changed = True
                    Exit For
                End While
            Next
        Loop Until changed = False


        With Tree_Audio_Tracks
            For i = 0 To .Nodes.Count - 1
                .Nodes(i).Cells(0).Text = Format(i + 1, "########0") & "."


                ' Entries are overwritten by index, so the list must already hold at least as many
                ' entries as the tree has top-level nodes.
                WP_Module1.Arr_BrennListe(i) = Format(i + 1, "000000000") + "¦" + .Nodes(i).Tag
            Next

            Check_AudioTreeSelection()

            .EndUpdate()
        End With
    End Sub


    Private Sub btn_Audio_MoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Audio_MoveUp.Click
        With Tree_Audio_Tracks
            .BeginUpdate()

            ' A selection that includes the first node is not moved at all, so a block of selected
            ' tracks always moves as a whole.
            If Not Tree_Audio_Tracks.Nodes(0).IsSelected Then


                ' Scanning upward, each selected node swaps with its predecessor by reinserting
                ' the predecessor at index i. For A,B,C,D with B and C selected: at i=1 A goes
                ' behind B, giving B,A,C,D; at i=2 A goes behind C, giving B,C,A,D.
                For i = 1 To .Nodes.Count - 1
                    Dim nFirstNode As Node = .Nodes(i)

                    If nFirstNode.IsSelected Then
                        Dim nSecondNode As Node = nFirstNode.PrevNode

                        .Nodes.Remove(nSecondNode)
                        .Nodes.Insert(i, nSecondNode)
                    End If
                Next

            End If

            ' Renumbers the visible labels without padding (7 becomes "7.") and rewrites each list
            ' entry with the new padded position.
            For i = 0 To .Nodes.Count - 1
                .Nodes(i).Cells(0).Text = Format(i + 1, "########0") & "."

                WP_Module1.Arr_BrennListe(i) = Format(i + 1, "000000000") + "¦" + .Nodes(i).Tag
            Next

            Check_AudioTreeSelection()

            .EndUpdate()
        End With

    End Sub

    Private Sub btn_Audio_MoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Audio_MoveDown.Click

        With Tree_Audio_Tracks
            .BeginUpdate()

            If Not Tree_Audio_Tracks.Nodes(Tree_Audio_Tracks.Nodes.Count - 1).IsSelected Then


                ' This is the mirror of Move Up. The scan runs downward from the second-to-last
                ' node, and the node after each selected node is reinserted in front of it. For
                ' A,B,C with A selected, B goes to index 0, giving B,A,C.
                For i = .Nodes.Count - 2 To 0 Step -1
                    Dim nFirstNode As Node = .Nodes(i)

                    If nFirstNode.IsSelected Then
                        Dim nSecondNode As Node = nFirstNode.NextNode

                        .Nodes.Remove(nSecondNode)
                        .Nodes.Insert(i, nSecondNode)
                    End If
                Next

            End If


            For i = 0 To .Nodes.Count - 1
                .Nodes(i).Cells(0).Text = Format(i + 1, "########0") & "."

                WP_Module1.Arr_BrennListe(i) = Format(i + 1, "000000000") + "¦" + .Nodes(i).Tag
            Next

            Check_AudioTreeSelection()

            .EndUpdate()
        End With

    End Sub


    ''' <summary>
    ''' RippExtension records the chosen mode. AudioSoundRecorder1_SoundExportDone reads it to
    ''' decide whether to write tags. qualString is fixed at "320" and is spliced into the custom
    ''' encoder argument string after "-B".
    ''' </summary>
    Private Sub SetzeEncoder(Optional ByVal SetMP3 As Boolean = False)
        With AudioSoundRecorder1

            If SetMP3 Then
                RippExtension = "mp3"
                .EncodeFormats.ForExporting = CType(2, AudioSoundRecorder.enumEncodingFormats)
                With .EncodeFormats.MP3
                    .EncodeMode = CType(3, AudioSoundRecorder.enumMp3EncodeModes)
                    .Preset = CType(2, AudioSoundRecorder.enumMp3EncodePresets)
                    Dim qualString As String = ""
                    qualString = "320"
                    .CustomString = "-s 44100 --vbr-new -q 0 -V 0 -T -b 48 -B " + qualString + " --lowpass 22000"
                End With
            Else
                RippExtension = "wav"
                .EncodeFormats.ForExporting = CType(1, AudioSoundRecorder.enumEncodingFormats)
                .EncodeFormats.WAV.EncodeMode = CType(1, AudioSoundRecorder.enumWavEncodeModes)
            End If

        End With
    End Sub


    ''' <summary>
    ''' Each tick either starts the next conversion or advances the one that is running. Loading a
    ''' file runs while istOeffnen is True and ends when RecordingFinalizationDone fires. The export
    ''' is then requested here and ends in SoundExportDone. Both percentages must reach 100 with
    ''' both flags False before the next file is picked.
    ''' </summary>
    Private Sub tmr_AudioKonverter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_AudioKonverter.Tick
        Dim bReturn As Boolean = False

        Dim skipFile As Boolean = False
        If openPercent = 0 And exportPercent = 0 And istOeffnen = True And istExport = False Then
            ' openStartTime is taken from the same serial clock. A reading earlier than the start,
            ' or more than 19 units later while nothing has loaded, skips the file.
            If SeltaLin.TimeToSerialNow < openStartTime Or SeltaLin.TimeToSerialNow - openStartTime > 19 Then
                '20 Sekunden überfällig, Datei nicht vorhanden oder was auch immer
                skipFile = True
            End If
        End If

        If (openPercent >= 100 And exportPercent >= 100 And istOeffnen = False And istExport = False) Or skipFile Then
            Dim bNochDateien As Boolean = False

            ' Only the first entry whose extension is not "wav" is handled per tick. Its path
            ' field is rewritten to the temporary wav before loading starts, so later scans pass
            ' over it whether or not the conversion succeeds.
            For z = 0 To WP_Module1.Arr_BrennListe.Count - 1
                Dim trenner() As String = Split(WP_Module1.Arr_BrennListe(z), "¦")
                ' The extension is the text after the last dot, trimmed and lowercased. A path
                ' without a dot yields the whole path, so it is treated as needing conversion. The
                ' rewrite below needs at least eight fields in the entry.
                Dim neuDatei = trenner(2)

                Dim trenner2 = Split(neuDatei, ".")
                Dim extension = Trim(LCase(trenner2(UBound(trenner2))))
                Select Case extension
                    Case "wav"
                        ' Datei muss nicht in eine andere Datei konvertiert werden.
                    Case Else
                        ' "#######00" pads to at least two digits, so z=2 becomes "Track03.wav"
                        ' under sTemp.
                        ExportFilename = sTemp & "Track" & Format((z + 1), "#######00") & ".wav"

                        WP_Module1.Arr_BrennListe(z) = trenner(0) & "¦" & trenner(1) & "¦" & ExportFilename & "¦" & trenner(3) & "¦" & trenner(4) & "¦" & trenner(5) & "¦" & trenner(6) & "¦" & trenner(7)
                        bNochDateien = True

                        ' Shows overall progress by entry index, for example z=3 of 12 gives 25.
                        ProgressBarX1.Value = ((z / WP_Module1.Arr_BrennListe.Count) * 100)
                        openPercent = 0
                        exportPercent = 0
                        istOeffnen = True
                        istExport = False

                        With AudioSoundRecorder1
                            .RecordedSound.FreeMemory()
                            .SetRecordingMode(CType(0, AudioSoundRecorder.enumRecordingModes))
                            ' A nonzero error code is only logged. openStartTime is still set, so
                            ' the timeout path above skips the file about 20 seconds later.
                            Dim eReturn As AudioSoundRecorder.enumErrorCodes = .StartFromFile("", neuDatei)
                            openStartTime = SeltaLin.TimeToSerialNow
                            If eReturn <> 0 Then
                                Console.WriteLine("STOPP!")
                            End If
                        End With
                        Exit For

                End Select
            Next

            ' Finishing means no non-wav path is left in the list. The timer then stops and the
            ' wizard moves on.
            If Not bNochDateien Then
                tmr_AudioKonverter.Enabled = False
                Wizard1.NavigateNext()
            End If

        Else

            ProgressBarX2.Value = ((openPercent + exportPercent) / 2)

            ' The export is requested exactly once: openPercent is 100 and exportPercent is still
            ' 0 only between load finalization and the first export progress. A nonzero return
            ' marks the export finished at once so the queue can advance. Otherwise
            ' SoundExportDone completes it.
            If istOeffnen = False And istExport = False And openPercent = 100 And exportPercent = 0 Then
                istExport = True
                Try
                    File.Delete(ExportFilename)
                Catch ex As Exception
                End Try

                Console.WriteLine(AudioSoundRecorder1.RecordedSound.GetDuration)
                If AudioSoundRecorder1.RecordedSound.RequestExportToFile(44100, 2, 16, 0, -1, ExportFilename) <> 0 Then
                    exportPercent = 100
                    istExport = False
                End If

            End If

        End If
    End Sub


    ''' <summary>
    ''' The numeric loop variable passes each code 0–255 to Chr. Listed codes become
    ''' "&lt;#code&gt;", so an apostrophe becomes "&lt;#39&gt;" and a comma "&lt;#44&gt;". Code 171
    ''' becomes "&lt;#13&gt;&lt;#10&gt;", but only when WP41Importer is set. With NurFehlerAbfangen,
    ''' only Chr(0) and the apostrophe are encoded.
    ''' </summary>
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        Dim aNewText As String = Text

        If Not NurFehlerAbfangen Then
            For i As Double = 0 To 255
                Select Case i
                    Case 171
                        If WP41Importer Then
                            aNewText = Replace(aNewText, Chr(i), "<#13><#10>")
                        End If

                    Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39
                        'Roten Wert durch Platzhalter ersetzen
                        If InStr(aNewText, Chr(i)) > 0 Then
                            aNewText = Replace(aNewText, Chr(i), "<#" & Format(i, "") & ">")
                        End If
                End Select
            Next
        Else

            If InStr(aNewText, Chr(0)) > 0 Then
                aNewText = Replace(aNewText, Chr(0), "<#0>")
            End If

            If InStr(aNewText, "'") > 0 Then
                aNewText = Replace(aNewText, "'", "<#39>")
            End If

        End If

        If Not LeerzeichenErhalten Then aNewText = Replace(aNewText, " ", "<#32>")

        If MaxTextLaenge > 0 Then
            aNewText = TextMaxLaengeCodes(aNewText, MaxTextLaenge)

            'Wenn der Text gekürzt werden muss, kann es sein dass der letzte Platzhalter unvollständig ist, und der eine Zeichen der Ersetzung hinten fehlt.
            'Dies müssen wir vom Text entfernen, da wir später sonst eine Fehlermeldung bekommen, dass der Wert von dem Platzhalter nicht integer sein kann

            Dim position1 As Integer = InStrRev(aNewText, "<#")
            ' Example: a truncated "ab<#39" has a "<#" with no later ">", so it is cut back to
            ' "ab".
            If position1 > 0 Then
                Dim position2 As Integer = InStr(position1, aNewText, ">")
                If position2 = 0 Then
                    'Verbleibenden Teil abschneiden:
                    aNewText = Strings.Left(aNewText, position1 - 1)
                End If
            End If

        End If

        Return aNewText
    End Function

    ''' <summary>
    ''' Takes the first "&lt;#", finds the next "&gt;", and reads the number between them with Val.
    ''' It then replaces every occurrence of that exact placeholder at once, so
    ''' "Rock&lt;#39&gt;n&lt;#39&gt;Roll" becomes "Rock'n'Roll" in one pass. The loop ends when no
    ''' "&lt;#" remains or one has no closing "&gt;". Non-numeric content reads as 0 and becomes
    ''' Chr(0).
    ''' </summary>
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim aNewText As String = Text
        Dim ASCIIWert As String, position1, position2, i As Integer

        Dim Titel As String = Text
        position1 = InStr(1, Titel, "<#")
        While position1 > 0
            'Position bestimmen:
            position1 = InStr(1, Titel, "<#")
            If position1 > 0 Then
                position2 = InStr(position1 + 1, Titel, ">")
                If position2 <= 0 Then Exit While

                ASCIIWert = Mid(Titel, position1, position2 - position1 + 1)

                ASCIIWert = Strings.Left(ASCIIWert, Len(ASCIIWert) - 1)
                ASCIIWert = Strings.Right(ASCIIWert, Len(ASCIIWert) - 2)

                i = Val(ASCIIWert)

                Titel = Replace(Titel, "<#" & ASCIIWert & ">", Chr(i))
            End If
        End While
        aNewText = Titel
        Return aNewText
    End Function

    ''' <summary>
    ''' Ends the loading phase that tmr_AudioKonverter_Tick waits for before it requests the export.
    ''' </summary>
    Private Sub AudioSoundRecorder1_RecordingFinalizationDone(ByVal sender As Object, ByVal e As AudioSoundRecorder.RecordingFinalizationDoneEventArgs) Handles AudioSoundRecorder1.RecordingFinalizationDone
        openPercent = 100
        istOeffnen = False
    End Sub

    Private Sub AudioSoundRecorder1_RecordingPerc(ByVal sender As Object, ByVal e As AudioSoundRecorder.RecordingPercEventArgs) Handles AudioSoundRecorder1.RecordingPerc
        openPercent = e.nPercentage
    End Sub

    Private Sub AudioSoundRecorder1_SoundExportDone(ByVal sender As Object, ByVal e As AudioSoundRecorder.SoundExportDoneEventArgs) Handles AudioSoundRecorder1.SoundExportDone
        Console.WriteLine(AudioSoundRecorder1.RecordedSound.GetDuration)
        ' An exported file under 102400 bytes is deleted. In MP3 mode the tagging below then runs
        ' against a missing file.
        If ELBELIA.FileSize(ExportFilename) < 102400 Then
            Try
                File.Delete(ExportFilename)
            Catch ex As Exception
            End Try
        End If

        If RippExtension = "mp3" Then

            Dim nSource As String = ""
            Dim nAlbum As String = ""
            Dim nArtist As String = ""
            Dim nTitle As String = ""
            Dim nTrack As Integer = 0
            Dim nJahr As Integer = 0
            Dim nGenre As String = ""


            Dim ocon As New OleDbConnection(oConnConStr)
            Dim ocmd As New OleDbCommand
            ocmd.Connection = ocon
            Dim ord As OleDb.OleDbDataReader = Nothing
            ' currExportFileID selects the database row for the file just exported. The first row
            ' read supplies the tags, and placeholders in the text fields are restored first.
            ocmd.CommandText = "SELECT * FROM Musik_Dateien WHERE FileID=?"
            ocmd.Parameters.AddWithValue("@FileID", currExportFileID)
            Try
            ocon.Open()
            ord = ocmd.ExecuteReader
            ord.Read()

            nSource = Restore_Sonderzeichen(ord.GetString(ord.GetOrdinal("Source")))
            nAlbum = Restore_Sonderzeichen(ord.GetString(ord.GetOrdinal("Album")))
            nArtist = Restore_Sonderzeichen(ord.GetString(ord.GetOrdinal("Artist")))
            nTitle = Restore_Sonderzeichen(ord.GetString(ord.GetOrdinal("Title")))
            nGenre = Restore_Sonderzeichen(ord.GetString(ord.GetOrdinal("Genre")))
            nTrack = CInt(ord.GetValue(ord.GetOrdinal("Track")))
            nJahr = CInt(ord.GetValue(ord.GetOrdinal("Jahr")))

            Finally
                If ord IsNot Nothing Then ord.Close()
                ocon.Close()
                ocon.Dispose()
            End Try

            ' The AudioGenie2 instance is created once and kept in mod_iTunes.AGenie for reuse by
            ' later exports.
            If mod_iTunes.AGenie Is Nothing Then
                mod_iTunes.AGenie = New AudioGenie2

                mod_iTunes.AGenie.DisablePopupKey("YOUR_AUDIOGENIE_KEY")

                With mod_iTunes.AGenie
                    Dim kode2 As String = ""
                    kode2 = .AUDIOAnalyzeFile("")


                    kode2 = .AUDIOAlbum.ToString
                End With
            End If


            With mod_iTunes.AGenie
                .AUDIOAnalyzeFile(ExportFilename)

                .AUDIOAlbum = nAlbum
                .AUDIOArtist = nArtist
                .AUDIOTitle = nTitle
                .AUDIOGenre = nGenre
                ' The track tag is written only for 1–99 and the year only for 1–2499. Other
                ' values leave those tags unchanged.
                If nTrack > 0 And nTrack < 100 Then
                    .AUDIOTrack = Format(nTrack, "#0")
                End If
                If nJahr > 0 And nJahr < 2500 Then
                    .AUDIOYear = Format(nJahr, "")
                End If
                .AUDIOSaveChanges()

                ' A GUID file name keeps the temporary cover image from colliding with other files
                ' in sTemp. The image is embedded as the front cover and then deleted.
                Dim CoverCacheString As String = sTemp & Guid.NewGuid.ToString & ".jpg"


                WP_Module1.WP.Erstell_150erCoverCacheBild(nSource, CoverCacheString, If(nTrack <> 0, True, False), True)

                If File.Exists(CoverCacheString) Then
                    .ID3V2SetPicture(CoverCacheString, "Cover", 1, PictureType.COVER_FRONT, PictureLink.AS_PICTURE)
                    .ID3V2SaveChanges()
                    Try
                        File.Delete(CoverCacheString)
                    Catch ex As Exception
                    End Try
                End If

            End With

        End If

        ' Setting both values last signals the tick handler that this file is complete, including
        ' any tagging.
        exportPercent = 100
        istExport = False

    End Sub

    Private Sub AudioSoundRecorder1_SoundExportPerc(ByVal sender As Object, ByVal e As AudioSoundRecorder.SoundExportPercEventArgs) Handles AudioSoundRecorder1.SoundExportPerc
        exportPercent = e.nPercentage
    End Sub


    ''' <summary>
    ''' The parent of Panel_StatusInfo shows which page started the burn. WizP5 means an audio CD;
    ''' any other parent means a data CD. The matching usage counter is incremented and the matching
    ''' burn timer is restarted.
    ''' </summary>
    Private Sub btn_NochnVersuchBrennen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_NochnVersuchBrennen.Click
        If Panel_StatusInfo.Parent Is WizP5 Then
            CUsettings.Nutz.AudioCD_Erstellt = CUsettings.Nutz.AudioCD_Erstellt + 1
            tmr_BrennenStarten.Enabled = True
        Else

            CUsettings.Nutz.MP3CD_Erstellt = CUsettings.Nutz.MP3CD_Erstellt + 1
            tmr_DataBrennen.Enabled = True
        End If

    End Sub

    Private Sub WizardPage6_AfterPageDisplayed(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage6.AfterPageDisplayed
        ' Resetting the count makes the watch timer rebuild the folder tree on its first tick
        ' whenever the list is not empty. The audio-list watcher is stopped while this page is
        ' shown.
        Old_MP3_TrackCount = 0
        tmr_WatchDataTracklist.Enabled = True
        tmr_WatchAudioTrackList.Enabled = False

        ' The tree fields are set only while this page is visible and are cleared when it is
        ' hidden.
        Tree_CDBrennen_MP3Ordner = Tree_MP3_Ordner
        Tree_CDBrennen_MP3Dateien = Tree_MP3_Dateien

    End Sub

    Private Sub WizardPage6_AfterPageHidden(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage6.AfterPageHidden
        tmr_WatchDataTracklist.Enabled = False

        Tree_CDBrennen_MP3Ordner = Nothing
        Tree_CDBrennen_MP3Dateien = Nothing

    End Sub

    Private Sub WizardPage7_AfterPageDisplayed(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage7.AfterPageDisplayed
        With WizardPage7
            ' Panel_WriterSettings is reparented onto this page each time it is shown.
            .Controls.Add(Panel_WriterSettings)
            Panel_WriterSettings.Location = New Point(53, 32)
            Panel_WriterSettings.Visible = True
        End With
    End Sub

    Private Sub WizardPage8_AfterPageDisplayed(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage8.AfterPageDisplayed
        With WizardPage8
            .BackButtonEnabled = CType(1, DevComponents.DotNetBar.eWizardButtonState)
            .NextButtonEnabled = CType(1, DevComponents.DotNetBar.eWizardButtonState)
            .CancelButtonEnabled = CType(1, DevComponents.DotNetBar.eWizardButtonState)
        End With

        ' The message queue is drained once before conversion starts or the wizard moves on.
        My.Application.DoEvents()

        If chk_MP3Wandeln.Checked Then
            SetzeEncoder(True)
            ' Both percentages are preset to 100, the same values a finished conversion leaves
            ' behind.
            openPercent = 100
            exportPercent = 100
            tmr_DataKonverter.Enabled = True
        Else
            Wizard1.NavigateNext()
        End If

    End Sub

    Private Sub WizardPage9_AfterPageDisplayed(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage9.AfterPageDisplayed
        btn_ListeBearbeiten.Visible = False

        With WizardPage9
            .BackButtonVisible = CType(1, DevComponents.DotNetBar.eWizardButtonState)
            .NextButtonVisible = CType(1, DevComponents.DotNetBar.eWizardButtonState)
            .CancelButtonEnabled = CType(1, DevComponents.DotNetBar.eWizardButtonState)
            ' Moving Panel_StatusInfo onto this page sends a later retry down the data-CD branch
            ' of btn_NochnVersuchBrennen_Click.
            .Controls.Add(Panel_StatusInfo)
        End With

        Me.ControlBox = False
        Panel_StatusInfo.Location = New Point(56, 32)
        btn_NochnVersuchBrennen.Visible = False
        tmr_DataBrennen.Enabled = True
    End Sub

    Private Sub tmr_WatchDataTracklist_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchDataTracklist.Tick
        ' The tree is rebuilt only when the number of entries changes. Reordering or editing
        ' entries without changing the count does not trigger a rebuild.
        If Old_MP3_TrackCount <> WP_Module1.Arr_BrennListe.Count Then

            tmr_WatchDataTracklist.Enabled = False

            Build_DataTrackliste()

            Old_MP3_TrackCount = WP_Module1.Arr_BrennListe.Count

            tmr_WatchDataTracklist.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The first pass normalizes every entry. An empty eighth field gets the file name taken from
    ''' the path in the third field. The fourth field is passed through ELBELIA.ErstellDateiname
    ''' with 110. The second pass adds one folder node per distinct fourth field and sums the sizes
    ''' of existing files.
    ''' </summary>
    Private Sub Build_DataTrackliste()
        For ol = 0 To WP_Module1.Arr_BrennListe.Count - 1
            Dim trenner() As String = Split(WP_Module1.Arr_BrennListe(ol), "¦")
            If trenner(7) = "" Then trenner(7) = ELBELIA.FilenameOnly(trenner(2), False)
            WP_Module1.Arr_BrennListe(ol) = trenner(0) + "¦" + trenner(1) + "¦" + trenner(2) + "¦" + ELBELIA.ErstellDateiname(trenner(3), 110, False, False, False) + "¦" + trenner(4) + "¦" + trenner(5) + "¦" + trenner(6) + "¦" + trenner(7)
        Next
        Dim iCD_Groesse As Double = 0


        With Tree_MP3_Ordner
            .BeginUpdate()
            .Nodes.Clear()
            Dim str_NodeArray As New ArrayList
            For ol = 0 To WP_Module1.Arr_BrennListe.Count - 1
                Dim trenner() As String = Split(WP_Module1.Arr_BrennListe(ol), "¦")

                ' Entries whose file is missing are left out of both the size total and the folder
                ' nodes.
                If File.Exists(trenner(2)) Then
                    iCD_Groesse += ELBELIA.FileSize(trenner(2))
                    If Not str_NodeArray.Contains(trenner(3)) Then
                        Dim oSpeicherNode As New Node
                        With oSpeicherNode
                            .Image = My.Resources.Folder_closed_16
                            .Text = trenner(3)
                            str_NodeArray.Add(trenner(3))
                        End With
                        .Nodes.Add(oSpeicherNode)
                    End If
                End If
            Next
            .Nodes.Sort()
            If .Nodes.Count > 0 Then .SelectedNode = .Nodes(0)
            lbl_GesGroesse.Text = FormatSpeicherplatz(iCD_Groesse, "#")
            .EndUpdate()
        End With
    End Sub
End Class
