' Loads and caches cover art for the library form's info and player panels, keeps the lyric
' panel's text and scroll settings in sync, and saves the grid's column layout. LadeCoverPic fills
' three parallel lists (Bib_CoverIDs, Bib_CoverImg, Bib_CoverBG) that share one index per FileID,
' so a cover, or the fact that none exists, is worked out once and then reused. The lyric handlers
' read the pipe-separated strings Tag_PlayBt and Tag_Lyric and write the same "startMs|flag" value
' to three places: the tag, the grid's LYRIC UserData and the database. Every column toggle ends
' in SetSpaltenSet, which serialises the visibility and width of each column into the user
' settings.
Imports C1.Win.C1FlexGrid
Imports WMPLib
Imports System.Windows.Forms
Imports System.IO
Imports System.Text
Imports System.Media

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region "Tools Bibliothek"

    ''' <summary>
    ''' Looks for the nearest row above and the nearest row below currRow whose WIF UserData names a
    ''' file that exists, and stores it in the button's Tag as "path|row", e.g. "C:\a.jpg|42". Row 0
    ''' is never scanned. A Tag stays "" when nothing is found, yet both buttons are still enabled,
    ''' so whatever reads the tags must cope with an empty string.
    ''' </summary>
    Private Sub checkPrevNextEnablen(ByVal currRow As Integer)
        'Previos ennablen wenn Wert in UserData vorhanden ist
        Dim i, C As Integer
        Dim PrevVal, NextVal As String
        PrevVal = "" : NextVal = ""

        C = getColNoFromName("WIF")

        For i = currRow - 1 To 1 Step -1
            If Grid1.GetUserData(i, C) <> "" Then
                'Wenn Wert nicht leer ist -> merken
                If IO.File.Exists(Grid1.GetUserData(i, C)) Then
                    PrevVal = Grid1.GetUserData(i, C) & "|" & Format(i, "############")
                    Exit For
                End If
            End If
        Next

        For i = currRow + 1 To Grid1.Rows.Count - 1
            If Grid1.GetUserData(i, C) <> "" Then
                'Wenn Wert nicht leer ist -> merken
                If IO.File.Exists(Grid1.GetUserData(i, C)) Then
                    NextVal = Grid1.GetUserData(i, C) & "|" & Format(i, "############")
                    Exit For
                End If
            End If
        Next

        btn_prev.Tag = PrevVal : btn_prev.Enabled = True
        btn_next.Tag = NextVal : btn_next.Enabled = True
    End Sub

    Private Sub LadeCoverPic(ByVal Filename As String, ByVal FileID As String)
        'Fügt einen coverpic zu datensätzen ohne hinzu
        '(wichtigste Funktion, die die Coverdaten aus der DB lädt, bzw. die Filenames nach Cd durchsucht)
        Console.WriteLine("Lade CoverPic")
        ' The three Bib_Cover lists are parallel: every Add below goes to all three together, so
        ' this index also addresses the image and the colour.
        Dim PIX As Integer = Bib_CoverIDs.IndexOf(FileID)

        Dim UseDefaultCover As Boolean
        ' Only a FileID not yet in the cache triggers file and database work; a repeat call goes
        ' straight to the display code.
        If PIX <= -1 Then
            'Cover nicht im Array

            'Cachebild erstellen
            Dim CacheFN As String = CacheOrdner & "Coverfiles\" & FileID & ".jpg"
            ' Erstell_150erCoverCacheBild is called only when no cache JPEG exists yet, and the
            ' file is checked again afterwards because that call may leave nothing behind.
            If Not IO.File.Exists(CacheFN) Then
                WP.Erstell_150erCoverCacheBild(Filename, CacheFN, False)
            End If
            If IO.File.Exists(CacheFN) Then
                'Bild laden
                Dim bild As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(CacheFN))).Clone
                Dim Farbe As Color = GetDurchschnittsfarbe(bild)
                '...und in arraysspeichern 
                Bib_CoverIDs.Add(FileID)
                Bib_CoverImg.Add(ImageToBase64String(bild.Clone, System.Drawing.Imaging.ImageFormat.Jpeg))

                ' The average colour is stored as an HTML colour string so it can be turned back
                ' into a Color with ColorTranslator.FromHtml when displayed.
                Bib_CoverBG.Add(ColorTranslator.ToHtml(Farbe).ToString)
                bild.Dispose()

                'Tracks ohne Cover durchsuchen
                Dim tmpcon As New OleDb.OleDbConnection(oConnConStr)

                Dim tmpbefehl As New OleDb.OleDbCommand
                Dim Reader As OleDb.OleDbDataReader = Nothing
                tmpbefehl.Connection = tmpcon
                tmpcon.Open()
                'Doppelte Filenames dürfe es nue entweder in alternate-cds oder Muliartist-Compis oder VA-compis geben
                'Daher muss nur nach eine insatz gesucht werden


                tmpbefehl.CommandText = "SELECT Tracks.CDID FROM Tracks, CDS WHERE Tracks.FileID=? AND Tracks.CDID=CDS.CDID AND CDS.istMP3Disk=0"
                ' Only tracks on CDs with istMP3Disk=0 are matched. Only the first row is read, as
                ' the comment above explains.
                tmpbefehl.Parameters.AddWithValue("@FileID", If(FileID, ""))

                Reader = tmpbefehl.ExecuteReader
                Dim CDNr As String = ""
                ' If the query returns no row, GetString throws, the exception is swallowed, and
                ' CDNr stays "", which skips the sibling prefetch.
                Reader.Read()
                Try
                    CDNr = Reader.GetString(0)
                Catch ex As Exception
                End Try

                Reader.Close()
                If CDNr <> "" Then
                    Dim col As New ArrayList
                    tmpbefehl.Parameters.Clear()
                    ' Fetches every other track on the same CD that has both a file and a FileID,
                    ' so their covers are cached ahead of time while the connection is still open.
                    tmpbefehl.CommandText = "SELECT TMMFile, FileID FROM Tracks WHERE CDID=? AND FileID<>'' AND TMMFile<>''"
                    tmpbefehl.Parameters.AddWithValue("@CDID", CDNr)
                    Reader = tmpbefehl.ExecuteReader
                    Do While Reader.Read = True
                        ' Each entry is "TMMFile|FileID", which is split again below.
                        col.Add(Reader.GetString(Reader.GetOrdinal("TMMFile")) & "|" & Reader.GetString(Reader.GetOrdinal("FileID")))
                    Loop
                    Reader.Close()
                    ' The connection is closed here, and also in the Else branch, so it is
                    ' released on both paths once the reads are finished.
                    tmpcon.Close()
                    tmpcon.Dispose()

                    For i As Integer = 0 To col.Count - 1
                        Dim arr() As String = Split(col(i), "|")
                        'Prüfen ob die Mp3-id des Tracks noch nicht in den arrays gespeichert ist:
                        Dim PIX2 As Integer = Bib_CoverIDs.IndexOf(arr(1))


                        If PIX2 < 0 Then
                            'Cachebild erstellen
                            CacheFN = CacheOrdner & "Coverfiles\" & arr(1) & ".jpg"
                            If Not IO.File.Exists(CacheFN) Then
                                ' Unlike the Filename argument, stored TMMFile values go through
                                ' Restore_Sonderzeichen before they are used as a path.
                                WP.Erstell_150erCoverCacheBild(Restore_Sonderzeichen(arr(0)), CacheFN, False)
                            End If
                            If IO.File.Exists(CacheFN) Then
                                'Bild laden
                                bild = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(CType(CacheFN.Clone, String))))
                                Farbe = GetDurchschnittsfarbe(bild)
                                '...und in arraysspeichern und anpassen 
                                Bib_CoverIDs.Add(arr(1))
                                Bib_CoverImg.Add(ImageToBase64String(bild.Clone, System.Drawing.Imaging.ImageFormat.Jpeg))
                                Bib_CoverBG.Add(ColorTranslator.ToHtml(Farbe).ToString)
                                bild.Dispose()
                            End If
                        End If
                    Next
                Else
                    tmpcon.Close()
                    tmpcon.Dispose()
                End If

            End If
        End If


        ' The ID may have been added by the block above, so its index is looked up again before
        ' deciding what to display.
        If PIX = -1 Then
            'Nochmal schauen, ob das Bild jetzt geladen werden konnte
            PIX = Bib_CoverIDs.IndexOf(FileID)
        End If

        If PIX > -1 Then
            'Bild ist verfügbar:
            img_Info1_MedImage.Image = CType(ImageFromBase64String(Bib_CoverImg(PIX)).Clone, Image)
            Dim Farbe As Color = ColorTranslator.FromHtml(CType(Bib_CoverBG(PIX), String))
            Panel_Player.BackColor = Farbe
            ' The spectrum colour is set inside Try with an empty Catch, so a failure there does
            ' not stop the rest of the update.
            Try
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = Farbe
            Catch : End Try
            pic_Spectrum.BackColor = Farbe
            UseDefaultCover = False

            ' An AliceBlue background combined with imgKeinCoverString is the marker written below
            ' for "no cover". When it is found, the cache hit is treated as having no cover.
            If Bib_CoverBG(PIX) = ColorTranslator.ToHtml(Color.AliceBlue) Then
                If Bib_CoverImg(PIX) = imgKeinCoverString Then
                    UseDefaultCover = True
                End If
            End If

            ' With a real cover, print, save and delete are enabled, and the three ways to acquire
            ' a cover are turned off.
            If UseDefaultCover = False Then
                btn_Cover_Drucken.Enabled = True
                btn_Cover_Speichern.Enabled = True
                btn_Cover_Loeschen.Enabled = True
                btn_Cover_InetSuche.Enabled = False
                btn_Cover_AusDatei.Enabled = False
                btn_Cover_Scannen.Enabled = False
            Else
                'Cover kann definitiv nicht gefunden werden!
                UseDefaultCover = True
            End If
        Else
            'Bild ist nicht verfügbar:
            Panel_Player.BackColor = Color.AliceBlue
            Try
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = Color.AliceBlue
            Catch : End Try
            Try
                pic_Spectrum.BackColor = Color.AliceBlue
            Catch : End Try
            ' The "no cover" marker is cached under this FileID, so the next call finds it at once
            ' and does not repeat the file and database lookups.
            Bib_CoverIDs.Add(FileID)
            Bib_CoverBG.Add(ColorTranslator.ToHtml(Color.AliceBlue).ToString)
            Bib_CoverImg.Add(imgKeinCoverString)
            UseDefaultCover = True
        End If


        If UseDefaultCover Then
            btn_Cover_Drucken.Enabled = False
            btn_Cover_Speichern.Enabled = False
            btn_Cover_Loeschen.Enabled = False
            Dim cBubbEnablen As Boolean = False

            ' Takes the text after the last dot as the extension, e.g. "D:\x.y\Song.MP3" gives
            ' "mp3". A name with no dot yields the whole name, which matches no case.
            Dim tmpArr() As String = Split(Filename, ".")
            Dim tmpStr As String = LCase(Trim(tmpArr(UBound(tmpArr))))
            Select Case tmpStr
                ' Only these formats enable searching for, loading or scanning a cover; any other
                ' extension leaves those actions disabled.
                Case "mp3", "wma", "mp4", "m4a"
                    cBubbEnablen = True
            End Select

            btn_Cover_InetSuche.Enabled = cBubbEnablen
            btn_Cover_AusDatei.Enabled = cBubbEnablen
            btn_Cover_Scannen.Enabled = cBubbEnablen
            BubbleBar3.Enabled = cBubbEnablen

            If ExpandablePanel_ID3Tag.Expanded = True Then
                ' The tag cover image is shown only when the ID3 panel is expanded and at least
                ' 575 pixels tall.
                img_Tag_Cover.Visible = cBubbEnablen And (ExpandablePanel_ID3Tag.Height >= 575)
                lbl_Info_KeinBildMoeglich.Visible = Not cBubbEnablen
                lbl_CVTT.Visible = cBubbEnablen
            End If
        Else
            BubbleBar3.Enabled = True
            If ExpandablePanel_ID3Tag.Expanded = True Then
                img_Tag_Cover.Visible = ExpandablePanel_ID3Tag.Height >= 575
                lbl_Info_KeinBildMoeglich.Visible = False
                lbl_CVTT.Visible = True
            End If
        End If

        If ExpandablePanel_ID3Tag.Expanded = True Then
            ' Copies whatever image the info panel currently holds into the tag panel, as a clone
            ' so the two controls do not share one object.
            img_Tag_Cover.Image = CType(img_Info1_MedImage.Image.Clone, Image)
        End If
    End Sub

