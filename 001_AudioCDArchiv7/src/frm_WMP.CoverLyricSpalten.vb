' Supports a player form whose track list is a grid. It finds the nearest playable neighbour rows
' for the previous and next buttons. It loads cover pictures through a memory cache of three
' parallel lists in WP_Module1: Bib_CoverIDs, Bib_CoverImg and Bib_CoverBG, all appended in the
' same order so one index addresses all three. It keeps lyric text and scroll settings in step
' across the text box, grid cells, Tag_Lyric ("start ms|flag") and the database, using the CD and
' row stored in Tag_PlayBt ("CD|row"). It also rebuilds and saves the column setup string whenever
' a column button is toggled.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports C1.Win.C1FlexGrid

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each button's Tag becomes "path|row" for the first row in that direction whose WIF user data
    ''' names an existing file, or "" when there is none. For example, if currRow is 5 and row 3
    ''' qualifies, btn_Prev.Tag is "C:\a.mp3|3". Both buttons are enabled even when a Tag is empty.
    ''' </summary>
    Private Sub checkPrevNextEnablen(ByVal currRow As Integer)
        Dim i, wifCol As Integer
        Dim prevRow, nextRow As String
        prevRow = ""
        nextRow = ""
        wifCol = getColNoFromName("WIF")

        ' The upward scan stops at row 1, so row 0 is never offered as a previous target.
        For i = currRow - 1 To 1 Step -1
            If Grid1.GetUserData(i, wifCol) <> "" AndAlso File.Exists(Grid1.GetUserData(i, wifCol)) Then
                prevRow = Grid1.GetUserData(i, wifCol) + "|" + Format(i, "############")
                Exit For
            End If
        Next

        For i = currRow + 1 To Grid1.Rows.Count - 1
            If Grid1.GetUserData(i, wifCol) <> "" AndAlso File.Exists(Grid1.GetUserData(i, wifCol)) Then
                nextRow = Grid1.GetUserData(i, wifCol) + "|" + Format(i, "############")
                Exit For
            End If
        Next

        btn_Prev.Tag = prevRow
        btn_Prev.Enabled = True

        btn_Next.Tag = nextRow
        btn_Next.Enabled = True

    End Sub


#Region "Coverpic"

    ''' <summary>
    ''' Looks up FileID in the cover cache. On a miss it builds or reads the 150er disk cache JPEG,
    ''' then preloads covers for every other track of the same non-MP3 CD. It then shows the cover,
    ''' tints the player backgrounds and sets the cover buttons. A file that yields no cover gets a
    ''' placeholder cache entry, so later calls hit the cache instead of retrying.
    ''' </summary>
    Private Sub LadeCoverPic(ByVal Filename As String, ByVal FileID As String)
        Dim CoverCacheImg As Integer
        Dim CoverFile As Image, bgColor As Drawing.Color
        Dim cArr As ArrayList
        CoverCacheImg = WP_Module1.Bib_CoverIDs.IndexOf(FileID)

        If CoverCacheImg <= -1 Then    'if coverpic not in cache, then add it to the cache
            ' Disk cache path is CacheOrdner & "Coverfiles\" & FileID & ".jpg"; it is created only
            ' when missing.
            Dim CoverCacheName As String = WP_Module1.CacheOrdner & "Coverfiles\" & FileID & ".jpg"

            If Not File.Exists(CoverCacheName) Then
                WP.Erstell_150erCoverCacheBild(Filename, CoverCacheName, False, False)
            End If

            If File.Exists(CoverCacheName) Then
                ' The bytes are read into memory first, so the decoded image does not hold the
                ' cache file open.
                CoverFile = Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(CoverCacheName))).Clone()
                ' Quality 50 samples a 50 x 50 grid of pixels without darkening; the colour is
                ' stored as an HTML string next to the Base64 image.
                bgColor = GetDurchschnittsfarbe(CType(CoverFile, Bitmap), 50, False)
                WP_Module1.Bib_CoverIDs.Add(FileID)
                WP_Module1.Bib_CoverImg.Add(ImageToBase64String(CType(CoverFile.Clone(), Image), System.Drawing.Imaging.ImageFormat.Jpeg)) 'Basis64 String
                WP_Module1.Bib_CoverBG.Add(System.Drawing.ColorTranslator.ToHtml(bgColor).ToString())
                CoverFile.Dispose()

                Dim coverCDConn As New OleDbConnection(WP_Module1.oConnConStr)
                Dim cmd As New OleDbCommand
                cmd.Connection = coverCDConn
                Dim rdr As OleDbDataReader = Nothing
                coverCDConn.Open()
                cmd.CommandText = "SELECT Tracks.CDID FROM Tracks, CDS WHERE Tracks.FileID=? AND Tracks.CDID=CDS.CDID AND CDS.istMP3Disk=0"
                ' A Nothing FileID is sent as an empty string.
                cmd.Parameters.AddWithValue("@FileID", If(FileID, ""))
                rdr = cmd.ExecuteReader()
                Dim CDID As String = ""
                ' The Read result is ignored. When no row matches, or the value is not a string,
                ' GetString throws and CDID stays "", which skips the preloading.
                rdr.Read()
                Try
                    CDID = rdr.GetString(0)
                Catch ex As Exception

                End Try
                rdr.Close()

                'Neu: alle Einträge in Bib_Cover Updaten, die die selbe CDID haben!        
                If CDID <> "" Then
                    cArr = New ArrayList
                    ' Only tracks that have both a source file and a FileID are collected, packed
                    ' as "TMMFile|FileID" and split again below.
                    cmd.CommandText = "SELECT TMMFile, FileID FROM Tracks WHERE CDID=? AND FileID<>'' AND TMMFile<>''"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@CDID", CDID)
                    rdr = cmd.ExecuteReader()

                    Do While rdr.Read()
                        cArr.Add(rdr.GetString(rdr.GetOrdinal("TMMFile")) & "|" & rdr.GetString(rdr.GetOrdinal("FileID")))
                    Loop


                    rdr.Close()


                    ' The connection is closed before the slow cover generation loop; the Else
                    ' branch closes it for the no-CDID case.
                    coverCDConn.Close()
                    coverCDConn.Dispose()

                    Dim cArr2() As String

                    For ci As Integer = 0 To cArr.Count - 1
                        cArr2 = Split(cArr.Item(ci), "|")
                        Dim covIndex As Integer = WP_Module1.Bib_CoverIDs.IndexOf(cArr2(1))
                        ' Tracks already cached, including the current FileID just added, are
                        ' skipped, so no ID enters the lists twice.
                        If covIndex < 0 Then
                            Dim covCacheName As String = WP_Module1.CacheOrdner & "Coverfiles\" & cArr2(1) & ".jpg"

                            If Not File.Exists(covCacheName) Then
                                ' The stored file name goes through Restore_Sonderzeichen before
                                ' it is used as the source path.
                                WP.Erstell_150erCoverCacheBild(Restore_Sonderzeichen(cArr2(0)), covCacheName, False, False)
                            End If

                            If File.Exists(covCacheName) Then
                                Dim newCov As Image = Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(covCacheName.Clone())))
                                Dim newBG = GetDurchschnittsfarbe(CType(newCov, Bitmap), 50, False)
                                WP_Module1.Bib_CoverIDs.Add(cArr2(1))
                                WP_Module1.Bib_CoverImg.Add(ImageToBase64String(CType(newCov.Clone, Image), System.Drawing.Imaging.ImageFormat.Jpeg)) 'Basis64 String
                                WP_Module1.Bib_CoverBG.Add(System.Drawing.ColorTranslator.ToHtml(newBG).ToString())
                                newCov.Dispose()
                            End If
                        End If
                    Next
                Else
                    coverCDConn.Close()
                    coverCDConn.Dispose()
                End If
            End If
        End If

        ' Only a fresh miss needs a second lookup; the entry just appended, if any, now has an
        ' index.
        If CoverCacheImg = -1 Then CoverCacheImg = WP_Module1.Bib_CoverIDs.IndexOf(FileID)

        Dim imgKeinCoverGefunden As Boolean = False

        If CoverCacheImg > -1 Then
            img_Info1_MedImage.Image = ImageFromBase64String(WP_Module1.Bib_CoverImg.Item(CoverCacheImg)).Clone
            Dim bgC = Drawing.ColorTranslator.FromHtml(WP_Module1.Bib_CoverBG.Item(CoverCacheImg))

            Panel_Player.BackColor = bgC
            Try
                ' Errors from the spectrum display are ignored so the rest of the colouring still
                ' runs.
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = bgC
            Catch ex As Exception

            End Try

            pic_Spectrum.BackColor = bgC

            Dim kein_Coverpic_gefunden As Boolean = False

            ' An entry counts as "no cover" only when both the AliceBlue colour and the
            ' imgKeinCoverString image match the placeholder, so a real cover that averages to
            ' AliceBlue still counts as a cover.
            If WP_Module1.Bib_CoverBG.Item(CoverCacheImg) = System.Drawing.ColorTranslator.ToHtml(System.Drawing.Color.AliceBlue) AndAlso
               WP_Module1.Bib_CoverImg.Item(CoverCacheImg) = imgKeinCoverString Then
                kein_Coverpic_gefunden = True
            End If

            If Not kein_Coverpic_gefunden Then
                btn_Cover_Drucken.Enabled = True
                btn_Cover_Speichern.Enabled = True
                btn_Cover_Loeschen.Enabled = True

                ' With a real cover, print, save and delete are offered, while the ways to obtain
                ' a cover are disabled.
                btn_Cover_InetSuche.Enabled = False
                btn_Cover_AusDatei.Enabled = False
                btn_Cover_Scannen.Enabled = False

            Else
                imgKeinCoverGefunden = True
            End If

        Else
            'Coverbild nicht vorhanden!!
            Panel_Player.BackColor = System.Drawing.Color.AliceBlue
            Try
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = System.Drawing.Color.AliceBlue
            Catch ex As Exception

            End Try

            pic_Spectrum.BackColor = System.Drawing.Color.AliceBlue

            ' Placeholder entry keeps the three lists aligned and marks this FileID as having no
            ' cover.
            WP_Module1.Bib_CoverIDs.Add(FileID)
            WP_Module1.Bib_CoverBG.Add(System.Drawing.ColorTranslator.ToHtml(System.Drawing.Color.AliceBlue).ToString())
            WP_Module1.Bib_CoverImg.Add(imgKeinCoverString)
            imgKeinCoverGefunden = True
        End If

        If imgKeinCoverGefunden Then
            btn_Cover_Drucken.Enabled = False
            btn_Cover_Speichern.Enabled = False
            btn_Cover_Loeschen.Enabled = False

            Dim bCoverMgl As Boolean = False
            ' The extension is the text after the last dot, lower-cased and trimmed, so "Song.MP3
            ' " gives "mp3". A name without a dot is treated as its own extension and disables
            ' cover acquisition.
            Dim quelleArr() As String = Split(Filename, ".")
            Dim Endung As String = LCase(Trim(quelleArr(UBound(quelleArr))))

            Select Case Endung
                Case "mp3", "wma", "mp4", "m4a"
                    bCoverMgl = True
            End Select

            btn_Cover_InetSuche.Enabled = bCoverMgl
            btn_Cover_AusDatei.Enabled = bCoverMgl
            btn_Cover_Scannen.Enabled = bCoverMgl

            BubbleBar3.Enabled = bCoverMgl

            If ExpandablePanel_ID3Tag.Expanded = True Then
                ' The tag cover image is shown only when the ID3 panel is at least 575 pixels
                ' tall.
                img_Tag_Cover.Visible = bCoverMgl And ExpandablePanel_ID3Tag.Height >= 575
                lbl_Info_KeinBildMoeglich.Visible = Not bCoverMgl
                lbl_CVTT.Visible = bCoverMgl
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
            ' Copies whatever img_Info1_MedImage currently shows into the tag panel, as a clone so
            ' both controls own separate images.
            img_Tag_Cover.Image = img_Info1_MedImage.Image.Clone()
        End If
    End Sub

    ''' <summary>
    ''' Averages Quality x Quality sampled pixels at x = stepx*i - 1. For a 150-pixel-wide image and
    ''' Quality 50, stepx is 3 and x runs 2, 5, …, 149. Abdunkeln scales each channel by 0.9, so 200
    ''' becomes 180. Any exception returns White; for example, an image narrower than Quality gives
    ''' stepx 0 and x = -1, which makes GetPixel throw.
    ''' </summary>
    Private Function GetDurchschnittsfarbe(ByVal img As Bitmap, Optional ByVal Quality As Integer = 10, Optional ByVal Abdunkeln As Boolean = True) As Color
        Dim Colors As New ArrayList
        Dim B, G, R As Integer
        Dim durchschn_Color As Color
        Dim stepx As Integer = Math.Floor(img.Width / Quality)
        Dim stepy As Integer = Math.Floor(img.Height / Quality)

        GetDurchschnittsfarbe = Color.White

        Try
            For i As Integer = 1 To Quality
                For j As Integer = 1 To Quality
                    Dim x As Integer = stepx * i - 1
                    Dim y As Integer = stepy * j - 1
                    Dim curColor As Color = CType(img.GetPixel(x, y), Color)
                    Colors.Add(curColor)
                Next
            Next

            For Each elem As Color In Colors
                R = R + elem.R
                B = B + elem.B
                G = G + elem.G
            Next

            ' CInt rounds each channel mean; FromArgb with three values yields an opaque colour.
            durchschn_Color = Color.FromArgb(CInt(R / Colors.Count), CInt(G / Colors.Count), CInt(B / Colors.Count))

            If Abdunkeln = True Then
                durchschn_Color = Color.FromArgb(255, durchschn_Color.R * 0.9, durchschn_Color.G * 0.9, durchschn_Color.B * 0.9)
            End If

            GetDurchschnittsfarbe = durchschn_Color

        Catch ex As Exception
            Return GetDurchschnittsfarbe
        End Try

        Return GetDurchschnittsfarbe
    End Function

    ''' <summary>
    ''' Encodes the image in the given format to a Base64 string, which is the form held in
    ''' Bib_CoverImg.
    ''' </summary>
    Private Function ImageToBase64String(ByVal image As Image, ByVal format As System.Drawing.Imaging.ImageFormat) As String
        Dim m As New MemoryStream()

        image.Save(m, format)
        Dim base64String As String = System.Convert.ToBase64String(m.ToArray())
        m.Close()
        Return base64String
    End Function

    Private Function ImageFromBase64String(ByVal base64 As String) As Image
        Dim m As New MemoryStream(System.Convert.FromBase64String(base64))
        Dim streamImg As Image = Image.FromStream(m)
        ' Copying into a new Bitmap detaches the result from the stream, since an image from
        ' FromStream needs its stream kept open while it is used.
        Dim img As Image = New Bitmap(streamImg)
        streamImg.Dispose()
        m.Close()
        Return img
    End Function


#End Region

    Private Sub btn_EQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EQ1.Click
        ' The equalizer button only forwards to the main form's handler.
        frmMain.Equalizer_Button_Click(sender, e)
    End Sub
  
    Private Sub txt_Lyric_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_Lyric.MouseWheel
        ' A notch with Delta -120 scrolls down by 12 units, and +120 scrolls up by 12. Values
        ' below 0 are clamped. Values above the maximum make the setter throw, and the error is
        ' ignored, so the position does not change.
        Dim newVal As Integer = Panel_Info1_Lyric.VerticalScroll.Value + (-1 * e.Delta / 10)
        If newVal < 0 Then newVal = 0

        Try
            Panel_Info1_Lyric.VerticalScroll.Value = newVal
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txt_Lyric_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Lyric.TextChanged

        Dim lineCount As Integer = txt_Lyric.Lines.Length
        ' The box grows to show every line, at 15 pixels per line plus one spare line; 10 lines
        ' give 165.
        txt_Lyric.Height = (lineCount + 1) * 15

        ' Edits are written back only after loading finishes and while lyric changes are allowed,
        ' so filling the box programmatically does not mark the row changed.
        If LoadComplete = True Then
            If AllowLyricChanges Then
                Dim arr2() As String = Split(Tag_PlayBt, "|")
                ' ReDim Preserve guarantees index 1 exists. A Tag_PlayBt without "|" gives Val("")
                ' = 0, which fails the row check below.
                ReDim Preserve arr2(1)

                Dim currRow As Integer = Val(arr2(1))
                Dim colNr As Integer = getColNoFromName("LYRIC")

                If currRow > 0 And currRow < Grid1.Rows.Count Then
                    If colNr > -1 Then
                        Grid1.SetData(currRow, colNr, txt_Lyric.Text)
                        ' Text goes into the LYRIC cell data, while the scroll settings live in
                        ' that cell's user data.
                        Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub btn_Info1_JetztScrollStarten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Info1_JetztScrollStarten.Click
        ' Converts the player position from milliseconds to seconds; setting Value fires
        ' num_Info1_StartScroll_ValueChanged, which stores it.
        num_Info1_StartScroll.Value = (Me.AudioDjStudio1.GetCurrentPos(0) / 1000)
    End Sub

    Private Sub num_Info1_StartScroll_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_Info1_StartScroll.ValueChanged
        If AllowLyricChanges Then
            Dim Lyric_Arr() As String = Split(Tag_Lyric, "|")
            ' Rebuilds the lyric tag with the new start in milliseconds and the old scroll flag,
            ' so 12.5 seconds with flag 1 gives "12500|1".
            Dim neuer_Text_Lyric As String = Format(num_Info1_StartScroll.Value * 1000, "#################0") & "|" & Lyric_Arr(1)

            LyricStartScroll = num_Info1_StartScroll.Value * 1000

            Dim arr2() As String = Split(Tag_PlayBt, "|")
            ReDim Preserve arr2(1)
            Dim currCD As String = arr2(0)
            Dim currRow As Integer = Val(arr2(1))

            txt_Lyric.Tag = neuer_Text_Lyric
            Tag_Lyric = txt_Lyric.Tag
            Dim colNr As Integer = getColNoFromName("LYRIC")

            If colNr > -1 Then

                If currRow > 0 And currRow < Grid1.Rows.Count Then
                    Grid1.SetUserData(currRow, colNr, neuer_Text_Lyric)
                End If
            End If

            ' Persists the start and flag for the CD named in the first part of Tag_PlayBt.
            GB_Helper.DB.Update_Lyric_Scrollwerte(currCD, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)
        End If
    End Sub

    Private Sub chk_ScrollThisLyric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_ScrollThisLyric.CheckedChanged
        If AllowLyricChanges Then
            Dim Lyric_Arr() As String = Split(Tag_Lyric, "|")
            ' Keeps the stored start and replaces only the flag with "1" or "0".
            Dim neuer_Text_Lyric As String = Lyric_Arr(0) & "|"
            If chk_ScrollThisLyric.Checked = True Then
                neuer_Text_Lyric += "1"
            Else
                neuer_Text_Lyric += "0"
            End If

            ' Val yields 0 when the stored start is not numeric.
            LyricStartScroll = Val(Lyric_Arr(0))

            Dim arr2() As String = Split(Tag_PlayBt, "|")
            ReDim Preserve arr2(1)
            Dim currCD As String = arr2(0)
            Dim currRow As Integer = Val(arr2(1))

            txt_Lyric.Tag = neuer_Text_Lyric
            Tag_Lyric = txt_Lyric.Tag
            Dim colNr As Integer = getColNoFromName("LYRIC")

            If colNr > -1 Then

                If currRow > 0 And currRow < Grid1.Rows.Count Then
                    Grid1.SetUserData(currRow, colNr, neuer_Text_Lyric)
                End If
            End If

            GB_Helper.DB.Update_Lyric_Scrollwerte(currCD, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)
        End If
    End Sub

    Private Sub btn_LyricEditieren_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_LyricEditieren.CheckedChanged
        ' Widens the edit panel and shows its extra controls while editing is on; otherwise only
        ' the narrow strip remains.
        If btn_LyricEditieren.Checked Then
            Panel_LyricEdit.Width = 170
            Panel_LyricEdit2.Visible = True
        Else
            Panel_LyricEdit.Width = 44
            Panel_LyricEdit2.Visible = False
        End If

        ' The state is saved only after loading, so restoring it at startup does not write it
        ' back.
        If LoadComplete Then
            CUsettings.WindowsMediaPlayer.LyricSpeedEdit = btn_LyricEditieren.Checked
        End If

    End Sub

    '/// Spalten-Setup

    Private Sub btn_Spalten_OptBreite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_OptBreite.Click
        ' Column widths change, so the setup string is rebuilt and saved.
        Grid1.AutoSizeCols()
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_WIF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WIF.Click
        ' Each column button toggles its own checked state and then rebuilds the setup string; the
        ' handlers below follow the same pattern.
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_WINICON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WINICON.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_WERTUNG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WERTUNG.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ALBUM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ALBUM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_INTERPRET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_INTERPRET.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_TITEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TITEL.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_DAUER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_DAUER.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_TRACK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TRACK.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_GENRE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_GENRE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_JAHR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_JAHR.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_LYRIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_LYRIC.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_BITRATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_BITRATE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_BPM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_BPM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_TYP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TYP.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_GROESSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_GROESSE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ANZGEHOERT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ANZGEHOERT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ZULGEHOERT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ZULGEHOERT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_HINZUAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_HINZUAM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_KOMMENTAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_KOMMENTAR.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_KOMPONIST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_KOMPONIST.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_DIRIGENT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_DIRIGENT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ORCHESTER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ORCHESTER.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        Me.SetSpaltenSet()
    End Sub

    ''' <summary>
    ''' Builds "name|visible|width" for every grid column in current order, joined with "¦", for
    ''' example "TITEL|1|120¦DAUER|0|60". The visible flag comes from the popup sub item named
    ''' "btn_Spalten_" plus the column name, so each grid column needs such an item.
    ''' </summary>
    Private Sub SetSpaltenSet()
        Dim newSpaltenSet As String = ""

        With Grid1
            ' In VB, True converts to -1, so -1 * CBool(Checked) yields 1 for checked and 0 for
            ' unchecked.
            newSpaltenSet = .Cols(0).Name & "|" & Format(-1 * CBool(CType(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(0).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & Format(Grid1.Cols(0).Width, "#####0")

            For c As Integer = 1 To .Cols.Count - 1
                newSpaltenSet = newSpaltenSet & "¦" & .Cols(c).Name & "|" & Format(-1 * CBool(CType(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(c).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & Format(Grid1.Cols(c).Width, "#####0")
            Next

        End With

        ' The string is saved to settings first, then MoveColsUserSetting applies it to the grid.
        CUsettings.WindowsMediaPlayer.SpaltenSet = newSpaltenSet
        WP.Save_CU_Settings("", False)
        MoveColsUserSetting()
    End Sub

End Class
