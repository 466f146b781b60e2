' Partial jukebox form code that finds playable neighbours of the current Grid2 row, loads and
' caches cover art together with an average background colour, keeps lyric text and scroll
' settings in step between the lyric controls, the active grid and the database, and toggles grid
' column visibility. Covers live in three parallel lists, Bib_CoverIDs, Bib_CoverImg and
' Bib_CoverBG, and every Add in this file appends to all three together, so one index is valid in
' each. The lyric handlers read Tag_PlayBt as "FileID|row" and Tag_Lyric as "startMs|scrollFlag".
' Each column button flips its own checked state and then calls SetSpaltenSet.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports System.Drawing.Imaging

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks Grid2 from currRow upward and then downward to the nearest row whose WIF user data
    ''' names an existing file, and stores "path|row" in the Prev and Next button Tags. When no
    ''' neighbour is found the Tag is an empty string. Example: currRow 5, rows 4 and 3 empty, row 2
    ''' pointing at an existing file gives PrevFile "path|2".
    ''' </summary>
    Private Sub checkPrevNextEnablen(ByVal currRow As Integer)

        Dim tmpCol As Integer


        Dim PrevFile As String = ""
        Dim NextFile As String = ""

        Dim tmpGrid As C1FlexGrid

        tmpGrid = Grid2
        ' The True argument matches tmpGrid being Grid2, as the later lookups pass isGrid2selected
        ' in the same position.
        tmpCol = getColNoFromName("WIF", True)

        ' The upward scan stops at row 1, so row 0 is never examined.
        For r As Integer = currRow - 1 To 1 Step -1

            ' Empty user data is rejected before File.Exists is called, and a row whose file no
            ' longer exists is skipped as if it were empty.
            If tmpGrid.GetUserData(r, tmpCol) <> "" AndAlso _
            File.Exists(CType(tmpGrid.GetUserData(r, tmpCol), String)) Then
                PrevFile = tmpGrid.GetUserData(r, tmpCol) + "|" + Format(r, "############")
                Exit For
            End If
        Next

        For r As Integer = currRow + 1 To tmpGrid.Rows.Count - 1
            If tmpGrid.GetUserData(r, tmpCol) <> "" AndAlso _
                File.Exists(CType(tmpGrid.GetUserData(r, tmpCol), String)) Then
                NextFile = tmpGrid.GetUserData(r, tmpCol) + "|" + Format(r, "############")
                Exit For
            End If
        Next

        ' Both buttons are enabled even when their Tag is empty, so whatever reads the Tag has to
        ' handle the empty case.
        btn_Prev.Tag = PrevFile
        btn_Prev.Enabled = True

        btn_Next.Tag = NextFile
        btn_Next.Enabled = True

        Console.WriteLine("Nextfile: " & NextFile)
    End Sub
    ''' <summary>
    ''' Resolves the cover for FileID. If it is not yet in the lists, it uses or creates
    ''' CacheOrdner\Coverfiles\FileID.jpg from Filename and adds it, then preloads covers for the
    ''' other tracks of the same CD. Afterwards it shows the cover, applies the background colour
    ''' and sets the cover buttons. When no cover can be made, a placeholder entry (AliceBlue plus
    ''' imgKeinCoverString) is stored, so later calls for the same FileID find it and skip the cache
    ''' and database work.
    ''' </summary>
    Private Sub LadeCoverPic(ByVal Filename As String, ByVal FileID As String)
        If Bib_CoverIDs Is Nothing Then System.Console.WriteLine("STOPP!")
        Dim tmpIDpos As Integer = Bib_CoverIDs.IndexOf(FileID)

        If tmpIDpos <= -1 Then 'Kein Cover in Bib_cover Gefunden --> Dann Suchen
            Dim CoverdateiPath As String = CacheOrdner & "Coverfiles\" & FileID & ".jpg"

            ' The cache image is only built when it is missing. The File.Exists check that follows
            ' covers the case where no file was produced.
            If Not File.Exists(CoverdateiPath) Then
                WP.Erstell_150erCoverCacheBild(Filename, CoverdateiPath, False, False)
            End If
            If File.Exists(CoverdateiPath) Then
                ' ReadAllBytes closes the file before decoding, so the decoded image does not keep
                ' the cache file open.
                Dim newImage As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(CoverdateiPath))) _
                    .Clone()
                Dim PicFarbe As System.Drawing.Color = GetDurchschnittsfarbe(newImage)

                ' The ID, the JPEG Base64 text and the HTML colour string are appended in the same
                ' order, which keeps the index aligned across the three lists.
                Bib_CoverIDs.Add(FileID)
                Bib_CoverImg.Add(ImageToBase64String(newImage.Clone, ImageFormat.Jpeg))
                Bib_CoverBG.Add(ColorTranslator.ToHtml(PicFarbe).ToString)
                newImage.Dispose()


                Dim oConn As New System.Data.OleDb.OleDbConnection(oConnConStr)

                Dim oCmd As New OleDb.OleDbCommand
                oCmd.Connection = oConn

                Dim oRead As Data.OleDb.OleDbDataReader = Nothing

                oConn.Open()

                ' OleDb binds the ? placeholders by position, so the parameter name is not used
                ' for matching. Only CDs with istMP3Disk=0 are found.
                oCmd.CommandText = "SELECT Tracks.CDID FROM Tracks, CDS WHERE Tracks.FileID=? AND Tracks.CDID=CDS.CDID AND CDS.istMP3Disk=0"
                oCmd.Parameters.AddWithValue("@FileID", If(FileID, ""))
                oRead = oCmd.ExecuteReader
                Dim tmpCDID As String = ""
                ' The result of Read is not checked. If there is no row, or the value cannot be
                ' read as a string, GetString throws, the empty Catch swallows it, and tmpCDID
                ' stays "", which skips the sibling preload.
                oRead.Read()
                Try
                    tmpCDID = oRead.GetString(0)
                Catch ex As Exception

                End Try
                oRead.Close()

                If tmpCDID <> "" Then
                    'Suchen nach Titeln auf einer CD, welche eine TMMFILE, jedoch kein Coverbild in der Bibliothek zugewiesen haben
                    Dim TMMFilesToAttachCover As New ArrayList

                    ' The command is reused, so the FileID parameter has to be cleared first.
                    ' Otherwise it would still be bound to the first placeholder.
                    oCmd.Parameters.Clear()
                    oCmd.CommandText = "SELECT TMMFile, FileID FROM Tracks WHERE CDID=? AND FileID<>'' AND TMMFile<>''"
                    oCmd.Parameters.AddWithValue("@CDID", tmpCDID)
                    oRead = oCmd.ExecuteReader
                    Do While oRead.Read
                        ' Each entry is stored as "TMMFile|FileID" and split at "|" in the loop
                        ' below.
                        TMMFilesToAttachCover.Add(oRead.GetString(oRead.GetOrdinal("TMMFile")) & "|" & oRead.GetString(oRead.GetOrdinal("FileID")))
                    Loop
                    oRead.Close()
                    ' The connection is closed in both branches before any file work starts.
                    oConn.Close()
                    oConn.Dispose()

                    For t As Integer = 0 To TMMFilesToAttachCover.Count - 1
                        Dim tmp() As String = Split(CStr(TMMFilesToAttachCover(t)), "|")
                        ' Siblings that are already in the lists are skipped, including the FileID
                        ' added just above.
                        Dim tmpIDpos2 As Integer = Bib_CoverIDs.IndexOf(tmp(1))

                        If tmpIDpos2 < 0 Then

                            Dim CoverdateiPath2 As String = CacheOrdner & "Coverfiles\" & tmp(1) & ".jpg"

                            If Not File.Exists(CoverdateiPath2) Then
                                ' The TMMFile path from the database goes through
                                ' Restore_Sonderzeichen before it is used as the image source.
                                WP.Erstell_150erCoverCacheBild(Restore_Sonderzeichen(tmp(0)), CoverdateiPath2, False, False)
                            End If

                            If File.Exists(CoverdateiPath2) Then
                                Dim newImage2 As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(CoverdateiPath2))) _
                                    .Clone()
                                Dim PicFarbe2 As System.Drawing.Color = GetDurchschnittsfarbe(newImage2)

                                Bib_CoverIDs.Add(tmp(1))
                                Bib_CoverImg.Add(ImageToBase64String(newImage2.Clone, ImageFormat.Jpeg))
                                Bib_CoverBG.Add(ColorTranslator.ToHtml(PicFarbe2).ToString)
                                newImage2.Dispose()
                            End If


                        End If
                    Next

                Else
                    oConn.Close()
                    oConn.Dispose()
                End If


            End If
        End If

        'Cover schon in bib vorhanden

        If tmpIDpos = -1 Then 'Wurde neu eingetragen
            ' Repeats the lookup after the possible additions. It is still -1 when no cache file
            ' could be made.
            tmpIDpos = Bib_CoverIDs.IndexOf(FileID)
        End If


        'Neuen Bib eintraf suchen -->
        Dim ID2add As Boolean = False

        If tmpIDpos > -1 Then 'ID schon vorhanden
            ' ImageFromBase64String builds a fresh Bitmap from the stored text on each call, and a
            ' clone of it is shown.
            img_Info1_MedImage.Image = ImageFromBase64String(Bib_CoverImg(tmpIDpos)).Clone
            Dim newBG As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml(Bib_CoverBG(tmpIDpos))
            Panel_Player.BackColor = newBG

            Try
                ' Exceptions from the player's spectrum colour are ignored, so the remaining
                ' controls still get the new colour.
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = newBG
            Catch ex As Exception

            End Try
            pic_Spectrum.BackColor = newBG
            Console.WriteLine("BC change")

            Dim IsNoCover As Boolean = False

            ' A placeholder is recognised only when both the AliceBlue colour and the placeholder
            ' image string match. A real cover whose average happens to be AliceBlue does not
            ' match, because its image string differs.
            If Bib_CoverBG(tmpIDpos) = System.Drawing.ColorTranslator.ToHtml(System.Drawing.Color.AliceBlue) _
                AndAlso Bib_CoverImg(tmpIDpos) = imgKeinCoverString Then
                IsNoCover = True
            End If


            ' With a real cover the print, save and delete buttons are enabled, and the buttons
            ' that acquire a cover are disabled.
            If Not IsNoCover Then
                btn_Cover_Drucken.Enabled = True
                btn_Cover_Speichern.Enabled = True
                btn_Cover_Loeschen.Enabled = True

                'erstmal alle auf False setzen
                btn_Cover_InetSuche.Enabled = False
                btn_Cover_AusDatei.Enabled = False
                btn_Cover_Scannen.Enabled = False
            Else
                ' Placeholder entries take the same ID2add path as newly missing covers.
                ID2add = True
            End If
        Else 'Cover ID Neu in Bib eintragen, jedoch kein Cover gefunden
            ' No cover was found or created. This branch shows AliceBlue and stores the
            ' placeholder entry so the next call finds it.
            Panel_Player.BackColor = Color.AliceBlue

            Try
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = System.Drawing.Color.AliceBlue
            Catch ex As Exception

            End Try
            pic_Spectrum.BackColor = Color.AliceBlue
            Console.WriteLine("BC change")

            Bib_CoverIDs.Add(FileID)
            Bib_CoverBG.Add(ColorTranslator.ToHtml(Color.AliceBlue).ToString)
            Bib_CoverImg.Add(imgKeinCoverString)
            ID2add = True
        End If

        ' Missing-cover path: reads the entry back, disables the output buttons, and enables the
        ' acquisition controls only for the file types handled in the Select below.
        If ID2add Then
            tmpIDpos = Bib_CoverIDs.IndexOf(FileID)

            img_Info1_MedImage.Image = ImageFromBase64String(Bib_CoverImg(tmpIDpos)).Clone
            Dim newBG As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml(Bib_CoverBG(tmpIDpos))
            Panel_Player.BackColor = newBG
            Try
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = newBG
            Catch ex As Exception

            End Try
            pic_Spectrum.BackColor = newBG
            Console.WriteLine("BC change")


            btn_Cover_Drucken.Enabled = False
            btn_Cover_Speichern.Enabled = False
            btn_Cover_Loeschen.Enabled = False

            Dim bSuchen As Boolean = False

            '***********************************************************
            'WMA / MP4  --> Cover durchsuchen
            '***********************************************************
            Dim filenameTeile() As String = Split(Filename, ".")
            ' The extension is the text after the last dot, trimmed and lowercased. Example:
            ' "Song.MP3 " gives "mp3". A name without a dot yields the whole name, which matches
            ' no case.
            Dim kleinEndeOhnPunkt As String = LCase(Trim(filenameTeile(UBound(filenameTeile))))

            Select Case kleinEndeOhnPunkt
                Case "mp3", "wma", "mp4", "m4a"
                    bSuchen = True
            End Select

            btn_Cover_InetSuche.Enabled = bSuchen
            btn_Cover_AusDatei.Enabled = bSuchen
            btn_Cover_Scannen.Enabled = bSuchen
            BubbleBar3.Enabled = bSuchen
            If ExpandablePanel_ID3Tag.Expanded Then
                ' The tag cover picture is only shown when the expanded panel is at least 575
                ' pixels high.
                img_Tag_Cover.Visible = bSuchen And ExpandablePanel_ID3Tag.Height >= 575
                lbl_Info_KeinBildMoeglich.Visible = Not bSuchen
                lbl_CVTT.Visible = bSuchen
            End If

        Else
            ' Real-cover path: the bubble bar stays usable and the "no picture possible" label is
            ' hidden.
            BubbleBar3.Enabled = True
            If ExpandablePanel_ID3Tag.Expanded Then
                img_Tag_Cover.Visible = ExpandablePanel_ID3Tag.Height >= 575
                lbl_Info_KeinBildMoeglich.Visible = False
                lbl_CVTT.Visible = True
            End If
        End If

        ' While the tag panel is expanded, its cover mirrors the main image.
        If ExpandablePanel_ID3Tag.Expanded Then
            img_Tag_Cover.Image = img_Info1_MedImage.Image.Clone
        End If
    End Sub
    Private Sub btn_EQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EQ1.Click
        frmMain.Equalizer_Button_Click(sender, e)
    End Sub
    Private Sub txt_Lyric_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_Lyric.MouseWheel
        ' The "/" operator divides as a floating-point number. One wheel notch with Delta 120
        ' moves the panel by 12, and scrolling down (negative Delta) increases the value. Only the
        ' lower bound is clamped here. A value above the maximum makes the setter throw, the empty
        ' Catch ignores it, and the position stays where it was.
        Dim newV As Integer = Panel_Info1_Lyric.VerticalScroll.Value + (-1 * e.Delta / 10)
        If newV < 0 Then newV = 0

        Try
            Panel_Info1_Lyric.VerticalScroll.Value = newV
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txt_Lyric_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Lyric.TextChanged
        Dim anz_lines As Integer = txt_Lyric.Lines.Length
        ' The text box grows with its content at 15 pixels per line plus one spare line. Example:
        ' 4 lines give a height of 75.
        txt_Lyric.Height = (anz_lines + 1) * 15

        'Text eintragen
        Dim actGrid As C1FlexGrid = Grid1
        If isGrid2selected Then actGrid = Grid2

        ' Text set while either flag is False is not written back to the grid.
        If LoadComplete AndAlso AllowLyricChanges Then

            Dim arr() As String = Split(Tag_PlayBt, "|")

            ' Guarantees that index 1 exists. When Tag_PlayBt has no "|", arr(1) is Nothing, Val
            ' returns 0, and the row check below rejects it.
            ReDim Preserve arr(1)

            Dim actRow As Integer = Val(arr(1))

            Dim LyricCol As Integer = getColNoFromName("LYRIC", isGrid2selected)

            ' Row 0 is excluded, and only rows inside the grid are written.
            If actRow > 0 And actRow < actGrid.Rows.Count AndAlso LyricCol > -1 Then
                actGrid.SetData(actRow, LyricCol, txt_Lyric.Text)
                Aenderungen_Uebernehmen(ZuAendern.Lyric, actGrid, 0)
            End If
        End If

    End Sub
    Private Sub btn_Info1_JetztScrollStarten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Info1_JetztScrollStarten.Click
        ' GetCurrentPos is in milliseconds, so dividing by 1000 gives seconds. Setting Value
        ' raises ValueChanged, which persists the new start.
        num_Info1_StartScroll.Value = AudioDjStudio1.GetCurrentPos(0) / 1000
    End Sub
    ''' <summary>
    ''' Replaces the start part of Tag_Lyric and keeps the scroll flag. Example: a value of 12.5
    ''' with Tag_Lyric "3000|1" gives "12500|1". The trailing 0 in the format string makes a zero
    ''' start produce "0" rather than "".
    ''' </summary>
    Private Sub num_Info1_StartScroll_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_Info1_StartScroll.ValueChanged
        If AllowLyricChanges Then

            'Lyricwerte Ändern
            Dim actGrid As C1FlexGrid = Grid1
            If isGrid2selected Then actGrid = Grid2

            Dim tmpr() As String = Split(Tag_Lyric, "|")
            Dim newTagLyric As String = Format(num_Info1_StartScroll.Value * 1000, "#################0") & "|" & tmpr(1)
            LyricStartScroll = num_Info1_StartScroll.Value * 1000

            'Update DB - Lyric
            Dim arr() As String = Split(Tag_PlayBt, "|")
            ReDim Preserve arr(1)

            Dim plBtFileID As String = arr(0)
            Dim LyricRow As Integer = Val(arr(1))

            ' The text box Tag and Tag_Lyric are kept identical. The same string goes into the
            ' LYRIC cell's user data, and the database receives the FileID, the start in
            ' milliseconds and the checkbox state.
            txt_Lyric.Tag = newTagLyric
            Tag_Lyric = txt_Lyric.Tag

            Dim LyricCol As Integer = getColNoFromName("LYRIC", isGrid2selected)
            If LyricCol > -1 AndAlso (LyricRow > 0 And LyricRow < actGrid.Rows.Count) Then actGrid.SetUserData(LyricRow, LyricCol, newTagLyric)

            GB_Helper.DB.Update_Lyric_Scrollwerte(plBtFileID, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Rewrites only the flag part of Tag_Lyric as "1" or "0". Example: "12500|0" with the box
    ''' checked gives "12500|1". The start is re-read from the first part with Val.
    ''' </summary>
    Private Sub chk_ScrollThisLyric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_ScrollThisLyric.CheckedChanged
        If AllowLyricChanges Then

            'Lyricwerte Ändern
            Dim actGrid As C1FlexGrid = Grid1
            If isGrid2selected Then actGrid = Grid2

            Dim tmpr() As String = Split(Tag_Lyric, "|")
            Dim newTagLyric As String = tmpr(0) & "|"
            If chk_ScrollThisLyric.Checked Then
                newTagLyric &= "1"
            Else
                newTagLyric &= "0"
            End If
            LyricStartScroll = Val(tmpr(0))

            'Update DB - Lyric
            Dim arr() As String = Split(Tag_PlayBt, "|")
            ReDim Preserve arr(1)

            Dim plBtFileID As String = arr(0)
            Dim LyricRow As Integer = Val(arr(1))

            txt_Lyric.Tag = newTagLyric
            Tag_Lyric = txt_Lyric.Tag

            Dim LyricCol As Integer = getColNoFromName("LYRIC", isGrid2selected)
            If LyricCol > -1 AndAlso (LyricRow > 0 And LyricRow < actGrid.Rows.Count) Then actGrid.SetUserData(LyricRow, LyricCol, newTagLyric)

            GB_Helper.DB.Update_Lyric_Scrollwerte(plBtFileID, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Widens the edit panel to 170 and shows the extra controls, or collapses it to 44. The
    ''' setting is saved only after LoadComplete, so restoring the state at startup does not write
    ''' it back.
    ''' </summary>
    Private Sub btn_LyricEditieren_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_LyricEditieren.CheckedChanged
        If btn_LyricEditieren.Checked Then
            Panel_LyricEdit.Width = 170
            Panel_LyricEdit2.Visible = True
        Else
            Panel_LyricEdit.Width = 44
            Panel_LyricEdit2.Visible = False
        End If

        If LoadComplete Then CUsettings.Jukebox.LyricSpeedEdit = btn_LyricEditieren.Checked
    End Sub
    ''' <summary>
    ''' Samples a Quality by Quality grid of pixels and averages each channel. With Abdunkeln set,
    ''' every channel is then scaled by 0.9 with full alpha. Example: a 150-pixel width and Quality
    ''' 10 give an interval of 15 and x positions 14, 29 and so on up to 149. An average of
    ''' (200,100,50) becomes (180,90,45). A Nothing image or a failure outside sampling returns
    ''' AliceBlue.
    ''' </summary>
    Public Function GetDurchschnittsfarbe(ByVal img As Bitmap, Optional ByVal Quality As Integer = 10, Optional ByVal Abdunkeln As Boolean = True) As System.Drawing.Color
        If img Is Nothing Then Return Color.AliceBlue

        Try

            Dim allePixels As New ArrayList

            Dim intervalBreite As Integer = Math.Floor(img.Width / Quality)
            Dim intervalHoehe As Integer = Math.Floor(img.Height / Quality)


            ' White is the result if sampling throws. For example, an image narrower than Quality
            ' gives an interval of 0, so xPos is -1 and GetPixel fails.
            Dim durschnittsPixel As System.Drawing.Color = Color.White

            Try
                For x As Integer = 1 To Quality
                    Dim xPos As Integer = intervalBreite * x - 1
                    For y As Integer = 1 To Quality
                        Dim yPos As Integer = intervalHoehe * y - 1


                        allePixels.Add(img.GetPixel(xPos, yPos))
                    Next
                Next
                'Durchschnittswerte bilden
                Dim allRed As Integer
                Dim allBlue As Integer
                Dim allGreen As Integer

                For Each actColor As Color In allePixels
                    allRed += actColor.R
                    allBlue += actColor.B
                    allGreen += actColor.G
                Next

                ' The sums are divided as floating-point numbers and converted back to integers by
                ' rounding when passed to FromArgb.
                Dim avgFarbe As Color = System.Drawing.Color.FromArgb(allRed / allePixels.Count, allGreen / allePixels.Count, allBlue / allePixels.Count)

                If Abdunkeln Then
                    avgFarbe = System.Drawing.Color.FromArgb(255, Math.Round(avgFarbe.R * 0.9), Math.Round(avgFarbe.G * 0.9), Math.Round(avgFarbe.B * 0.9))
                End If

                durschnittsPixel = avgFarbe

            Catch ex As Exception
                Return durschnittsPixel
            End Try
            Return durschnittsPixel

        Catch ex As Exception
            Return Color.AliceBlue
        End Try

    End Function
    ''' <summary>
    ''' Encodes the image in the given format and returns the bytes as Base64. LadeCoverPic stores
    ''' this text in Bib_CoverImg.
    ''' </summary>
    Private Function ImageToBase64String(ByVal image As Image, ByVal format As System.Drawing.Imaging.ImageFormat) As String
        Dim base64 As String

        Using ms As New MemoryStream()

            ' Convert Image to byte[]
            image.Save(ms, format)
            Dim imageBytes() As Byte = ms.ToArray

            ' Convert byte[] to Base64 String
            base64 = Convert.ToBase64String(imageBytes)
            ms.Close()
        End Using

        Return base64
    End Function

    Private Function ImageFromBase64String(ByVal base64 As String) As Image
        Dim img As Image

        Using ms As New MemoryStream(Convert.FromBase64String(base64))
            Dim streamImg As Image = Image.FromStream(ms)
            ' GDI+ needs the source stream for the life of an image made with FromStream. Copying
            ' into a new Bitmap lets the stream be disposed while the returned image stays usable.
            img = New Bitmap(streamImg)
            streamImg.Dispose()
            ms.Close()
        End Using

        Return img
    End Function
    ''' <summary>
    ''' Fits the columns of the active grid to their content, then calls SetSpaltenSet.
    ''' </summary>
    Private Sub btn_Spalten_OptBreite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_OptBreite.Click
        If isGrid2selected Then
            Grid2.AutoSizeCols()
        Else
            Grid1.AutoSizeCols()
        End If
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_WIF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WIF.Click
        ' Each of these handlers casts the sender, so the same toggle-then-SetSpaltenSet pattern
        ' works for whichever column ButtonItem raised the click.
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_WINICON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WINICON.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_WERTUNG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WERTUNG.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub


    Private Sub btn_Spalten_ALBUM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ALBUM.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_INTERPRET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_INTERPRET.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_TITEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TITEL.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_DAUER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_DAUER.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_TRACK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TRACK.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_GENRE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_GENRE.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_JAHR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_JAHR.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_LYRIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_LYRIC.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_BITRATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_BITRATE.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_BPM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_BPM.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_TYP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TYP.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_GROESSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_GROESSE.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_ANZGEHOERT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ANZGEHOERT.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_ZULGEHOERT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ZULGEHOERT.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_HINZUAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_HINZUAM.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_KOMMENTAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_KOMMENTAR.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_KOMPONIST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_KOMPONIST.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_DIRIGENT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_DIRIGENT.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_ORCHESTER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ORCHESTER.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
End Class