#End Region

#Region "Events Bibliothek"

    Private Sub btn_EQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EQ1.Click
        ' Passes the click on to frmMain's equalizer handler with the original sender and
        ' arguments.
        frmMain.Equalizer_Button_Click(sender, e)
    End Sub

    Private Sub txt_Lyric_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_Lyric.MouseWheel
        ' A wheel notch of +120 moves the panel up 12 units, and -120 moves it down 12.
        Dim i As Integer = Panel_Info1_Lyric.VerticalScroll.Value + (-1 * e.Delta / 10)
        ' Negative positions are clamped to 0. A value above the maximum throws, which is caught,
        ' so the scroll position is simply left unchanged.
        If i < 0 Then i = 0
        Try
            Panel_Info1_Lyric.VerticalScroll.Value = i
        Catch ex1 As Exception : End Try
    End Sub

    Private Sub txt_Lyric_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Lyric.TextChanged
        Dim hConter As Integer = txt_Lyric.Lines.Length
        ' Resizes the text box to 15 pixels per line plus one spare line, e.g. 10 lines gives 165
        ' pixels, so the surrounding panel does the scrolling.
        txt_Lyric.Height = (hConter + 1) * 15

        ' Edits are written back only after loading has finished and while lyric changes are
        ' allowed, so filling the box programmatically does not mark the track as changed.
        If LoadComplete = True And AllowLyricChanges Then
            Dim S() As String = Split(Tag_PlayBt, "|")
            ' Pads the array to two elements so S(1) can be read even when Tag_PlayBt contains no
            ' "|".
            ReDim Preserve S(1)

            ' The second part of Tag_PlayBt is used as the grid row. Row 0 and rows past the end
            ' are rejected by the check below.
            Dim J As Integer = Val(S(1))
            Dim col As Integer = getColNoFromName("LYRIC")

            If J > 0 And J < Grid1.Rows.Count And col > -1 Then
                Grid1.SetData(J, col, txt_Lyric.Text)

                'Änderungen müssen gespeichert werden
                Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
            End If
        End If

    End Sub

    Private Sub btn_Info1_JetztScrollStarten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Info1_JetztScrollStarten.Click
        ' GetCurrentPos returns milliseconds, so 83500 becomes 83.5 seconds. Setting Value raises
        ' ValueChanged, which stores the new start.
        num_Info1_StartScroll.Value = AudioDjStudio1.GetCurrentPos(0) / 1000
    End Sub

    ''' <summary>
    ''' Stores a new lyric scroll start in milliseconds while keeping the existing flag, e.g. 12.5 s
    ''' with Tag_Lyric "0|1" becomes "12500|1".
    ''' </summary>
    Private Sub num_Info1_StartScroll_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_Info1_StartScroll.ValueChanged
        'Wenn Werte per Text aktualisiert werden sollen
        If AllowLyricChanges = True Then

            'Aktuelle Werte auslesen und vergleichen
            '--> 1. UserData in der Bib aktualisieren und auf den Tag von Txt_Lyric aktualisieren und 2. Datenbank aktualisieren
            '--> 1. UserData in der Bib aktualisieren und auf den Tag von Txt_Lyric aktualisieren -- BASIEREND auf Txt_Lyric aktualisieren

            '####################################################
            'Begriffe Anpassen
            '1. Txt_Lyric ist Lyric
            '2. Ich definiere ein Objekt welches btn_Play ist
            Dim strVar() As String = Split(Tag_Lyric, "|")

            Dim txt_Lyric_Backup As String
            Dim FileID As String

            ' Only the start part of Tag_Lyric is replaced; strVar(1), the scroll flag, is carried
            ' over unchanged.
            txt_Lyric_Backup = Format(num_Info1_StartScroll.Value * 1000, "#################0") & "|" & strVar(1)
            LyricStartScroll = num_Info1_StartScroll.Value * 1000

            ' Tag_PlayBt holds two parts: part 0 is the key passed to the database update, and
            ' part 1 is parsed as the grid row.
            strVar = Split(Tag_PlayBt, "|")
            ReDim Preserve strVar(1)

            Dim pic_Info1_MedImage_Backup As String
            pic_Info1_MedImage_Backup = strVar(0)
            FileID = strVar(1)
            Dim PIX As Integer
            txt_Lyric.Tag = txt_Lyric_Backup
            ' The tag, the grid's LYRIC UserData and the database all receive the same "ms|flag"
            ' value, so they stay consistent with one another.
            Tag_Lyric = txt_Lyric.Tag

            PIX = Val(FileID)
            Dim Col As Integer = getColNoFromName("LYRIC")
            If Col > -1 Then
                ' The grid is updated only for a valid data row, but the database update below
                ' runs either way.
                If PIX > 0 And PIX < Grid1.Rows.Count Then
                    Grid1.SetUserData(PIX, Col, txt_Lyric_Backup)
                End If
            End If
            ' LyricStartScroll has already been set to the new millisecond value, so the database
            ' receives the same start as the tag.
            GB_Helper.DB.Update_Lyric_Scrollwerte(pic_Info1_MedImage_Backup, LyricStartScroll, chk_ScrollThisLyric.Checked)
        End If 'Andernfalls wird der Wert beim Laden des Titels angepasst
    End Sub

    ''' <summary>
    ''' Mirror of the start-value handler: keeps the stored start and replaces only the flag with
    ''' "1" or "0", e.g. "12500|0" becomes "12500|1" when checked.
    ''' </summary>
    Private Sub chk_ScrollThisLyric_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_ScrollThisLyric.CheckedChanged
        If AllowLyricChanges = True Then

            'Aktuelle Werte auslesen und vergleichen
            '--> 1. UserData in der Bib aktualisieren und auf den Tag von Txt_Lyric aktualisieren und 2. Datenbank aktualisieren
            '--> 1. UserData in der Bib aktualisieren und auf den Tag von Txt_Lyric aktualisieren -- BASIEREND auf Txt_Lyric aktualisieren

            '####################################################
            'Begriffe Anpassen
            '1. Txt_Lyric ist Lyric
            '2. Ich definiere ein Objekt welches btn_Play ist
            Dim strVar() As String = Split(Tag_Lyric, "|")

            Dim txt_Lyric_Backup As String
            Dim FileID As String

            txt_Lyric_Backup = strVar(0) & "|"
            If chk_ScrollThisLyric.Checked Then
                txt_Lyric_Backup &= "1"
            Else
                txt_Lyric_Backup &= "0"
            End If
            ' The start is taken from the existing Tag_Lyric, so this toggle leaves the stored
            ' start unchanged.
            LyricStartScroll = Val(strVar(0))

            strVar = Split(Tag_PlayBt, "|")
            ReDim Preserve strVar(1)

            Dim pic_Info1_MedImage_Backup As String
            pic_Info1_MedImage_Backup = strVar(0)
            FileID = strVar(1)
            Dim PIX As Integer
            txt_Lyric.Tag = txt_Lyric_Backup
            Tag_Lyric = txt_Lyric.Tag

            PIX = Val(FileID)
            Dim Col As Integer = getColNoFromName("LYRIC")
            If Col > -1 Then
                If PIX > 0 And PIX < Grid1.Rows.Count Then
                    Grid1.SetUserData(PIX, Col, txt_Lyric_Backup)
                End If
            End If
            ' Here the database start comes from the numeric control rather than the tag; both
            ' normally hold the same value.
            GB_Helper.DB.Update_Lyric_Scrollwerte(pic_Info1_MedImage_Backup, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)
        End If 'Andernfalls wird der Wert beim LAden des Titels angepasst
    End Sub

    Private Sub btn_LyricEditieren_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btn_LyricEditieren.CheckedChanged
        If btn_LyricEditieren.Checked Then
            ' 170 pixels shows the extra edit panel, and 44 pixels collapses the strip to its
            ' button.
            Panel_LyricEdit.Width = 170
            Panel_LyricEdit2.Visible = True
        Else
            Panel_LyricEdit.Width = 44
            Panel_LyricEdit2.Visible = False
        End If
        ' The state is saved only after loading, so restoring it during form setup does not write
        ' the setting back.
        If LoadComplete Then CUsettings.Bibliothek.LyricSpeedEdit = btn_LyricEditieren.Checked
    End Sub

#End Region

#Region "Infos In der Bibliothek"

    ''' <summary>
    ''' Averages Quality x Quality sample pixels on an evenly spaced grid and, by default, darkens
    ''' the result by 10%.
    ''' </summary>
    Private Function GetDurchschnittsfarbe(ByVal img As Bitmap, Optional ByVal Quality As Integer = 10, Optional ByVal Abdunkeln As Boolean = True) As Color
        'Ruft von einem Bild eine durchschnittliche Farbe ab
        Dim ResultColor As Color = Color.White
        Dim pixels As New ArrayList()

        ' For a 150-pixel-wide image with Quality 10, xScale is 15 and the samples fall at x = 14,
        ' 29, …, 149, which ends on the last column.
        Dim xScale As Integer = Math.Floor(img.Width / Quality)
        Dim yScale As Integer = Math.Floor(img.Height / Quality)

        Try
            For i As Integer = 1 To Quality
                ' An image narrower or shorter than Quality gives a scale of 0 and x = -1.
                ' GetPixel then throws, and the Catch returns White.
                Dim x As Integer = (xScale * i) - 1

                For j As Integer = 1 To Quality
                    Dim y As Integer = (yScale * j) - 1
                    pixels.Add(img.GetPixel(x, y))
                Next
            Next

            Dim pixel As Color
            Dim totalRed As Integer = 0
            Dim totalBlue As Integer = 0
            Dim totalGreen As Integer = 0

            For Each pixel In pixels
                totalRed += pixel.R
                totalBlue += pixel.B
                totalGreen += pixel.G
            Next

            ' Each channel is averaged over all samples, e.g. a red total of 20000 over 100
            ' samples gives 200.
            Dim newColor As Color = Color.FromArgb(CInt(totalRed / pixels.Count), CInt(totalGreen / pixels.Count), CInt(totalBlue / pixels.Count))

            If Abdunkeln Then
                'Noch um 10% abdunkeln
                newColor = Color.FromArgb(255, newColor.R * 0.9, newColor.G * 0.9, newColor.B * 0.9)
            End If

            ResultColor = newColor
        Catch ex As Exception
            Return ResultColor
        End Try


        Return ResultColor
    End Function

    ''' <summary>
    ''' Encodes the image in the given format and returns the bytes as Base64, which is how covers
    ''' are kept in Bib_CoverImg.
    ''' </summary>
    Private Function ImageToBase64String(ByVal image As Image, ByVal format As Imaging.ImageFormat) As String
        Dim mst As MemoryStream
        Dim img_str As String
        mst = New IO.MemoryStream
        ' Saving as JPEG re-encodes the image, so a round trip through this function is not
        ' lossless.
        image.Save(mst, format)
        img_str = Convert.ToBase64String(mst.ToArray)
        mst.Close()
        Return img_str
    End Function

    ' Kehrt-um; passend zu ImageToBase64String
    Private Function ImageFromBase64String(ByVal base64 As String) As Image
        Dim tmpArr() As Byte = Convert.FromBase64String(base64)
        Dim mst As MemoryStream = New IO.MemoryStream(tmpArr)
        Dim streamImage As Image = Image.FromStream(mst)
        ' Copying into a new Bitmap frees the result from the stream, so the stream and the
        ' decoded image can be released straight away.
        Dim LoadedImage As Image = New Bitmap(streamImage)
        streamImage.Dispose()
        mst.Close()
        Return LoadedImage
    End Function


#End Region


#Region "Neu"

    ''' <summary>
    ''' Auto-sizes every column first, so the widths saved by SetSpaltenSet are the new optimal
    ''' ones.
    ''' </summary>
    Private Sub btn_Spalten_OptBreite_Click(sender As Object, e As EventArgs) Handles btn_Spalten_OptBreite.Click
        Grid1.AutoSizeCols()
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_WIF_Click(sender As Object, e As EventArgs) Handles btn_Spalten_WIF.Click
        ' Each column button flips its own Checked state and then saves the whole set. The
        ' handlers below follow the same pattern for their own column.
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_WINICON_Click(sender As Object, e As EventArgs) Handles btn_Spalten_WINICON.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_WERTUNG_Click(sender As Object, e As EventArgs) Handles btn_Spalten_WERTUNG.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ALBUM_Click(sender As Object, e As EventArgs) Handles btn_Spalten_ALBUM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_INTERPRET_Click(sender As Object, e As EventArgs) Handles btn_Spalten_INTERPRET.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_TITEL_Click(sender As Object, e As EventArgs) Handles btn_Spalten_TITEL.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_DAUER_Click(sender As Object, e As EventArgs) Handles btn_Spalten_DAUER.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_TRACK_Click(sender As Object, e As EventArgs) Handles btn_Spalten_TRACK.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_GENRE_Click(sender As Object, e As EventArgs) Handles btn_Spalten_GENRE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_JAHR_Click(sender As Object, e As EventArgs) Handles btn_Spalten_JAHR.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_LYRIC_Click(sender As Object, e As EventArgs) Handles btn_Spalten_LYRIC.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_BITRATE_Click(sender As Object, e As EventArgs) Handles btn_Spalten_BITRATE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_BPM_Click(sender As Object, e As EventArgs) Handles btn_Spalten_BPM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_TYP_Click(sender As Object, e As EventArgs) Handles btn_Spalten_TYP.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_GROESSE_Click(sender As Object, e As EventArgs) Handles btn_Spalten_GROESSE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ANZGEHOERT_Click(sender As Object, e As EventArgs) Handles btn_Spalten_ANZGEHOERT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ZULGEHOERT_Click(sender As Object, e As EventArgs) Handles btn_Spalten_ZULGEHOERT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_HINZUAM_Click(sender As Object, e As EventArgs) Handles btn_Spalten_HINZUAM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_KOMMENTAR_Click(sender As Object, e As EventArgs) Handles btn_Spalten_KOMMENTAR.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_KOMPONIST_Click(sender As Object, e As EventArgs) Handles btn_Spalten_KOMPONIST.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_DIRIGENT_Click(sender As Object, e As EventArgs) Handles btn_Spalten_DIRIGENT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ORCHESTER_Click(sender As Object, e As EventArgs) Handles btn_Spalten_ORCHESTER.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    ''' <summary>
    ''' Serialises each grid column as "Name|visible|width", joined by "¦", e.g.
    ''' "TITEL|1|180¦DAUER|0|60".
    ''' </summary>
    Private Sub SetSpaltenSet()
        Dim tmp As String = ""
        With Grid1
            ' Each grid column needs a popup item named "btn_Spalten_" plus the column name.
            ' CInt(True) is -1, so negating it stores 1 for visible and 0 for hidden.
            tmp = .Cols(0).Name & "|" & Format(-1 * CInt(CType(btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(0).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & Format(Grid1.Cols(0).Width, "#####0")
            For i As Integer = 1 To .Cols.Count - 1
                tmp &= "¦" & .Cols(i).Name & "|" & Format(-1 * CInt(CType(btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(i).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & Format(Grid1.Cols(i).Width, "#####0")
            Next
        End With

        ' The string is stored in CUsettings and handed to WP.Save_CU_Settings.
        ' MoveColsUserSetting runs afterwards, so it sees the updated SpaltenSet.
        CUsettings.Bibliothek.SpaltenSet = tmp
        WP.Save_CU_Settings("", False)
        MoveColsUserSetting()
    End Sub

#End Region

End Class
